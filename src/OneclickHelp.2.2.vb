' This partial class handles the form's menu and button actions for a help project: creating or
' saving an .hhp project, opening the property and configuration editors, showing help, about and
' version pages, running the license dialogs and browsing for paths. Project settings pass between
' the form's text boxes, check boxes and combo boxes and the project file through
' Wrapper.GetValueFromAppConfig and Wrapper.SaveValueToAppConfig, which act on whatever file
' Wrapper.appConfigFile names at the time. LoadProjectFileAndRelatedSettings and
' SetFileDescriptorToAppConfig point that shared setting at the project file and set it back to
' ConfigFile in a Finally block. The configuration editor and the license engine events are wired
' to LoadProjectFileAndRelatedSettings so the form reloads its settings when they signal.
Imports EvlevikRetail.Common.IO.FilesAndDir
Imports EvlevikRetail.Common.Logger
Imports System.Management
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop
Imports EvlevikRetail.Forms
Imports EvlevikRetail.Common.shell
Imports System.IO
Imports EvlevikRetail.Common

Partial Public Class OneclickHelp
    Inherits Form

    ''' <summary>
    ''' Interface language name; it is handed to the property grid, and in OnVersionInfoClick only
    ''' the exact value "English" selects the English target while any other value selects the
    ''' Arabic one.
    ''' </summary>
    Private appLanguage As String
    ''' <summary>
    ''' Recursion engine that OnRehberClick stops and clears; while it is Nothing, OnFontsClick
    ''' reloads the project settings after the property grid closes.
    ''' </summary>
    Private fileRecursionEngine As DirectoryRecursionEngine.DirectoryEngine
    ''' <summary>
    ''' Replaced with a fresh license engine each time a key is requested or bought.
    ''' </summary>
    Private engineObj As Global.OneclickHelp.LicenseEngine
    ''' <summary>
    ''' Lookup of message fragments by key, used to build the error texts in several handlers.
    ''' </summary>
    Private Names As Collections.Hashtable
    ''' <summary>
    ''' Lookup of message fragments by key, used only by the browse handlers' error texts.
    ''' </summary>
    Private Property_Names As Collections.Hashtable

#Region " Recently Used File "

