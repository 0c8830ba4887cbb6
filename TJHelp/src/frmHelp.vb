Imports C1.C1Zip

Friend Class frmHelp
    ''' <summary>
    ''' Supplies the paths, language, default search text, node cache and path-to-node map; the
    ''' constructor fills the tree through it, and the search and navigation handlers look nodes up
    ''' in it.
    ''' </summary>
    Private HelpHandler As clsHelpViewerHandler
    ''' <summary>
    ''' Folder holding the help pages, ending with a backslash: either the already unpacked folder
    ''' or a folder under the system temp path named after the cleaned form title.
    ''' </summary>
    Private TempPathRoot As String
    ''' <summary>
    ''' Root that is read into the tree and searched; it is always TempPathRoot plus "Documents\".
    ''' </summary>
    Private TempPathDocuments As String
    ''' <summary>
    ''' Node last painted white, kept so the next highlight can paint it back to the tree's colour.
    ''' </summary>
    Private PreviousSelelectedNode As TreeNode
    ''' <summary>
    ''' True while the search box holds no user text; the KeyUp handler sets it from the trimmed
    ''' text, and SelectKey sets it again when it restores the full tree.
    ''' </summary>
    Private DefaultFilterText As Boolean = True ' this allows for a default filter text when the form loads and also a textbox on focus based on lfag
    ''' <summary>
    ''' Set on mouse down so MouseUp skips selecting when the click only expanded or collapsed a
    ''' branch.
    ''' </summary>
    Private MouseDownOnTreeViewPlusMinus As Boolean
    Private _Initialised As Boolean

    ''' <summary>
    ''' True only when the constructor finished without an exception; failures are shown in a
    ''' message box, not thrown, so callers check this before showing the form.
    ''' </summary>
    Public Property IsInitialised As Boolean
        Get
            Return _Initialised
        End Get
        Private Set(value As Boolean)
            _Initialised = value
        End Set
    End Property

    ''' <summary>
    ''' Local file path of the page in the browser, or empty before anything has loaded, so
    ''' comparisons with node tags never meet a null Url.
    ''' </summary>
    Private ReadOnly Property GetWebBrowserURL As String
        Get
            If WebBrowser.Url Is Nothing Then
                Return String.Empty
            Else
                Return WebBrowser.Url.LocalPath
            End If
        End Get
    End Property

    Public Sub New(ByRef HlpHandler As clsHelpViewerHandler)

        ' This call is required by the designer.
        Try
            InitializeComponent()
            ' Add any initialization after the InitializeComponent() call.
            Cursor.Current = Cursors.AppStarting

            HelpHandler = HlpHandler

            ' Unpacked mode: the folder sits beside HelpFilesPath under its name without
            ' extension, e.g. C:\Help\App.zip gives C:\Help\App, and C:\Help\App_de replaces it
            ' only if that folder exists.
            If HelpHandler.HelpsAlreadyUnzipped Then
                'need to check that the directory exists and if not, throw an error
                If Not IO.Directory.Exists(IO.Path.GetDirectoryName(HelpHandler.HelpFilesPath) & "\" & IO.Path.GetFileNameWithoutExtension(HelpHandler.HelpFilesPath)) Then
                    Throw New Exception($"Help files not found. Expected location:{vbCrLf}{vbCrLf}{HelpHandler.HelpFilesPath}{vbCrLf}")

                Else
                    'see if we have a language
                    If HelpHandler.HelpFileLanguage IsNot Nothing AndAlso HelpHandler.HelpFileLanguage.Length > 0 AndAlso
                        HelpHandler.HelpsAlreadyUnzipped Then
                        Dim HelpPath As String = IO.Path.GetDirectoryName(HelpHandler.HelpFilesPath) & "\" & IO.Path.GetFileNameWithoutExtension(HelpHandler.HelpFilesPath) & "_" & HelpHandler.HelpFileLanguage
                        If IO.Directory.Exists(HelpPath) Then
                            HelpHandler.HelpFilesPath = HelpPath
                        End If

                    End If
                    If Not IO.Directory.Exists(HelpHandler.HelpFilesPath) Then
                        HelpHandler.HelpFilesPath = IO.Path.GetDirectoryName(HelpHandler.HelpFilesPath) & "\" & IO.Path.GetFileNameWithoutExtension(HelpHandler.HelpFilesPath)
                    End If
                End If

                TempPathRoot = HlpHandler.HelpFilesPath & "\"
                TempPathDocuments = TempPathRoot & "Documents\"

            Else
                'sanitize the form title:
                Dim SafeFileName As String = HlpHandler.FormTitle

                ' Characters that are invalid in file names are stripped so the title can serve as
                ' a folder name, e.g. "Help: Orders?" becomes "Help Orders".
                Dim invalidChars() As Char = IO.Path.GetInvalidFileNameChars()

                For Each c In invalidChars
                    SafeFileName = SafeFileName.Replace(c, String.Empty)
                Next

                TempPathRoot = IO.Path.GetTempPath() & SafeFileName & "\"

                TempPathDocuments = TempPathRoot & "Documents\"

                ' Needs TempPathRoot set first, because ExtractHelpFiles deletes and refills that
                ' folder.
                ExtractHelpFiles()
            End If

            ' Order matters: pages are read from the Documents folder, sorted, then turned into
            ' nodes; the node map and cache built here are what search and key lookups use later.
            HlpHandler.ReadHelpFilesRecursive(TempPathDocuments)
            HlpHandler.SortHelpFilesRecursive(HlpHandler.RootHelpFiles)
            HlpHandler.GenerateTreeViewNodesRecursive(TreeView)

            ' Puts the grey prompt in place before SelectKey runs; SelectKey rebuilds the tree
            ' only when DefaultFilterText is false.
            CheckToDefaultFilterText()

            ' The second key is a fallback, tried only when the first key finds no page.
            If HlpHandler.KeyToFocusAtStart2.Length > 0 Then
                SelectKey(HlpHandler.KeyToFocusAtStart, HlpHandler.KeyToFocusAtStart2)
            Else
                SelectKey(HlpHandler.KeyToFocusAtStart)
            End If

            Me.Text = HlpHandler.FormTitle

            IsInitialised = True

        Catch ex As Exception
            ' The error is reported here and not rethrown, so the form object still exists and
            ' IsInitialised is the only sign that it cannot be used.
            MsgBox("Failed to display help." & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Exclamation)
            IsInitialised = False
        Finally
            Cursor.Current = Cursors.Default

        End Try

    End Sub

    ''' <summary>
    ''' Only the temp copy is deleted; an already unpacked folder is left in place.
    ''' </summary>
    Private Sub frmHelp_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        If HelpHandler.HelpsAlreadyUnzipped = False Then
            If IO.Directory.Exists(TempPathRoot) Then IO.Directory.Delete(TempPathRoot, True)
        End If
        PreviousSelelectedNode = Nothing
    End Sub

    Private Sub frmHelp_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        TreeView.Focus()
    End Sub

    ''' <summary>
    ''' Moves the white highlight from the old node to the new one, then navigates unless the
    ''' browser already shows that page; this check stops WebBrowser_Navigated and this handler from
    ''' driving each other in a loop.
    ''' </summary>
    Private Sub TreeView_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles TreeView.AfterSelect
        If PreviousSelelectedNode IsNot Nothing Then PreviousSelelectedNode.BackColor = TreeView.BackColor
        TreeView.SelectedNode.BackColor = Color.White
        PreviousSelelectedNode = e.Node

        If GetWebBrowserURL.Equals(e.Node.Tag.ToString, StringComparison.CurrentCultureIgnoreCase) Then
            Return
        End If

        ' Tags without an extension belong to folder nodes, which only select and do not navigate.
        If IO.Path.HasExtension(CStr(e.Node.Tag)) Then
            WebBrowser.Url = New Uri(CStr(e.Node.Tag))
        End If
    End Sub

    ''' <summary>
    ''' Drawing is frozen from mouse down; the matching EndUpdate comes from MouseUp, MouseLeave,
    ''' LostFocus or KeyDown, whichever fires first.
    ''' </summary>
    Private Sub TreeView_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles TreeView.MouseDown
        Dim helpInfo As TreeViewHitTestInfo = TreeView.HitTest(e.Location)
        MouseDownOnTreeViewPlusMinus = helpInfo.Location = TreeViewHitTestLocations.PlusMinus
        TreeView.BeginUpdate()

    End Sub

    Private Sub TreeView_LostFocus(sender As Object, e As EventArgs) Handles TreeView.LostFocus
        TreeView.EndUpdate()
    End Sub

    Private Sub TreeView_MouseLeave(sender As Object, e As EventArgs) Handles TreeView.MouseLeave
        TreeView.EndUpdate()
    End Sub

    Private Sub TreeView_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles TreeView.MouseUp
        TreeView.EndUpdate()
        ' A click on the plus/minus sign only toggles the branch, so the selection is left alone.
        If MouseDownOnTreeViewPlusMinus Then Return

        Dim helpInfo As TreeViewHitTestInfo = TreeView.HitTest(e.Location)

        If helpInfo.Location <> TreeViewHitTestLocations.PlusMinus AndAlso
           helpInfo.Node IsNot Nothing Then

            ' Selection happens on release, from the node under the pointer, even when the click
            ' was on the node's text rather than its row.
            TreeView.SelectedNode = helpInfo.Node

        End If
    End Sub

    Private Sub TreeView_KeyDown(sender As Object, e As KeyEventArgs) Handles TreeView.KeyDown
        TreeView.EndUpdate()
    End Sub

    ''' <summary>
    ''' Keeps the tree in step with links followed inside a page: when the new path differs from the
    ''' selected node's tag, the node for that path is looked up and selected, and AfterSelect then
    ''' skips a second navigation.
    ''' </summary>
    Private Sub WebBrowser_Navigated(sender As Object, e As WebBrowserNavigatedEventArgs) Handles WebBrowser.Navigated
        Dim NavUrlLocalPath As String = e.Url.LocalPath
        If TreeView.SelectedNode IsNot Nothing AndAlso NavUrlLocalPath.Equals(TreeView.SelectedNode.Tag.ToString, StringComparison.InvariantCultureIgnoreCase) Then
            Return
        End If
        Dim FoundNode As TreeNode = Nothing
        If HelpHandler.FindHelpFile(NavUrlLocalPath, FoundNode, clsHelpFile.SearchType.SearchByPath, Nothing) Then TreeView.SelectedNode = FoundNode

    End Sub

    Private Sub txtSearch_Enter(sender As Object, e As EventArgs) Handles txtSearch.Enter

        If DefaultFilterText Then
            txtSearch.Clear()
            txtSearch.ForeColor = System.Drawing.Color.Black
        End If

    End Sub

    Private Sub txtSearch_Leave(sender As Object, e As EventArgs) Handles txtSearch.Leave
        CheckToDefaultFilterText()
    End Sub

    Private Sub CheckToDefaultFilterText()

        If DefaultFilterText Then
            txtSearch.Clear()
            txtSearch.ForeColor = Color.LightGray
            txtSearch.Text = HelpHandler.DefaultSearchText
        End If
    End Sub

    ''' <summary>
    ''' Handles KeyUp, so the text already includes the key just typed; every key rebuilds the tree
    ''' from scratch.
    ''' </summary>
    Private Sub txtSearch_KeyUp(sender As Object, e As KeyEventArgs) Handles txtSearch.KeyUp

        DefaultFilterText = txtSearch.Text.Trim.Length = 0

        Cursor.Current = Cursors.WaitCursor

        Try

            TreeView.BeginUpdate()

            TreeView.Nodes.Clear()

            ' Content matches come first, found by a case-insensitive search through every file
            ' under the Documents folder; file-name matches follow, and the content result is
            ' passed into that search.
            If txtSearch.TextLength > 0 Then
                'For search chracters in files
                Dim PathsFound As System.Collections.ObjectModel.ReadOnlyCollection(Of String) = FileIO.FileSystem.FindInFiles(TempPathDocuments, txtSearch.Text, True, FileIO.SearchOption.SearchAllSubDirectories)
                For Each Path As String In PathsFound
                    ' Clones are added because the originals stay in the cached tree and a node
                    ' can belong to only one tree.
                    TreeView.Nodes.Add(HelpHandler.DicPathToNodes(Path).Clone)
                Next

                'For searchin characters in file name

                For Each Path As String In HelpHandler.SearchFileNameRecursive(txtSearch.Text, PathsFound)
                    TreeView.Nodes.Add(HelpHandler.DicPathToNodes(Path).Clone)
                Next

                ' When exactly one page matches, it opens at once; a single folder node does not.
                If TreeView.Nodes.Count = 1 Then
                    If IO.Path.HasExtension(CStr(TreeView.Nodes(0).Tag)) Then
                        TreeView.SelectedNode = TreeView.Nodes(0)
                    End If
                End If
            Else
                ' Empty text restores the full tree from the cache.
                TreeView.Nodes.AddRange(HelpHandler.TreeViewCache)
            End If

            ' After any rebuild, the node for the page on screen is found again and highlighted.
            For Each node As TreeNode In TreeView.Nodes
                HighlightCurrentBrowserNode(node)
            Next

        Catch
            ' Any failure during the search, such as a lookup in DicPathToNodes throwing, falls
            ' back to the full cached tree.
            TreeView.Nodes.Clear()
            TreeView.Nodes.AddRange(HelpHandler.TreeViewCache)
        Finally
            TreeView.EndUpdate()
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Depth-first search for the node whose tag equals the browser's path. The match takes the
    ''' white highlight from PreviousSelelectedNode, and its parent is expanded so it shows.
    ''' Returning stops only this branch, so the caller's loop still visits the other roots.
    ''' </summary>
    Private Sub HighlightCurrentBrowserNode(ByRef parentNode As TreeNode)

        If parentNode.Tag = GetWebBrowserURL Then
            If PreviousSelelectedNode IsNot Nothing Then PreviousSelelectedNode.BackColor = TreeView.BackColor
            parentNode.BackColor = Color.White
            PreviousSelelectedNode = parentNode
            Return
        Else
            For Each node As TreeNode In parentNode.Nodes
                If node.Tag = GetWebBrowserURL Then
                    If PreviousSelelectedNode IsNot Nothing Then PreviousSelelectedNode.BackColor = TreeView.BackColor
                    node.BackColor = Color.White
                    PreviousSelelectedNode = node
                    parentNode.Expand()
                    Return
                Else

                    HighlightCurrentBrowserNode(node)
                End If
            Next

        End If
    End Sub

    Private Sub ExtractHelpFiles()

        ' A language version sits next to the archive with the language appended, e.g. App.zip
        ' with language de gives App_de.zip, and is used only if that file exists.
        If IO.File.Exists(HelpHandler.HelpFilesPath) = False Then
            Throw New Exception($"Help files not found. Expected location:{vbCrLf}{vbCrLf}{HelpHandler.HelpFilesPath}{vbCrLf}")

        Else
            'see if we have a language

            If HelpHandler.HelpFileLanguage IsNot Nothing AndAlso HelpHandler.HelpFileLanguage.Length > 0 Then
                Dim HelpPath As String = IO.Path.GetDirectoryName(HelpHandler.HelpFilesPath) & "\" & IO.Path.GetFileNameWithoutExtension(HelpHandler.HelpFilesPath) & "_" & HelpHandler.HelpFileLanguage & IO.Path.GetExtension(HelpHandler.HelpFilesPath)
                If IO.File.Exists(HelpPath) Then
                    HelpHandler.HelpFilesPath = HelpPath
                End If
            End If
        End If

        Try
            ' Old contents are removed first so pages left from an earlier run are not read into
            ' the tree.
            If IO.Directory.Exists(TempPathRoot) Then IO.Directory.Delete(TempPathRoot, True)
            Dim zip As C1ZipFile = New C1ZipFile(HelpHandler.HelpFilesPath)
            zip.Entries.ExtractFolder(TempPathRoot)
        Catch ex As Exception
            ' Rewrapped with a readable prefix for the constructor's message box.
            Throw New Exception("Unable to extract help files: " & vbCrLf & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Selects the page registered under key, falling back to key2; a null or blank key selects the
    ''' first node, and the special key "CloseHelp" closes the form instead.
    ''' </summary>
    Public Sub SelectKey(ByVal key As String, Optional ByVal key2 As String = "")
        If key IsNot Nothing AndAlso key.Equals("CloseHelp") Then
            Me.Close()
            Return
        End If

        ' A key lookup needs the full tree, so an active search is cleared and the prompt restored
        ' first.
        If DefaultFilterText = False Then
            TreeView.BeginUpdate()
            TreeView.Nodes.Clear()
            TreeView.Nodes.AddRange(HelpHandler.TreeViewCache)
            DefaultFilterText = True
            CheckToDefaultFilterText()
            TreeView.EndUpdate()

        End If

        If key Is Nothing OrElse key.Trim.Length = 0 Then

            If TreeView.Nodes.Count > 0 Then TreeView.SelectedNode = TreeView.Nodes(0)

        Else
            Dim FoundNode As TreeNode = Nothing
            If HelpHandler.FindHelpFile(key, FoundNode, clsHelpFile.SearchType.SearchByKey, Nothing) Then
                TreeView.SelectedNode = FoundNode
            Else
                If key2.Length > 0 Then
                    If HelpHandler.FindHelpFile(key2, FoundNode, clsHelpFile.SearchType.SearchByKey, Nothing) Then
                        TreeView.SelectedNode = FoundNode
                    End If
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Messages that WndProcHelpKeyHandler reports as handled stop here; all others go on to normal
    ''' form processing.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)
        If WndProcHelpKeyHandler(m, Me) Then Return
        MyBase.WndProc(m)
    End Sub


End Class
