Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions

Namespace Global.DirectoryRecursionEngine

    Partial Public Class DirectoryEngine

        ''' <summary>
        ''' Unpacks the help file: a CHM through hh -decompile (as HTML Help is called on Windows), an
        ''' HxS through hxcomp -u. Gives back the number of files it gave.
        ''' </summary>
        Private Function Unpack(ByVal folder As String) As Integer
            ' said keeps the text that RunTool returns. It is used only to explain an empty result
            ' in the exception at the end.
            Dim said As String
            ' The extension is compared in lower case, so Guide.CHM takes the hh branch like
            ' guide.chm. Any other extension, or none, throws before the folder is touched.
            Select Case Path.GetExtension(_source).ToLower
                Case ".chm"
                    ' hh takes the target folder first and the help file second. Both are quoted
                    ' so paths with spaces stay single arguments, and the source is made absolute
                    ' so it does not depend on the folder the tool starts in.
                    said = RunTool("hh", "-decompile """ & folder & """ """ & Path.GetFullPath(_source) & """", Path.GetTempPath)
                Case ".hxs"
                    ' hxcomp takes the help file after -u and the target folder after -d, the
                    ' reverse order of the hh call.
                    said = RunTool("hxcomp", "-u """ & Path.GetFullPath(_source) & """ -d """ & folder & """", Path.GetTempPath)
                Case Else
                    Throw New ArgumentException(_source & " is no CHM or HxS file.")
            End Select
            ' The CHM's own system files (#SYSTEM, $FIftiMain…) are not pages of the help.
            For Each d As String In Directory.GetDirectories(folder).Where(Function(x) Path.GetFileName(x).StartsWith("$"))
                ' Deleted recursively, so everything under a $-named folder goes too. Only folders
                ' directly in the unpack folder are checked.
                Directory.Delete(d, True)
            Next
            ' Only files directly in the unpack folder whose name starts with # or $ are removed.
            ' Pages in subfolders are kept whatever their name.
            For Each f As String In Directory.GetFiles(folder).Where(Function(x) "#$".Contains(Path.GetFileName(x)(0)))
                File.Delete(f)
            Next
            ' Counted after the deletions and over all subfolders, so the removed system files are
            ' not part of the total.
            Dim count As Integer = If(Directory.Exists(folder), Directory.GetFiles(folder, "*", SearchOption.AllDirectories).Length, 0)
            ' Zero files is treated as a failure, with the tool's trimmed output in the message.
            If count = 0 Then Throw New IOException("The decompiler gave no file from " & _source & ": " & said.Trim)
            Return count
        End Function

        ''' <summary>
        ''' Decompilation: the help file is unpacked into the project folder with a .hhp project
        ''' beside its pages, and compiled to HxS when hxsCompilation is set.
        ''' </summary>
        Private Function Decompile(ByVal output As String, ByVal hxsCompilation As Boolean, ByVal lang As String) As String
            ' The source is checked before the output folder is created, so a missing file leaves
            ' nothing behind.
            If Not File.Exists(_source) Then Throw New FileNotFoundException("The help file does not exist: " & _source)
            Raise("Decompiling " & Path.GetFileName(_source), EventType.Caption)
            ' An existing folder is reused, and its old files stay. They are counted by Unpack and
            ' can be picked as the .hhc, .hhk or .hhp below.
            Directory.CreateDirectory(output)
            ' _files keeps the count of unpacked files for later reporting.
            _files = Unpack(output)
            Raise(Path.GetFileName(_source), EventType.Files)
            Dim name As String = Path.GetFileNameWithoutExtension(_source)
            ' Only the top level is searched and the first match wins, so with several .hhc files
            ' the first one listed is used.
            Dim hhc As String = Directory.GetFiles(output, "*.hhc").FirstOrDefault
            Dim hhk As String = Directory.GetFiles(output, "*.hhk").FirstOrDefault
            ' Paths are made relative with forward slashes. For example, output C:\out and file
            ' C:\out\sub\a.htm give "sub/a.htm". The *.htm* pattern takes both .htm and .html.
            Dim pages As List(Of String) = Directory.GetFiles(output, "*.htm*", SearchOption.AllDirectories).Select(Function(f) f.Substring(output.Length).TrimStart("/"c, "\"c).Replace("\"c, "/"c)).OrderBy(Function(f) f).ToList
            ' With no .hhc, a flat TOC is built, one entry per page, titled by its file name
            ' without extension and in the sorted order above.
            Dim toc As List(Of TocEntry) = If(hhc IsNot Nothing, ReadSitemap(hhc), pages.Select(Function(p) New TocEntry(Path.GetFileNameWithoutExtension(p), p)).ToList)
            Dim project As String = Path.Combine(output, name & ".hhp")
            ' An existing .hhp, for example one unpacked from the help file, is kept unchanged.
            If Not File.Exists(project) Then
                ' The default topic is the first non-empty page in flattened TOC order. If there
                ' is none, the line is written with no value. [FILES] lists every page found.
                File.WriteAllText(project, "[OPTIONS]" & vbCrLf & "Compatibility=1.1 or later" & vbCrLf & "Compiled file=" & name & ".chm" & vbCrLf &
                    If(hhc IsNot Nothing, "Contents file=" & Path.GetFileName(hhc) & vbCrLf, "") & If(hhk IsNot Nothing, "Index file=" & Path.GetFileName(hhk) & vbCrLf, "") &
                    "Default topic=" & TocEntry.Flatten(toc).Select(Function(e) e.Page).FirstOrDefault(Function(p) p <> "") & vbCrLf &
                    "Display compile progress=No" & vbCrLf & "Title=" & name & vbCrLf & vbCrLf & "[FILES]" & vbCrLf & String.Join(vbCrLf, pages) & vbCrLf)
            End If
            ' With HxS compilation the caller gets WriteHxS's result instead of the project path,
            ' though the .hhp has still been written.
            If hxsCompilation Then Return WriteHxS(output, name, name, toc, lang)
            Return project
        End Function

        ''' <summary>The entries of a sitemap file (.hhc TOC or .hhk index).</summary>
        Friend Shared Function ReadSitemap(ByVal file As String) As List(Of TocEntry)
            ' root holds the top-level entries. current is the list that new entries go into, and
            ' outer holds the lists to return to when a </ul> closes.
            Dim root As New List(Of TocEntry)
            Dim outer As New Stack(Of List(Of TocEntry))
            Dim current As List(Of TocEntry) = Nothing
            Dim last As TocEntry = Nothing
            ' One pass matches opening and closing ul tags and sitemap objects in document order.
            ' Singleline lets an object span lines, and the lazy .*? stops at the first </object>.
            For Each m As Match In Regex.Matches(ReadHtml(file), "<(/?)ul\b[^>]*>|<object[^>]*text/sitemap[^>]*>(.*?)</object>", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
                If m.Groups(2).Success Then
                    ' Looks up a param of this object by name and HTML-decodes its value. A
                    ' missing param gives an empty string, because a failed match's group value is
                    ' empty.
                    Dim param = Function(n As String) Net.WebUtility.HtmlDecode(Regex.Match(m.Groups(2).Value, "<param\s+name=""" & n & """\s+value=""([^""]*)""", RegexOptions.IgnoreCase).Groups(1).Value)
                    ' last remembers this entry so that a <ul> right after it nests under it.
                    last = New TocEntry(param("Name"), param("Local").Replace("\"c, "/"c))
                    ' Entries met before any <ul> go to root.
                    Dim target As List(Of TocEntry) = If(current, root)
                    target.Add(last)
                ElseIf m.Groups(1).Value = "" Then
                    ' The first list is the top level; a list after an entry holds its children.
                    If current IsNot Nothing Then outer.Push(current)
                    ' For <ul> A <ul> B </ul> C </ul>: the first ul makes root current and A goes
                    ' there. The second pushes root and makes A.Children current, so B nests under
                    ' A. The </ul> pops root, and C is added beside A.
                    current = If(current Is Nothing OrElse last Is Nothing, root, last.Children)
                ElseIf outer.Count > 0 Then
                    ' A </ul> with nothing to pop is ignored, so the final one leaves current at
                    ' root instead of throwing.
                    current = outer.Pop
                End If
            Next
            ' Entries after the last </ul> still land in root, because current stays there.
            Return root
        End Function

        ''' <summary>
        ''' Collection: the .chm files of the folder are merged under a master CHM named by the
        ''' caption (one merged TOC entry a file), the .hxs files under a Help 2 collection.
        ''' </summary>
        Private Function Collection(ByVal caption As String, ByVal lang As String) As String
            ' In this job _source is a folder of help files, not a single file.
            If Not Directory.Exists(_source) Then Throw New DirectoryNotFoundException("The folder does not exist: " & _source)
            Dim name As String = EvlevikRetail.Common.Helper.Strings.RusToLat(If(caption = "", "Collection", caption), True)
            Dim title As String = If(caption = "", name, caption)
            ' The folder's help files, whatever the case of their extension, as on Windows.
            Dim files = Function(extension As String) Directory.GetFiles(_source).Select(Function(f) Path.GetFileName(f)).Where(Function(f) Path.GetExtension(f).Equals(extension, StringComparison.OrdinalIgnoreCase) AndAlso
                Not f.Equals(name & extension, StringComparison.OrdinalIgnoreCase)).OrderBy(Function(f) f).ToList
            ' A file named after the collection itself is left out, so the master's own output is
            ' not merged into it.
            Dim chms As List(Of String) = files(".chm")
            ' The comparison ignores case, so ".HxS" also matches .hxs and .HXS.
            Dim hxss As List(Of String) = files(".HxS")
            If chms.Count = 0 AndAlso hxss.Count = 0 Then Throw New FileNotFoundException("There is no .chm or .hxs file in " & _source)
            Raise("Joining " & (chms.Count + hxss.Count) & " help files", EventType.Caption)
            For Each f As String In chms.Concat(hxss)
                Taken(f, EventType.Files)
            Next
            Dim result As String = Nothing
            ' For HxS files, an .HxT with one TOC node per file is written first, then the .HxC
            ' that points to that .HxT and lists each file as an ItemMoniker.
            If hxss.Count > 0 Then
                File.WriteAllText(Path.Combine(_source, name & ".HxT"), "<?xml version=""1.0""?>" & vbCrLf & "<HelpTOC DTDVersion=""1.0"">" & vbCrLf &
                    String.Concat(hxss.Select(Function(f) "  <HelpTOCNode NodeType=""TOC"" Url=""" & Attr(Path.GetFileNameWithoutExtension(f)) & """ Title=""" & Attr(Path.GetFileNameWithoutExtension(f)) & """/>" & vbCrLf)) & "</HelpTOC>" & vbCrLf)
                ' result is the .HxC path, unless a CHM part below replaces it.
                result = Path.Combine(_source, name & ".HxC")
                File.WriteAllText(result, "<?xml version=""1.0""?>" & vbCrLf & "<!DOCTYPE HelpCollection SYSTEM ""MS-Help://Hx/Resources/HelpCollection.dtd"">" & vbCrLf &
                    "<HelpCollection DTDVersion=""1.0"" FileVersion=""1.0.0.0"" LangId=""" & LangId(lang) & """ Title=""" & Attr(title) & """>" & vbCrLf &
                    "  <TOCDef File=""" & name & ".HxT""/>" & vbCrLf & String.Concat(hxss.Select(Function(f) "  <ItemMoniker Name=""" & Attr(f) & """/>" & vbCrLf)) & "</HelpCollection>" & vbCrLf)
            End If
            ' When both kinds exist, result is overwritten by the compiled master CHM.
            If chms.Count > 0 Then
                Dim page As String = name & ".htm"
                ' Written as UTF-8 without a byte order mark, matching the charset in its meta
                ' tag.
                File.WriteAllText(Path.Combine(_source, page), "<html><head><meta http-equiv=""Content-Type"" content=""text/html; charset=utf-8""><title>" & Attr(title) & "</title></head><body><h1>" & Attr(title) & "</h1>" &
                    "<ul>" & String.Concat(chms.Select(Function(f) "<li>" & Attr(Path.GetFileNameWithoutExtension(f)) & "</li>")) & "</ul></body></html>" & vbCrLf, New UTF8Encoding(False))
                ' The TOC has one entry for the start page, then one Merge object per CHM of the
                ' form file::/tocname, so each CHM's own contents appear in the master.
                Dim toc As String = "<!DOCTYPE HTML PUBLIC ""-//IETF//DTD HTML//EN"">" & vbCrLf & "<HTML><HEAD></HEAD><BODY>" & vbCrLf & "<UL>" & vbCrLf &
                    "<LI> <OBJECT type=""text/sitemap""><param name=""Name"" value=""" & Attr(title) & """><param name=""Local"" value=""" & page & """></OBJECT>" & vbCrLf &
                    String.Concat(chms.Select(Function(f) "<OBJECT type=""text/sitemap""><param name=""Merge"" value=""" & f & "::/" & TocFile(Path.Combine(_source, f)) & """></OBJECT>" & vbCrLf)) &
                    "</UL>" & vbCrLf & "</BODY></HTML>" & vbCrLf
                File.WriteAllText(Path.Combine(_source, name & ".hhc"), toc)
                ' The language is written in hex, for example 1033 becomes "Language=0x409".
                ' [MERGE FILES] lists every CHM.
                File.WriteAllText(Path.Combine(_source, name & ".hhp"), "[OPTIONS]" & vbCrLf & "Compatibility=1.1 or later" & vbCrLf & "Compiled file=" & name & ".chm" & vbCrLf &
                    "Contents file=" & name & ".hhc" & vbCrLf & "Default topic=" & page & vbCrLf & "Display compile progress=No" & vbCrLf & "Language=0x" & LangId(lang).ToString("x") & vbCrLf &
                    "Title=" & title & vbCrLf & vbCrLf & "[FILES]" & vbCrLf & page & vbCrLf & vbCrLf & "[MERGE FILES]" & vbCrLf & String.Join(vbCrLf, chms) & vbCrLf)
                ' Compiled in the source folder, where the .hhp, .hhc, start page and CHMs all
                ' lie.
                result = Compile(_source, name & ".hhp", name & ".chm")
            End If
            ' The check above ensures that at least one of the two branches has run.
            Return result
        End Function

        ''' <summary>The name of a CHM's own TOC file, found among the files it holds.</summary>
        Private Shared Function TocFile(ByVal chm As String) As String
            ' Each call gets its own temp folder, oneclickhelp- followed by 32 hex digits, so
            ' parallel calls do not share files.
            Dim work As String = Path.Combine(Path.GetTempPath, "oneclickhelp-" & Guid.NewGuid.ToString("N"))
            Try
                ' The tool's output is ignored, and only the unpacked files matter.
                RunTool("hh", "-decompile """ & work & """ """ & Path.GetFullPath(chm) & """", Path.GetTempPath)
                Dim hhc As String = If(Directory.Exists(work), Directory.GetFiles(work, "*.hhc").FirstOrDefault, Nothing)
                ' Without a found .hhc, the CHM's own name is assumed. For example, guide.chm
                ' gives guide.hhc.
                Return If(hhc Is Nothing, Path.GetFileNameWithoutExtension(chm) & ".hhc", Path.GetFileName(hhc))
            Finally
                ' Finally removes the folder even when the tool throws.
                If Directory.Exists(work) Then Directory.Delete(work, True)
            End Try
        End Function

        ''' <summary>
        ''' CHM to Word: the pages of the CHM, in the order of its TOC, are joined into one HTML
        ''' document (pictures copied beside it), the regex file's replacements are made, and Word
        ''' saves it as a .doc named after the CHM in the output folder.
        ''' </summary>
        Private Function ChmToWord(ByVal output As String, ByVal regexFile As String) As String
            If Not File.Exists(_source) Then Throw New FileNotFoundException("The help file does not exist: " & _source)
            Raise("Unpacking " & Path.GetFileName(_source), EventType.Caption)
            Dim name As String = Path.GetFileNameWithoutExtension(_source)
            Dim work As String = Path.Combine(Path.GetTempPath, "oneclickhelp-" & Guid.NewGuid.ToString("N"))
            Directory.CreateDirectory(work)
            Try
                ' The returned count is not needed here. An empty unpack throws, and Finally still
                ' removes the work folder.
                Unpack(work)
                Dim hhc As String = Directory.GetFiles(work, "*.hhc").FirstOrDefault
                ' Anchors are cut, so "a.htm#x" and "a.htm" count as one page, kept in first TOC
                ' order. Entries without a page are dropped. Without an .hhc, only top-level pages
                ' are taken, sorted.
                Dim pages As List(Of String) = If(hhc IsNot Nothing, TocEntry.Flatten(ReadSitemap(hhc)).Select(Function(e) e.Page.Split("#"c)(0)).Where(Function(p) p <> "").Distinct.ToList,
                    Directory.GetFiles(work, "*.htm*").Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f).ToList)
                Directory.CreateDirectory(output)
                ' The picture folder is named after the CHM, for example guide_files, relative to
                ' the output folder.
                Dim pictures As String = name & "_files"
                Dim joined As New StringBuilder("<html><head><meta http-equiv=""Content-Type"" content=""text/html; charset=utf-8""><title>" & Attr(name) & "</title></head><body>" & vbCrLf)
                For Each page As String In pages
                    Dim file As String = Path.Combine(work, page)
                    ' TOC entries whose page does not exist are skipped silently.
                    If Not IO.File.Exists(file) Then Continue For
                    Raise("Joining " & page, EventType.Caption)
                    Dim html As String = ReadHtml(file)
                    ' The greedy (.*) runs from the first body tag to the last </body>. A page
                    ' without a body is taken whole.
                    Dim body As Match = Regex.Match(html, "<body[^>]*>(.*)</body>", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
                    Dim pageDir As String = Path.GetDirectoryName(page)
                    joined.Append(Regex.Replace(If(body.Success, body.Groups(1).Value, html), "(<img[^>]*?\ssrc="")([^""]+)""", Function(m)
                        ' Unescaped first, so "my%20pic.png" is looked up as "my pic.png".
                        Dim src As String = Uri.UnescapeDataString(m.Groups(2).Value)
                        Dim from As String = Path.Combine(work, pageDir, src)
                        ' A src containing a colon, such as http: or a drive, or one not found in
                        ' the work folder, is left unchanged.
                        If src.Contains(":") OrElse Not IO.File.Exists(from) Then Return m.Value
                        ' For page "sub/a.htm" and src "img/p.png", target is
                        ' "guide_files/sub/img/p.png". Every "../" in the path is dropped.
                        Dim target As String = pictures & "/" & Path.Combine(pageDir, src).Replace("\"c, "/"c).Replace("../", "")
                        Directory.CreateDirectory(Path.GetDirectoryName(Path.Combine(output, target)))
                        ' Overwrite is on, so a picture used by several pages is copied again
                        ' without an error.
                        IO.File.Copy(from, Path.Combine(output, target), True)
                        ' Keeps the original tag prefix and changes only the path.
                        Return m.Groups(1).Value & target & """"
                    End Function, RegexOptions.IgnoreCase) & vbCrLf)
                    Taken(page, EventType.Files)
                Next
                ' The replacements run on the whole joined document, wrapper tags included.
                Dim text As String = Replace(joined.Append("</body></html>" & vbCrLf).ToString, regexFile)
                Dim htm As String = Path.Combine(output, name & ".htm")
                ' UTF-8 without a byte order mark, matching the charset in the head.
                IO.File.WriteAllText(htm, text, New UTF8Encoding(False))
                Raise("Saving " & name & ".doc", EventType.Caption)
                Dim doc As String = Path.Combine(output, name & ".doc")
                SaveWithWord(htm, doc, 0)
                Return doc
            Finally
                ' The work folder is always deleted, while the .htm and pictures written to output
                ' stay.
                Directory.Delete(work, True)
            End Try
        End Function

        ''' <summary>
        ''' Makes the replacements of the regex file (one a line: pattern, a tab, replacement) in
        ''' order; a line that is no valid pattern stops the job, naming it.
        ''' </summary>
        Friend Shared Function Replace(ByVal text As String, ByVal regexFile As String) As String
            ' An empty path means no replacements, so the text is returned unchanged.
            If regexFile = "" Then Return text
            If Not File.Exists(regexFile) Then Throw New FileNotFoundException("The regex file does not exist: " & regexFile)
            ' Blank lines are skipped. Each line works on the output of the lines before it.
            For Each line As String In File.ReadAllLines(regexFile).Where(Function(l) l.Trim <> "")
                ' Split at the first tab only, so a replacement can itself contain tabs.
                Dim parts As String() = line.Split({vbTab}, 2, StringSplitOptions.None)
                Try
                    ' A line with no tab passes an empty replacement.
                    text = New EvlevikRetail.Common.RegexExp.FindReplace(text).ReplaceAll(parts(0), If(parts.Length > 1, parts(1), ""))
                Catch ex As ArgumentException
                    ' The original exception is kept as the inner exception, and any
                    ' ArgumentException from the call is reported this way.
                    Throw New ArgumentException("The regex file has a line that is no valid pattern: " & line, ex)
                End Try
            Next
            Return text
        End Function

    End Class

End Namespace
