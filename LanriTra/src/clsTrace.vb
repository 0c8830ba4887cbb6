Imports System
Imports System.IO
Imports System.Reflection

Public Class clsTrace
    ''' <summary>
    ''' Holds the last message passed to Trace; a later call with an equal string is counted instead
    ''' of written.
    ''' </summary>
    Private mstrPreviousTrace As String = ""
    ''' <summary>
    ''' Number of repeats of the previous message that have been held back since it was last
    ''' written, reset to zero once that run is written out.
    ''' </summary>
    Private mintSameTraceCount As Integer = 0
    Private mstrUserName As String
    ''' <summary>
    ''' Running total of TimeTaken across a run of repeats, including the time of the call that ends
    ''' the run.
    ''' </summary>
    Dim sngTimeTakenSum As Single

    Public Property TracePath() As String
        Get
            ' Derives this log's path from the application trace file name by replacing the
            ' ".fmaclient" text with ".fma_apps".
            Return gApp.FMATraceFileName.ToString.Replace(".fmaclient", ".fma_apps")
        End Get
        Set(value As String)

        End Set
    End Property

    Public WriteOnly Property UserName() As String
        Set(ByVal value As String)
            mstrUserName = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the message unchanged, so a call can be wrapped around the string it logs.
    ''' </summary>
    Public Function Trace(ByRef TraceString As String, Optional ByVal TimeTaken As Single = 0.0F) As String

        gApp.SetFMAClientTimerToAutoClose()

        Dim strLine As String
        Dim strTimeTaken As String = ""

        ' A time of 0.0001 or less is treated as none, and no timing column is added.
        If TimeTaken > 0.0001 Then
            strTimeTaken = vbTab & "Time taken: " & FormatNumber(TimeTaken, 3)
        End If

        ' A repeat only raises the counter and the time sum and writes nothing. For example, A, A,
        ' A, B writes A, then "2x A", then B.
        If TraceString.Equals(mstrPreviousTrace) Then
            mintSameTraceCount += 1
            sngTimeTakenSum += TimeTaken
            Return TraceString
        End If

        ' The sum also takes this call's TimeTaken. Repeats timed 1.0 and 2.0 followed by B at 0.5
        ' show 3.500 on the "2x" line, and B's own line shows 0.500.
        If mintSameTraceCount > 0 Then
            sngTimeTakenSum += TimeTaken
            Dim strTimeTakenSum = ""
            If sngTimeTakenSum > 0.0001 Then
                strTimeTakenSum = vbTab & "Time taken: " & FormatNumber(sngTimeTakenSum, 3)
            End If

            ' The count line and the new message are joined with vbCrLf, so the single WriteLine
            ' below writes two lines. CRLFs inside a message become the literal text "\\ " so each
            ' entry stays on one line.
            strLine = Now.ToString("yyMMdd HH:mm:ss.fff") & vbTab & _
                System.Threading.Thread.CurrentThread.ManagedThreadId.ToString("0000") & vbTab & _
                mstrUserName & vbTab & _
                CStr(mintSameTraceCount) & "x" & vbTab & _
                mstrPreviousTrace.Replace(vbCrLf, "\\ ") & strTimeTakenSum & vbCrLf & _
                Now.ToString("yyMMdd HH:mm:ss.fff") & vbTab & _
                System.Threading.Thread.CurrentThread.ManagedThreadId.ToString("0000") & vbTab & _
                mstrUserName & vbTab & vbTab & _
                TraceString.Replace(vbCrLf, "\\ ") & strTimeTaken
            mintSameTraceCount = 0
            sngTimeTakenSum = 0
        Else
            strLine = Now.ToString("yyMMdd HH:mm:ss.fff") & vbTab & _
                System.Threading.Thread.CurrentThread.ManagedThreadId.ToString("0000") & vbTab & _
                mstrUserName & vbTab & vbTab & _
                TraceString.Replace(vbCrLf, "\\ ") & strTimeTaken
        End If

        ' This is updated before the debugger check, so repeat counting works even when nothing is
        ' written.
        mstrPreviousTrace = TraceString
        If System.Diagnostics.Debugger.IsAttached = False Then
            ' The file is opened in append mode with the system default encoding and closed again
            ' on every call.
            Dim oStream As StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(Me.TracePath, True, System.Text.Encoding.Default)
            oStream.WriteLine(strLine)
            oStream.Close()
        End If

        Return TraceString

    End Function

    ''' <summary>
    ''' Starts with five fixed entries and grows the array for each optional section, then appends
    ''' them all through one file open.
    ''' </summary>
    Public Sub TraceException(ByRef Excep As Exception)

        gApp.SetFMAClientTimerToAutoClose()

        Dim oStream As StreamWriter
        Dim strLines(4) As String

        strLines(0) = "Exception Message" & vbTab & Now.ToString("yyMMdd HH:mm:ss.fff") & vbTab & System.Threading.Thread.CurrentThread.ManagedThreadId.ToString("0000") & vbTab & mstrUserName & vbTab & vbTab & Excep.Message.Replace(vbCrLf, "\\ ")
        strLines(1) = "Exception Source" & vbTab & Now.ToString("yyMMdd HH:mm:ss.fff") & vbTab & System.Threading.Thread.CurrentThread.ManagedThreadId.ToString("0000") & vbTab & mstrUserName & vbTab & vbTab & Excep.Source.Replace(vbCrLf, "\\ ")
        Dim myStackTrace As System.Diagnostics.StackTrace
        ' Passing True asks for file and line numbers where symbols are available.
        myStackTrace = New StackTrace(Excep, True)
        strLines(2) = "Exception Stack Trace" & vbTab & Now.ToString("yyMMdd HH:mm:ss.fff") & vbTab & System.Threading.Thread.CurrentThread.ManagedThreadId.ToString("0000") & vbTab & mstrUserName & vbTab & vbTab & myStackTrace.ToString
        ' Environment.StackTrace is the stack at this logging call, not the stack where the
        ' exception was thrown.
        strLines(3) = "Exception Environment" & vbTab & Now.ToString("yyMMdd HH:mm:ss.fff") & vbTab & System.Threading.Thread.CurrentThread.ManagedThreadId.ToString("0000") & vbTab & mstrUserName & vbTab & vbTab & Environment.StackTrace
        strLines(4) = "Exception ***** Loaded Assemblies ****"
        Dim asms As Reflection.Assembly() = AppDomain.CurrentDomain.GetAssemblies
        Dim i As Integer = 0
        While i < asms.Length
            Dim item As System.Reflection.Assembly = asms(i)
            ' A failure on one assembly is swallowed so the others are still listed. Any text
            ' already added for that assembly stays in the entry.
            Try
                ' FullName splits on ", " into name, "Version=…", culture and key token, so
                ' strBits(1) keeps its "Version=" prefix.
                Dim strBits() As String = Split(item.FullName, ", ")
                strLines(4) &= vbCrLf & vbTab & strBits(0) & vbCrLf & vbTab & vbTab & "Assembly Version: " & strBits(1) & vbCrLf & vbTab & vbTab & "File Version: "
                strLines(4) &= FileVersionInfo.GetVersionInfo(item.Location).FileVersion
                strLines(4) &= vbCrLf & vbTab & vbTab & "Codebase: " & item.CodeBase & vbCrLf & "----------------------------------------"
            Catch ex As Exception
            End Try
            i += 1
        End While

        Dim strTJInfo As String = ""
        Dim strFENNOFENInfo As String = ""
        ' Only keys longer than three characters that contain a prefix are collected. The prefix
        ' is removed wherever it appears, so key "TJ_Id" with value 5 becomes "Id=5".
        For Each dataKey In Excep.Data.Keys
            If dataKey.ToString.Length > 3 Then
                If dataKey.ToString.Contains("TJ_") Then
                    If strTJInfo.Length > 0 Then strTJInfo &= ", "
                    strTJInfo &= dataKey.ToString.Replace("TJ_", "") & "=" & Excep.Data.Item(dataKey)
                ElseIf dataKey.ToString.Contains("FENNOFEN_") Then
                    If strFENNOFENInfo.Length > 0 Then strFENNOFENInfo &= ", "
                    strFENNOFENInfo &= dataKey.ToString.Replace("FENNOFEN_", "") & "=" & Excep.Data.Item(dataKey)
                End If
            End If
        Next

        If strTJInfo.Length > 0 Then
            ReDim Preserve strLines(UBound(strLines) + 1)
            strLines(UBound(strLines)) = "Exception TJ Info:" & vbTab & Now.ToString("yyMMdd HH:mm:ss.fff") & vbTab & strTJInfo
        End If
        If strFENNOFENInfo.Length > 0 Then
            ReDim Preserve strLines(UBound(strLines) + 1)
            strLines(UBound(strLines)) = "Exception FENNOFEN Info:" & vbTab & Now.ToString("yyMMdd HH:mm:ss.fff") & vbTab & strFENNOFENInfo
        End If
        ' The last SQL is logged once and then cleared, so a later exception does not repeat it.
        If gstrDatabaseLastSQL.Length > 0 Then
            ReDim Preserve strLines(UBound(strLines) + 1)
            strLines(UBound(strLines)) = "Exception Last SQL" & vbTab & Now.ToString("yyMMdd HH:mm:ss.fff") & vbTab & """" & gstrDatabaseLastSQL & """"
            gstrDatabaseLastSQL = ""
        End If

        ' When a debugger is attached, the exception entries are built but nothing is written.
        If System.Diagnostics.Debugger.IsAttached = True Then
            For Each strLine In strLines
            Next

        Else
            oStream = My.Computer.FileSystem.OpenTextFileWriter(Me.TracePath, True, System.Text.Encoding.Default)
            For Each strLine In strLines
                oStream.WriteLine(strLine)
            Next
            oStream.Close()
        End If


    End Sub

    ''' <summary>
    ''' Only the hours, minutes, seconds and milliseconds fields are used, so whole days drop out.
    ''' For example, 1 day 2:03:04.5 gives "02:03:04.500".
    ''' </summary>
    Function TraceTimeString(ByRef Message As String, ByRef TimePeriod As TimeSpan) As String
        Return Message & " " & String.Format("{0:00}:{1:00}:{2:00}.{3:000}", TimePeriod.Hours, TimePeriod.Minutes, TimePeriod.Seconds, TimePeriod.Milliseconds)
    End Function


End Class
