' Stand-in for the EvlevikRetail.Common shell helpers: start a file or a program.
Namespace EvlevikRetail.Common.Shell

    Public Module Utils

        ''' <summary>Opens a file, folder or address with the program the system has for it.</summary>
        Public Sub ExecuteFile(ByVal fileName As String, ByVal style As Integer)
            Process.Start(New ProcessStartInfo(fileName) With {.UseShellExecute = True, .WindowStyle = CType(style, ProcessWindowStyle)})
        End Sub

        ''' <summary>Starts a program with its arguments, waiting for its end when wait is set.</summary>
        Public Sub RunAppWait(ByVal program As String, ByVal arguments As String, ByVal style As Integer, ByVal wait As Boolean)
            Dim p As Process = Process.Start(New ProcessStartInfo(program, arguments) With {.UseShellExecute = True, .WindowStyle = CType(style, ProcessWindowStyle)})
            If wait AndAlso p IsNot Nothing Then p.WaitForExit()
        End Sub

    End Module

End Namespace

Namespace EvlevikRetail.Common

    ''' <summary>The parsed command line; the program only declares it.</summary>
    Public Class CommandLine
    End Class

End Namespace
