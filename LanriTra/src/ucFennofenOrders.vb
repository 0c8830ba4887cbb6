<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ucFennofenOrders
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base Dispose always runs, even if disposing the component
        ' container throws. The container is released only on an explicit dispose (disposing is
        ' True) and only if it was ever created.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base call comes last, so the container's components are released before the
            ' control tears down its own handle and child controls.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents pnlSetMatchingStatus As System.Windows.Forms.Panel
    Friend WithEvents lblSetInvoiceStatus As System.Windows.Forms.Label
    Friend WithEvents tjcboSetMatchingStatus As ucTJCombo
    Friend WithEvents pnlData_5 As System.Windows.Forms.Panel
    Friend WithEvents ucFennofenViewDoc1 As ucFennofenViewDoc
    Friend WithEvents lblProject As System.Windows.Forms.Label
    Friend WithEvents tjcboSupplier As ucTJCombo
    Friend WithEvents tjcboProject As ucTJCombo

#Region "Variables"

  ''' <summary>
  ''' Each event is typed by its own delegate, so a host subscribes with AddHandler or Handles.
  ''' RaiseEvent does nothing when no handler is attached.
  ''' </summary>
  Public Event AcceptButton As AcceptButtonEventHandler
  Public Event CancelButton As CancelButtonEventHandler
  Public Event HeaderChange As HeaderChangeEventHandler
  Public Event StatusChange As StatusChangeEventHandler

  Private mIndex As mEnquiries

  ''' <summary>
  ''' The flag starts as False, the Boolean default, until code assigns it.
  ''' </summary>
  Private mblnSearchCancelled As Boolean
  ''' <summary>
  ''' Until it is assigned, this holds Date.MinValue, the default for a Date field.
  ''' </summary>
  Private mdatSearchStarted As Date

  ''' <summary>
  ''' The declaration creates no handler instance, so the field stays Nothing until assigned and
  ''' must not be dereferenced before then.
  ''' </summary>
  Private mDB As clsFennofenDBHandler

#End Region

End Class
