' Stand-in for the EvlevikRetail.Common file library: the file and folder helpers the program calls.
Imports System.Reflection
Imports System.Text

Namespace EvlevikRetail.Common.IO

    Public Module FilesAndDir

        Public Function GetEnvironmentInfo(ByVal name As String, ByVal errDetail As String) As String
            Return If(Environment.GetEnvironmentVariable(name), "")
        End Function

        Public Function GetFileSize(ByVal fileName As String) As Long
            Return New FileInfo(fileName).Length
        End Function

        ''' <summary>
        ''' Finds the resource of the assembly whose name is the given one or ends with "." and it.
        ''' Pictures come back as an Image, anything else as text.
        ''' </summary>
        Public Function GetEmbeddedResource(ByVal assemblyPath As String, ByVal name As String, ByVal errDetail As String) As Object
            Dim asm As Assembly = Assembly.LoadFrom(assemblyPath)
            Dim found As String = asm.GetManifestResourceNames().FirstOrDefault(
                Function(n) n = name OrElse n.EndsWith("." & name, StringComparison.OrdinalIgnoreCase))
            If found Is Nothing Then Return Nothing
            Using s As Stream = asm.GetManifestResourceStream(found)
                Select Case Path.GetExtension(name).ToLower
                    Case ".gif", ".png", ".jpg", ".bmp", ".ico"
                        Dim mem As New MemoryStream
                        s.CopyTo(mem)
                        mem.Position = 0
                        Return Image.FromStream(mem)
                    Case Else
                        Using r As New StreamReader(s, Encoding.UTF8, True)
                            Return r.ReadToEnd()
                        End Using
                End Select
            End Using
        End Function

        Public Sub WriteFile(ByVal fileName As String, ByVal text As String, ByVal errDetail As String)
            WriteFile(fileName, text, Encoding.UTF8)
        End Sub

        Public Sub WriteFile(ByVal fileName As String, ByVal text As String, ByVal enc As Encoding)
            CreateDir(Path.GetDirectoryName(fileName))
            File.WriteAllText(fileName, text, enc)
        End Sub

        Public Sub WriteEncodedFile(ByVal fileName As String, ByVal text As String, ByVal enc As Encoding, ByVal append As Boolean, ByVal errDetail As String)
            CreateDir(Path.GetDirectoryName(fileName))
            If append Then File.AppendAllText(fileName, text, enc) Else File.WriteAllText(fileName, text, enc)
        End Sub

        Public Function FileToString(ByVal fileName As String, ByRef errDetail As String, ByRef currDir As String) As String
            Return File.ReadAllText(fileName, Encoding.UTF8)
        End Function

        Public Sub FileDelete(ByVal fileName As String, ByVal errDetail As String)
            If File.Exists(fileName) Then
                File.SetAttributes(fileName, FileAttributes.Normal)
                File.Delete(fileName)
            End If
        End Sub

        Public Sub CopyFile(ByVal source As String, ByVal target As String, ByVal overwrite As Boolean)
            CreateDir(Path.GetDirectoryName(target))
            File.Copy(source, target, True)
        End Sub

        Public Sub CreateDir(ByVal folder As String, Optional ByVal errDetail As String = "")
            If folder <> "" AndAlso Not Directory.Exists(folder) Then Directory.CreateDirectory(folder)
        End Sub

        ''' <summary>
        ''' Copies the folder tree; pattern is a regular expression the file names must match.
        ''' Existing files are replaced only when overwrite is set.
        ''' </summary>
        Public Sub CopyDirRecurse(ByVal source As String, ByVal target As String, ByVal pattern As String, ByVal overwrite As Boolean)
            CreateDir(target)
            For Each f As String In Directory.GetFiles(source)
                Dim dest As String = Path.Combine(target, Path.GetFileName(f))
                If System.Text.RegularExpressions.Regex.IsMatch(Path.GetFileName(f), pattern) AndAlso (overwrite OrElse Not File.Exists(dest)) Then
                    File.Copy(f, dest, True)
                End If
            Next
            For Each d As String In Directory.GetDirectories(source)
                CopyDirRecurse(d, Path.Combine(target, Path.GetFileName(d)), pattern, overwrite)
            Next
        End Sub

    End Module

End Namespace
