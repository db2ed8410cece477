Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports EvlevikRetail.Common.Shell

Namespace Global.DirectoryRecursionEngine

    ''' <summary>
    ''' The build engine. It learns which job it runs from the first argument of StartRecursion,
    ''' the selected tab's caption, found among the tab captions of the loaded string resources.
    ''' The run is synchronous; its progress comes through the Shared RecursionProcessed1 event.
    ''' </summary>
    Partial Public Class DirectoryEngine
        Implements IDisposable

        Public Enum EventType
            Caption
            Files
            Folders
            [End]
            [Error]
            SysMSG
            SysErr
        End Enum

        Public Shared Event RecursionProcessed1(ByVal message As String, ByVal countFiles As String, ByVal countFolders As Integer, ByVal type As EventType)

        Public isLicensed As Boolean
        Public RuEn As String

        Private ReadOnly _source As String
        Private ReadOnly _filter As String
        Private ReadOnly _projectFile As String
        Private _stop As Boolean
        Private _files As Integer
        Private _folders As Integer = -1

        ''' <summary>Raised inside a run when Stop was pressed.</summary>
        Private Class StoppedException
            Inherits Exception
        End Class

        Public Sub New(ByVal source As String, ByVal filter As String, ByVal recurse As Boolean, ByVal isFile As Boolean, ByVal projectFile As String, ByVal configFile As String)
            _source = Native(source)
            _filter = filter
            _projectFile = projectFile
        End Sub

        Public Sub StopRecursion()
            _stop = True
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' The window adds its handler at every run: the finished engine lets them all go.
            RecursionProcessed1Event = Nothing
        End Sub

        ''' <summary>A path as the window writes it (backslashes) in this system's form.</summary>
        Friend Shared Function Native(ByVal p As String) As String
            If p Is Nothing Then Return ""
            Return If(Path.DirectorySeparatorChar = "/"c, p.Replace("\"c, "/"c), p).Trim
        End Function

        Private Sub Raise(ByVal message As String, ByVal type As EventType)
            RaiseEvent RecursionProcessed1(message, _files.ToString, _folders, type)
        End Sub

        ''' <summary>Counts a file (or a folder) taken, lets the window breathe and honours Stop.</summary>
        Private Sub Taken(ByVal name As String, ByVal type As EventType)
            If type = EventType.Folders Then _folders = Math.Max(_folders, 0) + 1 Else _files += 1
            Raise(name, type)
            Windows.Forms.Application.DoEvents()
            If _stop Then Throw New StoppedException
        End Sub

        ''' <summary>
        ''' The tab key (tpWord2Help, tpDirs2Help, …) whose caption is the given one, as the window
        ''' hands it on from TabPage.ToString ("{caption}").
        ''' </summary>
        Friend Shared Function JobOf(ByVal caption As String) As String
            caption = caption.Trim("{"c, "}"c)
            For Each res As String In {WordHtmlHelp.Common.resourceEn, WordHtmlHelp.Common.resource}
                Dim table As Hashtable = EvlevikRetail.Common.Helper.Strings.ArrayToHashTable(WordHtmlHelp.Common.StringsToArr(res), Nothing, "=", True, "")
                For Each key As String In {"tpWord2Help", "tpChm2Word", "tpDirs2Help", "tpCollection", "tpDeCompilation"}
                    If table(key) = caption Then Return key
                Next
            Next
            Return caption
        End Function

        ''' <summary>
        ''' Runs the job of the tab whose caption is given. For CHM to Word, navigationImages is the
        ''' regex file and openHelp opens the Word file.
        ''' </summary>
        Public Sub StartRecursion(ByVal caption As String, ByVal projectPath As String, ByVal openHelp As Boolean, ByVal navigationImages As String,
                                  ByVal chmCaption As String, ByVal folderName As String, ByVal depth As String, ByVal helpFormat As Integer,
                                  ByVal cssFile As String, ByVal lang As String, ByVal filter As String, ByVal hxsCompilation As Boolean)
            Dim started As DateTime = Now
            Try
                Dim output As String = Native(projectPath)
                Dim result As String
                Select Case JobOf(caption)
                    Case "tpWord2Help"
                        result = WordToHelp(output, Native(navigationImages), chmCaption, Native(folderName), CInt(depth), helpFormat, cssFile, lang)
                    Case "tpDirs2Help"
                        result = FoldersToHelp(Native(navigationImages), chmCaption, Native(folderName), CInt(depth), helpFormat, lang, filter)
                    Case "tpDeCompilation"
                        result = Decompile(output, hxsCompilation, lang)
                    Case "tpCollection"
                        result = Collection(chmCaption, lang)
                    Case "tpChm2Word"
                        result = ChmToWord(output, Native(navigationImages))
                    Case Else
                        Throw New NotSupportedException("No job has the caption " & caption)
                End Select
                Raise("Time: " & (Now - started).ToString("hh\:mm\:ss"), EventType.End)
                If openHelp AndAlso File.Exists(result) Then Utils.ExecuteFile(result, WordHtmlHelp.Constants.WindowStyle.Normal)
            Catch ex As StoppedException
                Raise("The build was stopped.", EventType.SysMSG)
                ' The window drops the stopped engine without Dispose: it lets the handlers go itself.
                Dispose()
            Catch ex As Exception
                Raise(ex.Message, EventType.Error)
            End Try
        End Sub

        ''' <summary>
        ''' Opens a document in Word and saves it as target in Word's format (10 filtered HTML, 0 a
        ''' Word document), as on Windows; here the Word stand-in answers.
        ''' </summary>
        Private Shared Sub SaveWithWord(ByVal source As String, ByVal target As String, ByVal format As Integer)
            Dim word As Object = CreateObject("Word.Application")
            word.Visible = False
            Dim doc As Object = word.Documents.Open(source)
            doc.SaveAs(target, format)
            doc.Close()
            word.Quit()
        End Sub

        ''' <summary>Runs a command-line tool in a folder and gives back what it wrote.</summary>
        Private Shared Function RunTool(ByVal tool As String, ByVal arguments As String, ByVal folder As String) As String
            Dim info As New ProcessStartInfo(tool, arguments) With {.UseShellExecute = False, .WorkingDirectory = folder,
                .RedirectStandardOutput = True, .RedirectStandardError = True, .CreateNoWindow = True}
            Using p As Process = Process.Start(info)
                Dim out = p.StandardOutput.ReadToEndAsync
                Dim err As String = p.StandardError.ReadToEnd
                p.WaitForExit()
                Return out.Result & err
            End Using
        End Function

        ''' <summary>The text of an HTML file in the charset its meta tag names (UTF-8 when none).</summary>
        Friend Shared Function ReadHtml(ByVal file As String) As String
            Dim bytes As Byte() = IO.File.ReadAllBytes(file)
            Dim m As Match = Regex.Match(Encoding.ASCII.GetString(bytes, 0, Math.Min(bytes.Length, 2048)), "charset\s*=\s*[""']?([\w-]+)", RegexOptions.IgnoreCase)
            Dim enc As Encoding = Encoding.UTF8
            If m.Success Then
                Try
                    enc = Encoding.GetEncoding(m.Groups(1).Value)
                Catch ex As ArgumentException
                End Try
            End If
            Return enc.GetString(bytes).TrimStart(ChrW(&HFEFF))
        End Function

        Friend Shared Function StripTags(ByVal html As String) As String
            Return Net.WebUtility.HtmlDecode(Regex.Replace(Regex.Replace(html, "<[^>]*>", ""), "\s+", " ")).Trim
        End Function

        ''' <summary>The name=caption lines of the folder-name file, when one is given.</summary>
        Private Shared Function Captions(ByVal folderName As String) As Dictionary(Of String, String)
            Dim table As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            If folderName = "" Then Return table
            If Not File.Exists(folderName) Then Throw New FileNotFoundException("The folder-name file does not exist: " & folderName)
            For Each line As String In File.ReadAllLines(folderName)
                Dim i As Integer = line.IndexOf("=")
                If i > 0 Then table(line.Substring(0, i).Trim) = line.Substring(i + 1).Trim
            Next
            Return table
        End Function

        ''' <summary>The Windows language id of lang ("1049", "1033 English"…; 1049 when empty).</summary>
        Private Shared Function LangId(ByVal lang As String) As Integer
            Dim id As Integer
            Return If(Integer.TryParse((If(lang, "")).Trim.Split(" "c)(0), id), id, 1049)
        End Function

    End Class

End Namespace
