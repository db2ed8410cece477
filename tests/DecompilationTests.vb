Imports System.IO.Compression
Imports EventType = DirectoryRecursionEngine.DirectoryEngine.EventType

''' <summary>Decompilation and Collection: a CHM or HxS unpacked, help files joined under one master.</summary>
Public Class DecompilationTests

    ''' <summary>A help file built by the program from a page of the headings given, in the format given (0 CHM, 1 HxS).</summary>
    Friend Shared Function Help(ByVal folder As String, ByVal name As String, ByVal format As Integer, ByVal ParamArray headings As Object()) As String
        ' Builds one HTML page from the heading pairs, then runs the Word to Help job into folder
        ' with the name as caption; the returned path is name.HxS for format 1 and name.chm for
        ' any other format.
        Dim source As String = WordToHelpTests.Page(Ui.NewFolder(), name & ".htm", headings)
        Ui.Run(Sub() Call New Engine(source, "", ProjectFileTests.NewProject(name & ".1ch")).Run("Word to Help", folder, caption:=name, format:=format))
        Return Path.Combine(folder, name & If(format = 1, ".HxS", ".chm"))
    End Function

    <Fact>
    Public Sub TheDecompilationTabUnpacksAChmIntoItsPagesAndAProject()
        ' A level-one One and a level-two Two; the unpacked pages are numbered from 001 in heading
        ' order.
        Dim chm As String = Help(Ui.NewFolder(), "unpacked", 0, 1, "One", 2, "Two")
        ' out does not exist yet, so the tab itself must create it.
        Dim output As String = Path.Combine(Ui.NewFolder(), "out")
        Ui.Run(Sub()
                   Dim w = Ui.Window
                   w.mnuClearForms.PerformClick()
                   w.tcProgramms.SelectedIndex = 4
                   w.txtFileFolder.Text = chm
                   w.txtProjectPath.Text = output
                   ' Unchecked, so only the pages and the project come out, with no HxS compiled
                   ' from them.
                   w.chkHxsCompilation.Checked = False
                   w.btnRunDecompillation.PerformClick()
                   ' sbTime starts with Time: once the run has ended.
                   Assert.StartsWith("Time:", w.sbTime.Text)
               End Sub)
        Assert.Contains("<h2>Two</h2>", IO.File.ReadAllText(Path.Combine(output, "unpacked_002.htm")))
        Dim project As String = IO.File.ReadAllText(Path.Combine(output, "unpacked.hhp"))
        Assert.Contains("Contents file=unpacked.hhc", project)
        ' The [FILES] section must list the pages in order, one per CRLF line.
        Assert.Contains("unpacked_001.htm" & vbCrLf & "unpacked_002.htm", project)
        ' No entry may start with # or $, the first characters of a CHM's internal system files,
        ' so those must not be unpacked into output.
        Assert.False(Directory.EnumerateFileSystemEntries(output).Any(Function(f) "#$".Contains(Path.GetFileName(f)(0))))
    End Sub

    <Fact>
    Public Sub TheCollectionTabJoinsTheChmsUnderAMasterWhoseTocMergesEach()
        Dim folder As String = Ui.NewFolder()
        Help(folder, "first", 0, 1, "One")
        ' A renamed CHM, its extension in capitals: its TOC file keeps the name it was compiled with.
        IO.File.Move(Help(folder, "second", 0, 1, "Two"), Path.Combine(folder, "OLD.CHM"))
        Ui.Run(Sub()
                   Dim w = Ui.Window
                   w.mnuClearForms.PerformClick()
                   ' Index 3 is the Collection tab, which joins the CHMs found in the project
                   ' path.
                   w.tcProgramms.SelectedIndex = 3
                   w.txtProjectPath.Text = folder
                   w.txtChmCaption.Text = "Master"
                   w.btnRunCollection.PerformClick()
                   ' sbFiles ends in the count of help files joined, here 2.
                   Assert.EndsWith("2", w.sbFiles.Text)
               End Sub)
        Dim toc As String = IO.File.ReadAllText(Path.Combine(folder, "Master.hhc"))
        ' Each TOC entry points into a merged CHM as file::/toc; the renamed file still holds
        ' second.hhc, so its entry must use the TOC name read from inside the CHM, not one made
        ' from OLD.CHM.
        Assert.Contains("value=""first.chm::/first.hhc""", toc)
        Assert.Contains("value=""OLD.CHM::/second.hhc""", toc)
        ' The merge list keeps each file name as it is on disk, capitals included, in the order
        ' first.chm then OLD.CHM.
        Assert.Contains("[MERGE FILES]" & vbCrLf & "first.chm" & vbCrLf & "OLD.CHM", IO.File.ReadAllText(Path.Combine(folder, "Master.hhp")))
        ' The compiled master must hold its own start page, Master.htm.
        Assert.Contains("/Master.htm", WordToHelpTests.ChmFiles(Path.Combine(folder, "Master.chm")))
    End Sub

    <Fact>
    Public Sub AnHxsComesBackIntoItsPages()
        Dim hxs As String = Help(Ui.NewFolder(), "roundtrip", 1, 1, "One")
        Dim output As String = Ui.NewFolder()
        Dim run As Engine = Nothing
        Ui.Run(Sub() run = New Engine(hxs, ".hxs", ProjectFileTests.NewProject("rt.1ch")).Run("Decompilation", output))
        Assert.Null(run.Message(EventType.Error))
        Assert.Contains("<h1>One</h1>", IO.File.ReadAllText(Path.Combine(output, "roundtrip_001.htm")))
    End Sub

    <Fact>
    Public Sub WithHxsCompilationTheUnpackedPagesBecomeAnHxs()
        Dim chm As String = Help(Ui.NewFolder(), "tohxs", 0, 1, "One", 1, "Two")
        Dim output As String = Ui.NewFolder()
        ' hxs:=True stands for the window's HxS compilation checkbox.
        Ui.Run(Sub() Call New Engine(chm, ".chm", ProjectFileTests.NewProject("h.1ch")).Run("Decompilation", output, hxs:=True))
        ' The HxS is opened as a zip archive, and the second unpacked page must be among its
        ' entries.
        Using zip As ZipArchive = ZipFile.OpenRead(Path.Combine(output, "tohxs.HxS"))
            Assert.Contains("tohxs_002.htm", zip.Entries.Select(Function(e) e.FullName))
        End Using
        ' The HxT table of contents lists each page by its heading as Title and its file as Url.
        Assert.Contains("Title=""Two"" Url=""tohxs_002.htm""", IO.File.ReadAllText(Path.Combine(output, "tohxs.HxT")))
    End Sub

    <Fact>
    Public Sub AFolderWithoutHelpFilesEndsInAnError()
        Dim folder As String = Ui.NewFolder()
        Dim run As Engine = Nothing
        ' The folder is empty and the filter names two extensions, so the error must name both.
        Ui.Run(Sub() run = New Engine(folder, ".chm, .hxs", ProjectFileTests.NewProject("e.1ch")).Run("Collection", folder))
        Assert.StartsWith("There is no .chm or .hxs file in", run.Message(EventType.Error))
    End Sub

End Class
