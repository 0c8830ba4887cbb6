Imports LanriTra.modLanguage

Public Class frmPDFView

    ''' <summary>
    ''' Path of a temporary file to remove when the form closes. An empty string means there is
    ''' nothing to delete.
    ''' </summary>
    Friend Property DeleteFile As String = ""
    Private ReadOnly Property File_Registry_Key As String
        Get
            Return "HKEY_CURRENT_USER\SOFTWARE\VELMENEX Systems\FMA Apps\GENERAL\PDF Viewer"
        End Get
    End Property

    ''' <summary>
    ''' The cleanup runs before the size is saved under the same key that Load reads it from.
    ''' </summary>
    Private Sub frmPDFView_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        DeleteTempFile()

        SaveFormSize(Me, File_Registry_Key)
    End Sub
    ''' <summary>
    ''' Makes up to three tries, 50 ms apart, to delete the file. Each failed Kill raises Attempt,
    ''' and the loop stops once the path is cleared or Attempt reaches 3. The path is cleared
    ''' afterwards even if every try failed.
    ''' </summary>
    Friend Sub DeleteTempFile()
        Dim Attempt As Integer = 0
        Do Until DeleteFile.Length = 0 Or Attempt > 2
            Try
                ' Opens an empty path in the preview so that it is no longer showing the file when
                ' Kill runs.
                Me.ucFMAPDFViewer.uctjPDFPreview.OpenFile("")
                Kill(DeleteFile)
                DeleteFile = ""
            Catch ex As Exception
                System.Threading.Thread.Sleep(50)
                Attempt += 1
            End Try
        Loop
        DeleteFile = ""
    End Sub

    Private Sub frmPDFView_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Text = LGS("litViewDocument", "View Document")

        ApplyFormSize(Me, File_Registry_Key)
    End Sub

    Private Sub ucFMAPDFViewer_UserClose(ByRef Mode As ucFMAPDFViewer.ScreenMode) Handles ucFMAPDFViewer.UserClose
        Me.Close()
    End Sub
End Class
