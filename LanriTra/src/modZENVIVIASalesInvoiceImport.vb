Partial Module modFMASalesInvoiceImport
	''' <summary>
	''' Stays Nothing until a view is assigned, so customer lookups through it depend on that
	''' assignment happening first.
	''' </summary>
	Private mdvCustomerData As DataView

	Private Const FMAIFNullFieldValue As Integer = -1

	'main data storage row for company INV control
	Private mdrCompanyInvControl As DataRow

	''' <summary>
	''' Created when the module is first used, with no connection string, so it must be given one
	''' and opened before any command below can run.
	''' </summary>
	Private mCnn As New OleDb.OleDbConnection

	''' <summary>
	''' Stays Nothing until a transaction is begun; while one is pending, ADO.NET requires each
	''' command on the connection to carry it in its Transaction property.
	''' </summary>
	Private mdbTrans As OleDb.OleDbTransaction

	Private mSQLSelectCmdHeader As OleDb.OleDbCommand
	Private mSQLInsertCmdHeader As OleDb.OleDbCommand

	''' <summary>
	''' WithEvents lets Handles clauses in this module react to this adapter's events; the adapter
	''' exists from the start, but its commands and table stay Nothing until assigned.
	''' </summary>
	Private WithEvents mdaHeader As New OleDb.OleDbDataAdapter
	Private mdtHeader As DataTable

	Private mSQLSelectCmdDetails As OleDb.OleDbCommand
	Private mSQLInsertCmdDetails As OleDb.OleDbCommand

	Private WithEvents mdaDetails As New OleDb.OleDbDataAdapter
	Private mdtDetails As DataTable


	Private mSQLSelectCmdPostingsHeader As OleDb.OleDbCommand
	Private mSQLInsertCmdPostingsHeader As OleDb.OleDbCommand

	Private WithEvents mdaPostingsHeader As New OleDb.OleDbDataAdapter
	Private mdtPostingsHeader As DataTable

	Private mSQLSelectCmdPostingsLines As OleDb.OleDbCommand
	Private mSQLInsertCmdPostingsLines As OleDb.OleDbCommand

	Private WithEvents mdaPostingsLines As New OleDb.OleDbDataAdapter
	Private mdtPostingsLines As DataTable

	Private mSQLSelectCmdPostingsTotals As OleDb.OleDbCommand
	Private mSQLInsertCmdPostingsTotals As OleDb.OleDbCommand

	Private WithEvents mdaPostingsTotals As New OleDb.OleDbDataAdapter
	Private mdtPostingsTotals As DataTable

	Private mSQLSelectCmdPostingsHeaderRV As OleDb.OleDbCommand
	Private mSQLInsertCmdPostingsHeaderRV As OleDb.OleDbCommand

	Private WithEvents mdaPostingsHeaderRV As New OleDb.OleDbDataAdapter
	Private mdtPostingsHeaderRV As DataTable

	Private mSQLSelectCmdPostingsLinesRV As OleDb.OleDbCommand
	Private mSQLInsertCmdPostingsLinesRV As OleDb.OleDbCommand

	Private WithEvents mdaPostingsLinesRV As New OleDb.OleDbDataAdapter
	Private mdtPostingsLinesRV As DataTable

End Module
