Imports System.Data.OleDb

''' <summary>
''' Writes one audit row to LOGS.EVENTS for each call. AddToEventsLog trims the data text,
''' substitutes the LogVersion text when it is empty, and builds an INSERT with apostrophes doubled
''' in every text value. It runs the statement through ExecuteSQL. The enumerations supply the
''' numeric codes stored in START_END and REC_TYPE. Any failure is passed to gApp.TraceToFMAC, so
''' callers never see an exception from logging.
''' </summary>
Module modLogEvents

#Region "Enumerations"

    Public Enum EventsStartEnd
        eseVersion = 0
        eseStart = 1
        eseOther = 5
        eseEnd = 9
    End Enum
    Public Enum EventsRecType
        ertLogVersion = 700
        ertFunctionStartOrEnd = 710

        'FMAPRO329
        ertLogDbtrRmdrEmailSent = 711
        ertLogDbtrRmdrLetterPrinted = 712
    End Enum
#End Region

    Public Sub AddToEventsLog(ByVal SessionNo As String, _
                              ByVal UserId As String, _
                              ByVal ProgName As String, _
                              ByVal recType As EventsRecType, _
                              Optional ByVal Data As String = "", _
                              Optional ByVal StartEnd As EventsStartEnd = EventsStartEnd.eseVersion, _
                              Optional ByRef MenuKey As String = "000")
        Try
            Dim sSQL As String
            Dim sErrText As String = Nothing
            Dim cnn As OleDbConnection = Nothing
            Dim trans As OleDbTransaction = Nothing

            Data = Data.Trim()

            ' The stored text is kept to at most 238 characters. For example, 300 characters
            ' become the first 235 plus "...", which is exactly 238.
            If Data.Length = 0 Then
                Data = LogVersion()
            ElseIf Data.Length > 238 Then
                Data = Data.Substring(0, 235) & "..."
            End If

            ' TERMINAL and REASON are always '000' and SUSP_LEVEL is '0'. Enum values go in as
            ' their integers, so ertLogDbtrRmdrEmailSent is written as '711'.
            sSQL = "INSERT INTO LOGS.EVENTS ( SESSION_NO, " & _
                                " USER_ID, " & _
                                " PROGNAME, " & _
                                "TERMINAL, " & _
                                " MENU_KEY, " & _
                                " SUSP_LEVEL, " & _
                                "START_END, " & _
                                "REC_TYPE, " & _
                                " REASON, " & _
                                "DATA) " & _
                    "VALUES( " & _
                        "'" & Replace(SessionNo.Trim(), "'", "''") & "', " & _
                        "'" & Replace(UserId.Trim(), "'", "''") & "', " & _
                        " '" & Replace(ProgName.Trim, "'", "''") & "', " & _
                        "'000', " & _
                        "     '" & Replace(MenuKey, "'", "''") & "', " & _
                        "    '0', " & _
                        "        '" & CInt(StartEnd).ToString() & "', " & _
                        "        '" & CInt(recType).ToString() & "', " & _
                        "  '000', " & _
                        "  '" & Replace(Data, "'", "''") & "')"
            sErrText = Nothing
            ' The connection and transaction variables are still Nothing here; the statement's
            ' outcome text goes into sErrText, which is not examined afterwards.
            ExecuteSQL(sSQL, sErrText, cnn, trans)

        Catch ex As Exception
            ' Only the exception message is traced; the row is simply not written.
            gApp.TraceToFMAC("FMA Apps Error - AddToEventsLog", ex.Message)
        End Try

    End Sub

    Public Function LogVersion(Optional ByRef ProcessName As String = "") As String
        Dim oVersion As New Version
        oVersion = My.Application.Info.Version
        Return My.Application.Info.AssemblyName & "-" & ProcessName & " " & oVersion.Major & "." & oVersion.Minor & "." & oVersion.Revision
    End Function

End Module
