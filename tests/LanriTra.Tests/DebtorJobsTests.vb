Imports LanriTra
Imports System.Reflection

<Collection("gApp")>
Public Class DebtorJobsTests

    <Fact>
    Public Sub Scratch()
        Dim host = StartHost()
        Try
            host.SendCode("CHISTC")
            modDatabase.ExecuteSQL("DELETE FROM EUROBS.STMT_CONTROL WHERE COMPANY = '001'")
            host.SendCode("DEBSTATEC")
            Dim uc = WaitFor(Of ucDbtrStmtParameters)()
            Dim screen As Form = uc.ParentForm
            Dim ds As DataSet = uc.dsDebtorStatementsControl
            Console.WriteLine("A HasChanges=" & ds.HasChanges & " state=" & ds.Tables(0).Rows(0).RowState)
            screen.Controls.Find("txtHeaderText", True).Single().Text = "Payment is due within 30 days."
            CType(screen.Controls.Find("chkIncludeOverdueSummary", True).Single(), CheckBox).Checked = False
            screen.ValidateChildren()
            Console.WriteLine("B HasChanges=" & ds.HasChanges & " state=" & ds.Tables(0).Rows(0).RowState)
            Dim closer As New Timer With {.Interval = 500}
            AddHandler closer.Tick, Sub()
                                        For Each f As Form In Application.OpenForms
                                            If f.GetType().Name.Contains("MessageBox") Then Dump(ds, uc) : Console.WriteLine("MSGBOX " & f.Text & " " & String.Join("|", f.Controls.Cast(Of Control).Select(Function(c) c.Text))) : f.Close() : Exit For
                                        Next
                                    End Sub
            closer.Start()
            Dim btn = CType(screen.Controls.Find("btnSaveParameters", True).Single(), Button)
            Console.WriteLine("btn visible=" & btn.Visible & " enabled=" & btn.Enabled & " canselect=" & btn.CanSelect)
            Console.WriteLine("chk before=" & CType(screen.Controls.Find("chkAllowAccountBalance", True).Single(), CheckBox).Checked & " row=" & ds.Tables(0).Rows(0)("ALLOW_ACCOUNT_BALANCE").ToString)
            If False Then AddHandler ds.Tables(0).ColumnChanged, Sub(o, ev) Console.WriteLine("COLCHANGED " & ev.Column.ColumnName & "=" & ev.ProposedValue.ToString & vbLf & Environment.StackTrace.Substring(0, 2500))
            btn.PerformClick()
            Application.DoEvents()
            Console.WriteLine("disposed=" & screen.IsDisposed)
            Dim r As DataRow = ds.Tables(0).Rows(0)
            Console.WriteLine("C HasChanges=" & ds.HasChanges & " state=" & r.RowState & " proposed=" & r.HasVersion(DataRowVersion.Proposed))
            uc.STMTCONTROLBindingSource.EndEdit()
            Console.WriteLine("D HasChanges=" & ds.HasChanges & " state=" & r.RowState)
            For Each c As DataColumn In ds.Tables(0).Columns
                If r.RowState = DataRowState.Modified AndAlso Not Equals(r(c, DataRowVersion.Original), r(c, DataRowVersion.Current)) Then Console.WriteLine("  diff " & c.ColumnName & ": " & CStr(r(c, DataRowVersion.Original).ToString) & " -> " & r(c, DataRowVersion.Current).ToString)
            Next
            Console.WriteLine("DB=" & modDatabase.GetField("SELECT HEADER_TEXT FROM EUROBS.STMT_CONTROL WHERE COMPANY = '001'"))
            FMAClient_Interface.IsFMAAutoClose = True
            screen.Close()
            FMAClient_Interface.IsFMAAutoClose = False
        Finally
            CloseHost(host)
        End Try
    End Sub
    Sub Dump(ds As DataSet, uc As Object)
        Dim r As DataRow = ds.Tables(0).Rows(0)
        Console.WriteLine("DUMP HasChanges=" & ds.HasChanges & " state=" & r.RowState & " proposed=" & r.HasVersion(DataRowVersion.Proposed) & " new=" & CStr(GetType(ucDbtrStmtParameters).GetField("blnNewCompany", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(uc)))
        If r.HasVersion(DataRowVersion.Original) Then
        For Each c As DataColumn In ds.Tables(0).Columns
            If Not Equals(r(c, DataRowVersion.Original), r(c, DataRowVersion.Current)) Then Console.WriteLine("  diff " & c.ColumnName & ": " & r(c, DataRowVersion.Original).ToString & " -> " & r(c, DataRowVersion.Current).ToString)
        Next
        End If
    End Sub
End Class
