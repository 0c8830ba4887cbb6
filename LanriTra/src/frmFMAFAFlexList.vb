''' <summary>
''' Adds no members of its own; the form's grid, entry box and buttons all come from
''' InitializeComponent.
''' </summary>
Public Class frmFMAFAFlexList

End Class
