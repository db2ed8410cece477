' Sets up the main help form and handles its project open and reload commands. The load handler
' works in two guarded stages. First it starts a hidden converter with a progress callback, reads
' the language from the app config, loads the caption and message tables and points the help
' providers at a help file. Then it initialises controls, the recent-files list and the status
' bar, and acts on command-line arguments: it either runs in batch mode and ends the process, or
' opens a project. Finally it records control positions, loads settings, applies captions and
' triggers the first tab and view refresh.
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Soap
Imports System.Runtime.Serialization.Formatters.Binary
Imports EvlevikRetail.Common
Imports EvlevikRetail.Common.Helper
Imports EvlevikRetail.Common.Helper.Strings
Imports EvlevikRetail.Common.Logger
Imports EvlevikRetail.Forms
Imports System.DirectoryServices
Imports System.Web.Services
Imports System.Xml.XPath
Partial Public Class OneclickHelp
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Declared WithEvents so handlers in other parts of the class can attach with Handles clauses;
    ''' the load handler records the positions of several of these controls.
    ''' </summary>
    Friend WithEvents TextBoxDragDropControl2 As TextBoxDragDrop.TextBoxDragDropControl
    Friend WithEvents TextBoxDragDropControl3 As TextBoxDragDrop.TextBoxDragDropControl
    Friend WithEvents HoverGradientButton24 As Lybra.Forms.Controls.HoverGradientButton
    Friend WithEvents HoverGradientButton23 As Lybra.Forms.Controls.HoverGradientButton
    Friend WithEvents HoverGradientButton22 As Lybra.Forms.Controls.HoverGradientButton
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents ComboBox12 As System.Windows.Forms.ComboBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Button18 As System.Windows.Forms.Button
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents ComboBox22 As System.Windows.Forms.ComboBox
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents Label78 As System.Windows.Forms.Label
    Friend WithEvents Label79 As System.Windows.Forms.Label
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents HoverGradientButton25 As Lybra.Forms.Controls.HoverGradientButton
    Friend WithEvents HoverGradientButton26 As Lybra.Forms.Controls.HoverGradientButton
    Friend WithEvents HoverGradientButton27 As Lybra.Forms.Controls.HoverGradientButton
    Friend WithEvents HoverGradientButton28 As Lybra.Forms.Controls.HoverGradientButton
    Friend WithEvents HoverGradientButton29 As Lybra.Forms.Controls.HoverGradientButton
    Friend WithEvents HoverGradientButton21 As Lybra.Forms.Controls.HoverGradientButton
    Friend WithEvents MenuItem17 As System.Windows.Forms.MenuItem

