Imports System.IO.Compression
Imports System.Text.RegularExpressions
Imports EventType = DirectoryRecursionEngine.DirectoryEngine.EventType

''' <summary>Word to Help: a document becomes help in the format and style chosen.</summary>
Public Class WordToHelpTests

    ''' <summary>An RTF document whose paragraphs are headings (level, text) each followed by a line of text.</summary>
    Friend Shared Function Rtf(ByVal folder As String, ByVal ParamArray headings As Object()) As String
        ' Each (level, text) pair becomes a paragraph with style \sN, which the stylesheet names
        ' heading N, followed by a Normal paragraph. For example, (2, "Beta") gives {\pard\s2
        ' Beta\par} and then {\pard\s0 Text of Beta.\par}.
        Dim body As String = ""
        For i As Integer = 0 To headings.Length - 1 Step 2
            body &= "{\pard\s" & headings(i) & " " & headings(i + 1) & "\par}" & vbLf & "{\pard\s0 Text of " & headings(i + 1) & ".\par}" & vbLf
        Next
        ' The file name is fixed, so a folder holds only one such document. Output names derive
        ' from it, such as manual.hhc and manual_001.htm.
        Dim file As String = Path.Combine(folder, "manual.rtf")
        ' The stylesheet declares only styles 0 to 3, so a heading level above 3 has no named
        ' style.
        IO.File.WriteAllText(file, "{\rtf1\ansi\deff0{\fonttbl{\f0 Arial;}}{\stylesheet{\s0 Normal;}{\s1 heading 1;}{\s2 heading 2;}{\s3 heading 3;}}" & vbLf & body & "}" & vbLf)
        Return file
    End Function

    ''' <summary>An HTML page with a style block and the headings (level, text).</summary>
    Friend Shared Function Page(ByVal folder As String, ByVal name As String, ByVal ParamArray headings As Object()) As String
        ' For example, (2, "Two") gives <h2>Two</h2><p>Text of Two.</p>. The navy rule in the
        ' style block is what the CSS test looks for to see that a page keeps the document's own
        ' style.
        Dim body As String = ""
        For i As Integer = 0 To headings.Length - 1 Step 2
            body &= "<h" & headings(i) & ">" & headings(i + 1) & "</h" & headings(i) & "><p>Text of " & headings(i + 1) & ".</p>" & vbLf
        Next
        Dim file As String = Path.Combine(folder, name)
        IO.File.WriteAllText(file, "<html><head><title>" & name & "</title><style>p { color: navy }</style></head><body>" & vbLf & body & "</body></html>")
        Return file
    End Function

    ''' <summary>The names of a sitemap's entries (.hhc, .hhk) in their order.</summary>
    Friend Shared Function Names(ByVal sitemap As String) As String()
        ' Captures each entry's Name value in file order. Nesting is lost here, so the TOC test
        ' checks it with its own pattern.
        Return Regex.Matches(IO.File.ReadAllText(sitemap), "name=""Name"" value=""([^""]*)""").Cast(Of Match).Select(Function(m) m.Groups(1).Value).ToArray
    End Function

    ''' <summary>
    ''' Lists the archive with chmls from the PATH and reads all output before waiting, so a full
    ''' pipe cannot stall the child. Only trimmed lines ending in .htm are kept.
    ''' </summary>
    Friend Shared Function ChmFiles(ByVal chm As String) As String()
        Dim p As Process = Process.Start(New ProcessStartInfo("chmls", "-n list """ & chm & """") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim listed As String = p.StandardOutput.ReadToEnd
        p.WaitForExit()
        Return listed.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Select(Function(l) l.Trim).Where(Function(l) l.EndsWith(".htm")).ToArray
    End Function

    <Fact>
    Public Sub TheWordTabBuildsACompiledChmWhoseTocHoldsTheHeadings()
        Dim folder As String = Ui.NewFolder()
        Dim doc As String = Rtf(folder, 1, "Alpha", 2, "Beta", 1, "Gamma")
        Dim output As String = Path.Combine(folder, "manual")
        Ui.Run(Sub()
                   Dim w = Ui.Window
                   w.mnuClearForms.PerformClick()
                   w.tcProgramms.SelectedIndex = 0
                   w.txtFileFolder.Text = doc
                   w.txtProjectPath.Text = output
                   w.txtChmCaption.Text = "Manual"
                   ' Format index 0 builds a compiled CHM. Three headings give three pages, and
                   ' the status bar's file count ends with that number.
                   w.cmbHelpFormat.SelectedIndex = 0
                   w.btnRun.PerformClick()
                   Assert.StartsWith("Time:", w.sbTime.Text)
                   Assert.EndsWith("3", w.sbFiles.Text)
               End Sub)
        Assert.Equal({"Alpha", "Beta", "Gamma"}, Names(Path.Combine(output, "manual.hhc")))
        ' Line endings are unified first. Beta must sit in a nested list after Alpha's entry
        ' because it is a level-2 heading.
        Assert.Matches("Alpha.*</OBJECT>\s*<UL>\s*<LI>[^\n]*Beta", IO.File.ReadAllText(Path.Combine(output, "manual.hhc")).Replace(vbCrLf, vbLf))
        ' Pages are named after the document, with a three-digit counter in heading order.
        Assert.Equal({"/manual_001.htm", "/manual_002.htm", "/manual_003.htm"}, ChmFiles(Path.Combine(output, "manual.chm")))
    End Sub

    <Fact>
    Public Sub TheDocumentIsSplitDownToTheHeadingLevelGiven()
        Dim folder As String = Ui.NewFolder()
        Dim source As String = Page(folder, "levels.htm", 1, "One", 2, "Two", 3, "Three", 1, "Four")
        Dim project As String = ProjectFileTests.NewProject("levels.1ch")
        ' With depth 2 only levels 1 and 2 start pages. One, Two and Four become pages 001 to 003
        ' in the index, and Three stays inside page 002 with Two.
        Ui.Run(Sub() Call New Engine(source, "", project).Run("Word to Help", Path.Combine(folder, "out"), depth:="2", format:=3))
        Assert.Equal({"One", "Two", "Four"}, Regex.Matches(IO.File.ReadAllText(Path.Combine(folder, "out", "index.htm")), ">([^<>]+)</a>").Cast(Of Match).Select(Function(m) m.Groups(1).Value).ToArray)
        Assert.Contains("<h3>Three</h3>", IO.File.ReadAllText(Path.Combine(folder, "out", "levels_002.htm")))
    End Sub

    <Fact>
    Public Sub EachFormatWritesItsFiles()
        Dim folder As String = Ui.NewFolder()
        Dim source As String = Page(folder, "formats.htm", 1, "One", 2, "Two")
        Dim project As String = ProjectFileTests.NewProject("formats.1ch")
        Dim out = Function(format As Integer) Path.Combine(folder, "f" & format)
        Ui.Run(Sub()
                   ' Formats 1 to 5 run one after another, each into its own folder, and none may
                   ' report an error event.
                   For format As Integer = 1 To 5
                       Dim run As Engine = New Engine(source, "", project).Run("Word to Help", out(format), format:=format)
                       Assert.Null(run.Message(EventType.Error))
                   Next
               End Sub)
        ' Format 1 writes an HxS, read here as a zip archive, and an HxT table of contents.
        Using hxs As ZipArchive = ZipFile.OpenRead(Path.Combine(out(1), "formats.HxS"))
            Assert.Contains("formats_002.htm", hxs.Entries.Select(Function(e) e.FullName))
        End Using
        Assert.Contains("Url=""formats_002.htm""", IO.File.ReadAllText(Path.Combine(out(1), "formats.HxT")))
        ' Format 2 writes both a CHM and an HxS, format 3 writes HTML with index.htm, and format 4
        ' writes ASPX pages with default.aspx.
        Assert.True(IO.File.Exists(Path.Combine(out(2), "formats.chm")) AndAlso IO.File.Exists(Path.Combine(out(2), "formats.HxS")))
        Assert.Contains("<a href=""formats_002.htm"">Two</a>", IO.File.ReadAllText(Path.Combine(out(3), "index.htm")))
        Assert.Contains("<a href=""formats_002.aspx"">Two</a>", IO.File.ReadAllText(Path.Combine(out(4), "default.aspx")))
        Assert.True(IO.File.Exists(Path.Combine(out(4), "formats_001.aspx")))
        ' Format 5 packs the pages into an mshc. The second page names the first topic as its TOC
        ' parent, since Two is a level-2 heading under One.
        Using mshc As ZipArchive = ZipFile.OpenRead(Path.Combine(out(5), "formats.mshc"))
            Using r As New StreamReader(mshc.GetEntry("formats_002.htm").Open)
                Assert.Contains("<meta name=""Microsoft.Help.TocParent"" content=""formats-1""/>", r.ReadToEnd)
            End Using
        End Using
        Assert.Contains("href=""formats.mshc""", IO.File.ReadAllText(Path.Combine(out(5), "HelpContentSetup.msha")))
    End Sub

    <Fact>
    Public Sub TheCssChoiceStylesThePages()
        Dim folder As String = Ui.NewFolder()
        Dim source As String = Page(folder, "styled.htm", 1, "One", 1, "Two")
        Dim own As String = Path.Combine(folder, "own.css")
        IO.File.WriteAllText(own, "body { color: green }")
        Dim project As String = ProjectFileTests.NewProject("styled.1ch")
        ' Header, footer and navigation are switched on for every run. Plain OneClickHelp must
        ' therefore leave out the navigation links on its own.
        ProjectFileTests.SetValues(project, "BackHomeNext", "HeaderOn", "True", "FooterOn", "True", "Navigation", "True")
        ' Each run's folder is the CSS name with spaces, & and / removed. For example,
        ' OneClickHelp & Navigation becomes OneClickHelpNavigation, and the full path of own.css
        ' becomes a single folder name under this folder.
        Dim first = Function(css As String) IO.File.ReadAllText(Path.Combine(folder, css.Replace(" ", "").Replace("&", "").Replace("/", ""), "styled_001.htm"))
        Ui.Run(Sub()
                   For Each css As String In {"Word", "OneClickHelp", "OneClickHelp & Navigation", own}
                       Call New Engine(source, "", project).Run("Word to Help", Path.Combine(folder, css.Replace(" ", "").Replace("&", "").Replace("/", "")), css:=css, format:=3)
                   Next
               End Sub)
        ' Word keeps the page's own style block, and OneClickHelp links its stylesheet without
        ' navigation. The navigation choice adds a Next link to page 2, and an own file is linked
        ' by name and copied beside the pages.
        Assert.Contains("<style>p { color: navy }</style>", first("Word"))
        Assert.Contains("href=""OneClickHelp.css""", first("OneClickHelp"))
        Assert.DoesNotContain("class=""navigation""", first("OneClickHelp"))
        Assert.Contains("<a class=""next"" href=""styled_002.htm"">Next</a>", first("OneClickHelp & Navigation"))
        Assert.Contains("href=""own.css""", first(own))
        Assert.True(IO.File.Exists(Path.Combine(folder, own.Replace("/", ""), "own.css")))
    End Sub

    <Fact>
    Public Sub ANewProjectWithNavigationCssGetsTheLinks()
        Dim folder As String = Ui.NewFolder()
        Dim source As String = Page(folder, "fresh.htm", 1, "One", 1, "Two")
        Ui.Run(Sub()
                   Dim w = Ui.Window
                   ' With the form cleared no project is loaded. Running must then create
                   ' default.1ch in the source document's folder and make it current; the path is
                   ' compared with forward slashes.
                   w.mnuClearForms.PerformClick()
                   w.tcProgramms.SelectedIndex = 0
                   w.txtFileFolder.Text = source
                   w.txtProjectPath.Text = Path.Combine(folder, "out")
                   w.cmbHelpFormat.SelectedIndex = 3
                   ' CSS index 2 is the navigation choice. The Next link checked below shows that
                   ' a new project gets the switches it needs.
                   w.cmbCssFile.SelectedIndex = 2
                   w.btnRun.PerformClick()
                   Assert.Equal(Path.Combine(folder, "default.1ch"), w.ProjectFile.Replace("\", "/"))
               End Sub)
        Assert.Contains("<a class=""next"" href=""fresh_002.htm"">Next</a>", IO.File.ReadAllText(Path.Combine(folder, "out", "fresh_001.htm")))
    End Sub

    <Fact>
    Public Sub OnlyTheDemoVersionMarksItsPages()
        Dim folder As String = Ui.NewFolder()
        Dim source As String = Page(folder, "demo.htm", 1, "One")
        Dim project As String = ProjectFileTests.NewProject("demo.1ch")
        Ui.Run(Sub()
                   ' The same source and project run once unlicensed and once licensed, and only
                   ' the unlicensed output may carry the demo note.
                   Call New Engine(source, "", project, licensed:=False).Run("Word to Help", Path.Combine(folder, "demo"), format:=3)
                   Call New Engine(source, "", project, licensed:=True).Run("Word to Help", Path.Combine(folder, "licensed"), format:=3)
               End Sub)
        Assert.Contains("demo version of OneClickHelp", IO.File.ReadAllText(Path.Combine(folder, "demo", "demo_001.htm")))
        Assert.DoesNotContain("demo version", IO.File.ReadAllText(Path.Combine(folder, "licensed", "demo_001.htm")))
    End Sub

    <Fact>
    Public Sub AMissingWordFileEndsInAnErrorEvent()
        Dim folder As String = Ui.NewFolder()
        Dim project As String = ProjectFileTests.NewProject("missing.1ch")
        Dim run As Engine = Nothing
        ' The Word file does not exist. The run is expected to report an error that names it and
        ' never to reach the end event.
        Ui.Run(Sub() run = New Engine(Path.Combine(folder, "gone.docx"), "", project).Run("Word to Help", Path.Combine(folder, "out")))
        Assert.Contains("gone.docx", run.Message(EventType.Error))
        Assert.Null(run.Message(EventType.End))
    End Sub

End Class
