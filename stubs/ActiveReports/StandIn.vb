' Stand-in for GrapeCity ActiveReports (SectionReport engine; a plain stand-in, no renderer).
' They cannot be had here; see the README ("Stand-ins"). Each file of this project says what it replaces at its top.
