''' <summary>
''' Lets the user pick one scanned invoice PDF for the voucher being entered in the host. It lists the
''' PDFs of a folder and previews the one chosen. OK raises SaveLoadedDocument with the document read
''' into memory, then FileSelected with its path; the host then claims the file and disposes this
''' control from inside FileSelected. Close only raises UserClose, leaving the host to remove the
''' control. The folder is the one given to Initialise, else the one last chosen with Browse, kept in
''' the user's application registry key.
''' </summary>
Public Class ucInvPDFInvoiceSelection

    Private Const Folder_Registry_Value As String = "PDFInvoiceSelectionFolder"

    ''' <summary>
    ''' Raised by OK after SaveLoadedDocument; the handler may dispose this control.
    ''' </summary>
    Public Event FileSelected(ByRef DocumentFilename As String)
    ''' <summary>
    ''' The chosen document as read when OK was pressed, so that it can still be shown once the file
    ''' has been moved; the stream is closed when the event returns.
    ''' </summary>
    Public Event SaveLoadedDocument(LoadedDocument As IO.MemoryStream)
    Public Event UserClose(ByRef Mode As ScreenMode)

    Public Enum ScreenMode
        smEmbedded = 1
        smOwnWindow = 2
    End Enum

    Private mMode As ScreenMode
    Private mstrHeaderLeft As String = ""
    Private mstrFolder As String = ""

    ''' <summary>
    ''' Text the host shows in the header, e.g. the supplier of the voucher. It is handed on to the
    ''' invoice viewer once a file is chosen; when empty the header shows the screen's own caption.
    ''' </summary>
    Public Property HeaderLeft As String
        Get
            Return mstrHeaderLeft
        End Get
        Set(value As String)
            mstrHeaderLeft = value
            If value.Length > 0 Then
                uctjFormHeader.CaptionLeft = value
            Else
                uctjFormHeader.CaptionLeft = LGS("litCreditorInvoiceSelectDoc", "Creditor Invoice Select Doc")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Folder whose PDFs are listed; setting it reloads the list.
    ''' </summary>
    Friend Property Folder As String
        Get
            Return mstrFolder
        End Get
        Set(value As String)
            mstrFolder = value.Trim
            txtFolder.Text = mstrFolder
            LoadFileList()
        End Set
    End Property

    Private Sub FormLanguageSetup()
        HeaderLeft = mstrHeaderLeft
        lblFolder.Text = LGS("litCreditorInvoiceDocPath", "Creditor Invoice Doc Path", TextSuffixes.tsColon)
        lblFiles.Text = LGS("litPDFInvoices", "PDF Invoices", TextSuffixes.tsColon)
        btnBrowse.Text = LGS("cmdBrowse", "Browse")
        btnSelect.Text = LGS("cmdOK", "OK")
        btnClose.Text = LGS("cmdClose", "Close")
    End Sub

    ''' <summary>
    ''' Stores the mode and lists the PDFs of FolderPath, or of the folder last chosen when it is
    ''' empty. PreviousUploadSuccessful shows that the last invoice went up in the header's right.
    ''' Returns False only when setting up fails.
    ''' </summary>
    Friend Function Initialise(Mode As ScreenMode, Optional FolderPath As String = "", Optional PreviousUploadSuccessful As Boolean = False) As Boolean
        Try
            mMode = Mode
            FormLanguageSetup()
            SetBackColour(Me, FMABackColour())

            If PreviousUploadSuccessful Then
                uctjFormHeader.CaptionRight = LGS("msgPreviousUploadSuccessful", "Previous Upload Successful")
            Else
                uctjFormHeader.CaptionRight = ""
            End If

            If FolderPath.Trim.Length = 0 Then
                FolderPath = CStr(Application.UserAppDataRegistry.GetValue(Folder_Registry_Value, ""))
            End If
            Folder = FolderPath
            Return True

        Catch ex As Exception
            MsgBoxTJ(LGS("msgFailedToInitialise", "Failed to initialise"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, , , , ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Lists the file names of the folder's PDFs; a missing folder gives an empty list.
    ''' </summary>
    Private Sub LoadFileList()
        uctjPDFPreview.OpenFile("")
        lstFiles.Items.Clear()
        If mstrFolder.Length > 0 AndAlso IO.Directory.Exists(mstrFolder) Then
            For Each strFile As String In IO.Directory.GetFiles(mstrFolder)
                If IO.Path.GetExtension(strFile).Equals(".pdf", StringComparison.OrdinalIgnoreCase) Then
                    lstFiles.Items.Add(IO.Path.GetFileName(strFile))
                End If
            Next
        End If
    End Sub

    Private ReadOnly Property SelectedFile As String
        Get
            If lstFiles.SelectedIndex < 0 Then Return ""
            Return IO.Path.Combine(mstrFolder, CStr(lstFiles.SelectedItem))
        End Get
    End Property

    Private Sub lstFiles_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstFiles.SelectedIndexChanged
        uctjPDFPreview.OpenFile(SelectedFile)
    End Sub

    Private Sub btnBrowse_Click(sender As Object, e As EventArgs) Handles btnBrowse.Click
        Using dlg As New FolderBrowserDialog
            dlg.Description = LGS("msgSelectFolder", "Select Folder")
            dlg.SelectedPath = mstrFolder
            If dlg.ShowDialog(Me) = DialogResult.OK Then
                Application.UserAppDataRegistry.SetValue(Folder_Registry_Value, dlg.SelectedPath)
                Folder = dlg.SelectedPath
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Hands the chosen document to the host. The file is read while other users may hold it open;
    ''' whether it can be had for exclusive use is found out when the host moves it.
    ''' </summary>
    Private Sub btnSelect_Click(sender As Object, e As EventArgs) Handles btnSelect.Click, lstFiles.DoubleClick
        Dim strFile As String = SelectedFile
        If strFile.Length = 0 Then
            MsgBoxTJ(LGS("msgNoInvoiceSelected", "No Invoice Selected"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Dim msDocument As IO.MemoryStream
        Try
            Using fs As New IO.FileStream(strFile, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite Or IO.FileShare.Delete)
                msDocument = New IO.MemoryStream
                fs.CopyTo(msDocument)
            End Using
        Catch ex As Exception
            MsgBoxTJ(LGS("msgPDFInvailOrPasswordProtected", "Unable to open the selected PDF. It may be invalid, unavailable, or password protected."), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            LoadFileList()
            Exit Sub
        End Try

        ' The preview lets go of the file before the host moves it.
        uctjPDFPreview.OpenFile("")
        Using msDocument
            RaiseEvent SaveLoadedDocument(msDocument)
        End Using
        RaiseEvent FileSelected(strFile)
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        RaiseEvent UserClose(mMode)
    End Sub

    Private Sub uctjPDFPreview_DocumentDidNotLoad() Handles uctjPDFPreview.DocumentDidNotLoad
        If lstFiles.SelectedIndex >= 0 Then
            MsgBoxTJ(LGS("msgPDFInvailOrPasswordProtected", "Unable to open the selected PDF. It may be invalid, unavailable, or password protected."), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

End Class
