Imports C1.Win.C1FlexGrid
Partial Public Class ucFMASearch
	Inherits System.Windows.Forms.UserControl

	Public Delegate Sub EscapeAllowedEventHandler(ByVal value As Boolean)
	Public Delegate Sub EscapeClickedEventHandler()
	Public Delegate Sub FindNowClickedEventHandler()
	Public Delegate Sub NewSearchClickedEventHandler()
	Public Delegate Sub ResizeFormEventHandler(ByVal width As Integer, ByVal height As Integer)
	Public Delegate Sub ReturnFieldEventHandler(ByVal value As String)
	Public Delegate Sub StatusInfoEventHandler(ByVal text As String)

	''' <summary>
	''' Leaving the pop-up address box hides it and tells the host that Escape may be used again.
	''' </summary>
	Private Sub txtAddressDrop_LostFocus(sender As System.Object, e As System.EventArgs) Handles txtAddressDrop.LostFocus
		txtAddressDrop.Visible = False
		RaiseEvent EscapeAllowed(True)
	End Sub

	Private Sub fgData_MouseMove(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles fgData.MouseMove
		With fgData
			If .MouseRow >= .Rows.Fixed And .MouseCol > 0 Then
				mblnAllowDoubleClick = True
				If UCase(.Cols(.MouseCol).Name) = "NAME_ADDRESS" Then
					' With the column at Left 100 and WidthDisplay 150, any X above 230 blocks the
					' double-click.
					If e.X > .Cols(.MouseCol).Left + .Cols(.MouseCol).WidthDisplay - 20 Then
						mblnAllowDoubleClick = False
					End If
				End If
			End If
		End With
	End Sub

	Private Sub fgData_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgData.DoubleClick
		With fgData
			' The flag keeps its last value over fixed rows and the first column, so this position
			' test is repeated here.
			If .MouseRow >= .Rows.Fixed And .MouseCol > 0 Then
				If mblnAllowDoubleClick Then
					SendField()
				End If
			End If
		End With
	End Sub

	Private Sub fgData_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles fgData.KeyPress
		If e.KeyChar = Chr(13) Then
			SendField()
			' Marking the key handled keeps the grid from acting on Enter itself.
			e.Handled = True
		End If
	End Sub

	Friend Sub ProcessHelpKey()

		' Passing Nothing makes ProcessCmdKey return False instead of forwarding F1 to the base
		' class when no help handles it.
		ProcessCmdKey(Nothing, System.Windows.Forms.Keys.F1)

	End Sub

	Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

		Dim varHelp() As String

		' The help keys string must contain "::" so that both halves exist, because varHelp(0) and
		' varHelp(1) are both read below.
		varHelp = Split(hlpSEARCH.HelpKeysFromControlNames(Me.ParentForm, 0), "::")

		If Not hlpSEARCH.ProcessCmdKeyForHelp(keyData, Me.ParentForm, varHelp(0), varHelp(1), gApp.FMADevMode) Then
			If msg = Nothing Then Exit Function
			Return MyBase.ProcessCmdKey(msg, keyData)
		End If
		Return True

	End Function

	Friend Sub SetFMAColour()
		SetBackColour(Me, Nothing) ' backcolor sets control background attributes so don't specify, to allow rendered theming/colour.
	End Sub

End Class
