''' <summary>
''' Wraps the copy-template control. It forwards the control's company and letter to whoever handles
''' CopyToNewTemplate, and closes the form after a copy or a user close.
''' </summary>
Public Class frmDebtorRemindersCopyTemplate

    Public Event CopyToNewTemplate(ByRef strCompany As String, strLetterId As String)

    Private Sub frmDebtorRemindersCopyTemplate_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' SET THE FORM BACKCOLOUR TO MATCH THE COMMAND BUTTONS BACKCOLOUR.

        Call SetBackColour(Me, FMABackColour)

    End Sub

    Private Sub frmDebtorRemindersCopyTemplate_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown

        Me.UcDbtrRmdrLettersCopyTemplate1.Initialise()

    End Sub
    ''' <summary>
    ''' Handlers run before Close, and a handler's change to the ByRef company flows back to the
    ''' control.
    ''' </summary>
    Private Sub UcDbtrRmdrLettersCopyTemplate1_CopyToNewTemplate(ByRef strCompany As String, strLetterId As String) Handles UcDbtrRmdrLettersCopyTemplate1.CopyToNewTemplate

        RaiseEvent CopyToNewTemplate(strCompany, strLetterId)

        Me.Close()

    End Sub

    Private Sub UcDbtrRmdrLettersCopyTemplate1_UserClose() Handles UcDbtrRmdrLettersCopyTemplate1.UserClose

        Me.Close()

    End Sub
End Class
