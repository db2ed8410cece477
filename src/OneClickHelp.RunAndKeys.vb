' Handles the form's run buttons and its keyboard shortcuts. One click handler serves five
' buttons. It settles the project file, resets the status bar and waits for the license check. It
' then saves settings and chooses the job by the selected tab. For that job it builds a
' DirectoryEngine with the tab's input and filter, attaches EventOccur to the engine's
' RecursionProcessed1 event and starts the recursion. The key-up handler sends Ctrl, Alt and F-key
' combinations to the same click handlers and menu actions, all sharing form state such as
' ProjectFile, ConfigFile and oFE.
#If Not DOTNET_2_0 Then
Imports Microsoft.VisualBasic
#End If
Imports System.IO
Imports System.Threading
Imports AppConfig.OneClickHelp
Imports EvlevikRetail.Common.Helper
Imports EvlevikRetail.Common
Imports EvlevikRetail.Common.Shell
Imports EvlevikRetail.Common.Logger
Imports Evritec.Forms
Imports Evritec.Forms.Common
Imports OneClickHelp.Configuration

Partial Public Class OneClickHelp
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' The clicked button is never checked; the selected tab alone decides the job, so any of the
	''' five buttons runs whatever tab is open.
	''' </summary>
	Private Sub btnRun_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRun.Click, btnRunDecompillation.Click, btnRunCollection.Click, btnChm2Word.Click, btnRunDir.Click
		Try
			#Region "save file to user config"
			' Only when no project file is set yet: default.1ch goes in the project folder, or
			' beside the chosen file when one is given, e.g. C:\Docs\a.doc gives
			' C:\Docs\default.1ch.
			If ProjectFile Is Nothing OrElse ProjectFile = "" Then
				If txtFileFolder.Text = "" Then
					If Directory.Exists(txtProjectPath.Text) Then
						ProjectFile = txtProjectPath.Text & "\default.1ch"
					End If
				Else
					' An existing default.1ch beside the file is removed before settings are saved
					' into it.
					If File.Exists(txtFileFolder.Text) Then
						ProjectFile = Path.GetDirectoryName(txtFileFolder.Text) & "\default.1ch"
						File.Delete(ProjectFile)
					End If
				End If

				' Saving, redisplaying and reloading in this order makes the form show what was
				' just written to the project file.
				If File.Exists(txtFileFolder.Text) OrElse Directory.Exists(txtProjectPath.Text) Then
					SaveParametersToUserConfig(ProjectFile)
					DisplayMeText()
					LoadParametersFromUserConfig(ProjectFile)
				End If

			End If

			' With no PropertyGrid the run ends here; the buttons were not yet disabled, and
			' Finally also skips re-enabling them.
			If PropertyGrid Is Nothing Then
				Logger.Wrapper.ShowError(hT("ProjectFileName"), Constants.MessageType.RuntimeError, True, False, True)
				Exit Sub
			End If

			MruList.SaveMru(ConfigFile)

			#End Region 'save file to user config end


			' Status bar texts and the file and folder counters start empty for each run.
			sbMessages.Text = ""
			sbTime.Text = ""
			sbFiles.Text = ""
			sbFolders.Text = ""
			countFiles = 0
			countFolders = 0
			pbBuild.Visible = True

			' All run buttons are disabled so no second run starts meanwhile; Finally re-enables
			' them.
			btnRun.Enabled = False
			btnRunDir.Enabled = False
			btnRunCollection.Enabled = False
			btnRunDecompillation.Enabled = False
			btnChm2Word.Enabled = False

			' A project not yet on disk goes through Save As first, then its settings are reloaded
			' from the chosen path.
			If Not File.Exists(ProjectFile) Then
				btnSaveAs_Click("", Nothing)
				LoadParametersFromUserConfig(ProjectFile)
			End If

			' Add the default 1049 which is Russian. However, if user chooses 
			' something different, set that programmatically.
			lang = PropertyGrid.LangId

			If lang Is Nothing OrElse lang = "" Then
				lang = "1049"
			Else
				' Only the first word of the entry is kept, so "1033 English" yields "1033".
				lang = lang.Split(" "c)(0)
			End If


			Logger.Wrapper.appConfigFile = ConfigFile
			Dim indexTime As Integer

			' An empty filter stops the run before any engine is built; Finally restores the
			' buttons.
			If txtFilter.Text = "" Then
				MsgBox(hTer("btnRun_Click_5"), MsgBoxStyle.Critical, hTer("textError"))
				Exit Sub
			End If

			indexTime = 0

			' Polls the license thread once a second for at most 80 seconds; after that the run
			' goes on even if the thread has not finished, and the form does not respond while it
			' waits.
			While permit.IsLicenseThreadFinished = False
				Thread.Sleep(1000)
				indexTime += 1
				If indexTime >= 80 Then
					Exit While
				End If
			End While

			btnStopThread.Enabled = True

			SaveParametersToUserConfig(ProjectFile)

			' For ASPX and Help3 output the open-help option is switched off, and the settings are
			' saved again with that change.
			If cmbHelpFormat.SelectedItem = "ASPX" OrElse cmbHelpFormat.SelectedItem = "Help3" Then
				chkOpenHelp.Checked = False
			End If

			SaveParametersToUserConfig(ProjectFile)

			' The tab's Name picks the job. Each branch checks its input, re-enables its own
			' button and hides the progress bar on failure, then builds the engine with a suitable
			' filter.
			Select Case tcProgramms.TabPages(tcProgramms.SelectedIndex).Name
				Case "tpDirs2Help" 'Dirs2Help
					If Not Directory.Exists(txtProjectPath.Text) Then
						Logger.Wrapper.ShowError(txtProjectPath.Text & " - " & hTer("btnRun_Click_3"), Constants.MessageType.RuntimeError, True, False, True)
						btnRunDir.Enabled = True
						pbBuild.Visible = False
						Exit Sub
					End If


					'Object of DirectoryEngine class.
					oFE = New DirectoryRecursionEngine.DirectoryEngine(txtProjectPath.Text, txtFilter.Text, True, False, ProjectFile, ConfigFile)
					oFE.RuEn = language
					' RecursionProcessed1 is reached through the class name, so it is a Shared
					' event and the handler is attached to the class, not to oFE.
					AddHandler DirectoryRecursionEngine.DirectoryEngine.RecursionProcessed1, AddressOf EventOccur

					' TabPage.ToString gives "TabPage: " plus the tab text, so the prefix is
					' stripped and only the text is passed, e.g. "TabPage: Dirs2Help" becomes
					' "Dirs2Help".
					oFE.StartRecursion(tcProgramms.SelectedTab.ToString.Replace("TabPage: ", ""), txtProjectPath.Text, chkOpenHelp.Checked, txtNavigationImages.Text, txtChmCaption.Text, txtFolderName.Text, "99", cmbHelpFormat.SelectedIndex, "", lang, txtFilter.Text, chkHxsCompilation.Checked)

				Case "tpWord2Help" 'Word to Help

					If File.Exists(txtFileFolder.Text) = False Then
						Logger.Wrapper.ShowError(txtFileFolder.Text & " - " & hTer("btnRun_Click_2"), Constants.MessageType.RuntimeError, True, False, True)
						btnRun.Enabled = True
						pbBuild.Visible = False
						Exit Sub
					End If

					' With no stylesheet chosen the first entry is selected, so the engine
					' receives a CSS item.
					If cmbCssFile.SelectedItem Is Nothing Then
						cmbCssFile.SelectedIndex = 0
					End If

					' Stop is disabled for Word conversion, so the job cannot be interrupted from
					' the form.
					btnStopThread.Enabled = False

					oFE = New DirectoryRecursionEngine.DirectoryEngine(txtFileFolder.Text, ".doc .docx .rtf .xml .html .htm", True, True, ProjectFile, ConfigFile)

					AddHandler DirectoryRecursionEngine.DirectoryEngine.RecursionProcessed1, AddressOf EventOccur

					' Only this branch hands the license state to the engine.
					oFE.isLicensed = permit.IsLicensed
					'Calling recursive function.
					oFE.StartRecursion(tcProgramms.SelectedTab.ToString.Replace("TabPage: ", ""), txtProjectPath.Text, chkOpenHelp.Checked, txtNavigationImages.Text, txtChmCaption.Text, txtFolderName.Text, "99", cmbHelpFormat.SelectedIndex, cmbCssFile.SelectedItem, lang, txtFilter.Text, chkHxsCompilation.Checked)

				Case "tpDeCompilation"
					' Accepts only an existing file ending in .chm or .hxs, compared without case,
					' e.g. HELP.CHM passes.
					If Not File.Exists(txtFileFolder.Text) OrElse (Not Path.GetExtension(txtFileFolder.Text).ToLower = ".chm" AndAlso Not Path.GetExtension(txtFileFolder.Text).ToLower = ".hxs") Then
						Logger.Wrapper.ShowError(hTer("btnRun_Click_4"), Constants.MessageType.RuntimeError, True, True, True)
						btnRunDecompillation.Enabled = True
						pbBuild.Visible = False
						Exit Sub
					End If

					' HXS input switches off HXS compilation before the engine starts.
					If Path.GetExtension(txtFileFolder.Text).ToLower = ".hxs" Then
						chkHxsCompilation.Checked = False
					End If

					'Object of DirectoryEngine class.
					oFE = New DirectoryRecursionEngine.DirectoryEngine(txtFileFolder.Text, Path.GetExtension(txtFileFolder.Text), True, False, ProjectFile, ConfigFile)

					AddHandler DirectoryRecursionEngine.DirectoryEngine.RecursionProcessed1, AddressOf EventOccur
					'Calling recursive function.
					oFE.StartRecursion(tcProgramms.SelectedTab.ToString.Replace("TabPage: ", ""), txtProjectPath.Text, chkOpenHelp.Checked, txtNavigationImages.Text, txtChmCaption.Text, txtFolderName.Text, "99", cmbHelpFormat.SelectedIndex, "", lang, txtFilter.Text, chkHxsCompilation.Checked)

				' Collection mode searches the project folder for both .chm and .hxs files.
				Case "tpCollection"
					If Not Directory.Exists(txtProjectPath.Text) Then
						Logger.Wrapper.ShowError(txtProjectPath.Text & " - " & hTer("btnRun_Click_3"), Constants.MessageType.RuntimeError, True, False, True)
						btnRunCollection.Enabled = True
						pbBuild.Visible = False
						Exit Sub
					End If

					'Object of DirectoryEngine class.
					oFE = New DirectoryRecursionEngine.DirectoryEngine(txtProjectPath.Text, ".chm, .hxs", True, True, ProjectFile, ConfigFile)

					AddHandler DirectoryRecursionEngine.DirectoryEngine.RecursionProcessed1, AddressOf EventOccur
					'Calling recursive function.
					oFE.StartRecursion(tcProgramms.SelectedTab.ToString.Replace("TabPage: ", ""), txtProjectPath.Text, chkOpenHelp.Checked, txtNavigationImages.Text, txtChmCaption.Text, txtFolderName.Text, "99", cmbHelpFormat.SelectedIndex, "", lang, txtFilter.Text, chkHxsCompilation.Checked)

				Case "tpChm2Word"
					If Not File.Exists(txtFileFolder.Text) OrElse (Not Path.GetExtension(txtFileFolder.Text).ToLower = ".chm" AndAlso Not Path.GetExtension(txtFileFolder.Text).ToLower = ".hxs") Then
						Logger.Wrapper.ShowError(hTer("btnRun_Click_4"), Constants.MessageType.RuntimeError, True, True, True)
						btnChm2Word.Enabled = True
						pbBuild.Visible = False
						Exit Sub
					End If
					TimePrevious = Now()

					'Object of DirectoryEngine class.
					oFE = New DirectoryRecursionEngine.DirectoryEngine(txtFileFolder.Text, Path.GetExtension(txtFileFolder.Text), True, False, ProjectFile, ConfigFile)

					' Unlike the other branches, the open-Word checkbox and the regex file text go
					' where open-help and navigation images go elsewhere.
					AddHandler DirectoryRecursionEngine.DirectoryEngine.RecursionProcessed1, AddressOf EventOccur
					'Calling recursive function.
					oFE.StartRecursion(tcProgramms.SelectedTab.ToString.Replace("TabPage: ", ""), txtProjectPath.Text, chkOpenWordFile.Checked, txtRegexFile.Text, txtChmCaption.Text, txtFolderName.Text, "99", cmbHelpFormat.SelectedIndex, "", lang, txtFilter.Text, chkHxsCompilation.Checked)
			End Select

			' After StartRecursion returns the engine is disposed and cleared; oFE being Nothing
			' then makes Finally reload the settings.
			If Not oFE Is Nothing Then
				oFE.Dispose()
				oFE = Nothing
			End If

			btnStopThread.Enabled = False

		Catch ex As Exception
			' Stopping the thread is tried and its own errors are swallowed, so the original error
			' is still reported below.
			Try
				btnStopThread_Click("", Nothing)
				btnStopThread.Enabled = False
			Catch e1 As Exception

			End Try

			Logger.Wrapper.ShowError("Error в btnRun_Click" & vbCrLf & "error details: " & vbCrLf & FixIt.ErrorDetails(ex), Constants.MessageType.Error, True, False, True)

		Finally
			' Buttons are restored only when a PropertyGrid exists, which matches the early exit
			' where they were never disabled.
			If Not PropertyGrid Is Nothing Then
				btnRun.Enabled = True
				btnRunDir.Enabled = True
				btnRunCollection.Enabled = True
				btnRunDecompillation.Enabled = True
				pbBuild.Visible = False
				btnChm2Word.Enabled = True
			End If
			If oFE Is Nothing Then
				LoadParametersFromUserConfig(ProjectFile)
			End If
		End Try
	End Sub

	Private Sub OneClickHelp_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp


		' Ctrl+Alt+O opens the .chm in the project folder named after the input file. It tries the
		' RusToLat name first, then the plain name. If neither exists, control falls through and
		' the Ctrl+O check below also runs.
		If e.Control = True AndAlso e.KeyCode = Keys.O AndAlso e.Alt = True Then
			'View chm
			Dim chmFile As String
			chmFile = txtProjectPath.Text & "\" & EvlevikRetail.Common.Helper.Strings.RusToLat(Path.GetFileNameWithoutExtension(txtFileFolder.Text), False) & ".chm"
			If File.Exists(chmFile) Then
				Utils.ExecuteFile(chmFile, Constants.WindowStyle.Normal)
				Exit Sub
			Else
				chmFile = txtProjectPath.Text & "\" & Path.GetFileNameWithoutExtension(txtFileFolder.Text) & ".chm"
				If File.Exists(chmFile) Then
					Utils.ExecuteFile(chmFile, Constants.WindowStyle.Normal)
					Exit Sub
				End If
			End If

		End If

		' Ctrl+S saves to an existing project file, or asks for a path through Save As.
		If e.Control = True AndAlso e.KeyCode = Keys.S Then
			If File.Exists(ProjectFile) Then
				SaveParametersToUserConfig(ProjectFile)
			Else
				btnSaveAs_Click("", Nothing)

			End If

		End If

		' Ctrl+F5 restarts the application with an empty project argument.
		If e.Control = True AndAlso e.KeyCode = Keys.F5 Then
			tcProgramms.Focus()
			StartApplication("")
			Exit Sub
		End If

		' Plain F5 runs only while the Run button is enabled, so it cannot start a run during
		' another one.
		If e.KeyCode = Keys.F5 AndAlso btnRun.Enabled AndAlso e.Control = False Then
			btnRun_Click("", Nothing)
		End If

		If e.Control = True AndAlso e.KeyCode = Keys.O Then
			btnLoadConfigFile_Click("", Nothing)
		End If

		' Ctrl+E and Ctrl+Alt+E are told apart only by Alt.
		If e.Control = True AndAlso e.KeyCode = Keys.E AndAlso e.Alt = False Then
			btnEditAppConfig_Click("", Nothing)
			Exit Sub
		End If

		If e.Control = True AndAlso e.Alt = True AndAlso e.KeyCode = Keys.E Then
			mnuEditConfigFile_Click("", Nothing)
			Exit Sub

		End If

		If e.Control = True AndAlso e.Alt = True AndAlso e.KeyCode = Keys.L Then
			' A language string with no "u" becomes "ru", otherwise "en", so "en" gives "ru" and
			' "ru" gives "en". The choice is saved, a new instance starts with the current
			' project, and End stops this one.
			If language.IndexOf("u") = -1 Then
				app.Language = "ru"
			Else
				app.Language = "en"
			End If
			app.Save("Language", app.Language)

			StartApplication(ProjectFile)
			End
			Exit Sub
		End If

		If e.Control = True AndAlso e.KeyCode = Keys.Delete Then
			' isCtrlDelete is already set when mnuClearForms_Click runs.
			isCtrlDelete = True
			mnuClearForms_Click("", Nothing)
		End If

		If e.Control = True AndAlso e.KeyCode = Keys.F6 Then
			' Ctrl+F6 re-enables Run, which also lets plain F5 start a run again.
			btnRun.Enabled = True
		End If

	End Sub

End Class
