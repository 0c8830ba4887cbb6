' Database stand-in: System.Data.SqlClient for the paths written for SQL Server (the SINVIF
' import and corrections, the ZUGFeRD invoice data, modDatabase's SqlCommand overloads).
' Source-level replacements of the classes the code uses, compiled into LanriTra ahead of
' System.Data.dll's; they run the commands on the MariaDB stand-in through System.Data.Odbc, with
' @name parameters bound in order and the T-SQL rewritten where MariaDB cannot parse it
' (StandInSql.vb).
Imports System.Data.Common
Imports System.Data.Odbc
Imports System.Data.OleDb

Namespace Global.System.Data.SqlClient

    Public NotInheritable Class SqlConnection
        Inherits DbConnection

        Friend Inner As OdbcConnection
        Private mConnectionString As String = ""

        Public Sub New()
        End Sub

        Public Sub New(connectionString As String)
            mConnectionString = connectionString
        End Sub

        Public Overrides Property ConnectionString As String
            Get
                Return mConnectionString
            End Get
            Set(value As String)
                mConnectionString = If(value, "")
            End Set
        End Property

        Public Overrides ReadOnly Property State As ConnectionState
            Get
                If Inner Is Nothing Then Return ConnectionState.Closed
                Return Inner.State
            End Get
        End Property

        Public Overrides ReadOnly Property Database As String
            Get
                Return If(Inner Is Nothing, "", Inner.Database)
            End Get
        End Property

        Public Overrides ReadOnly Property DataSource As String
            Get
                Return If(Inner Is Nothing, "", Inner.DataSource)
            End Get
        End Property

        Public Overrides ReadOnly Property ServerVersion As String
            Get
                Return If(Inner Is Nothing, "", Inner.ServerVersion)
            End Get
        End Property

        Public Overrides Sub Open()
            If State = ConnectionState.Open Then Throw New InvalidOperationException("The connection is already open.")
            If Inner Is Nothing Then Inner = New OdbcConnection(StandInSql.OdbcConnectionString(mConnectionString))
            Inner.Open()
        End Sub

        Public Overrides Sub Close()
            If Inner IsNot Nothing Then Inner.Close()
        End Sub

        Public Overrides Sub ChangeDatabase(databaseName As String)
            Inner.ChangeDatabase(databaseName)
        End Sub

        Public Shadows Function BeginTransaction() As SqlTransaction
            Return BeginTransaction(IsolationLevel.ReadCommitted)
        End Function

        Public Shadows Function BeginTransaction(isolationLevel As IsolationLevel) As SqlTransaction
            If State <> ConnectionState.Open Then Throw New InvalidOperationException("The connection is not open.")
            Return New SqlTransaction(Me, Inner.BeginTransaction(isolationLevel))
        End Function

        Protected Overrides Function BeginDbTransaction(isolationLevel As IsolationLevel) As DbTransaction
            Return BeginTransaction(isolationLevel)
        End Function

        Protected Overrides Function CreateDbCommand() As DbCommand
            Return New SqlCommand("", Me)
        End Function

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing AndAlso Inner IsNot Nothing Then
                Inner.Dispose()
                Inner = Nothing
            End If
            MyBase.Dispose(disposing)
        End Sub
    End Class

    Public NotInheritable Class SqlTransaction
        Inherits DbTransaction

        Friend Inner As OdbcTransaction
        Private ReadOnly mConnection As SqlConnection

        Friend Sub New(connection As SqlConnection, inner As OdbcTransaction)
            mConnection = connection
            Me.Inner = inner
        End Sub

        Public Shadows ReadOnly Property Connection As SqlConnection
            Get
                Return mConnection
            End Get
        End Property

        Protected Overrides ReadOnly Property DbConnection As DbConnection
            Get
                Return mConnection
            End Get
        End Property

        Public Overrides ReadOnly Property IsolationLevel As IsolationLevel
            Get
                Return Inner.IsolationLevel
            End Get
        End Property

        Public Overrides Sub Commit()
            Inner.Commit()
        End Sub

        Public Overrides Sub Rollback()
            Inner.Rollback()
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing AndAlso Inner IsNot Nothing Then Inner.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    Public NotInheritable Class SqlCommand
        Inherits DbCommand

        Private mText As String = ""
        Private mConnection As SqlConnection
        Private mTransaction As SqlTransaction
        Private ReadOnly mParameters As New SqlParameterCollection()
        Private mTimeout As Integer = 30
        Private mRunning As OdbcCommand

        Public Sub New()
        End Sub

        Public Sub New(cmdText As String)
            mText = cmdText
        End Sub

        Public Sub New(cmdText As String, connection As SqlConnection)
            mText = cmdText
            mConnection = connection
        End Sub

        Public Sub New(cmdText As String, connection As SqlConnection, transaction As SqlTransaction)
            mText = cmdText
            mConnection = connection
            mTransaction = transaction
        End Sub

        Public Overrides Property CommandText As String
            Get
                Return mText
            End Get
            Set(value As String)
                mText = If(value, "")
            End Set
        End Property

        Public Overrides Property CommandTimeout As Integer
            Get
                Return mTimeout
            End Get
            Set(value As Integer)
                mTimeout = value
            End Set
        End Property

        Public Overrides Property CommandType As CommandType = CommandType.Text
        Public Overrides Property DesignTimeVisible As Boolean
        Public Overrides Property UpdatedRowSource As UpdateRowSource = UpdateRowSource.Both

        Public Shadows Property Connection As SqlConnection
            Get
                Return mConnection
            End Get
            Set(value As SqlConnection)
                mConnection = value
            End Set
        End Property

        Protected Overrides Property DbConnection As DbConnection
            Get
                Return mConnection
            End Get
            Set(value As DbConnection)
                mConnection = DirectCast(value, SqlConnection)
            End Set
        End Property

        Public Shadows Property Transaction As SqlTransaction
            Get
                Return mTransaction
            End Get
            Set(value As SqlTransaction)
                mTransaction = value
            End Set
        End Property

        Protected Overrides Property DbTransaction As DbTransaction
            Get
                Return mTransaction
            End Get
            Set(value As DbTransaction)
                mTransaction = DirectCast(value, SqlTransaction)
            End Set
        End Property

        Public Shadows ReadOnly Property Parameters As SqlParameterCollection
            Get
                Return mParameters
            End Get
        End Property

        Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
            Get
                Return mParameters
            End Get
        End Property

        Private Function Build(ByRef plan As SqlPlan) As OdbcCommand
            If mConnection Is Nothing Then Throw New InvalidOperationException("ExecuteNonQuery: Connection property has not been initialized.")
            If mConnection.State <> ConnectionState.Open Then Throw New InvalidOperationException("ExecuteNonQuery requires an open and available Connection. The connection's current state is closed.")
            mRunning = StandInSql.Prepare(mText, True, mParameters, mConnection.Inner, If(mTransaction Is Nothing, Nothing, mTransaction.Inner), mTimeout, plan)
            Return mRunning
        End Function

        Public Overrides Function ExecuteNonQuery() As Integer
            Dim plan As SqlPlan = Nothing
            Using cmd As OdbcCommand = Build(plan)
                Return StandInSql.ExecuteNonQuery(cmd, plan, mParameters)
            End Using
        End Function

        Public Overrides Function ExecuteScalar() As Object
            Dim plan As SqlPlan = Nothing
            Using cmd As OdbcCommand = Build(plan)
                Return StandInSql.ExecuteScalar(cmd)
            End Using
        End Function

        Protected Overrides Function ExecuteDbDataReader(behavior As CommandBehavior) As DbDataReader
            Dim plan As SqlPlan = Nothing
            Return Build(plan).ExecuteReader(behavior)
        End Function

        Public Overrides Sub Cancel()
            If mRunning IsNot Nothing Then mRunning.Cancel()
        End Sub

        Public Overrides Sub Prepare()
        End Sub

        Protected Overrides Function CreateDbParameter() As DbParameter
            Return New SqlParameter()
        End Function
    End Class

    Public NotInheritable Class SqlParameter
        Inherits DbParameter

        Private mName As String = ""
        Private mSourceColumn As String = ""

        Public Sub New()
        End Sub

        Public Sub New(name As String, value As Object)
            mName = name
            Me.Value = value
        End Sub

        Public Overrides Property DbType As DbType = DbType.String
        Public Overrides Property Direction As ParameterDirection = ParameterDirection.Input
        Public Overrides Property IsNullable As Boolean
        Public Overrides Property Size As Integer
        Public Overrides Property SourceColumnNullMapping As Boolean
        Public Overrides Property SourceVersion As DataRowVersion = DataRowVersion.Current
        Public Overrides Property Value As Object

        Public Overrides Property ParameterName As String
            Get
                Return mName
            End Get
            Set(value As String)
                mName = If(value, "")
            End Set
        End Property

        Public Overrides Property SourceColumn As String
            Get
                Return mSourceColumn
            End Get
            Set(value As String)
                mSourceColumn = If(value, "")
            End Set
        End Property

        Public Overrides Sub ResetDbType()
            DbType = DbType.String
        End Sub
    End Class

    Public NotInheritable Class SqlParameterCollection
        Inherits DbParameterCollection

        Private ReadOnly mItems As New List(Of SqlParameter)

        Friend Sub New()
        End Sub

        Public Overloads Function Add(value As SqlParameter) As SqlParameter
            mItems.Add(value)
            Return value
        End Function

        Public Function AddWithValue(parameterName As String, value As Object) As SqlParameter
            Return Add(New SqlParameter(parameterName, value))
        End Function

        Default Public Shadows Property Item(index As Integer) As SqlParameter
            Get
                Return mItems(index)
            End Get
            Set(value As SqlParameter)
                mItems(index) = value
            End Set
        End Property

        Default Public Shadows Property Item(name As String) As SqlParameter
            Get
                Return mItems(IndexOf(name))
            End Get
            Set(value As SqlParameter)
                mItems(IndexOf(name)) = value
            End Set
        End Property

        Public Overrides ReadOnly Property Count As Integer
            Get
                Return mItems.Count
            End Get
        End Property

        Public Overrides ReadOnly Property SyncRoot As Object
            Get
                Return mItems
            End Get
        End Property

        Public Overloads Overrides Function Add(value As Object) As Integer
            mItems.Add(DirectCast(value, SqlParameter))
            Return mItems.Count - 1
        End Function

        Public Overrides Sub AddRange(values As Array)
            For Each v In values
                Add(v)
            Next
        End Sub

        Public Overrides Sub Clear()
            mItems.Clear()
        End Sub

        Public Overrides Function Contains(value As Object) As Boolean
            Return mItems.Contains(TryCast(value, SqlParameter))
        End Function

        Public Overrides Function Contains(value As String) As Boolean
            Return IndexOf(value) >= 0
        End Function

        Public Overrides Sub CopyTo(array As Array, index As Integer)
            DirectCast(mItems, ICollection).CopyTo(array, index)
        End Sub

        Public Overrides Function GetEnumerator() As IEnumerator
            Return mItems.GetEnumerator()
        End Function

        Public Overrides Function IndexOf(value As Object) As Integer
            Return mItems.IndexOf(TryCast(value, SqlParameter))
        End Function

        Public Overrides Function IndexOf(parameterName As String) As Integer
            Return mItems.FindIndex(Function(p) String.Equals(p.ParameterName.TrimStart("@"c), parameterName.TrimStart("@"c), StringComparison.OrdinalIgnoreCase))
        End Function

        Public Overrides Sub Insert(index As Integer, value As Object)
            mItems.Insert(index, DirectCast(value, SqlParameter))
        End Sub

        Public Overrides Sub Remove(value As Object)
            mItems.Remove(DirectCast(value, SqlParameter))
        End Sub

        Public Overrides Sub RemoveAt(index As Integer)
            mItems.RemoveAt(index)
        End Sub

        Public Overrides Sub RemoveAt(parameterName As String)
            mItems.RemoveAt(IndexOf(parameterName))
        End Sub

        Protected Overrides Function GetParameter(index As Integer) As DbParameter
            Return mItems(index)
        End Function

        Protected Overrides Function GetParameter(parameterName As String) As DbParameter
            Return mItems(IndexOf(parameterName))
        End Function

        Protected Overrides Sub SetParameter(index As Integer, value As DbParameter)
            mItems(index) = DirectCast(value, SqlParameter)
        End Sub

        Protected Overrides Sub SetParameter(parameterName As String, value As DbParameter)
            mItems(IndexOf(parameterName)) = DirectCast(value, SqlParameter)
        End Sub
    End Class

    Public NotInheritable Class SqlDataAdapter
        Inherits DbDataAdapter

        Public Sub New()
        End Sub

        Public Sub New(selectCommand As SqlCommand)
            Me.SelectCommand = selectCommand
        End Sub

        Public Shadows Property SelectCommand As SqlCommand
            Get
                Return DirectCast(MyBase.SelectCommand, SqlCommand)
            End Get
            Set(value As SqlCommand)
                MyBase.SelectCommand = value
            End Set
        End Property
    End Class

End Namespace
