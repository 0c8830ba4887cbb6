Public Class clsWSODatabase
    ''' <summary>
    ''' Hold the worker and adapter of the latest GetViewAsync call, so the row handler and
    ''' CancelViewAsync can reach them.
    ''' </summary>
    Private mWorker As System.ComponentModel.BackgroundWorker
    Private mAdapter As System.Data.OleDb.OleDbDataAdapter

    ''' <summary>
    ''' dvData is replaced rather than filled. It ends as Nothing if the load was canceled,
    ''' otherwise it is the table's default view. A CommandTimeout of zero or less keeps the
    ''' command's default.
    ''' </summary>
    Public Sub GetViewAsync(ByRef dvData As DataView, ByVal SQL As String, ByVal Worker As System.ComponentModel.BackgroundWorker, Optional ByVal CommandTimeout As Integer = 0)
        Dim cn As New System.Data.OleDb.OleDbConnection
        Dim cm As System.Data.OleDb.OleDbCommand
        Dim dt As New DataTable
        Dim sw As Stopwatch
        Dim wasCanceled As Boolean = False

        sw = Stopwatch.StartNew

        dvData = New DataView

        'Set up handler to get cancel events
        AddHandler dt.RowChanged, AddressOf dt_rowchanged

        mWorker = Worker
        mAdapter = New System.Data.OleDb.OleDbDataAdapter

        cn = New System.Data.OleDb.OleDbConnection(ConnectionString)

        cm = New System.Data.OleDb.OleDbCommand(SQL, cn)

        If CommandTimeout > 0 Then
            cm.CommandTimeout = CommandTimeout
        End If

        mAdapter.SelectCommand = cm

        Try
            ' A cancel request shows up here as the exception thrown by dt_rowchanged.
            mAdapter.Fill(dt)

        Catch ex As Exception
            ' Cancellation is recognized only by this exact message text, which must match
            ' dt_rowchanged.
            If ex.Message = "Operation canceled" Then
                wasCanceled = True
            Else
                Throw New Exception(ex.Message)
            End If
        End Try

        mAdapter.Dispose()
        cm.Dispose()
        cn.Close()

        If wasCanceled Then
            dvData = Nothing
        Else
            dvData = dt.DefaultView
        End If

        gTrace.Trace("Get View Async - " & SQL & "- - - - - -" & gTrace.TraceTimeString("", sw.Elapsed), 0)
    End Sub

    Private Sub dt_rowchanged(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs)
        ' Throwing from the event aborts Fill partway through the load.
        If mWorker IsNot Nothing AndAlso mWorker.CancellationPending Then
            Throw New Exception("Operation canceled")
        End If

        If e.Action = DataRowAction.Commit Then
            If mWorker IsNot Nothing Then
                ' At each multiple of 1000 rows, such as 1000 or 2000, the row count itself is
                ' reported as progress.
                If ((sender.rows.count Mod 1000) = 0) Then
                    mWorker.ReportProgress(CInt(sender.rows.count))
                End If
            End If
        End If
    End Sub

    Public Sub CancelViewAsync()
        ' Acts on the command of the most recent GetViewAsync call.
        If mAdapter IsNot Nothing AndAlso mAdapter.SelectCommand IsNot Nothing Then
            mAdapter.SelectCommand.Cancel()
        End If
    End Sub
End Class
