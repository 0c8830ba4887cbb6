' Stand-in for the maker's UI library TJUI1: ucTJHelpButton, a small "?" button with a tool tip that
' raises HelpClicked when pressed. Written from its callers, not the maker's code.

Namespace TJUI1

    Public Class ucTJHelpButton
        Inherits System.Windows.Forms.UserControl

        Public Event HelpClicked(ByVal sender As Object, ByVal e As EventArgs)

        Private WithEvents btnHelp As New Button
        Private ReadOnly ttHelp As New ToolTip

        Public Sub New()
            TabStop = False
            Size = New Size(25, 25)
            btnHelp.Text = "?"
            btnHelp.FlatStyle = FlatStyle.Flat
            btnHelp.FlatAppearance.BorderSize = 0
            btnHelp.TabStop = False
            btnHelp.Dock = DockStyle.Fill
            Controls.Add(btnHelp)
        End Sub

        Public Property HelpToolTip() As String
            Get
                Return ttHelp.GetToolTip(btnHelp)
            End Get
            Set(ByVal value As String)
                ttHelp.SetToolTip(btnHelp, value)
            End Set
        End Property

        Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHelp.Click
            RaiseEvent HelpClicked(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then ttHelp.Dispose()
            MyBase.Dispose(disposing)
        End Sub

    End Class

End Namespace
