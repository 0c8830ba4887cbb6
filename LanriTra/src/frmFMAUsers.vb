Option Explicit On
''' <summary>
''' Shows one read-only grid row for each entry of the shared gFMAUsers list, and a summary in the
''' status bar. Load writes the localised headings, freezes the first column and calls RefreshData.
''' RefreshData rebuilds every data row, so calling it again shows the list as it stands then. It
''' also selects the row matching gApp.CurrentFMAUser.UserID and counts names starting with "** " as
''' waiting at sign-on control.
''' </summary>
Public Class frmFMAUsers

    Private Sub Me_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            With fgData
                .Rows(0)(0) = LGS(552, "Id")
                .Rows(0)(1) = LGS(553, "User")
                .Rows(0)(2) = LGS(554, "Signed on at")
                .Rows(0)(3) = LGS(557, "FMA Server Login")
                .Rows(0)(4) = LGS(559, "FMA System")
                .Rows(0)(5) = LGS(556, "Session")
                .Rows(0)(6) = LGS(561, "Terminal")
                .Rows(0)(7) = LGS(555, "PIN")
                .Rows(0)(8) = LGS(560, "Term.Id")

                ' Clearing the frozen style makes the Id column look like ordinary cells while it
                ' still stays in view when the grid scrolls sideways.
                .Styles.Frozen.Clear()
                .Cols.Frozen = 1

                .Cols(8).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
                .Cols(8).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            End With

            RefreshData()

        Catch ex As Exception
            ' Any failure here, including a bad date or time string thrown out of RefreshData,
            ' shows a warning and then closes the form.
            MsgBoxTJ(LGS("msgFailedToInitialise", "Failed to initialise"), MessageBoxButtons.OK, MessageBoxIcon.Warning,
                     Text, , , ex)
            Close()
        End Try
    End Sub

    Public Sub RefreshData()

        Dim sSignOnDate As String
        Dim sSignOnTime As String
        Dim sStatus As String
        Dim dSignOnDate As Date
        Dim tSignOnTime As Date
        Dim intNotSignedOnCount As Integer = 0

        With fgData
            ' Clearing the selection and cutting back to the heading row makes each call a full
            ' rebuild; the current user's row is selected again inside the loop.
            .Row = -1
            .Rows.Count = 1
            If gFMAUsers Is Nothing = False Then
                For intLoop As Integer = 1 To gFMAUsers.Count - 1
                    .Rows.Count = intLoop + 1
                    With .Rows(intLoop)
                        .Item(0) = gFMAUsers(intLoop).UID.Trim
                        .Item(1) = gFMAUsers(intLoop).UserName.Trim

                        sSignOnDate = gFMAUsers(intLoop).SignOnDate
                        sSignOnTime = gFMAUsers(intLoop).SignOnTime
                        ' The date is held as two-digit day, month and year, and the time as
                        ' hours, minutes and seconds: "250324" gives day 25, month 3, year 24, and
                        ' "143005" gives 14:30:05.
                        dSignOnDate = DateSerial(Strings.Right(sSignOnDate, 2), Mid(sSignOnDate, 3, 2), Strings.Left(sSignOnDate, 2))
                        tSignOnTime = TimeSerial(Strings.Left(sSignOnTime, 2), Mid(sSignOnTime, 3, 2), Strings.Right(sSignOnTime, 2))

                        .Item(2) = Format(dSignOnDate, Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern) & " " &
                                   Format(tSignOnTime, Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortTimePattern)

                        .Item(3) = gFMAUsers(intLoop).SignOnUser.Trim
                        .Item(4) = gFMAUsers(intLoop).SignOnAccount.Trim
                        .Item(5) = gFMAUsers(intLoop).SessNum.Trim
                        .Item(6) = gFMAUsers(intLoop).SignOnJobName.Trim
                        .Item(7) = gFMAUsers(intLoop).PINNumber.Trim
                        .Item(8) = gFMAUsers(intLoop).TerminalNumber.Trim

                        If Strings.Left(gFMAUsers(intLoop).UserName, 3) = "** " Then intNotSignedOnCount += 1

                        If gFMAUsers(intLoop).UID.Trim = gApp.CurrentFMAUser.UserID Then
                            fgData.Row = intLoop
                        End If
                    End With
                Next

            End If
            .AutoSizeCols()

            ' With 5 data rows, 2 of them with names starting "** ", the status reads "3 Signed on
            ' users, 2 at "Sign-on Control""; when no name has that prefix, the second part is
            ' left off.
            sStatus = LGS(562, "%1 Signed on users", , (.Rows.Count - 1 - intNotSignedOnCount).ToString)
            If intNotSignedOnCount Then sStatus &= ", " &
                                                   LGS(563, "%1 at ""Sign-on Control""", , intNotSignedOnCount.ToString)
            stsData.Items(0).Text = sStatus
        End With

    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
