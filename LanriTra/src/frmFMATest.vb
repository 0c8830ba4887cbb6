Option Strict Off
Option Explicit On

Imports TJPDFViewer

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmFMATest
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents rbtnADVEXPTNominals As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnADVEXPTSubledger As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnADVEXPTAll As System.Windows.Forms.RadioButton
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents rbtnErrorTest As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' The rbtnFixedAssets buttons are declared with 3 and 4 after 1 and 2 but apart from them.
    ''' Only the container each button is added to decides which ones are mutually exclusive.
    ''' </summary>
    Friend WithEvents grpFMAFixedAssets As System.Windows.Forms.GroupBox
    Friend WithEvents btnFixedAssets As System.Windows.Forms.Button
    Friend WithEvents rbtnFixedAssets_1 As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnFixedAssets_2 As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnFMAMoveInvoice As System.Windows.Forms.RadioButton
    Friend WithEvents btnFMAUsers As System.Windows.Forms.Button
    Friend WithEvents btnTestTJControls As System.Windows.Forms.Button
    Friend WithEvents rbtnFixedAssets_3 As System.Windows.Forms.RadioButton
    Friend WithEvents gbFMASalesInvoicing As System.Windows.Forms.GroupBox
    Friend WithEvents rbtnInvDeferredRevenueMaintenance As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnInvDeferredRevenueEnquiry As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnInvControls As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnInvNarratives As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnInvoiceEnquiry As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnNewInvoice As System.Windows.Forms.RadioButton
    Friend WithEvents btnFMASalesInv As System.Windows.Forms.Button
    Friend WithEvents rbtnFixedAssets_4 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' This field and tjtxtReadOnly use custom control types rather than System.Windows.Forms ones.
    ''' Their events and properties are whatever those types define.
    ''' </summary>
    Friend WithEvents tjcboTest As ucTJCombo
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents grpAccountEnquiries As System.Windows.Forms.GroupBox
    Friend WithEvents rbtnACodeHistory As System.Windows.Forms.RadioButton
    Friend WithEvents btnAccountEnquiries As System.Windows.Forms.Button
    Friend WithEvents grpFMATheme As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents grpFMAMasterData As System.Windows.Forms.GroupBox
    Friend WithEvents rbtn_MasterData_1 As System.Windows.Forms.RadioButton
    Friend WithEvents rbtn_MasterData_2 As System.Windows.Forms.RadioButton
    Friend WithEvents btnAccountMaster As System.Windows.Forms.Button
    ''' <summary>
    ''' The rbtn_MasterData numbers run out of order, from 1 and 2 through 12, 11, 16 and down to
    ''' 17. Code that maps numbers to buttons cannot rely on declaration order.
    ''' </summary>
    Friend WithEvents rbtn_MasterData_12 As System.Windows.Forms.RadioButton
    Friend WithEvents rbtn_MasterData_11 As System.Windows.Forms.RadioButton
    Friend WithEvents rbtn_MasterData_16 As System.Windows.Forms.RadioButton
    Friend WithEvents rbtn_MasterData_15 As System.Windows.Forms.RadioButton
    Friend WithEvents rbtn_MasterData_14 As System.Windows.Forms.RadioButton
    Friend WithEvents rbtn_MasterData_13 As System.Windows.Forms.RadioButton
    Friend WithEvents rbtn_MasterData_10 As System.Windows.Forms.RadioButton
    Friend WithEvents rbtn_MasterData_4 As System.Windows.Forms.RadioButton
    Friend WithEvents rbtn_MasterData_3 As System.Windows.Forms.RadioButton
    Friend WithEvents rbtn_MasterData_6 As System.Windows.Forms.RadioButton
    Friend WithEvents rbtn_MasterData_5 As System.Windows.Forms.RadioButton
    Friend WithEvents rbtn_MasterData_8 As System.Windows.Forms.RadioButton
    Friend WithEvents rbtn_MasterData_7 As System.Windows.Forms.RadioButton
    Friend WithEvents rbtn_MasterData_17 As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnAccNotes As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnGetApprovalStatus As System.Windows.Forms.RadioButton
    Friend WithEvents btnImportInvoices As System.Windows.Forms.Button
    Friend WithEvents btnAutoClose As System.Windows.Forms.Button
    ''' <summary>
    ''' Timer2 is independent of Timer1. Each has its own Interval and Enabled state, and stopping
    ''' one leaves the other running.
    ''' </summary>
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents btnGRENQ As System.Windows.Forms.Button
    Friend WithEvents btnFENNOFEN As System.Windows.Forms.Button
    Friend WithEvents tjtxtReadOnly As ucTJTextBox
    Friend WithEvents btnFMAServer As System.Windows.Forms.Button
    Friend WithEvents grpHistEnq As System.Windows.Forms.GroupBox
    Friend WithEvents btnHISTENQ As System.Windows.Forms.Button
    ''' <summary>
    ''' The rbtnHistEnq buttons are declared from 8 down to 1. As with the other numbered sets, the
    ''' suffix carries no ordering the runtime uses.
    ''' </summary>
    Friend WithEvents rbtnHistEnq_8 As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnHistEnq_7 As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnHistEnq_6 As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnHistEnq_5 As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnHistEnq_4 As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnHistEnq_3 As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnHistEnq_2 As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnHistEnq_1 As System.Windows.Forms.RadioButton
    Friend WithEvents rbtSpreadsheetImport As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnWebUp As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnWebDown As System.Windows.Forms.RadioButton
    Friend WithEvents btnCURRIMP As System.Windows.Forms.Button
    Friend WithEvents btnFMADS As System.Windows.Forms.Button
    Friend WithEvents btnZipTest As System.Windows.Forms.Button

	''' <summary>
	''' An unassigned enum field holds the value whose underlying number is zero, even if
	''' SearchTypes names no such member.
	''' </summary>
	Private mintFMA_Search_Type As SearchTypes 'Local copy
    ''' <summary>
    ''' mintSandSType is a second SearchTypes field, separate from mintFMA_Search_Type. Each may
    ''' hold a different value, so code must read the one it actually set.
    ''' </summary>
    Private mintSandSType As SearchTypes
	''' <summary>
	''' These String fields start as Nothing. With Visual Basic's = operator, Nothing compares equal
	''' to an empty string, so a test like mstrFMA_Search_Company = "" is True both before
	''' assignment and after assigning an empty string.
	''' </summary>
	Private mstrFMA_Search_AssetLedger As String
	Private mstrFMA_Search_Company As String
	Private mstrFMA_Search_SubLedgers As String
	''' <summary>
	''' mFMAInterface is not declared WithEvents, so no Handles clause can bind to it. It stays
	''' Nothing until assigned, and calling a member before then throws a NullReferenceException.
	''' </summary>
	Private mFMAInterface As FMAClient_Interface
End Class
