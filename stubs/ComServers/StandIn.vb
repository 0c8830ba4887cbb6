' Stand-in for the COM programs that the code makes with CreateObject (Outlook, Notes, Excel, CutePDF, FMAInvGen).
' They cannot be had here; see the README ("Stand-ins"). Each file of this project says what it replaces at its top.
