' Stand-in for ComponentOne controls and libraries (C1FlexGrid, C1List, C1Input, C1Command, C1Preview, C1Report, C1Excel, C1Zip).
' They cannot be had here; see the README ("Stand-ins"). Each file of this project says what it replaces at its top.
