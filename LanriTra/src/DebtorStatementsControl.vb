''' <summary>
''' The typed DataSet of the statement-controls screens (ucDbtrStmtParameters, ucDbtrStmtProdDocs):
''' one table, STMT_CONTROL, holding a company's row of EUROBS.STMT_CONTROL, which the screens bind
''' by column name. STMT_CONTROLTableAdapter fills it for a company and writes the edited row back.
''' The columns are those of the table, in its order (the INSERT in ucDbtrStmtParameters gives
''' VALUES without a column list); the flags are NUMBER 0/1, bound to check boxes.
''' </summary>
<System.ComponentModel.DesignerCategory("code")> _
Partial Public Class DebtorStatementsControl
    Inherits Global.System.Data.DataSet

    Private tableSTMT_CONTROL As STMT_CONTROLDataTable

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "DebtorStatementsControl"
        tableSTMT_CONTROL = New STMT_CONTROLDataTable()
        Me.Tables.Add(tableSTMT_CONTROL)
    End Sub

    Public ReadOnly Property STMT_CONTROL() As STMT_CONTROLDataTable
        Get
            Return tableSTMT_CONTROL
        End Get
    End Property

    ''' <summary>
    ''' EUROBS.STMT_CONTROL: one row per company.
    ''' </summary>
    Partial Public Class STMT_CONTROLDataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New("STMT_CONTROL")
            For Each strName As String In ColumnNames
                If Array.IndexOf(TextColumnNames, strName) >= 0 Then
                    Me.Columns.Add(strName, GetType(String))
                ElseIf strName = "UPDATED_EPOCH" Then
                    Me.Columns.Add(strName, GetType(Date))
                Else
                    Me.Columns.Add(strName, GetType(Decimal))
                End If
            Next
            Me.PrimaryKey = New Global.System.Data.DataColumn() {Me.Columns("COMPANY")}
        End Sub

        ''' <summary>
        ''' The table's columns in their order.
        ''' </summary>
        Friend Shared ReadOnly ColumnNames() As String = {"COMPANY", "BOOK_DATES", "OVERDUE_MARKER",
            "PRINT_LETTERHEADS", "INCLUDE_PRINTED_ON_DATE", "PRINT_ODUE_SMRY", "INCLUDE_AS_AT_DATE",
            "HEADER_TEXT", "PRINT_ODUE_SMRY_HOME_CURR",
            "ACCOUNTS_FROM_1", "ACCOUNTS_TO_1", "ACCOUNTS_FROM_2", "ACCOUNTS_TO_2",
            "ACCOUNTS_FROM_3", "ACCOUNTS_TO_3", "ACCOUNTS_FROM_4", "ACCOUNTS_TO_4",
            "ALLOW_ACCOUNT_BALANCE", "ACCOUNT_BALANCE", "CREDIT_TYPE", "ALLOW_AUTO_EMAIL",
            "EMAIL_SUBJECT", "EMAIL_MESSAGE", "UPDATED_BY", "UPDATED_EPOCH"}

        ''' <summary>
        ''' The text columns; UPDATED_EPOCH is a date and the others are numbers.
        ''' </summary>
        Friend Shared ReadOnly TextColumnNames() As String = {"COMPANY", "OVERDUE_MARKER", "HEADER_TEXT",
            "ACCOUNTS_FROM_1", "ACCOUNTS_TO_1", "ACCOUNTS_FROM_2", "ACCOUNTS_TO_2",
            "ACCOUNTS_FROM_3", "ACCOUNTS_TO_3", "ACCOUNTS_FROM_4", "ACCOUNTS_TO_4",
            "CREDIT_TYPE", "EMAIL_SUBJECT", "EMAIL_MESSAGE", "UPDATED_BY"}

        ''' <summary>
        ''' A row given back the values it already holds is unchanged: under Mono a closing form
        ''' validates its controls and every binding writes its value into the row again.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            If e.Action = Global.System.Data.DataRowAction.Change AndAlso e.Row.RowState = Global.System.Data.DataRowState.Modified AndAlso
               Me.Columns.Cast(Of Global.System.Data.DataColumn)().All(Function(c) Equals(e.Row(c, Global.System.Data.DataRowVersion.Original), e.Row(c))) Then
                e.Row.AcceptChanges()
            End If
            MyBase.OnRowChanged(e)
        End Sub
    End Class

End Class

Namespace DebtorStatementsControlTableAdapters

    ''' <summary>
    ''' Reads a company's STMT_CONTROL row and writes it back: every column but COMPANY is updated,
    ''' UPDATED_EPOCH with the server's SYSDATE (the screen swaps it for GETDATE() on SQL Server).
    ''' </summary>
    <System.ComponentModel.DesignerCategory("code")> _
    Partial Public Class STMT_CONTROLTableAdapter
        Inherits Global.System.ComponentModel.Component

        Private WithEvents _adapter As Global.System.Data.OleDb.OleDbDataAdapter
        Private _connection As Global.System.Data.OleDb.OleDbConnection
        Private _clearBeforeFill As Boolean

        Public Sub New()
            MyBase.New()
            Me.ClearBeforeFill = True
        End Sub

        Protected Friend ReadOnly Property Adapter() As Global.System.Data.OleDb.OleDbDataAdapter
            Get
                If (Me._adapter Is Nothing) Then
                    Me.InitAdapter()
                End If
                Return Me._adapter
            End Get
        End Property

        Friend Property Connection() As Global.System.Data.OleDb.OleDbConnection
            Get
                If (Me._connection Is Nothing) Then
                    Me._connection = New Global.System.Data.OleDb.OleDbConnection()
                End If
                Return Me._connection
            End Get
            Set(ByVal value As Global.System.Data.OleDb.OleDbConnection)
                Me._connection = value
                If (Me._adapter IsNot Nothing) Then
                    Me._adapter.SelectCommand.Connection = value
                    Me._adapter.UpdateCommand.Connection = value
                End If
            End Set
        End Property

        Public Property ClearBeforeFill() As Boolean
            Get
                Return Me._clearBeforeFill
            End Get
            Set(ByVal value As Boolean)
                Me._clearBeforeFill = value
            End Set
        End Property

        Private Sub InitAdapter()
            Dim strColumns() As String = DebtorStatementsControl.STMT_CONTROLDataTable.ColumnNames
            Dim strSet As New List(Of String)

            Me._adapter = New Global.System.Data.OleDb.OleDbDataAdapter()
            Me._adapter.SelectCommand = New Global.System.Data.OleDb.OleDbCommand(
                "SELECT " & String.Join(", ", strColumns) & " FROM EUROBS.STMT_CONTROL WHERE COMPANY = ?", Me.Connection)
            Me._adapter.SelectCommand.Parameters.Add("COMPANY", Global.System.Data.OleDb.OleDbType.Char, 3, "COMPANY")

            Me._adapter.UpdateCommand = New Global.System.Data.OleDb.OleDbCommand("", Me.Connection)
            For Each strName As String In strColumns
                Select Case strName
                    Case "COMPANY"
                    Case "UPDATED_EPOCH"
                        strSet.Add(strName & " = SYSDATE")
                    Case Else
                        strSet.Add(strName & " = ?")
                        Me._adapter.UpdateCommand.Parameters.Add(strName,
                            If(Array.IndexOf(DebtorStatementsControl.STMT_CONTROLDataTable.TextColumnNames, strName) >= 0,
                               Global.System.Data.OleDb.OleDbType.VarChar, Global.System.Data.OleDb.OleDbType.Numeric), 0, strName)
                End Select
            Next
            Me._adapter.UpdateCommand.CommandText = "UPDATE EUROBS.STMT_CONTROL SET " & String.Join(", ", strSet) & " WHERE COMPANY = ?"
            With Me._adapter.UpdateCommand.Parameters.Add("Original_COMPANY", Global.System.Data.OleDb.OleDbType.Char, 3, "COMPANY")
                .SourceVersion = Global.System.Data.DataRowVersion.Original
            End With
        End Sub

        Public Overridable Function Fill(ByVal dataTable As DebtorStatementsControl.STMT_CONTROLDataTable, ByVal COMPANY As String) As Integer
            Me.Adapter.SelectCommand.Parameters(0).Value = If(COMPANY, CObj(Global.System.DBNull.Value))
            If Me.ClearBeforeFill Then
                dataTable.Clear()
            End If
            Return Me.Adapter.Fill(dataTable)
        End Function

        Public Overridable Function Update(ByVal dataTable As DebtorStatementsControl.STMT_CONTROLDataTable) As Integer
            Return Me.Adapter.Update(dataTable)
        End Function

    End Class

End Namespace
