' Stand-in for the EvlevikRetail.Common shell helpers: start a file or a program.
Namespace EvlevikRetail.Common.Shell

    Public Module Utils

        ''' <summary>
        ''' Opens a file, folder or address with the program the system has for it: on Linux the
        ''' desktop's opener, xdg-open, since Mono's shell call does not hand them on.
        ''' </summary>
        Public Sub ExecuteFile(ByVal fileName As String, ByVal style As Integer)
            If IsUnix() Then
                Process.Start(New ProcessStartInfo("xdg-open", """" & Native(fileName) & """") With {.UseShellExecute = False})
                Return
            End If
            Process.Start(New ProcessStartInfo(Native(fileName)) With {.UseShellExecute = True, .WindowStyle = CType(style, ProcessWindowStyle)})
        End Sub

        ''' <summary>Starts a program with its arguments, waiting for its end when wait is set.</summary>
        Public Sub RunAppWait(ByVal program As String, ByVal arguments As String, ByVal style As Integer, ByVal wait As Boolean)
            ' The started program reads its command line as it is written, quotes included, as on
            ' Windows: Mono would take the quotes away, unless they are escaped.
            If IsUnix() Then arguments = arguments.Replace("""", "\""")
            Dim p As Process = Process.Start(New ProcessStartInfo(Native(program), arguments) With {.UseShellExecute = True, .WindowStyle = CType(style, ProcessWindowStyle)})
            If wait AndAlso p IsNot Nothing Then p.WaitForExit()
        End Sub

        Private Function IsUnix() As Boolean
            Return Environment.OSVersion.Platform = PlatformID.Unix
        End Function

        ''' <summary>A path written with backslashes, as the program writes them, in this system's form.</summary>
        Private Function Native(ByVal fileName As String) As String
            Return If(IsUnix() AndAlso Not fileName.Contains("://"), fileName.Replace("\"c, "/"c), fileName)
        End Function

    End Module

End Namespace

Namespace EvlevikRetail.Common

    ''' <summary>The parsed command line; the program only declares it.</summary>
    Public Class CommandLine
    End Class

End Namespace
