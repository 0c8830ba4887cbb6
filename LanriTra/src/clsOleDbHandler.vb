Imports System.Data.OleDb

''' <summary>
''' Holds one OleDb connection, transaction and DataSet for a single unit of work. Callers run
''' Begin, use cn, trn and ds, then finish with Commit or Rollback. Each of those three calls
''' records its own duration in milliseconds.
''' </summary>
Public Class clsOleDbHandler
    Private mConnection As OleDbConnection = Nothing
    Friend ReadOnly Property cn As OleDbConnection
        Get
            Return mConnection
        End Get
    End Property

    Private mTransaction As OleDbTransaction = Nothing
    Friend ReadOnly Property trn As OleDbTransaction
        Get
            Return mTransaction
        End Get
    End Property

    Private mdsData As DataSet = Nothing
    Friend ReadOnly Property ds As DataSet
        Get
            Return mdsData
        End Get
    End Property

    Private mElapsed As Long = 0
    Private mStopwatch As New Stopwatch
    Friend ReadOnly Property Elapsed As Long
        Get
            Return mElapsed
        End Get
    End Property

    ''' <summary>
    ''' If the stopwatch is still running, a Begin or Commit stopped before reaching its Reset line,
    ''' so the time up to now is captured and the watch is cleared. Otherwise the last recorded
    ''' duration is returned.
    ''' </summary>
    Friend ReadOnly Property TotalMS As Integer
        Get
            If mStopwatch.IsRunning Then
                mElapsed = mStopwatch.ElapsedMilliseconds
                mStopwatch.Reset()
            End If
            If mElapsed = 0 Then
                Return 0
            Else
                Return mElapsed
            End If
        End Get
    End Property

    Friend Sub Begin()

        mStopwatch.Start()

        ' The order is required, because the transaction can only begin on an opened connection.
        PrepareOleDb()
        OpenConnection()
        OpenTransaction()
        OpenDataSet()

        mElapsed = mStopwatch.ElapsedMilliseconds
        mStopwatch.Reset()

    End Sub

    Private Sub PrepareOleDb()

        ' Only the references are dropped and nothing is disposed, so objects from an earlier
        ' Begin that was never committed or rolled back stay open.
        mConnection = Nothing
        mTransaction = Nothing
        mdsData = Nothing

    End Sub

    Private Sub OpenConnection()

        mConnection = New OleDbConnection(ConnectionString)
        mConnection.Open()
        Do While mConnection.State <> ConnectionState.Open
            Application.DoEvents()
        Loop

    End Sub

    Private Sub OpenTransaction()

        mTransaction = mConnection.BeginTransaction

    End Sub

    Private Sub OpenDataSet()

        mdsData = New DataSet

    End Sub

    Friend Sub Commit()

        mStopwatch.Start()

        If mTransaction IsNot Nothing Then
            mTransaction.Commit()
        End If
        TidyUp()

        mElapsed = mStopwatch.ElapsedMilliseconds
        mStopwatch.Reset()

    End Sub

    Friend Sub Rollback()
        ' Errors are ignored so that a failing rollback still reaches TidyUp and the timing lines.
        On Error Resume Next

        mStopwatch.Start()

        If mTransaction IsNot Nothing Then
            mTransaction.Rollback()
        End If
        TidyUp()

        mElapsed = mStopwatch.ElapsedMilliseconds
        mStopwatch.Reset()

    End Sub

    ''' <summary>
    ''' Disposes in reverse order of creation. The fields keep pointing at the disposed objects
    ''' until the next Begin.
    ''' </summary>
    Private Sub TidyUp()
        On Error Resume Next

        If mdsData IsNot Nothing Then
            mdsData.Dispose()
        End If
        If mTransaction IsNot Nothing Then
            mTransaction.Dispose()
        End If
        If mConnection IsNot Nothing Then
            If mConnection.State = ConnectionState.Open Then
                mConnection.Close()
            End If
            mConnection.Dispose()
        End If
        Application.DoEvents()

    End Sub

End Class
