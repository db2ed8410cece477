' Event handlers and helpers behind the OneClickHelp form: button, menu, checkbox, combo and
' drag-and-drop handlers, status-bar updates from the directory recursion engine, and background
' license and new-version notices. Most setting handlers write the changed value to the project's
' app config at once, but only when ProjectFile names an existing file and none of the shared
' flags IsmnuClearForms_Click, isCtrlDelete or isConsoleMode tells them to stay quiet. Worker
' threads never touch controls directly; ThreadEventOccur and ThreadEvenNewVersionOccur marshal
' their results to the UI thread with BeginInvoke. The btnDemo button is shared by the license and
' version notices, and its click action is chosen by the exact text they leave on it.
Imports System.IO ' Read/Write file
Imports System.Reflection
Imports DirectoryRecursionEngine.DirectoryEngine
Imports System.Text.RegularExpressions
Imports EvlevikRetail.Common.Logger
Imports EvlevikRetail.Common.Shell
Imports EvlevikRetail.Common.IO
Imports EvlevikRetail.Common
Imports DocUtils
Imports EvlevikRetail.Forms
Imports EvlevikRetail.Common.Shell.Utils
Imports System.ComponentModel
Imports Microsoft.Win32
Partial Public Class OneClickHelp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the form's normal build without user interaction: it loads the settings saved in
    ''' ProjectFile, then runs the Run button's handler with an empty sender. It returns 0 when no
    ''' exception escapes and -1 after logging one.
    ''' </summary>
    Public Function RunFromCommandLine() As Integer

        Try


            ' Loading must come first, because btnRun_Click reads its inputs from the controls
            ' this call fills.
            LoadParametersFromUserConfig(ProjectFile)
            btnRun_Click("", Nothing)

            Return 0

        Catch ex As Exception

            ' The error is logged with its details and not rethrown, so a caller only sees the -1
            ' result.
            Logger.ShowError(("Error in OneClickHelp.RunFromCommandLine)" + vbCrLf + "error details: " + vbCrLf + vbCrLf + EvlevikRetail.Common.Logger.FixIt.ErrorDetails(ex)), MessageType.Exception, False)
            Return (-1)

        End Try

    End Function
    Private Sub btnMeOnTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMeOnTop.Click

        ' The toolbar button's Selected state is copied straight to TopMost, so each click toggles
        ' always-on-top.
        Me.TopMost = btnMeOnTop.Selected

    End Sub
    ''' <summary>
    ''' Bound to both TextChanged and DragDrop, but it only acts when sender is the inner drop box
    ''' inside txtFileFolder. Sender is late bound, so Name and Parent are looked up at run time.
    ''' </summary>
    Private Sub txtFileFolder_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFileFolder.DragDrop, txtFileFolder.TextChanged
        If sender.Name = "txtDragDrop" Then
            ' Drag on drop from the file selector send control sender = txtDragDrop and no txtFileFolder
            If sender.Parent IsNot Nothing Then
                If sender.Parent.Name = "txtFileFolder" Then

                    ' Only an existing file fills the project path. A folder or a partly typed
                    ' path changes nothing.
                    If File.Exists(txtFileFolder.Text) Then

                        ' The project path is the file's folder plus its name without extension.
                        ' For example, C:\Docs\Manual.chm gives C:\Docs\Manual.
                        txtProjectPath.Text = Path.GetDirectoryName(txtFileFolder.Text).TrimEnd("\") + "\" + Path.GetFileNameWithoutExtension(txtFileFolder.Text)

                        ' The caption is filled only when it is empty, so a caption the user typed
                        ' is kept. The example above gives Manual.
                        If txtChmCaption.Text = "" Then txtChmCaption.Text = Path.GetFileNameWithoutExtension(txtFileFolder.Text)

                    End If
                End If
            End If
        End If

    End Sub
    Private Sub mnuClearForms_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClearForms.Click
        Try

            ' Clearing is refused while NewConfig is set.
            If Not (NewConfig Is Nothing) Then
                MsgBox(hTer.Item("btnEditAppConfig_Click_2"), MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, _
                                hTer("Errors.textError"))
                Exit Sub
            End If

            ' The flag is raised before any control is reset, so the CheckedChanged and
            ' SelectedIndexChanged handlers those resets fire do not write blank values into the
            ' project's app config.
            IsmnuClearForms_Click = True
            txtFileFolder.Text = ""
            ' ".htm*" is the filter the form returns to after clearing, not an empty string.
            txtFilter.Text = ".htm*"
            txtProjectPath.Text = ""
            txtChmCaption.Text = ""
            txtFolderName.Text = ""
            txtRegexFile.Text = ""
            chkOpenHelp.Checked = False
            chkHxsCompilation.Checked = False
            cmbHelpFormat.SelectedIndex = 0
            cmbCssFile.SelectedIndex = 0
            txtNavigationImages.Text = ""

            ' Emptying ProjectFile also stops later change handlers from saving, because their
            ' File.Exists check fails.
            ProjectFile = ""
            Me.Text = meName
        Catch ex As Exception
            Logger.ShowError(hT.Item("ErrorIn") & System.Reflection.MethodInfo.GetCurrentMethod.Name & hT.Item("TTmnuClearForms") + vbCrLf + _
                               hT.Item("ErrorsDetails") & ErrorDetails(ex))
        Finally
            ' Resetting in Finally makes sure a failed reset cannot leave the save handlers
            ' switched off.
            IsmnuClearForms_Click = False
        End Try
    End Sub
    Private Sub btnSelectCssFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectCssFile.Click

        Dim CssFile As OpenFileDialog
        CssFile = New OpenFileDialog()
        Try
            CssFile.Filter = "Css files (*.css)|*.css|All files (*.*)|*.*"
            CssFile.RestoreDirectory = True
            If CssFile.ShowDialog() = DialogResult.OK Then
                ' The combo is reloaded before the chosen file is added, and the new entry is
                ' selected by the fixed index 3. That index is only correct while the combo holds
                ' exactly three entries before the Add.
                LoadComboCssAndHelp(0)
                cmbCssFile.Items.Add(CssFile.FileName)
                ' Setting SelectedIndex raises cmbCssFile_SelectedIndexChanged, which saves the
                ' new CSS path to the project config.
                cmbCssFile.SelectedIndex = 3
            End If
        Catch ex As Exception
            MsgBox("Error undeopen css file " + vbCrLf + "Error details: " + vbCrLf + ErrorDetails(ex))
        Finally
            ' Setting the variable to Nothing only drops the reference. The dialog itself is not
            ' disposed here.
            CssFile = Nothing
        End Try

    End Sub
    Private Sub cmbCssFile_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles cmbCssFile.DragDrop
        Try
            If e.Data.GetDataPresent(DataFormats.FileDrop) Then
                Dim files As String()
                ' Only the first dropped file is used, and its extension is not checked.
                files = DirectCast(e.Data.GetData(DataFormats.FileDrop), String())


                LoadComboCssAndHelp(0)

                cmbCssFile.Items.Add(files(0))
                ' Same fixed-index selection as btnSelectCssFile_Click, and it triggers the same
                ' save.
                cmbCssFile.SelectedIndex = 3

            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Error")
        End Try
    End Sub
    Private Sub cmbCssFile_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles cmbCssFile.DragEnter
        Try
            ' Both file drops and text drops are accepted at DragEnter, but cmbCssFile_DragDrop
            ' only handles FileDrop data.
            If e.Data.GetDataPresent(DataFormats.FileDrop) Then
                e.Effect = DragDropEffects.All
            End If

            If e.Data.GetDataPresent(DataFormats.Text) Then
                e.Effect = DragDropEffects.All
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Error")
        End Try
    End Sub
    Private Sub cmbCssFile_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCssFile.GotFocus
        ' The Info background while focused and Window after focus is lost give a focus highlight.
        cmbCssFile.BackColor = SystemColors.Info
    End Sub
    Private Sub cmbCssFile_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCssFile.LostFocus
        cmbCssFile.BackColor = SystemColors.Window
    End Sub
    Public Sub MruFileOpen(ByVal mruPath As String) Handles MruList.mru_click
        Try
            ' The file goes to the MRU list only after its settings load. If loading throws, the
            ' list is left as it was.
            LoadParametersFromUserConfig(mruPath)
            MruList.AddNewFile(mruPath)
        Catch ex As Exception
            Logger.ShowError("Error in FileOpen MRU)" + vbCrLf + "Error details :" _
                     + vbCrLf + "mruPath = " + mruPath.ToString + vbCrLf + vbCrLf + EvlevikRetail.Common.Logger.FixIt.ErrorDetails(ex))
        End Try
    End Sub
    Private Sub DisplayMeText()
        ' The title becomes meName, " - " and the project file name. For example,
        ' D:\Work\Guide.1ch shows as meName - Guide.1ch.
        Me.Text = meName + " - " + Path.GetFileName(ProjectFile)
    End Sub

    Private Sub mnuOpenLogFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpenLogFolder.Click
        ' errDetail and currDir are set again before the second GetEnvironmentInfo call, so it
        ' gets the same inputs as the first even if the first call changed them.
        Dim errDetail As String = "USERPROFILE"
        Dim currDir As String = ""
        ' The folder is opened only if it exists, so nothing happens before any log has been
        ' written.
        If Directory.Exists(GetEnvironmentInfo(errDetail, currDir) + "\Documents\OneClickHelp\Logs") Then
            errDetail = "USERPROFILE"
            currDir = ""
            ExecuteFile(GetEnvironmentInfo(errDetail, currDir) + "\Documents\OneClickHelp\Logs", WindowStyle.Normal)
        End If

    End Sub


#Region "Recursion"

    ''' <summary>
    ''' Callback from the directory recursion engine. It turns engine events into status-bar text,
    ''' progress-bar visibility and button states.
    ''' </summary>
    Private Sub EventOccur(ByVal message As String, ByVal countFiles As String, ByVal countFolders As Integer, ByVal type As DirectoryRecursionEngine.DirectoryEngine.EventType)
        ' Skipped in design mode and whenever a debugger is attached, so no status updates appear
        ' while debugging.
        If Not DesignMode AndAlso Not Debugger.IsAttached Then
            ' A Nothing or empty message drops the whole event, even counts that come with it.
            If message IsNot Nothing AndAlso message <> "" Then
                Me.sbTime.Text = ""
                Try
                    ' A type value of 500 enables the stop button before normal processing. A
                    ' value of 200 runs VB's End statement, which ends the whole process at once
                    ' without closing forms normally.
                    If type = 500 Then btnStopThread.Enabled = True

                    If type = 200 Then
                        End
                    End If

                    ' A system message only replaces the status text and returns, so sbTime stays
                    ' cleared.
                    If type = EventType.SysMSG Then
                        sbMessages.Text = message
                        Return
                    End If

                    ' A system error puts a fixed caption in sbMessages and the message in sbTime,
                    ' then goes on into the Select below.
                    If type = EventType.SysErr Then
                        sbMessages.Text = hT.Item("sbMessages2")
                        sbTime.Text = message
                    End If

                    Select Case type

                        Case EventType.Files, EventType.Folders

                            ' A file count of "0" leaves the previous file count on screen. A
                            ' negative folder count is likewise skipped.
                            If countFiles <> "0" Then
                                sbFiles.Text = hT.Item("sbFiles1") & countFiles
                            End If

                            If countFolders >= 0 Then
                                sbFolders.Text = hT.Item("sbFolders1") & countFolders
                            End If

                        Case EventType.End ' END EventType

                            pbBuild.Visible = False
                            sbTime.Text = message

                            If countFiles >= 0 Then
                                sbFiles.Text = hT.Item("sbFiles1") & countFiles
                            End If

                            If countFolders >= 0 Then
                                sbFolders.Text = hT.Item("sbFolders1") & countFolders
                            End If

                            ' The Chm2Word button is enabled again only if its tab is the one
                            ' selected when the run ends.
                            If Me.tcProgramms.TabPages(Me.tcProgramms.SelectedIndex).Name = "tpChm2Word" Then
                                Me.btnChm2Word.Enabled = True
                            End If


                            sbMessages.Text = "Ready(OK)"

                        Case EventType.Error ' Error EventType
                            ShowError(message, MessageType.Exception)
                            pbBuild.Visible = False
                            sbMessages.Text = "Error"

                        Case EventType.Caption
                            pbBuild.Visible = True
                            sbMessages.Text = message

                    End Select
                Catch ex As Exception
                    ' The exception is wrapped with the message and type and rethrown to the
                    ' engine's caller, not shown here.
                    Throw New Exception(hT.Item("ErrorIn") & System.Reflection.MethodInfo.GetCurrentMethod.Name & " " & hT.Item("TTFileChanged") + vbCrLf + _
                   hT.Item("ErrorsDetails") & "message = " + message + vbCrLf + "type = " + type.ToString + vbCrLf + _
                                 EvlevikRetail.Common.Logger.FixIt.ErrorDetails(ex))
                End Try
            End If
        End If

    End Sub


#End Region

#Region "CheckLicense"
    Private Sub RequestOrImportLicense()
        Dim rq As New ReqLicense
        ' The license state returned by ReqLicense is stored in the shared licInfo field.
        licInfo = rq.RequestOrImportLicense()
    End Sub
#End Region

    Private Sub chkHxsCompilation_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHxsCompilation.CheckedChanged
        If ProjectFile IsNot Nothing Then
            If File.Exists(ProjectFile) AndAlso Not IsmnuClearForms_Click Then
                Logger.SaveValueToAppConfig("HxsCompilation", chkHxsCompilation.Checked.ToString, _
                                      "DeCompilation", "String")
            End If
        End If
    End Sub

    Private Sub chkOpenHelp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOpenHelp.CheckedChanged
        If Not isConsoleMode Then

            ' The help-format handler runs first and may save TypeCompiledHelp under its own
            ' guards, so toggling this box also saves the selected format again.
            cmbHelpFormat_SelectedIndexChanged("", Nothing)

            If ProjectFile IsNot Nothing Then
                If File.Exists(ProjectFile) Then

                    If Not isCtrlDelete Then
                        If Not IsmnuClearForms_Click Then
                            Logger.SaveValueToAppConfig("OpenHelp", chkOpenHelp.Checked.ToString, _
                                          "ProjectSettings", "String")
                        End If

                    End If

                End If
            End If

        End If
    End Sub
    Private Sub chkOpenWordFile_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOpenWordFile.CheckedChanged

        If Not isConsoleMode Then

            If ProjectFile IsNot Nothing Then
                If File.Exists(ProjectFile) Then
                    If Not isCtrlDelete Then
                        If Not IsmnuClearForms_Click Then
                            Try
                                Logger.SaveValueToAppConfig("IsOpenWordFile", chkOpenWordFile.Checked.ToString, _
                                                      "Chm2Word", "String")
                            Catch ex As Exception
                                ShowError(hTer.Item("chkOpenWordFile_CheckedChanged") + vbCrLf + _
                                          "Error details :" + vbCrLf + EvlevikRetail.Common.Logger.FixIt.ErrorDetails(ex))
                            End Try
                        End If
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Saves the selected help format as TypeCompiledHelp. It is also called by
    ''' chkOpenHelp_CheckedChanged with an empty sender.
    ''' </summary>
    Private Sub cmbHelpFormat_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbHelpFormat.SelectedIndexChanged
        If Not isConsoleMode Then


            If Not IsmnuClearForms_Click Then
                If ProjectFile IsNot Nothing Then
                    If File.Exists(ProjectFile) Then

                        If Not isCtrlDelete Then

                            ' SelectedItem is passed as is. With no selection it is Nothing.
                            Logger.SaveValueToAppConfig("TypeCompiledHelp", cmbHelpFormat.SelectedItem, _
                                            "ProjectSettings", "String")

                        End If

                    End If

                End If
            End If

        End If


    End Sub

    Private Sub cmbCssFile_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCssFile.SelectedIndexChanged
        If Not isConsoleMode Then
            Try
                If ProjectFile IsNot Nothing Then
                    If File.Exists(ProjectFile) Then

                        ' isCtrlDelete is used up here: the change that follows a Ctrl-delete is
                        ' not saved, and the flag is cleared, so the next change is saved. The
                        ' other handlers only read the flag.
                        If (isCtrlDelete) Then
                            isCtrlDelete = False
                            Exit Try
                        End If
                        If IsmnuClearForms_Click Then
                            Exit Try
                        End If

                        Logger.SaveValueToAppConfig("CssFile", cmbCssFile.SelectedItem, _
                                            "ProjectSettings", "String")

                        ' Choosing the entry at index 2 also turns on the BackHomeNext header,
                        ' footer and navigation settings. This is skipped while settings are being
                        ' loaded from config, so loading a project does not overwrite its saved
                        ' navigation values.
                        If cmbCssFile.SelectedIndex = 2 Then
                            If Not isLoadParametersFromUserConfig Then
                                Logger.SaveValueToAppConfig("HeaderOn", "True", _
                                                         "BackHomeNext", "String")
                                Logger.SaveValueToAppConfig("FooterOn", "True", _
                                                        "BackHomeNext", "String")
                                Logger.SaveValueToAppConfig("Navigation", "True", _
                                                      "BackHomeNext", "String")
                            End If

                        End If

                    End If
                End If
            Catch ex As Exception
                Logger.ShowError(hT.Item("ErrorIn") & System.Reflection.MethodInfo.GetCurrentMethod.Name & " " & hT.Item("TTcmbCssFile") + vbCrLf + _
                                 hT.Item("ErrorsDetails") & EvlevikRetail.Common.Logger.FixIt.ErrorDetails(ex))
            End Try
        End If


    End Sub

    Private Sub OneclickHelp_ResizeEnd(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        ' The height is pinned to meHeightMin after every resize, so only the width can be
        ' changed, and never below meWidthMin.
        Me.Height = meHeightMin
        If Me.Width < meWidthMin Then
            Me.Width = meWidthMin
        End If
    End Sub

    Private Sub btnSelectRegexFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectRegexFile.Click
        Dim regextxt As OpenFileDialog
        regextxt = New OpenFileDialog()
        Try

            ' Only .txt files can be picked. The chosen path is put in the text box and not read
            ' here.
            regextxt.Filter = "Regex files (*.txt)|*.txt"
            regextxt.RestoreDirectory = True
            If regextxt.ShowDialog() = DialogResult.OK Then
                txtRegexFile.Text = regextxt.FileName
            End If
        Catch ex As Exception
            ShowError(hTer.Item("btnSelectRegexFile_Click") + vbCrLf + "Error in btnSelectRegexFile_Click)" + vbCrLf + "Error details :" _
                       + vbCrLf + EvlevikRetail.Common.Logger.FixIt.ErrorDetails(ex), , True)
        Finally
            regextxt = Nothing
        End Try
    End Sub
#Region "CreatePublicSamples"
    ''' <summary>
    ''' Copies the bundled sample projects into PublicDocumentsPath and rewrites their paths for
    ''' this machine.
    ''' </summary>
    Private Sub CreatePublicSamples()
        Try

            If Not Directory.Exists(PublicDocumentsPath) Then
                CreateDir(PublicDocumentsPath)
            End If

            ' Copying runs when the marker file 19114.txt is missing, or on any start with Ctrl
            ' held, which forces the samples to be copied again.
            If Not File.Exists(PublicDocumentsPath & "\" & "19114.txt") OrElse _
                   My.Computer.Keyboard.CtrlKeyDown Then

                ' The last argument of CopyDirRecurse is True, so the copy goes through every file
                ' matching ".*" under the application's 1ch folder.
                CopyDirRecurse(ApplicationPath & "1ch", PublicDocumentsPath, ".*", True)

                Try
                    ShowError("Replace C:\Documents and Settings\All Users\Documenti by " & PublicDocumentsPath & vbCrLf, MessageType.SystempHiddenMsg, False, False, False)


                    Dim folder As New DirectoryInfo(PublicDocumentsPath)
                    Dim fic As FileInfo
                    For Each fic In folder.GetFiles("*.1ch")
                        Dim filename As String = fic.FullName
                        Dim erorDetail As String = ""
                        Dim chmprojectpath As String = ""
                        Dim content = FileToString(filename, erorDetail, chmprojectpath)
                        ' Each copied .1ch and .cmd file has the fixed Documents path swapped for
                        ' PublicDocuments and is written back as UTF-8. Any failure ends both
                        ' loops, the outer Catch shows it, and the remaining files keep the old path.
                        content = content.Replace("C:\Documents and Settings\All Users\Documents", PublicDocuments)
                        WriteFile(fic.FullName, content, System.Text.Encoding.UTF8)
                    Next

                    For Each fic In folder.GetFiles("*.cmd")
                        Dim filename As String = fic.FullName
                        Dim erorDetail As String = ""
                        Dim chmprojectpath As String = ""
                        Dim content = FileToString(filename, erorDetail, chmprojectpath)
                        content = content.Replace("C:\Documents and Settings\All Users\Documents", PublicDocuments)
                        WriteFile(fic.FullName, content, System.Text.Encoding.UTF8)
                    Next
                Catch ex As Exception
                    ' The inner Catch rethrows so that the outer handler reports every failure in
                    ' one place.
                    Throw
                End Try
            End If
        Catch ex As Exception
            ShowError("Error in CreatePublicSamples" + vbCrLf + "Error details :" _
                      + vbCrLf + EvlevikRetail.Common.Logger.FixIt.ErrorDetails(ex), MessageType.Exception, True)
        End Try
    End Sub
#End Region

    Private Sub ThreadEventOccur(ByVal message As Boolean)
        If Not isConsoleMode Then
            Try
                ' BeginInvoke queues the handler on the UI thread (Mono's Invoke would run it on
                ' this one). Any failure, such as the form having no handle yet or being closed,
                ' is ignored.
                Me.BeginInvoke(New MarshalEventDelegate(AddressOf OnTestLicenseHandler), New Object() {message})
            Catch ex As Exception
            End Try

        End If

    End Sub
    ''' <summary>
    ''' The message argument is ignored. The button gets the demo text and is shown only when permit
    ''' reports no license.
    ''' </summary>
    Private Sub OnTestLicenseHandler(ByVal message As Boolean)

        Me.btnDemo.ForeColor = Color.Red
        Me.btnDemo.Text = "Demo license"
        ' A licensed copy hides the button even if a new-version notice set it visible before.
        Me.btnDemo.Visible = Not permit.IsLicensed
    End Sub

    Private Sub RunTestNewVersion()
        ' The check is given this assembly's Product and Version.
        _newVersion = New CheckNewVersion()
        _newVersion.Product = AssInfo.Product
        _newVersion.Version = AssInfo.Version
        ' ThreadVersionEvent is declared on CheckNewVersion itself rather than on the _newVersion
        ' instance. The handler is added before the thread starts, so a quick answer is not lost.
        AddHandler CheckNewVersion.ThreadVersionEvent, _
            AddressOf Me.ThreadEvenNewVersionOccur
        _newVersion.ThreadRun()
    End Sub

    Private Sub ThreadEvenNewVersionOccur(ByVal message As Integer)
        If Not isConsoleMode Then
            Try
                ' Uses the same UI-thread marshalling as ThreadEventOccur. Failures are ignored,
                ' so the notice can be lost if the form has no handle yet.
                Me.BeginInvoke(New MarshalEventNewVersionDelegate(AddressOf OnTestNewVersion), New Object() {message})
            Catch ex As Exception
            End Try
        End If
    End Sub
    Private Sub OnTestNewVersion(ByVal message As Integer)
        ' Only results 1 and 3 change the button. Any other value leaves it as it is.
        Select Case message
            Case 1
                Me.btnDemo.ForeColor = Color.Green
                Me.btnDemo.Text = "There's a new version"
                Me.btnDemo.Visible = True
            Case 3
                Me.btnDemo.ForeColor = Color.Green
                Me.btnDemo.Text = "There's a new product"
                Me.btnDemo.Visible = True
        End Select

    End Sub

    ''' <summary>
    ''' The action depends on the button's current text, so these strings must match exactly the
    ''' texts set by OnTestLicenseHandler and OnTestNewVersion. No action is set up for the
    ''' new-product text.
    ''' </summary>
    Private Sub btnDemo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDemo.Click
        If Me.btnDemo.Text = "Demo license" Then
            mnuAbout_Click("", Nothing)
        End If
        If Me.btnDemo.Text = "There's a new version" Then
            ' Only the language value "Ru" opens the first news page. Every other language opens
            ' the /en/ page.
            If language = "Ru" Then
                ExecuteFile("http://www.vendor-site.example/index1.html#news", WindowStyle.Maximized)
            Else
                ExecuteFile("http://www.vendor-site.example/en/index1.html#news", WindowStyle.Maximized)
            End If


        End If
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The designer's component container is disposed only on an explicit dispose. The base
        ' Dispose runs in Finally, so it still runs if that throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer

End Class
