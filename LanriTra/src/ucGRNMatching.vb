Option Strict On

Imports CT_CRM
Imports CT_Data_Gateway
Imports System.Data.OleDb
Imports CT_CRM.CT_CRM
Imports CT_SOP_Data_Gateway.CT_SOP_Data_Gateway
Imports System.Math
Imports CT_Taskman
Imports System.Data.SqlClient
Imports GrapeCity.ActiveReports
Imports System

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucGRNMatching
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base control's cleanup still runs even if disposing the
        ' designer's component container throws.
        Try
            ' The container is released only when Dispose is called with disposing True. On the
            ' finalizer path disposing is False, and other managed objects must not be touched.
            ' The Nothing test covers a designer that added no non-visual components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This is always reached, so the base UserControl releases its handle and child
            ' controls whatever happened above.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Boolean fields start as False until code sets them.
    ''' </summary>
    Private mblnLoaded As Boolean
    Private blnDetailsGridInitialised As Boolean

    Private mmmMode As MatchingMode
    Private mstrSupplierAccount As String
    Private mstrVoucherGroup As String
    Private mstrVoucherNumber As String
    ''' <summary>
    ''' DateTime fields hold DateTime.MinValue until assigned. An unset date can only be told apart
    ''' by comparing it with that value.
    ''' </summary>
    Private mdatVoucherDate As DateTime
    Private mdatBookDate As DateTime
    Private mstrCurrencyCode As String
    ''' <summary>
    ''' Decimal amounts start at zero. Decimal arithmetic throws OverflowException rather than
    ''' wrapping when a result leaves its range.
    ''' </summary>
    Private mdecInvoiceGross As Decimal
    Private mdecInvoiceNet As Decimal
    Private mstrReference As String
    Private mstrText As String
    ''' <summary>
    ''' Integer fields start at zero until assigned.
    ''' </summary>
    Private mintPONumberLength As Integer
    Private mstrPONumber As String
    Private mstrZENVIVIACompany As String

    ''' <summary>
    ''' Setting Sort or RowFilter on a DataView only changes which rows the view exposes and in what
    ''' order. The rows of the underlying DataTable are left untouched.
    ''' </summary>
    Private mdvT58 As DataView

    Private mstrDefaultNumberFormat As String
    Private mstrDefaultIntegerFormat As String

    Private mintZENVIVIAResponseTime As Integer

    Private mblnDetailRefreshing As Boolean

    ''' <summary>
    ''' This is a second DataView and follows the same rule: filtering it never alters the table it
    ''' reads from.
    ''' </summary>
    Private mdvTaxCodes As DataView

    Private mintStartUpdate As Integer

    ''' <summary>
    ''' RaiseEvent for this event does nothing when no handler is subscribed, so the hosting form is
    ''' not required to handle it.
    ''' </summary>
    Public Event FinishClose As FinishCloseEventHandler

End Class
