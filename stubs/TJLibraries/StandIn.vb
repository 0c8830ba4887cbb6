' Stand-in for the maker's libraries TJUI1, TJPDFViewer and TJCharacterTranslation.
' They cannot be had here; see the README ("Stand-ins"). Each file of this project says what it replaces at its top.
