''' <summary>
''' Declares no members, so it carries no state or behavior.
''' </summary>
Public Class clsWSODropDowns
End Class
