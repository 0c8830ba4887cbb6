''' <summary>
''' What the master-data layers (clsFMAAccountMaster, clsFMAAnalysisCodeMaster,
''' clsFMAAnalysisCodeTabs) share: each save, copy or delete runs in a new connection, transaction
''' and DataSet, with the change log's Log table filled first and written last.
''' </summary>
Public MustInherit Class clsFMADataLayer

  Protected mdatUpdated As Date = Date.MinValue
  Protected mConnection As OleDb.OleDbConnection = Nothing
  Protected mTransaction As OleDb.OleDbTransaction = Nothing
  Protected mLogDataAdapter As New OleDb.OleDbDataAdapter
  Protected mdsData As DataSet = Nothing

  ''' <summary>
  ''' Runs Work with the Log table of Log (clsLogACCOUNTS or clsLogANALYSIS) and commits, then
  ''' returns Nothing; or rolls back and returns the exception.
  ''' </summary>
  Protected Function WriteData(ByVal Log As Object, ByVal Work As Action) As Exception
    Dim blnOpen As Boolean = False
    Dim blnDataSet As Boolean = False
    Dim blnBegin As Boolean = False
    Try
      WriteData = Nothing
      mConnection = New OleDb.OleDbConnection(ConnectionString)
      mConnection.Open() : blnOpen = True
      mTransaction = mConnection.BeginTransaction : blnBegin = True
      mdsData = New DataSet : blnDataSet = True
      mdatUpdated = ServerDateTime
      mLogDataAdapter.SelectCommand = Log.SelectCmd(mConnection, mTransaction)
      mLogDataAdapter.InsertCommand = Log.InsertCmd(mConnection, mTransaction)
      mLogDataAdapter.Fill(mdsData, "Log")
      Work()
      mLogDataAdapter.Update(mdsData.Tables("Log"))
      mTransaction.Commit()
    Catch ex As Exception
      WriteData = ex
      If blnBegin Then mTransaction.Rollback()
    End Try
    If blnDataSet Then mdsData.Dispose()
    If blnOpen Then mConnection.Close()
    If blnOpen Then mConnection.Dispose()
    System.Windows.Forms.Application.DoEvents()
    Return WriteData
  End Function

End Class
