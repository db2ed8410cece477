Imports EventType = DirectoryRecursionEngine.DirectoryEngine.EventType

''' <summary>Folders to Help: a folder tree of pages becomes help whose TOC follows the folders.</summary>
Public Class FoldersToHelpTests

    ''' <summary>A tree: a.htm, Guide/b.htm, Guide/c.htm, Ref/d.htm, Ref/Deep/e.htm, Ref/notes.txt.</summary>
    Private Shared Function Tree() As String
        ' Each page's title is Page plus its upper-cased base name, a.htm giving Page A, and its
        ' body is its relative path, so pages can be told apart by either.
        Dim root As String = Ui.NewFolder()
        For Each f As String In {"a.htm", "Guide/b.htm", "Guide/c.htm", "Ref/d.htm", "Ref/Deep/e.htm"}
            Dim file As String = Path.Combine(root, f)
            ' CreateDirectory makes Ref and Ref/Deep in one call and does nothing when the folder
            ' exists.
            Directory.CreateDirectory(Path.GetDirectoryName(file))
            IO.File.WriteAllText(file, "<html><head><title>Page " & Path.GetFileNameWithoutExtension(f).ToUpper & "</title></head><body><p>" & f & "</p></body></html>")
        Next
        ' The only file that is not HTML, taken only when the filter asks for .txt.
        IO.File.WriteAllText(Path.Combine(root, "Ref", "notes.txt"), "notes")
        Return root
    End Function

    Private Shared Function Build(ByVal root As String, Optional ByVal filter As String = ".htm*", Optional ByVal depth As String = "99", Optional ByVal folderName As String = "",
                                  Optional ByVal project As String = Nothing, Optional ByVal onEvent As Action(Of DirectoryRecursionEngine.DirectoryEngine, EventType) = Nothing) As Engine
        Dim run As Engine = Nothing
        Ui.Run(Sub()
                   ' run is set before Run starts, so the wrapped onEvent can reach run.Engine
                   ' while the job is still raising events.
                   run = New Engine(root, filter, If(project, ProjectFileTests.NewProject("tree.1ch")))
                   ' The wrapper drops the message and passes the engine instead, so a handler can
                   ' call StopRecursion mid-walk; root is also the project path, and the results
                   ' land under root/_help.
                   run.Run("Folders to Help", root, caption:="Tree", format:=3, depth:=depth, folderName:=folderName, filter:=filter,
                           onEvent:=If(onEvent Is Nothing, Nothing, Sub(type, message) onEvent(run.Engine, type)))
               End Sub)
        Return run
    End Function

    ''' <summary>
    ''' Each &lt;li&gt; of _help/index.htm yields its link target when it has one and its plain text
    ''' otherwise: &lt;li&gt;&lt;a href="a.htm"&gt;Page A gives a.htm, and a folder item such as
    ''' &lt;li&gt;Ref&lt;ul&gt; gives Ref.
    ''' </summary>
    Private Shared Function Links(ByVal root As String) As String()
        Return Text.RegularExpressions.Regex.Matches(IO.File.ReadAllText(Path.Combine(root, "_help", "index.htm")), "<li>(?:<a href=""([^""]+)"">)?([^<]+)").Cast(Of Text.RegularExpressions.Match) _
            .Select(Function(m) If(m.Groups(1).Success, m.Groups(1).Value, m.Groups(2).Value)).ToArray
    End Function

    ''' <summary>The window, cleared, on the Folders to Help tab to build a CHM of the tree.</summary>
    Private Shared Function FoldersTab(ByVal root As String) As OneClickHelp
        Dim w = Ui.Window
        w.mnuClearForms.PerformClick()
        ' Index 2 is the Folders to Help tab, and the project path is the root of the tree.
        w.tcProgramms.SelectedIndex = 2
        w.txtProjectPath.Text = root
        w.txtChmCaption.Text = "Tree"
        ' Format index 0 builds a CHM, which the first test opens.
        w.cmbHelpFormat.SelectedIndex = 0
        Return w
    End Function

    <Fact>
    Public Sub TheFoldersTabBuildsAChmWhoseTocFollowsTheFolders()
        Dim root As String = Tree()
        Ui.Run(Sub()
                   Dim w = FoldersTab(root)
                   w.btnRunDir.PerformClick()
                   ' Five pages are found, notes.txt being left out by the default filter, in
                   ' three folders: Guide, Ref and Deep.
                   Assert.EndsWith("5", w.sbFiles.Text)
                   Assert.EndsWith("3", w.sbFolders.Text)
               End Sub)
        ' Pages appear by title, and each folder lists its pages before its subfolders: the root
        ' gives Page A before Guide, and Ref gives Page D before Deep.
        Assert.Equal({"Page A", "Guide", "Page B", "Page C", "Ref", "Page D", "Deep", "Page E"}, WordToHelpTests.Names(Path.Combine(root, "_help", "Tree.hhc")))
        Assert.Contains("/Ref/Deep/e.htm", WordToHelpTests.ChmFiles(Path.Combine(root, "_help", "Tree.chm")))
        ' The source page must be left exactly as it was written.
        Assert.Equal("<html><head><title>Page A</title></head><body><p>a.htm</p></body></html>", IO.File.ReadAllText(Path.Combine(root, "a.htm")))
    End Sub

    <Fact>
    Public Sub CancellingAFolderPickerKeepsThePathThatWasThere()
        ' Closes a folder picker through its Cancel button, found among all its nested controls.
        Dim cancel As Action(Of Form) = Sub(f) Ui.Descendants(f).OfType(Of Button).First(Function(b) b.Text = "Cancel").PerformClick()
        Ui.Run(Sub()
                   ' The paths need not exist, since each picker is only opened and cancelled.
                   Dim w = FoldersTab("/docs/out")
                   w.txtNavigationImages.Text = "/docs/img"
                   Ui.WithDialog(cancel, Sub() w.btnSelectNavigationImages1.PerformClick())
                   Ui.WithDialog(cancel, Sub() w.btnOpenFolder.PerformClick())
                   ' Tab 0 has its own project path button, checked here as well.
                   w.tcProgramms.SelectedIndex = 0
                   Ui.WithDialog(cancel, Sub() w.btnProjectPath.PerformClick())
                   Assert.Equal("/docs/img", w.txtNavigationImages.Text)
                   Assert.Equal("/docs/out", w.txtProjectPath.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub TheFilterAndTheDepthChooseTheFilesTaken()
        Dim root As String = Tree()
        ' *.txt, a.htm with depth 1 keeps a.htm at the root and notes.txt one level down; Guide,
        ' having no match, is left out, and Ref shows as an entry without a link.
        Build(root, filter:="*.txt, a.htm", depth:="1")
        Assert.Equal({"a.htm", "Ref", "Ref/notes.txt"}, Links(root))
    End Sub

    <Fact>
    Public Sub TheFolderNameFileGivesFoldersAndPagesOtherCaptions()
        Dim root As String = Tree()
        Dim names As String = Path.Combine(Ui.NewFolder(), "names.txt")
        ' Each line is a folder or page name as it appears in the tree, an equals sign, and the
        ' caption to show instead.
        IO.File.WriteAllLines(names, {"Guide=User guide", "d.htm=Reference"})
        Build(root, folderName:=names)
        Dim index As String = IO.File.ReadAllText(Path.Combine(root, "_help", "index.htm"))
        ' A folder caption is plain text before its nested list, while a page caption becomes its
        ' link text.
        Assert.Contains("<li>User guide<ul>", index)
        Assert.Contains(">Reference</a>", index)
    End Sub

    <Fact>
    Public Sub NavigationLinksThePagesInTocOrder()
        Dim root As String = Tree()
        Dim project As String = ProjectFileTests.NewProject("nav.1ch")
        ProjectFileTests.SetValues(project, "BackHomeNext", "HeaderOn", "True", "FooterOn", "False", "Navigation", "True")
        Build(root, project:=project)
        Dim c As String = IO.File.ReadAllText(Path.Combine(root, "_help", "Guide", "c.htm"))
        ' Links are relative to Guide/c.htm: Back to b.htm beside it, Home to ../a.htm, the first
        ' page, and Next to ../Ref/d.htm, the page after c in TOC order even though it sits in
        ' another folder.
        Assert.Contains("<a class=""back"" href=""b.htm"">Back</a> <a class=""home"" href=""../a.htm"">Home</a> <a class=""next"" href=""../Ref/d.htm"">Next</a>", c)
        ' With the header on and the footer off, exactly one navigation block is expected.
        Assert.Equal(1, Text.RegularExpressions.Regex.Matches(c, "class=""navigation""").Count)
    End Sub

    <Fact>
    Public Sub StopEndsTheWalkBetweenFiles()
        Dim root As String = Tree()
        ' Stops the walk from inside the first Files event.
        Dim run As Engine = Build(root, onEvent:=Sub(engine, type) If type = EventType.Files Then engine.StopRecursion())
        ' The stop comes as a SysMSG after a single Files event, with no End event and no
        ' index.htm, so the walk ended before the help was written.
        Assert.Equal("The build was stopped.", run.Message(EventType.SysMSG))
        Assert.Equal(1, run.Events.Where(Function(e) e.Item1 = EventType.Files).Count)
        Assert.Null(run.Message(EventType.End))
        Assert.False(IO.File.Exists(Path.Combine(root, "_help", "index.htm")))
    End Sub

    <Fact>
    Public Sub AfterAStopTheNextMistakeShowsOneMessage()
        Dim root As String = Tree()
        Ui.Run(Sub()
                   Dim w = FoldersTab(root)
                   ' Clicks Stop from inside the first Files event, as a user would during the
                   ' walk.
                   AddHandler DirectoryRecursionEngine.DirectoryEngine.RecursionProcessed1, Sub(message, files, folders, type) If type = EventType.Files Then w.btnStopThread.PerformClick()
                   w.btnRunDir.PerformClick()
                   Assert.Equal("The build was stopped.", w.sbMessages.Text)
                   ' A folder-name file that does not exist makes the next run fail.
                   w.txtFolderName.Text = Path.Combine(root, "missing.txt")
                   w.btnRunDir.PerformClick()
                   ' After the window's messages have been pumped for a while, exactly one
                   ' unexpected message naming the missing file must have been shown.
                   Ui.Pump(700)
                   Assert.Equal(1, Ui.Unexpected.Count)
                   Assert.Contains("missing.txt", Ui.Unexpected(0))
                   ' Cleared, so this message does not count against later checks.
                   Ui.Unexpected.Clear()
               End Sub)
    End Sub

    <Fact>
    Public Sub TheHtmlStartPageKeepsTheTreesOwnIndexPage()
        Dim root As String = Tree()
        ' The tree brings its own index.htm, the name the start page of the help would take.
        IO.File.WriteAllText(Path.Combine(root, "index.htm"), "<html><head><title>Own start</title></head><body><p>mine</p></body></html>")
        Build(root)
        ' The tree's page is kept as _help/index.htm, and the generated start page moves to
        ' _index.htm, linking to it by its title.
        Assert.Contains("<p>mine</p>", IO.File.ReadAllText(Path.Combine(root, "_help", "index.htm")))
        Assert.Contains("<a href=""index.htm"">Own start</a>", IO.File.ReadAllText(Path.Combine(root, "_help", "_index.htm")))
    End Sub

End Class
