Imports LanriTra.modAppPublic
Imports LanriTra.modLanguage

Partial Public Class ucGRNMatching
    Inherits System.Windows.Forms.UserControl

#Region " Events "
    Public Delegate Sub FinishCloseEventHandler()
#End Region
#Region " Declarations "
    Public Enum ExitType
        etNone = 0
        etCancel = 10
        etRegister = 20
        etApprove = 30
    End Enum

#End Region
#Region " Public Enums "
    Private Enum AccountType
        atAccrual = 1
        atVariance = 2
    End Enum

    Public Enum MatchingMode
        mmRegistration = 0
        mmNew = 1
        mmApproval = 2
        mmRemoval = 3
    End Enum
#End Region
#Region " Cancel, Approve and Register Buttons "

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        ' The first index is the report row and the second the column, giving 9 by 14 cells; rows
        ' 0 to 2 hold account, voucher and booking pairs, rows 4 and 5 the cost breakdown, and
        ' rows 7 and 8 the captions and values of the current GRN row. When fgGRNs has no current
        ' row, every cell stays Nothing and the grids are still exported.
        Dim strReportInfo(8, 13) As String

        If fgGRNs.Row > -1 Then
            strReportInfo(0, 0) = lblAccount.Text
            strReportInfo(0, 1) = lblAccountText.Text
            strReportInfo(1, 0) = lblVoucherDate.Text
            strReportInfo(1, 1) = lblVoucherDateText.Text
            strReportInfo(2, 0) = lblBookDate.Text
            strReportInfo(2, 1) = lblBookDateText.Text
            strReportInfo(1, 2) = lblVoucher.Text
            strReportInfo(1, 3) = lblVoucherText.Text
            strReportInfo(2, 2) = lblBookText.Text
            strReportInfo(2, 3) = lblBookTextText.Text
            strReportInfo(2, 4) = lblVoucherRef.Text
            strReportInfo(2, 5) = lblVoucherRefText.Text
            strReportInfo(0, 7) = lblInvoiceAmount.Text
            strReportInfo(0, 8) = lblInvoiceAmountText.Text
            strReportInfo(1, 7) = lblSelectGRNsValue.Text
            strReportInfo(1, 8) = lblSelGRNValText.Text
            strReportInfo(1, 12) = lblOutstanding.Text
            strReportInfo(1, 13) = lblOutstandingText.Text
            strReportInfo(4, 0) = lblExpProdCost.Text
            strReportInfo(5, 0) = lblExpProdCostText.Text
            strReportInfo(4, 1) = lblProdVar.Text
            strReportInfo(5, 1) = lblProdVarText.Text
            strReportInfo(4, 2) = lblInvGRNProdCost.Text
            strReportInfo(5, 2) = lblInvGRNProdCostText.Text
            strReportInfo(4, 4) = lblInvOtherCharges.Text
            ' The other amounts go through the default number format, so the sheet shows the same
            ' text as the rest of the screen.
            strReportInfo(5, 4) = Format(c1NumOtherAmounts.Value, mstrDefaultNumberFormat)
            strReportInfo(7, 0) = LGS("litGRN", "GRN")
            ' Pads the GRN number to six digits, for example 42 becomes "000042".
            strReportInfo(8, 0) = CInt(fgGRNs.Rows(fgGRNs.Row).Item("GRN_NUMBER")).ToString("D6")
            strReportInfo(7, 1) = LGS("litDate", "Date")
            strReportInfo(8, 1) = fgGRNs.Rows(fgGRNs.Row).Item("GRN_DATE_KEY")
            strReportInfo(7, 2) = LGS("litPONumber", "PO Number")
            ' The leading apostrophe makes Excel store the PO number as text, which keeps leading
            ' zeros.
            strReportInfo(8, 2) = "'" & fgGRNs.Rows(fgGRNs.Row).Item("PO_NUMBER")
            strReportInfo(7, 3) = LGS("litBuyer", "Buyer")
            strReportInfo(8, 3) = fgGRNs.Rows(fgGRNs.Row).Item("BUYER")
            strReportInfo(7, 4) = LGS("litProvMatch", "Prov. Match")
            strReportInfo(8, 4) = fgGRNs.Rows(fgGRNs.Row).Item("PROV_MATCH_TEXT").ToString()
            strReportInfo(7, 5) = LGS("litGRNValue", "GRN Value")
            strReportInfo(8, 5) = fgGRNs.Rows(fgGRNs.Row).Item("ORIGINAL_AMT")
            strReportInfo(7, 6) = LGS("litGRNIValue", "GRNI Value")
            strReportInfo(8, 6) = fgGRNs.Rows(fgGRNs.Row).Item("OUTSTANDING_AMT")
            With fgGRNDetail
                .Focus()
                .Redraw = False
            End With
        End If

        excelExport = New clsExcel
        Dim fgGRNMatchingGrids As C1.Win.C1FlexGrid.C1FlexGrid()
        ' Grids are passed in this order, detail grid first and GRN list second.
        fgGRNMatchingGrids = {fgGRNDetail, fgGRNs}
        Try
            excelExport.SendFlexGridToExcel(fgGRNMatchingGrids, strReportInfo, True, False, True)
        Finally
            fgGRNDetail.Redraw = True
        End Try
    End Sub
    Private Sub chSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chSelected.Click
        Dim blnWasChecked As Boolean = chSelected.Checked
        ' Click fires after Checked has already changed, so blnWasChecked holds the new state.
        ' Checking is undone when the matched key is one character long, and the check below then
        ' leaves before any refresh.
        If chSelected.Checked = True And mstrGRNKeyMatched.Trim.Length = 1 Then chSelected.Checked = False
        If blnWasChecked And Not chSelected.Checked Then
            Exit Sub
        End If
        ' Clearing the flag keeps value-change, key and row-change handlers quiet while the header
        ' data is reloaded and the layout is recalculated.
        mblnLoaded = False
        txtPONumberSearch.Text = ""
        If chSelected.Checked = True Then
            mblnShowLargeDetailsGrid = True
        Else
            mblnShowLargeDetailsGrid = False
        End If
        ' The second argument is the inverse of the checkbox.
        RefreshHeaderData(False, Not chSelected.Checked)
        ResizeControl()
        mblnLoaded = True
    End Sub
    Private Sub txtPONumberSearch_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtPONumberSearch.KeyPress
        ' Only Enter, and only once loading has finished, starts a search; the KeyPressEventArgs
        ' is passed on as the EventArgs of the click handler.
        If Not mblnLoaded OrElse Not e.KeyChar = ControlChars.Cr Then Exit Sub
        btnSearch_Click(sender, e)
    End Sub
    Private Sub txtApprovePassword_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtApprovePassword.KeyPress
        Select Case e.KeyChar
            Case ControlChars.Cr
                ' Pressing Enter in the password box works the same as clicking the approve
                ' button.
                btnInvoiceApproved_Click(sender, e)
                Return
        End Select
    End Sub
    Private Sub ucGRNMatching_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize
        ResizeControl()
    End Sub

    Private Sub ResizeControl()
        ' The GRN list grows with the control only when it is taller than the threshold and the
        ' large detail view is off. For example, with Bottom 800 and a panel height of 100, fgGRNs
        ' gets 800 - 100 - 400 = 300 and the detail grid gets 800 - 300 - 100 - 232 = 168. In the
        ' other case fgGRNs is 73 and the detail grid gets 395.
        If Me.Bottom > 532 And Not mblnShowLargeDetailsGrid Then
            fgGRNs.Height = Me.Bottom - pnlInvoiceBreakdown.Height - 400
        Else
            fgGRNs.Height = 73
        End If
        ' The separator lines and the caption are placed after the grid heights are set, because
        ' their positions come from the grid bottoms.
        tjlnTopGridBase.Top = fgGRNs.Bottom
        fgGRNDetail.Height = Me.Bottom - fgGRNs.Height - pnlInvoiceBreakdown.Height - 232
        lblDetails.Top = fgGRNs.Bottom + 20
        fgGRNDetail.Top = lblDetails.Bottom + 1
        tjlnBottomGridTop.Top = fgGRNDetail.Top
        tjlnBottomGridBase.Top = fgGRNDetail.Bottom
        ' Keeps the help button one pixel from the right edge at every width.
        UcTJHelpButton.Left = Me.Width - UcTJHelpButton.Width - 1

    End Sub

    Private Sub btnRegisterOnly_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegisterOnly.Click
        ExitMode = ExitType.etRegister
        FinishAction()
    End Sub
    Private Sub btnInvoiceApproved_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInvoiceApproved.Click
        ExitMode = ExitType.etApprove
        FinishAction()
    End Sub
    Private Sub fgGRNDetail_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles fgGRNDetail.Paint
        Dim txt As TextBox
        txt = CType(fgGRNDetail.Editor, TextBox)
        ' On every repaint, all text in an open cell editor is selected, so typing replaces the
        ' value instead of adding to it.
        If txt Is Nothing = False Then
            txt.SelectionStart = 0
            txt.SelectionLength = txt.Text.Length
        End If
    End Sub
    Private Sub fgGRNDetail_RowColChange(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fgGRNDetail.RowColChange
        If mblnLoaded = True Then
            ' Only rows below the fixed header rows and the frozen rows can be edited. With one
            ' fixed and one frozen row, rows 2 and up qualify, and the solid focus rectangle
            ' appears only when CellIsEditable also agrees.
            If fgGRNDetail.Row > fgGRNDetail.Rows.Frozen + fgGRNDetail.Rows.Fixed - 1 Then
                ' We can EDIT editable cells in ALL rows after Row HEADER and Frozen FOOTER.
                If CellIsEditable(fgGRNDetail.Row, fgGRNDetail.Col) Then
                    'Set the focus Rectangle
                    fgGRNDetail.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Solid
                Else
                    fgGRNDetail.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
                End If
            Else
                fgGRNDetail.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
            End If
        End If
    End Sub
    Private Sub c1NumOtherAmounts_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles c1NumOtherAmounts.KeyUp
        ' An emptied box is refilled with a formatted zero and fully selected, so the next
        ' keystroke replaces it. Setting Value to 0 raises ValueChanged, which recalculates the
        ' totals once loading is done.
        If c1NumOtherAmounts.Text.Length = 0 Then
            c1NumOtherAmounts.Text = Format(0, mstrDefaultNumberFormat)
            c1NumOtherAmounts.SelectionStart = 0
            c1NumOtherAmounts.SelectionLength = c1NumOtherAmounts.Text.Length
            c1NumOtherAmounts.Value = 0
        End If
    End Sub
    Private Sub c1NumOtherAmounts_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles c1NumOtherAmounts.ValueChanged
        If Not mblnLoaded Then
            Exit Sub
        End If
        ' Any change to the other amounts recalculates the selected GRN values.
        CalculateSelectedGRNsValues()
    End Sub

    Private Sub excelExport_SpreadSheetComplete(ByRef ExcelApp As Object) Handles excelExport.SpreadSheetComplete
        With ExcelApp
            .Sheets("Sheet1").Select()
            .Range("A6,B6,C6,E6,F6,I1,I2,N2,F9,G9").Select()
            ' These cells are given two decimals and right alignment. The date cells below use the
            ' short date pattern of the current culture, so they match the dates shown on screen.
            .Selection.NumberFormat = "0.00"
            .Selection.HorizontalAlignment = -4152  'xlRight
            .Range("A5,B5,C5,E5,F8,G8").Select()
            .Selection.HorizontalAlignment = -4152  'xlRight
            .Range("B2,B3,B9").Select()
            .Selection.NumberFormat = Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern
            ' Column B is left out of the autofit.
            .Range("A:A,C:N").Select()
            .Selection.Columns.AutoFit()
        End With
    End Sub
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, _
                                               ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' F1 goes to the help system first and reaches the base class only when DisplayHelp
        ' returns False. When help is shown, the key is reported handled. When msg equals the default Message, as it does when called from the help
        ' button, the base class is never called.
        If keyData = Keys.F1 Then
            If DisplayHelp() = False Then
                If msg <> Nothing Then
                    Return MyBase.ProcessCmdKey(msg, keyData)
                End If
            Else
                Return True
            End If
        Else
            If msg <> Nothing Then
                Return MyBase.ProcessCmdKey(msg, keyData)
            End If
        End If
    End Function
    Protected Overrides Function ProcessKeyPreview(ByRef m As Message) As Boolean
        ' This path only applies when the control has no parent form. Message 257 with F1 in
        ' WParam is routed to help, and every other message goes straight to the base preview.
        If Me.ParentForm Is Nothing AndAlso m.Msg = 257 AndAlso CInt(m.WParam) = Keys.F1 Then
            If DisplayHelp() = False Then
                Return MyBase.ProcessKeyPreview(m)
            End If
        Else
            Return MyBase.ProcessKeyPreview(m)
        End If
    End Function

    Private Function DisplayHelp() As Boolean
        Dim strActives(1) As String
        ' The help keys are the control's own name joined to the active child's name, with the
        ' control's name as the fallback. With no active child, the key is the bare name and the
        ' second key is empty.
        If Me.ActiveControl Is Nothing Then
            strActives(0) = Me.Name
            strActives(1) = ""
        Else
            strActives(0) = Me.Name & Me.ActiveControl.Name
            strActives(1) = Me.Name

        End If
        Return hlpGRNMATCH.ProcessCmdKeyForHelp(Keys.F1, Me.ParentForm, strActives(0), strActives(1), gApp.FMADevMode)
    End Function

    Private Sub UcTJHelpButton_HelpClicked() Handles UcTJHelpButton.HelpClicked
        ' Nothing gives a default Message, so ProcessCmdKey shows help without passing the key to
        ' the base class.
        Me.ProcessCmdKey(Nothing, Keys.F1)
    End Sub


#End Region
#Region " Functions "
    Private Sub ucGRNMatching_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' The shared application back colour is applied once, when the control loads.
        SetBackColour(Me, FMABackColour())
    End Sub

    Private Sub btnSearch_QueryContinueDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.QueryContinueDragEventArgs) Handles btnSearch.QueryContinueDrag

    End Sub
#End Region


End Class
