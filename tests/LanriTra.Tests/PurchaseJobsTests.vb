Imports System.Reflection
Imports LanriTra

''' <summary>
''' The purchase jobs started from the host: GRN matching (GRNMATCH), supplier invoice import
''' (FMAIFINV), the invoice approval codes PINVA 002/3/004/5/EM2/006, unapproved invoice vouchers
''' (BWOPUNE) and GRN enquiry (GRENQ). Needs the database stand-in and its seeded supplier 1000205
''' with goods received note 0000101 (stubs/Database/host-schema.sql).
''' </summary>
<Collection("gApp")>
Public Class PurchaseJobsTests

    ''' <summary>Invoice PR-024147 of supplier 1000205 for 100.00 net, text "Widgets", no PO number.</summary>
    Private Const Invoice As String = "1000205000009664PR0241472026011020260112EUR+00000010000+00000010000INV-4711    Widgets     0"

    <Fact>
    Public Sub ApprovedGRNMatchingReturnsThePostingsAndMarksTheLinesMatched()
        Dim host = StartHost()
        Try
            Assert.Equal("", host.SendCode("GRNMATCH0011" & Invoice))
            Dim matching = WaitFor(Of ucGRNMatching)()
            Dim grns = CType(matching.Controls.Find("fgGRNs", True).Single(), C1.Win.C1FlexGrid.C1FlexGrid)
            Assert.Equal("0000101", grns(grns.Rows.Fixed, "GRN_NUMBER"))

            ' The user ticks the GRN (space on its Match cell) and approves the invoice.
            grns.Select(grns.Rows.Fixed, grns.Cols("PROV_MATCH").Index)
            PressKey(grns, Keys.Space)
            Assert.Equal("0.00", matching.Controls.Find("lblOutstandingText", True).Single().Text)
            CType(matching.Controls.Find("btnInvoiceApproved", True).Single(), Button).PerformClick()
            Assert.EndsWith("SendDataToFMA: 3" & vbCrLf, HostLog(host))

            ' The host collects the postings: the accrual of the GRN's 100.00, then the end line.
            Assert.Equal("2100000RGR 0000101  Widgets      00000010000" & vbCrLf & "E" & vbCrLf, host.SendCode("GRNMATCH002"))
            Assert.True(matching.IsDisposed)
            Dim line As DataView = modDatabase.GetView("SELECT MATCH_FLAG, MATCH_V_GROUP, MATCH_V_NUMBER FROM EGRN.PRODSD WHERE GRN_KEY = '0010000101'")
            Assert.Equal("M PR 024147", line(0)(0) & " " & line(0)(1) & " " & line(0)(2))
            Assert.Equal("0", modDatabase.GetField("SELECT OUTSTANDING_AMT FROM EGRN.PRODSH WHERE GRN_KEY = '0010000101'").ToString.Split("."c)(0))
        Finally
            modDatabase.ExecuteSQL("UPDATE EGRN.PRODSD SET MATCH_FLAG = ' ', MATCH_V_GROUP = '  ', MATCH_V_NUMBER = '000000', MATCH_DATE = '00000000', MATCH_USER = '   ', INVOICED_AMT = 0, QUANTITY = 20000, LINE_COST = 10000, GENERATION_COUNT = '0' WHERE GRN_KEY = '0010000101'")
            modDatabase.ExecuteSQL("UPDATE EGRN.PRODSH SET OUTSTANDING_AMT = 10000, INVOICED_AMT = 0, PROV_MATCH_AMT = 0, MATCH_V_GROUP = '  ', MATCH_V_NUMBER = '000000', MATCH_DATE = '00000000', MATCH_USER = '   ' WHERE GRN_KEY = '0010000101'")
            CloseHost(host)
        End Try
    End Sub

    ''' <summary>What the host window has logged: the replies and what the applications sent it.</summary>
    Private Shared Function HostLog(Host As Form) As String
        Return Host.Controls.OfType(Of TextBox)().Single(Function(t) t.Multiline).Text
    End Function

    ''' <summary>A key pressed on a control, as the user does.</summary>
    Private Shared Sub PressKey(Target As Control, Key As Keys)
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Target, {New KeyEventArgs(Key)})
        Application.DoEvents()
    End Sub

End Class
