''' <summary>
''' This is a thin separator whose 150-by-1 size and blue-grey fill come from InitializeComponent.
''' </summary>
Public Class ucTJLine
    
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
