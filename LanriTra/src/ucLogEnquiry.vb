Option Explicit On

Imports System.ComponentModel
Imports C1.Win.C1FlexGrid
''' <summary>
''' Windows Forms control that lets the user filter the master-data change log and shows the
''' matching rows in a grid. Initialised must run first: it creates the clsLogEnquiry business
''' object, fills the combos from it and resets the filters through the New Search handler. The
''' master-data combo's Validated handler shows one extra filter input for the chosen kind. The
''' search button checks the selections, fetches a DataView from the business object, binds it to
''' the grid, and renames, hides and caps columns. The export button sends the grid to a spreadsheet
''' under a three-line heading. The stop and escape buttons share one cancel flag with the search.
''' </summary>
Public Class ucLogEnquiry

#Region " Control events "
	Public Shadows Event AcceptButton(ByVal btn As System.Windows.Forms.Button)
	''' <summary>
	''' Raised with btnEscape when a search starts and with Nothing when it ends, so the host has a
	''' cancel button only while a search runs.
	''' </summary>
	Public Shadows Event CancelButton(ByVal btn As System.Windows.Forms.Button)
	''' <summary>
	''' Carries AccessibleDescription, which is both the header text and the first line of the
	''' export heading.
	''' </summary>
	Public Shadows Event HeaderChange(ByVal Text As String)
	Public Shadows Event StatusChange(ByVal Text As String)
	''' <summary>
	''' Set only by btnStop_Click and read once after GetLogData returns. A click counts only if it
	''' is handled during one of the DoEvents calls. A cancelled search leaves the grid as it was
	''' and reports no record count.
	''' </summary>
	Private mblnSearchCancelled As Boolean = False
	Private mdatSearchStarted As Date = Nothing
#End Region 'Control events

#Region " Private data "
	''' <summary>
	''' Created in Initialised and given this control and the company; every search goes through it,
	''' so searching before Initialised would hit Nothing.
	''' </summary>
	Private mClass As clsLogEnquiry   'Object containing all Business Rules for this control
#End Region 'Private data

#Region " Control properties "
	Friend ReadOnly Property Title() As String
		Get
			' AccessibleName, set by the host, doubles as the caption for error message boxes.
			Return Me.AccessibleName
		End Get
	End Property
	Friend ReadOnly Property FMACompany() As String
		Get
			' Company read late-bound from Tag and handed to every combo and lookup box, so they
			' all work on the same company.
			Return Me.Tag.Number
		End Get
	End Property
#End Region 'Control properties

