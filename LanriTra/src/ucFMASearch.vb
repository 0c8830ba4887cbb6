Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ucFMASearch
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents tjtxtAccountPhone As LanriTra.ucTJTextBox
    Friend WithEvents tjtxtSearchString As LanriTra.ucTJTextBox

    ''' <summary>
    ''' These are the panel's only channel to its host. Raising an event that has no subscriber does
    ''' nothing, so a host sees only the notifications it has chosen to handle.
    ''' </summary>
    Public Event NewSearchClicked As NewSearchClickedEventHandler
    Public Event FindNowClicked As FindNowClickedEventHandler
    Public Event EscapeClicked As EscapeClickedEventHandler
    Public Event EscapeAllowed As EscapeAllowedEventHandler
    Public Event ReturnField As ReturnFieldEventHandler
    Public Event StatusInfo As StatusInfoEventHandler
    Public Event ResizeForm As ResizeFormEventHandler


    ' internal variables to remember certain settings (NB not all constants)
    ''' <summary>
    ''' Being Nothing by default, this string has to be assigned before any check against it can
    ''' pass.
    ''' </summary>
    Dim mstrSubLedgersAllowed As String         ' used to check that the lines added by user is allowed to do so
    Dim mblnDontAllowLedgerClick As Boolean
    Dim mblnAllowDoubleClick As Boolean
    Dim mblnAllowMultiSelect As Boolean
    Dim mblnAutoSearchNow As Boolean
    Dim mblnIsCalledFromFMA As Boolean      ' is the FMA called from FMA_Apps (=True), if so, FMA return field function is expected back from value else it is not
    ''' <summary>
    ''' Starts as False, so a newly created panel does not count as cancelled.
    ''' </summary>
    Dim mblnSearchCancelled As Boolean
    ''' <summary>
    ''' Until a search sets it, this holds Date's default value, not the current time.
    ''' </summary>
    Dim mdatSearchStarted As Date           ' date the search is run
    ''' <summary>
    ''' The search type and sub-type share one enum, so either field can take any of its values. The
    ''' mode uses a separate enum.
    ''' </summary>
    Dim mSearchType As modAppPublic.SearchTypes
    Dim mSubSearchType As modAppPublic.SearchTypes
    Dim mSearchMode As modAppPublic.SearchModes

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Dispose run even if disposing the components container
        ' throws, so the control is still torn down.
        Try
            ' disposing is False on the finalizer path, where managed objects must not be touched.
            ' components stays Nothing when no designer component needed it, so the check prevents
            ' a null call.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Control.Dispose disposes the child controls and releases the window handle, so the
            ' grid, panels and text boxes are freed here too.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
