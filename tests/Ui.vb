Imports System.Collections.Concurrent
Imports System.Threading

''' <summary>
''' Runs the tests' window work on one thread that owns every window, pumping its messages, and
''' holds the one main window the tests share (its FormClosed handler ends the process, so it is
''' never closed). The user's files go into a fresh folder given as USERPROFILE.
''' </summary>
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module Ui

    Public ReadOnly Home As String = Path.Combine(Path.GetTempPath, "oneclickhelp-tests-" & Process.GetCurrentProcess.Id)
    Private ReadOnly Work As New BlockingCollection(Of Action)
    Private _window As OneClickHelp

    Sub New()
        Directory.CreateDirectory(Home)
        Environment.SetEnvironmentVariable("USERPROFILE", Home)
        ' The Windows user variables that the permanent licence request reads, as the start script sets them.
        If Environment.GetEnvironmentVariable("USERNAME") = "" Then Environment.SetEnvironmentVariable("USERNAME", Environment.UserName)
        If Environment.GetEnvironmentVariable("COMPUTERNAME") = "" Then Environment.SetEnvironmentVariable("COMPUTERNAME", Environment.MachineName)
        ' The program's base folder ends with a separator, the test host's does not; the samples
        ' are copied into the tests' home, not beside what an earlier run left.
        WordHtmlHelp.Common.ApplicationPath = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c) & "/"
        WordHtmlHelp.Common.PublicDocumentsPath = Path.Combine(Home, "1ch")
        ' The help compilers are called by name, as on Windows: their stand-ins are on the PATH.
        Dim root As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until Directory.Exists(Path.Combine(root, "stubs", "tools"))
            root = Path.GetDirectoryName(root.TrimEnd("/"c))
        Loop
        Environment.SetEnvironmentVariable("PATH", Path.Combine(root, "stubs", "tools") & Path.PathSeparator & Environment.GetEnvironmentVariable("PATH"))
        ' The licence and update service stand-in, at the address of the program's settings (the
        ' test host does not read the program's app.config); its latest version of the program is
        ' the running one, and it ends with the tests.
        Dim settings = WordHtmlHelp.My.MySettings.Default
        If settings.OneClickHelp_RemoteReference_Service <> settings.OneClickHelp_localhost_Service Then settings("OneClickHelp_RemoteReference_Service") = settings.OneClickHelp_localhost_Service
        Process.Start(New ProcessStartInfo("sh", "-c 'exec mono " & Path.Combine(root, "stubs", "LicenseService", "bin", "Debug", "net48", "LicenseService.exe") & " --parent " &
            Process.GetCurrentProcess.Id & " OneClickHelpVersion=" & GetType(OneClickHelp).Assembly.GetName.Version.ToString & " > /dev/null 2>&1'") With {
            .UseShellExecute = False})
        Thread.Sleep(1000)
        Dim t As New Thread(Sub()
                                Dim watch As New Windows.Forms.Timer With {.Interval = 300}
                                AddHandler watch.Tick, AddressOf CloseUnexpectedMessages
                                watch.Start()
                                For Each a As Action In Work.GetConsumingEnumerable
                                    a()
                                Next
                            End Sub) With {.IsBackground = True}
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
    End Sub

    ''' <summary>A new empty folder in the tests' home.</summary>
    Public Function NewFolder() As String
        Dim d As String = Path.Combine(Home, "f" & Guid.NewGuid.ToString("N").Substring(0, 8))
        Directory.CreateDirectory(d)
        Return d
    End Function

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
        If failure Is Nothing AndAlso Unexpected.Count > 0 Then failure = New Exception("Message shown: " & String.Join(" | ", Unexpected))
        Unexpected.Clear()
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ''' <summary>The texts of the message boxes no test waited for; they fail the test that showed them.</summary>
    Public ReadOnly Unexpected As New List(Of String)
    Private _expecting As Boolean

    Private Sub CloseUnexpectedMessages(ByVal sender As Object, ByVal e As EventArgs)
        If _expecting Then Return
        For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.Visible AndAlso o.GetType.Name.Contains("MessageBox")).ToList
            Unexpected.Add(MessageText(f))
        Next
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

    ''' <summary>
    ''' Hands the next window that opens over those already open (a dialog, a message box) to answer,
    ''' on the window thread, while the action runs.
    ''' </summary>
    Public Sub WithDialog(ByVal answer As Action(Of Form), ByVal action As Action)
        Dim before As List(Of Form) = Application.OpenForms.Cast(Of Form).ToList
        Dim t As New Windows.Forms.Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               Dim f As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(o) Not before.Contains(o) AndAlso o.Visible)
                               If f Is Nothing Then Return
                               t.Stop()
                               Try
                                   answer(f)
                               Catch ex As Exception
                                   Unexpected.Add("No answer to " & f.Text & ": " & ex.Message)
                                   f.Close()
                               End Try
                           End Sub
        t.Start()
        Dim expecting As Boolean = _expecting
        _expecting = True
        Try
            action()
        Finally
            _expecting = expecting
            t.Stop()
            t.Dispose()
        End Try
    End Sub

    ''' <summary>Answers a file dialog with the file name, as a user types it and presses Save or Open.</summary>
    Public Function FileName(ByVal name As String) As Action(Of Form)
        Return Sub(f)
                   Dim all = Descendants(f)
                   all.OfType(Of ComboBox).First(Function(c) c.GetType Is GetType(ComboBox) AndAlso Not c.Text.Contains("(*.")).Text = name
                   all.OfType(Of Button).First(Function(b) b.Text = "Save" OrElse b.Text = "Open").PerformClick()
               End Sub
    End Function

    ''' <summary>The text of a message box, which it closes.</summary>
    Public Function MessageText(ByVal f As Form) As String
        Dim field = f.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim text As String = If(field Is Nothing, f.Text, CStr(field.GetValue(f)))
        f.Close()
        Return text
    End Function

    Public Function Descendants(ByVal c As Control) As List(Of Control)
        Dim all As New List(Of Control)
        For Each k As Control In c.Controls
            all.Add(k)
            all.AddRange(Descendants(k))
        Next
        Return all
    End Function

    ''' <summary>Drops the files on the control, as a user drags them from a file manager.</summary>
    Public Sub Drop(ByVal target As Control, ByVal ParamArray files As String())
        Dim e As New DragEventArgs(New DataObject(DataFormats.FileDrop, files), 0, 0, 0, DragDropEffects.All, DragDropEffects.All)
        GetType(Control).GetMethod("OnDragDrop", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(target, {e})
    End Sub

End Module