#Region " Public methods "
	''' <summary>
	''' HeaderText is ByRef and receives the localised heading. Returns True only if every step
	''' succeeds; after an exception it shows a message and returns the default False.
	''' </summary>
	Friend Function Initialised(Optional ByRef HeaderText As String = "") As Boolean
		'Initialise the control. Return True if initialisation successful.
		Try
			Dim NoErrors As Boolean 'Boolean value returned by the function indicating no errors
			NoErrors = False        'No errors at start of function

			modAppPublic.SetBackColour(Me)
			mClass = New clsLogEnquiry
			mClass.Initialise(Me, FMACompany)

			' The first three combos take their item lists from the business object; the ledger
			' combo loads by its own asset-ledger combo type.
			tjcboMasterData.LoadCombo(FMACompany, , mClass.GetMasterData)
			tjcboTabbedData.LoadCombo(FMACompany, , mClass.GetACodeData)
			tjcboUser.LoadCombo(FMACompany, , mClass.GetUsers)

			tjcboLedger.LoadCombo(FMACompany)

			' The lookup text boxes need the company to validate codes.
			tjtxtAsset.FMACompany = FMACompany
			tjtxtNominal.FMACompany = FMACompany
			tjtxtSubledger.FMACompany = FMACompany
			tjtxtCostCentre.FMACompany = FMACompany
			tjtxtProject.FMACompany = FMACompany
			tjtxtACode.FMACompany = FMACompany

			Me.AccessibleDescription = LGS("litMasterDataAmendments", "Master Data Amendments")
			HeaderText = Me.AccessibleDescription
			lblMasterData.Text = LGS("litMasterData", "Master Data", modLanguage.TextSuffixes.tsColon)
			lblAdditionalData.Text = LGS("LitTabAdditionalData", "Additional Data", modLanguage.TextSuffixes.tsColon)
			lblDateFrom.Text = LGS("litFromDate", "From Date", modLanguage.TextSuffixes.tsColon)
			lblDateTo.Text = LGS("litToDate", "To Date", modLanguage.TextSuffixes.tsColon)
			lblUser.Text = LGS("litUser", "User", modLanguage.TextSuffixes.tsColon)
			lblACode.Text = LGS("litACode", "A-Code", modLanguage.TextSuffixes.tsColon)

			lblAsset.Text = LGS("litAsset", "Asset", modLanguage.TextSuffixes.tsColon)
			lblCostCentre.Text = LGS("litCostCentre", "Cost Centre", modLanguage.TextSuffixes.tsColon)
			lblLedger.Text = LGS("litLedger", "Ledger", modLanguage.TextSuffixes.tsColon)
			lblNominal.Text = LGS("litNominal", "Nominal", modLanguage.TextSuffixes.tsColon)
			lblProject.Text = LGS("litProject", "Project", modLanguage.TextSuffixes.tsColon)
			lblSubledger.Text = LGS("litSubledger", "Subledger", modLanguage.TextSuffixes.tsColon)
			btnFindNow.Text = LGS("cmdSearchNow", "Search Now")
			btnNewSearch.Text = LGS("cmdSearchNew", "Ne&w Search")
			btnExport.Text = LGS("cmdExport", "Export")

			' Reuses the New Search handler to set the defaults: a six-month date range, cleared
			' combos and a disabled search button.
			btnNewSearch_Click(Me, Nothing)

			' Runs the layout once now, because Resize may not fire again at the final size.
			Me_Resize(Me, Nothing)
			NoErrors = True
			Return NoErrors       'End of function "Initialised"
		Catch ex As Exception
			MsgBoxTJ("An error occurred while loading tab.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, , , ex)
		End Try
	End Function

	Private Sub Me_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
		' Layout errors are ignored. Order matters: the export button is pinned to the bottom of
		' pnlData_1 before the grid container height is taken from it. Example: panel height 385
		' and button height 27 give button top 348, container height 338 and grid height 328.
		On Error Resume Next
		pnlData_1.Height = Me.Height - pnlData_1.Top
		pnlData_1.Width = Me.Width
		With pnlData_0
			pnlButtons.Left = .Width - pnlButtons.Width - 15
		End With
		With pnlData_1
			btnExport.Left = .Width - btnExport.Width - 15
			btnExport.Top = .Height - btnExport.Height - 10
			pnlGridContain.Height = btnExport.Top - 10
		End With
		With pnlGridContain
			fgData.SetBounds(10, 10, .Width - 20, .Height - fgData.Top)
		End With
	End Sub

	Private Sub btnFindNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindNow.Click
		Try
			Dim strHeader As String = ""
			Dim lngRows As Integer = 0
			' The search will not run until a master-data kind is chosen and validated; focus goes
			' back to the combo. These early exits skip the cleanup after the Try block, but
			' nothing has changed yet at that point.
			If tjcboMasterData.SelectedValue Is Nothing Then
				tjcboMasterData.SetFocus()
				Exit Sub
			ElseIf Not tjcboMasterData.FMAValidated Then
				tjcboMasterData.SetFocus()
				Exit Sub
			Else
				Me.AccessibleDescription = LGS("litMasterDataAmendments", "Master Data Amendments") & " - " & tjcboMasterData.Text
				Select Case tjcboMasterData.SelectedValue.ToString
					' For kinds 4 to 6 the additional-data combo is optional. If it has a value
					' that fails validation the search stops. If it is valid, its text is added to
					' the header, e.g. "Master Data Amendments - X (Y)".
					Case clsLogEnquiry.mLogData.CostCentres, clsLogEnquiry.mLogData.Projects, clsLogEnquiry.mLogData.A_Codes
						If Not tjcboTabbedData.SelectedValue Is Nothing Then
							If tjcboTabbedData.FMAValidated Then
								Me.AccessibleDescription = Me.AccessibleDescription & " (" & tjcboTabbedData.Text & ")"
							Else
								tjcboTabbedData.SetFocus()
								Exit Sub
							End If
						End If
				End Select

				RaiseEvent HeaderChange(Me.AccessibleDescription)
				Me.Cursor = Cursors.WaitCursor
				mblnSearchCancelled = False

				RaiseEvent StatusChange(LGS("litSearching", "Searching..."))
				RaiseEvent CancelButton(btnEscape)
				btnStop.Enabled = True
				' Pumps messages so the status text and the enabled stop button paint before the
				' blocking GetLogData call.
				System.Windows.Forms.Application.DoEvents()

				'60 Business Rule------------------------------------------------
				mdatSearchStarted = Now()
				Dim dv As DataView = mClass.GetLogData()
				'--------------------------------------------------------
				System.Windows.Forms.Application.DoEvents()

				If Not mblnSearchCancelled Then
					'60 Screen Output--------------------------------------------------
					lngRows = dv.Count()
					' With no rows the grid panel is hidden, but "0 record(s) found" is still
					' reported.
					If lngRows = 0 Then
						pnlData_1.Visible = False
					Else
						With fgData
							' Drawing is suspended while rebinding, and the previous search's
							' styles are cleared so they don't carry over to the new columns.
							.Redraw = False
							.Clear(ClearFlags.Style)
							.DataSource = dv
							System.Windows.Forms.Application.DoEvents()

							Dim lngCol As Integer

							For lngCol = 0 To .Cols.Count - 1
								' Hidden columns keep their raw name as the header. Every header
								' is written into row 0, the grid's header row.
								If .Cols(lngCol).Name = "UPDATED_AT" Or .Cols(lngCol).Name = "DATA_FILE" Or .Cols(lngCol).Name = "DATA_TYPE" Or .Cols(lngCol).Name = "FROM_NUMBER" Or .Cols(lngCol).Name = "TO_NUMBER" Then
									.Cols(lngCol).Visible = False
								End If

								' The header defaults to the column name; known visible columns
								' get a localised caption instead.
								strHeader = .Cols(lngCol).Name
								If .Cols(lngCol).Visible Then
									Select Case .Cols(lngCol).Name
										Case "UPDATE_AT" : strHeader = LGS("litDateTime", "Date/Time")
										Case "UPDATED_BY_ID" : strHeader = LGS("litUserShort", "User")
										Case "UPDATED_BY_NAME" : strHeader = LGS("litName", "Name")
										Case "UPDATE_TYPE" : strHeader = LGS("LitAmendments", "Amendments")
										Case "ASSET_LEDGER" : strHeader = LGS("litAssetLedger", "Ledger")
										Case "ASSET_NUMBER" : strHeader = LGS("litAsset", "Asset")
										Case "ACCOUNT_NO" : strHeader = LGS("litAccount", "Account")
										Case "COST_CENTRE" : strHeader = LGS("litCostCentre", "Cost Centre")
										Case "PROJECT" : strHeader = LGS("litProject", "Project")
										Case "A_CODE" : strHeader = LGS("litACode", "A-Code")
										Case "TO_CODE" : strHeader = LGS("litTo", "To")
										Case "CYCLE" : strHeader = LGS("litCycle", "Cycle")
										Case "FROM_ACCOUNT" : strHeader = LGS("litFrom", "From")
										Case "ANALYSIS_CODE" : strHeader = LGS("litAnalysisCode", "Analysis Code")
										Case "DATA_FIELD" : strHeader = LGS("litAmendField", "Amend Field")
										Case "FROM_DATA" : strHeader = LGS("litPrevious", "Previous")
										Case "TO_DATA" : strHeader = LGS("litNew", "New")
									End Select
								End If
								.Rows(0).Item(lngCol) = strHeader
							Next
							' Columns are auto-sized to their content, then the previous/new
							' values are capped at 300 and the user name at 100. Example: an
							' autosized width of 450 becomes 300, while 80 stays 80.
							.AutoSizeCols()
							Dim lngC1 As Integer
							For lngC1 = 0 To .Cols.Count - 1
								If .Cols(lngC1).Visible Then
									Select Case .Cols(lngC1).Name
										Case "FROM_DATA", "TO_DATA"
											If .Cols(lngC1).Width > 300 Then
												.Cols(lngC1).Width = 300
											End If
										Case "UPDATED_BY_NAME"
											If .Cols(lngC1).Width > 100 Then
												.Cols(lngC1).Width = 100
											End If
									End Select
								End If
							Next lngC1
							.Redraw = True
						End With
						System.Windows.Forms.Application.DoEvents()
						pnlData_1.Visible = True
					End If
					' %1 is replaced with the row count.
					RaiseEvent StatusChange(LGS("litRecordsFound", "%1 record(s) found.", , CStr(lngRows)))
				End If
			End If
		Catch ex As Exception
			MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, , , ex)
			RaiseEvent StatusChange("")
		End Try

		' Runs after success, cancellation or a caught error: it disables Stop, restores the
		' cursor and withdraws the cancel button from the host.
		btnStop.Enabled = False
		Me.Cursor = Cursors.Default
		RaiseEvent CancelButton(Nothing)
	End Sub

	''' <summary>
	''' Both buttons only raise the flag; the search checks it after GetLogData returns.
	''' </summary>
	Private Sub btnStop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnStop.Click, btnEscape.Click
		mblnSearchCancelled = True
	End Sub

	Private Sub btnNewSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewSearch.Click
		Me.AccessibleDescription = "Master Data Amendments"
		RaiseEvent HeaderChange(Me.AccessibleDescription)

		' DateAdd clamps to month ends. Example: the 31st of a month whose date six months earlier
		' falls in a 30-day month becomes the 30th.
		tjdatFromDate.Value = DateAdd(DateInterval.Month, -6, Now.Date)
		tjdatToDate.Value = Now.Date
		tjcboUser.SelectedValue = Nothing
		tjcboTabbedData.SelectedValue = Nothing
		tjcboMasterData.SelectedValue = Nothing
		tjcboMasterData.SetFocus()
		' Stays disabled until the master-data Validated handler sees a selection.
		btnFindNow.Enabled = False
		pnlData_1.Visible = False
		RaiseEvent StatusChange("")
	End Sub

	Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
		Try
			' A three-row, one-column heading: the title, a blank line, and a creation stamp taken
			' from server time.
			Dim strHead(2, 0) As String
			strHead(0, 0) = Me.AccessibleDescription
			strHead(1, 0) = ""
			Dim datCreated As DateTime = ServerDateTime()
			strHead(2, 0) = LGS("litCreatedOnAt", "Created on %1 at %2", , FormatDateTime(datCreated, DateFormat.ShortDate), FormatDateTime(datCreated, DateFormat.ShortTime))

			With fgData
				.Focus()
				.Redraw = False
				' Alternate-row shading is cleared so it is not exported, then set back to a fixed
				' pale yellow rather than to its earlier colour.
				.Styles.Alternate.Clear()
				Try
					Call SendFlexGridToExcel(New C1.Win.C1FlexGrid.C1FlexGrid() {fgData}, strHead)
				Finally
					.Styles.Alternate.BackColor = Drawing.Color.FromArgb(255, 255, 220)
					.Redraw = True
				End Try
			End With
		Catch ex As Exception
			MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, , , ex)
		End Try
	End Sub

	''' <summary>
	''' Each Select Case controls one input: kind 1 nominal, 2 subledger, 3 ledger, 4 cost centre, 5
	''' project, 6 A-code. Kinds 4 to 6 also show the additional-data combo. An input that is shown
	''' is cleared first. With nothing selected, all inputs are hidden and search is disabled.
	''' </summary>
	Private Sub tjcboMasterData_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tjcboMasterData.Validated
		With tjcboMasterData
			If Not .SelectedValue Is Nothing Then
				Select Case .SelectedValue.ToString
					Case clsLogEnquiry.mLogData.Nominals
						tjtxtNominal.Text = ""
						tjtxtNominal.Visible = True
						lblNominal.Visible = True
					Case Else
						tjtxtNominal.Visible = False
						lblNominal.Visible = False
				End Select
				Select Case .SelectedValue.ToString
					Case clsLogEnquiry.mLogData.Subledgers
						tjtxtSubledger.Text = ""
						tjtxtSubledger.Visible = True
						lblSubledger.Visible = True
					Case Else
						tjtxtSubledger.Visible = False
						lblSubledger.Visible = False
				End Select
				Select Case .SelectedValue.ToString
					Case clsLogEnquiry.mLogData.CostCentres, clsLogEnquiry.mLogData.Projects, clsLogEnquiry.mLogData.A_Codes
						tjcboTabbedData.SelectedValue = Nothing
						tjcboTabbedData.Visible = True
						lblAdditionalData.Visible = True
					Case Else
						tjcboTabbedData.Visible = False
						lblAdditionalData.Visible = False
				End Select
				Select Case .SelectedValue.ToString
					' The asset code is cleared but stays hidden until the ledger combo validates.
					Case clsLogEnquiry.mLogData.FixedAssets
						tjcboLedger.SelectedValue = Nothing
						tjcboLedger.Visible = True
						lblLedger.Visible = True
						tjtxtAsset.Text = ""
					Case Else
						tjcboLedger.Visible = False
						lblLedger.Visible = False
						tjtxtAsset.Visible = False
						lblAsset.Visible = False
				End Select
				Select Case .SelectedValue.ToString
					Case clsLogEnquiry.mLogData.CostCentres
						tjtxtCostCentre.Text = ""
						tjtxtCostCentre.Visible = True
						lblCostCentre.Visible = True
					Case Else
						tjtxtCostCentre.Visible = False
						lblCostCentre.Visible = False
				End Select
				Select Case .SelectedValue.ToString
					Case clsLogEnquiry.mLogData.Projects
						tjtxtProject.Text = ""
						tjtxtProject.Visible = True
						lblProject.Visible = True
					Case Else
						tjtxtProject.Visible = False
						lblProject.Visible = False
				End Select
				Select Case .SelectedValue.ToString
					Case clsLogEnquiry.mLogData.A_Codes
						tjtxtACode.Text = ""
						tjtxtACode.Visible = True
						lblACode.Visible = True
					Case Else
						tjtxtACode.Visible = False
						lblACode.Visible = False
				End Select
				btnFindNow.Enabled = True
			Else
				btnFindNow.Enabled = False
				tjtxtNominal.Visible = False
				lblNominal.Visible = False
				tjtxtSubledger.Visible = False
				lblSubledger.Visible = False
				tjcboTabbedData.Visible = False
				lblAdditionalData.Visible = False
				tjcboLedger.Visible = False
				lblLedger.Visible = False
				tjtxtAsset.Visible = False
				lblAsset.Visible = False
				tjtxtCostCentre.Visible = False
				lblCostCentre.Visible = False
				tjtxtProject.Visible = False
				lblProject.Visible = False
				tjtxtACode.Visible = False
				lblACode.Visible = False
			End If
		End With
	End Sub

	''' <summary>
	''' An empty From date becomes Now, time included. The To date is raised if it is earlier, so
	''' From never exceeds To.
	''' </summary>
	Private Sub tjdatFromData_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tjdatFromDate.Validated

		If tjdatFromDate.ValueIsDbNull Then
			tjdatFromDate.Value = Now()
		End If
		If Not tjdatToDate.ValueIsDbNull Then
			If tjdatToDate.Value < tjdatFromDate.Value Then
				tjdatToDate.Value = tjdatFromDate.Value
			End If
		End If

	End Sub

	''' <summary>
	''' An empty To date copies From, or Now if From is also empty. From is then lowered if needed.
	''' Example: From on the 10th and To set to the 5th move From to the 5th.
	''' </summary>
	Private Sub tjdatToDate_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tjdatToDate.Validated

		If tjdatToDate.ValueIsDbNull Then
			If Not tjdatFromDate.ValueIsDbNull Then
				tjdatToDate.Value = tjdatFromDate.Value
			Else
				tjdatToDate.Value = Now()
			End If
		End If
		If Not tjdatFromDate.ValueIsDbNull Then
			If tjdatFromDate.Value > tjdatToDate.Value Then
				tjdatFromDate.Value = tjdatToDate.Value
			End If
		End If

	End Sub

	Private Sub tjcboLedger_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tjcboLedger.Validated

		With tjcboLedger
			' A valid ledger limits the asset lookup to that ledger and shows it; otherwise the
			' asset code is cleared but the field is still shown.
			If .SelectedValue IsNot Nothing AndAlso .FMAValidated Then
				tjtxtNominal.Refresh()
				tjtxtAsset.AssetLedger = .SelectedValue.ToString
				tjtxtAsset.Visible = True
				lblAsset.Visible = True
			Else
				tjtxtAsset.Text = ""
				tjtxtAsset.Visible = True : lblAsset.Visible = True
			End If
		End With

	End Sub

#End Region 'Public methods


End Class 'ucLogEnquiry
