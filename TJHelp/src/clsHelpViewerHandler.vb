Imports System.Collections.ObjectModel

''' <summary>
''' Holds what the command line asked for (help path, title, search text, keys, language) and the
''' help tree read from the Documents folder: the entries (RootHelpFiles), the tree nodes made from
''' them (TreeViewCache) and a map from each entry's path to its node (DicPathToNodes). frmHelp
''' fills the tree through it and looks pages up in it by key or by path; modMain runs its
''' HelpForm.
''' </summary>
Friend Class clsHelpViewerHandler
    Implements IDisposable

    ''' <summary>
    ''' Title used when the command line gives none; the running viewer is found by its title.
    ''' </summary>
    Private Const constDefaultFormTitle As String = "Application Help"

    Private mfrmHelp As frmHelp

    ''' <summary>
    ''' The archive, or with HelpsAlreadyUnzipped the folder, named by /HelpFilesPath; frmHelp
    ''' replaces it with the language version when one exists.
    ''' </summary>
    Public Property HelpFilesPath As String
    Public ReadOnly Property FormTitle As String
    Public ReadOnly Property DefaultSearchText As String
    Public ReadOnly Property KeyToFocusAtStart As String
    ''' <summary>
    ''' Fallback key, empty when /key2 is not given.
    ''' </summary>
    Public ReadOnly Property KeyToFocusAtStart2 As String
    Public ReadOnly Property HelpFileLanguage As String
    Public ReadOnly Property HelpsAlreadyUnzipped As Boolean

    ''' <summary>
    ''' The entries directly below the Documents folder.
    ''' </summary>
    Public ReadOnly Property RootHelpFiles As New List(Of clsHelpFile)

    ''' <summary>
    ''' The tree's top nodes, kept so the full tree can be put back after a search.
    ''' </summary>
    Public Property TreeViewCache As TreeNode() = New TreeNode() {}

    ''' <summary>
    ''' Node of every page and folder, by full path (case does not matter).
    ''' </summary>
    Public ReadOnly Property DicPathToNodes As New Dictionary(Of String, TreeNode)(StringComparer.InvariantCultureIgnoreCase)

    Public Sub New(ByVal Args As modMain.strucArgs)
        HelpFilesPath = Args.HelpFilesPath
        FormTitle = If(String.IsNullOrEmpty(Args.FormTitle), constDefaultFormTitle, Args.FormTitle)
        DefaultSearchText = If(Args.DefaultSearchText, String.Empty)
        KeyToFocusAtStart = Args.KeyToFocus
        KeyToFocusAtStart2 = If(Args.KeyToFocus2, String.Empty)
        HelpFileLanguage = Args.HelpFileLanguage
        HelpsAlreadyUnzipped = Args.HelpsAlreadyUnzipped
    End Sub

    ''' <summary>
    ''' The viewer window, made on first use: making it unpacks and reads the help files, which a
    ''' start that only hands its key to a running viewer never needs. A form that failed to
    ''' initialise (it has already shown why) is not run.
    ''' </summary>
    Public ReadOnly Property HelpForm As frmHelp
        Get
            If mfrmHelp Is Nothing Then
                mfrmHelp = New frmHelp(Me)
                If Not mfrmHelp.IsInitialised Then
                    mfrmHelp.Dispose()
                    mfrmHelp = Nothing
                    Throw New Exception("The help window could not be opened.")
                End If
            End If
            Return mfrmHelp
        End Get
    End Property

    ''' <summary>
    ''' Reads the folders and files below Path into HelpFiles (RootHelpFiles when Nothing), folders
    ''' with their own entries. Each keeps its full path in the form the content search
    ''' (FindInFiles) and the browser give back, so the tags and DicPathToNodes match them.
    ''' </summary>
    Public Sub ReadHelpFilesRecursive(ByVal Path As String, Optional ByVal HelpFiles As List(Of clsHelpFile) = Nothing)
        If HelpFiles Is Nothing Then
            HelpFiles = RootHelpFiles
            HelpFiles.Clear()
        End If

        For Each Folder As String In IO.Directory.GetDirectories(Path)
            Dim HelpFolder As New clsHelpFile(IO.Path.GetFullPath(Folder), True)
            ReadHelpFilesRecursive(Folder, HelpFolder.HelpFiles)
            HelpFiles.Add(HelpFolder)
        Next

        For Each File As String In IO.Directory.GetFiles(Path)
            HelpFiles.Add(New clsHelpFile(IO.Path.GetFullPath(File), False))
        Next
    End Sub

    ''' <summary>
    ''' Sorts each level by the name shown in the tree, without regard to case.
    ''' </summary>
    Public Sub SortHelpFilesRecursive(ByVal HelpFiles As List(Of clsHelpFile))
        HelpFiles.Sort(Function(a, b) String.Compare(a.Key, b.Key, StringComparison.CurrentCultureIgnoreCase))
        For Each HelpFile As clsHelpFile In HelpFiles
            SortHelpFilesRecursive(HelpFile.HelpFiles)
        Next
    End Sub

    ''' <summary>
    ''' Makes a node for every entry (text: its key; tag: its path), puts the top nodes into the
    ''' tree and TreeViewCache, and maps every path to its node.
    ''' </summary>
    Public Sub GenerateTreeViewNodesRecursive(ByVal Tree As TreeView)
        DicPathToNodes.Clear()
        Dim Nodes As New List(Of TreeNode)
        GenerateTreeViewNodesRecursive(RootHelpFiles, Nodes)
        TreeViewCache = Nodes.ToArray

        Tree.BeginUpdate()
        Tree.Nodes.Clear()
        Tree.Nodes.AddRange(TreeViewCache)
        Tree.EndUpdate()
    End Sub

    Private Sub GenerateTreeViewNodesRecursive(ByVal HelpFiles As List(Of clsHelpFile), ByVal Nodes As List(Of TreeNode))
        For Each HelpFile As clsHelpFile In HelpFiles
            Dim Node As New TreeNode(HelpFile.Key) With {.Tag = HelpFile.Path}
            HelpFile.Node = Node
            DicPathToNodes(HelpFile.Path) = Node

            Dim ChildNodes As New List(Of TreeNode)
            GenerateTreeViewNodesRecursive(HelpFile.HelpFiles, ChildNodes)
            Node.Nodes.AddRange(ChildNodes.ToArray)

            Nodes.Add(Node)
        Next
    End Sub

    ''' <summary>
    ''' Finds the first entry, depth first in tree order, whose key or path (by Search) equals
    ''' SearchText, and returns its node in FoundNode. HelpFiles Nothing starts at the top.
    ''' </summary>
    Public Function FindHelpFile(ByVal SearchText As String, ByRef FoundNode As TreeNode, ByVal Search As clsHelpFile.SearchType, ByVal HelpFiles As List(Of clsHelpFile)) As Boolean
        If HelpFiles Is Nothing Then HelpFiles = RootHelpFiles

        For Each HelpFile As clsHelpFile In HelpFiles
            If HelpFile.Matches(SearchText, Search) Then
                FoundNode = HelpFile.Node
                Return True
            End If
            If FindHelpFile(SearchText, FoundNode, Search, HelpFile.HelpFiles) Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Paths of the entries whose file or folder name contains SearchText (case does not matter),
    ''' in tree order, leaving out those already in PathsFound (the pages found by their content).
    ''' </summary>
    Public Function SearchFileNameRecursive(ByVal SearchText As String, ByVal PathsFound As ReadOnlyCollection(Of String), Optional ByVal HelpFiles As List(Of clsHelpFile) = Nothing) As List(Of String)
        If HelpFiles Is Nothing Then HelpFiles = RootHelpFiles
        Dim Paths As New List(Of String)

        For Each HelpFile As clsHelpFile In HelpFiles
            If HelpFile.FileName.IndexOf(SearchText, StringComparison.CurrentCultureIgnoreCase) >= 0 AndAlso
               (PathsFound Is Nothing OrElse Not PathsFound.Contains(HelpFile.Path, StringComparer.InvariantCultureIgnoreCase)) Then
                Paths.Add(HelpFile.Path)
            End If
            Paths.AddRange(SearchFileNameRecursive(SearchText, PathsFound, HelpFile.HelpFiles))
        Next
        Return Paths
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If mfrmHelp IsNot Nothing Then
            mfrmHelp.Dispose()
            mfrmHelp = Nothing
        End If
    End Sub

End Class
