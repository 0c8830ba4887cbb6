' Database stand-in: System.Data.OleDb for Mono, which does not implement it. Source-level
' replacements of the classes the code uses (connection, command, parameters, data adapter with
' Update and the RowUpdating/RowUpdated events, transaction), compiled into LanriTra so that VB
' binds them ahead of System.Data.dll's. They inherit OdbcStandIn.vb's classes, which hand on to
' System.Data.Odbc and Debian's MariaDB ODBC driver (see StandInSql.vb). OleDbType stays System.Data.dll's.
Imports System.Data.Common
Imports System.Data.Odbc

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbConnection
        Inherits OdbcStandInConnection(Of OleDbTransaction)

        Public Sub New()
            MyBase.New("")
        End Sub

        Public Sub New(connectionString As String)
            MyBase.New(connectionString)
        End Sub

        Protected Overrides Function NewTransaction(inner As OdbcTransaction) As OleDbTransaction
            Return New OleDbTransaction(Me, inner)
        End Function

        Public Shadows Function CreateCommand() As OleDbCommand
            Return New OleDbCommand("", Me)
        End Function

        Protected Overrides Function CreateDbCommand() As DbCommand
            Return CreateCommand()
        End Function
    End Class

    Public NotInheritable Class OleDbTransaction
        Inherits OdbcStandInTransaction(Of OleDbConnection)

        Friend Sub New(connection As OleDbConnection, inner As OdbcTransaction)
            MyBase.New(connection, inner)
        End Sub
    End Class

    Public NotInheritable Class OleDbCommand
        Inherits OdbcStandInCommand(Of OleDbConnection, OleDbTransaction, OleDbParameterCollection, OleDbParameter)

        Public Sub New()
            Me.New("", Nothing, Nothing)
        End Sub

        Public Sub New(cmdText As String)
            Me.New(cmdText, Nothing, Nothing)
        End Sub

        Public Sub New(cmdText As String, connection As OleDbConnection)
            Me.New(cmdText, connection, Nothing)
        End Sub

        Public Sub New(cmdText As String, connection As OleDbConnection, transaction As OleDbTransaction)
            MyBase.New(False, New OleDbParameterCollection(), cmdText, connection, transaction)
        End Sub
    End Class

    Public NotInheritable Class OleDbParameter
        Inherits OdbcStandInParameter

        ''' <summary>
        ''' The OleDbType is held only in this field, so setting it leaves the inherited DbType as
        ''' it was, and setting DbType leaves it as it was. System.Data.OleDb's OleDbParameter keeps
        ''' the two in step. ResetDbType below resets only this field.
        ''' </summary>
        Private mType As OleDbType = OleDbType.VarWChar

        Public Sub New()
        End Sub

        Public Sub New(name As String, value As Object)
            ParameterName = name
            Me.Value = value
        End Sub

        Public Sub New(name As String, dataType As OleDbType, Optional size As Integer = 0, Optional sourceColumn As String = "")
            ParameterName = name
            mType = dataType
            Me.Size = size
            Me.SourceColumn = sourceColumn
        End Sub

        Public Property OleDbType As OleDbType
            Get
                Return mType
            End Get
            Set(value As OleDbType)
                mType = value
            End Set
        End Property

        Public Overrides Property Precision As Byte
        Public Overrides Property Scale As Byte

        Public Overrides Sub ResetDbType()
            mType = OleDbType.VarWChar
        End Sub

        Public Overrides Function ToString() As String
            Return ParameterName
        End Function
    End Class

    Public NotInheritable Class OleDbParameterCollection
        Inherits OdbcStandInParameterCollection(Of OleDbParameter)

        Friend Sub New()
        End Sub

        Public Overloads Function Add(name As String, dataType As OleDbType) As OleDbParameter
            Return Add(New OleDbParameter(name, dataType))
        End Function

        Public Overloads Function Add(name As String, dataType As OleDbType, size As Integer) As OleDbParameter
            Return Add(New OleDbParameter(name, dataType, size))
        End Function

        Public Overloads Function Add(name As String, dataType As OleDbType, size As Integer, sourceColumn As String) As OleDbParameter
            Return Add(New OleDbParameter(name, dataType, size, sourceColumn))
        End Function
    End Class

    Public NotInheritable Class OleDbRowUpdatingEventArgs
        Inherits RowUpdatingEventArgs

        Public Sub New(dataRow As DataRow, command As IDbCommand, statementType As StatementType, tableMapping As DataTableMapping)
            MyBase.New(dataRow, command, statementType, tableMapping)
        End Sub

        Public Shadows Property Command As OleDbCommand
            Get
                Return DirectCast(MyBase.Command, OleDbCommand)
            End Get
            Set(value As OleDbCommand)
                MyBase.Command = value
            End Set
        End Property
    End Class

    Public NotInheritable Class OleDbRowUpdatedEventArgs
        Inherits RowUpdatedEventArgs

        Public Sub New(dataRow As DataRow, command As IDbCommand, statementType As StatementType, tableMapping As DataTableMapping)
            MyBase.New(dataRow, command, statementType, tableMapping)
        End Sub

        Public Shadows ReadOnly Property Command As OleDbCommand
            Get
                Return DirectCast(MyBase.Command, OleDbCommand)
            End Get
        End Property
    End Class

    Public Delegate Sub OleDbRowUpdatingEventHandler(sender As Object, e As OleDbRowUpdatingEventArgs)
    Public Delegate Sub OleDbRowUpdatedEventHandler(sender As Object, e As OleDbRowUpdatedEventArgs)

    Public NotInheritable Class OleDbDataAdapter
        Inherits OdbcStandInDataAdapter(Of OleDbCommand)

        Public Event RowUpdating As OleDbRowUpdatingEventHandler
        Public Event RowUpdated As OleDbRowUpdatedEventHandler

        Public Sub New()
        End Sub

        Public Sub New(selectCommand As OleDbCommand)
            Me.SelectCommand = selectCommand
        End Sub

        Public Sub New(selectCommandText As String, selectConnection As OleDbConnection)
            Me.SelectCommand = New OleDbCommand(selectCommandText, selectConnection)
        End Sub

        Public Sub New(selectCommandText As String, selectConnectionString As String)
            Me.SelectCommand = New OleDbCommand(selectCommandText, New OleDbConnection(selectConnectionString))
        End Sub

        ''' <summary>
        ''' Rows are sent one at a time through StandInSql.UpdateRows, which never reads
        ''' ContinueUpdateOnError. DbDataAdapter uses that property to note an error on the row and
        ''' go on; here an error from an event or from the zero-row check always throws.
        ''' </summary>
        Protected Overrides Function Update(dataRows() As DataRow, tableMapping As DataTableMapping) As Integer
            Return StandInSql.UpdateRows(dataRows, tableMapping,
                Function(kind As StatementType) As DbCommand
                    Select Case kind
                        Case StatementType.Insert : Return InsertCommand
                        Case StatementType.Update : Return UpdateCommand
                        Case Else : Return DeleteCommand
                    End Select
                End Function,
                Function(row As DataRow, cmd As DbCommand, kind As StatementType, map As DataTableMapping) As RowUpdatingEventArgs
                    Dim e As New OleDbRowUpdatingEventArgs(row, cmd, kind, map)
                    RaiseEvent RowUpdating(Me, e)
                    Return e
                End Function,
                Function(row As DataRow, cmd As DbCommand, kind As StatementType, map As DataTableMapping, n As Integer) As RowUpdatedEventArgs
                    Dim e As New OleDbRowUpdatedEventArgs(row, cmd, kind, map)
                    RaiseEvent RowUpdated(Me, e)
                    Return e
                End Function,
                AcceptChangesDuringUpdate)
        End Function
    End Class

End Namespace
