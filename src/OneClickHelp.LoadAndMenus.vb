' Sets up the main help-building form when it opens and handles its file, configuration, help and
' license menus. Load hooks the UI-thread exception handler, runs a few setup helpers and starts
' the license-check thread. It then reads the application config to choose Russian or English
' string tables and help files, and builds the recent-files list. Finally it parses the command
' line, records control positions and restores saved form parameters. The open, save, save-as and
' edit handlers share ProjectFile (a .1ch file) and keep it in step with the MRU list and the form
' fields. The help menu items open the help namespaces that Load selected.
#Region "Imports"
Imports EvlevikRetail.Common.Helper
Imports EvlevikRetail.Common.IO
Imports EvlevikRetail.Common.Config
Imports EvlevikRetail.Common.Logger
Imports EvlevikRetail.Forms
Imports AppConfig.OneClickHelp
Imports OneClickHelp.Configuration
Imports WordHtmlHelp.Constants
Imports DirectoryRecursion
Imports WordHtmlHelp.Common
Imports System.Threading
Imports System.IO

#End Region

Partial Public Class OneClickHelp
    Inherits System.Windows.Forms.Form

    Private Sub OneClickHelp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Routes unhandled exceptions on the UI thread to ShowError, because the Try blocks below
        ' cover only code run directly inside Load.
        AddHandler Application.ThreadException, AddressOf Application_ThreadException

        Try
            RunTestNewVersion()

            CreatePublicSamples()


            '/*------------------------------Perform a Start Test Version Thread to check trial status:-----------------------------  

            permit = New StartThread 'Instantiate a StartTestVersion object. Instantiate the Newly Defined Event Handler
            ' The handler is added to the Shared ThreadLicenseEvent before ThreadRun starts the
            ' thread, so an event raised early in the thread still reaches ThreadEventOccur.
            permit.IsShowReqLicense = False
            '/* Add another handler to the list of handlers that have already been added to ThreadLicenseEvent
            AddHandler StartThread.ThreadLicenseEvent, New StartThread.ThreadLicenseEventEventHandler(AddressOf ThreadEventOccur)
            permit.ThreadRun()    '/* START A NEW THREAD.
            '/*------------------------------Finished: Perform a Start Test Version Thread to check trial status:--------------------------

            Wrapper.appConfigFile = InitAppCofig(ConfigFile)
            ' Wrapper.appConfigFile has to be set here, before the second Try block, because the
            ' MruList built there reads it.
            Wrapper.ProjectFile = ConfigFile

            app = New ApplicationConfig(ConfigFile)
            language = app.Language


            ' The Russian help file is the default, and the English branch replaces it only when
            ' 1ch-en.chm exists, so English users fall back to Russian help. colMaster is likewise
            ' assigned in the English branch only when that file exists.
            HelpProvider.HelpNamespace = Application.StartupPath & "\1ch-ru.chm"
            Select Case language
                ' The setting is compared against this fixed list of spellings, and any other
                ' value, for example "de" or an empty string, takes the English branch.
                Case "ru", "ru-ru", "ruru", "rur", "r", "ru-Ru", "Ru-ru", "R", "Ru", "RU", "ru-RU"
                    language = "Ru"

                    ' The error strings and the main strings are each split into lines and parsed
                    ' into a lookup table with "=" as the separator. The main table hT supplies
                    ' the localized texts used later, such as hT("ErrorIn").
                    hTer = ArrayToHashTable(StringsToArr(resourceRuErr), hT, "=", True, "")
                    hT = ArrayToHashTable(StringsToArr(resource), hT, "=", True, "")

                    colMaster = "CollectionMaster" & language & ".chm"
                Case Else
                    language = "En"
                    hTer = ArrayToHashTable(StringsToArr(resourceEnErr), hT, "=", True, "")
                    hT = ArrayToHashTable(StringsToArr(resourceEn), hT, "=", True, "")
                    If System.IO.File.Exists(Application.StartupPath & "\1ch-en.chm") Then
                        HelpProvider.HelpNamespace = Application.StartupPath & "\1ch-en.chm"
                        colMaster = "CollectionMaster" & language & ".chm"
                    End If
            End Select
            ' The collection help path is built from the folder of the running assembly, while
            ' HelpProvider uses Application.StartupPath.
            CollectionMaster.HelpNamespace = System.IO.Path.GetDirectoryName(Me.GetType.Assembly.Location) & "\" & colMaster

        Catch ex As Exception
            ' A failure here is shown but does not stop Load, so the second block still runs with
            ' whatever tables and help paths were set before the error.
            MsgBox(ex.Message & vbCrLf & ErrorDetails(ex))
        End Try

        Try

            ' The stop button starts disabled, and btnStopThread_Click does nothing while oFE is
            ' Nothing.
            btnStopThread.Enabled = False

            'Prepare help for programm.
            PrepareHelp()

            ' The recent-files list is attached to the mnuFileRecent menu and stored through the
            ' config file set above.
            MruList = New MruList(mnuFileRecent, Wrapper.appConfigFile)
            MruList.LoadMru()

            txtFilter.Text = ".htm*"

            '/* Fill the CssFile and HelpFormat combos boxes */
            LoadComboCssAndHelp(0)

            ' Keeps the form caption as it is before DisplayMeText runs at the end of Load.
            meName = Me.Text

            Dim args() As String
            ' ReDim to -1 leaves an empty array rather than Nothing, so args.Length is 0 if the
            ' helper adds no parts.
            ReDim args(-1)

            Dim commandLine As String = System.Environment.CommandLine

            ' The command line is split on " /". For example, "...\OneClickHelp.exe" /go
            ' /p:"DelphiTutor.chm" yields three parts: the exe, "go" and p:"DelphiTutor.chm".
            Split(commandLine, " /", args, -1, "")

            ' The third part, stripped of "p:" and of quotes, must name an existing file. The
            ' build then runs with no interaction, and End stops the process without showing the
            ' form.
            If args.Length = 3 AndAlso args(1) = "go" AndAlso IO.File.Exists(args(2).Replace("p:", "").Trim(ControlChars.Quote)) Then
                '"C:\FileUtighty\FileUtighty***\Delphi6.1ch" /go /p:"DelphiTutor.chm"
                ProjectFile = args(2).Replace("p:", "").Trim(ControlChars.Quote)
                RunFromCommandLine()
                End
            End If

            ' The second split is on quoted arguments, so args(1) is the first quoted argument after
            ' the program path and is tested below as a project file.
            Split(commandLine, " """, args, -1, """")

            ' The positions are stored in a fixed order as "X Y" strings, so a label at (12, 40)
            ' gives "12 40". Any code that reads tableControlPosition by index depends on this
            ' order.
            tableControlPosition.Add(lblFileFolder.Location.X & " " & lblFileFolder.Location.Y) '0
            tableControlPosition.Add(lblChmCaption.Location.X & " " & lblChmCaption.Location.Y)
            tableControlPosition.Add(lblProjectPath.Location.X & " " & lblProjectPath.Location.Y)
            tableControlPosition.Add(lblFolderName.Location.X & " " & lblFolderName.Location.Y)
            tableControlPosition.Add(lblCssFile.Location.X & " " & lblCssFile.Location.Y)
            tableControlPosition.Add(lblChmHxs.Location.X & " " & lblChmHxs.Location.Y)
            tableControlPosition.Add(txtFileFolder.Location.X & " " & txtFileFolder.Location.Y)
            tableControlPosition.Add(txtChmCaption.Location.X & " " & txtChmCaption.Location.Y)
            tableControlPosition.Add(txtProjectPath.Location.X & " " & txtProjectPath.Location.Y)
            tableControlPosition.Add(txtFolderName.Location.X & " " & txtFolderName.Location.Y)
            tableControlPosition.Add(cmbCssFile.Location.X & " " & cmbCssFile.Location.Y)
            tableControlPosition.Add(cmbHelpFormat.Location.X & " " & cmbHelpFormat.Location.Y)
            tableControlPosition.Add(lblOpenHelp.Location.X & " " & lblOpenHelp.Location.Y)
            tableControlPosition.Add(chkOpenHelp.Location.X & " " & chkOpenHelp.Location.Y)
            tableControlPosition.Add(btnProjectPath1.Location.X & " " & btnProjectPath1.Location.Y)
            tableControlPosition.Add(btnSelectChmFile.Location.X & " " & btnSelectChmFile.Location.Y)
            tableControlPosition.Add(btnSelectChm.Location.X & " " & btnSelectChm.Location.Y)
            tableControlPosition.Add(lblOpenWordFile.Location.X & " " & lblOpenWordFile.Location.Y)

            ' The form width and path box width are captured from the designer layout before
            ' FormParameters(FormOptions.Load) can change the form.
            meWidthMin = Me.Width
            txtProjectPathWidth = txtProjectPath.Width
            'Setting show features of form.

            Try

                ' Only the first quoted argument is accepted, and only if it names an existing
                ' file with the extension ".1ch". Any exception in this inner block is discarded,
                ' so a bad project file leaves the current fields and Load goes on.
                If Not args Is Nothing AndAlso args.Length >= 2 AndAlso _
                    IO.File.Exists(args(1).Trim(ControlChars.Quote)) AndAlso _
                    IO.Path.GetExtension(args(1).Trim(ControlChars.Quote)) = ".1ch" Then
                    '1-st parameter  args(0) = "S:\C#\OneClickHelp\OneClickHelp.exe" Not Null 
                    '"C:\FileUtighty\FileUtighty***\Delphi6.1ch" /go
                    '"C:\FileUtighty\FileUtighty***\Delphi6.1ch" >> Only this
                    ProjectFile = args(1).Trim(ControlChars.Quote)
                    LoadParametersFromUserConfig(ProjectFile)
                End If

                FormParameters(FormOptions.Load)
            Catch ex As Exception
            End Try

            DisplayMeText()

            ' Puts the status bar 2 pixels below the tab control. A tab control at Y=30 with
            ' height 400 puts it at Y=432.
            sbTasks.Location = New System.Drawing.Point(sbTasks.Location.X, tcProgramms.Location.Y + tcProgramms.Height + 2)

            ' The flag is set before the tab and resize handlers below are called directly with ""
            ' and Nothing as their arguments.
            IsMeLoad = True

            tcProgramms_Click("", Nothing)

            OneclickHelp_ResizeEnd("", Nothing)

            'Restore active window to top
            Me.Activate()
            Me.Focus()
            ' The progress bar helper is created after layout is done and is hidden until it is
            ' needed.
            pbBuildNew = New StatusBarChild(pbBuild, sbTasks, 4, 2)
            pbBuild.Visible = False
            tpWord2Help.BackColor = SystemColors.Control
        Catch ex As Exception
            ' This message is built from localized hT keys, so it depends on the string tables
            ' filled in the first block.
            ShowError(hT("ErrorIn") & System.Reflection.MethodBase.GetCurrentMethod.Name & " " & hT("TTOneClickHelp_Load") + vbCrLf + hT("ErrorsDetails") & vbCrLf & ErrorDetails(ex), MessageType.Error, True, False, True)
        End Try

    End Sub

    ''' <summary>
    ''' Shared so it can be attached in Load as an application-wide handler. It shows the full
    ''' exception text.
    ''' </summary>
    Public Shared Sub Application_ThreadException(sender As Object, e As System.Threading.ThreadExceptionEventArgs)
        ShowError(e.Exception.ToString, MessageType.Error, True, True, True)
    End Sub

    Private Sub btnLoadConfigFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLoadConfigFile.Click, btnLoadConfigFile.Click

        Dim openDialog As New OpenFileDialog

        Try
            'Config file
            openDialog.Filter = "1ch files (*.1ch)|*.1ch|All files (*.*)|*.*"
            openDialog.RestoreDirectory = True

            ' ProjectFile and the MRU list are updated before the parameters load, so they still
            ' point to the chosen file if loading throws.
            If openDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                ProjectFile = openDialog.FileName
                MruList.AddNewFile(ProjectFile)
                'Load Parameters From User Config
                LoadParametersFromUserConfig(ProjectFile)
            End If

        Catch ex As Exception
            ShowError("Error in mnuLoadConfigFile_Click )" & vbCrLf & _
            "Error details :" & vbCrLf & vbCrLf & _
            ErrorDetails(ex), MessageType.Error, True, False, True)

        End Try


    End Sub

    Private Sub btnSaveParameters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSaveParameters.Click, btnSaveParameters.Click

        'The file is open or exists.
        If Not File.Exists(ProjectFile) Then
            btnSaveAs_Click("", Nothing)
            Exit Sub
        End If

        Try

            SaveParametersToUserConfig(ProjectFile)

        Catch ex As Exception
            ShowError("Error in mnuSaveAs_Click)" & vbCrLf & _
            "Error details :" & vbCrLf & vbCrLf & _
            ErrorDetails(ex), MessageType.Information, True, False, True)
        End Try


    End Sub

    Private Sub btnSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSaveAs.Click, btnSaveAs.Click
        Dim MyFile As String
        Dim SaveFile As New SaveFileDialog

        Try
            SaveFile.Filter = "1ch files (*.1ch)|*.1ch|All files (*.*)|*.*"
            SaveFile.FilterIndex = 1

            ' The dialog opens in the folder of the source file, or in the source folder itself.
            ' On the tpDirs2Help tab, an existing project path overrides either choice. The
            ' suggested name comes from the CHM caption.
            If File.Exists(txtFileFolder.Text) Then
                SaveFile.InitialDirectory = IO.Path.GetDirectoryName(txtFileFolder.Text)
            ElseIf Directory.Exists(txtFileFolder.Text) Then
                SaveFile.InitialDirectory = txtFileFolder.Text
            End If

            If tcProgramms.SelectedTab.Name = "tpDirs2Help" AndAlso Directory.Exists(txtProjectPath.Text) Then
                SaveFile.InitialDirectory = txtProjectPath.Text
            End If


            SaveFile.FileName = txtChmCaption.Text

            If SaveFile.ShowDialog() = Windows.Forms.DialogResult.OK Then
                MyFile = SaveFile.FileName

                ' Only a name ending in ".1ch", in any case, is kept as is; "help.txt" becomes
                ' "help.txt.1ch".
                If IO.Path.GetExtension(MyFile).ToLower <> ".1ch" Then MyFile += ".1ch"
                ' File.Delete does not fail when the file is missing, so the target always starts
                ' empty, unless it is the current project, which is saved over.
                If MyFile <> ProjectFile Then File.Delete(MyFile)

                If IO.File.Exists(ProjectFile) Then
                    If ProjectFile = MyFile Then
                        SaveParametersToUserConfig(MyFile)
                    Else
                        CopyFile(ProjectFile, MyFile, True)
                    End If
                Else
                    SaveParametersToUserConfig(MyFile)
                End If

                ' From here on, the new file is the current project: it is saved, added to the MRU
                ' list, reloaded into the form, and the form layout and caption are updated.
                ProjectFile = MyFile

                SaveParametersToUserConfig(ProjectFile)

                MruList.AddNewFile(ProjectFile)

                'Load Parameters From User Config
                LoadParametersFromUserConfig(ProjectFile)

                FormParameters(FormOptions.Save)

                DisplayMeText()

            End If
        Catch ex As Exception
            ShowError("Error in mnuSaveAs_Click)" & vbCrLf & _
            "Error details :" & vbCrLf & vbCrLf & _
            ErrorDetails(ex), MessageType.Information, True, False, True)

        End Try

    End Sub

    Private Sub btnEditAppConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditAppConfig.Click, btnEditAppConfig.Click

        ' Without an existing project file, the click does nothing and shows no message.
        If Not ProjectFile Is Nothing AndAlso File.Exists(ProjectFile) Then
            Try

                NewProject = New frmPropertyGrid(ProjectFile)
                NewProject.Language = language
                NewProject.ShowDialog()
                NewProject = Nothing

                ' Parameters are reloaded from the edited file only while oFE is Nothing, so the
                ' form fields are not replaced during a run.
                If oFE Is Nothing Then
                    LoadParametersFromUserConfig(ProjectFile)
                End If

            Catch ex As Exception
                ShowError("Error in btnEditAppConfig_Click)" & vbCrLf & _
                "details :" & vbCrLf & _
                ErrorDetails(ex), MessageType.Error, True, False, True)
            End Try
        End If

    End Sub

    Private Sub mnuEditConfigFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditConfigFile.Click

        If Not ConfigFile Is Nothing AndAlso File.Exists(ConfigFile) Then
            Try

                NewConfig = New ConfigEditor

                NewConfig.ConfigFilename = ConfigFile
                ' The editor's LoadNewConfig event is wired to LoadParametersFromUserConfig, so it
                ' can ask the form to reload parameters while the dialog is open.
                AddHandler NewConfig.LoadNewConfig, AddressOf LoadParametersFromUserConfig
                NewConfig.ShowDialog()
                NewConfig = Nothing

            Catch ex As Exception
                ShowError(hT("ErrorIn") & System.Reflection.MethodBase.GetCurrentMethod.Name & " " & hT("TTbtnEditAppConfig") + vbCrLf + hT("ErrorsDetails") & vbCrLf & ErrorDetails(ex), MessageType.Error, True, False, True)
            End Try
        End If

    End Sub

    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click

        Dim Info As New AssemblyInfo

        Dim img As Object

        Try
            ' The logo is read as an embedded resource of the running assembly. If the result is
            ' not an Image, the CType below throws and the error is shown through the Catch.
            img = GetEmbeddedResource(System.Reflection.Assembly.GetExecutingAssembly.Location, "logo.gif", Nothing)

            Dim f As New AboutBox
            f.AppImage = CType(img, System.Drawing.Image)
            f.AppTitle = Info.Title
            f.AppDescription = Info.Description
            f.AppVersion = Info.Version
            f.AppCopyright = Info.Copyright
            f.AppMoreInfo = "%product% is %copyright%, %trademark%" & vbCrLf & vbCrLf & _
            "Russian: http://www.vendor.example/" & vbCrLf & _
            "English: http://www.vendor.example/en/" & vbCrLf & vbCrLf & _
            "License:" & vbCrLf & licInfo & vbCrLf & _
            "To get the detailed information about of the license press F1 in main form and see section License Reception"
            f.ShowDialog(Me)
            f.Dispose()

        Catch ex As Exception
            ShowError("Error in mnuAbout_Click)" & vbCrLf & _
                    "Error details :" & vbCrLf & _
                    ErrorDetails(ex), MessageType.Error, True, False, True)
        End Try
    End Sub

    Private Sub mnuHelpChm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpChm.Click
        Try
            ' Opens the help file chosen in Load: the Russian file, or the English one if it
            ' exists.
            Help.ShowHelp(Me, HelpProvider.HelpNamespace)
        Catch ex As Exception
            ShowError("Error in mnuHelpChm_Click)" & vbCrLf & _
            "Error details :" & vbCrLf & _
            ErrorDetails(ex), MessageType.Error, True, False, True)
        End Try
    End Sub

    Private Sub mnuCollectionMaster_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCollectionMaster.Click
        Try
            Help.ShowHelp(Me, CollectionMaster.HelpNamespace)
        Catch ex As Exception
            ShowError("Error in mnuCollectionMaster_Click)" & vbCrLf & _
            "Error details :" & vbCrLf & _
            ErrorDetails(ex), MessageType.Error, True, False, True)
        End Try
    End Sub

    Private Sub mnuIndexHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuIndexHelp.Click
        Try
            Help.ShowHelpIndex(Me, HelpProvider.HelpNamespace)
        Catch ex As Exception
            ShowError("Error in mnuIndexHelp_Click)" & vbCrLf & _
            "Error details :" & vbCrLf & _
            ErrorDetails(ex), MessageType.Error, True, False, True)
        End Try
    End Sub

    Private Sub mnuSearchHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSearchHelp.Click
        Try
            ' HelpNavigator.Find with an empty keyword opens the search page of the help file.
            Help.ShowHelp(Me, HelpProvider.HelpNamespace, HelpNavigator.Find, "")
        Catch ex As Exception
            ShowError("Error in mnuSearchHelp_Click)" & vbCrLf & _
            "Error details :" & vbCrLf & _
            ErrorDetails(ex), MessageType.Error, True, False, True)
        End Try
    End Sub

    Private Sub btnStopThread_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStopThread.Click
        Try
            If oFE Is Nothing Then
                Exit Sub
            End If
            ' After the recursion is stopped, oFE is cleared, which lets btnEditAppConfig_Click
            ' reload parameters again. Any exception from stopping is discarded.
            oFE.StopRecursion()
            oFE = Nothing
        Catch ex As Exception
        End Try
    End Sub

    Private Sub mnuLicenseRegistry_Click(sender As System.Object, e As System.EventArgs) Handles mnuLicenseRegistry.Click

        Try

            ' The license dialog is modal. The text it returns is stored in licInfo, which the
            ' About box shows. The license-check thread is then started again the same way as in
            ' Load.
            Dim nft As New ReqLicense()
            nft.ShowDialog()
            licInfo = nft.RequestOrImportLicense()
            permit = New StartThread 'Instantiate a StartTestVersion object. Instantiate the Newly Defined Event Handler
            permit.IsShowReqLicense = False
            '/* Add another handler to the list of handlers that have already been added to ThreadLicenseEvent
            AddHandler StartThread.ThreadLicenseEvent, New StartThread.ThreadLicenseEventEventHandler(AddressOf ThreadEventOccur)
            permit.ThreadRun()    '/* START A NEW THREAD.

        Catch ex As Exception
            Dim st As String = System.Reflection.MethodBase.GetCurrentMethod.Name
            ShowError(hT("ErrorIn") & st & " " & hT("TTmnuLicenseRegistry") + vbCrLf + hT("ErrorsDetails") & vbCrLf & ErrorDetails(ex), MessageType.Error, True, False, True)
        End Try

    End Sub

End Class
