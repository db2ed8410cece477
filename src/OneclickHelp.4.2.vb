' Starts a batch run from the form and routes keyboard shortcuts to project actions. ButtonWork
' clears the counters and result boxes, locks the action buttons, makes sure a project config path
' exists, and then polls the licence form for a bounded time. Based on the selected tab's name, it
' builds a DirectoryRecursionEngine with paths and settings from the form and starts it, then
' releases the engine. Handle_Application_Hotkey maps Ctrl and F-key combinations to save, open,
' edit, delete and run. Pressing plain F5 reaches ButtonWork only while BtnWork is enabled.
Imports EvlevikRetail.Common.Constants.Constants
Imports EvlevikRetail.Common.Constants
Imports EvlevikRetail.Common.Logger.FixIt
Imports EvlevikRetail.Common.Logger.Wrapper
Imports System.Threading
Imports EvlevikRetail.Common.Logger
Imports Microsoft.Win32
Imports System.Management

Partial Public Class OneclickHelp
    Inherits System.Windows.Forms.Form
#Region "Global Variables"
    ''' <summary>
    ''' Loops and CountFile are set back to zero at the start of each run.
    ''' </summary>
    Private Loops As Integer
    Private CountFile As Integer
    ''' <summary>
    ''' Despite its name, this holds the first space-separated token of the project's RGBStringHex
    ''' setting, or "Blue", and is passed to the engine.
    ''' </summary>
    Private ScreenshotPath As String
    Private TabName As String
    ''' <summary>
    ''' Set in each tab branch, and set back to Nothing after a normal run; the Finally block checks
    ''' this to decide whether to call HideButtonWork.
    ''' </summary>
    Private RecursionEngine As DirectoryRecursionEngine.DirectoryEngine
    Private LicensedForm As RegisterForm
    Private DoSave As Boolean
    ''' <summary>
    ''' Lookup of UI message strings by key, such as "When", "Error35" and "MsgBoxCaption".
    ''' </summary>
    Private LanguageTable As Hashtable
#End Region

