Imports System.IO.Compression
Imports TJHelp

''' <summary>
''' The viewer as modMain joins it: a clsHelpViewerHandler made from the parsed switches, whose
''' HelpForm reads the help pages and selects the page for the key. Each test writes a small help
''' folder (Documents\Introduction.htm, Documents\Orders\frmOrder.htm and OrderSearch.htm) below a
''' temp folder of its own.
''' </summary>
Public Class HelpViewerTests
    Implements IDisposable

    Private ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "TJHelpTests_" & Guid.NewGuid.ToString("N"))

    Public Sub New()
        ' The viewer joins paths with "\"; under Mono that needs MONO_IOMAP=all, and without it the
        ' form would stop on a message box.
        Assert.True(Directory.Exists(Path.GetDirectoryName(Root) & "\"), "Run the tests with MONO_IOMAP=all.")
        Directory.CreateDirectory(Root)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Directory.Exists(Root) Then Directory.Delete(Root, True)
    End Sub

    Private Function WriteHelpFolder(ByVal Name As String, Optional ByVal Heading As String = "Order entry") As String
        Dim Documents As String = Path.Combine(Root, Name, "Documents")
        Directory.CreateDirectory(Path.Combine(Documents, "Orders"))
        File.WriteAllText(Path.Combine(Documents, "Introduction.htm"), "<html><body><h1>Introduction</h1></body></html>")
        File.WriteAllText(Path.Combine(Documents, "Orders", "frmOrder.htm"), "<html><body><h1>" & Heading & "</h1><p>Type the order lines.</p></body></html>")
        File.WriteAllText(Path.Combine(Documents, "Orders", "OrderSearch.htm"), "<html><body><h1>Order search</h1></body></html>")
        Return Path.Combine(Root, Name)
    End Function

    Private Shared Function NewHandler(ByVal HelpFilesPath As String, ByVal Key As String, Optional ByVal Unzipped As Boolean = True, Optional ByVal Language As String = Nothing) As clsHelpViewerHandler
        Dim Args As New modMain.strucArgs With {.HelpFilesPath = HelpFilesPath, .FormTitle = "Sales Help " & Guid.NewGuid.ToString("N"),
                                                .DefaultSearchText = "Search", .KeyToFocus = Key, .HelpFileLanguage = Language,
                                                .HelpsAlreadyUnzipped = Unzipped}
        Return New clsHelpViewerHandler(Args)
    End Function

    <Fact>
    Public Sub HelpFolder_OpensOnThePageOfTheKey()
        Dim Folder As String = WriteHelpFolder("SALES")
        Using Handler As clsHelpViewerHandler = NewHandler(Folder, "frmOrder")
            Dim Form As frmHelp = Handler.HelpForm

            Assert.Equal(Handler.FormTitle, Form.Text)
            Assert.Equal({"Introduction", "Orders"}, Form.TreeView.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
            Assert.Equal({"frmOrder", "OrderSearch"}, Form.TreeView.Nodes(1).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
            Assert.Equal(Path.Combine(Folder, "Documents", "Orders", "frmOrder.htm"), CStr(Form.TreeView.SelectedNode.Tag))
        End Using
    End Sub

    ''' <summary>
    ''' With /unzipped a path naming the archive reads the folder of the same name beside it.
    ''' </summary>
    <Fact>
    Public Sub HelpFolder_OpensWhenThePathNamesTheArchive()
        Dim Folder As String = WriteHelpFolder("SALES")
        Using Handler As clsHelpViewerHandler = NewHandler(Folder & ".zip", "frmOrder")
            Assert.Equal("frmOrder", Handler.HelpForm.TreeView.SelectedNode.Text)
        End Using
    End Sub

    ''' <summary>
    ''' The applications start the viewer as "...\Help Files\TJHelp.exe"; Mono then seeks its
    ''' assemblies before the path's last "/", not in Help Files, so the resources its window loads
    ''' must be read by mscorlib's own reader (a preserialized icon names one of another assembly).
    ''' </summary>
    <Fact>
    Public Sub Resources_AreReadWithoutAnAssemblyBesideTheViewer()
        Using Reader As New Resources.ResourceReader(GetType(frmHelp).Assembly.GetManifestResourceStream("TJHelp.Resources.resources"))
            Assert.Equal({"Icon"}, Reader.Cast(Of DictionaryEntry).Select(Function(e) CStr(e.Key)))
        End Using
    End Sub

    ''' <summary>
    ''' Keys match without regard to case, the second key is tried when the first finds nothing, a
    ''' folder is found by its name, and a blank key selects the first entry.
    ''' </summary>
    <Fact>
    Public Sub SelectKey_MatchesNamesAndFallsBackToSecondKey()
        Using Handler As clsHelpViewerHandler = NewHandler(WriteHelpFolder("SALES"), "FRMORDER")
            Dim Form As frmHelp = Handler.HelpForm
            Assert.Equal("frmOrder", Form.TreeView.SelectedNode.Text)

            Form.SelectKey("NoSuchPage", "ordersearch")
            Assert.Equal("OrderSearch", Form.TreeView.SelectedNode.Text)

            Form.SelectKey("NoSuchPage", "")
            Assert.Equal("OrderSearch", Form.TreeView.SelectedNode.Text)

            Form.SelectKey("Orders")
            Assert.Equal("Orders", Form.TreeView.SelectedNode.Text)

            Form.SelectKey(" ")
            Assert.Equal("Introduction", Form.TreeView.SelectedNode.Text)
        End Using
    End Sub

    ''' <summary>
    ''' Without /unzipped the archive is unpacked (the language version when there is one) into a
    ''' temp folder named after the title, which goes again when the viewer closes.
    ''' </summary>
    <Fact>
    Public Sub HelpArchive_IsUnpackedInLanguageAndRemovedOnClose()
        Dim Archive As String = Path.Combine(Root, "SALES.zip")
        ZipFile.CreateFromDirectory(WriteHelpFolder("en", "Order entry"), Archive)
        ZipFile.CreateFromDirectory(WriteHelpFolder("de", "Auftragserfassung"), Path.Combine(Root, "SALES_de.zip"))

        Dim Handler As clsHelpViewerHandler = NewHandler(Archive, "frmOrder", False, "de")
        Dim Unpacked As String = Path.Combine(Path.GetTempPath(), Handler.FormTitle)
        Try
            Dim Form As frmHelp = Handler.HelpForm
            Assert.Contains("Auftragserfassung", File.ReadAllText(CStr(Form.TreeView.SelectedNode.Tag)))
            Assert.StartsWith(Unpacked, CStr(Form.TreeView.SelectedNode.Tag))
        Finally
            Handler.Dispose()
        End Try
        Assert.False(Directory.Exists(Unpacked))
    End Sub

    ''' <summary>
    ''' The search box lists the pages whose text holds the search (the form's FindInFiles, looked up
    ''' in DicPathToNodes), then the pages and folders whose name holds it, each once.
    ''' </summary>
    <Fact>
    Public Sub Search_FindsPagesByTextThenByName()
        Dim Folder As String = WriteHelpFolder("SALES")
        Using Handler As clsHelpViewerHandler = NewHandler(Folder, "Introduction")
            Dim Form As frmHelp = Handler.HelpForm
            Dim Documents As String = Path.GetDirectoryName(Folder) & "\" & Path.GetFileName(Folder) & "\Documents\"

            Dim ByText = FileIO.FileSystem.FindInFiles(Documents, "order lines", True, FileIO.SearchOption.SearchAllSubDirectories)
            Assert.Equal({"frmOrder"}, ByText.Select(Function(p) Handler.DicPathToNodes(p).Text))

            Dim ByName As List(Of String) = Handler.SearchFileNameRecursive("ORDER", ByText)
            Assert.Equal({"Orders", "OrderSearch"}, ByName.Select(Function(p) Handler.DicPathToNodes(p).Text))
        End Using
    End Sub

End Class
