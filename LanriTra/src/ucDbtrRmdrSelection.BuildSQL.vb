Imports C1.Win.C1Input
Imports C1.Win.C1List

Partial Public Class ucDbtrRmdrSelection
  Inherits System.Windows.Forms.UserControl

#Region "-- Build SQL Statement --"
  Private Function BuildSQL(ByVal SQL_G04 As String) As String
    Dim strSQL As String

    ' On HOST_HPUX, day counts are the signed date difference; otherwise DATEDIFF counts days
    ' from the stored date up to now.
    If gApp.HostType = modAppPublic.HostTypes.HOST_HPUX Then
      SQL_G04 = "SELECT g04.*, (SYSDATE - DUE_DATE) OVERDUE_DAYS, (SYSDATE - REMINDER_DATE) REMINDER_DAYS" & " FROM (" & SQL_G04 & ") g04"
    Else
      SQL_G04 = "SELECT g04.*, DATEDIFF(D,DUE_DATE,GetDate()) OVERDUE_DAYS, DATEDIFF(D,REMINDER_DATE,GetDate()) REMINDER_DAYS" & " FROM (" & SQL_G04 & ") g04"
    End If

    ' The outer wrap lets WHERE filter on the computed columns, and WHERE 1=1 lets every later
    ' condition start with AND.
    strSQL = "SELECT ORDAT_SEQUENCE" & " FROM (" & SQL_G04 & ") g04"

    strSQL = strSQL & " WHERE 1=1"
    If chkFromDate.Checked Then
      If Not c1deFromDate.ValueIsDbNull Then
        If gApp.HostType = modAppPublic.HostTypes.HOST_WINDOWS Then
          strSQL = strSQL & " AND VOUCHER_DATE >= '" & Format(c1deFromDate.Value, "yyyyMMdd") & "'"
        Else
          strSQL = strSQL & " AND VOUCHER_DATE >= TO_DATE('" & Format(c1deFromDate.Value, "yyMMdd") & "','yyMMdd')"
        End If
      End If
    End If
    If chkUptoDate.Checked Then
      If Not c1deUptoDate.ValueIsDbNull Then
        If gApp.HostType = modAppPublic.HostTypes.HOST_WINDOWS Then
          ' Adding one day and using a strict less-than keeps the whole upto day, including any
          ' time of day within it.
          strSQL = strSQL & " AND VOUCHER_DATE < '" & Format(CDate(c1deUptoDate.Value).AddDays(1), "yyyyMMdd") & "'"
        Else
          strSQL = strSQL & " AND VOUCHER_DATE < TO_DATE('" & Format(CDate(c1deUptoDate.Value).AddDays(1), "yyMMdd") & "','yyMMdd')"
        End If
      End If
    End If

    If Not IsDBNull(c1cboOverdueDays.SelectedValue) Then
      strSQL = strSQL & " AND OVERDUE_DAYS > " & c1cboOverdueDays.SelectedValue
    End If
    If Not IsDBNull(c1cboPreviousReminderNo.SelectedValue) Then
      If (c1cboPreviousReminderNo.SelectedValue = "  ") Then
        strSQL = strSQL & " AND REMINDER_DATE IS NULL"
      Else
        If CInt(c1cboPreviousReminderNo.SelectedValue) < 5 Then
          strSQL = strSQL & " AND REMINDER_NUMBER = '" & CStr(CInt(c1cboPreviousReminderNo.SelectedValue)) & "'"
        Else
          ' Values of 5 or more match invoices never reminded or whose reminder number is at most
          ' the value minus 4, so 6 gives '2'; the comparison is on text.
          strSQL = strSQL & " AND (REMINDER_DATE IS NULL OR REMINDER_NUMBER <= '" & CStr(CInt(c1cboPreviousReminderNo.SelectedValue) - 4) & "')"
        End If
      End If
    End If
    ' This is skipped for the blank choice, which already requires a null reminder date.
    If IsDBNull(c1cboPreviousReminderNo.SelectedValue) OrElse _
       (c1cboPreviousReminderNo.SelectedValue.ToString.Trim.Length > 0) Then
      If Not IsDBNull(c1cboReminderDays.SelectedValue) Then
        strSQL = strSQL & " AND (REMINDER_DATE IS NULL OR REMINDER_DAYS > " & c1cboReminderDays.SelectedValue & ")"
      End If
    End If

    Return strSQL
  End Function

#End Region

End Class
