''' <summary>
''' Empty code-behind; the designer-built controls supply all behaviour.
''' </summary>
Public Class frmFMAFAImport

End Class
