<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ucDbtrRmdrSelection
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Clean-up is wrapped in Try/Finally so that the base UserControl disposal always runs,
        ' even if disposing the designer's components throws.
        Try
            ' The components container is released only on an explicit Dispose call (disposing
            ' True); on the finalizer path other managed objects may already be gone. It stays
            ' Nothing when the designer added no non-visual components, hence the null check.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base call must come last and must run on both paths, because it releases the
            ' control's own window handle and child controls.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents rbtnFMASearch As System.Windows.Forms.RadioButton
    Friend WithEvents btnFMASearch As System.Windows.Forms.Button
    Friend WithEvents c1cboSelectorB2 As C1.Win.C1List.C1Combo
    Friend WithEvents c1cboSelectorA2 As C1.Win.C1List.C1Combo
    Friend WithEvents c1cboAdminCode2 As C1.Win.C1List.C1Combo
    Friend WithEvents c1cboReporting2 As C1.Win.C1List.C1Combo
    Friend WithEvents c1cboSelectorB1 As C1.Win.C1List.C1Combo
    Friend WithEvents c1cboSelectorA1 As C1.Win.C1List.C1Combo
    Friend WithEvents c1cboAdminCode1 As C1.Win.C1List.C1Combo
    Friend WithEvents c1cboReporting1 As C1.Win.C1List.C1Combo
    Friend WithEvents c1cboPreviousReminderNo As C1.Win.C1List.C1Combo
    Friend WithEvents c1cboReminderDays As C1.Win.C1List.C1Combo
    Friend WithEvents c1cboOverdueDays As C1.Win.C1List.C1Combo

    ''' <summary>
    ''' A Boolean field starts as False, so this flag is off until code sets it.
    ''' </summary>
    Private mblnAllowDoubleClick As Boolean                 'Indicates whether or not to allow the control to deal with mouse/keydown events

#Region " User Control Events "

    ' New Search clicked
    Public Event NewSearchClicked As NewSearchClickedEventHandler
    ' Find Now clicked
    Public Event FindNowClicked As FindNowClickedEventHandler
    ' Escape Clicked (may pass a search screen)
    Public Event EscapeClicked As EscapeClickedEventHandler
    ' Escape is allowed
    Public Event EscapeAllowed As EscapeAllowedEventHandler
    '   Status Info message to pass back to form
    Public Event StatusInfo As StatusInfoEventHandler
    '   Resize the form for this user control
    Public Event ResizeForm As ResizeFormEventHandler
    '   Caption Right
    Public Event CaptionRight As CaptionRightEventHandler
    ''' <summary>
    ''' Consumers subscribe with AddHandler or Handles on their own WithEvents field. RaiseEvent on
    ''' an event with no subscribers does nothing, so raising it is harmless when no host is
    ''' listening.
    ''' </summary>
    Public Event BackToLettersClicked As BackToLettersClickedEventHandler

#End Region


#Region " Modules "


#End Region

End Class
