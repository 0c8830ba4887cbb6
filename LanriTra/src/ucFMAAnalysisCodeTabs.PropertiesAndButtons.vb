Imports LanriTra.FMA_DB
Imports C1.Win.C1FlexGrid

Partial Public Class ucFMAAnalysisCodeTabs
	Inherits System.Windows.Forms.UserControl

	''' <summary>
	''' While False, setting IsEnquiry only stores the flag: nothing is reloaded and no buttons
	''' change.
	''' </summary>
	Private mblnDataLoaded As Boolean = False
	''' <summary>
	''' Decides whether Me_Resize lays out the buttons or lets the grids fill the whole panel.
	''' </summary>
	Private mblnIsEditable As Boolean = False
	Private mblnIsEnquiry As Boolean = True
	Private mstrDBKey As String = ""

	Private mintRows As Integer = 0
	Private mstrCycle As String = ""
	Private mstrCycleName As String = ""

	Private mstrFromAccount As String = ""
	Private mstrToAccount As String = ""
	Private mstrAccountOut As String = ""
	Private mstrAccountIn As String = ""

	Public Property IsEnquiry() As Boolean
		Get
			IsEnquiry = mblnIsEnquiry
		End Get
		Set(ByVal Value As Boolean)
			mblnIsEnquiry = Value
			' Order matters: reload through RefreshData, re-lay out, tell the host, let pending
			' messages run with DoEvents, and only then swap the visible buttons.
			If mblnDataLoaded Then
				RefreshData("")
				Me_Resize(Me, Nothing)
				If mblnIsEnquiry Then
					RaiseEvent CancelButton(Me, Nothing)
				Else
					RaiseEvent CancelButton(Me, Me.btnCancel)
				End If
				System.Windows.Forms.Application.DoEvents()
				btnAmend.Visible = mblnIsEnquiry
				' Rules can be started only from enquiry mode, and only for reallocation records.
				btnRules.Visible = mblnIsEnquiry AndAlso RecordType = mRecordTypes.Realloc
				btnSave.Visible = Not mblnIsEnquiry
				btnCancel.Visible = Not mblnIsEnquiry
			End If
		End Set
	End Property

	Public Property RecordType As mRecordTypes
		Get
			RecordType = mRecordType
		End Get
		Set(value As mRecordTypes)
			mRecordType = value
		End Set
	End Property

	Public ReadOnly Property AnalysisCode() As String
		Get
			AnalysisCode = mParent.AnalysisCode
		End Get
	End Property
	Public ReadOnly Property IsCostCentre() As Boolean
		Get
			IsCostCentre = mParent.IsCostCentre
		End Get
	End Property
	Public ReadOnly Property IsProject() As Boolean
		Get
			IsProject = mParent.IsProject
		End Get
	End Property
	Public ReadOnly Property IsACode() As Boolean
		Get
			IsACode = mParent.IsACode
		End Get
	End Property
	Public ReadOnly Property Title() As String
		Get
			Title = mParent.Title
		End Get
	End Property

	Public ReadOnly Property Rows() As Integer
		Get
			Rows = mintRows
		End Get
	End Property

	''' <summary>
	''' A row counts as filled when the key column for the record type has text: ACCOUNT_NO or
	''' ANALYSIS_CODE for Alloc, CYCLE for Realloc, ANALYSIS_CODE for Rules, G03U_UNIT otherwise.
	''' For example, an Alloc row with ACCOUNT_NO "" and ANALYSIS_CODE "X" gives False.
	''' </summary>
	Default Public ReadOnly Property IsEmptyRow(ByVal sender As C1.Win.C1FlexGrid.C1FlexGrid, ByVal Row As Integer) As Boolean
		Get
			With sender
				If RecordType = mRecordTypes.Alloc Then
					If CNullStr(.Rows(Row)("ACCOUNT_NO")).Length > 0 Or CNullStr(.Rows(Row)("ANALYSIS_CODE")).Length > 0 Then IsEmptyRow = False : Exit Property
				ElseIf RecordType = mRecordTypes.Realloc Then
					If CNullStr(.Rows(Row)("CYCLE")).Length > 0 Then IsEmptyRow = False : Exit Property
				ElseIf RecordType = mRecordTypes.Rules Then
					If CNullStr(.Rows(Row)("ANALYSIS_CODE")).Length > 0 Then IsEmptyRow = False : Exit Property
				Else
					If CNullStr(.Rows(Row)("G03U_UNIT")).Length > 0 Then IsEmptyRow = False : Exit Property
				End If
				IsEmptyRow = True
			End With
		End Get
	End Property

	''' <summary>
	''' ORDAT_SEQUENCE carries the row state: 0 means new and negative means deleted, so a positive
	''' value is neither.
	''' </summary>
	Public ReadOnly Property IsNewRow(ByVal sender As C1.Win.C1FlexGrid.C1FlexGrid, ByVal Row As Integer) As Boolean
		Get
			IsNewRow = (CNullInt(sender.Rows(Row)("ORDAT_SEQUENCE")) = 0)
		End Get
	End Property

	Public ReadOnly Property IsDeleted(ByVal sender As C1.Win.C1FlexGrid.C1FlexGrid, ByVal Row As Integer) As Boolean
		Get
			IsDeleted = (CNullInt(sender.Rows(Row)("ORDAT_SEQUENCE")) < 0)
		End Get
	End Property

	Public WriteOnly Property Cycle() As String
		Set(ByVal Value As String)
			mstrCycle = Value
			mClass.Cycle = Value
			' Without a cycle, btnAmend stays disabled, so editing cannot start.
			If Value.Length > 0 Then
				btnAmend.Enabled = True
			Else
				btnAmend.Enabled = False
			End If
		End Set
	End Property

	Public WriteOnly Property CycleName() As String
		Set(ByVal Value As String)
			mstrCycleName = Value.Trim
		End Set
	End Property

	Public WriteOnly Property FromAccount() As String
		Set(ByVal Value As String)
			mstrFromAccount = Value
			mClass.FromAccount = Value
		End Set
	End Property

	Public WriteOnly Property ToAccount() As String
		Set(ByVal Value As String)
			mstrToAccount = Value
		End Set
	End Property

	Public WriteOnly Property AccountOut() As String
		Set(ByVal Value As String)
			mstrAccountOut = Value
		End Set
	End Property

	Public WriteOnly Property AccountIn() As String
		Set(ByVal Value As String)
			mstrAccountIn = Value
		End Set
	End Property

	''' <summary>
	''' Also the loop bound in Initialise, so fgData_2 is prepared only for Realloc.
	''' </summary>
	Public ReadOnly Property Grids() As Integer
		Get
			If RecordType = mRecordTypes.Realloc Then
				Return 2
			Else
				Return 1
			End If
		End Get
	End Property

	''' <summary>
	''' The index is 1-based, and any other value returns Nothing.
	''' </summary>
	Public Function fgData(ByVal Index As Integer) As C1.Win.C1FlexGrid.C1FlexGrid
		Select Case Index
			Case 1
				fgData = Me.fgData_1
			Case 2
				fgData = Me.fgData_2
			Case Else
				fgData = Nothing
		End Select
	End Function

	Public Sub New()

		' This call is required by the Windows Form Designer.
		InitializeComponent()

		' Add any initialization after the InitializeComponent() call.

	End Sub

	Public Sub Initialise(ByVal Parent As Object, ByVal Company As String, ByVal IsEditable As Boolean, Optional ByVal MenuNo As String = "000")

		Try
			' If Parent is not a ucFMAAnalysisCodeMaster, the cast throws and the Catch below
			' reports it.
			mParent = CType(Parent, ucFMAAnalysisCodeMaster)
			mblnIsEditable = IsEditable
			mClass = New clsFMAAnalysisCodeTabs
			mClass.Initialise(Me, Company, MenuNo)

			Dim ctlFg As C1.Win.C1FlexGrid.C1FlexGrid
			For intGrid As Integer = 1 To Grids

				ctlFg = fgData(intGrid)
				ctlFg.Styles.Alternate.BackColor = FMAGridAltColour(30)

				' Each grid starts with drawing suspended, and the second grid is made visible
				' here only when the loop reaches 2.
				ctlFg.Redraw = False
				If intGrid = 2 Then ctlFg.Visible = True
				ctlFg = Nothing

			Next

			If mblnIsEditable Then

				btnSave.Text = LGS("cmdSave", "Save", 0, "", "", False, False, Nothing)
				btnCancel.Text = LGS("cmdCancel", "Cancel", 0, "", "", False, False, Nothing)
				btnAmend.Text = LGS("cmdAmend", "Amend", 0, "", "", False, False, Nothing)
				btnAmend.Visible = True

				If RecordType = mRecordTypes.Realloc Then
					' btnAmend takes btnRules' width to fit the longer Amend Accounts caption.
					' btnRules starts disabled.
					btnAmend.Width = btnRules.Width
					btnAmend.Text = LGS("cmdAmendAccounts", "Amend Accounts", 0, "", "", False, False, Nothing)
					btnRules.Text = LGS("cmdAmendRules", "Amend Rules", 0, "", "", False, False, Nothing)
					btnRules.Visible = True
					btnRules.Enabled = False
				End If

			End If

			Me_Resize(Me, Nothing)

		Catch ex As Exception
			MsgBoxTJ("An error occurred in ""Initialise""", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0L, "", ex, CType(-1, MessageBoxDefaultButton))
		End Try

	End Sub

	Private Sub Me_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
		' Any failing statement is skipped and layout carries on, so resizing never raises an
		' error.
		On Error Resume Next
		With pnlData
			If mblnIsEditable Then
				' Cancel sits in the panel's bottom-right corner and Save sits 10 pixels to its
				' left. For example, a 600x400 panel with 75x23 buttons puts Cancel at (525,377)
				' and Save at (440,377).
				btnCancel.SetBounds(.Width - btnCancel.Width, .Height - btnCancel.Height, btnCancel.Width, btnCancel.Height)
				btnSave.SetBounds(btnCancel.Left - btnSave.Width - 10, btnCancel.Top, btnSave.Width, btnSave.Height)
				' For Realloc, Amend goes to the left edge and Rules takes Cancel's spot.
				' IsEnquiry shows only one of Rules or Cancel at a time.
				If RecordType = mRecordTypes.Realloc Then
					btnAmend.SetBounds(0, btnCancel.Top, btnAmend.Width, btnAmend.Height)
					btnRules.SetBounds(.Width - btnRules.Width, btnCancel.Top, btnRules.Width, btnRules.Height)
				Else
					btnAmend.SetBounds(.Width - btnAmend.Width, btnCancel.Top, btnAmend.Width, btnAmend.Height)
				End If
				If RecordType = mRecordTypes.Realloc Then
					' The first grid fills the space above the buttons, less a 10 pixel gap and
					' the second grid. For example, with Cancel's top at 377 and fgData_2 150
					' high, it is 377-10-150 = 217.
					fgData(1).Height = btnCancel.Top - 10 - fgData(2).Height
				Else
					fgData(1).Height = btnCancel.Top - 10
				End If
			Else
				' Without buttons, the grids use the whole panel height.
				If RecordType = mRecordTypes.Realloc Then
					fgData(1).Height = .Height - fgData(2).Height
				Else
					fgData(1).Height = .Height
				End If
			End If
		End With
	End Sub

	Private Sub btnAmend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAmend.Click, btnRules.Click

		Try

			' Both buttons share this handler: Amend enters edit mode through the IsEnquiry
			' setter, and Rules calls AmendRules(-1).
			If sender.Equals(btnAmend) Then
				IsEnquiry = False
			Else
				AmendRules(-1)
			End If

		Catch ex As Exception
			MsgBoxTJ("An error occurred in """ & sender.text.ToString & """", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0L, "", ex, CType(-1, MessageBoxDefaultButton))
		End Try

	End Sub

	Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

		Try
			Dim strMessage As String = ""
			Dim strWarning As String = ""
			Dim blnDeleting As Boolean = False

			' A blocking failure aborts the save. Its message is shown only when one was set, so
			' ValidData can fail without showing anything.
			If Not ValidData(strMessage, strWarning, blnDeleting) Then
				If strMessage.Length > 0 Then MsgBoxTJ(strMessage, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0L, "", Nothing, CType(-1, MessageBoxDefaultButton))
				Exit Sub
			End If

			' Warnings let the user choose Cancel before anything is saved.
			If strWarning.Length > 0 Then
				If MsgBoxTJ(strWarning, MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation, Title, 0L, "", Nothing, CType(-1, MessageBoxDefaultButton)) = DialogResult.Cancel Then
					Exit Sub
				End If
			End If

			' SaveData returns its failure instead of throwing it. A failure whose inner
			' exception's Source is "TJ" is shown as a plain message and the save stops in edit
			' mode; anything else is rethrown to the Catch below.
			mEx = mClass.SaveData()

			If Not mEx Is Nothing Then
				If Not mEx.InnerException Is Nothing Then
					If mEx.InnerException.Source = "TJ" Then
						MsgBoxTJ(mEx.Message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0L, "", Nothing, CType(-1, MessageBoxDefaultButton))
						mEx = Nothing
						Exit Sub
					End If
				End If
				If Not mEx Is Nothing Then Throw mEx
			End If

			' Saved rules change what the parent's reallocation panel shows, so that panel is
			' reloaded.
			If RecordType = ucFMAAnalysisCodeTabs.mRecordTypes.Rules Then
				mParent.ucRealloc.RefreshData("")
			End If

			' Returning to enquiry reloads the grid from the data through the IsEnquiry setter.
			IsEnquiry = True

		Catch ex As Exception
			' The "&" mnemonic marker is removed from the caption before it appears in the
			' message.
			MsgBoxTJ("An error occurred in """ & sender.text.ToString.Replace("&", "") & """", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0L, "", ex, CType(-1, MessageBoxDefaultButton))
		End Try

	End Sub

	Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

		Try

			' The user is asked only when DataChanged reports edits. Answering No keeps edit mode
			' with the edits intact; otherwise the reload through IsEnquiry discards them.
			If DataChanged() Then
				If MsgBoxTJ(LGS("msgCancelConfirm", "Are you sure you want to cancel these changes?", 0, "", "", False, False, Nothing), CType(MessageBoxButtons.YesNo + MessageBoxDefaultButton.Button2, MessageBoxButtons), MessageBoxIcon.Exclamation, Title, 0L, "", Nothing, CType(-1, MessageBoxDefaultButton)) = DialogResult.No Then Exit Sub
			End If

			IsEnquiry = True


		Catch ex As Exception
			MsgBoxTJ("An error occurred in """ & sender.text.ToString.Replace("&", "") & """", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0L, "", ex, CType(-1, MessageBoxDefaultButton))
		End Try

	End Sub

End Class
