' Database stand-in: System.Data.SqlClient for the paths written for SQL Server (the SINVIF
' import and corrections, the ZUGFeRD invoice data, modDatabase's SqlCommand overloads).
' Source-level replacements of the classes the code uses, compiled into LanriTra ahead of
' System.Data.dll's; through OdbcStandIn.vb's classes, which they inherit, they run the commands
' on the MariaDB stand-in through System.Data.Odbc, with @name parameters bound in order and the
' T-SQL rewritten where MariaDB cannot parse it (StandInSql.vb).
Imports System.Data.Common
Imports System.Data.Odbc
Imports System.Data.OleDb

Namespace Global.System.Data.SqlClient

    Public NotInheritable Class SqlConnection
        Inherits OdbcStandInConnection(Of SqlTransaction)

        Public Sub New()
            MyBase.New("")
        End Sub

        Public Sub New(connectionString As String)
            MyBase.New(connectionString)
        End Sub

        Protected Overrides Function NewTransaction(inner As OdbcTransaction) As SqlTransaction
            Return New SqlTransaction(Me, inner)
        End Function

        Protected Overrides Function CreateDbCommand() As DbCommand
            Return New SqlCommand("", Me)
        End Function
    End Class

    Public NotInheritable Class SqlTransaction
        Inherits OdbcStandInTransaction(Of SqlConnection)

        Friend Sub New(connection As SqlConnection, inner As OdbcTransaction)
            MyBase.New(connection, inner)
        End Sub
    End Class

    Public NotInheritable Class SqlCommand
        Inherits OdbcStandInCommand(Of SqlConnection, SqlTransaction, SqlParameterCollection, SqlParameter)

        Public Sub New()
            Me.New("", Nothing, Nothing)
        End Sub

        Public Sub New(cmdText As String)
            Me.New(cmdText, Nothing, Nothing)
        End Sub

        Public Sub New(cmdText As String, connection As SqlConnection)
            Me.New(cmdText, connection, Nothing)
        End Sub

        Public Sub New(cmdText As String, connection As SqlConnection, transaction As SqlTransaction)
            MyBase.New(True, New SqlParameterCollection(), cmdText, connection, transaction)
        End Sub
    End Class

    Public NotInheritable Class SqlParameter
        Inherits OdbcStandInParameter

        Public Sub New()
        End Sub

        Public Sub New(name As String, value As Object)
            ParameterName = name
            Me.Value = value
        End Sub

        Public Overrides Sub ResetDbType()
            DbType = DbType.String
        End Sub
    End Class

    ''' <summary>Parameters found by name with or without the leading @.</summary>
    Public NotInheritable Class SqlParameterCollection
        Inherits OdbcStandInParameterCollection(Of SqlParameter)

        Friend Sub New()
        End Sub

        Protected Overrides Function SameName(name As String, asked As String) As Boolean
            Return MyBase.SameName(name.TrimStart("@"c), asked.TrimStart("@"c))
        End Function
    End Class

    Public NotInheritable Class SqlDataAdapter
        Inherits OdbcStandInDataAdapter(Of SqlCommand)

        Public Sub New()
        End Sub

        Public Sub New(selectCommand As SqlCommand)
            Me.SelectCommand = selectCommand
        End Sub
    End Class

End Namespace
