<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ucSalesInvoiceIFCorrections
    Inherits System.Windows.Forms.UserControl

    '__________________________
    '>Constructor
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base class still releases its window handle and
        ' resources even if disposing the designer components throws.
        Try
            ' Components are released only on an explicit Dispose call, where disposing is True,
            ' and not from the finalizer; components stays Nothing when the designer added no
            ' non-visual components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers bind to these controls through Handles clauses; each field is
    ''' Nothing until InitializeComponent creates it in the constructor.
    ''' </summary>
    Friend WithEvents UcTJContlsFormHeader As TJUI1.ucTJContlsFormHeader
    Friend WithEvents c1fgInvoices As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents c1fgLines As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents c1fgPostings As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lblLines As System.Windows.Forms.Label
    Friend WithEvents lblPostings As System.Windows.Forms.Label
    Friend WithEvents btnReSubmit As System.Windows.Forms.Button
    Friend WithEvents lblInvoices As System.Windows.Forms.Label
    Friend WithEvents tjlnInvoiceGrid As TJUI1.ucTJContlsLine
    Friend WithEvents tjlnLinesGrid As TJUI1.ucTJContlsLine
    Friend WithEvents tjlnPostingsGrid As TJUI1.ucTJContlsLine
    Friend WithEvents tjlnPostingsGridVert As TJUI1.ucTJContlsLine
    Friend WithEvents UcTJContlsLine1 As TJUI1.ucTJContlsLine
    Friend WithEvents pnlDeferredRevenue As System.Windows.Forms.Panel
    Friend WithEvents fgDeferredRevenue As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lblDeferredRevenue As System.Windows.Forms.Label
    Friend WithEvents tjlnDeferredRevenueVert As TJUI1.ucTJContlsLine
    Friend WithEvents UcTJContlsLine2 As TJUI1.ucTJContlsLine

    '__________________________
    Private mblnInvoicesLoaded As Boolean
    Private mblnPostingsLoaded As Boolean
    Private mblnPreventAmountEdit As Boolean
    ''' <summary>
    ''' Starts as True, so any code that reads it before something clears it sees True.
    ''' </summary>
    Private mblnImportAllInvoices As Boolean = True
    ''' <summary>
    ''' Declared as Object and set to Nothing rather than False, so it holds neither True nor False
    ''' until a value is assigned.
    ''' </summary>
    Private mblnPostingsTableHasDeferredRVCol As Object = Nothing
    Private mstrTranslateStatusCodes As String

    Public Event CloseWindow As CloseWindowEventHandler

End Class
