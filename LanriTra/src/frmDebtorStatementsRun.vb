''' <summary>
''' Hosts the statement-production control and switches the window between a fixed filter size and a
''' user-sized preview size whenever the control raises ChangeViewMode. The preview size is kept in
''' mintPreviewWidth and mintPreviewHeight and is read from and written to the registry under the
''' control's RegistryKey, so it carries over between sessions. Load wires this form's status labels
''' into the control's preview, so its counts show on stsInfo. Closing is refused while a preview is
''' generating or when the control declines, except during an automatic close.
''' </summary>
Public Class frmDebtorStatementsRun

#Region "Window Sizes"

    ''' <summary>
    ''' Fixed outer size used whenever the preview is closed; Resize forces the form back to it, so
    ''' the filter view cannot be resized.
    ''' </summary>
    Private Const FilterViewWidth As Integer = 853
    Private Const FilterViewHeight As Integer = 363

    ''' <summary>
    ''' Last known preview size; zero means unknown and makes SetFormToPreviewSize leave that
    ''' dimension as it is.
    ''' </summary>
    Dim mintPreviewWidth As Integer = 0
    Dim mintPreviewHeight As Integer = 0

#End Region

    Private mstrFMAMenuNumber As String = ""
    Public Property FMAMenuNumber() As String
        Get
            Return mstrFMAMenuNumber
        End Get
        Set(ByVal value As String)
            mstrFMAMenuNumber = value
        End Set
    End Property

    Private Sub frmDebtorStatementsRun_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' An automatic close skips both checks below, so it goes ahead even while a preview is
        ' generating.
        If FMAClient_Interface.IsFMAAutoClose = True Then Exit Sub

        If ucdsProduceDocuments.GeneratingPreview = True Then
            e.Cancel = True
            Exit Sub
        End If

        If Not ucdsProduceDocuments.RequestCloseForm Then
            e.Cancel = True
        End If
    End Sub

    Private Sub frmDebtorStatementsRun_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        SetBackColour(Me, FMABackColour)

        SetFormCaptionsTJ5(sender, ucdsProduceDocuments.tjFormHeader, LGS("litDebtorStatementsTitle", "Debtor Statements"),
                           LGS("litProduceDocuments", "Produce Documents"), ucdsProduceDocuments.FMACompany)

        ' Hands the form's own labels to the preview and hides the preview's separate summary
        ' strip, so counts appear only on stsInfo.
        ucdsProduceDocuments.dsPreview.tsslEmailed = tsslEmailed
        ucdsProduceDocuments.dsPreview.tsslPrinted = tsslPrinted
        ucdsProduceDocuments.dsPreview.tsslSummary = tsslRecordCount
        ucdsProduceDocuments.dsPreview.sstStatementsSummary.Visible = False

        SetStatusStripFMA(stsInfo, FMAMenuNumber, 3)

        ' Loads the saved size first because the check below uses mintPreviewHeight to raise the
        ' window so a later preview fits: with a 1040 working area, Top 300 and height 900, Top
        ' becomes 140; a height above 1040 puts Top at 0.
        RegLoadWindow()

        'if the screen is "taller", than the height then handle it
        If mintPreviewHeight + Me.Top > Screen.PrimaryScreen.WorkingArea.Height Then
            If mintPreviewHeight > Screen.PrimaryScreen.WorkingArea.Height Then
                Me.Top = 0
            Else
                Me.Top = Screen.PrimaryScreen.WorkingArea.Height - mintPreviewHeight
            End If
        End If

    End Sub

    Private Sub SetFormToFilterSize()

        Me.Width = FilterViewWidth
        Me.Height = FilterViewHeight

        ucdsProduceDocuments.Left = 0
        ucdsProduceDocuments.Top = 0
        ' Fills the client area less the status strip, so the control sits directly above stsInfo.
        ucdsProduceDocuments.Width = Me.ClientRectangle.Width
        ucdsProduceDocuments.Height = Me.ClientRectangle.Height - stsInfo.Height

    End Sub

    Private Sub SetFormToPreviewSize()

        If mintPreviewWidth > 0 Then Me.Width = mintPreviewWidth

        If mintPreviewHeight > 0 Then
            ' Keeps the bottom edge inside the primary working area, e.g. Top 300 in a 1040 area
            ' caps the height at 740.
            If mintPreviewHeight + Me.Top > Screen.PrimaryScreen.WorkingArea.Height Then
                Me.Height = Screen.PrimaryScreen.WorkingArea.Height - Me.Top
            Else
                Me.Height = mintPreviewHeight
            End If
        End If

    End Sub

    Private Sub frmDebtorStatementsRun_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        If Not ucdsProduceDocuments.PreviewOpen Then
            SetFormToFilterSize()
        Else
            ucdsProduceDocuments.Left = 0
            ucdsProduceDocuments.Top = 0
            ucdsProduceDocuments.Width = Me.ClientRectangle.Width
            ucdsProduceDocuments.Height = Me.ClientRectangle.Height - stsInfo.Height
        End If
    End Sub

    Private Sub frmDebtorStatementsRun_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        ' Initialisation runs only after the form is shown; a False result closes the window at
        ' once.
        If Not ucdsProduceDocuments.Initialise Then
            Me.Close()
        End If
    End Sub

    Private Sub ucdsProduceDocuments_ChangeViewMode() Handles ucdsProduceDocuments.ChangeViewMode

        If ucdsProduceDocuments.PreviewOpen Then
            ' Reloads the stored size before growing, so a size saved earlier is reused.
            RegLoadWindow()
            SetFormToPreviewSize()
        Else
            ' Captures the preview size before shrinking; RegSaveWindow writes mintPreviewHeight,
            ' so it must be set first.
            mintPreviewWidth = Me.Width
            mintPreviewHeight = Me.Height
            RegSaveWindow()
            SetFormToFilterSize()
        End If
    End Sub

    Private Sub ucdsProduceDocuments_UserClose() Handles ucdsProduceDocuments.UserClose
        Me.Close()
    End Sub

#Region "Window Location"

    Private Sub RegSaveWindow()

        Dim strKey As String = ucdsProduceDocuments.RegistryKey
        With My.Computer.Registry
            ' A maximised or minimised size is not stored, so the last normal size survives.
            If Me.WindowState = FormWindowState.Normal Then
                .SetValue(strKey, "PreviewWinWidth", Me.Width, Microsoft.Win32.RegistryValueKind.DWord)
                If mintPreviewHeight <> 0 Then
                    .SetValue(strKey, "PreviewWinHeight", mintPreviewHeight, Microsoft.Win32.RegistryValueKind.DWord)
                End If
            End If
        End With

    End Sub

    Private Sub RegLoadWindow()

        Dim strKey As String = ucdsProduceDocuments.RegistryKey
        With My.Computer.Registry
            ' With nothing stored, MinimumSize is the default; a zero minimum yields zero, which
            ' SetFormToPreviewSize ignores.
            mintPreviewWidth = CInt(.GetValue(strKey, "PreviewWinWidth", Me.MinimumSize.Width))
            mintPreviewHeight = CInt(.GetValue(strKey, "PreviewWinHeight", Me.MinimumSize.Height))
        End With

    End Sub

#End Region

End Class
