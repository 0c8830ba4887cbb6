Option Explicit On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSalesInvControls
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base class Dispose still runs even if releasing the
        ' component container throws.
        Try
            ' When disposing is False the call comes from the finalizer, so managed components are
            ' not touched then. The Nothing check covers the case where no container was ever
            ' created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This releases the window handle and child controls, whatever happened in the Try
            ' block above.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents tjlblVATInlandMulti As ucTJLabel
    Friend WithEvents tjcboVATInlandMulti As ucTJCombo
    Friend WithEvents tjlblVATInlandDefault As ucTJLabel
    Friend WithEvents tjcboVATInlandDefault As ucTJCombo
    Friend WithEvents tjtxtPayTermsLit As ucTJTextBox
    Friend WithEvents tjtxtEmailSubjectReprint As ucTJTextBox
    Friend WithEvents tjtxtEmailSubjectNew As ucTJTextBox
    Friend WithEvents tjtxtEmailMessageNew As ucTJTextBox
    Friend WithEvents tjtxtEmailMessageReprint As ucTJTextBox
    Friend WithEvents btnClose As Button
    Friend WithEvents stsInfo As StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel2 As ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel3 As ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel4 As ToolStripStatusLabel
    ''' <summary>
    ''' The checkbox is held in a field like the others, so its Checked state can be read or set by
    ''' name from the form's code.
    ''' </summary>
    Friend WithEvents chkZUGFeRDElectronicInvoices As CheckBox

    ''' <summary>
    ''' The connection object is created as soon as the form instance is constructed, before
    ''' InitializeComponent runs. All OleDb commands in this form can share this one connection.
    ''' </summary>
    Private mCnn As New OleDb.OleDbConnection
    ''' <summary>
    ''' An OleDbTransaction belongs to the connection that began it. Any command meant to run inside
    ''' it must have its Transaction property set to this object, or OleDb raises an error while the
    ''' transaction is pending.
    ''' </summary>
    Private mdbTrans As OleDb.OleDbTransaction

    '=============================================================================
    'Private variables for DataAdapter for General tab
    '=============================================================================
    Private mSQLSelectCmdGeneral As OleDb.OleDbCommand
    ''' <summary>
    ''' The general tab has select, update and insert commands but no delete command. If
    ''' DataAdapter.Update meets a row marked Deleted in that table and no DeleteCommand is set, it
    ''' raises an exception.
    ''' </summary>
    Private mSQLUpdateCmdGeneral As OleDb.OleDbCommand
    Private mSQLInsertCmdGeneral As OleDb.OleDbCommand
    ''' <summary>
    ''' WithEvents exposes the adapter's RowUpdating and RowUpdated events to handlers. Those events
    ''' fire once for each changed row during Update.
    ''' </summary>
    Private WithEvents mdaGeneral As New OleDb.OleDbDataAdapter

    '=============================================================================
    'Private variables for DataTable for General tab
    '=============================================================================
    Private mdtGeneral As New DataTable

    '=============================================================================
    'Private variables for DataAdapter for Revenue Vault tab
    '=============================================================================
    Private mSQLSelectCmdRVRules As OleDb.OleDbCommand
    ''' <summary>
    ''' The rule grid's adapter, unlike the general one, also carries a delete command. This lets
    ''' Update write inserted, modified and deleted rows of the rules table in a single call.
    ''' </summary>
    Private mSQLUpdateCmdRVRules As OleDb.OleDbCommand
    Private mSQLInsertCmdRVRules As OleDb.OleDbCommand
    Private mSQLDeleteCmdRVRules As OleDb.OleDbCommand
    ''' <summary>
    ''' During Update, each row's RowState decides which of the four commands above the adapter
    ''' runs: Added uses insert, Modified uses update, Deleted uses delete.
    ''' </summary>
    Private WithEvents mdaRVRules As New OleDb.OleDbDataAdapter

    '=============================================================================
    'Private variables for DataTable for Revenue Vault tab
    '=============================================================================
    Private mdtRVRules As New DataTable

    '=============================================================================
    'Variables for current selected defaults record
    '=============================================================================
    Private mdrRVRules As DataRow

    ''' <summary>
    ''' The flag starts False when the form is constructed and keeps its value between calls for the
    ''' life of the form instance.
    ''' </summary>
    Private mblnAddNewRVRule As Boolean = False

    '=============================================================================
    'Constants and variables for data refresh
    '=============================================================================
    Private mblnDataRefreshing As Boolean = False

    ''' <summary>
    ''' Holding the property name in one constant gives every use the same spelling. Any code that
    ''' looks the property up by this string depends on it matching exactly.
    ''' </summary>
    Private Const strtjtxtBindingProperty As String = "DataBinding"

    ''' <summary>
    ''' The empty-string default means the field is never Nothing, so string comparisons and
    ''' concatenations on it need no null check.
    ''' </summary>
    Private mstrFMAMenuNumber As String = ""

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' InitializeComponent must run before any control field is used, because until then every
    ''' WithEvents control field above is Nothing.
    ''' </summary>
    Public Sub New()
        ' The base Form is constructed first, so the form object exists before the designer code
        ' adds controls to it.
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region
End Class
