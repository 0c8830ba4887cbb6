Imports Microsoft.Win32
Imports System.Environment
''' <summary>
''' Keeps the enquiry window's size and position under one per-user registry key and hands the panel
''' the window's lifecycle. On Load the caption is copied from the panel and the saved bounds are
''' restored before the form first appears. On Shown, the panel is initialised, after caption and
''' bounds are already set. When the panel raises UserClose, the form closes, and FormClosing then
''' saves the bounds.
''' </summary>
Public Class frmFMAEventsLogEnquiry

    ''' <summary>
    ''' Save and load both read this one key, so all four bounds values must stay under the same
    ''' path.
    ''' </summary>
    Private Const mRegistry_Key As String = "HKEY_CURRENT_USER\SOFTWARE\ElteFen\FMA Apps\Event Log"

    Private Sub frmFMAEventsLogEnquiry_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        ' Runs on every close, including one started by the panel, so the last normal bounds are
        ' kept.
        RegSaveWindow()
    End Sub

    Private Sub frmFMAEventsLogEnquiry_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        sender.text = UcEventLogEnq.FormCaption
        RegLoadWindow()
    End Sub

    Private Sub frmFMAEventsLogEnquiry_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Waits until the form is visible and Load has already set caption and bounds.
        Me.UcEventLogEnq.InitialiseControl()
    End Sub

    Private Sub uUcEventLogEnq_UserClose() Handles UcEventLogEnq.UserClose
        ' Close raises FormClosing, which saves the bounds.
        Me.Close()
    End Sub

#Region " Registry Support "

    ''' <summary>
    ''' Save this window to the Registry.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub RegSaveWindow()
        Const RegSettingKey As String = mRegistry_Key

        With My.Computer.Registry
            'To restore next time. Don't need to know if minimised or maximised.
            Select Case Me.WindowState
                ' Saving only in the normal state keeps minimised or maximised coordinates out of
                ' the registry.
                Case FormWindowState.Normal
                    .SetValue(RegSettingKey, "WinLeft", Me.Left, RegistryValueKind.DWord)
                    .SetValue(RegSettingKey, "WinTop", Me.Top, RegistryValueKind.DWord)
                    .SetValue(RegSettingKey, "WinWidth", Me.Width, RegistryValueKind.DWord)
                    .SetValue(RegSettingKey, "WinHeight", Me.Height, RegistryValueKind.DWord)
                Case Else
                    'Leave all values as they were
            End Select


        End With
    End Sub


    ''' <summary>
    ''' Load this window from the Registry.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub RegLoadWindow()
        Const RegSettingKey As String = mRegistry_Key

        With My.Computer.Registry
            ' On first run the key is absent, GetValue returns Nothing and CInt gives 0, so
            ' restoring is skipped. If the key exists but WinWidth does not, the 1094 minimum
            ' width lets it run.
            If CInt(.GetValue(RegSettingKey, "WinWidth", Me.MinimumSize.Width)) > 0 Then
                'This is a main window.
                Dim DefaultBounds As New Rectangle(Me.Left, Me.Top, Me.Width, Me.Height)

                'Get the last setting and ensure I am still on screen.
                Me.Left = CInt(.GetValue(RegSettingKey, "WinLeft", Me.Left))
                Me.Top = CInt(.GetValue(RegSettingKey, "WinTop", Me.Top))
                ' A missing width or height falls back to the minimum size, 1094 by 344.
                Me.Width = CInt(.GetValue(RegSettingKey, "WinWidth", Me.MinimumSize.Width))
                Me.Height = CInt(.GetValue(RegSettingKey, "WinHeight", Me.MinimumSize.Height))
                PositionFormOnScreen(Me, DefaultBounds)
            End If
        End With
    End Sub

#End Region

End Class
