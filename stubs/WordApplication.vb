' Stand-in for Microsoft Word, found by CreateObject("Word.Application"): only the members the
' program calls. It opens and saves documents through LibreOffice (soffice --headless --convert-to,
' Debian package libreoffice-writer).
Imports System.Runtime.InteropServices

<ComVisible(True), ProgId("Word.Application")>
Public Class WordApplication

    Public Visible As Boolean
    Public ReadOnly Documents As New WordDocuments

    ''' <summary>
    ''' Quit has an empty body here, whereas Word's Quit closes the application.
    ''' </summary>
    Public Sub Quit()
    End Sub

End Class

Public Class WordDocuments

    Public Function Open(ByVal FileName As Object) As WordDocument
        If Not File.Exists(CStr(FileName)) Then Throw New FileNotFoundException("Word cannot open the document", CStr(FileName))
        Return New WordDocument(CStr(FileName))
    End Function

End Class

Public Class WordDocument

    Private ReadOnly _file As String

    Friend Sub New(ByVal fileName As String)
        _file = fileName
    End Sub

    ''' <summary>
    ''' Saves the document as FileName in FileFormat: 0 (wdFormatDocument) is a Word 97 document,
    ''' 8 (wdFormatHTML) and 10 (wdFormatFilteredHTML) are HTML with its pictures beside it.
    ''' </summary>
    Public Sub SaveAs(ByVal FileName As Object, ByVal FileFormat As Object)
        Dim target As String = Path.GetFullPath(CStr(FileName))
        ' Any FileFormat other than 0 is saved as HTML here, whereas Word saves each of its format
        ' constants in its own format.
        Dim filter As String = If(CInt(FileFormat) = 0, "doc:MS Word 97", "html:HTML (StarWriter)")
        Dim work As String = Path.Combine(Path.GetTempPath, "word-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(work)
        Try
            Dim info As New ProcessStartInfo("soffice", "-env:UserInstallation=file://" & work & "/profile --headless --convert-to """ & filter & """ --outdir """ & work & "/out"" """ & _file & """") With {
                .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
            Using p As Process = Process.Start(info)
                Dim err As String = p.StandardError.ReadToEnd & p.StandardOutput.ReadToEnd
                p.WaitForExit()
                Dim made As String = Path.Combine(work, "out", Path.GetFileNameWithoutExtension(_file) & "." & filter.Substring(0, filter.IndexOf(":")))
                If Not File.Exists(made) Then Throw New IOException("Word could not save " & _file & ": " & err.Trim)
                Directory.CreateDirectory(Path.GetDirectoryName(target))
                For Each f As String In Directory.GetFiles(Path.Combine(work, "out"))
                    Dim dest As String = If(f = made, target, Path.Combine(Path.GetDirectoryName(target), Path.GetFileName(f)))
                    File.Copy(f, dest, True)
                Next
            End Using
        Finally
            Try
                Directory.Delete(work, True)
            Catch ex As Exception
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Close does nothing here, whereas Word's Close closes the document.
    ''' </summary>
    Public Sub Close()
    End Sub

End Class
