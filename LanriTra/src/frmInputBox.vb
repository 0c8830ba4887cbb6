''' <summary>
''' Asks for one line of text, such as a new account note (ucFMAAccountNotes). The caller sets
''' Title and Prompt, shows the form and reads Response when it closes: the text typed when OK was
''' pressed, or "" when the box was cancelled or closed.
''' </summary>
Public Class frmInputBox

    Private mstrResponse As String = ""

    Friend WriteOnly Property Title() As String
        Set(ByVal value As String)
            Me.Text = value
        End Set
    End Property

    Friend WriteOnly Property Prompt() As String
        Set(ByVal value As String)
            lblPrompt.Text = value
        End Set
    End Property

    Friend ReadOnly Property Response() As String
        Get
            Return mstrResponse
        End Get
    End Property

    Private Sub frmInputBox_Load(sender As Object, e As EventArgs) Handles Me.Load
        Call SetBackColour(Me, FMABackColour)
        btnOK.Text = LGS("cmdOK", "OK")
        btnCancel.Text = LGS("cmdCancel", "Cancel")
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        mstrResponse = txtResponse.Text.Trim
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        mstrResponse = ""
        Me.Close()
    End Sub

End Class
