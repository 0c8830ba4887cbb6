''' <summary>
''' Holds no code of its own; its designer part builds the whole window.
''' </summary>
Public Class frmExpenseAccruals

End Class
