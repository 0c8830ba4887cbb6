''' <summary>
''' One entry of the help tree: a page (a file below the Documents folder) or a folder holding
''' further entries. Its key is its name without extension, so the page Documents\Sales\Orders.htm
''' is found under the key "Orders"; its path is the full path the tree node carries as its tag.
''' </summary>
Friend Class clsHelpFile

    ''' <summary>
    ''' How FindHelpFile compares a search text with an entry: with its key, or with its full path.
    ''' </summary>
    Public Enum SearchType
        SearchByKey
        SearchByPath
    End Enum

    ''' <summary>
    ''' Full path of the file or folder.
    ''' </summary>
    Public ReadOnly Property Path As String

    ''' <summary>
    ''' True for a folder, whose entries are in HelpFiles.
    ''' </summary>
    Public ReadOnly Property IsFolder As Boolean

    ''' <summary>
    ''' The entries of a folder; empty for a page.
    ''' </summary>
    Public ReadOnly Property HelpFiles As New List(Of clsHelpFile)

    ''' <summary>
    ''' The tree node made for this entry by clsHelpViewerHandler.GenerateTreeViewNodesRecursive.
    ''' </summary>
    Public Property Node As TreeNode

    Public Sub New(ByVal Path As String, ByVal IsFolder As Boolean)
        Me.Path = Path
        Me.IsFolder = IsFolder
    End Sub

    ''' <summary>
    ''' File or folder name, as found on disk.
    ''' </summary>
    Public ReadOnly Property FileName As String
        Get
            Return IO.Path.GetFileName(Path.TrimEnd(IO.Path.DirectorySeparatorChar, "\"c))
        End Get
    End Property

    ''' <summary>
    ''' The name without extension: the text shown in the tree and the key the page is found by.
    ''' </summary>
    Public ReadOnly Property Key As String
        Get
            If IsFolder Then Return FileName
            Return IO.Path.GetFileNameWithoutExtension(FileName)
        End Get
    End Property

    ''' <summary>
    ''' Compares without regard to case, as the viewer's own path comparisons do.
    ''' </summary>
    Public Function Matches(ByVal SearchText As String, ByVal Search As SearchType) As Boolean
        Select Case Search
            Case SearchType.SearchByPath
                Return String.Equals(Path, SearchText, StringComparison.InvariantCultureIgnoreCase)
            Case Else
                Return String.Equals(Key, SearchText, StringComparison.InvariantCultureIgnoreCase)
        End Select
    End Function

End Class
