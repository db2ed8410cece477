' Drives the main form: it resets the project fields, takes a Word document from a dialog, a drop
' or the recent-files list, shows progress events from the directory engine on its labels, and
' writes control choices back into the project file. The settings handlers share one routine: they
' save Logger.Wrapper.appConfigFile, point it at ProjectFile, write one key and then restore the
' old path. The _initializeCombo and _saveConfigFile flags stop those writes while the code itself
' sets the controls. A document pick first runs EventToInsertText, which marshals the worker start
' onto the UI thread, and only then adds the file to the project list.
Imports System.Threading
Imports EvlevikRetail.Common
Imports EvlevikRetail.Common.Licensing
Imports EvlevikRetail.Common.Shell
Imports EvlevikRetail.Common.IO
Imports EvlevikRetail.Common.Logger
Imports EvlevikRetail.Forms
Imports DirectoryRecursionEngine.DirectoryEngine

Partial Public Class OneclickHelp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Base window title; SetTitle appends the project file name to it, and NewMenuItem_Click puts
    ''' back the plain text.
    ''' </summary>
    Private _generalData As String            'stores general information about the form text standard projecttext
    ''' <summary>
    ''' Worker whose RunThread result decides whether InsertTextDirect shows the wait picture.
    ''' </summary>
    Private _threadOneProcessClass As ThreadOneProcessClass
    ''' <summary>
    ''' Height and width that OneclickHelp_Resize enforces: the height is fixed and the width is a
    ''' minimum.
    ''' </summary>
    Private _formFullHeight As Integer
    Private _formFullWidth As Integer
    ''' <summary>
    ''' While True, the settings handlers skip writing; ProjectsListComboBox_SelectedIndexChanged
    ''' clears it on the first change it suppresses.
    ''' </summary>
    Private _initializeCombo As Boolean
    ''' <summary>
    ''' True only during NewMenuItem_Click, so clearing the controls does not write empty values
    ''' into the project file.
    ''' </summary>
    Private _saveConfigFile As Boolean
    ''' <summary>
    ''' Localized strings looked up by key and joined into labels, dialogs and error text.
    ''' </summary>
    Private _localizedMessages As Collections.Hashtable
    Private _localizedControls As Collections.Hashtable

    '--this is the main entrance for the program------------------------------------------------------------------
    Public Function RunFromCommandLine() As Integer
        ' Loads the project, then runs the MenuItem2 handler as if it had been clicked; the 0 or
        ' -1 result can serve as a process exit code.
        Try
            LoadProject(ProjectFile)
            MenuItem2_Click(String.Empty, Nothing)
            Return 0
        Catch ex As System.Exception
            Logger.Wrapper.ShowError("General error: " & Logger.FixIt.ErrorDetails(ex), Constants.MessageType.Errors, False, False)
            Return -1
        End Try
    End Function

    Private Sub TopMostCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        Me.TopMost = TopMostCheckBox.Selected
    End Sub

    Private Sub ReplacingFileNameContaingEndProjecttext(ByVal sender As System.Object, ByVal e As EventArgs)

        ' Late-bound checks: only InputFileComboBox inside InputGroupBox goes on, and a sender
        ' with no parent changes nothing.
        If sender.Name <> "InputFileComboBox" Then Exit Sub

        If sender.Parent IsNot Nothing Then

            If sender.Parent.Name <> "InputGroupBox" Then Exit Sub

            ' Nothing changes unless the typed path names an existing file.
            If System.IO.File.Exists(InputFileComboBox.Text) Then

                ' Builds the output folder from the input folder, with its trailing backslash
                ' trimmed, then ENDOFIMPORTPROJECT, then the bare file name; C:\Docs\Manual.docx
                ' gives "C:\Docs" & ENDOFIMPORTPROJECT & "Manual".
                OutputFolderTextBox.Text = System.IO.Path.GetDirectoryName(InputFileComboBox.Text).TrimEnd("\"c) & Constants.ENDOFIMPORTPROJECT & System.IO.Path.GetFileNameWithoutExtension(InputFileComboBox.Text)
                OutputFolderTextBox.Text = System.IO.Path.GetDirectoryName(InputFileComboBox.Text).TrimEnd("\"c) & Constants.ENDOFIMPORTPROJECT & System.IO.Path.GetFileNameWithoutExtension(InputFileComboBox.Text)

                ' Fills in the title only when it is empty, so a title the user typed is kept.
                If ProjectTitleTextBox.Text = String.Empty Then ProjectTitleTextBox.Text = System.IO.Path.GetFileNameWithoutExtension(InputFileComboBox.Text)

            End If

        End If

    End Sub

    Private Sub NewMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Try
            ' The form is not reset while a Word document is open; the user must close it first.
            If GlobalVariables.DocumentOpen IsNot Nothing Then
                MsgBox(_localizedControls("CloseWordManualy"), MsgBoxStyle.Critical, _localizedControls("TitleCloseWordManualy"))
                Exit Sub
            End If

            ' Set before the controls are cleared, because each assignment fires a change handler
            ' that would otherwise save; Finally clears the flag even when an error occurs.
            _saveConfigFile = True
            InputFileComboBox.Text = String.Empty
            ProjectNameTextBox.Text = String.Empty
            OutputFolderTextBox.Text = String.Empty
            ProjectTitleTextBox.Text = String.Empty
            HtmlFileNameToUseFirstComboBox.Text = String.Empty
            UpdateFilesCheckBox.Checked = False
            MakeHtmlHelpCheckBox.Checked = False
            ' SelectedIndex 0 needs both lists to hold at least one item, or an exception is
            ' thrown and reported below.
            ImageHandlingCheckBox.SelectedIndex = 0
            ProjectsListComboBox.SelectedIndex = 0
            ImageScalingTextBox.Text = String.Empty

            ' With ProjectFile empty, the File.Exists check in each settings handler fails, so
            ' later edits are not saved until a project is loaded.
            ProjectFile = String.Empty
            Me.Text = _generalData
        Catch ex As Exception
            Dim functionName As String = System.Reflection.MethodBase.GetCurrentMethod().Name
            Logger.Wrapper.ShowError(_localizedMessages("ErrorInFunction") & functionName & (_localizedMessages("LoadData") + " " + _localizedMessages("InFunction")) & Logger.FixIt.ErrorDetails(ex), Constants.MessageType.Errors, True, False)
        Finally
            _saveConfigFile = False
        End Try
    End Sub

    Private Sub OpenMenuItem_Click(ByVal sender As System.Object, ByVal e As EventArgs)
        Dim wordFileNameOpenDialog As New OpenFileDialog

        Try
            wordFileNameOpenDialog.Filter = "Word documents (*.doc;*.docx)|*.doc;*.docx"
            wordFileNameOpenDialog.RestoreDirectory = True

            ' Only an OK result starts the worker and appends the chosen file; selecting index 3
            ' raises SelectedIndexChanged, which can write projectsList to the project file.
            If wordFileNameOpenDialog.ShowDialog() = DialogResult.OK Then
                EventToInsertText(False)
                ProjectsListComboBox.Items.Add(wordFileNameOpenDialog.FileName)
                ProjectsListComboBox.SelectedIndex = 3
            End If
        Catch ex As Exception
            MsgBox("Error in open menu item: " & Logger.FixIt.ErrorDetails(ex))
        Finally
            wordFileNameOpenDialog = Nothing
        End Try
    End Sub

    Private Sub ButtonWordFileName_DragDrop(ByVal sender As Object, ByVal e As Windows.Forms.DragEventArgs)
        Try
            If e.Data.GetDataPresent(DataFormats.FileDrop) Then

                ' Only the first dropped path is used; any further files are ignored.
                Dim filecollection() As String = CType(e.Data.GetData(DataFormats.FileDrop), String())
                EventToInsertText(False)

                ProjectsListComboBox.Items.Add(filecollection(0))
                ProjectsListComboBox.SelectedIndex = 3

            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error in drag and drop")
        End Try
    End Sub

    Private Sub ButtonWordFileName_DragEnter(ByVal sender As Object, ByVal e As Windows.Forms.DragEventArgs)
        Try
            ' Both file drops and plain text are accepted; for any other format Effect keeps its
            ' default, so the drop is refused.
            If e.Data.GetDataPresent(DataFormats.FileDrop) Then

                e.Effect = DragDropEffects.All

            End If
            If e.Data.GetDataPresent(DataFormats.Text) Then

                e.Effect = DragDropEffects.All

            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error in drag and drop")
        End Try
    End Sub

    Private Sub ProjectsListComboBox_Enter(ByVal sender As Object, ByVal e As EventArgs)
        ' The list is highlighted while it has focus and goes back to the window colour when focus
        ' leaves it.
        ProjectsListComboBox.BackColor = SystemColors.Info
    End Sub

    Private Sub ProjectsListComboBox_Leave(ByVal sender As Object, ByVal e As EventArgs)
        ProjectsListComboBox.BackColor = SystemColors.Window
    End Sub

    ''' <summary>
    ''' The path joins the recent-files list only after LoadProject succeeds; a failure is rethrown
    ''' with the path in its message.
    ''' </summary>
    Public Sub MruFileOpen(ByVal mruPath As String) Handles MruList.mru_click
        Try
            LoadProject(mruPath)
            MruList.AddNewFile(mruPath)
        Catch ex As Exception
            Throw New Exception("Error in loading project from " & mruPath.ToString & ": " & Logger.FixIt.ErrorDetails(ex))
        End Try
    End Sub


    Private Sub SetTitle()
        Me.Text = _generalData + " - " + System.IO.Path.GetFileName(ProjectFile)
    End Sub

    Private Sub ButtonMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        Const keyImageEditingProgram As String = "imageEditorProgram"

        Dim imageEditingProgramname As String = keyImageEditingProgram
        Dim directoryInfo As String = String.Empty

        ' Nothing starts when the built program file does not exist; the same path is built again
        ' for the call.
        If System.IO.File.Exists(FilesAndDir.GetEnvironmentInfo(imageEditingProgramname, directoryInfo) & (Constants.ENDOFIMPORTPROJECT & Constants.EXECUTABLE)) Then
            Dim editorProgramname As String = keyImageEditingProgram
            Dim editorDirectoryInfo As String = String.Empty
            ' Starts the program in a normal window; when the file is missing the click does
            ' nothing and shows no message.
            Call Utils.ExecuteFile(FilesAndDir.GetEnvironmentInfo(editorProgramname, editorDirectoryInfo) & (Constants.ENDOFIMPORTPROJECT & Constants.EXECUTABLE), Constants.WindowStyle.Normal)
        End If
    End Sub

    ''' <summary>
    ''' Progress callback from the directory engine. It does nothing in design mode, while a
    ''' debugger is attached, or for a null or empty file name, so no label changes while debugging.
    ''' </summary>
    Private Sub eventHandlerForInsertingText(ByVal filename As String, ByVal index As Integer, ByVal total As Integer, ByVal eve As EventType)

        If Me.DesignMode Then Exit Sub
        If System.Diagnostics.Debugger.IsAttached Then Exit Sub

        If filename Is Nothing Then Exit Sub
        If filename = String.Empty Then Exit Sub

        FilenameTextBox.Text = String.Empty

        Try

            If eve = EventType.eventStartWordApplication Then
                wordinvisibleCheckBox.Enabled = True
            End If

            ' An invalid license stops the whole process at once through End, with no normal form
            ' closing.
            If eve = EventType.licenseIsNotValid Then
                End
            End If

            ' On thread start the filename argument is status text for ActionLabel, and the method
            ' returns before the counters are touched.
            If eve = EventType.threadStart Then
                ActionLabel.Text = filename.ToString
                Exit Sub
            End If

            ' On thread stop the ready text and the file name are shown, and the Select below then
            ' handles any other case.
            If eve = EventType.threadStop Then
                ActionLabel.Text = _localizedMessages("ReadyLabel")
                FilenameTextBox.Text = filename
            End If

            Select Case eve

                Case DirectoryRecursionEngine.DirectoryEngine.EventType.file, DirectoryRecursionEngine.DirectoryEngine.EventType.folder
                    ' A negative index or total means no value; -1 leaves the existing counter
                    ' text unchanged.
                    If index >= 0 Then
                        RecordCountLabel.Text = _localizedMessages("RecordNumber") & index
                    End If
                    If total >= 0 Then
                        RecordTotalLabel.Text = _localizedMessages("RecordTotal") & total
                    End If

                Case DirectoryRecursionEngine.DirectoryEngine.EventType.eventError
                    ' For error events the filename argument carries the message text to show.
                    Logger.Wrapper.ShowError(filename, Constants.MessageType.Errors, True, False)
                    ProgressBar.Visible = False

                Case DirectoryRecursionEngine.DirectoryEngine.EventType.eventOk
                    ActionLabel.Text = _localizedMessages("CompletedLabel")
                    ProgressBar.Visible = False
                    FilenameTextBox.Text = filename
                    If index >= 0 Then
                        RecordCountLabel.Text = _localizedMessages("RecordNumber") & index
                    End If
                    If total >= 0 Then
                        RecordTotalLabel.Text = _localizedMessages("RecordTotal") & total
                    End If

            End Select

        Catch ex As System.Exception
            Dim functionName As String = System.Reflection.MethodBase.GetCurrentMethod().Name
            ' Rethrows with the file and event names added, so the caller sees which notification
            ' failed.
            Throw New Exception(_localizedMessages("ErrorInFunction") & functionName & vbCrLf &
                                (_localizedMessages("LineEof") + " " + _localizedMessages("InFunction")) &
                                ("File: " & filename.ToString & " " & "Event: " & eve.ToString & " " & Logger.FixIt.ErrorDetails(ex)))
        End Try

    End Sub

    Private Sub EventToInsertText(ByVal criterium As Boolean)
        ' Skipped for a new document. Otherwise Invoke runs InsertTextDirect on the form's thread
        ' and waits for it; any exception is discarded.
        If GlobalVariables.documentnew Then Exit Sub
        Try
            Dim d As New DelegateToInsertText(AddressOf InsertTextDirect)
            Me.Invoke(d, New Object() {criterium})
        Catch ex As Exception
        End Try
    End Sub

    Private Sub InsertTextDirect(ByVal criterium As Boolean)
        ' The wait picture is visible exactly when RunThread returns False.
        PleaseWaitPictureBox.Visible = Not _threadOneProcessClass.RunThread()
    End Sub

    Private Sub RequestLicense()
        Dim licenseRequest As New ReqLicense
        ' The license state is kept globally for other code to check.
        GlobalVariables.licenseState = licenseRequest.RequestOrImportLicense()
        licenseRequest = Nothing
    End Sub

    Private Sub MakeHtmlHelpCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' The current config path is saved so that the write below can go to the project file and
        ' the path can then be restored; makeHtmlHelp is stored under the "output" section.
        Dim previousConfigFile As String = Logger.Wrapper.appConfigFile
        If ProjectFile IsNot Nothing AndAlso System.IO.File.Exists(ProjectFile) Then
            Logger.Wrapper.appConfigFile = ProjectFile
            If Not _initializeCombo AndAlso Not _saveConfigFile Then Logger.Wrapper.SaveValueToAppConfig("makeHtmlHelp", CStr(MakeHtmlHelpCheckBox.Checked), "output", "appSettings", String.Empty)
            Logger.Wrapper.appConfigFile = previousConfigFile
        End If
    End Sub

    Private Sub UpdateFilesCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        If GlobalVariables.documentnew Then Exit Sub
        ' A change here also re-saves the image handling choice before updateFiles is written.
        ImageHandlingCheckBox_SelectedIndexChanged(String.Empty, Nothing)
        Dim previousConfigFile As String = Logger.Wrapper.appConfigFile
        If ProjectFile IsNot Nothing AndAlso System.IO.File.Exists(ProjectFile) Then
            Logger.Wrapper.appConfigFile = ProjectFile
            If Not _initializeCombo AndAlso Not _saveConfigFile Then
                Logger.Wrapper.SaveValueToAppConfig("updateFiles", CStr(UpdateFilesCheckBox.Checked), "project", "appSettings", String.Empty)
            End If
            Logger.Wrapper.appConfigFile = previousConfigFile
        End If
    End Sub

    Private Sub ImageHandlingCheckBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        If GlobalVariables.documentnew Then Exit Sub
        Dim previousConfigFile As String = Logger.Wrapper.appConfigFile
        If ProjectFile IsNot Nothing AndAlso System.IO.File.Exists(ProjectFile) Then
            Logger.Wrapper.appConfigFile = ProjectFile
            If Not _initializeCombo AndAlso Not _saveConfigFile Then
                ' The selected item is stored as text through CStr.
                Logger.Wrapper.SaveValueToAppConfig("imageHandling", CStr(ImageHandlingCheckBox.SelectedItem), "project", "appSettings", String.Empty)
            End If
            Logger.Wrapper.appConfigFile = previousConfigFile
        End If
    End Sub

    Private Sub ProjectsListComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        If GlobalVariables.documentnew Then Exit Sub
        Dim previousConfigFile As String = Logger.Wrapper.appConfigFile
        Try
            If ProjectFile IsNot Nothing AndAlso System.IO.File.Exists(ProjectFile) Then
                Logger.Wrapper.appConfigFile = ProjectFile
                ' A change made while initializing or resetting is not saved; it only clears
                ' _initializeCombo, so later user changes are written.
                If _initializeCombo OrElse _saveConfigFile Then
                    _initializeCombo = False
                Else
                    Logger.Wrapper.SaveValueToAppConfig("projectsList", CStr(ProjectsListComboBox.SelectedItem), "project", "appSettings", String.Empty)
                    ' Choosing the third entry (index 2) sets the stored word file, output folder
                    ' and title to "none".
                    If ProjectsListComboBox.SelectedIndex = 2 Then
                        Logger.Wrapper.SaveValueToAppConfig("wordFile", "none", "paths", "appSettings", String.Empty)
                        Logger.Wrapper.SaveValueToAppConfig("outputFolder", "none", "paths", "appSettings", String.Empty)
                        Logger.Wrapper.SaveValueToAppConfig("projectTitle", "none", "paths", "appSettings", String.Empty)
                    End If
                End If
                Logger.Wrapper.appConfigFile = previousConfigFile
            End If
        Catch ex As Exception
            ' The config path is restored on failure too, so later writes do not land in the
            ' project file by mistake.
            Logger.Wrapper.appConfigFile = previousConfigFile
            Dim functionName As String = System.Reflection.MethodBase.GetCurrentMethod().Name
            Logger.Wrapper.ShowError(_localizedMessages("ErrorInFunction") & functionName & vbCrLf & (_localizedMessages("SettingFormData") + " " + _localizedMessages("InFunction")) & Logger.FixIt.ErrorDetails(ex), Constants.MessageType.Errors, True, False)
        End Try
    End Sub

    Private Sub OneclickHelp_Resize(ByVal sender As Object, ByVal e As EventArgs)
        ' The height is always reset; the width is only raised, so with a full width of 600 a drag
        ' to 500 snaps back to 600 while 800 stays.
        Me.Height = _formFullHeight
        If Me.Width < _formFullWidth Then
            Me.Width = _formFullWidth
        End If
    End Sub

#Region "please wait"

    Partial Private NotInheritable Class ThreadOneProcessClass
        ''' <summary>
        ''' All three flags start False in the constructor.
        ''' </summary>
        Private _insertText As Boolean
        Private _cancling As Boolean
        Private _checkDone As Boolean
        ''' <summary>
        ''' Shared, so one delegate is held for every instance of the class.
        ''' </summary>
        Private Shared _doDelegate As DoDelegate
        Private _thread As Thread
        Public Sub New()
            _insertText = False
            _cancling = False
            _checkDone = False
            ' The thread is created aimed at PleaseWait but is not started here.
            _thread = New Thread(AddressOf PleaseWait)
        End Sub

        Public Delegate Sub DoDelegate(ByVal criterium As Boolean)
    End Class

    ''' <summary>
    ''' Same signature as InsertTextDirect, which lets EventToInsertText pass it to Invoke with one
    ''' Boolean argument.
    ''' </summary>
    Public Delegate Sub DelegateToInsertText(ByVal criterium As Boolean)

#End Region

#Region "load data to form"

    ''' <summary>
    ''' Direction of a form data transfer, with Save as 0 and Load as 1.
    ''' </summary>
    Public Enum OneClickLoadSaveDirection
        Save = 0
        Load = 1
    End Enum

#End Region

End Class