#Region " Handlers "

    ''' <summary>
    ''' Asks for an .hhp path, then writes the form's current settings into it, makes it the current
    ''' project, records it in the recently used list and reloads its properties.
    ''' </summary>
    Private Sub OnNewFileItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim dlgSaveFile As New SaveFileDialog
        Try
            dlgSaveFile.Filter = "Microsoft Help Projects (*.hhp)|*.hhp"
            dlgSaveFile.FilterIndex = 1

            ' When the input box holds a file path the dialog opens in that file's folder, when it
            ' holds a folder it opens there, and otherwise the dialog keeps its own default.
            If IO.File.Exists(txtInputDir.Text) Then
                dlgSaveFile.InitialDirectory = IO.Path.GetDirectoryName(txtInputDir.Text)
            ElseIf IO.Directory.Exists(txtInputDir.Text) Then
                dlgSaveFile.InitialDirectory = txtInputDir.Text
            End If

            ' The output HTML name is offered as the suggested file name.
            dlgSaveFile.FileName = txtOutputHTML.Text

            If dlgSaveFile.ShowDialog() = DialogResult.OK Then
                Dim theNewFileName As String = dlgSaveFile.FileName
                ' The extension is added unless ".hhp", in any case, ends the name. For example,
                ' "manual" becomes "manual.hhp".
                If IO.Path.GetExtension(theNewFileName).ToLower <> ".hhp" Then
                    theNewFileName = theNewFileName & ".hhp"
                End If

                '''''
                '' The file is the same if the project file exists
                '' and it is the same as the one returned by the dialog box
                ''
                If IO.File.Exists(ProjectFile) Then
                    ' An ordinary string comparison, so paths that differ only in letter case
                    ' count as different files and take the copy branch.
                    If ProjectFile = theNewFileName Then
                        Call SetFileDescriptorToAppConfig(theNewFileName)
                    Else
                        ' Copies the current project to the new name with overwrite on, so the new
                        ' file starts from the old project's contents before the form values are
                        ' written over them.
                        CopyFile(ProjectFile, theNewFileName, True)
                    End If
                Else
                    ' With no current project on disk the settings go straight to the new path;
                    ' SetFileDescriptorToAppConfig creates a default project there first when the
                    ' file is missing.
                    Call SetFileDescriptorToAppConfig(theNewFileName)
                End If

                ' From here the new path is the current project, and the form values are written
                ' to it once more whichever branch ran above.
                ProjectFile = theNewFileName
                Call SetFileDescriptorToAppConfig(ProjectFile)
                ' Adds the project to the recently used file list.
                MruList.AddNewFile(ProjectFile)

                'load properties of project file.
                Call LoadProperties()
            End If

        Catch ex As Exception
            ' Errors from saving, including the wrapped exception SetFileDescriptorToAppConfig
            ' throws, are reported here as a failure message.
            Wrapper.ShowError(" Error Saving file " & FixIt.ErrorDetails(ex), Constants.MessageType.Failure, True, False)
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing unless a current project is set and exists on disk; otherwise it shows the
    ''' property grid for it modally.
    ''' </summary>
    Private Sub OnFontsClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If ProjectFile Is Nothing Then Exit Sub
        If IO.File.Exists(ProjectFile) = False Then Exit Sub

        Try
            ' The grid is held in the form field only while the dialog is open and is cleared as
            ' soon as ShowDialog returns.
            shellPropertyGrid = New Global.OneClickHelp.Configuration.frmPropertyGrid(ProjectFile)
            shellPropertyGrid.Language = appLanguage
            shellPropertyGrid.ShowDialog()
            shellPropertyGrid = Nothing
            ' Settings are reloaded from the project after the grid closes only when no recursion
            ' engine is held.
            If fileRecursionEngine Is Nothing Then
                Call LoadProjectFileAndRelatedSettings(ProjectFile)
            End If

        Catch ex As Exception
            Wrapper.ShowError(" Error Opening file " & FixIt.ErrorDetails(ex), Constants.MessageType.Errors, True, False)
        End Try
    End Sub
    ''' <summary>
    ''' Opens the configuration editor for ConfigFile, and only when that file is set and exists.
    ''' </summary>
    Private Sub OnConfigFontsClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If ConfigFile Is Nothing Then Exit Sub
        If IO.File.Exists(ConfigFile) = False Then Exit Sub

        Try
            shellconfigEditor = New EvlevikRetail.Common.Config.ConfigEditor()

            ''initializes the property to append the config file to the caption.
            shellconfigEditor.ConfigFilename = ConfigFile

            ''handles the event to reload the project settings when a new configuration is loaded
            AddHandler shellconfigEditor.LoadNewConfig, AddressOf LoadProjectFileAndRelatedSettings

            ' ShowDialog blocks until the editor closes; a LoadNewConfig raised meanwhile reloads
            ' the project settings through the handler added above.
            shellconfigEditor.ShowDialog()
            shellconfigEditor = Nothing
        Catch ex As Exception
            ' The running method's name is put into the error text.
            Dim currentMethod = System.Reflection.MethodBase.GetCurrentMethod().Name


            ' The message joins entries looked up in Names with literal text and the exception
            ' details.
            Wrapper.ShowError(Names.Item("ErrorLoadingMethod") & _
                      currentMethod & _
                      "dotAndColonSeparation" & _
                      Names.Item("errorMsg") + _
                      "spaceString" + _
                      Names.Item("errorMsgEnd") & _
                      "spaceString" & _
                      FixIt.ErrorDetails(ex), Constants.MessageType.Errors, True, False)

        End Try
    End Sub
    ''' <summary>
    ''' Builds the about box from the Solutionew getters, an icon embedded in the executing assembly
    ''' and the current license key.
    ''' </summary>
    Private Sub OnAboutClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim appInfo As New Solutionew
        Try


            ' Reads the icon by resource name from the running assembly's file; the result is
            ' passed on as a plain Object.
            Dim img As Object = GetEmbeddedResource(Reflection.Assembly.GetExecutingAssembly.Location, _
                                                    "OneClickHelp.glory.ico", _
                                                    Nothing)
            Dim theAbout As New AboutBox()

            '''''''----------------------------------
            theAbout.AppImage = img
            theAbout.AppTitle = appInfo.getAppTitle
            theAbout.AppDescription = appInfo.getAppDescription
            theAbout.AppVersion = appInfo.getAppVersion
            theAbout.AppCopyright = appInfo.getAppCopyright
            ' Shows whatever licKey holds at the moment, which the request and buy handlers
            ' replace.
            theAbout.AppMoreInfo = "License Key " & licKey & _
                        " Hyperlink http://www.vendor.example"

            ' Shown modally with this form as owner, so the main window stays blocked until it
            ' closes.
            theAbout.ShowDialog(Me)
            theAbout = Nothing


        Catch ex As Exception
            Wrapper.ShowError("Error in showing the form " & FixIt.ErrorDetails(ex), Constants.MessageType.Errors, True, False)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the help file named by HelpProviderMain's HelpNamespace.
    ''' </summary>
    Private Sub OnHelpClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Help.ShowHelp(Me, HelpProviderMain.HelpNamespace)

        Catch ex As Exception
            Wrapper.ShowError("Error loading help file" & FixIt.ErrorDetails(ex), Constants.MessageType.Errors, True, False)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the separate HelpProviderContents namespace rather than the main help file.
    ''' </summary>
    Private Sub OnContentsClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Help.ShowHelp(Me, HelpProviderContents.HelpNamespace)

        Catch ex As Exception
            Wrapper.ShowError("Error loading help file" & FixIt.ErrorDetails(ex), Constants.MessageType.Errors, True, False)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the index of the main help file.
    ''' </summary>
    Private Sub OnIndexClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Help.ShowHelpIndex(Me, HelpProviderMain.HelpNamespace)

        Catch ex As Exception
            Wrapper.ShowError("Error showing index of the help file" & FixIt.ErrorDetails(ex), Constants.MessageType.Errors, True, False)
        End Try
    End Sub

    ''' <summary>
    ''' HelpNavigator.Find with an empty parameter opens the search page of the main help file.
    ''' </summary>
    Private Sub OnSearchClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Help.ShowHelp(Me, HelpProviderMain.HelpNamespace, HelpNavigator.Find, String.Empty)

        Catch ex As Exception
            Wrapper.ShowError("Error showing search options in help file" & FixIt.ErrorDetails(ex), Constants.MessageType.Errors, True, False)
        End Try
    End Sub
    ''' <summary>
    ''' Stops and clears the recursion engine; clearing it is what lets OnFontsClick reload settings
    ''' again.
    ''' </summary>
    Private Sub OnRehberClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' Returns at once when no engine is held.
            If fileRecursionEngine Is Nothing Then Exit Sub
            fileRecursionEngine.StopRecursion()
            fileRecursionEngine = Nothing
        Catch ex As Exception
            'ignoring errors here intentionally
        End Try
    End Sub

    ''' <summary>
    ''' Shows the license request dialog, reads the resulting key, then runs a new license engine
    ''' and routes its shared engineObjMessages event to the settings reload.
    ''' </summary>
    Private Sub OnRequestKeyClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try

            Dim requestKey As New ReqLicense

            requestKey.ShowDialog()
            ' The key is read only after the modal dialog closes.
            licKey = requestKey.RequestOrImportLicense()
            engineObj = New Global.OneclickHelp.LicenseEngine
            engineObj.Number(False)
            engineObj.Click()
            ' The event is reached through the type, so the handler is attached to a shared event,
            ' not to the instance just created.
            AddHandler Global.OneclickHelp.LicenseEngine.engineObjMessages, AddressOf LoadProjectFileAndRelatedSettings
            requestKey = Nothing

        Catch ex As Exception
            Dim currentMethod = System.Reflection.MethodBase.GetCurrentMethod().Name


            Wrapper.ShowError(Names.Item("ErrorLoadingMethod") & _
                      currentMethod & _
                      "dotAndColonSeparation" & _
                      Names.Item("requestKeyErrorMsg") + _
                      "spaceString" + _
                      Names.Item("errorMsgEnd") & _
                      "spaceString" & _
                      FixIt.ErrorDetails(ex), Constants.MessageType.Errors, True, False)


        End Try
    End Sub
    ''' <summary>
    ''' Same sequence as OnRequestKeyClick, using the purchase dialog in place of the request
    ''' dialog.
    ''' </summary>
    Private Sub OnBuyNowClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try

            Dim BuyKey As New BuyNow

            BuyKey.ShowDialog()
            licKey = BuyKey.RequestOrImportLicense()

            engineObj = New Global.OneclickHelp.LicenseEngine
            engineObj.Number(False)
            engineObj.Click()
            AddHandler Global.OneclickHelp.LicenseEngine.engineObjMessages, AddressOf LoadProjectFileAndRelatedSettings
            BuyKey = Nothing

        Catch ex As Exception
            Dim currentMethod = System.Reflection.MethodBase.GetCurrentMethod().Name


            Wrapper.ShowError(Names.Item("ErrorLoadingMethod") & _
                      currentMethod & _
                      "dotAndColonSeparation" & _
                      Names.Item("buyNowErrorMsg") + _
                      "spaceString" + _
                      Names.Item("errorMsgEnd") & _
                      "spaceString" & _
                      FixIt.ErrorDetails(ex), Constants.MessageType.Errors, True, False)


        End Try
    End Sub
    ''' <summary>
    ''' Opens the version information target for the current language, built from a
    ''' language-specific key followed by the application's version string.
    ''' </summary>
    Private Sub OnVersionInfoClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim appInfo As New Solutionew
            Dim img As Object = GetEmbeddedResource(Reflection.Assembly.GetExecutingAssembly.Location, _
                                         "OneClickHelp.glory.ico", _
                                         Nothing)

            Dim version As String = appInfo.getAppVersion
            ' Case-sensitive, so "english" takes the Arabic branch.
            If (appLanguage = "English") Then
                ' The version is appended straight to the key text, and the target is opened
                ' maximized.
                EvlevikRetail.Common.Shell.Utils.ExecuteFile("HtmlHelpVersionInfoPathEnglish" & version, Constants.WindowStyle.Maximized)
            Else
                EvlevikRetail.Common.Shell.Utils.ExecuteFile("HtmlHelpVersionInfoPathArabic" & version, Constants.WindowStyle.Maximized)
            End If
        Catch ex As Exception
            Dim currentMethod = System.Reflection.MethodBase.GetCurrentMethod().Name

            Wrapper.ShowError(Names.Item("runningMethod") & _
                      currentMethod & _
                      "dotAndColonSeparation" & _
                      "spaceString" + _
                      Names.Item("versionErrorMsg") & _
                      "spaceString" & _
                      FixIt.ErrorDetails(ex), Constants.MessageType.Errors, True, False)

        End Try

    End Sub
