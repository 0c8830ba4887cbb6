Imports System.Data.OleDb

Partial Public Class frmSalesInvNewInvoice
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    ''' <summary>
    ''' One connection is created with the form. Each adapter below is paired with the DataTable
    ''' declared after it, and WithEvents lets this class handle the adapters' events.
    ''' </summary>
    Private mCnn As New OleDbConnection
    Private WithEvents mdaHeader As New OleDbDataAdapter
    Private mdtHeader As New DataTable
    Private WithEvents mdaDetails As New OleDbDataAdapter
    Private mdtDetails As New DataTable

    ''' <summary>
    ''' The postings are held in three adapter and table pairs: header, lines and totals.
    ''' </summary>
    Private WithEvents mdaPostingsHeader As New OleDbDataAdapter
    Private mdtPostingsHeader As New DataTable
    Private WithEvents mdaPostingsLines As New OleDbDataAdapter
    Private mdtPostingsLines As New DataTable
    Private WithEvents mdaPostingsTotals As New OleDbDataAdapter
    Private mdtPostingsTotals As New DataTable

    ''' <summary>
    ''' The RV set has only header and lines pairs, with no totals table beside them.
    ''' </summary>
    Private WithEvents mdaPostingsHeaderRV As New OleDbDataAdapter
    Private mdtPostingsHeaderRV As New DataTable
    Private WithEvents mdaPostingsLinesRV As New OleDbDataAdapter
    Private mdtPostingsLinesRV As New DataTable

    'VAT code of the voucher where product on order line is invalid

    Private mblnGrossValues As Boolean = False

    Private mblnVoucherGroupIsCReditNote As Boolean = False
    'set depending on whether invoice value is negative or positive

    Private mblnFormOpen As Boolean = False
    'Used to determine whether form is open before being reopened.

    'Details of current customer account

    'Narratives for current company

    Private mblnFormLoaded As Boolean = False
    'Set when form load event has been run

    Private mblnFormClosing As Boolean = False
    'Set when form is closing

    Private mblnGridRefreshing As Boolean = False
    'Used to prevent much screen updating during grid refresh

    'used to determine whether the relevant table has been loaded
    Private mblnHeaderInitialised As Boolean = False
    ''' <summary>
    ''' These flags all start False, so every table counts as not loaded until code sets its flag.
    ''' </summary>
    Private mblnDetailsInitialised As Boolean = False
    Private mblnPostingsInitialised As Boolean = False
    Private mblnPostingsRVInitialised As Boolean = False

    Friend CalcVAT As New clsCalcVAT

    ''' <summary>
    ''' Net, VAT and gross start at zero rather than Nothing because adding to a Nothing Nullable(Of
    ''' Decimal) gives Nothing. For example, Nothing + 10 stays Nothing, while 0 + 10 gives 10.
    ''' mdecTotalHome starts with no value, so readers must handle that case.
    ''' </summary>
    Private mdecInvoiceNet As Nullable(Of Decimal) = 0
    Private mdecInvoiceVAT As Nullable(Of Decimal) = 0
    Private mdecInvoiceGross As Nullable(Of Decimal) = 0

    Private mstrPreviousBookText As String = ""
    Private mstrZENVIVIAMenuNumber As String = ""

    Private mstrFinishButtonText As String = ""
    Private mstrNextButtonText As String = ""

    ''' <summary>
    ''' InitializeComponent runs first so the designer-built controls exist before anything touches
    ''' them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes the base Form disposal run even if disposing the components container
        ' throws. The container is disposed only when disposing is True, meaning an explicit
        ' Dispose call rather than finalisation.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
