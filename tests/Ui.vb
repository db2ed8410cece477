Imports System.Collections.Concurrent
Imports System.Threading

''' <summary>
''' Runs the tests' window work on one thread that owns every window, pumping its messages, and
''' holds the one main window the tests share (its FormClosed handler ends the process, so it is
''' never closed). The user's files go into a fresh folder given as USERPROFILE.
''' </summary>
Public Module Ui

    Public ReadOnly Home As String = Path.Combine(Path.GetTempPath, "oneclickhelp-tests-" & Process.GetCurrentProcess.Id)
    Private ReadOnly Work As New BlockingCollection(Of Action)
    Private _window As OneClickHelp

    Sub New()
        Directory.CreateDirectory(Home)
        Environment.SetEnvironmentVariable("USERPROFILE", Home)
        Dim t As New Thread(Sub()
                                For Each a As Action In Work.GetConsumingEnumerable
                                    a()
                                Next
                            End Sub) With {.IsBackground = True}
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
    End Sub

    ''' <summary>Runs the action on the window thread and waits for it, passing on its failure.</summary>
    Public Sub Run(ByVal action As Action)
        Dim failure As Exception = Nothing
        Using done As New ManualResetEventSlim
            Work.Add(Sub()
                         Try
                             action()
                         Catch ex As Exception
                             failure = ex
                         End Try
                         done.Set()
                     End Sub)
            done.Wait()
        End Using
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ''' <summary>The main window, opened (Load run) at its first use.</summary>
    Public ReadOnly Property Window As OneClickHelp
        Get
            If _window Is Nothing Then
                _window = New OneClickHelp
                _window.Show()
                Pump(500)
            End If
            Return _window
        End Get
    End Property

    ''' <summary>Pumps the window thread's messages for the given time, or until the condition holds.</summary>
    Public Function Pump(ByVal milliseconds As Integer, Optional ByVal condition As Func(Of Boolean) = Nothing) As Boolean
        Dim until As Date = Date.Now.AddMilliseconds(milliseconds)
        Do
            Application.DoEvents()
            If condition IsNot Nothing AndAlso condition() Then Return True
            Thread.Sleep(20)
        Loop While Date.Now < until
        Return condition Is Nothing
    End Function

End Module
