Public Class frmDebtorStatementsControl

	''' <summary>
	''' Passed to SetStatusStripFMA during Load, so it must be set before the form loads or the
	''' empty default is used.
	''' </summary>
	Public Property FMAMenuNumber As String = ""

	Private Sub frmDebtorStatements_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

		' * Request close on parameter user control to check for amendments
		If FMAClient_Interface.IsFMAAutoClose = False Then
			' A False result cancels the close. When the host closes automatically, this check is
			' skipped entirely.
			If ucdsParameters.RequestCloseForm() = False Then
				' * Cancel close
				e.Cancel = True
			End If
		End If

	End Sub

	Private Sub frmDebtorStatementsControl_Load(sender As Object, e As System.EventArgs) Handles Me.Load

		' * Set back colour of form/MDI
		SetBackColour(Me, FMABackColour)

		' * Set form captions
		SetFormCaptionsTJ5(sender, ucdsParameters.UcTJContlsFormHeader1, LGS("litDebtorStatementsTitle", "Debtor Statements"), LGS("litControlParameters", "Control Parameters"), ucdsParameters.FMACompany)

		' * Initialise preview control(preview)
		ucdsParameters.dspPreview.tsslSummary = tsslRecordCount
		ucdsParameters.dspPreview.sstStatementsSummary.Visible = False

		' * Set FMA status bar info
		SetStatusStripFMA(stsInfo, Me.FMAMenuNumber)

	End Sub

	Private Sub frmDebtorStatements_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize

		' Fills the client area down to the status bar's top edge so the panel never covers the
		' strip.
		With ucdsParameters
			.Left = 0
			.Top = 0
			.Width = Me.ClientRectangle.Width
			.Height = stsInfo.Location.Y
		End With

	End Sub

	Private Sub frmDebtorStatements_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown

		' * Initialise control
		If ucdsParameters.Initialise() = False Then
			' * Failed to initialise for some reason so close form
			Me.Close()
		End If

	End Sub

	Private Sub ucdsParameters_UserClose() Handles ucdsParameters.UserClose

		' This also goes through FormClosing, so unsaved changes can still block the close.
		Me.Close()

	End Sub

End Class