#Region "Button Work Form"
    ''' <summary>
    ''' Runs the work for the active tab. Every early Return still passes through Finally, which
    ''' unlocks the buttons and, if no engine is held, calls HideButtonWork.
    ''' </summary>
    Private Sub ButtonWork(ByVal Sender As Object, ByVal E As System.EventArgs)
        Dim WhereKeyword As String = String.Empty
        Try
            Dim S As Byte
            txtFinished.Text = String.Empty
            txtCount.Text = String.Empty
            txtCountFile.Text = String.Empty
            txtFinishTab.Text = String.Empty
            Loops = 0
            CountFile = 0
            prgBar.Visible = True
            BtnWork.Enabled = False
            BtnKeyword.Enabled = False
            btnBold.Enabled = False
            BtnScreenshot.Enabled = False
            BtnHotSpot.Enabled = False
            ' The shared appConfigFile is pointed at the project file only for this one read, then
            ' pointed back at ConfigFile, so that later GetValueFromAppConfig calls read the main
            ' config.
            EvlevikRetail.Common.Logger.Wrapper.appConfigFile = ProjectFile
            ScreenshotPath = EvlevikRetail.Common.Logger.Wrapper.GetValueFromAppConfig("RGBStringHex", "[0-9]{6}")
            If ScreenshotPath Is Nothing OrElse ScreenshotPath = String.Empty Then
                ScreenshotPath = "Blue"
            Else
                ' Only the first word is kept, so a stored value "A B" becomes "A".
                Dim TType() = ScreenshotPath.Split(" "c)
                ScreenshotPath = TType(0)
            End If
            EvlevikRetail.Common.Logger.Wrapper.appConfigFile = ConfigFile

            ' With no project file yet, one named ProjectFile.config is derived from the folder
            ' box or the first-word file's folder, in that order. If neither path exists, it falls
            ' back to the folder of ConfigFile.
            If ProjectFile Is Nothing OrElse ProjectFile = String.Empty Then
                If txtFirstWord.Text = String.Empty Then
                    If System.IO.Directory.Exists(txtFolder.Text) Then
                        ProjectFile = txtFolder.Text & "\ProjectFile.config"
                    End If
                Else
                    If System.IO.File.Exists(txtFirstWord.Text) Then
                        ProjectFile = System.IO.Path.GetDirectoryName(txtFirstWord.Text) & "\ProjectFile.config"
                    End If
                End If
                ' In VB, a Nothing string compares equal to String.Empty, so this also catches the
                ' case where neither branch above set ProjectFile.
                If ProjectFile = String.Empty Then
                    ProjectFile = System.IO.Path.GetDirectoryName(ConfigFile) & "\ProjectFile.config"
                End If
                SaveFile(ProjectFile)
                SaveProjects()
            End If
            EvlevikRetail.Common.Logger.Wrapper.appConfigFile = ConfigFile

            If Me.txtWhere.Text = String.Empty Then
                MsgBox(LanguageTable("When"), MsgBoxStyle.Critical, LanguageTable("MsgBoxCaption"))
                Return
            End If

            Dim I As Integer = 0
            ' Polls CanProcess once a second on the calling thread and stops after 80 tries, about
            ' 80 seconds, whether or not it returned True.
            Do While LicensedForm.CanProcess() = False
                Threading.Thread.Sleep(1000)
                I = I + 1
                If I >= 80 Then
                    Exit Do
                End If
            Loop
            btnCancelWork.Enabled = True

            ' The branch is chosen by the tab page's Name. If the name matches none of the
            ' branches, nothing starts, and the cleanup below still runs.
            Dim Selected As String = Tabbing.TabPages.Item(Tabbing.SelectedIndex).Name
            If Selected = "PicPage" Then
                If Not System.IO.Directory.Exists(txtFolder.Text) Then
                    ShowError(txtFolder.Text & " " & LanguageTable("Error35"), MessageType.Errors, True, False)
                    Return
                Else
                    Dim AppConfigValue As New Hashtable

                    ' The constructor receives the folder and txtWhere here. The first
                    ' StartRecursion argument is the selected tab's string form with every "Page"
                    ' removed.
                    RecursionEngine = New DirectoryRecursionEngine.DirectoryEngine(txtFolder.Text, txtWhere.Text, True, False, ProjectFile, ConfigFile)
                    RecursionEngine.RuEn = TabName

                    ' RecursionProcessed1 is a shared event, so the handler is attached on the
                    ' type and not on this instance.
                    AddHandler DirectoryRecursionEngine.DirectoryEngine.RecursionProcessed1, AddressOf HideButtonWork
                    RecursionEngine.StartRecursion(Tabbing.SelectedTab.ToString.Replace("Page", String.Empty), txtFolder.Text, CBIncludeSub.Checked.ToString(), txtScreenshot.Text, txtHotSpot.Text, txtFind.Text, CStr(99), CStr(ColorPattern.SelectedIndex), String.Empty, ScreenshotPath, txtWhere.Text, CStr(ChkDeleteWords.Checked))
                End If

            ElseIf Selected = "keyPage" Then
                If Not System.IO.File.Exists(txtFirstWord.Text) Then
                    ShowError(txtFirstWord.Text & " " & LanguageTable("Error34"), MessageType.Errors, True, False)
                    Return
                Else
                    If ListboxKeywordFile.SelectedItem Is Nothing Then
                        ' Falls back to the first keyword file. On an empty list this assignment
                        ' throws, and the Catch block reports it.
                        ListboxKeywordFile.SelectedIndex = 0
                    End If
                    btnCancelWork.Enabled = False
                    RecursionEngine = New DirectoryRecursionEngine.DirectoryEngine(txtFirstWord.Text, GetValueFromAppConfig("BLANK", "[A-Z]{9}"), True, True, ProjectFile, ConfigFile)

                    AddHandler DirectoryRecursionEngine.DirectoryEngine.RecursionProcessed1, AddressOf HideButtonWork
                    ' Only this branch passes the licence state to the engine, and only this
                    ' branch passes the selected keyword file to StartRecursion.
                    RecursionEngine.isLicensed = LicensedForm.Isreg()
                    RecursionEngine.StartRecursion(Tabbing.SelectedTab.ToString.Replace("Page", String.Empty), txtFolder.Text, CBIncludeSub.Checked.ToString(), txtScreenshot.Text, txtHotSpot.Text, txtFind.Text, CStr(99), CStr(ColorPattern.SelectedIndex), CStr(ListboxKeywordFile.SelectedItem), ScreenshotPath, txtWhere.Text, CStr(ChkDeleteWords.Checked))
                End If

            ElseIf Selected = "PicFolderPage" Then
                If Not System.IO.Directory.Exists(txtFolder.Text) Then
                    ShowError(txtFolder.Text & " " & LanguageTable("Error35"), MessageType.Errors, True, False)
                    Return
                Else
                    RecursionEngine = New DirectoryRecursionEngine.DirectoryEngine(txtFolder.Text, txtWhere.Text, True, False, ProjectFile, ConfigFile)
                    AddHandler DirectoryRecursionEngine.DirectoryEngine.RecursionProcessed1, AddressOf HideButtonWork
                    RecursionEngine.StartRecursion(Tabbing.SelectedTab.ToString.Replace("Page", String.Empty), txtFolder.Text, CBIncludeSub.Checked.ToString(), txtScreenshot.Text, txtHotSpot.Text, txtFind.Text, CStr(99), CStr(ColorPattern.SelectedIndex), String.Empty, ScreenshotPath, txtWhere.Text, CStr(ChkDeleteWords.Checked))
                End If

            ElseIf Selected = "singlePage" Then
                ' Accepts an existing file whose extension, compared in lower case, is ".docx" or
                ' ".doc"; any other file shows Error14.
                If Not System.IO.File.Exists(txtFirstWord.Text) OrElse (IO.Path.GetExtension(txtFirstWord.Text).ToLower() <> ".docx" And IO.Path.GetExtension(txtFirstWord.Text).ToLower() <> ".doc") Then
                    ShowError(LanguageTable("Error14"), MessageType.Errors, True, True)
                    Return
                Else
                    If IO.Path.GetExtension(txtFirstWord.Text).ToLower() = ".doc" Then
                        ' For .doc input the delete-words option is forced off before its value
                        ' goes to StartRecursion.
                        ChkDeleteWords.Checked = False
                    End If
                    ' The engine gets the file's own extension as its second constructor argument.
                    RecursionEngine = New DirectoryRecursionEngine.DirectoryEngine(txtFirstWord.Text, IO.Path.GetExtension(txtFirstWord.Text), True, False, ProjectFile, ConfigFile)
                    AddHandler DirectoryRecursionEngine.DirectoryEngine.RecursionProcessed1, AddressOf HideButtonWork
                    RecursionEngine.StartRecursion(Tabbing.SelectedTab.ToString.Replace("Page", String.Empty), txtFolder.Text, CBIncludeSub.Checked.ToString(), txtScreenshot.Text, txtHotSpot.Text, txtFind.Text, CStr(99), CStr(ColorPattern.SelectedIndex), String.Empty, ScreenshotPath, txtWhere.Text, CStr(ChkDeleteWords.Checked))
                End If

            ElseIf Selected = "KeyFilePage" Then
                If Not System.IO.Directory.Exists(txtFolder.Text) Then
                    ShowError(txtFolder.Text & " " & LanguageTable("Error35"), MessageType.Errors, True, False)
                    Return
                Else
                    ' Like the keyword branch, but on a folder and with the BLANKFOLDER setting.
                    RecursionEngine = New DirectoryRecursionEngine.DirectoryEngine(txtFolder.Text, GetValueFromAppConfig("BLANKFOLDER", "[A-Z]{9}"), True, True, ProjectFile, ConfigFile)
                    AddHandler DirectoryRecursionEngine.DirectoryEngine.RecursionProcessed1, AddressOf HideButtonWork
                    RecursionEngine.StartRecursion(Tabbing.SelectedTab.ToString.Replace("Page", String.Empty), txtFolder.Text, CBIncludeSub.Checked.ToString(), txtScreenshot.Text, txtHotSpot.Text, txtFind.Text, CStr(99), CStr(ColorPattern.SelectedIndex), String.Empty, ScreenshotPath, txtWhere.Text, CStr(ChkDeleteWords.Checked))
                End If
            End If
            ' StartRecursion has returned by this point, so the engine is disposed and the field
            ' cleared. Finally then calls HideButtonWork.
            If Not RecursionEngine Is Nothing Then
                RecursionEngine.Dispose()
                RecursionEngine = Nothing
            End If
            btnCancelWork.Enabled = False
        Catch ex As Exception
            ' The engine is released here too; the field stays set, so the Finally block still
            ' skips HideButtonWork.
            If Not RecursionEngine Is Nothing Then RecursionEngine.Dispose()
            ' Errors from this save attempt are ignored, so the Error36 message below is still
            ' shown.
            Try
                SaveProjectClick(String.Empty, Nothing)
                btnCancelWork.Enabled = False
            Catch
            End Try
            ShowError(LanguageTable("Error36") & ErrorDetails(ex), MessageType.Failure, True, False)
        Finally
            prgBar.Visible = False
            BtnWork.Enabled = True
            BtnKeyword.Enabled = True
            btnBold.Enabled = True
            BtnScreenshot.Enabled = True
            BtnHotSpot.Enabled = True
            ' True after a normal run or an early Return with no engine left from an earlier
            ' failure.
            If RecursionEngine Is Nothing Then
                HideButtonWork(ProjectFile)
            End If
        End Try

    End Sub
    ''' <summary>
    ''' Shortcut checks are separate If blocks, so a key event can meet more than one condition.
    ''' Only the Ctrl+F5 branch ends the method early.
    ''' </summary>
    Private Sub Handle_Application_Hotkey(ByVal Sender As Object, ByVal E As System.Windows.Forms.KeyEventArgs)
        If E.Control = True AndAlso E.KeyCode = 83 Then
            'Save the Project 
            If System.IO.File.Exists(ProjectFile) Then
                SaveFile(ProjectFile)
            Else
                SaveProjects(String.Empty, Nothing)
            End If
        End If
        ' Exiting here keeps Ctrl+F5 from reaching the F5 run branch below.
        If E.Control = True AndAlso E.KeyCode = Keys.F5 Then
            'Save the Project 
            Tabbing.Focus()
            SaveFile()
            Exit Sub
        End If

        ' Because ButtonWork disables BtnWork for the whole run, F5 cannot start a second run
        ' while one is in progress.
        If E.KeyCode = Keys.F5 AndAlso BtnWork.Enabled Then
            If E.Control = False Then
                ButtonWork(String.Empty, Nothing)
            End If
        End If

        If E.Control = True AndAlso E.KeyCode = 79 Then
            'Open the Project
            OpenProject(String.Empty, Nothing)
        End If
        ' The Alt check separates this combination from the one below, so key code 69 opens one of
        ' two editors depending on Alt.
        If E.Control = True AndAlso E.Alt = False AndAlso E.KeyCode = 69 Then
            EditAppConfig(String.Empty, Nothing)
        End If
        If E.Control = True AndAlso E.Alt = True AndAlso E.KeyCode = 69 Then
            EditInstallFile(String.Empty, Nothing)
        End If
        If E.Control = True AndAlso E.KeyCode = 46 Then
            ' DoSave is set before DeleteProject is called, so that method sees it set.
            DoSave = True
            DeleteProject(String.Empty, Nothing)
        End If

        ' Re-enables the run button without any other state changes.
        If E.Control = True AndAlso E.KeyCode = 117 Then
            BtnWork.Enabled = True
        End If
    End Sub
#End Region

End Class
