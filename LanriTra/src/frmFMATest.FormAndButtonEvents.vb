Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Public Class frmFMATest
    Inherits System.Windows.Forms.Form

	Public WithEvents txtAccount As System.Windows.Forms.TextBox

	Private WithEvents FMASearch As frmFMASearch

	''' <summary>
	''' Builds a fixed search command with no company or ledger fields. It starts with "SEARCH1",
	''' adds the digit of the first checked rbtnSimple option, then six blanks. With rbtnSimple_3
	''' checked the result is "SEARCH13" plus six spaces, 14 characters. With no option checked the
	''' digit is missing and only 13 characters are sent.
	''' </summary>
	Private Sub btnSimple_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSimple.Click
		' The empty-string concatenations below add nothing; each branch only appends a single
		' digit converted to text.
		Dim strFMACmd As String = "SEARCH" & 1
		If rbtnSimple_1.Checked Then
			strFMACmd = strFMACmd & "" & 1
		ElseIf rbtnSimple_2.Checked Then 
			strFMACmd = strFMACmd & "" & 2
		ElseIf rbtnSimple_3.Checked Then 
			strFMACmd = strFMACmd & "" & 3
		ElseIf rbtnSimple_4.Checked Then 
			strFMACmd = strFMACmd & "" & 4
		ElseIf rbtnSimple_5.Checked Then 
			strFMACmd = strFMACmd & "" & 5
		ElseIf rbtnSimple_6.Checked Then 
			strFMACmd = strFMACmd & "" & 6
		End If
		strFMACmd = strFMACmd & VB.Space(6) '  SourceBlank
		mFMAInterface.Communicate(False, strFMACmd, False)
	End Sub

	''' <summary>
	''' Ends the back-end session through the shared interface object; Timer1_Tick makes the same
	''' call.
	''' </summary>
	Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
		mFMAInterface.Quit()
	End Sub

	''' <summary>
	''' Builds a positional search command in this order: "SEARCH0", a one-digit search type, the
	''' company number, a 3-character ledger, a 9-character sub-ledger, then the free search text.
	''' Only the last field may vary in length, so the fields before it must keep their fixed
	''' widths.
	''' </summary>
	Private Sub btnSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelect.Click
		Dim strFMACmd As String = "SEARCH" & 0
		' Option 6 has no branch, and if none of these options is checked no type digit is added.
		' Either way, every later field starts one position earlier.
		If rbtnSelect_0.Checked Then
			strFMACmd = strFMACmd & "" & 0
		ElseIf rbtnSelect_1.Checked Then 
			strFMACmd = strFMACmd & "" & 1
		ElseIf rbtnSelect_2.Checked Then 
			strFMACmd = strFMACmd & "" & 2
		ElseIf rbtnSelect_3.Checked Then 
			strFMACmd = strFMACmd & "" & 3
		ElseIf rbtnSelect_4.Checked Then 
			strFMACmd = strFMACmd & "" & 4
		ElseIf rbtnSelect_5.Checked Then 
			strFMACmd = strFMACmd & "" & 5
		ElseIf rbtnSelect_7.Checked Then 
			strFMACmd = strFMACmd & "" & 7
		ElseIf rbtnSelect_8.Checked Then 
			strFMACmd = strFMACmd & "" & 8
		ElseIf rbtnSelect_9.Checked Then 
			strFMACmd = strFMACmd & "" & 9
		End If
		' The company number is appended as text with no padding, so its width depends on the
		' number itself.
		strFMACmd = CStr(strFMACmd & gApp.CurrentFMAUser.Company.Number)  ' SourceCompany
		If txtAssetLedger.Text.Trim().Length > 0 Then
			' Pads with two blanks and then cuts to 3 characters, so the field is always exactly 3
			' wide. "AB" becomes "AB ", "A" becomes "A  ", and "ABCD" is cut to "ABC".
			strFMACmd = strFMACmd & VB.Left(txtAssetLedger.Text.Trim() & VB.Space(2), 3) ' SourceLedger 
		Else
			strFMACmd = strFMACmd & VB.Space(3) ' SourceLedger 
		End If
		If txtSubLedgers.Text.Trim().Length > 0 Then
			' Pads with eight blanks and then cuts to 9 characters. "X" becomes "X" plus eight
			' spaces, and anything longer than 9 characters is cut to its first 9.
			strFMACmd = strFMACmd & VB.Left(txtSubLedgers.Text.Trim() & VB.Space(8), 9) ' SourceSubLedger
		Else
			strFMACmd = strFMACmd & VB.Space(9) ' SourceSubLedger
		End If
		If txtSearchString.Text.Trim().Length > 0 Then
			' The search text goes last and unpadded; when it is blank nothing is added, so the
			' command ends after the sub-ledger field.
			strFMACmd = strFMACmd & txtSearchString.Text.Trim() ' SourceSearchString
		End If
		mFMAInterface.Communicate(False, strFMACmd, False)
	End Sub

	''' <summary>
	''' Dropping the reference lets frmFMATest_FormClosing see that no search form is open, so it
	''' does not call Close on a form that has already closed.
	''' </summary>
	Private Sub FMASearch_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles FMASearch.FormClosed
        FMASearch = Nothing
	End Sub

	Private Sub FMASearch_ReturnField(ByVal value As String) Handles FMASearch.ReturnField
	End Sub

	Private Sub frmFMATest_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        With mFMAInterface
            If .IsRunning Then
                If .IsModal Then
                End If
            End If
        End With
    End Sub

	''' <summary>
	''' Closes any search form still held in FMASearch and clears the reference so it is not closed
	''' twice.
	''' </summary>
	Private Sub frmFMATest_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
		If FMASearch IsNot Nothing Then
			FMASearch.Close()
			FMASearch = Nothing
		End If
	End Sub

	''' <summary>
	''' Each branch sets FMAMenuNumber before sending its command. The event-log and item-matching
	''' branches assign an empty string, so they do not keep a number left by an earlier click. If
	''' no option is checked, nothing is sent.
	''' </summary>
	Private Sub rbtnLoadDebtorStatementsForm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtnLoadDebtorStatementsForm.Click

		If rbtnDebtorStatementsControls.Checked Then
			mFMAInterface.FMAMenuNumber = "171"
			mFMAInterface.Communicate(False, "DEBSTATEC   67", False)
		ElseIf rbtnDebtorStatementsProduceDocs.Checked Then 
			mFMAInterface.FMAMenuNumber = "173"
			mFMAInterface.Communicate(False, "DEBSTATE   67", False)
		ElseIf rbtnViewEvents.Checked Then 
			mFMAInterface.FMAMenuNumber = ""
			mFMAInterface.Communicate(False, "EVENTLOG     ", False)
        ElseIf rbtnDebtorItemMatching.Checked Then
            mFMAInterface.FMAMenuNumber = ""
            mFMAInterface.Communicate(False, "DEBTORIM1000060", False)
        End If

	End Sub
	''' <summary>
	''' Wraps the mFMAInterface field. Every handler here calls that field directly, and only
	''' btnFormsList_Click checks it for Nothing first.
	''' </summary>
	Property FMAInterface() As FMAClient_Interface
		Get
			Return mFMAInterface
		End Get
		Set(ByVal Value As FMAClient_Interface)
			mFMAInterface = Value
		End Set
	End Property

	''' <summary>
	''' The order matters here. Setting SelectedIndex to 0 raises ComboBox1_SelectedIndexChanged,
	''' which applies the first theme's colours. ResetButtons then runs after that.
	''' </summary>
	Private Sub frmFMATest_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If gApp.HostType = modAppPublic.HostTypes.HOST_HPUX Then
            Text = Text & " (Oracle)"
        Else
            Text = Text & " (Windows)"
        End If

        ' The combo stays disabled until Button4 has loaded it with company data.
        tjcboTest.Enabled = False
        tjtxtReadOnly.Text = "Read Only"

        ComboBox1.SelectedIndex = 0
        ResetButtons(Me)
    End Sub


    ''' <summary>
    ''' The parameter is untyped and Option Strict is Off, so obj.Controls is resolved late. Both
    ''' the form and a GroupBox pass this way.
    ''' </summary>
    Private Sub ResetButtons(ByVal obj)
        ' Recurses only into GroupBox controls. Buttons inside any other kind of container keep
        ' their current BackColor.
        For Each ctl As Control In obj.Controls
            If TypeOf (ctl) Is Button Then
                ctl.BackColor = SystemColors.Control
            ElseIf TypeOf (ctl) Is GroupBox Then
                ResetButtons(ctl)
            End If

        Next

    End Sub

    ''' <summary>
    ''' Shows the interface's list of open forms in a message box; when the interface is Nothing the
    ''' click does nothing.
    ''' </summary>
    Private Sub btnFormsList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFormsList.Click
        If mFMAInterface IsNot Nothing Then
            MsgBoxTJ("Open Forms :-" & vbCrLf & mFMAInterface.ActiveFormsList())
        End If
    End Sub

	''' <summary>
	''' Sends one of three fixed import commands that differ in the letter or digit code after
	''' "SINVIF"; with no option checked nothing is sent.
	''' </summary>
	Private Sub btnLoadFMASalesInvoicing_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLoadFMASalesInvoicing.Click
		If rbtFMASalesInvImport.Checked Then
			mFMAInterface.Communicate(False, "SINVIF   1   756", False)
		ElseIf rbtCorrections.Checked Then 
			mFMAInterface.Communicate(False, "SINVIF   C   75", False)
        ElseIf rbtSpreadsheetImport.Checked Then
            mFMAInterface.Communicate(False, "SINVIF   S   758", False)
        End If
	End Sub

	''' <summary>
	''' Any state other than the controls option, including no option checked, sends the command
	''' without the "C".
	''' </summary>
	Private Sub btnLoadDebtorReminders_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLoadDebtorReminders.Click
		If rbtnDbtrRmdrLtrsControls.Checked Then
			mFMAInterface.Communicate(False, "REMINDER C 67", False)
		Else
			mFMAInterface.Communicate(False, "REMINDER   67", False)
		End If
	End Sub

    ''' <summary>
    ''' Every branch sends a command starting with "GRNMATCH001" followed by a one-digit code (2, 1,
    ''' 0 or 3). All but the radNew branch append the same fixed tail.
    ''' </summary>
    Private Sub btnGRNMatching_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGRNMatching.Click
        If radApproval.Checked Then
            mFMAInterface.Communicate(True, "GRNMATCH0012" & "1005440000001807PR0571632023050220230509GBP+00000009366+0000000936610810737                83805165  ", False)

        ElseIf radNew.Checked Then
            mFMAInterface.Communicate(True, "GRNMATCH0011" & "1000205000009664PR0241472015102120151021GBP+00000010000+00000008333BS Tester   BS Tester   5         ", False)

        ElseIf radRegisterOnly.Checked Then
            mFMAInterface.Communicate(True, "GRNMATCH0010" & "1005440000001807PR0571632023050220230509GBP+00000009366+0000000936610810737                83805165  ", False)

        ElseIf radDelete.Checked Then
            mFMAInterface.Communicate(True, "GRNMATCH0013" & "1005440000001807PR0571632023050220230509GBP+00000009366+0000000936610810737                83805165  ", False)

        End If
    End Sub
    ''' <summary>
    ''' Always sends the same fixed import command, whatever options are set.
    ''' </summary>
    Private Sub btnImportInvoices_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImportInvoices.Click
        mFMAInterface.Communicate(True, "FMAIFINV0013000030", False)

    End Sub

	''' <summary>
	''' The checked option picks one fixed command, and the third argument is True in every branch.
	''' Only the approval-status branch keeps the string that Communicate returns.
	''' </summary>
	Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        If rbtnInvPDFUploadFile.Checked Then

            mFMAInterface.Communicate(False, "PINVA   0017011014000000001AB12341220130101TABTOMCOL      ", True)

        ElseIf rbtnInvPDFViewInvoice.Checked Then

            mFMAInterface.Communicate(False, "VIEWPDF 00111576180RL00247520230310", True)

        ElseIf rbtnInvPDFSelection.Checked Then
            mFMAInterface.Communicate(False, "PINVA   0001Cheese              ", True)
        ElseIf rbtnInvPDFCancelSelection.Checked Then
            mFMAInterface.Communicate(False, "PINVA   0000", True)
        ElseIf rbtnUserMaintenance.Checked Then
            mFMAInterface.Communicate(False, "PINVA   3  ", True)

        ElseIf radApproverSelectionNew.Checked Then

            mFMAInterface.Communicate(False, "PINVA   0047 12345678911", True)

        ElseIf radApproverSelectionAmend.Checked Then

            mFMAInterface.Communicate(False, "PINVA   0048V00000012345MF             test comments                                                                                                           ", True)

        ElseIf rbtnViewEnquiry_5.Checked Then

            mFMAInterface.Communicate(False, "PINVA   5  ", True)

        ElseIf rbtnApproverEnquiry.Checked Then
            mFMAInterface.Communicate(False, "PINVA   EM2", True)

        ElseIf rbtnGetApprovalStatus.Checked Then
            ' The reply from the back end is shown in a plain message box as it comes back.
            Dim data As String
            data = mFMAInterface.Communicate(True, "PINVA   0067000121000000001CI00000620190313", True)
            MsgBox(data)


        ElseIf rbtnWebUp.Checked Then
            Dim testData As String = "PINVA   1002000110         SD00000720200302http://testserver.example/FMADS/"
            mFMAInterface.Communicate(False, testData, True)
        ElseIf rbtnWebDown.Checked Then

            mFMAInterface.Communicate(False, "VIEWPDF 30102630074GV00010120221013", True)
        End If
	End Sub

	''' <summary>
	''' FMAMenuText is assigned before the command is sent, in the same way the other handlers set
	''' menu fields first.
	''' </summary>
	Private Sub btnLoadExpenseAccruals_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLoadExpenseAccruals.Click
		mFMAInterface.FMAMenuNumber = "000"
		mFMAInterface.FMAMenuText = "Unapproved Invoice Accruals Aid"
		mFMAInterface.Communicate(False, "BWOPUNE      ", False)
	End Sub

	''' <summary>
	''' Any state other than rbtnWSO_1 checked sends the "DB" form of the command.
	''' </summary>
	Private Sub btnWSO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWSO.Click
		If rbtnWSO_1.Checked Then
			mFMAInterface.Communicate(False, "FMAWSO         ", False)
		Else
			mFMAInterface.Communicate(False, "FMAWSO  DB   ", False)
		End If
	End Sub

	''' <summary>
	''' Disabling the timer first means it can fire at most once before the session is ended.
	''' </summary>
	Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
		Timer1.Enabled = False
		mFMAInterface.Quit()
	End Sub

	''' <summary>
	''' The command is a fixed head followed by one block picked by the first checked option. The
	''' blocks repeat column titles with different leading counts and codes. If no option is
	''' checked, only the head is sent.
	''' </summary>
	Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

		Dim s As String = "ADVEXPT 001hhhhhhhhhhhhhhhhhhhhhhhhhhhhhhhhhhhhhhhhhhhhhhhhhhhhhhhhhhhhhhhhhhhhhhhhhhhhhhhhh"
        Select Case True
            Case rbtnADVEXPTAll.Checked
                s = s & "052Company                       010001Company Name                  002002Account Number                003003Account Name                  004004Voucher Group                 005005Voucher Number                006006Voucher Date  (dd/mm/yy)      007007Voucher Date  (yymmdd)        008008Accounting Period  (yypp)     009009Book Date  (dd/mm/yy)         001010Book Date  (yymmdd)           011011Contra Account                012012Contra Account Name           013013Book Text                     014014Additional Text               015020Reference                     016015Amount                        017016dr/cr symbol                  018017Debit Amount                  019018Credit Amount                 020019Currency Symbol               021021Currency Amount               022022Currency dr/cr symbol         023023Currency Debit Amount         024024Currency Credit Amount        025025Currency Rate                 026026Tax Code                      027028Tax Amount                    028029Tax dr/cr symbol              029030Tax Debit Amount              030031Tax Credit Amount             031032Tax Percentage                032033Batch Number                  033040User                          034048Reporting Code for Account    035044Reporting Code Description    036050Admin. Code for Account       037045Admin. Code Name              038051Cost Centre Code              039034Cost Centre Title             040035Project Number                041036Project Title                 042037A-Code                        043038A-Code Title                  044039Fixed Asset Code              045027Fixed Asset Description       046046Fixed Asset Cost Centre       047047Reporting Line                048041Reporting Line Description    049049Budget Report Code            050042Budget Report Code Title      051052Alternative Account           052043043041037029"
            Case rbtnADVEXPTSubledger.Checked
                s = s & "037Company                       001001Company Name                  002002Account Number                003003Account Name                  004004Voucher Group                 005005Voucher Number                006006Voucher Date  (dd/mm/yy)      007007Voucher Date  (yymmdd)        008008Accounting Period  (yypp)     009009Book Date  (dd/mm/yy)         010010Book Date  (yymmdd)           011011Contra Account                012012Contra Account Name           013013Book Text                     014014Reference                     016015Amount                        017016dr/cr symbol                  018017Debit Amount                  019018Credit Amount                 020019Currency Symbol               021021Currency Amount               022022Currency dr/cr symbol         023023Currency Debit Amount         024024Currency Credit Amount        025025Currency Rate                 026026Tax Code                      027028Tax Amount                    028029Tax dr/cr symbol              029030Tax Debit Amount              030031Tax Credit Amount             031032Tax Percentage                032033Batch Number                  033040User                          034048Reporting Code for Account    035044Reporting Code Description    036050Admin. Code for Account       037045Admin. Code Name              038051"
            Case rbtnADVEXPTNominals.Checked
                s = s & "048Company                       001001Company Name                  002002Account Number                003003Account Name                  004004Voucher Group                 005005Voucher Number                006006Voucher Date  (dd/mm/yy)      007007Voucher Date  (yymmdd)        008008Accounting Period  (yypp)     009009Book Date  (dd/mm/yy)         010010Book Date  (yymmdd)           011011Contra Account                012012Contra Account Name           013013Book Text                     014014Additional Text               015020Reference                     016015Amount                        017016dr/cr symbol                  018017Debit Amount                  019018Credit Amount                 020019Currency Symbol               021021Currency Amount               022022Currency dr/cr symbol         023023Currency Debit Amount         024024Currency Credit Amount        025025Currency Rate                 026026Tax Code                      027028Tax Amount                    028029Tax dr/cr symbol              029030Tax Debit Amount              030031Tax Credit Amount             031032Tax Percentage                032033Batch Number                  033040User                          034048Cost Centre Code              039034Cost Centre Title             040035Project Number                041036Project Title                 042037A-Code                        043038A-Code Title                  044039Fixed Asset Code              045027Fixed Asset Description       046046Fixed Asset Cost Centre       047047Reporting Line                048041Reporting Line Description    049049Budget Report Code            050042Budget Report Code Title      051052Alternative Account           052043"
            Case rbtnErrorTest.Checked
                s = s & "037Reporting Code for Account    035044Reporting Code Description    036050Admin. Code for Account       037045Admin. Code Name              038051"
        End Select

		mFMAInterface.Communicate(True, s, True)


	End Sub

	''' <summary>
	''' RadioButton4, or no option checked, leaves the command as "FRTRANS " (8 characters);
	''' RadioButton1 makes it "FRTRANS D".
	''' </summary>
	Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim s As String = "FRTRANS "
        Select Case True
            Case RadioButton4.Checked
                s = s & ""
            Case RadioButton1.Checked
                s = s & "D"
        End Select

        mFMAInterface.Communicate(True, s, True)

	End Sub

	''' <summary>
	''' The new-invoice command puts "BSINVH" first, while the other options put a single digit in
	''' front of it. Each branch sets its FMAMenuNumber before sending.
	''' </summary>
	Private Sub btnFMASalesInv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFMASalesInv.Click
        If rbtnNewInvoice.Checked Then
            mFMAInterface.FMAMenuNumber = "222"
            mFMAInterface.Communicate(False, "BSINVH" & "  1RL2020081720200817", True)
        ElseIf rbtnInvoiceEnquiry.Checked Then
            mFMAInterface.FMAMenuNumber = "225"
            mFMAInterface.Communicate(False, "7BSINVH       ", True)
        ElseIf rbtnInvNarratives.Checked Then
            mFMAInterface.FMAMenuNumber = "227"
            mFMAInterface.Communicate(False, "3BSINVH       ", True)
        ElseIf rbtnInvControls.Checked Then
            mFMAInterface.FMAMenuNumber = "228"
            mFMAInterface.Communicate(False, "4BSINVH       ", True)
        ElseIf rbtnInvDeferredRevenueEnquiry.Checked Then
            mFMAInterface.FMAMenuNumber = "232"
            mFMAInterface.Communicate(False, "5BSINVH       ", True)
        ElseIf rbtnInvDeferredRevenueMaintenance.Checked Then
            mFMAInterface.FMAMenuNumber = "234"
            mFMAInterface.Communicate(False, "6BSINVH       ", True)
        End If
    End Sub
	''' <summary>
	''' With no parent form, the company comes from FMAClient_Interface for "FAMASTS". Otherwise it
	''' is the first three characters of the parent's AccessibleDescription. Substring throws if
	''' that text is shorter than three characters.
	''' </summary>
	Friend ReadOnly Property FMACompany() As String
		Get
            If ParentForm Is Nothing Then
                Return FMAClient_Interface.GetFMACompanyForFMAFunction("FAMASTS")
            Else
                Return Me.ParentForm.AccessibleDescription.Substring(0, 3)
            End If
        End Get
	End Property
    ''' <summary>
    ''' Fills tjcboTest for the company given by FMACompany, then enables the combo that
    ''' frmFMATest_Load disabled.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        tjcboTest.LoadCombo(FMACompany, "", Nothing)
        tjcboTest.Enabled = True
    End Sub

	''' <summary>
	''' If neither option is checked, s stays empty and Communicate is still called with an empty
	''' command.
	''' </summary>
	Private Sub btnAccountEnquiries_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAccountEnquiries.Click
		Dim s As String = ""
		Select Case True
			Case rbtnACodeHistory.Checked
				s = "CHISTC   "
			Case rbtnAccNotes.Checked
				s = "ACCNOTES001"
		End Select

		mFMAInterface.Communicate(True, s, True)
	End Sub

    ''' <summary>
    ''' Stores the chosen theme name in gApp, then pumps pending messages before reading the new
    ''' back colour from modAppPublic.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        gApp.FMAThemeName = ComboBox1.Text

        System.Windows.Forms.Application.DoEvents()
        Me.BackColor = modAppPublic.FMABackColour()
        tjtxtReadOnly.ParentBackColor = Me.BackColor
        ' Switching ReadOnly off and back on leaves the box read-only as before. It sends the
        ' ReadOnly setting through again after ParentBackColor has changed.
        tjtxtReadOnly.ReadOnly = False
        tjtxtReadOnly.ReadOnly = True

    End Sub

    ''' <summary>
    ''' Option 1 alone sets FMAMenuNumber; the others send "000", not the number of an earlier
    ''' button. With no option checked, Exit Sub means neither the parent text nor a command
    ''' is sent.
    ''' </summary>
    Private Sub btnFixedAssets_Click(sender As Object, e As EventArgs) Handles btnFixedAssets.Click
		Dim s As String = ""
        mFMAInterface.FMAMenuNumber = "000"
        Select Case True
            Case rbtnFixedAssets_1.Checked
                mFMAInterface.FMAMenuNumber = "141"
                mFMAInterface.FMAMenuText = rbtnFixedAssets_1.Text
                s = "FAMAST  A"
            Case rbtnFixedAssets_2.Checked
                mFMAInterface.FMAMenuText = rbtnFixedAssets_2.Text
                s = "FAMASTS  "
            Case rbtnFixedAssets_3.Checked
                mFMAInterface.FMAMenuText = rbtnFixedAssets_3.Text
                s = "FAMASTF A"
            Case rbtnFixedAssets_4.Checked
                mFMAInterface.FMAMenuText = rbtnFixedAssets_4.Text
                s = "FAMAST   "
            Case Else
                Exit Sub
        End Select
        ' The group box caption is sent as the parent menu text for every fixed-asset option.
        mFMAInterface.FMAMenuParentText = grpFMAFixedAssets.Text
        mFMAInterface.Communicate(True, s, True)
    End Sub


End Class
