Imports System.Runtime.CompilerServices

' The tests open the viewer's form, which is Friend.
<Assembly: InternalsVisibleTo("TJHelp.Tests")>
