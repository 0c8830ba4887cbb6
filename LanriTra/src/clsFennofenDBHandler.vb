''' <summary>
''' Wraps one database transaction and the dataset filled under it. Call Begin first, then for each
''' record use ResetData and SetData, then UpdateData and GetUpdateId, and finish with Commit or
''' Rollback. GetView and GetField do not use that transaction.
''' </summary>
Public Class clsFennofenDBHandler

    ''' <summary>
    ''' Created in Begin, so it stays Nothing until Begin runs. Its cn, trn and ds are shared by
    ''' every command bound below, which keeps data and log rows in one transaction.
    ''' </summary>
    Private mOleDb As clsOleDbHandler = Nothing
    ''' <summary>
    ''' Declared WithEvents so that mMasterDataAdapter_RowUpdated can read back the key generated
    ''' for an inserted record.
    ''' </summary>
    Private WithEvents mMasterDataAdapter As New OleDb.OleDbDataAdapter
    ''' <summary>
    ''' Declared WithEvents so that mLogDataAdapter_RowUpdated can read back the UpdateId of each
    ''' log row written.
    ''' </summary>
    Private WithEvents mLogDataAdapter As New OleDb.OleDbDataAdapter
    ''' <summary>
    ''' Holds the key last passed to UpdateData. A value of 0 marks a new record and is replaced by
    ''' the generated key when the row is written. NewKeyId exposes it.
    ''' </summary>
    Private mintKeyId As Integer = 0
    ''' <summary>
    ''' Secondary key, used only when selecting ITEM_SUPPLIERS rows.
    ''' </summary>
    Private mintKeyId2 As Integer = 0
    ''' <summary>
    ''' Set only by mLogDataAdapter_RowUpdated. GetUpdateId clears it first, so a value of 0
    ''' afterwards means no log row was written.
    ''' </summary>
    Private mintUpdateId As Integer = 0
    Private mstrCompanyNo As String = ""
    Private mstrExMessage As String = Nothing
    ''' <summary>
    ''' Milliseconds taken by the last timed call, or by the handler's Begin, Commit or Rollback.
    ''' </summary>
    Private mElapsed As Long = 0
    ''' <summary>
    ''' One stopwatch shared by all timed methods. Each of them starts it at entry and reads it at
    ''' exit.
    ''' </summary>
    Dim mStopwatch As New Stopwatch
    ''' <summary>
    ''' Set to True by SetData and cleared by ResetData.
    ''' </summary>
    Private mblnSetData As Boolean

    ''' <summary>
    ''' Field name to value pairs. It is Nothing until ResetData runs. UpdateData hands it to the
    ''' table helpers as row values. UpdateSQL and GetView add its entries as parameters in
    ''' enumeration order, and OleDb binds parameters by position rather than by name. SetExData
    ''' copies it into exception data.
    ''' </summary>
    Private mDictionary As Dictionary(Of String, Object)

    ''' <summary>
    ''' Table helpers, each created the first time UpdateData meets its table name and reused after
    ''' that.
    ''' </summary>
    Private mAddress As clsFennofenAddresses
    Private mAddress2 As clsFennofenAddressDetails
    Private mControl As clsFennofenControl
    Private mExpTypes As clsFennofenExpenseTypes
    Private mItems As clsFennofenItems
    Private mItemSupp As clsFennofenItemSuppliers
    Private mNotes As clsFennofenNotes
    Private mContacts As clsFennofenSupplierContacts
    Private mSuppliers As clsFennofenSuppliers
    Private mUsers As clsFennofenUsers

    ''' <summary>
    ''' Name of the DataTable inside mOleDb.ds that holds the update log rows.
    ''' </summary>
    Const mLogTable As String = "log"
    Private mLog As clsFennofenUpdateLog
    Private mLogType As UpdateLogTypes = 0

    ''' <summary>
    ''' After UpdateData inserts a record with KeyId 0, this holds the generated key. Otherwise it
    ''' holds the KeyId that was passed in.
    ''' </summary>
    Friend ReadOnly Property NewKeyId As Integer
        Get
            Return mintKeyId
        End Get
    End Property

    ''' <summary>
    ''' If a timing is still running, its reading is saved and the stopwatch is reset, so calling
    ''' this has a side effect. Otherwise it returns the last saved reading.
    ''' </summary>
    Friend ReadOnly Property TotalMS As Integer
        Get
            If mStopwatch.IsRunning Then
                mElapsed = mStopwatch.ElapsedMilliseconds
                mStopwatch.Reset()
            End If
            If mElapsed <> 0 Then
                Return CInt(mElapsed)
            Else
                Return 0
            End If
        End Get
    End Property

    ''' <summary>
    ''' Must run before SetData, because the dictionary is only created here. Every call discards
    ''' the fields gathered for the previous record.
    ''' </summary>
    Friend Sub ResetData()
        mDictionary = New Dictionary(Of String, Object)
        mblnSetData = False
    End Sub

    ''' <summary>
    ''' Dictionary.Add throws ArgumentException if the same field is added twice before the next
    ''' ResetData.
    ''' </summary>
    Friend Sub SetData(Field As String, Value As Object)
        mDictionary.Add(Field, Value)
        mblnSetData = True
    End Sub

    ''' <summary>
    ''' Opens the transaction through the handler, then binds the log select and insert commands to
    ''' the same connection and transaction. The log table is loaded into the shared dataset, so log
    ''' rows commit or roll back together with the data rows. Must precede UpdateData and
    ''' GetUpdateId.
    ''' </summary>
    Friend Sub Begin()
        mOleDb = New clsOleDbHandler
        mOleDb.Begin()
        mElapsed = mOleDb.Elapsed

        mLog = New clsFennofenUpdateLog
        mLogDataAdapter.SelectCommand = mLog.SelectCmd(mOleDb.cn, mOleDb.trn)
        mLogDataAdapter.InsertCommand = mLog.InsertCmd(mOleDb.cn, mOleDb.trn)
        mLogDataAdapter.Fill(mOleDb.ds, mLogTable)
    End Sub

    ''' <summary>
    ''' The elapsed time is taken from the handler, not from the local stopwatch.
    ''' </summary>
    Friend Sub Commit()
        mOleDb.Commit()
        mElapsed = mOleDb.Elapsed
    End Sub

    Friend Sub Rollback()
        mOleDb.Rollback()
        mElapsed = mOleDb.Elapsed
    End Sub

    ''' <summary>
    ''' Setup SQL commands for the specified table and Fill and Update dataset rows for updated record
    ''' </summary>
    ''' <param name="KeyId">The record Id for the update</param>
    ''' <param name="KeyId2">(Optional) The record Secondary Id for the update</param>
    ''' <param name="LogType">(Optional) The LogType for updating the log if KeyId2 is used</param>
    Friend Function UpdateData(Table As String, KeyId As Integer, Optional KeyId2 As Integer = 0,
        Optional LogType As UpdateLogTypes = UpdateLogTypes.ultModified) As Boolean

        ' Stays False when no change is detected or when Table matches no case below, so nothing
        ' is written and False is returned.
        Dim blnData As Boolean = False  'Default function value

        mintKeyId = KeyId
        mintKeyId2 = KeyId2             '(Optional) Defaulted to 0 (New)
        mStopwatch.Start()
        ' Table is matched without regard to case, but the DataTable is named exactly as passed.
        Select Case Table.ToUpper
            Case "ADDRESSES"
                If mAddress Is Nothing Then mAddress = New clsFennofenAddresses
                ' The select loads the target record into the dataset. The helper's InsertData or
                ' UpdateData then edits that table using mDictionary.
                mMasterDataAdapter.SelectCommand = mAddress.SelectCmd(mOleDb.cn, mOleDb.trn, mintKeyId)
                mMasterDataAdapter.Fill(mOleDb.ds, Table)
                ' A key of 0 means insert. The update command is bound only when UpdateData
                ' reports a change.
                If mintKeyId = 0 Then           'New record?
                    mMasterDataAdapter.InsertCommand =
                        mAddress.InsertCmd(mOleDb.cn, mOleDb.trn)
                    blnData = mAddress.InsertData(mOleDb.ds.Tables(Table), mDictionary)
                Else
                    blnData = mAddress.UpdateData(mOleDb.ds.Tables(Table), mDictionary)
                    If blnData Then
                        mMasterDataAdapter.UpdateCommand =
                            mAddress.UpdateCmd(mOleDb.cn, mOleDb.trn)
                    End If
                End If
            ' Rows here are always inserted. KeyId only limits the select.
            Case "ADDRESS_DETAILS"
                If mAddress2 Is Nothing Then mAddress2 = New clsFennofenAddressDetails
                mMasterDataAdapter.SelectCommand = mAddress2.SelectCmd(mOleDb.cn, mOleDb.trn, mintKeyId)
                mMasterDataAdapter.Fill(mOleDb.ds, Table)
                mMasterDataAdapter.InsertCommand = mAddress2.InsertCmd(mOleDb.cn, mOleDb.trn)
                blnData = mAddress2.InsertData(mOleDb.ds.Tables(Table), mDictionary)
            Case "CONTROL"
                If mControl Is Nothing Then mControl = New clsFennofenControl
                mMasterDataAdapter.SelectCommand = mControl.SelectCmd(mOleDb.cn, mOleDb.trn, mintKeyId)
                mMasterDataAdapter.Fill(mOleDb.ds, Table)
                ' For CONTROL a negative key means a new record, so key 0 is treated as an
                ' existing record.
                If mintKeyId < 0 Then           'New record?
                    mMasterDataAdapter.InsertCommand =
                        mControl.InsertCmd(mOleDb.cn, mOleDb.trn)
                    blnData = mControl.InsertData(mOleDb.ds.Tables(Table), mDictionary)
                Else
                    blnData = mControl.UpdateData(mOleDb.ds.Tables(Table), mDictionary)
                    If blnData Then
                        mMasterDataAdapter.UpdateCommand =
                            mControl.UpdateCmd(mOleDb.cn, mOleDb.trn)
                    End If
                End If
            Case "EXPENSE_TYPES"
                If mExpTypes Is Nothing Then mExpTypes = New clsFennofenExpenseTypes
                mMasterDataAdapter.SelectCommand = mExpTypes.SelectCmd(mOleDb.cn, mOleDb.trn, mintKeyId)
                mMasterDataAdapter.Fill(mOleDb.ds, Table)
                If mintKeyId = 0 Then           'New record?
                    mMasterDataAdapter.InsertCommand =
                        mExpTypes.InsertCmd(mOleDb.cn, mOleDb.trn)
                    blnData = mExpTypes.InsertData(mOleDb.ds.Tables(Table), mDictionary)
                Else
                    blnData = mExpTypes.UpdateData(mOleDb.ds.Tables(Table), mDictionary)
                    If blnData Then
                        mMasterDataAdapter.UpdateCommand =
                            mExpTypes.UpdateCmd(mOleDb.cn, mOleDb.trn)
                    End If
                End If
            Case "ITEMS"
                If mItems Is Nothing Then mItems = New clsFennofenItems
                mMasterDataAdapter.SelectCommand = mItems.SelectCmd(mOleDb.cn, mOleDb.trn, mintKeyId)
                mMasterDataAdapter.Fill(mOleDb.ds, Table)
                If mintKeyId = 0 Then           'New record?
                    mMasterDataAdapter.InsertCommand =
                        mItems.InsertCmd(mOleDb.cn, mOleDb.trn)
                    blnData = mItems.InsertData(mOleDb.ds.Tables(Table), mDictionary)
                Else
                    blnData = mItems.UpdateData(mOleDb.ds.Tables(Table), mDictionary)
                    If blnData Then
                        mMasterDataAdapter.UpdateCommand =
                            mItems.UpdateCmd(mOleDb.cn, mOleDb.trn)
                    End If
                End If
            ' Insert or update is chosen by LogType, not by the keys. With the default ultModified
            ' the existing row is updated.
            Case "ITEM_SUPPLIERS"
                If mItemSupp Is Nothing Then mItemSupp = New clsFennofenItemSuppliers
                mMasterDataAdapter.SelectCommand = mItemSupp.SelectCmd(mOleDb.cn, mOleDb.trn, mintKeyId, mintKeyId2)
                mMasterDataAdapter.Fill(mOleDb.ds, Table)
                If LogType = UpdateLogTypes.ultNew Then         'New record?
                    mMasterDataAdapter.InsertCommand = mItemSupp.InsertCmd(mOleDb.cn, mOleDb.trn)
                    blnData = mItemSupp.InsertData(mOleDb.ds.Tables(Table), mDictionary)
                Else
                    blnData = mItemSupp.UpdateData(mOleDb.ds.Tables(Table), mDictionary)
                    If blnData Then
                        mMasterDataAdapter.UpdateCommand = mItemSupp.UpdateCmd(mOleDb.cn, mOleDb.trn)
                    End If
                End If
            Case "NOTES"
                If mNotes Is Nothing Then mNotes = New clsFennofenNotes
                mMasterDataAdapter.SelectCommand = mNotes.SelectCmd(mOleDb.cn, mOleDb.trn, mintKeyId)
                mMasterDataAdapter.Fill(mOleDb.ds, Table)
                If mintKeyId = 0 Then           'New record?
                    mMasterDataAdapter.InsertCommand = mNotes.InsertCmd(mOleDb.cn, mOleDb.trn)
                    blnData = mNotes.InsertData(mOleDb.ds.Tables(Table), mDictionary)
                Else
                    blnData = mNotes.UpdateData(mOleDb.ds.Tables(Table), mDictionary)
                    If blnData Then
                        mMasterDataAdapter.UpdateCommand = mNotes.UpdateCmd(mOleDb.cn, mOleDb.trn)
                    End If
                End If
            Case "SUPPLIERS"
                If mSuppliers Is Nothing Then mSuppliers = New clsFennofenSuppliers
                mMasterDataAdapter.SelectCommand = mSuppliers.SelectCmd(mOleDb.cn, mOleDb.trn, mintKeyId)
                mMasterDataAdapter.Fill(mOleDb.ds, Table)
                If mintKeyId = 0 Then           'New record?
                    mMasterDataAdapter.InsertCommand = mSuppliers.InsertCmd(mOleDb.cn, mOleDb.trn)
                    blnData = mSuppliers.InsertData(mOleDb.ds.Tables(Table), mDictionary)
                Else
                    blnData = mSuppliers.UpdateData(mOleDb.ds.Tables(Table), mDictionary)
                    If blnData Then
                        mMasterDataAdapter.UpdateCommand = mSuppliers.UpdateCmd(mOleDb.cn, mOleDb.trn)
                    End If
                End If
            Case "SUPPLIER_CONTACTS"
                If mContacts Is Nothing Then mContacts = New clsFennofenSupplierContacts
                mMasterDataAdapter.SelectCommand = mContacts.SelectCmd(mOleDb.cn, mOleDb.trn, mintKeyId)
                mMasterDataAdapter.Fill(mOleDb.ds, Table)
                If mintKeyId = 0 Then           'New record?
                    mMasterDataAdapter.InsertCommand = mContacts.InsertCmd(mOleDb.cn, mOleDb.trn)
                    blnData = mContacts.InsertData(mOleDb.ds.Tables(Table), mDictionary)
                Else
                    blnData = mContacts.UpdateData(mOleDb.ds.Tables(Table), mDictionary)
                    If blnData Then
                        mMasterDataAdapter.UpdateCommand = mContacts.UpdateCmd(mOleDb.cn, mOleDb.trn)
                    End If
                End If
            Case "USERS"
                If mUsers Is Nothing Then mUsers = New clsFennofenUsers
                mMasterDataAdapter.SelectCommand = mUsers.SelectCmd(mOleDb.cn, mOleDb.trn, mintKeyId, False)
                mMasterDataAdapter.Fill(mOleDb.ds, Table)
                If mintKeyId = 0 Then           'New record?
                    mMasterDataAdapter.InsertCommand = mUsers.InsertCmd(mOleDb.cn, mOleDb.trn)
                    blnData = mUsers.InsertData(mOleDb.ds.Tables(Table), mDictionary)
                Else
                    blnData = mUsers.UpdateData(mOleDb.ds.Tables(Table), mDictionary)
                    If blnData Then
                        mMasterDataAdapter.UpdateCommand = mUsers.UpdateCmd(mOleDb.cn, mOleDb.trn)
                    End If
                End If
        End Select

        ' Sends only the changed rows in the table. Each written row raises RowUpdated, where an
        ' insert made with KeyId 0 records its generated key, for example 57, which NewKeyId then
        ' returns.
        If blnData Then mMasterDataAdapter.Update(mOleDb.ds.Tables(Table))

        mElapsed = mStopwatch.ElapsedMilliseconds
        mStopwatch.Reset()
        Return blnData
    End Function

    ''' <summary>
    ''' Adds one log row for the change and writes it inside the open transaction. It returns the
    ''' UpdateId captured by RowUpdated and throws if that id is not positive. KeyId defaults to -1
    ''' when no record is named.
    ''' </summary>
    Friend Function GetUpdateId(Table As String, LogType As UpdateLogTypes, Optional KeyId As Integer = -1, Optional Comment As String = "") As Integer
        mStopwatch.Start()
        ' Cleared so that an id left over from an earlier call cannot be returned.
        mintUpdateId = 0
        mLog.AddToLog(mOleDb.ds.Tables(mLogTable), Table, LogType, KeyId, Comment)
        mLogDataAdapter.Update(mOleDb.ds.Tables(mLogTable))
        ' Processes pending window messages so the form stays responsive between database steps.
        Application.DoEvents()

        mElapsed = mStopwatch.ElapsedMilliseconds
        mStopwatch.Reset()

        If mintUpdateId > 0 Then
            Return mintUpdateId
        Else
            Throw New Exception("Unable to allocate UpdateId (" & Table & "," & LogType & "," & KeyId & "," & Comment & ")")
        End If
    End Function

    ''' <summary>
    ''' Reads the UpdateId parameter value from the executed insert command after each log row is
    ''' written.
    ''' </summary>
    Private Sub mLogDataAdapter_RowUpdated(sender As Object, e As System.Data.OleDb.OleDbRowUpdatedEventArgs) Handles mLogDataAdapter.RowUpdated
        mintUpdateId = CInt(e.Command.Parameters("UpdateId").Value)
    End Sub

    ''' <summary>
    ''' Only a key of 0 is replaced, so the first written row of a new record supplies the key and
    ''' updates to existing records keep theirs.
    ''' </summary>
    Private Sub mMasterDataAdapter_RowUpdated(sender As Object, e As System.Data.OleDb.OleDbRowUpdatedEventArgs) Handles mMasterDataAdapter.RowUpdated
        If mintKeyId = 0 Then   '(New Record)
            mintKeyId = CInt(e.Command.Parameters("KeyId").Value)
        End If
    End Sub

    ''' <summary>
    ''' Runs SQL that returns no rows, inside the open transaction when there is one. Begin must
    ''' have run, because mOleDb.trn is read.
    ''' </summary>
    Friend Sub UpdateSQL(SQL As String)
        mStopwatch.Start()

        ' If ResetData has been called, even with no fields set, the SQL runs as a parameterised
        ' command. Otherwise it is first passed through SQLSpecificDB.
        If mDictionary IsNot Nothing Then
            'Create a new OledbConnection
            Dim cn As New OleDb.OleDbConnection(ConnectionString)
            Dim cmd As New OleDb.OleDbCommand(SQL, cn)
            With mDictionary
                If .Count > 0 Then
                    For iLoop As Integer = 0 To .Count - 1
                        cmd.Parameters.AddWithValue(CStr(.Keys(iLoop)), .Values(iLoop))
                    Next iLoop
                End If
            End With

            If mOleDb.trn IsNot Nothing Then
                Call ExecuteSQL(cmd, mstrExMessage, mOleDb.cn, mOleDb.trn)
            Else
                Call ExecuteSQL(cmd)
            End If

        Else
            If mOleDb.trn IsNot Nothing Then
                Call ExecuteSQL(SQLSpecificDB(SQL), mstrExMessage, mOleDb.cn, mOleDb.trn)
            Else
                Call ExecuteSQL(SQLSpecificDB(SQL))
            End If

        End If

        Application.DoEvents()
        mElapsed = mStopwatch.ElapsedMilliseconds
        mStopwatch.Reset()
    End Sub

    ''' <summary>
    ''' Builds a command on a new connection from ConnectionString, with mDictionary supplying
    ''' parameters when it exists. The transaction is not passed to modDatabase.GetView, so this
    ''' works before Begin.
    ''' </summary>
    Public Function GetView(SQL As String, Optional CharTrans As Boolean = False) As DataView
        mStopwatch.Start()

        Dim cn As New OleDb.OleDbConnection(ConnectionString)
        Dim cmd As New OleDb.OleDbCommand(SQL, cn)
        If mDictionary IsNot Nothing Then
            Dim dic As Dictionary(Of String, Object) = mDictionary
            With dic
                If .Count > 0 Then
                    For iLoop As Integer = 0 To .Count - 1
                        cmd.Parameters.AddWithValue(CStr(.Keys(iLoop)), .Values(iLoop))
                    Next iLoop
                End If
            End With
        End If
        Dim view As DataView = modDatabase.GetView(cmd, CharTrans)

        Application.DoEvents()
        mElapsed = mStopwatch.ElapsedMilliseconds
        mStopwatch.Reset()
        Return view
    End Function

    ''' <summary>
    ''' Returns the first column of the first row as text. It returns an empty string when there is
    ''' no view, no row or a DBNull value, so those cases cannot be told apart from a stored empty
    ''' string.
    ''' </summary>
    Public Function GetField(SQL As String, Optional CharTrans As Boolean = False) As String
        Dim view As DataView = GetView(SQL, CharTrans)
        If view IsNot Nothing AndAlso view.Count > 0 Then
            Dim rowv As DataRowView = view(0)
            If Not IsDBNull(rowv(0)) Then Return rowv(0).ToString
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Attaches diagnostics to the exception's Data under keys that start with Prefix. With Prefix
    ''' "TJ" and a field "Name" the key is "TJ_Name", and SQL is stored wrapped in quotes under
    ''' "TJ_SQL". On Error Resume Next skips any key Data already holds, for example on a second
    ''' call with the same prefix.
    ''' </summary>
    Public Sub SetExData(ByRef ex As Exception, Optional Prefix As String = "TJ", Optional SQL As String = "")
        On Error Resume Next
        Dim iLoop As Integer
        ' Reading TotalMS also stops and resets a timing that is still running.
        ex.Data.Add(Prefix & "_Elapsed", TotalMS)
        If mDictionary IsNot Nothing Then
            With mDictionary
                If .Count > 0 Then
                    For iLoop = 0 To .Count - 1
                        ex.Data.Add(Prefix & "_" & .Keys(iLoop), .Values(iLoop))
                    Next iLoop
                End If
            End With
        End If
        If SQL.Length > 0 Then ex.Data.Add(Prefix & "_SQL", """" & SQL & """")
    End Sub

End Class
