' Stand-in for ComponentOne C1.C1Zip (C1ZipFile, C1ZipEntryCollection), which cannot be had here.
' Only what TJHelp calls: New C1ZipFile(path).Entries.ExtractFolder(folder). The work is handed on to
' the framework's System.IO.Compression (ZipFile.ExtractToDirectory).

Namespace C1.C1Zip

    ''' <summary>
    ''' A zip archive on disk, opened by its path.
    ''' </summary>
    Public Class C1ZipFile

        Private ReadOnly mstrFileName As String

        Public Sub New(ByVal fileName As String)
            If Not IO.File.Exists(fileName) Then Throw New IO.FileNotFoundException("Zip file not found.", fileName)
            mstrFileName = fileName
        End Sub

        Public ReadOnly Property Entries As C1ZipEntryCollection
            Get
                Return New C1ZipEntryCollection(mstrFileName)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' The entries of one archive.
    ''' </summary>
    Public Class C1ZipEntryCollection

        Private ReadOnly mstrFileName As String

        Friend Sub New(ByVal fileName As String)
            mstrFileName = fileName
        End Sub

        ''' <summary>
        ''' Extracts every entry, with its folders, below the given folder (created when missing).
        ''' </summary>
        Public Sub ExtractFolder(ByVal path As String)
            IO.Compression.ZipFile.ExtractToDirectory(mstrFileName, path)
        End Sub

    End Class

End Namespace