#End Region

    ''' <summary>
    ''' Runs two independent Try blocks, so a failure while loading language resources is reported
    ''' and the rest of the form still initialises.
    ''' </summary>
    Private Sub OneclickHelp_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim methodName As String = System.Reflection.MethodBase.GetCurrentMethod().Name
        Try
            ' The converter is created hidden and started before anything else. Its progress
            ' callback is set through the type, not the instance, so it points every progress
            ' report at ShowProgress.
            converter = New OneclickHelp.WordConverter()
            converter.SetVisible(False)
            converter.Start()
            OneclickHelp.WordConverter.SetProgressCallback(New OneclickHelp.WordConverter.ProgressCallback(AddressOf ShowProgress))
            ' The config path must be set here, before GetValueFromAppConfig and before the
            ' MruList constructor further down, which both read Wrapper.appConfigFile.
            Wrapper.appConfigFile = Globals.MapPath(ConfigFile)
            language = Wrapper.GetValueFromAppConfig("", "").ToLower()
            HelpProvider1.HelpNamespace = Application.StartupPath & ""
            ' Each branch fills captions and messages from a file pair: listed languages use the
            ' local files, and anything else uses the defaults. The default branch changes the
            ' help namespace and file name only when that file exists; otherwise the namespace set
            ' just above stays.
            Select Case language
                Case "", "", "", "", ""
                    language = ""
                    captions = EvlevikRetail.Common.Helper.Strings.ArrayToHashTable(Globals.MapPath(Globals.LocalCaptionsFile), messages, "", True)
                    messages = EvlevikRetail.Common.Helper.Strings.ArrayToHashTable(Globals.MapPath(Globals.LocalMessagesFile), messages, "", True)
                    helpFileName = "" & language & ""
                Case Else
                    language = ""
                    captions = EvlevikRetail.Common.Helper.Strings.ArrayToHashTable(Globals.MapPath(Globals.DefaultCaptionsFile), messages, "", True)
                    messages = EvlevikRetail.Common.Helper.Strings.ArrayToHashTable(Globals.MapPath(Globals.DefaultMessagesFile), messages, "", True)
                    If File.Exists(Application.StartupPath & "") Then
                        HelpProvider1.HelpNamespace = Application.StartupPath & ""
                        helpFileName = "" & language & ""
                    End If
            End Select
            ' HelpProvider2 looks for the help file beside the running assembly, using whichever
            ' helpFileName the branch above left.
            HelpProvider2.HelpNamespace = Path.GetDirectoryName(Me.GetType().Assembly.Location) & "" & helpFileName
        Catch ex As Exception
            ' The error is shown and loading continues with the second block, so the form opens
            ' with whatever resources were loaded.
            MsgBox(ex.Message & "" & FixIt.ErrorDetails(ex), MsgBoxStyle.OkOnly)
        End Try
        Try
            MenuItem3.Enabled = False
            InitControls()
            ' Depends on Wrapper.appConfigFile having been set in the first block.
            MruList = New MruList(MenuItemRecent, Wrapper.appConfigFile)
            MruList.LoadMru()
            StatusBarPanel1.Text = ""
            UpdateStatus(0)
            formTitle = Text
            Dim commandArgs() As String = New String() {}
            ' With exactly three parts, where the second is the batch switch and the third names
            ' an existing file, the project runs without the UI and End stops the process at once.
            ' Nothing after this in the handler runs then. Surrounding quotes on the path are
            ' trimmed first.
            EvlevikRetail.Common.Helper.Strings.Split(Environment.CommandLine, "", commandArgs, -1, String.Empty)
            If commandArgs.Length = 3 AndAlso commandArgs(1) = "" Then
                If File.Exists(commandArgs(2).Replace("", String.Empty).Trim(""""c)) Then
                    Me.ProjectFile = commandArgs(2).Replace("", String.Empty).Trim(""""c)
                    RunFromCommandLine()
                    End
                End If
            End If
            EvlevikRetail.Common.Helper.Strings.Split(Environment.CommandLine, "", commandArgs, -1, "")
            ' Each entry joins X and Y into one string. The order of additions fixes each
            ' control's index in controlLocations, so inserting or reordering a line shifts every
            ' entry after it.
            controlLocations.Add(CStr(Label78.Location.X) & "" & CStr(Label78.Location.Y))
            controlLocations.Add(CStr(Label63.Location.X) & "" & CStr(Label63.Location.Y))
            controlLocations.Add(CStr(Label62.Location.X) & "" & CStr(Label62.Location.Y))
            controlLocations.Add(CStr(Label30.Location.X) & "" & CStr(Label30.Location.Y))
            controlLocations.Add(CStr(Label29.Location.X) & "" & CStr(Label29.Location.Y))
            controlLocations.Add(CStr(Label52.Location.X) & "" & CStr(Label52.Location.Y))
            controlLocations.Add(CStr(Label31.Location.X) & "" & CStr(Label31.Location.Y))
            controlLocations.Add(CStr(Label32.Location.X) & "" & CStr(Label32.Location.Y))
            controlLocations.Add(CStr(TextBoxDragDropControl3.Location.X) & "" & CStr(TextBoxDragDropControl3.Location.Y))
            controlLocations.Add(CStr(TextBoxDragDropControl1.Location.X) & "" & CStr(TextBoxDragDropControl1.Location.Y))
            controlLocations.Add(CStr(ComboBox12.Location.X) & "" & CStr(ComboBox12.Location.Y))
            controlLocations.Add(CStr(ComboBox22.Location.X) & "" & CStr(ComboBox22.Location.Y))
            controlLocations.Add(CStr(Label79.Location.X) & "" & CStr(Label79.Location.Y))
            controlLocations.Add(CStr(CheckBox2.Location.X) & "" & CStr(CheckBox2.Location.Y))
            ' The starting form and text box widths are kept alongside the positions as a baseline
            ' for later layout changes.
            formWidth = Me.Width
            textBoxWidth = TextBoxDragDropControl3.Width
            ' Any failure while opening the project or loading settings is shown and startup goes
            ' on, so a bad argument or settings file does not stop it.
            Try
                ' A second argument that names an existing file with the project extension is
                ' opened. Because this shares the Try with the settings load, an exception in
                ' OpenProject skips ProcessSettings as well.
                If Not commandArgs Is Nothing AndAlso commandArgs.Length >= 2 Then
                    If File.Exists(commandArgs(1).Trim(""""c)) Then
                        If Path.GetExtension(commandArgs(1).Trim(""""c)) = "" Then
                            Me.ProjectFile = commandArgs(1).Trim(""""c)
                            OpenProject(ProjectFile)
                        End If
                    End If
                End If
                ProcessSettings(OneclickHelp.SettingsAction.Load, ConfigFile)
            Catch ex As Exception
                Wrapper.ShowError(FixIt.ErrorDetails(ex), Constants.MessageType.Errors, True, False)
            End Try
            If methodName = "" Then
                Wrapper.SaveValueToAppConfig("", "", "", "", String.Empty)
            Else
                Wrapper.SaveValueToAppConfig("", "", "", "", String.Empty)
            End If
            SetCaptions()
            ' Places the status bar 2 pixels below the tab control; for example, a tab control at
            ' Y 10 with height 400 puts it at Y 412.
            StatusBar1.Location = New Point(StatusBar1.Location.X, TabControl1.Location.Y + TabControl1.Height + 2)
            ' Initialized is set before the tab click and view refresh handlers are called
            ' directly with an empty sender and Nothing arguments.
            Globals.Initialized = True
            TabControl1_Click(String.Empty, Nothing)
            RefreshView(String.Empty, Nothing)
            Activate()
            Me.Focus()
            ' The progress display is built on PictureBox1, which stays hidden until progress is
            ' shown.
            Me.statusProgress = New StatusProgress(PictureBox1, StatusBar1, 4, 2)
            PictureBox1.Visible = False
            Panel1.BackColor = SystemColors.Control
        Catch ex As Exception
            methodName = System.Reflection.MethodBase.GetCurrentMethod().Name
            ' The error text is assembled from entries in the messages table loaded in the first
            ' block.
            Wrapper.ShowError(CStr(messages("") & methodName & "" & (messages("") + "" + messages("")) & "" & FixIt.ErrorDetails(ex)), Constants.MessageType.Errors, True, False)
        End Try
    End Sub

    ''' <summary>
    ''' The chosen file is added to the recent list before opening, so it stays there even if
    ''' OpenProject then throws. The dialog is disposed in Finally on every path.
    ''' </summary>
    Private Sub OpenProject_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dialog As New OpenFileDialog()
        Try
            dialog.Filter = ""
            dialog.RestoreDirectory = True
            If dialog.ShowDialog() = DialogResult.OK Then
                ProjectFile = dialog.FileName
                MruList.AddNewFile(ProjectFile)
                OpenProject(ProjectFile)
            End If
        Catch ex As Exception
            Wrapper.ShowError("" & FixIt.ErrorDetails(ex), Constants.MessageType.Failure, True, False)
        Finally
            dialog.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' A project path that is unset or points to a missing file falls back to the new-project
    ''' handler. Otherwise the current file is refreshed, and any error is reported as a failure
    ''' message rather than propagated.
    ''' </summary>
    Private Sub ReloadProject_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not File.Exists(ProjectFile) Then
            NewProject_Click(String.Empty, Nothing)
        Else
            Try
                RefreshProject(ProjectFile)
            Catch ex As Exception
                Wrapper.ShowError("" & FixIt.ErrorDetails(ex), Constants.MessageType.Failure, True, False)
            End Try
        End If
    End Sub

End Class
