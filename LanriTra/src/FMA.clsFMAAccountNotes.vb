Option Explicit On

''' <summary>
''' Works as the data layer behind a ucFMAAccountNotes control, passing an open connection and
''' transaction into the commands and rows that its clsAccountNotes helper builds.
''' </summary>
Public Class clsFMAAccountNotes
    ' This class handles all defined operations for Account Notes
    ' Define your primary class level variables here. Include Master and Log
    ' Data Adapters as well as a new DataSet variable.

    ' Standard Parent Variable
    Private mParent As ucFMAAccountNotes

    ' Standard String Variable used as "Company"
    Private mstrCompany As String = ""

    ' Primary Class
    Private WithEvents mNotes As clsAccountNotes

    ' Standard Date Variable with default to minimum
    Private mdatUpdated As Date = Date.MinValue

    ' Standard Connection and Transaction variables so they automatically
    ' Initialise to "Nothing"
    Private mConnection As OleDb.OleDbConnection = Nothing
    ''' <summary>
    ''' Shared with the commands from mNotes so that the select, insert or update all run inside the
    ''' one transaction opened by SaveData.
    ''' </summary>
    Private mTransaction As OleDb.OleDbTransaction = Nothing

    ' Class Level Data Adapters Used
    Private WithEvents mMasterDataAdapter As New OleDb.OleDbDataAdapter
    Private WithEvents mLogDataAdapter As New OleDb.OleDbDataAdapter

    ' Class Level DataSet used
    Private mdsData As DataSet = Nothing


    ''' <summary>
    ''' Must run before SaveData, because SaveData relies on mNotes being created here; the cast
    ''' throws if Parent is not a ucFMAAccountNotes.
    ''' </summary>
    Public Sub Initialise(ByVal Parent As Object, ByVal Company As String)
        ' Standard Initialisation Routine
        ' Grab Initial Values to be set

        ' Initialise Parent based on passed "Control"
        mParent = CType(Parent, ucFMAAccountNotes)

        ' Set Company variable based on "Company" value passed
        mstrCompany = Company

        ' Initialise all low level classes
        mNotes = New clsAccountNotes
        mNotes.Initialise(Me, Company, gApp.CurrentFMAUser.UserID)

    End Sub

    ''' <summary>
    ''' Returns Nothing on success or the caught exception on failure, so callers test the result
    ''' instead of catching. A positive AccNoteId means update; zero or below means insert.
    ''' </summary>
    Public Function SaveData(Optional ByVal Account As String = "", Optional ByVal Notes As String = "", Optional ByVal AccNoteId As Integer = 0) As Exception

        ' Standard routine called from Control Save Routine
        ' Includes standard Try/Catch Block

        Dim mblnConnect As Boolean = False, mblnDataSet As Boolean = False, mblnBegin As Boolean = False

        ' The flags let the cleanup after the Try block dispose of only what was actually created,
        ' whether the work succeeded or failed.
        Try
            ' Set Error Message to "Nothing"
            SaveData = Nothing

            ' Create a new connection
            mConnection = New OleDb.OleDbConnection(ConnectionString)

            ' Open Connection and set flag
            mConnection.Open() : mblnConnect = True

            ' Create a new transaction based on current connection
            mTransaction = mConnection.BeginTransaction() : mblnBegin = True

            ' Save current updated date/time
            mdatUpdated = ServerDateTime

            ' Create and Initialise master dataset
            mdsData = New DataSet() : mblnDataSet = True

            ' Select Command Executes on both New & Existing Records
            mMasterDataAdapter.SelectCommand = mNotes.SelectCmd(mConnection, mTransaction, AccNoteId)

            ' If this is an "Existing Record" then set the Update Command
            ' otherwise, set the Insert Command
            If AccNoteId > 0 Then
                ' Only one of the two write commands is set here, matching the branch taken when
                ' rows are changed further down.
                mMasterDataAdapter.UpdateCommand = mNotes.UpdateCmd(mConnection, mTransaction, AccNoteId)
            Else
                mMasterDataAdapter.InsertCommand = mNotes.InsertCmd(mConnection, mTransaction)
            End If

            ' Fill initial dataset
            mMasterDataAdapter.Fill(mdsData, "Master")

            ' The fill above runs the select for AccNoteId, so the Master table holds the rows
            ' that are then edited or added to.
            If AccNoteId > 0 Then
                If mNotes.UpdateData(mdsData.Tables("Master")) Then
                End If
            Else
                ' Create a new record
                Account = Account.Replace(".", "")
                ' On this host the new identifier is read from the sequence inside the same
                ' transaction; on any other host AccNoteId keeps the value that was passed in,
                ' zero by default.
                If gApp.HostType = HostTypes.HOST_HPUX Then
                    AccNoteId = CInt(GetField("Select ACCNOTES.Account_Note_Id_Seq.NextVal From Dual", Nothing))
                End If
                ' Account has already lost its dots at this point, so a passed "12.345" is stored
                ' as "12345".
                mNotes.InsertData(mdsData.Tables("Master"), Account, Notes, AccNoteId)
            End If


            ' Update the current data tables
            mMasterDataAdapter.Update(mdsData.Tables("Master"))

            ' Commit the current transaction
            mTransaction.Commit()
        Catch exThrown As Exception
            ' Update Error Message
            SaveData = exThrown
            ' Rollback the current transaction
            If mblnBegin Then mTransaction.Rollback()

        End Try

        ' Dispose off the dataset
        If mblnDataSet Then mdsData.Dispose()

        ' Close connection
        If mblnConnect Then mConnection.Close()
        ' Dispose of connection
        If mblnConnect Then mConnection.Dispose()

        ' Flush the message queue
        System.Windows.Forms.Application.DoEvents()

    End Function


End Class
