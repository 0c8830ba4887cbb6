Option Strict Off
Option Explicit On

Partial Public Class ucFMASearch
	Inherits System.Windows.Forms.UserControl

	Dim mstrCompany As String = ""
	Dim mstrAssetLedger As String = ""
	Dim mstrCalledFrom As String = ""

	''' <summary>
	''' Each caption comes from LGS, with the literal as its fallback text. Some controls are then
	''' placed relative to a neighbour's right edge plus 10 pixels, so they sit in a row after the
	''' captions are set. The status boxes appear on screen as Active, Inactive, Closed, even though
	''' Closed is chkStatus_2.
	''' </summary>
	Public Sub New()
		MyBase.New()
		InitializeComponent()
		If Not Me.DesignMode Then
			btnFindNow.Text = LGS("cmdSearchNow", "Search Now")
			btnNewSearch.Text = LGS("cmdSearchNew", "Ne&w Search")
			lblSublegders.Text = LGS("litSubledgers", "Subledgers", TextSuffixes.tsColon)
			chkAccountCreditors.Text = LGS("cmdchkCreditors", "&Creditors")
			chkAccountDebtors.Text = LGS("cmdchkDebtors", "&Debtors")
			lblAssLedger.Text = LGS("cmdlblAssetLedger", "Asset &Ledger", TextSuffixes.tsColon)
			lblSearch.Text = LGS("cmdlblSearch", "Search", TextSuffixes.tsColon)
			optAccountSearchWithin_0.Text = LGS("cmdlblName", "Na&me")
			optAccountSearchWithin_1.Text = LGS("cmdlblNameAndAddress", "Name and &Address")
			With optAccountSearchWithin_1
				' Name and Address goes 10 pixels to the right of the Name option; Top and Width
				' are kept.
				.SetBounds(optAccountSearchWithin_0.Left + optAccountSearchWithin_0.Width + 10, .Top, .Width, .Height)
			End With
			optAccountType_0.Text = LGS("cmdlblNominalLedger", "&Nominal Ledger")
			optAccountType_1.Text = LGS("cmdlblSubledger", "&Subledger(s)")
			With optAccountType_1
				.SetBounds(optAccountType_0.Left + optAccountType_0.Width + 10, .Top, .Width, .Height)
			End With
			lblStatus.Text = LGS("cmdlblStatus", "Stat&us", TextSuffixes.tsColon)
			chkStatus_1.Text = LGS("litFMAStatusActive", "Active")
			chkStatus_2.Text = LGS("litFMAStatusClosed", "Closed")
			chkStatus_3.Text = LGS("litFMAStatusInactive", "Inactive")
			' Inactive is placed after Active first, so Closed can then be placed after Inactive.
			With chkStatus_3
				.SetBounds(chkStatus_1.Left + chkStatus_1.Width + 10, .Top, .Width, .Height)
			End With
			With chkStatus_2
				.SetBounds(chkStatus_3.Left + chkStatus_3.Width + 10, .Top, .Width, .Height)
			End With
			lblPostcode.Text = LGS("cmdlblPostcode", "&Postcode", TextSuffixes.tsColon)
			lblTelephone.Text = LGS("cmdlblTelephone", "&Telephone", TextSuffixes.tsColon)
			lblVAT.Text = LGS("cmdlblVATNo", "&V.A.T. No.", TextSuffixes.tsColon)
			' Right-aligns the telephone box with the right edge of the search text box, so both
			' end at the same x.
			With tjtxtAccountPhone
				.SetBounds(tjtxtSearchString.Left + tjtxtSearchString.Width - .Width, .Top, .Width, .Height)
			End With
			With lblTelephone
				.SetBounds(tjtxtAccountPhone.Left - 10 - .Width, .Top, .Width, .Height)
			End With
			With lblVAT
				' Centres the VAT label, 10-pixel gap and VAT box as one group between the
				' postcode box's right edge and the telephone label. For example, postcode right
				' 200, telephone label left 500, label width 60, box width 100:
				' (200+500-60-10-100)/2 = 265. The group then spans 265 to 435, leaving 65 pixels
				' on each side.
				.SetBounds(CInt((tjtxtAccountPostcode.Left + tjtxtAccountPostcode.Width + lblTelephone.Left - .Width - 10 - tjtxtVATReg.Width) / 2), .Top, .Width, .Height)
			End With
			With tjtxtVATReg
				.SetBounds(lblVAT.Left + lblVAT.Width + 10, .Top, .Width, .Height)
			End With
			' Both search types start at NONE. RegSaveOptions falls back to mSubSearchType only
			' while mSearchType is NONE.
			mSearchType = SearchTypes.SEARCH_TYPE_NONE
			mSubSearchType = SearchTypes.SEARCH_TYPE_NONE
		End If
	End Sub

    ''' <summary>
    ''' The button panel is pinned to the right edge with a 10-pixel margin, and the search panel
    ''' takes the width left over. For example, width 800, button panel 120 and search panel Left 8
    ''' give buttons at x 670 and a search panel 800-130-16 = 654 wide. The ledger and status panels
    ''' are inset inside the search panel by their own Left on both sides.
    ''' </summary>
    Private Sub ucFMASearch_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
		Dim lngLeftSpace As Long
		
		With pnlButtons
			.SetBounds(Me.Width - .Width - 10, .Top, .Width, .Height)
			lngLeftSpace = .Width + 10
		End With
		
		With pnlSearch
			.SetBounds(.Left, .Top, Me.Width - lngLeftSpace - (.Left * 2), .Height)
		End With
		
		With pnlAccountLedgers
			.SetBounds(.Left, .Top, pnlSearch.Width - (.Left * 2), .Height)
		End With
		
		With pnlStatus
			.SetBounds(.Left, .Top, pnlSearch.Width - (.Left * 2), .Height)
		End With
		
		With pnlGridContain
			' The search panel is grown to at least the button panel's height before the grid is
			' placed 10 pixels below it, so the grid never overlaps the buttons.
			If pnlSearch.Height < pnlButtons.Height Then
				pnlSearch.Height = pnlButtons.Height
			End If
			.SetBounds(.Left, pnlSearch.Top + pnlSearch.Height + 10, Me.Width - (.Left * 2), Me.Height - .Top)
		End With
		
		With fgData
			' The grid starts just under the top line inside its container and fills the rest of
			' it.
			.SetBounds(.Left, pnlGridLineTop.Height, pnlGridContain.Width, pnlGridContain.Height - pnlGridLineTop.Height)
		End With
	End Sub
	
    Private Sub optAccountType_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optAccountType_1.CheckedChanged, optAccountType_0.CheckedChanged
        ' Options are saved before SearchType changes, so they are written under the search type
        ' being left; moving this after the assignment would store them under the new type.
        RegSaveOptions()

		If optAccountType_0.Checked Then
			SearchType = SearchTypes.SEARCH_TYPE_NOMINALACCOUNT
		Else
			SearchType = SearchTypes.SEARCH_TYPE_SUBLEDGERACCOUNT
		End If
		
		' The layout is recomputed and pending messages processed before focus is set, so focus
		' goes to the search box as it is now shown.
		Call ucFMASearch_Resize(Me, Nothing)
		System.Windows.Forms.Application.DoEvents()

		Call AutoSetFocus()
		
	End Sub
	
    ''' <summary>
    ''' Ticking Debtors or Creditors pushes that state onto every ledger 1 to 9 whose FMALedgerType
    ''' for the company matches. Indeterminate is skipped, because only the ledger handler sets it
    ''' to show a mixed selection.
    ''' </summary>
    Private Sub chkAccountCreditors_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAccountCreditors.CheckStateChanged, chkAccountDebtors.CheckedChanged
		
		Call EnableFind()
		
		If Not mblnDontAllowLedgerClick Then
			If eventSender.CheckState <> System.Windows.Forms.CheckState.Indeterminate Then
				
				' The flag stops chkAccountLedger_CheckedChanged from recomputing the master box
				' for each ledger changed in this loop.
				mblnDontAllowLedgerClick = True
				
				Dim ctlAL As New clsControls
				With ctlAL
					.Container = pnlAccountLedgers
					.Control = chkAccountLedger_1
					
					Dim bytloop As Integer
					For bytloop = 1 To 9
						If (FMALedgerType((bytloop), Company) = LedgerTypes.LEDGER_TYPE_CREDITORS And eventSender.name = "chkAccountCreditors") Or (FMALedgerType((bytloop), Company) = LedgerTypes.LEDGER_TYPE_DEBTORS And eventSender.name = "chkAccountDebtors") Then
							.SetCheckState(bytloop, eventSender.CheckState)
						End If
					Next 
				End With
				
				mblnDontAllowLedgerClick = False
			End If
		End If
		
    End Sub
	
    ''' <summary>
    ''' Derives the Debtors or Creditors master state from the ledgers of the clicked ledger's type.
    ''' Ledgers of any other type return early and leave both masters alone.
    ''' </summary>
    Private Sub chkAccountLedger_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAccountLedger_9.CheckedChanged, chkAccountLedger_8.CheckedChanged, chkAccountLedger_7.CheckedChanged, chkAccountLedger_6.CheckedChanged, chkAccountLedger_5.CheckedChanged, chkAccountLedger_4.CheckedChanged, chkAccountLedger_3.CheckedChanged, chkAccountLedger_2.CheckedChanged, chkAccountLedger_1.CheckedChanged
		Dim ctlGroup As clsControls
		Dim iTotal, iSet As Integer
		
		If Not mblnDontAllowLedgerClick Then
			
			Dim ctlMainLedger As New System.Windows.Forms.CheckBox
			Dim bytClickedLedger As Integer
			' The ledger number is the last character of the control name, so chkAccountLedger_7
			' gives 7; this relies on there being at most nine ledgers.
			bytClickedLedger = CInt(Microsoft.VisualBasic.Right(eventSender.name, 1))
			
			If FMALedgerType(bytClickedLedger, Company) = LedgerTypes.LEDGER_TYPE_CREDITORS Then
				ctlMainLedger = chkAccountCreditors
			ElseIf FMALedgerType(bytClickedLedger, Company) = LedgerTypes.LEDGER_TYPE_DEBTORS Then 
				ctlMainLedger = chkAccountDebtors
			Else
				Exit Sub
			End If
			
			ctlGroup = New clsControls
			With ctlGroup
				.Container = pnlAccountLedgers
				.Control = chkAccountLedger_1
				
				Dim iIndex As Integer
				For iIndex = 1 To 9
					' Counts the ledgers of the same type and how many of them are ticked. For
					' example, 3 creditor ledgers with 2 ticked gives iTotal 3 and iSet 2, so
					' Creditors becomes Indeterminate.
					If FMALedgerType((iIndex), Company) = FMALedgerType(bytClickedLedger, Company) Then
						iTotal = iTotal + 1
						If .IsChecked(iIndex) Then iSet = iSet + 1
					End If
				Next 
			End With
			
			' Guards the master box change so its handler does not push the new state back down
			' onto the ledgers.
			mblnDontAllowLedgerClick = True
			
			If iSet = 0 Then
				ctlMainLedger.CheckState = System.Windows.Forms.CheckState.Unchecked
			ElseIf iSet = iTotal Then 
				ctlMainLedger.CheckState = System.Windows.Forms.CheckState.Checked
			Else
				ctlMainLedger.CheckState = System.Windows.Forms.CheckState.Indeterminate
			End If
			
			mblnDontAllowLedgerClick = False
			Call EnableFind()
		End If
	End Sub
	
	Private Sub AutoSetFocus()
		
        If tjtxtSearchString.Visible Then tjtxtSearchString.Focus()
		
    End Sub
	
    ''' <summary>
    ''' Accepts only ASCII digits (codes 48 to 57) and left-pads to three characters, so "7" becomes
    ''' "007". Anything else, such as "12a", shows a message and cancels validation so focus stays
    ''' in the box. Blank text passes untouched.
    ''' </summary>
    Private Sub tjtxtAssLedger_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles tjtxtAssLedger.Validating
		Dim Cancel As Boolean = eventArgs.Cancel
		Dim bytCount As Short
		Dim strAssetLedger As String
		
        strAssetLedger = Trim(tjtxtAssLedger.Text)
		
		If Len(strAssetLedger) Then
			For bytCount = 1 To Len(strAssetLedger)
				If Asc(Mid(strAssetLedger, bytCount, 1)) < 48 Or Asc(Mid(strAssetLedger, bytCount, 1)) > 57 Then
					Call MsgBoxTJ(LGS("msgInvalidAssetLedger", "Invalid asset ledger!"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
					Cancel = True
					GoTo EventExitSub
				End If
			Next bytCount
			
			tjtxtAssLedger.Text = strAssetLedger.PadLeft(3, "0"c)
		End If
EventExitSub: 
		eventArgs.Cancel = Cancel
	End Sub
	
    Private Sub tjtxtAssLedger_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tjtxtAssLedger.TextChanged
	End Sub
	
    ''' <summary>
    ''' The description is looked up only after validation has passed and padded the text.
    ''' </summary>
    Private Sub tjtxtAssLedger_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tjtxtAssLedger.Validated
        PopulateAssetLedgerDescription()
    End Sub

    ''' <summary>
    ''' The label is cleared first, so it stays blank unless exactly one matching ledger row comes
    ''' back.
    ''' </summary>
    Private Sub PopulateAssetLedgerDescription()
        On Error GoTo PROC_ERR
        Dim strAssetLedger As String
        Dim rsAL As DataView

        lblAssetLedgerDesc.Text = ""

        strAssetLedger = tjtxtAssLedger.Text
        If Len(strAssetLedger) = 3 Then
            If IsNumber(strAssetLedger) Then

                ' Single quotes in the company and ledger values are doubled before they are
                ' placed inside the SQL string literals.
                rsAL = GetView("Select ASSET_LEDGER_NAME From FMAVIEW.FIXED_ASSET_LEDGERS " & "Where COMPANY_NUMBER='" & Replace(mstrCompany, "'", "''") & "' AND " & "ASSET_LEDGER='" & Replace(strAssetLedger, "'", "''") & "'", False)

                If rsAL.Count = 1 Then
                    ' Ampersands are doubled so the label shows them literally rather than as a
                    ' mnemonic marker.
                    lblAssetLedgerDesc.Text = Replace(rsAL(0)(0), "&", "&&")
                End If
            End If
        End If

        Exit Sub
PROC_ERR:
        ' Any failure in the lookup, including the query, is reported with the error text and
        ' leaves the label blank.
        Call MsgBoxTJ(LGS("msgUnableToPopulateAssetLedger", "Unable to populate asset ledger description.") _
            & vbNewLine & vbNewLine _
             & Err.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Sub

    ''' <summary>
    ''' Returns True if at least one stored column width above zero was applied. Values are read
    ''' from a key made from Registry_Key plus the current search type, so each search type keeps
    ''' its own layout.
    ''' </summary>
    Private Function RegLoadColumns() As Boolean
        Dim strKey As String
        Dim i As Integer
        Dim iColWidth As Integer
        Dim iRowHeight As Integer

        RegLoadColumns = False

        strKey = Registry_Key & CStr(mSearchType)

        iRowHeight = 0

        With My.Computer.Registry
            For i = 0 To fgData.Cols.Count - 1
                iColWidth = .GetValue(strKey, "Column " & CStr(i) & " width", 0)
                If iColWidth > 0 Then
                    fgData.Cols(i).Width = iColWidth
                    RegLoadColumns = True
                End If
            Next i
            iRowHeight = .GetValue(strKey, "Row height", 0)
        End With

        If iRowHeight > 0 Then
            With fgData
                ' Errors while setting row heights are ignored, so a failure on one row does not
                ' stop the others.
                On Error Resume Next
                For i = .Rows.Fixed To .Rows.Count - 1
                    .Rows(i).HeightDisplay = iRowHeight
                Next i
            End With
        End If

    End Function

    ''' <summary>
    ''' With no argument, options are loaded for the current search type.
    ''' </summary>
    Private Sub RegLoadOptions(Optional ByVal SearchTypeToLoad As SearchTypes = SearchTypes.SEARCH_TYPE_NONE)

        Dim strKey As String
        strKey = RegistryKey

        If SearchTypeToLoad = SearchTypes.SEARCH_TYPE_NONE Then
            SearchTypeToLoad = mSearchType
        End If

        With My.Computer.Registry
            Select Case SearchTypeToLoad
                Case SearchTypes.SEARCH_TYPE_ACCOUNT
                    ' The stored value is True for Nominal Ledger; it defaults to True when
                    ' nothing is stored.
                    optAccountType_0.Checked = .GetValue(strKey, "All accounts default search type", True)
                    optAccountType_1.Checked = Not optAccountType_0.Checked
                Case SearchTypes.SEARCH_TYPE_SUBLEDGERACCOUNT
                    optAccountSearchWithin_0.Checked = .GetValue(strKey, "Search within", True)
                    optAccountSearchWithin_1.Checked = Not optAccountSearchWithin_0.Checked
                    ' Ledger selections are restored only when mstrSubLedgersAllowed is empty,
                    ' matching the condition RegSaveOptions uses when it saves them. The
                    ' individual ledgers are set before the Debtors and Creditors boxes.
                    If Len(mstrSubLedgersAllowed) = 0 Then
                        Dim AccountLedgers As New clsControls
                        Dim i As Integer
                        AccountLedgers.Container = pnlAccountLedgers
                        AccountLedgers.Control = chkAccountLedger_1
                        For i = 1 To 9
                            AccountLedgers.SetCheckState(i, .GetValue(strKey, "Ledger " & i, System.Windows.Forms.CheckState.Unchecked))
                        Next i
                        chkAccountDebtors.CheckState = .GetValue(strKey, "Debtors", System.Windows.Forms.CheckState.Unchecked)
                        chkAccountCreditors.CheckState = .GetValue(strKey, "Creditors", System.Windows.Forms.CheckState.Unchecked)
                    End If
            End Select
        End With

    End Sub

    ''' <summary>
    ''' Saves only while the grid is visible, under the same per-search-type key that RegLoadColumns
    ''' reads.
    ''' </summary>
    Private Sub RegSaveColumns()
        Dim strKey As String
        Dim i As Integer

        strKey = Registry_Key & CStr(mSearchType)

        With My.Computer.Registry
            If fgData.Visible Then
                For i = 0 To fgData.Cols.Count - 1
                    .SetValue(strKey, "Column " & CStr(i) & " width", fgData.Cols(i).Width, Microsoft.Win32.RegistryValueKind.DWord)
                Next i
                ' A single height is stored, taken from the first non-fixed row, since
                ' fgData_AfterResizeRow keeps all data rows the same height.
                .SetValue(strKey, "Row height", fgData.Rows(fgData.Rows.Fixed).HeightDisplay, Microsoft.Win32.RegistryValueKind.DWord)
            End If
        End With

    End Sub

    Private Sub RegSaveOptions()
        Dim strKey As String
        Dim SearchTypeToUse As SearchTypes

        strKey = RegistryKey
        SearchTypeToUse = mSearchType
        ' When no main search type is set, the sub search type decides which options are written.
        If mSearchType = SearchTypes.SEARCH_TYPE_NONE Then SearchTypeToUse = mSubSearchType
        With My.Computer.Registry
            Select Case SearchTypeToUse
                ' The subledger account, debtor and creditor searches all share the ledger and
                ' search-within settings.
                Case SearchTypes.SEARCH_TYPE_SUBLEDGERACCOUNT, SearchTypes.SEARCH_TYPE_SUBLEDGER_DEBTORS, SearchTypes.SEARCH_TYPE_SUBLEDGER_CREDITORS
                    If Len(mstrSubLedgersAllowed) = 0 Then
                        Dim AccountLedgers As New clsControls
                        Dim i As Integer
                        AccountLedgers.Container = pnlAccountLedgers
                        AccountLedgers.Control = chkAccountLedger_1
                        For i = 1 To 9
                            .SetValue(strKey, "Ledger " & i, AccountLedgers.GetCheckState(i), Microsoft.Win32.RegistryValueKind.DWord)
                        Next i
                        .SetValue(strKey, "Debtors", chkAccountDebtors.CheckState, Microsoft.Win32.RegistryValueKind.DWord)
                        .SetValue(strKey, "Creditors", chkAccountCreditors.CheckState, Microsoft.Win32.RegistryValueKind.DWord)
                    End If
                    .SetValue(strKey, "Search within", optAccountSearchWithin_0.Checked, Microsoft.Win32.RegistryValueKind.DWord)
                    ' The nominal-or-subledger default is written only when no main search type is
                    ' set, and RegLoadOptions reads it back under SEARCH_TYPE_ACCOUNT.
                    If mSearchType = SearchTypes.SEARCH_TYPE_NONE Then .SetValue(strKey, "All accounts default search type", optAccountType_0.Checked, Microsoft.Win32.RegistryValueKind.DWord)

                Case SearchTypes.SEARCH_TYPE_NOMINALACCOUNT
                    If mSearchType = SearchTypes.SEARCH_TYPE_NONE Then .SetValue(strKey, "All accounts default search type", optAccountType_0.Checked, Microsoft.Win32.RegistryValueKind.DWord)
            End Select
        End With

    End Sub
	
    ''' <summary>
    ''' Resizing any row applies its displayed height to every data row. Redraw is off during the
    ''' loop so the grid repaints once.
    ''' </summary>
    Private Sub fgData_AfterResizeRow(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgData.AfterResizeRow
        Dim i As Integer

        With fgData
            .Redraw = False
            For i = .Rows.Fixed To .Rows.Count - 1
                .Rows(i).Height = .Rows(e.Row).HeightDisplay
            Next i
            .Redraw = True
        End With
    End Sub
	
    ''' <summary>
    ''' Only the NAME_ADDRESS column can be edited, and editing it gives the cell a "..." button,
    ''' which raises CellButtonClick. Every other column with index above 0 cancels the edit; column
    ''' 0 is left to the grid's default.
    ''' </summary>
    Private Sub fgData_BeforeEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgData.BeforeEdit
        Dim strTemp As String

        With fgData
            If e.Col > 0 Then
                strTemp = UCase(.Cols(e.Col).Name)
                If strTemp = "NAME_ADDRESS" Then
                    'switch on the Name and Address button..
                    .Cols(e.Col).ComboList = "..."
                Else
                    e.Cancel = True
                End If
            End If
        End With
    End Sub

    Private Sub fgData_BeforeResizeColumn(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgData.BeforeResizeColumn
        ' The address pop-up is hidden because its position was calculated from the old cell
        ' geometry.
        If txtAddressDrop.Visible Then
            txtAddressDrop.Visible = False
        End If
        'stops column headers from being resized
        If e.Row = fgData.Rows.Fixed - 1 Then e.Cancel = True
    End Sub

    ''' <summary>
    ''' Scrolling moves cells away from the pop-up's fixed position, so it is hidden.
    ''' </summary>
    Private Sub fgData_BeforeScroll(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles fgData.BeforeScroll
        If txtAddressDrop.Visible Then
            txtAddressDrop.Visible = False
        End If
    End Sub
	
    ''' <summary>
    ''' Sorting can change which row sits under the pop-up, so it is hidden.
    ''' </summary>
    Private Sub fgData_BeforeSort(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.SortColEventArgs) Handles fgData.BeforeSort
        If txtAddressDrop.Visible Then
            txtAddressDrop.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' The cell button toggles the address pop-up. A second click hides it; otherwise it is shown
    ''' under the cell, at the column's width, with the cell's text. Tag records the column it came
    ''' from.
    ''' </summary>
    Private Sub fgData_CellButtonClick(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgData.CellButtonClick
        Dim L As Integer
        Dim T As Integer
        Dim W As Integer
        Dim H As Integer
        Dim r As System.Drawing.Rectangle

        If Me.Visible = False Then Exit Sub

        If txtAddressDrop.Visible Then
            txtAddressDrop.Visible = False
        Else
            txtAddressDrop.Tag = e.Col

            With fgData
                r = .GetCellRect(e.Row, e.Col)
                L = r.X
                T = r.Bottom
                W = .Cols(e.Col).Width
                H = txtAddressDrop.Height

                'check whether note fits in display beneath current cell
                'try drawing it above the cell
                If (T + H) > .Height Then
                    If (T - H) < 0 Then
                        T = 0
                    Else
                        T = T - H
                    End If
                End If

                txtAddressDrop.SetBounds(L, T, W, H)
                txtAddressDrop.Text = .Rows(e.Row)(e.Col).ToString()
            End With

            txtAddressDrop.BringToFront()
            txtAddressDrop.Visible = True
            ' Focus is moved to the pop-up so its KeyDown handler receives Escape.
            txtAddressDrop.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Raises EscapeAllowed with False whenever the pop-up gains focus; Escape is then handled by
    ''' txtAddressDrop_KeyDown, which hides the pop-up.
    ''' </summary>
    Private Sub txtAddressDrop_GotFocus(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtAddressDrop.GotFocus
        RaiseEvent EscapeAllowed(False)

    End Sub

    Private Sub txtAddressDrop_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtAddressDrop.KeyDown
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Escape Then
            txtAddressDrop.Visible = False
        End If
    End Sub

End Class
