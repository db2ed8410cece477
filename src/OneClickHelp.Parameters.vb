' Moves project settings between a project file and the main help-builder form's controls, and
' handles license purchase, file pickers, resizing, drag-and-drop and shutdown. Loading reads a
' project through frmPropertyGrid and fills the text boxes, combos and checkboxes while
' isLoadParametersFromUserConfig is raised. Saving points Logger.Wrapper.ProjectFile at the target
' and writes the same controls back through SaveValueToAppConfig. Dropping a project file clears
' the forms, records it in the MRU list and loads it, and closing stops the worker thread, saves
' the MRU list and form parameters, then ends the process.
Imports EvlevikRetail.Common.Logger
Imports OneClickHelp.Configuration
Imports System.Reflection
Imports EvlevikRetail.Forms
Imports Lybra.Forms
Imports OneClickHelp.Configuration.Configurator.Library.Source.Configurator
Imports EvlevikRetail.Common
Imports LanvaVel.HtmlHelp
Imports EvlevikRetail.Common.Shell.Utils


Partial Public Class OneClickHelp
	Inherits System.Windows.Forms.Form

#Region "    Menu "

	''' <summary>
	''' Opens the license request dialog on its second tab, stores its result in Common.licInfo,
	''' then starts a fresh StartThread run with the request dialog turned off. ThreadEventOccur
	''' hears the outcome through the shared ThreadLicenseEvent.
	''' </summary>
	Private Sub mnuBuyNow_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuBuyNow.Click
		Try
			Dim frmRequestLicense As New ReqLicense With {.TabPage = 1}
			frmRequestLicense.ShowDialog()
			Common.licInfo = frmRequestLicense.RequestOrImportLicense()
			permit = New StartThread
			permit.IsShowReqLicense = False
			AddHandler StartThread.ThreadLicenseEvent, AddressOf ThreadEventOccur
			permit.ThreadRun()
		Catch ex As Exception
			Dim _MethodName As String = MethodBase.GetCurrentMethod().Name
			ShowError(hT("ErrorIn") & _MethodName & " " & hT("TTmnuBuyNow") + vbCrLf + hT("ErrorsDetails") & vbCrLf & ErrorDetails(ex), MessageType.Error, True, False, True)
		End Try
	End Sub

	''' <summary>
	''' Returns without doing anything for a Nothing path, a missing file, the application's own
	''' ConfigFile, or an extension other than .1ch, .xml or .config. The extension is lowercased
	''' first, so "Proj.XML" is accepted.
	''' </summary>
	Private Sub LoadParametersFromUserConfig(ByVal project As String)
		'(Загрузить параметры из конфигурационного файла (обычно параметры пользователя))
		If project Is Nothing OrElse Not System.IO.File.Exists(project) OrElse Array.IndexOf({".1ch", ".xml", ".config"}, System.IO.Path.GetExtension(project).ToLower) < 0 OrElse project = ConfigFile Then Exit Sub
		Logger.Wrapper.ProjectFile = project
		' The settings read below come from the Project object of a frmPropertyGrid built on this
		' file.
		PropertyGrid = New frmPropertyGrid(project).Project
		ProjectFile = project
		Try
			' The flag stays up only while controls are being filled. It is cleared in Finally, so
			' an error part-way through cannot leave it set.
			isLoadParametersFromUserConfig = True

			txtFileFolder.Text = PropertyGrid.FileFolder
			txtFilter.Text = PropertyGrid.Filter
			txtNavigationImages.Text = PropertyGrid.NavigationImagesPath
			txtProjectPath.Text = PropertyGrid.ProjectPath
			txtChmCaption.Text = PropertyGrid.ChmCaption
			txtFolderName.Text = PropertyGrid.FolderName
			' Each known spelling of TypeCompiledHelp, including the XML-escaped "&amp;"
			' forms, maps to a fixed cmbHelpFormat index, so the order of the combo items must
			' match. An unknown value falls back to index 0, the same as Chm.
			Select Case PropertyGrid.TypeCompiledHelp
				Case "Chm", "CHM"
					cmbHelpFormat.SelectedIndex = 0
				Case "Hxs", "HXS", "HxS"
					cmbHelpFormat.SelectedIndex = 1
				Case "Chm & Hxs", "Chm &amp; Hxs", "CHM & HXS", "CHM &amp; HXS", "CHM & HxS"
					cmbHelpFormat.SelectedIndex = 2
				Case "Html", "html", "HTML"
					cmbHelpFormat.SelectedIndex = 3
				Case "aspx", "Aspx", "ASPX"
					cmbHelpFormat.SelectedIndex = 4
				Case "Help3", "HELP3"
					cmbHelpFormat.SelectedIndex = 5
				Case Else
					cmbHelpFormat.SelectedIndex = 0
			End Select
			chkOpenHelp.Checked = PropertyGrid.OpenHelp
			chkHxsCompilation.Checked = PropertyGrid.HxsCompilation
			chkOpenWordFile.Checked = PropertyGrid.IsOpenWordFile
			txtRegexFile.Text = PropertyGrid.RegexFile

			' Nothing, "" and "Word" all select index 0. Any other value is treated as a custom
			' stylesheet path placed at index 3. With four items, the old fourth item is replaced;
			' with exactly three, the path is appended. For example, with items {Word,
			' OneClickHelp, OneClickHelp & Navigation} and "my.css", the path becomes item 3 and
			' is selected. With fewer than three items, the selection is left unchanged.
			Select Case PropertyGrid.CssFile
				Case Nothing, ""
					cmbCssFile.SelectedIndex = 0
				Case "Word"
					cmbCssFile.SelectedIndex = 0
				Case "OneClickHelp"
					cmbCssFile.SelectedIndex = 1
				Case "OneClickHelp & Navigation"
					cmbCssFile.SelectedIndex = 2
				Case Else
					If cmbCssFile.Items.Count - 1 >= 3 Then
						cmbCssFile.Items.RemoveAt(3)
						cmbCssFile.Items.Add(PropertyGrid.CssFile)
						cmbCssFile.SelectedIndex = 3
					ElseIf cmbCssFile.Items.Count - 1 = 2 Then
						cmbCssFile.Items.Add(PropertyGrid.CssFile)
						cmbCssFile.SelectedIndex = 3
					End If
			End Select
			' Setting SelectedIndex does not raise the tab control's Click event, so the handler
			' is called directly to bring tab-dependent UI in line with the restored tab.
			tcProgramms.SelectedIndex = PropertyGrid.ActiveTabPage
			tcProgramms_Click("", Nothing)
			ProjectFile = project
			DisplayMeText()

			' A separate frmPropertyGrid instance loads the same project and is closed straight
			' after.
			Dim frmConfig As New frmPropertyGrid()
			frmConfig.LoadConfiguration(project)
			frmConfig.Close()

		Catch ex As Exception
			ShowError(hT("ErrorIn") & MethodBase.GetCurrentMethod().Name & " " & hT("TTLoadParametersFromUserConfig") + vbCrLf + hT("ErrorsDetails") & _
			 "configFile = " + ConfigFile.ToString + vbCrLf + ErrorDetails(ex), MessageType.Error, True, False, True)
		Finally
			isLoadParametersFromUserConfig = False
		End Try
	End Sub

	''' <summary>
	''' Writes every setting back under the same key names that LoadParametersFromUserConfig reads.
	''' Errors are rethrown wrapped rather than shown, so the caller must handle them.
	''' </summary>
	Private Sub SaveParametersToUserConfig(ByVal project As String)
		'(Сохранить параметры в конфигурационном файле (обычно параметры пользователя))
		Try
			' A path that does not exist yet is first passed to GetDefaultProjectFileFile and
			' adopted as ProjectFile, before any value is written to it.
			If Not System.IO.File.Exists(project) Then
				LanvaVel.HtmlHelp.Common.GetDefaultProjectFileFile(project)
				ProjectFile = project
			End If
			' SaveValueToAppConfig takes no file argument, so the target must be set here before
			' the first write.
			Logger.Wrapper.ProjectFile = project
			Logger.Wrapper.SaveValueToAppConfig("FileFolder", txtFileFolder.Text, "ProjectSettings", "String", "")
			Logger.Wrapper.SaveValueToAppConfig("Filter", txtFilter.Text, "ProjectSettings", "String", "")
			Logger.Wrapper.SaveValueToAppConfig("ProjectPath", txtProjectPath.Text, "ProjectSettings", "String", "")
			Logger.Wrapper.SaveValueToAppConfig("ChmCaption", txtChmCaption.Text, "ProjectSettings", "String", "")
			Logger.Wrapper.SaveValueToAppConfig("FolderName", txtFolderName.Text, "ProjectSettings", "String", "")
			Logger.Wrapper.SaveValueToAppConfig("NavigationImagesPath", txtNavigationImages.Text, "ProjectSettings", "String", "")
			' The combo's item text is saved as-is. It reloads correctly only if it matches one of
			' the spellings in the load Select Case; for example, "Chm & Hxs" reloads as index 2,
			' while an unmatched text reloads as index 0.
			Logger.Wrapper.SaveValueToAppConfig("TypeCompiledHelp", cmbHelpFormat.SelectedItem, "ProjectSettings", "String", "")
			Logger.Wrapper.SaveValueToAppConfig("OpenHelp", chkOpenHelp.Checked, "ProjectSettings", "String", "")
			' A custom stylesheet path is saved verbatim and, on reload, falls into the Case Else
			' branch that puts it back at index 3.
			Logger.Wrapper.SaveValueToAppConfig("CssFile", cmbCssFile.SelectedItem, "ProjectSettings", "String", "")
			Logger.Wrapper.SaveValueToAppConfig("HxsCompilation", chkHxsCompilation.Checked, "DeCompilation", "String", "")
			Logger.Wrapper.SaveValueToAppConfig("IsOpenWordFile", chkOpenWordFile.Checked, "Chm2Word", "String", "")
			Logger.Wrapper.SaveValueToAppConfig("RegexFile", txtRegexFile.Text.Trim, "Chm2Word", "String", "")
			Logger.Wrapper.SaveValueToAppConfig("ActiveTabPage", tcProgramms.SelectedIndex, "ProjectSettings", "String", "")

			FormParameters(FormOptions.Save)

		Catch ex As Exception
			Throw New Exception("Error in OneClickHelp.SaveParametersToUserConfig (Сохранить параметры в конфигурационном файле (обычно параметры пользователя))" + vbCrLf +
								"Error details :" + vbCrLf +
					"project = " + project.ToString + vbCrLf + ErrorDetails(ex))
		End Try
	End Sub

	''' <summary>
	''' Both buttons put the chosen file's full path into txtFolderName. Cancelling leaves the text
	''' unchanged.
	''' </summary>
	Private Sub btnOpenFolderName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenFolderName.Click, btnOpenFolderName2.Click
		Dim openDialog = New OpenFileDialog()
		Try
			openDialog.Filter = "Text files (*.txt)|*.txt|All files (*.*)|*.*"
			openDialog.RestoreDirectory = True
			If openDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then txtFolderName.Text = openDialog.FileName()
		Catch ex As Exception
			ShowError(hTer("btnOpenFolderName_Click_1") + vbCrLf + "Error in btnOpenFolderName_Click Help)" + vbCrLf + "Error details :" + vbCrLf + vbCrLf + ErrorDetails(ex), MessageType.Error, True, False, True)
		Finally
			openDialog = Nothing
		End Try
	End Sub

	''' <summary>
	''' Both buttons put the chosen .chm path into txtFileFolder.
	''' </summary>
	Private Sub btnSelectChmFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectChmFile.Click, btnSelectChm.Click
		Dim openDialog = New OpenFileDialog()
		Try
			openDialog.Filter = "Chm files (*.chm)|*.chm"
			openDialog.RestoreDirectory = True
			If openDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then txtFileFolder.Text = openDialog.FileName()
		Catch ex As Exception
			ShowError(hTer("btnSelectChmFile_Click_1") + vbCrLf + "Error in btnSelectChmFile_Click)" + vbCrLf + "Error details :" + vbCrLf + vbCrLf + ErrorDetails(ex), MessageType.Error, True, False, True)
		Finally
			openDialog = Nothing
		End Try
	End Sub

	Private Sub btnSelectNavigationImages_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSelectNavigationImages1.Click
		Dim FolderDlg = New FolderBrowserDialog
		Try
			If FolderDlg.ShowDialog() = DialogResult.OK Then txtNavigationImages.Text = FolderDlg.SelectedPath
		Catch ex As Exception
			ShowError(hTer("btnSelectNavigationImages_Click_1") & vbCrLf + "Error in btnSelectNavigationImages_Click)" + vbCrLf + "Error details :" + vbCrLf + vbCrLf + ErrorDetails(ex), MessageType.Error, True, False, True)
		Finally
			FolderDlg = Nothing
		End Try
	End Sub
#End Region

#Region "    Form's Events "

	''' <summary>
	''' Does nothing until IsMeLoad is set or while minimised. Known AutoScaleDimensions heights get
	''' fixed sizes. Other heights below 96 scale the 13-based sizes; for example, height 15 gives a
	''' tab height of 218*15/13 = 251.5, stored as 252. Heights of 96 and above scale from 96; for
	''' example, 110 gives 216*110/96 = 247.5, stored as 248.
	''' </summary>
	Private Sub OneclickHelp_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
		If IsMeLoad Then
			Try
				If WindowState <> FormWindowState.Minimized Then
					Select Case Me.AutoScaleDimensions.Height
						Case 13, 96
							tcProgramms.Height = 218
							meHeightMin = 344
						Case 16, 120
							tcProgramms.Height = 276
							meHeightMin = 427
						Case 20, 144
							tcProgramms.Height = 324
							meHeightMin = 488
						Case 25, 200
							tcProgramms.Height = 432
							meHeightMin = 664
						Case Is < 96
							' Another font height (another system font) scales the 13-pixel sizes.
							tcProgramms.Height = 218 * Me.AutoScaleDimensions.Height / 13
							meHeightMin = 344 * Me.AutoScaleDimensions.Height / 13
						Case Else
							tcProgramms.Height = 216 * Me.AutoScaleDimensions.Height / 96
							meHeightMin = 332 * Me.AutoScaleDimensions.Height / 96
					End Select
					' Keeps the status strip 2 pixels below the tab control, whose height was just
					' set.
					sbTasks.Location = New Point(sbTasks.Location.X, tcProgramms.Location.Y + tcProgramms.Height + 2)
					If Me.Width < meWidthMin Then
						Me.Width = meWidthMin
					End If
					' The fields fill the space left after the label, the button and a 68-pixel
					' margin, with a floor of txtProjectPathWidth. For example, 800 - 100 - 80 -
					' 68 = 552. The other fields copy this width, and the CSS combo is 4 pixels
					' narrower.
					txtProjectPath.Width = (Me.Width - lblFileFolder.Width - btnLoadWordFile.Width) - 68
					If txtProjectPath.Width < txtProjectPathWidth Then
						txtProjectPath.Width = txtProjectPathWidth
					End If
					txtFileFolder.Width = txtProjectPath.Width
					txtFilter.Width = txtProjectPath.Width
					txtChmCaption.Width = txtProjectPath.Width
					txtFolderName.Width = txtProjectPath.Width
					txtNavigationImages.Width = txtProjectPath.Width
					cmbCssFile.Width = txtProjectPath.Width - 4
					If pbBuildNew IsNot Nothing Then
						pbBuildNew.Resize()
					End If

					' Runs the resize-end layout on every resize, not only when dragging ends.
					Call OneclickHelp_ResizeEnd("", Nothing)
				End If
			Catch ex As Exception
				Logger.Wrapper.ShowError("Error in WordHtmlChmGui_Resize )" + vbCrLf +
								   "Errors details: " + vbCrLf + vbCrLf + ErrorDetails(ex), MessageType.Error, True, False, True)
			End Try
		End If
	End Sub

	''' <summary>
	''' Starts another copy of the program with the project path wrapped in quotes, so a path with
	''' spaces arrives as one argument. Any launch failure is shown and then ends this process.
	''' </summary>
	Private Sub StartApplication(Optional ByVal projectFile As String = "")
		Try
			RunAppWait(Application.StartupPath + "\OneClickHelp.exe", """" & projectFile & """", WindowStyle.Normal, False)
		Catch ex As Exception
			MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
			End
		End Try
	End Sub

	''' <summary>
	''' Also runs from the Exit menu item. The steps go in this order: stop the worker, save the MRU
	''' list, save form parameters, stop the license thread, then End. An MRU save failure is
	''' swallowed so the later steps still run.
	''' </summary>
	Private Sub WordHtmlChmGui_Closed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.FormClosed, mnuExit.Click
		Try
			Call btnStopThread_Click("", Nothing)
			Try
				Me.MruList.SaveMru(ConfigFile)
			Catch ex As Exception
			End Try
			Me.FormParameters(FormOptions.Save)
			permit.ThreadStop()
			permit = Nothing
			End
		Catch ex As Exception

		End Try

	End Sub

	''' <summary>
	''' Only the first dropped file is checked, and its extension must match exactly, so ".XML" is
	''' ignored here. The form is cleared before the new project loads.
	''' </summary>
	Private Sub OneClickHelp_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop, tpDeCompilation.DragDrop, tpCollection.DragDrop, tpDirs2Help.DragDrop, tpWord2Help.DragDrop, tcProgramms.DragDrop
		Try
			If e.Data.GetDataPresent(DataFormats.FileDrop) Then
				Dim files() As String = CType(e.Data.GetData(DataFormats.FileDrop), String())
				If System.IO.Path.GetExtension(files(0)) = ".1ch" OrElse System.IO.Path.GetExtension(files(0)) = ".xml" OrElse System.IO.Path.GetExtension(files(0)) = ".config" Then
					mnuClearForms_Click("", Nothing)
					MruList.AddNewFile(files(0))
					Call LoadParametersFromUserConfig(files(0))
				End If
			End If
		Catch ex As Exception
			ShowError(hT("ErrorIn") & MethodBase.GetCurrentMethod().Name & " " & hT("OneClickHelp_DragDrop") + vbCrLf + hT("ErrorsDetails") & ErrorDetails(ex), MessageType.Error, True, False, True)
		End Try

	End Sub

	''' <summary>
	''' The effect is set before the Try, so every drag over these controls shows as accepted. The
	''' window is brought forward only when files are being dragged.
	''' </summary>
	Private Sub OneClickHelp_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter, tpDeCompilation.DragEnter, tpCollection.DragEnter, tpDirs2Help.DragEnter, tpWord2Help.DragEnter, tcProgramms.DragEnter
		e.Effect = DragDropEffects.All
		Try
			If e.Data.GetDataPresent(DataFormats.FileDrop) Then
				e.Effect = DragDropEffects.All
				Me.Activate()
			End If
		Catch ex As Exception
			ShowError("Errors.OneClickHelp_DragEnter_1" + vbCrLf + "Error in OneClickHelp_DragEnter" + vbCrLf + "Error details :" + vbCrLf + ErrorDetails(ex), MessageType.Error, True, False, True)
		End Try
	End Sub
#End Region

End Class
