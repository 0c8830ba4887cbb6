' Stand-in for Syncfusion.Pdf and Syncfusion.Compression.Zip, handing on to served packages.
' They cannot be had here; see the README ("Stand-ins"). Each file of this project says what it replaces at its top.
