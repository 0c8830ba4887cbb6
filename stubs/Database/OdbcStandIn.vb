' Database stand-in: what the System.Data.OleDb and System.Data.SqlClient replacements (OleDb.vb,
' SqlClient.vb) share: connection, transaction, command, parameter, parameter collection and data
' adapter on System.Data.Odbc, typed by each replacement's own classes, which inherit these. The
' commands run through StandInSql.vb. Public only because VB lets no public class inherit a Friend one.
Imports System.Data.Common
Imports System.Data.Odbc

Namespace Global.System.Data.OleDb

    Public MustInherit Class OdbcStandInConnection(Of TTransaction As DbTransaction)
        Inherits DbConnection

        Friend Inner As OdbcConnection
        Private mConnectionString As String

        Protected Sub New(connectionString As String)
            mConnectionString = connectionString
        End Sub

        Protected MustOverride Function NewTransaction(inner As OdbcTransaction) As TTransaction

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

        ''' <summary>
        ''' Before the first Open, Inner is Nothing, so this throws NullReferenceException; the
        ''' framework's SqlConnection and OleDbConnection throw InvalidOperationException when the
        ''' connection is not open.
        ''' </summary>
        Public Overrides Sub ChangeDatabase(databaseName As String)
            Inner.ChangeDatabase(databaseName)
        End Sub

        Public Shadows Function BeginTransaction() As TTransaction
            Return BeginTransaction(IsolationLevel.ReadCommitted)
        End Function

        Public Shadows Function BeginTransaction(isolationLevel As IsolationLevel) As TTransaction
            If State <> ConnectionState.Open Then Throw New InvalidOperationException("The connection is not open.")
            Return NewTransaction(Inner.BeginTransaction(isolationLevel))
        End Function

        Protected Overrides Function BeginDbTransaction(isolationLevel As IsolationLevel) As DbTransaction
            Return BeginTransaction(isolationLevel)
        End Function

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing AndAlso Inner IsNot Nothing Then
                Inner.Dispose()
                Inner = Nothing
            End If
            MyBase.Dispose(disposing)
        End Sub
    End Class

    Public MustInherit Class OdbcStandInTransaction(Of TConnection As DbConnection)
        Inherits DbTransaction

        Friend Inner As OdbcTransaction
        Private ReadOnly mConnection As TConnection

        Friend Sub New(connection As TConnection, inner As OdbcTransaction)
            mConnection = connection
            Me.Inner = inner
        End Sub

        Public Shadows ReadOnly Property Connection As TConnection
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

    ''' <summary>A command; named: the text binds @name parameters (SqlClient), else ? ones (OleDb).</summary>
    Public MustInherit Class OdbcStandInCommand(Of TConnection As OdbcStandInConnection(Of TTransaction), TTransaction As OdbcStandInTransaction(Of TConnection),
                                                   TParameters As DbParameterCollection, TParameter As {DbParameter, New})
        Inherits DbCommand

        Private ReadOnly mNamed As Boolean
        Private mText As String
        Private mConnection As TConnection
        Private mTransaction As TTransaction
        Private ReadOnly mParameters As TParameters
        Private mTimeout As Integer = 30
        Private mRunning As OdbcCommand

        Friend Sub New(named As Boolean, parameters As TParameters, cmdText As String, connection As TConnection, transaction As TTransaction)
            mNamed = named
            mParameters = parameters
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

        Public Shadows Property Connection As TConnection
            Get
                Return mConnection
            End Get
            Set(value As TConnection)
                mConnection = value
            End Set
        End Property

        Protected Overrides Property DbConnection As DbConnection
            Get
                Return mConnection
            End Get
            Set(value As DbConnection)
                mConnection = DirectCast(value, TConnection)
            End Set
        End Property

        Public Shadows Property Transaction As TTransaction
            Get
                Return mTransaction
            End Get
            Set(value As TTransaction)
                mTransaction = value
            End Set
        End Property

        Protected Overrides Property DbTransaction As DbTransaction
            Get
                Return mTransaction
            End Get
            Set(value As DbTransaction)
                mTransaction = DirectCast(value, TTransaction)
            End Set
        End Property

        Public Shadows ReadOnly Property Parameters As TParameters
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
            ' Both messages name ExecuteNonQuery even when ExecuteScalar or ExecuteReader called
            ' Build; the framework's commands name the method that was called.
            If mConnection Is Nothing Then Throw New InvalidOperationException("ExecuteNonQuery: Connection property has not been initialized.")
            If mConnection.State <> ConnectionState.Open Then Throw New InvalidOperationException("ExecuteNonQuery requires an open and available Connection. The connection's current state is closed.")
            mRunning = StandInSql.Prepare(mText, mNamed, mParameters, mConnection.Inner, If(mTransaction Is Nothing, Nothing, mTransaction.Inner), mTimeout, plan)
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
            ' The reader comes from the OdbcCommand, so it is an ODBC reader; a caller that casts
            ' it to OleDbDataReader or SqlDataReader gets an InvalidCastException here, unlike
            ' with the framework's commands.
            Return Build(plan).ExecuteReader(behavior)
        End Function

        Public Overrides Sub Cancel()
            If mRunning IsNot Nothing Then mRunning.Cancel()
        End Sub

        Public Overrides Sub Prepare()
        End Sub

        Protected Overrides Function CreateDbParameter() As DbParameter
            Return New TParameter()
        End Function
    End Class

    Public MustInherit Class OdbcStandInParameter
        Inherits DbParameter

        Private mName As String = ""
        Private mSourceColumn As String = ""

        ''' <summary>
        ''' DbType keeps String when Value is set, since nothing here reads the value's type; the
        ''' framework's parameters infer their type from the value they are given.
        ''' </summary>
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
    End Class

    Public MustInherit Class OdbcStandInParameterCollection(Of TParameter As {DbParameter, New})
        Inherits DbParameterCollection

        Private ReadOnly mItems As New List(Of TParameter)

        ''' <summary>
        ''' No checks: Nothing is stored as it is, and so is a parameter that is already in this
        ''' collection or another one; the framework's collections throw ArgumentNullException or
        ''' ArgumentException for these.
        ''' </summary>
        Public Overloads Function Add(value As TParameter) As TParameter
            mItems.Add(value)
            Return value
        End Function

        Public Function AddWithValue(parameterName As String, value As Object) As TParameter
            Dim p As New TParameter()
            p.ParameterName = parameterName
            p.Value = value
            Return Add(p)
        End Function

        Default Public Shadows Property Item(index As Integer) As TParameter
            Get
                Return mItems(index)
            End Get
            Set(value As TParameter)
                mItems(index) = value
            End Set
        End Property

        Default Public Shadows Property Item(name As String) As TParameter
            Get
                Dim i As Integer = IndexOf(name)
                If i < 0 Then Throw New IndexOutOfRangeException("An " & GetType(TParameter).Name & " with ParameterName '" & name & "' is not contained by this " & Me.GetType().Name & ".")
                Return mItems(i)
            End Get
            Set(value As TParameter)
                ' An unknown name gives IndexOf -1 and List throws ArgumentOutOfRangeException,
                ' here and in RemoveAt and SetParameter by name; the framework's collections throw
                ' IndexOutOfRangeException for a missing name.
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
            mItems.Add(DirectCast(value, TParameter))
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
            Return mItems.Contains(TryCast(value, TParameter))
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
            Return mItems.IndexOf(TryCast(value, TParameter))
        End Function

        Public Overrides Function IndexOf(parameterName As String) As Integer
            Return mItems.FindIndex(Function(p) SameName(p.ParameterName, parameterName))
        End Function

        ''' <summary>Whether a parameter's name is the one asked for; case is ignored.</summary>
        Protected Overridable Function SameName(name As String, asked As String) As Boolean
            Return String.Equals(name, asked, StringComparison.OrdinalIgnoreCase)
        End Function

        Public Overrides Sub Insert(index As Integer, value As Object)
            mItems.Insert(index, DirectCast(value, TParameter))
        End Sub

        Public Overrides Sub Remove(value As Object)
            mItems.Remove(DirectCast(value, TParameter))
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
            Return Item(parameterName)
        End Function

        Protected Overrides Sub SetParameter(index As Integer, value As DbParameter)
            mItems(index) = DirectCast(value, TParameter)
        End Sub

        Protected Overrides Sub SetParameter(parameterName As String, value As DbParameter)
            mItems(IndexOf(parameterName)) = DirectCast(value, TParameter)
        End Sub
    End Class

    Public MustInherit Class OdbcStandInDataAdapter(Of TCommand As DbCommand)
        Inherits DbDataAdapter

        Public Shadows Property SelectCommand As TCommand
            Get
                Return DirectCast(MyBase.SelectCommand, TCommand)
            End Get
            Set(value As TCommand)
                MyBase.SelectCommand = value
            End Set
        End Property

        Public Shadows Property InsertCommand As TCommand
            Get
                Return DirectCast(MyBase.InsertCommand, TCommand)
            End Get
            Set(value As TCommand)
                MyBase.InsertCommand = value
            End Set
        End Property

        Public Shadows Property UpdateCommand As TCommand
            Get
                Return DirectCast(MyBase.UpdateCommand, TCommand)
            End Get
            Set(value As TCommand)
                MyBase.UpdateCommand = value
            End Set
        End Property

        Public Shadows Property DeleteCommand As TCommand
            Get
                Return DirectCast(MyBase.DeleteCommand, TCommand)
            End Get
            Set(value As TCommand)
                MyBase.DeleteCommand = value
            End Set
        End Property
    End Class

End Namespace
