Imports System.IO
Imports System.IO.Compression
Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions

Namespace Global.DirectoryRecursionEngine

    ''' <summary>An entry of a help's table of contents: a page, a book of entries, or both.</summary>
    Friend Class TocEntry
        ''' <summary>
        ''' Shown as the entry's name in every TOC and index format. Attr HTML-encodes it wherever
        ''' it goes into markup.
        ''' </summary>
        Public Title As String
        ''' <summary>The page, relative to the help's folder with "/" between folders; "" for a book alone.</summary>
        Public Page As String = ""
        ''' <summary>
        ''' Nested entries. Sitemap, HxTNodes and Links recurse through this list, so a book's pages
        ''' sit below the book in the CHM, HxT and start-page TOCs.
        ''' </summary>
        Public ReadOnly Children As New List(Of TocEntry)

        Public Sub New(ByVal title As String, ByVal page As String)
            Me.Title = title
            Me.Page = page
        End Sub

        ''' <summary>The entries in TOC order, each before its children.</summary>
        Friend Shared Iterator Function Flatten(ByVal entries As List(Of TocEntry)) As IEnumerable(Of TocEntry)
            ' Walks depth-first in pre-order. For top entries A (with children A1 and A2) and B,
            ' the order is A, A1, A2, B. This is the Back/Next order in DecoratePages and the file
            ' order of the CHM project.
            For Each e As TocEntry In entries
                Yield e
                For Each c As TocEntry In Flatten(e.Children)
                    Yield c
                Next
            Next
        End Function
    End Class

    Partial Public Class DirectoryEngine

        Private Const DemoLine As String = "<p class=""demo"">This help was made with the demo version of OneClickHelp.</p>"

        ''' <summary>
        ''' Puts the navigation header and footer (Back / Home / Next, in TOC order) and, without a
        ''' licence, the demo line into each page of the help's folder.
        ''' </summary>
        Private Sub DecoratePages(ByVal folder As String, ByVal toc As List(Of TocEntry), ByVal header As Boolean, ByVal footer As Boolean, ByVal images As String)
            ' Book entries are left out. Distinct keeps a page at its first place in the TOC, so a
            ' page listed twice is decorated once.
            Dim pages As List(Of String) = TocEntry.Flatten(toc).Where(Function(e) e.Page <> "").Select(Function(e) e.Page).Distinct.ToList
            Dim pictures As New Dictionary(Of String, String)
            For Each kind As String In {"back", "home", "next"}
                ' Uses the first file named back.*, home.* or next.* in the images folder. A
                ' missing folder or file leaves that link as a plain word.
                Dim found As String = If(Directory.Exists(images), Directory.GetFiles(images, kind & ".*").FirstOrDefault, Nothing)
                If found IsNot Nothing Then
                    ' Copied into the help's root, overwriting any earlier copy, so every page
                    ' links to the one picture through Relative.
                    File.Copy(found, Path.Combine(folder, Path.GetFileName(found)), True)
                    pictures(kind) = Path.GetFileName(found)
                End If
            Next
            For i As Integer = 0 To pages.Count - 1
                Dim page As String = pages(i)
                Dim nav As String = ""
                If header OrElse footer Then
                    ' Builds one anchor. Its hrefs are relative to the page being decorated, so a
                    ' page in a subfolder reaches the root pictures as ../back.gif.
                    Dim link = Function(kind As String, target As String, word As String) _
                        "<a class=""" & kind & """ href=""" & Relative(page, target) & """>" &
                        If(pictures.ContainsKey(kind), "<img src=""" & Relative(page, pictures(kind)) & """ alt=""" & word & """ border=""0"">", word) & "</a>"
                    ' Back and Next are clamped at the ends. With pages p0, p1 and p2, page p0
                    ' gets Back p0 and Next p1, and page p2 gets Back p1 and Next p2. Home is
                    ' always the first page in TOC order.
                    nav = "<div class=""navigation"">" & link("back", pages(Math.Max(i - 1, 0)), "Back") & " " & link("home", pages(0), "Home") & " " &
                          link("next", pages(Math.Min(i + 1, pages.Count - 1)), "Next") & "</div>"
                End If
                Dim file As String = Path.Combine(folder, page)
                Dim html As String = ReadHtml(file)
                ' The demo line comes from the public isLicensed field. It is added whenever that
                ' field is False, even with the header off.
                Dim top As String = If(header, nav, "") & If(isLicensed, "", DemoLine)
                Dim body As Match = Regex.Match(html, "<body[^>]*>", RegexOptions.IgnoreCase)
                ' The header goes straight after the opening body tag, which keeps its attributes.
                ' A page with no body tag gets the header in front of all its text.
                html = If(body.Success, html.Insert(body.Index + body.Length, top), top & html)
                If footer Then
                    ' The footer goes before the last </body>, matched without regard to case. A
                    ' page with no closing body tag gets the footer appended.
                    Dim bodyEnd As Integer = html.LastIndexOf("</body>", StringComparison.OrdinalIgnoreCase)
                    html = If(bodyEnd >= 0, html.Insert(bodyEnd, nav), html & nav)
                End If
                ' Each page is rewritten in place as UTF-8 without a byte-order mark, whatever
                ' charset ReadHtml found.
                IO.File.WriteAllText(file, html, New UTF8Encoding(False))
            Next
        End Sub

        ''' <summary>The link from one page to another, both relative to the help's folder.</summary>
        Friend Shared Function Relative(ByVal fromPage As String, ByVal toPage As String) As String
            ' Both pages are placed under one made-up file URI root so that Uri can compute the
            ' relative path. From a/b.htm to c.htm this gives ../c.htm, and from c.htm to a/b.htm
            ' it gives a/b.htm.
            Dim base As New Uri("file:///help/" & fromPage)
            ' MakeRelativeUri escapes characters such as spaces. Unescaping keeps the file names
            ' as they are on disk.
            Return Uri.UnescapeDataString(base.MakeRelativeUri(New Uri("file:///help/" & toPage)).ToString)
        End Function

        ''' <summary>
        ''' Writes the help of the pages in folder in the format of the window's cmbHelpFormat index
        ''' (0 CHM, 1 HxS, 2 both, 3 HTML, 4 ASPX, 5 Help3) and gives back the file to open.
        ''' </summary>
        Private Function WriteHelp(ByVal folder As String, ByVal name As String, ByVal title As String, ByVal toc As List(Of TocEntry),
                                   ByVal format As Integer, ByVal lang As String) As String
            ' Sent as a Caption event so the window can show the stage. The format number then
            ' picks the writer, and any value outside 1 to 5 falls to CHM.
            Raise("Writing the help " & name, EventType.Caption)
            Select Case format
                Case 1
                    Return WriteHxS(folder, name, title, toc, lang)
                Case 2
                    ' Both formats: the HxS is built first, and the CHM path is the one returned
                    ' to be opened.
                    WriteHxS(folder, name, title, toc, lang)
                    Return WriteChm(folder, name, title, toc, lang)
                Case 3
                    ' The HTML start page is named index.htm unless a help page already has that
                    ' name.
                    Return WriteHtml(folder, "index.htm", title, toc, Nothing)
                Case 4
                    ' ASPX help gives every page an .aspx twin whose local links to .htm or .html
                    ' point at .aspx. Hrefs with a colon, or with a # before the extension, are
                    ' left alone. A link such as href="a.htm#top" becomes href="a.aspx#top".
                    For Each e As TocEntry In TocEntry.Flatten(toc).Where(Function(t) t.Page <> "")
                        Dim page As String = Path.Combine(folder, e.Page)
                        File.WriteAllText(Path.ChangeExtension(page, ".aspx"), Regex.Replace(ReadHtml(page), "(href=""[^""#:]+)\.html?", "$1.aspx", RegexOptions.IgnoreCase), New UTF8Encoding(False))
                    Next
                    Return WriteHtml(folder, "default.aspx", title, toc, ".aspx")
                Case 5
                    Return WriteHelp3(folder, name, title, toc, lang)
                Case Else
                    Return WriteChm(folder, name, title, toc, lang)
            End Select
        End Function

        Private Shared Function Attr(ByVal text As String) As String
            ' Turns Nothing into an empty string, so a missing title or page still fits into an
            ' attribute value.
            Return WebUtility.HtmlEncode(If(text, ""))
        End Function

        ''' <summary>A sitemap (.hhc TOC or .hhk index) of the entries.</summary>
        Private Shared Function Sitemap(ByVal entries As List(Of TocEntry)) As String
            ' Writes one UL per level of entries. A child list follows its parent's LI line, which
            ' gives nested books.
            Dim sb As New StringBuilder("<UL>" & vbCrLf)
            For Each e As TocEntry In entries
                sb.Append("<LI> <OBJECT type=""text/sitemap""><param name=""Name"" value=""" & Attr(e.Title) & """>")
                ' A book without a page carries only its Name parameter and no Local link.
                If e.Page <> "" Then sb.Append("<param name=""Local"" value=""" & Attr(e.Page) & """>")
                sb.Append("</OBJECT>" & vbCrLf)
                If e.Children.Count > 0 Then sb.Append(Sitemap(e.Children))
            Next
            Return sb.Append("</UL>" & vbCrLf).ToString
        End Function

        Private Shared Function SitemapFile(ByVal entries As List(Of TocEntry)) As String
            ' The same wrapper serves both the .hhc TOC and the .hhk index; only the entry list
            ' differs.
            Return "<!DOCTYPE HTML PUBLIC ""-//IETF//DTD HTML//EN"">" & vbCrLf & "<HTML><HEAD><meta name=""GENERATOR"" content=""OneClickHelp""></HEAD><BODY>" & vbCrLf &
                   "<OBJECT type=""text/site properties""><param name=""Window Styles"" value=""0x800025""></OBJECT>" & vbCrLf & Sitemap(entries) & "</BODY></HTML>" & vbCrLf
        End Function

        ''' <summary>The index: the titles of the pages, in name order.</summary>
        Private Shared Function Keywords(ByVal toc As List(Of TocEntry)) As List(Of TocEntry)
            ' Copies every page entry into one flat level, sorted by title with the current
            ' culture, ignoring case. Duplicate titles or pages are kept.
            Return TocEntry.Flatten(toc).Where(Function(e) e.Page <> "").Select(Function(e) New TocEntry(e.Title, e.Page)).OrderBy(Function(e) e.Title, StringComparer.CurrentCultureIgnoreCase).ToList
        End Function

        ''' <summary>Writes the .hhp project with its .hhc TOC and .hhk index, and compiles it with hhc.</summary>
        Private Function WriteChm(ByVal folder As String, ByVal name As String, ByVal title As String, ByVal toc As List(Of TocEntry), ByVal lang As String) As String
            ' HTML Help reads its project, TOC and index in the ANSI code page of the help's language.
            Dim enc As Encoding = Encoding.GetEncoding(1252)
            ' Falls back to 1252 when the language id has no culture, or when its ANSI code page
            ' has no encoding here. For lang "1033 English", the id 1033 yields 1252 itself.
            Try
                enc = Encoding.GetEncoding(Globalization.CultureInfo.GetCultureInfo(LangId(lang)).TextInfo.ANSICodePage)
            Catch ex As Exception
            End Try
            ' The TOC and the index are written in the chosen code page, not in UTF-8 like the
            ' pages.
            File.WriteAllText(Path.Combine(folder, name & ".hhc"), SitemapFile(toc), enc)
            File.WriteAllText(Path.Combine(folder, name & ".hhk"), SitemapFile(Keywords(toc)), enc)
            ' The same list as the Back/Next order. Its first page becomes the default topic, and
            ' an empty TOC leaves the default topic blank.
            Dim pages As List(Of String) = TocEntry.Flatten(toc).Where(Function(e) e.Page <> "").Select(Function(e) e.Page).Distinct.ToList
            Dim id As Integer = LangId(lang)
            Dim culture As String = ""
            ' An id without a culture just leaves out the name after the hex id.
            Try
                culture = " " & Globalization.CultureInfo.GetCultureInfo(id).EnglishName
            Catch ex As ArgumentException
            End Try
            ' For id 1033 the Language line reads 0x409 English (United States). The [FILES]
            ' section lists each page once, with the "/" separators that TocEntry keeps.
            File.WriteAllText(Path.Combine(folder, name & ".hhp"),
                "[OPTIONS]" & vbCrLf & "Compatibility=1.1 or later" & vbCrLf & "Compiled file=" & name & ".chm" & vbCrLf &
                "Contents file=" & name & ".hhc" & vbCrLf & "Index file=" & name & ".hhk" & vbCrLf &
                "Default topic=" & pages.FirstOrDefault & vbCrLf & "Display compile progress=No" & vbCrLf &
                "Language=0x" & id.ToString("x") & culture & vbCrLf & "Title=" & title & vbCrLf & vbCrLf &
                "[FILES]" & vbCrLf & String.Join(vbCrLf, pages) & vbCrLf, enc)
            ' The project's Compiled file line and this result name must match, because Compile
            ' checks for that exact file.
            Return Compile(folder, name & ".hhp", name & ".chm")
        End Function

        ''' <summary>Compiles a .hhp project with hhc, as HTML Help Workshop's compiler is called.</summary>
        Private Function Compile(ByVal folder As String, ByVal project As String, ByVal result As String) As String
            Dim target As String = Path.Combine(folder, result)
            ' An old file is removed first, so finding the target afterwards shows this run made
            ' it. The tool's exit code is not consulted.
            If File.Exists(target) Then File.Delete(target)
            ' The project path is quoted to allow spaces. The folder is the working directory, so
            ' the relative names in the project resolve there.
            Dim said As String = RunTool("hhc", """" & Path.Combine(folder, project) & """", folder)
            ' On failure, the message carries whatever hhc wrote to standard output and standard
            ' error.
            If Not File.Exists(target) Then Throw New IOException("hhc did not compile " & project & ": " & said.Trim)
            Return target
        End Function

        ''' <summary>Writes the Help 2 project (.HxC, .HxF, .HxT, .HxK) and compiles it with hxcomp.</summary>
        Private Function WriteHxS(ByVal folder As String, ByVal name As String, ByVal title As String, ByVal toc As List(Of TocEntry), ByVal lang As String) As String
            ' Writes four XML files. The collection file names the other three, and each is built
            ' from the same TOC.
            Dim head As String = "<?xml version=""1.0""?>" & vbCrLf
            File.WriteAllText(Path.Combine(folder, name & ".HxC"), head &
                "<!DOCTYPE HelpCollection SYSTEM ""MS-Help://Hx/Resources/HelpCollection.dtd"">" & vbCrLf &
                "<HelpCollection DTDVersion=""1.0"" FileVersion=""1.0.0.0"" LangId=""" & LangId(lang) & """ Title=""" & Attr(title) & """>" & vbCrLf &
                "  <CompilerOptions CreateFullTextIndex=""Yes"" CompileResult=""Hxs""><IncludeFile File=""" & name & ".HxF""/></CompilerOptions>" & vbCrLf &
                "  <TOCDef File=""" & name & ".HxT""/>" & vbCrLf & "  <KeywordIndexDef File=""" & name & ".HxK""/>" & vbCrLf & "</HelpCollection>" & vbCrLf)
            ' Distinct runs over the finished File lines, so a page listed twice appears once.
            File.WriteAllText(Path.Combine(folder, name & ".HxF"), head & "<HelpFileList DTDVersion=""1.0"">" & vbCrLf &
                String.Concat(TocEntry.Flatten(toc).Where(Function(e) e.Page <> "").Select(Function(e) "  <File Url=""" & Attr(e.Page) & """/>" & vbCrLf).Distinct) & "</HelpFileList>" & vbCrLf)
            File.WriteAllText(Path.Combine(folder, name & ".HxT"), head & "<HelpTOC DTDVersion=""1.0"">" & vbCrLf & HxTNodes(toc) & "</HelpTOC>" & vbCrLf)
            ' The keyword index reuses Keywords: one Keyword with one Jump per page entry, in
            ' title order.
            File.WriteAllText(Path.Combine(folder, name & ".HxK"), head & "<HelpIndex DTDVersion=""1.0"" Name=""K"">" & vbCrLf &
                String.Concat(Keywords(toc).Select(Function(e) "  <Keyword Term=""" & Attr(e.Title) & """><Jump Url=""" & Attr(e.Page) & """/></Keyword>" & vbCrLf)) & "</HelpIndex>" & vbCrLf)
            Dim target As String = Path.Combine(folder, name & ".HxS")
            ' As in Compile, the old HxS is deleted so that its presence after hxcomp shows this
            ' run succeeded.
            If File.Exists(target) Then File.Delete(target)
            Dim said As String = RunTool("hxcomp", "-p """ & Path.Combine(folder, name & ".HxC") & """ -o """ & target & """", folder)
            If Not File.Exists(target) Then Throw New IOException("hxcomp did not compile " & name & ".HxC: " & said.Trim)
            Return target
        End Function

        Private Shared Function HxTNodes(ByVal entries As List(Of TocEntry)) As String
            ' A leaf closes itself, and an entry with children wraps their nodes. A book without a
            ' page has no Url attribute.
            Return String.Concat(entries.Select(Function(e) "<HelpTOCNode Title=""" & Attr(e.Title) & """" & If(e.Page <> "", " Url=""" & Attr(e.Page) & """", "") &
                If(e.Children.Count = 0, "/>", ">" & HxTNodes(e.Children) & "</HelpTOCNode>") & vbCrLf))
        End Function

        ''' <summary>
        ''' Writes the start page that holds the TOC as links (HTML and ASPX help), under another
        ''' name ("_" before it) where a page of the help has its name.
        ''' </summary>
        Private Shared Function WriteHtml(ByVal folder As String, ByVal start As String, ByVal title As String, ByVal toc As List(Of TocEntry), ByVal extension As String) As String
            ' The start name is checked case-insensitively against the page names as they will be
            ' linked, which for ASPX help means with the .aspx extension.
            Dim pages As List(Of String) = TocEntry.Flatten(toc).Select(Function(e) If(extension Is Nothing, e.Page, Path.ChangeExtension(e.Page, extension))).ToList
            Do While pages.Contains(start, StringComparer.OrdinalIgnoreCase)
                ' Each clash adds one underscore (index.htm, then _index.htm, then __index.htm)
                ' until no page has the name.
                start = "_" & start
            Loop
            Dim target As String = Path.Combine(folder, start)
            File.WriteAllText(target, "<html><head><meta http-equiv=""Content-Type"" content=""text/html; charset=utf-8""><title>" & Attr(title) & "</title></head>" & vbCrLf &
                "<body><h1>" & Attr(title) & "</h1>" & vbCrLf & Links(toc, extension) & "</body></html>" & vbCrLf, New UTF8Encoding(False))
            Return target
        End Function

        Private Shared Function Links(ByVal entries As List(Of TocEntry), ByVal extension As String) As String
            ' Pages become links and books become plain text, with each child list nested inside
            ' its parent's li. When an extension is given, it replaces the page's extension,
            ' matching the .aspx twins.
            Return "<ul>" & vbCrLf & String.Concat(entries.Select(Function(e) "<li>" &
                If(e.Page <> "", "<a href=""" & Attr(If(extension Is Nothing, e.Page, Path.ChangeExtension(e.Page, extension))) & """>" & Attr(e.Title) & "</a>", Attr(e.Title)) &
                If(e.Children.Count > 0, Links(e.Children, extension), "") & "</li>" & vbCrLf)) & "</ul>" & vbCrLf
        End Function

        ''' <summary>
        ''' Writes the Help3 package: the pages with their Microsoft.Help meta tags, zipped into a .mshc,
        ''' and the HelpContentSetup.msha that installs it.
        ''' </summary>
        Private Function WriteHelp3(ByVal folder As String, ByVal name As String, ByVal title As String, ByVal toc As List(Of TocEntry), ByVal lang As String) As String
            ' Keeps en-us when the language id has no culture. Otherwise the culture name is
            ' lower-cased, so 1033 gives en-us.
            Dim locale As String = "en-us"
            Try
                locale = Globalization.CultureInfo.GetCultureInfo(LangId(lang)).Name.ToLower
            Catch ex As ArgumentException
            End Try
            Dim package As String = Path.Combine(folder, name & ".mshc")
            ' ZipArchiveMode.Create fails on a file that already exists, so an earlier package is
            ' removed first.
            If File.Exists(package) Then File.Delete(package)
            ' Shared by every level of the recursion, so ids (name-1, name-2, …) are unique and
            ' TocOrder rises in TOC pre-order.
            Dim order As Integer = 0
            Using zip As ZipArchive = ZipFile.Open(package, ZipArchiveMode.Create)
                ' Declared first and assigned afterwards so that the lambda can call itself.
                Dim add As Action(Of List(Of TocEntry), String) = Nothing
                add = Sub(entries, parent)
                          For Each e As TocEntry In entries.Where(Function(t) t.Page <> "")
                              order += 1
                              Dim id As String = name & "-" & order
                              ' Each entry names its parent by id. Top-level entries get -1 as
                              ' their parent.
                              Dim meta As String = "<meta name=""Microsoft.Help.Id"" content=""" & id & """/><meta name=""Microsoft.Help.TocParent"" content=""" & parent & """/>" &
                                  "<meta name=""Microsoft.Help.TocOrder"" content=""" & order & """/><meta name=""Microsoft.Help.Locale"" content=""" & locale & """/>" &
                                  "<meta name=""Microsoft.Help.Title"" content=""" & Attr(e.Title) & """/><meta name=""Microsoft.Help.Keywords"" content=""" & Attr(e.Title) & """/>"
                              Dim html As String = ReadHtml(Path.Combine(folder, e.Page))
                              Dim headAt As Match = Regex.Match(html, "<head[^>]*>", RegexOptions.IgnoreCase)
                              ' The meta tags go right after the opening head tag. A page without
                              ' one gets a head element put in front.
                              html = If(headAt.Success, html.Insert(headAt.Index + headAt.Length, meta), "<head>" & meta & "</head>" & html)
                              ' The zip entry is named by the TOC page path, keeping its folders,
                              ' and written as UTF-8 without a byte-order mark. The page on disk
                              ' is not changed.
                              Using w As New StreamWriter(zip.CreateEntry(e.Page).Open, New UTF8Encoding(False))
                                  w.Write(html)
                              End Using
                              ' Children follow their parent, with this entry's id as their
                              ' TocParent.
                              add(e.Children, id)
                          Next
                      End Sub
                add(toc, "-1")
                ' Adds pictures and stylesheets from anywhere under the folder, including the
                ' navigation pictures copied by DecoratePages. Each goes in under its path
                ' relative to the folder, with "/" separators.
                For Each picture As String In Directory.GetFiles(folder, "*.*", SearchOption.AllDirectories).Where(Function(f) Regex.IsMatch(f, "\.(gif|png|jpe?g|bmp|css)$", RegexOptions.IgnoreCase))
                    zip.CreateEntryFromFile(picture, picture.Substring(folder.Length).TrimStart("/"c, "\"c).Replace("\"c, "/"c))
                Next
            End Using
            Dim setup As String = Path.Combine(folder, "HelpContentSetup.msha")
            ' The setup file names the package by file name only, so it must stay beside the
            ' .mshc. This file is what WriteHelp returns to be opened.
            File.WriteAllText(setup, "<html xmlns=""http://www.w3.org/1999/xhtml""><head /><body class=""vendor-book"">" & vbCrLf &
                "<div class=""details""><span class=""vendor"">OneClickHelp</span><span class=""locale"">" & locale & "</span><span class=""product"">" & Attr(title) & "</span><span class=""name"">" & Attr(title) & "</span></div>" & vbCrLf &
                "<div class=""package-list""><div class=""package""><span class=""name"">" & Attr(name) & "</span><a class=""current-link"" href=""" & Attr(name) & ".mshc"">" & Attr(name) & ".mshc</a></div></div>" & vbCrLf &
                "</body></html>" & vbCrLf, New UTF8Encoding(False))
            Return setup
        End Function

    End Class

End Namespace
