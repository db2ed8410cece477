Imports System.Text.RegularExpressions
Imports EventType = DirectoryRecursionEngine.DirectoryEngine.EventType

''' <summary>CHM to Word: the pages of a help file become one Word document.</summary>
Public Class ChmToWordTests

    ''' <summary>The text of a Word document, as LibreOffice reads it.</summary>
    Private Shared Function DocText(ByVal doc As String) As String
        ' Each call converts in a fresh folder with its own LibreOffice profile given by
        ' UserInstallation, and the text lands there under the document's base name with .txt.
        Dim folder As String = Ui.NewFolder()
        Dim p As Process = Process.Start(New ProcessStartInfo("soffice", "-env:UserInstallation=file://" & folder & "/profile --headless --convert-to txt:Text --outdir """ & folder & """ """ & doc & """") With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
        ' Output is read to its end before WaitForExit; the converted text itself comes from the
        ' .txt file, not from this stream.
        p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        Return IO.File.ReadAllText(Path.Combine(folder, Path.GetFileNameWithoutExtension(doc) & ".txt"))
    End Function

    ''' <summary>A CHM compiled from pages a.htm, b.htm, c.htm (headings A, B, C) whose TOC lists them as C, A, B.</summary>
    Private Shared Function ChmInOtherOrder() As String
        Dim folder As String = Ui.NewFolder()
        For Each n As String In {"a", "b", "c"}
            IO.File.WriteAllText(Path.Combine(folder, n & ".htm"), "<html><body><h1>Heading " & n.ToUpper & "</h1><p>Text " & n & "</p></body></html>")
        Next
        ' The TOC lists c, a, b and names each page through its Local param, so a result in TOC
        ' order differs from the alphabetical order of the [FILES] section below.
        IO.File.WriteAllText(Path.Combine(folder, "order.hhc"), "<HTML><BODY><UL>" & String.Concat({"c", "a", "b"}.Select(Function(n) "<LI><OBJECT type=""text/sitemap""><param name=""Name"" value=""" & n & """><param name=""Local"" value=""" & n & ".htm""></OBJECT>")) & "</UL></BODY></HTML>")
        IO.File.WriteAllText(Path.Combine(folder, "order.hhp"), "[OPTIONS]" & vbCrLf & "Compiled file=order.chm" & vbCrLf & "Contents file=order.hhc" & vbCrLf & "Title=Order" & vbCrLf & vbCrLf & "[FILES]" & vbCrLf & "a.htm" & vbCrLf & "b.htm" & vbCrLf & "c.htm" & vbCrLf)
        ' Runs the HTML Help compiler on the project; its Compiled file line puts order.chm beside
        ' the sources, which is the path returned.
        Process.Start(New ProcessStartInfo("hhc", Path.Combine(folder, "order.hhp")) With {.UseShellExecute = False, .RedirectStandardOutput = True}).WaitForExit()
        Return Path.Combine(folder, "order.chm")
    End Function

    ''' <summary>
    ''' Runs the CHM to Word job inside Ui.Run and returns the engine so a test can read its events;
    ''' a regex file goes in through the images parameter of Engine.Run.
    ''' </summary>
    Private Shared Function Convert(ByVal chm As String, ByVal output As String, Optional ByVal regexFile As String = "") As Engine
        Dim run As Engine = Nothing
        Ui.Run(Sub() run = New Engine(chm, ".chm", ProjectFileTests.NewProject("c.1ch")).Run("CHM to Word", output, images:=regexFile))
        Return run
    End Function

    <Fact>
    Public Sub TheChmToWordTabMakesADocumentOfThePagesInTocOrder()
        ' After the format 0 (CHM), the headings come as pairs of level and text; here there are
        ' three level-one headings, and the help file is named book.chm.
        Dim chm As String = DecompilationTests.Help(Ui.NewFolder(), "book", 0, 1, "Alpha", 1, "Beta", 1, "Gamma")
        Dim output As String = Ui.NewFolder()
        Ui.Run(Sub()
                   Dim w = Ui.Window
                   ' Clearing the forms first keeps values from an earlier run out of this one.
                   w.mnuClearForms.PerformClick()
                   ' Index 1 is the CHM to Word tab, which reads the source file and output folder
                   ' set below.
                   w.tcProgramms.SelectedIndex = 1
                   w.txtFileFolder.Text = chm
                   w.txtProjectPath.Text = output
                   ' Unchecked, so the finished document is not opened in Word during the test.
                   w.chkOpenWordFile.Checked = False
                   w.btnChm2Word.PerformClick()
                   ' The button must be enabled again right after the click, meaning the build had
                   ' finished within PerformClick.
                   Assert.True(w.btnChm2Word.Enabled)
               End Sub)
        ' (?s) lets the dot cross line breaks, so the three headings need only come in this order;
        ' the document takes its name from the CHM, book.chm giving book.doc.
        Assert.Matches("(?s)Alpha.*Beta.*Gamma", DocText(Path.Combine(output, "book.doc")))
    End Sub

    <Fact>
    Public Sub ThePagesFollowTheTocNotTheirNames()
        Dim output As String = Ui.NewFolder()
        Convert(ChmInOtherOrder(), output)
        ' order.htm is the joined HTML left beside order.doc; C before A before B shows the TOC
        ' order c, a, b was followed rather than the file names.
        Assert.Matches("(?s)Heading C.*Heading A.*Heading B", IO.File.ReadAllText(Path.Combine(output, "order.htm")))
        Assert.True(IO.File.Exists(Path.Combine(output, "order.doc")))
    End Sub

    <Fact>
    Public Sub TheRegexFileReplacementsAreMadeInOrder()
        Dim regexFile As String = Path.Combine(Ui.NewFolder(), "re.txt")
        ' Each line is a pattern, a tab and its replacement; the first turns Heading A into Part A
        ' and the second turns that into First part, which happens only when each line works on
        ' the output of the one before.
        IO.File.WriteAllLines(regexFile, {"Heading (\w)" & vbTab & "Part $1", "Part A" & vbTab & "First part"})
        Dim output As String = Ui.NewFolder()
        Convert(ChmInOtherOrder(), output, regexFile)
        Dim joined As String = IO.File.ReadAllText(Path.Combine(output, "order.htm"))
        Assert.Contains("First part", joined)
        Assert.Contains("Part B", joined)
        ' No Heading is left, so the first line was applied to all three pages, while Part B shows
        ' the second line touched only Part A.
        Assert.DoesNotContain("Heading", joined)
    End Sub

    <Fact>
    Public Sub ALineThatIsNoPatternEndsInAnErrorNamingIt()
        Dim regexFile As String = Path.Combine(Ui.NewFolder(), "bad.txt")
        ' An unclosed group is not a valid .NET pattern.
        IO.File.WriteAllLines(regexFile, {"(unclosed" & vbTab & "x"})
        Dim run As Engine = Convert(ChmInOtherOrder(), Ui.NewFolder(), regexFile)
        ' The error must quote the bad pattern, and no End event may follow, so the run stopped
        ' instead of finishing.
        Assert.Contains("(unclosed", run.Message(EventType.Error))
        Assert.Null(run.Message(EventType.End))
    End Sub

    <Fact>
    Public Sub TheWindowRefusesAFileThatIsNoChm()
        Dim text As String = Path.Combine(Ui.NewFolder(), "notes.txt")
        IO.File.WriteAllText(text, "notes")
        Dim shown As String = Nothing
        Ui.Run(Sub()
                   Dim w = Ui.Window
                   w.mnuClearForms.PerformClick()
                   w.tcProgramms.SelectedIndex = 1
                   w.txtFileFolder.Text = text
                   w.txtProjectPath.Text = Ui.NewFolder()
                   ' The first action receives the message box the click opens and keeps its text.
                   Ui.WithDialog(Sub(f) shown = Ui.MessageText(f), Sub() w.btnChm2Word.PerformClick())
               End Sub)
        ' A .txt path is refused with this exact message before anything is built.
        Assert.Equal("Choose an existing CHM or HxS file.", shown)
    End Sub

End Class
