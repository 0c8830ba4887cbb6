Partial Public Class frmFMATest
    Inherits System.Windows.Forms.Form

    Private Sub btnAccountMaster_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAccountMaster.Click
        ' Kept disabled for the whole request so a second click cannot start another Communicate
        ' before this one returns; both exit paths below turn it back on.
        btnAccountMaster.Enabled = False
        Dim strParameters As String = ""
        mFMAInterface.FMAMenuNumber = "000"

        ' Select Case True runs the first branch, in the order written, whose radio button is
        ' checked.
        Select Case True
            Case rbtn_MasterData_1.Checked
                mFMAInterface.FMAMenuNumber = "121"
                mFMAInterface.FMAMenuText = rbtn_MasterData_1.Text
                strParameters = "ACMAST  AN"
            ' Options 2, 3, 4, 6, 8, 10, 12, 14 and 16 assign no FMAMenuNumber of their own, so
            ' they send "000", not the number of an earlier button.
            Case rbtn_MasterData_2.Checked
                mFMAInterface.FMAMenuText = rbtn_MasterData_2.Text
                strParameters = "ACMAST   N"
            Case rbtn_MasterData_3.Checked
                mFMAInterface.FMAMenuText = rbtn_MasterData_3.Text
                strParameters = "ACMAST  A "
            Case rbtn_MasterData_4.Checked
                mFMAInterface.FMAMenuText = rbtn_MasterData_4.Text
                strParameters = "ACMAST    "
            Case rbtn_MasterData_5.Checked
                mFMAInterface.FMAMenuNumber = "123"
                mFMAInterface.FMAMenuText = rbtn_MasterData_5.Text
                strParameters = "ACMAST  AC"
            Case rbtn_MasterData_6.Checked
                mFMAInterface.FMAMenuText = rbtn_MasterData_6.Text
                strParameters = "ACMAST   C"
            Case rbtn_MasterData_7.Checked
                mFMAInterface.FMAMenuNumber = "122"
                mFMAInterface.FMAMenuText = rbtn_MasterData_7.Text
                strParameters = "ACMAST  AD"
            Case rbtn_MasterData_8.Checked
                mFMAInterface.FMAMenuText = rbtn_MasterData_8.Text
                strParameters = "ACMAST   D"
            Case rbtn_MasterData_10.Checked
                mFMAInterface.FMAMenuText = rbtn_MasterData_10.Text
                strParameters = "ACMAST  A0"
            Case rbtn_MasterData_11.Checked
                mFMAInterface.FMAMenuNumber = "126"
                mFMAInterface.FMAMenuText = rbtn_MasterData_11.Text
                strParameters = "ANMAST  AC"
            Case rbtn_MasterData_12.Checked
                mFMAInterface.FMAMenuText = rbtn_MasterData_12.Text
                strParameters = "ANMAST   C"
            Case rbtn_MasterData_13.Checked
                mFMAInterface.FMAMenuNumber = "127"
                mFMAInterface.FMAMenuText = rbtn_MasterData_13.Text
                strParameters = "ANMAST  AP"
            Case rbtn_MasterData_14.Checked
                mFMAInterface.FMAMenuText = rbtn_MasterData_14.Text
                strParameters = "ANMAST   P"
            Case rbtn_MasterData_15.Checked
                mFMAInterface.FMAMenuNumber = "128"
                mFMAInterface.FMAMenuText = rbtn_MasterData_15.Text
                strParameters = "ANMAST  AA"
            Case rbtn_MasterData_16.Checked
                mFMAInterface.FMAMenuText = rbtn_MasterData_16.Text
                strParameters = "ANMAST   A"
            Case rbtn_MasterData_17.Checked
                mFMAInterface.FMAMenuNumber = "129"
                mFMAInterface.FMAMenuText = rbtn_MasterData_17.Text
                strParameters = "LGMAST"
            ' Nothing is checked, so nothing is sent; the button must be re-enabled here because
            ' Exit Sub skips the re-enable at the end.
            Case Else
                btnAccountMaster.Enabled = True
                Exit Sub
        End Select


        ' Every master-data option uses the group box caption as its parent text, set after the
        ' branch has chosen the text and parameters.
        mFMAInterface.FMAMenuParentText = grpFMAMasterData.Text
        mFMAInterface.Communicate(True, strParameters, True)

        ' Processes pending messages, including clicks queued during the request, while the button
        ' is still disabled, so those clicks are dropped instead of starting another request.
        Application.DoEvents()
        btnAccountMaster.Enabled = True
    End Sub

    Private Sub btnAutoClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAutoClose.Click
        ' Only starts the timer; the auto-close flag is first set on the timer's first tick, not
        ' at the click.
        Timer2.Enabled = True
    End Sub

    Private Sub Timer2_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        mFMAInterface.FMAAutoClose = True
    End Sub

    Private Sub btnGRENQ_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGRENQ.Click
        mFMAInterface.FMAMenuNumber = "000"
        mFMAInterface.FMAMenuText = "GRN Enquiry"
        Dim strParameters As String = "GRENQ       "
        ' The enquiry, import, FENNOFEN, user-list and voucher buttons all pass False as Communicate's
        ' first argument. Only this button and the voucher button also pass True as the third, as
        ' the master-data button does.
        mFMAInterface.Communicate(False, strParameters, True)
    End Sub

    Private Sub btnCURRIMP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCURRIMP.Click
        mFMAInterface.FMAMenuNumber = "000"
        mFMAInterface.FMAMenuText = "Import Currency Rates"
        Dim strParameters As String = "CURRIMP   4 "

        mFMAInterface.Communicate(False, strParameters, False)
    End Sub

    Private Sub btnZipTest_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnZipTest.Click
        ' The archive path lies inside the folder being zipped, and both paths are fixed to
        ' C:\Work\ZipTest.
        mFMAInterface.ZipFileCreate("C:\Work\ZipTest", "C:\Work\ZipTest\ZipTest.zip", "")
    End Sub

    Private Sub btnFENNOFEN_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFENNOFEN.Click
        mFMAInterface.FMAMenuNumber = "000"
        mFMAInterface.FMAMenuText = "FENNOFEN Management"
        Dim strParameters As String = "FENNOFEN    C   "

        mFMAInterface.Communicate(False, strParameters, False)
    End Sub

    Private Sub btnFMAUsers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFMAUsers.Click
        mFMAInterface.FMAMenuNumber = "992"
        mFMAInterface.FMAMenuText = "Users signed on to FMA"
        ' Both user-list buttons share ShowFMAUsers and differ only in menu number, text and the
        ' parameter string passed through.
        ShowFMAUsers("USERSFMA    ")
    End Sub

    Private Sub btnFMAServer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFMAServer.Click
        mFMAInterface.FMAMenuNumber = "993"
        mFMAInterface.FMAMenuText = "Who is using the FMA Server?"
        ShowFMAUsers("USERSALL    ")
    End Sub

    ''' <summary>
    ''' Adds three fixed sample rows of ten fields each, then sends Parameters. The rows are added
    ''' before Communicate, so they are already in the list when the call runs.
    ''' </summary>
    Private Sub ShowFMAUsers(ByVal Parameters As String)
        ''This line will clear the list and ensure all columns are in the list
        mFMAInterface.AddUserToList("", "", "", "", "", "", "", "", "", "")
        ' The rows differ in the first field (TX, TY, TZ) and the last (1, 3, 4). Only this row
        ' has a long second field and non-blank third and seventh fields.
        mFMAInterface.AddUserToList("TX", "Sample Vendor this is a very long name", "{pin}", "#S720", "271020", "120956", "{terminal}", "FMAEMP", "FMAEMP", "1")
        mFMAInterface.AddUserToList("TY", "** Sample Vendor", " ", "#S720", "271020", "120956", " ", "FMAEMP", "FMAEMP", "3")
        mFMAInterface.AddUserToList("TZ", "Sample Vendor", " ", "#S720", "271020", "120956", " ", "FMAEMP", "FMAEMP", "4")

        mFMAInterface.Communicate(False, Parameters, False)
    End Sub

    Private Sub btnFMADS_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFMADS.Click
        mFMAInterface.FMAMenuNumber = "019"
        mFMAInterface.FMAMenuText = "Voucher Details Enquiry"
        ' The command and its value form one literal, so this button always sends identical
        ' parameters.
        mFMAInterface.Communicate(False, "VIEWPDF 907280001807000083920221029", True)
    End Sub

End Class
