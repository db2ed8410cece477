Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions

Namespace Global.DirectoryRecursionEngine

    Partial Public Class DirectoryEngine

        ''' <summary>
        ''' Word to Help: the document (through Word, saved as filtered HTML; an .htm/.html file as it
        ''' is) is split at its headings down to depth into topic pages in the project folder, which
        ''' become help named after the document.
        ''' </summary>
        Private Function WordToHelp(ByVal output As String, ByVal navigationImages As String, ByVal caption As String, ByVal folderName As String,
                                    ByVal depth As Integer, ByVal format As Integer, ByVal cssFile As String, ByVal lang As String) As String
            ' The source comes from the constructor, already in this system's path form through
            ' Native.
            If Not File.Exists(_source) Then Throw New FileNotFoundException("The Word file does not exist: " & _source)
            Raise("Converting " & Path.GetFileName(_source), EventType.Caption)
            ' This name is used for the page files, the help file and the converted copy.
            Dim name As String = EvlevikRetail.Common.Helper.Strings.RusToLat(Path.GetFileNameWithoutExtension(_source), False)
            Dim html As String
            ' Pictures are looked up relative to the document's own folder, unless the document is
            ' converted; then they are looked up in the temp folder.
            Dim pictures As String = Path.GetDirectoryName(Path.GetFullPath(_source))
            Dim work As String = Nothing
            Try
                If Regex.IsMatch(_source, "\.html?$", RegexOptions.IgnoreCase) Then
                    html = ReadHtml(_source)
                Else
                    ' A GUID-named folder under the temp path, new for each conversion.
                    work = Path.Combine(Path.GetTempPath, "oneclickhelp-" & Guid.NewGuid.ToString("N"))
                    Dim saved As String = Path.Combine(work, name & ".htm")
                    SaveWithWord(_source, saved, 10)
                    html = ReadHtml(saved)
                    pictures = work
                End If
                Directory.CreateDirectory(output)
                ' An empty caption falls back to the document's name, both for the title of a
                ' leading page and for the help.
                Dim toc As List(Of TocEntry) = WriteTopics(html, pictures, output, name, If(caption = "", name, caption), depth, cssFile, Captions(folderName))
                ' Only the navigation stylesheet choice turns on the header and footer. Even then,
                ' the project's settings must allow both Navigation and HeaderOn or FooterOn.
                Dim navigation As Boolean = cssFile = "OneClickHelp & Navigation"
                Dim settings As New Global.OneClickHelp.Configuration.PropertyGrid(_projectFile)
                DecoratePages(output, toc, navigation AndAlso settings.Navigation AndAlso settings.HeaderOn, navigation AndAlso settings.Navigation AndAlso settings.FooterOn, navigationImages)
                Return WriteHelp(output, name, If(caption = "", name, caption), toc, format, lang)
            Finally
                ' The temp folder is removed on every exit, including a failure or a stop inside
                ' WriteTopics.
                If work IsNot Nothing AndAlso Directory.Exists(work) Then Directory.Delete(work, True)
            End Try
        End Function

        ''' <summary>
        ''' Writes one page a heading (level at most depth; what stands before the first heading is a
        ''' page of its own), copies the pictures they show, and gives back the TOC that follows the
        ''' heading levels.
        ''' </summary>
        Friend Function WriteTopics(ByVal html As String, ByVal pictures As String, ByVal output As String, ByVal name As String, ByVal title As String,
                                    ByVal depth As Integer, ByVal cssFile As String, ByVal captions As Dictionary(Of String, String)) As List(Of TocEntry)
            ' The match is greedy and Singleline, so the body runs from the first body tag to the
            ' last </body>. Without a body tag, the whole text is split.
            Dim bodyMatch As Match = Regex.Match(html, "<body[^>]*>(.*)</body>", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            Dim body As String = If(bodyMatch.Success, bodyMatch.Groups(1).Value, html)
            ' Every page gets the same head: a UTF-8 declaration that matches how the pages are
            ' written, plus the style that Style chose.
            Dim head As String = "<meta http-equiv=""Content-Type"" content=""text/html; charset=utf-8"">" & Style(html, output, cssFile)
            ' The backreference makes a heading end at the closing tag of its own level. Headings
            ' deeper than depth stay inside the page before them.
            Dim headings As List(Of Match) = Regex.Matches(body, "<h([1-9])\b[^>]*>(.*?)</h\1\s*>", RegexOptions.IgnoreCase Or RegexOptions.Singleline).Cast(Of Match) _
                .Where(Function(m) CInt(m.Groups(1).Value) <= depth).ToList
            Dim parts As New List(Of Tuple(Of Integer, String, String))
            Dim firstAt As Integer = If(headings.Count > 0, headings(0).Index, body.Length)
            ' Text before the first heading becomes a level-1 page titled by title only when it
            ' shows visible text. It also does so when there is no heading at all, and then the
            ' whole body is one page.
            If StripTags(body.Substring(0, firstAt)) <> "" OrElse headings.Count = 0 Then parts.Add(Tuple.Create(1, title, body.Substring(0, firstAt)))
            For i As Integer = 0 To headings.Count - 1
                Dim ends As Integer = If(i + 1 < headings.Count, headings(i + 1).Index, body.Length)
                ' Each part runs from its heading up to the next kept heading. With depth 2 and a
                ' body of intro<h1>A</h1>x<h2>B</h2>y<h3>C</h3>z<h1>D</h1>, the parts are intro,
                ' A, B (holding C and z) and D.
                parts.Add(Tuple.Create(CInt(headings(i).Groups(1).Value), StripTags(headings(i).Groups(2).Value), body.Substring(headings(i).Index, ends - headings(i).Index)))
            Next
            Dim toc As New List(Of TocEntry)
            Dim open As New Stack(Of Tuple(Of Integer, TocEntry))
            For i As Integer = 0 To parts.Count - 1
                Dim part = parts(i)
                ' Pages are numbered in body order from 001, e.g. Guide_001.htm. Beyond 999 the
                ' number simply grows wider.
                Dim page As String = name & "_" & (i + 1).ToString("000") & ".htm"
                ' The folder-name file can rename a topic by its heading text, matched without
                ' regard to case.
                Dim topic As String = If(captions.ContainsKey(part.Item2), captions(part.Item2), part.Item2)
                File.WriteAllText(Path.Combine(output, page), "<html><head>" & head & "<title>" & Net.WebUtility.HtmlEncode(topic) & "</title></head>" & vbCrLf &
                                  "<body>" & CopyPictures(part.Item3, pictures, output) & "</body></html>" & vbCrLf, New UTF8Encoding(False))
                ' Counted after the page is written, so a stop leaves this page on disk and ends
                ' the run through StoppedException.
                Taken(page, EventType.Files)
                Dim entry As New TocEntry(topic, page)
                ' The stack holds the open ancestors, and entries of the same or a deeper level
                ' are closed. In the example, B is pushed under A and popped when D (level 1)
                ' arrives, which gives the TOC intro, A (B), D.
                While open.Count > 0 AndAlso open.Peek.Item1 >= part.Item1
                    open.Pop()
                End While
                ' A heading with no shallower heading before it, such as an h2 that opens the
                ' body, becomes a top-level entry.
                If open.Count = 0 Then toc.Add(entry) Else open.Peek.Item2.Children.Add(entry)
                open.Push(Tuple.Create(part.Item1, entry))
            Next
            Return toc
        End Function

        ''' <summary>
        ''' The style of the pages after cmbCssFile: Word keeps the document's own style blocks,
        ''' OneClickHelp (and OneClickHelp &amp; Navigation) links the program's stylesheet, and any
        ''' other value is a .css file, copied and linked.
        ''' </summary>
        Private Shared Function Style(ByVal html As String, ByVal output As String, ByVal cssFile As String) As String
            Dim css As String
            Select Case cssFile
                ' The Word choice and an empty choice keep the source's own style blocks inline
                ' and copy no file.
                Case Nothing, "", "Word"
                    Return String.Concat(Regex.Matches(html, "<style[^>]*>.*?</style>", RegexOptions.IgnoreCase Or RegexOptions.Singleline).Cast(Of Match).Select(Function(m) m.Value))
                Case "OneClickHelp", "OneClickHelp & Navigation"
                    css = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "OneClickHelp.css")
                Case Else
                    css = Native(cssFile)
                    If Not File.Exists(css) Then Throw New FileNotFoundException("The CSS file does not exist: " & css)
            End Select
            ' The chosen stylesheet is copied into the output's root and linked by file name
            ' alone, which fits pages placed in that root.
            File.Copy(css, Path.Combine(output, Path.GetFileName(css)), True)
            Return "<link rel=""stylesheet"" type=""text/css"" href=""" & Path.GetFileName(css) & """>"
        End Function

        ''' <summary>Copies the pictures a page shows from their folder into output, beside the page.</summary>
        Private Shared Function CopyPictures(ByVal html As String, ByVal pictures As String, ByVal output As String) As String
            For Each m As Match In Regex.Matches(html, "<img[^>]*?\ssrc=""([^""]+)""", RegexOptions.IgnoreCase)
                ' Sources are unescaped first, so %20 in a picture path finds the file with a
                ' space.
                Dim src As String = Uri.UnescapeDataString(m.Groups(1).Value)
                ' Any source with a colon, such as an http: link or a drive path, is left where it
                ' is.
                If src.Contains(":") Then Continue For
                Dim from As String = Path.Combine(pictures, src)
                Dim target As String = Path.Combine(output, src)
                ' Missing pictures are skipped silently. A picture whose folder is already the
                ' output is not copied onto itself.
                If File.Exists(from) AndAlso Path.GetFullPath(from) <> Path.GetFullPath(target) Then
                    Directory.CreateDirectory(Path.GetDirectoryName(target))
                    File.Copy(from, target, True)
                End If
            Next
            ' The markup is returned unchanged. The relative sources stay valid because each
            ' picture keeps its relative path under output.
            Return html
        End Function

        ''' <summary>
        ''' Folders to Help: the files of the tree that match the filter, copied into its _help
        ''' folder, become help whose TOC follows the folders.
        ''' </summary>
        Private Function FoldersToHelp(ByVal navigationImages As String, ByVal caption As String, ByVal folderName As String, ByVal depth As Integer,
                                       ByVal format As Integer, ByVal lang As String, ByVal filter As String) As String
            If Not Directory.Exists(_source) Then Throw New DirectoryNotFoundException("The folder does not exist: " & _source)
            ' A filter passed to the run wins over the constructor's filter, and only Nothing
            ' falls back. An empty filter gives no patterns and so raises the exception below.
            Dim patterns As List(Of Regex) = FilterPatterns(If(filter, _filter))
            If patterns.Count = 0 Then Throw New ArgumentException("The file filter is empty.")
            Dim output As String = Path.Combine(_source, HelpFolder)
            ' The previous _help tree is deleted, so files from earlier builds do not linger.
            If Directory.Exists(output) Then Directory.Delete(output, True)
            Directory.CreateDirectory(output)
            Raise("Reading " & _source, EventType.Caption)
            ' The folder count starts at -1 and is set to 0 here, so this job reports folders
            ' counted from zero.
            _folders = 0
            Dim toc As List(Of TocEntry) = Walk(_source, "", 1, depth, patterns, Captions(folderName), output)
            ' A tree with no matching file within reach of depth ends the job here.
            If Not toc.Any Then Throw New FileNotFoundException("No file in " & _source & " matches the filter " & filter)
            Dim settings As New Global.OneClickHelp.Configuration.PropertyGrid(_projectFile)
            DecoratePages(output, toc, settings.Navigation AndAlso settings.HeaderOn, settings.Navigation AndAlso settings.FooterOn, navigationImages)
            Dim name As String = EvlevikRetail.Common.Helper.Strings.RusToLat(If(caption = "", Path.GetFileName(_source), caption), True)
            Return WriteHelp(output, name, If(caption = "", name, caption), toc, format, lang)
        End Function

        ''' <summary>The folder of a tree where Folders to Help builds; the walk passes it over.</summary>
        Friend Const HelpFolder As String = "_help"

        ''' <summary>The filter's patterns (".htm*", "*.txt"…), separated by spaces or commas.</summary>
        Friend Shared Function FilterPatterns(ByVal filter As String) As List(Of Regex)
            ' A pattern that starts with a dot gets a star in front. Stars then become .* and
            ' question marks match one character. So .htm* becomes ^.*\.htm.*$, which matches
            ' a.html, and *.txt matches only names ending in .txt, in any case.
            Return (If(filter, "")).Split({" "c, ","c, ";"c}, StringSplitOptions.RemoveEmptyEntries).Select(
                Function(p) New Regex("^" & Regex.Escape(If(p.StartsWith("."), "*" & p, p)).Replace("\*", ".*").Replace("\?", ".") & "$", RegexOptions.IgnoreCase)).ToList
        End Function

        ''' <summary>
        ''' Copies the folder (relative path) into output and gives back its entries: each matching
        ''' page titled by its &lt;title&gt; (else its name), each subfolder down to depth a book.
        ''' </summary>
        Private Function Walk(ByVal root As String, ByVal relative As String, ByVal level As Integer, ByVal depth As Integer, ByVal patterns As List(Of Regex),
                              ByVal captions As Dictionary(Of String, String), ByVal output As String) As List(Of TocEntry)
            Dim folder As String = Path.Combine(root, relative)
            ' The mirror folder is created even when nothing in it matches, so every copied file
            ' has a place.
            Directory.CreateDirectory(Path.Combine(output, relative))
            Dim entries As New List(Of TocEntry)
            For Each f As String In Directory.GetFiles(folder).OrderBy(Function(x) x, StringComparer.OrdinalIgnoreCase)
                Dim fileName As String = Path.GetFileName(f)
                Dim page As String = If(relative = "", fileName, relative & "/" & fileName)
                ' Every file is copied, matching or not, so pictures and stylesheets beside the
                ' pages come along. Only the matching files become entries.
                File.Copy(f, Path.Combine(output, page), True)
                If Not patterns.Any(Function(p) p.IsMatch(fileName)) Then Continue For
                Dim t As Match = Regex.Match(ReadHtml(f), "<title[^>]*>(.*?)</title>", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
                ' The title comes from the folder-name file by file name, then from a non-empty
                ' title tag, then from the file name without its extension.
                Dim title As String = If(captions.ContainsKey(fileName), captions(fileName), If(t.Success AndAlso StripTags(t.Groups(1).Value) <> "", StripTags(t.Groups(1).Value), Path.GetFileNameWithoutExtension(f)))
                entries.Add(New TocEntry(title, page))
                Taken(page, EventType.Files)
            Next
            ' Files are listed at every level walked, but subfolders are walked only while level
            ' is at most depth. With depth 1, the root's subfolders are walked, but their own
            ' subfolders are neither walked nor copied.
            If level > depth Then Return entries
            For Each d As String In Directory.GetDirectories(folder).OrderBy(Function(x) x, StringComparer.OrdinalIgnoreCase)
                Dim dirName As String = Path.GetFileName(d)
                ' Only the root's _help folder, the build output, is skipped. A _help folder
                ' deeper down is walked like any other folder.
                If relative = "" AndAlso dirName = HelpFolder Then Continue For
                Dim book As New TocEntry(If(captions.ContainsKey(dirName), captions(dirName), dirName), "")
                book.Children.AddRange(Walk(root, If(relative = "", dirName, relative & "/" & dirName), level + 1, depth, patterns, captions, output))
                ' The folder is counted after its walk, even when it gives no entry.
                Taken(dirName, EventType.Folders)
                ' Folders with no matching file below them are dropped from the TOC, though their
                ' copies remain in output.
                If book.Children.Count > 0 Then entries.Add(book)
            Next
            Return entries
        End Function

    End Class

End Namespace