#End Region

    ''' <summary>
    ''' Fills the form's controls from the given .hhp file and makes it the current project; a null,
    ''' missing or non-.hhp path returns silently with nothing changed.
    ''' </summary>
    Private Sub LoadProjectFileAndRelatedSettings(ByVal filenameToLoad As String)
        If filenameToLoad Is Nothing Then
            Exit Sub
        End If

        If IO.File.Exists(filenameToLoad) = False Then
            Exit Sub
        End If

        ' Lower-casing the extension lets a name such as "Guide.HHP" pass.
        If IO.Path.GetExtension(filenameToLoad).ToLower <> ".hhp" Then
            Exit Sub
        End If

        ' Must come before any read, since the reads take their values from this file; the Finally
        ' block puts ConfigFile back.
        EvlevikRetail.Common.Logger.Wrapper.appConfigFile = filenameToLoad
        Try
            ' Load input folder Fullpath
            txtInputDir.Text = Wrapper.GetValueFromAppConfig("inputFolder", "blankSpace")

            ' Load html output folder Fullpath
            txtOutputDir.Text = Wrapper.GetValueFromAppConfig("htmlOutputFolder", "blankSpace")

            ' Load CHM output folder Fullpath
            txtOutputCHMdir.Text = Wrapper.GetValueFromAppConfig("chmOutputFolder", "blankSpace")

            ' Load index.html filename
            txtOutputHTML.Text = Wrapper.GetValueFromAppConfig("htmlOutputFilename", "blankSpace")

            ' Load Ingmanual filename 
            txtContentPathHHC.Text = Wrapper.GetValueFromAppConfig("contentPathInHHC", "blankSpace")

            ' Load CHM filename
            txtCHMProjectFile.Text = Wrapper.GetValueFromAppConfig("CHMfilename", "blankSpace")

            ' Load selected CHM toc type
            Dim tocType As String = Wrapper.GetValueFromAppConfig("chmTocType", "blankSpace")
            ' Maps the stored type onto three combo positions, for example "indexOnly" to 1 and
            ' "tocIndexAll" to 2; empty or unknown text selects 0.
            Select Case tocType
                Case "toc", "tocAndindex"
                    cmbCHMtocType.SelectedIndex = 0
                Case "index", "indexToc", "indexOnly"
                    cmbCHMtocType.SelectedIndex = 1
                Case "tocIndexIfPresent", "indexTocIfPresent", "tocIndexNoneAny", "tocIndexAll", "indexTocAll"
                    cmbCHMtocType.SelectedIndex = 2
                Case Else
                    cmbCHMtocType.SelectedIndex = 0
            End Select


            ' Compile CHM automatically
            checkTitle.Checked = Wrapper.GetValueFromAppConfig("compileCHMAutomatically", "blankSpace")

            ' Copy from subdirectory
            chkSubDir.Checked = Wrapper.GetValueFromAppConfig("copyFromSubDirectory", "falseBool")

            'show porject
            Dim showTabs As String = Wrapper.GetValueFromAppConfig("chmShowToc", "blankSpace")
            ' Empty selects the first entry and the three known labels select 0 to 2; any other
            ' text becomes entry 3, replacing an existing fourth item or being appended when
            ' exactly three are present, so with four items and "Both" stored, item 3 is removed
            ' and "Both" appended at index 3.
            If showTabs Is Nothing OrElse showTabs = String.Empty Then
                cmbShowProject.SelectedIndex = 0
            Else
                Select Case showTabs
                    Case "Hide tabs"
                        cmbShowProject.SelectedIndex = 0
                    Case "Only add Contents tab"
                        cmbShowProject.SelectedIndex = 1
                    Case "Only add Index tab"
                        cmbShowProject.SelectedIndex = 2
                    Case Else
                        If cmbShowProject.Items.Count - 1 >= 3 Then
                            cmbShowProject.Items.RemoveAt(3)
                            cmbShowProject.Items.Add(Wrapper.GetValueFromAppConfig("chmShowToc", "blankSpace"))
                            cmbShowProject.SelectedIndex = 3
                        ElseIf cmbShowProject.Items.Count - 1 = 2 Then
                            cmbShowProject.Items.Add(Wrapper.GetValueFromAppConfig("chmShowToc", "blankSpace"))
                            cmbShowProject.SelectedIndex = 3
                        End If
                End Select
            End If

            ' Default Topic
            cmbDefaultFile.SelectedIndex = Wrapper.GetValueFromAppConfig("defaultTopic", "blankSpace")

            Call ShowError(String.Empty, Nothing)

            ' Set only after every control has loaded, so an exception above leaves the previous
            ' project current.
            ProjectFile = filenameToLoad

            Call LoadProperties()

            ' Load the configuration file directly
            Dim a As New Global.OneClickHelp.Configuration.frmPropertyGrid
            ' A property grid is created without being shown, only to load the project's
            ' configuration, and is closed straight after.
            a.LoadConfiguration(filenameToLoad)
            a.Close()
            a = Nothing

        Catch ex As Exception
            Dim currentMethod = System.Reflection.MethodBase.GetCurrentMethod().Name
            ' The error text also names ConfigFile as the file that failed to read.
            Wrapper.ShowError(Names.Item("ErrorLoadingMethod") & _
                       currentMethod & _
                       "dotAndColonSeparation" & _
                       Names.Item("loadErrorMsg") + _
                       "spaceString" + _
                       Names.Item("errorMsgEnd") & _
                       String.Concat(String.Concat("Failed to read application stored file : " & ConfigFile.ToString, "spaceString"), FixIt.ErrorDetails(ex)), Constants.MessageType.Errors, True, False)
        Finally
            '''get value of config file back, as other calls expect it
            EvlevikRetail.Common.Logger.Wrapper.appConfigFile = ConfigFile
        End Try
    End Sub
    ''' <summary>
    ''' Creates a default project when the file is missing and makes it current, then writes every
    ''' form value into the file; a failure is rethrown with the path added for the caller to show.
    ''' </summary>
    Private Sub SetFileDescriptorToAppConfig(ByVal filePath As String)
        Try
            If (IO.File.Exists(filePath) = False) Then
                LanvaVel.HtmlHelp.Common.GetDefaultProjectFileFile(filePath)
                ProjectFile = filePath
            End If

            ' Points the saves at the project file; the Finally block sets it back to ConfigFile
            ' even when a save fails.
            EvlevikRetail.Common.Logger.Wrapper.appConfigFile = filePath
            Wrapper.SaveValueToAppConfig("inputFolder", Me.txtInputDir.Text, "blankSpace", "trueBool", String.Empty)

            ' Save html output folder Fullpath
            Wrapper.SaveValueToAppConfig("htmlOutputFolder", Me.txtOutputDir.Text, "blankSpace", "trueBool", String.Empty)

            ' Save CHM output folder Fullpath
            Wrapper.SaveValueToAppConfig("chmOutputFolder", Me.txtOutputCHMdir.Text, "blankSpace", "trueBool", String.Empty)

            ' Save index.html filename
            Wrapper.SaveValueToAppConfig("htmlOutputFilename", Me.txtOutputHTML.Text, "blankSpace", "trueBool", String.Empty)

            ' Save Ingmanual filename 
            Wrapper.SaveValueToAppConfig("contentPathInHHC", Me.txtContentPathHHC.Text, "blankSpace", "trueBool", String.Empty)

            ' Save CHM filename
            Wrapper.SaveValueToAppConfig("CHMfilename", Me.txtCHMProjectFile.Text, "blankSpace", "trueBool", String.Empty)

            ' Save selected CHM toc type
            Wrapper.SaveValueToAppConfig("chmTocType", Me.cmbCHMtocType.SelectedItem, "blankSpace", "trueBool", String.Empty)

            ' Compile CHM automatically
            Wrapper.SaveValueToAppConfig("compileCHMAutomatically", Me.checkTitle.Checked, "blankSpace", "trueBool", String.Empty)

            ' Show tabs
            Wrapper.SaveValueToAppConfig("chmShowToc", Me.cmbShowProject.SelectedItem, "blankSpace", "trueBool", String.Empty)

            ' Unlike the other keys this one takes "falseBool" as its default, the same default
            ' used when it is read back.
            Wrapper.SaveValueToAppConfig("copyFromSubDirectory", Me.chkSubDir.Checked, "falseBool", "trueBool", String.Empty)

            ' Default Topic
            Wrapper.SaveValueToAppConfig("defaultTopic", Me.cmbDefaultFile.SelectedIndex, "blankSpace", "trueBool", String.Empty)

        Catch ex As Exception
            ' Wraps the failure so the caller's handler shows a single message that names the
            ' file.
            Throw New Exception("Failed to save values to status file " & filePath.ToString & "spaceString" & FixIt.ErrorDetails(ex))
        Finally
            EvlevikRetail.Common.Logger.Wrapper.appConfigFile = ConfigFile
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Lets the user pick a .txt file and puts its full path into the content path box; cancelling
    ''' leaves the box unchanged.
    ''' </summary>
    Private Sub OnBrowseCHMProjectFileClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim browsetxtDlg As New OpenFileDialog
        Try
            browsetxtDlg.Filter = "Files (*.txt)|*.txt"
            ' RestoreDirectory puts the working directory back after the dialog closes.
            browsetxtDlg.RestoreDirectory = True

            If browsetxtDlg.ShowDialog = DialogResult.OK Then
                Me.txtContentPathHHC.Text = browsetxtDlg.FileName
            End If

        Catch ex As Exception
            Wrapper.ShowError(Property_Names.Item("browseCHMProjectFileError") + "spaceString" + "Error in selecting the browse file path" + "spaceString" + " in Browse Main Path" + "spaceString" + "spaceString" + FixIt.ErrorDetails(ex), Constants.MessageType.Errors, True, False)
        Finally

            browsetxtDlg = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Lets the user pick an .hhc file into the input box; since that box then holds a file path,
    ''' OnNewFileItemClick opens its save dialog in that file's folder.
    ''' </summary>
    Private Sub OnBrowseMainfileClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim browsetxtDlg As New OpenFileDialog
        Try
            browsetxtDlg.Filter = "Files (*.hhc)|*.hhc"
            browsetxtDlg.RestoreDirectory = True

            If browsetxtDlg.ShowDialog = DialogResult.OK Then
                Me.txtInputDir.Text = browsetxtDlg.FileName
            End If
        Catch ex As Exception
            Wrapper.ShowError(Property_Names.Item("browseMainFileError") + "spaceString" + "Error in selecting the browse file path " + "spaceString" + " in Browse Main Path" + "spaceString" + "spaceString" + FixIt.ErrorDetails(ex), Constants.MessageType.Errors, True, False)
        Finally
            browsetxtDlg = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Lets the user pick a folder, whose path goes into the CHM project file box; cancelling
    ''' leaves it unchanged.
    ''' </summary>
    Private Sub OnBrowseInputClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim fBrowser As New FolderBrowserDialog
        Try
            If fBrowser.ShowDialog() = DialogResult.OK Then
                Me.txtCHMProjectFile.Text = fBrowser.SelectedPath
            End If
        Catch ex As Exception
            Wrapper.ShowError(Property_Names.Item("browserStartError") & (": " + FixIt.ErrorDetails(ex)), Constants.MessageType.Errors, True, False)
        Finally
            fBrowser = Nothing
        End Try


    End Sub
End Class
