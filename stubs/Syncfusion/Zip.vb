' Stand-in for Syncfusion.Compression.Zip (a zip archive, optionally AES-256 protected), only the members
' the project calls. The work is handed on to SharpZipLib.
Imports ICSharpCode.SharpZipLib.Zip

Namespace Global.Syncfusion.Compression.Zip

    Public Enum EncryptionAlgorithm
        None
        AES256
    End Enum

    ''' <summary>Items added from streams are read when the archive is saved.</summary>
    Public Class ZipArchive
        Implements IDisposable

        Private ReadOnly mItems As New List(Of Tuple(Of String, IO.Stream, Boolean, IO.FileAttributes))
        Private mPassword As String = ""
        Private mAlgorithm As EncryptionAlgorithm = EncryptionAlgorithm.None

        ''' <summary>closeStream: the archive closes the stream when it is closed.</summary>
        Public Sub AddItem(itemName As String, data As IO.Stream, closeStream As Boolean, attributes As IO.FileAttributes)
            mItems.Add(Tuple.Create(itemName, data, closeStream, attributes))
        End Sub

        Public Sub Protect(password As String, algorithm As EncryptionAlgorithm)
            mPassword = password
            mAlgorithm = algorithm
        End Sub

        Public Sub Save(outputFileName As String)
            Using zip As New ZipOutputStream(IO.File.Create(outputFileName))
                If mAlgorithm <> EncryptionAlgorithm.None AndAlso mPassword.Length > 0 Then zip.Password = mPassword
                For Each item In mItems
                    Dim entry As New ZipEntry(ZipEntry.CleanName(item.Item1)) With {
                        .DateTime = Date.Now,
                        .ExternalFileAttributes = CInt(item.Item4)
                    }
                    If zip.Password IsNot Nothing Then entry.AESKeySize = 256
                    zip.PutNextEntry(entry)
                    If item.Item2.CanSeek Then item.Item2.Position = 0
                    item.Item2.CopyTo(zip)
                    zip.CloseEntry()
                Next
            End Using
        End Sub

        Public Sub Close()
            For Each item In mItems
                If item.Item3 Then item.Item2.Close()
            Next
            mItems.Clear()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub
    End Class

End Namespace
