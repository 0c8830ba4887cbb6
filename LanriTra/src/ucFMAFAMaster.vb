Option Explicit On
Option Strict On
Imports C1.Win.C1Input
Imports LanriTra.clsFMASetup
Imports LanriTra.clsFMAFinancial


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ucFMAFAMaster
	Inherits System.Windows.Forms.UserControl

	'UserControl overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		' The Try/Finally makes sure the base class releases its handle and child controls even if
		' disposing the component container throws.
		Try
			' When disposing is False the call comes from the finalizer, so the managed component
			' container is left alone. The Nothing check covers a designer that created no
			' components, since the container is only assigned when one is added.
			If disposing AndAlso components IsNot Nothing Then
				components.Dispose()
			End If
		Finally
			' This runs on both the disposing and the finalizer paths, and whether or not the
			' container's Dispose threw. Any override added later must keep this call last.
			MyBase.Dispose(disposing)
		End Try
	End Sub
	''' <summary>
	''' This container owns the non-control components the designer creates, and Dispose above
	''' releases them all together. It stays Nothing if the designer never assigns it.
	''' </summary>
	Private components As System.ComponentModel.IContainer
	Friend WithEvents lblLife As System.Windows.Forms.Label
	Friend WithEvents lblMethod As System.Windows.Forms.Label
	Friend WithEvents lblDepChannel_2 As System.Windows.Forms.Label
	Friend WithEvents tjdatDepStart_3 As ucTJDate
	Friend WithEvents tjdatDepEnd_3 As ucTJDate
	Friend WithEvents lblDepChannel_3 As System.Windows.Forms.Label
	Friend WithEvents tjcboDepMethod_3 As ucTJCombo
	Friend WithEvents tjlblDepMethod_3 As ucTJLabel
	Friend WithEvents tjnumDepLife_2 As ucTJNumeric
	Friend WithEvents tjnumDepPercent_2 As ucTJNumeric
	Friend WithEvents tjlblDepMethod_2 As ucTJLabel
	''' <summary>
	''' This field shares its name with its type, so inside this class the bare name ucFANotes
	''' refers to the field instance and not to the type.
	''' </summary>
	Friend WithEvents ucFANotes As ucFANotes
	Friend WithEvents tjdatDepEnd_2 As ucTJDate
	Friend WithEvents tjdatDepStart_2 As ucTJDate
	Friend WithEvents tjnumDepPercent_3 As ucTJNumeric
	Friend WithEvents tjnumDepLife_3 As ucTJNumeric
	Friend WithEvents tjcboDepMethod_2 As ucTJCombo
	Friend WithEvents pnlData_3 As System.Windows.Forms.Panel
	Friend WithEvents lblDescription As System.Windows.Forms.Label
	Friend WithEvents tjtxtAssetNo As ucTJTextBox
	Friend WithEvents lblAssetNo As System.Windows.Forms.Label

#Region " Events and Event handlers "

	''' <summary>
	''' These four public events are the only way this control talks to its host through this
	''' declaration. Their delegate types fix the arguments a subscriber receives.
	''' </summary>
	Public Event AcceptButton As AcceptButtonEventHandler
	Public Event CancelButton As CancelButtonEventHandler
	Public Event HeaderChange As HeaderChangeEventHandler
	Public Event StatusChange As StatusChangeEventHandler


	' Delphi_000100 11.02.2010 Start
	Friend FAFlexible As ucFAFlexible
	' Delphi_000100 11.02.2010 end

#End Region

#Region " Member variables and constants "

	''' <summary>
	''' This field holds an Exception reference and is Nothing until one is stored.
	''' </summary>
	Private mEx As Exception

#End Region

#Region " Masterfile class and Form routines "

	''' <summary>
	''' The masterfile class reference stays Nothing until it is assigned. Any member that uses it
	''' before then would fail with a null reference.
	''' </summary>
	Private mClass As clsFMAFAMaster

#End Region

End Class
