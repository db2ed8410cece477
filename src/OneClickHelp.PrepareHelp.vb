' Fills in the form's control captions, hover tooltips and F1 help settings from strings that hT
' returns for literal keys. PrepareHelp does all of it in one pass and touches only the form's own
' controls plus its HelpProvider and ToolTip components. Several controls are assigned twice, and
' the later assignment is the one that stays, so moving lines changes what the user sees. Any
' exception is turned into a new one whose message carries the original error only as text.
Imports EvlevikRetail.Common.Logger.FixIt
Imports EvlevikRetail.Common.HelpDesk
Imports EvlevikRetail.Common.TextInput
Imports EvlevikRetail.Common.EvlevikFiles
Imports System.Resources
Imports HelpSoft
Imports HelpSoft.HtmlHelp
Imports HelpSoft.HtmlHelp.CHM
Imports EvlevikRetail.Common
Imports EvlevikRetail.Common.NumberBases
Partial Public Class OneClickHelp
	Inherits System.Windows.Forms.Form


#Region "Prepare Help, tooltip для всех controls и Text для контролов "

	''' <summary>
	''' Prepare Help and Search
	''' </summary>
	Private Sub PrepareHelp()
		' A failure on any line skips everything after it, so the controls below that line keep
		' whatever text and tooltips they had before.
		Try
			' F1 on the form itself opens the contents page of the HelpProvider's help file, not a
			' keyword lookup.
			HelpProvider.SetHelpNavigator(Me, HelpNavigator.TableOfContents)
			mnuHelp.Text = hT("mnuHelp")
			mnuBuyNow.Text = hT("mnuBuyNow")
			' FlatStyle.System leaves drawing to the operating system, so these controls follow
			' the current visual theme.
			btnRun.FlatStyle = System.Windows.Forms.FlatStyle.System
			btnRun.Text = hT("btnRun")
			btnChm2Word.FlatStyle = System.Windows.Forms.FlatStyle.System
			' The run buttons on the different tabs all use the btnRun caption. Changing that
			' key's text relabels every one of them.
			btnChm2Word.Text = hT("btnRun")
			btnRunCollection.FlatStyle = System.Windows.Forms.FlatStyle.System
			btnRunCollection.Text = hT("btnRun")
			btnRunDecompillation.FlatStyle = System.Windows.Forms.FlatStyle.System
			btnRunDecompillation.Text = hT("btnRun")
			btnRunDir.FlatStyle = System.Windows.Forms.FlatStyle.System
			btnRunDir.Text = hT("btnRun")
			chkHxsCompilation.FlatStyle = System.Windows.Forms.FlatStyle.System
			chkOpenHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
			chkOpenWordFile.FlatStyle = System.Windows.Forms.FlatStyle.System
			'-----------
			HelpProvider.SetHelpKeyword(btnSelectRegexFile, hT("TTbtnSelectRegexFile"))
			HelpProvider.SetHelpNavigator(btnSelectRegexFile, HelpNavigator.KeywordIndex)
			ToolTip.SetToolTip(btnSelectRegexFile, hT("TTbtnSelectRegexFile"))

			HelpProvider.SetHelpNavigator(Me, HelpNavigator.TableOfContents)
			HelpProvider.SetHelpKeyword(btnCollectionProject, hT("TTbtnCollectionProject"))
			HelpProvider.SetHelpKeyword(btnEditAppConfig, hT("TTbtnEditAppConfig"))
			HelpProvider.SetHelpKeyword(btnLoadConfigFile, hT("TTbtnLoadConfigFile"))
			HelpProvider.SetHelpKeyword(btnOpenFolder, hT("TTbtnOpenFolder"))
			HelpProvider.SetHelpKeyword(btnRun, hT("TTbtnRun"))
			HelpProvider.SetHelpKeyword(btnChm2Word, hT("TTbtnRun"))
			HelpProvider.SetHelpKeyword(btnRunCollection, hT("TTbtnRun"))

			' The run buttons share one help keyword, so F1 on any of them opens the same index
			' entry.
			HelpProvider.SetHelpKeyword(btnRunDecompillation, hT("TTbtnRun"))
			HelpProvider.SetHelpKeyword(btnRunDir, hT("TTbtnRun"))
			HelpProvider.SetHelpKeyword(btnSaveAs, hT("TTbtnSaveAs"))
			HelpProvider.SetHelpKeyword(btnSaveParameters, hT("TTbtnSaveParameters"))
			HelpProvider.SetHelpKeyword(btnSelectChmFile, hT("TTbtnSelectChmFile"))
			HelpProvider.SetHelpKeyword(btnSelectChm, hT("TTbtnSelectChmFile"))
			HelpProvider.SetHelpKeyword(btnSelectNavigationImages1, hT("TTbtnSelectNavigationImages"))
			HelpProvider.SetHelpKeyword(btnStopThread, hT("TTbtnStopThread"))
			HelpProvider.SetHelpKeyword(lblRegexFile, hT("TTlblRegexFile"))
			HelpProvider.SetHelpKeyword(lblCssFile, hT("TTlblCssFile"))
			HelpProvider.SetHelpKeyword(lblFolderName, hT("TTlblFolderName"))
			HelpProvider.SetHelpKeyword(lblNavigationImages, hT("TTlblNavigationImages"))
			HelpProvider.SetHelpKeyword(tpCollection, hT("TTtpCollection"))
			HelpProvider.SetHelpKeyword(tpDirs2Help, hT("TTtpDirs2Help"))
			HelpProvider.SetHelpKeyword(tpChm2Word, hT("TTtpChm2Word"))
			' Keyword and navigator are separate per-control settings, so the order of these two
			' calls for a control does not matter. Both are needed for the keyword lookup to
			' happen.
			HelpProvider.SetHelpNavigator(tpChm2Word, HelpNavigator.KeywordIndex)
			HelpProvider.SetHelpNavigator(lblRegexFile, HelpNavigator.KeywordIndex)
			HelpProvider.SetHelpNavigator(btnCollectionProject, HelpNavigator.KeywordIndex)
			HelpProvider.SetHelpNavigator(btnEditAppConfig, HelpNavigator.KeywordIndex)
			HelpProvider.SetHelpNavigator(btnLoadConfigFile, HelpNavigator.KeywordIndex)
			HelpProvider.SetHelpNavigator(btnOpenFolder, HelpNavigator.KeywordIndex)
			HelpProvider.SetHelpNavigator(btnOpenFolderName, HelpNavigator.KeywordIndex)
			HelpProvider.SetHelpNavigator(btnOpenFolderName2, HelpNavigator.KeywordIndex)
			HelpProvider.SetHelpNavigator(btnRun, HelpNavigator.KeywordIndex)
			HelpProvider.SetHelpNavigator(btnRunCollection, HelpNavigator.KeywordIndex)
			HelpProvider.SetHelpNavigator(btnRunDecompillation, HelpNavigator.KeywordIndex)
			HelpProvider.SetHelpNavigator(btnRunDir, HelpNavigator.KeywordIndex)
			HelpProvider.SetHelpNavigator(btnChm2Word, HelpNavigator.KeywordIndex)
			HelpProvider.SetHelpNavigator(btnSaveAs, HelpNavigator.KeywordIndex)
			HelpProvider.SetHelpNavigator(btnSaveParameters, HelpNavigator.KeywordIndex)
			HelpProvider.SetHelpNavigator(btnSelectChmFile, HelpNavigator.KeywordIndex)
			HelpProvider.SetHelpNavigator(btnSelectChm, HelpNavigator.KeywordIndex)
			HelpProvider.SetHelpNavigator(btnSelectNavigationImages1, HelpNavigator.KeywordIndex)
			HelpProvider.SetHelpNavigator(btnStopThread, HelpNavigator.KeywordIndex)

			' For lblOpenWordFile, and for btnOpenFolderName and btnOpenFolderName2 above, this
			' method sets only the navigator and no keyword.
			HelpProvider.SetHelpNavigator(lblOpenWordFile, HelpNavigator.KeywordIndex)
			HelpProvider.SetHelpNavigator(lblCssFile, HelpNavigator.KeywordIndex)
			HelpProvider.SetHelpNavigator(lblFolderName, HelpNavigator.KeywordIndex)
			HelpProvider.SetHelpNavigator(lblNavigationImages, HelpNavigator.KeywordIndex)
			HelpProvider.SetHelpNavigator(tpCollection, HelpNavigator.KeywordIndex)
			HelpProvider.SetHelpKeyword(tpDeCompilation, hT("TTtpDeCompilation"))
			HelpProvider.SetHelpNavigator(tpDeCompilation, HelpNavigator.KeywordIndex)
			HelpProvider.SetHelpNavigator(tpDirs2Help, HelpNavigator.KeywordIndex)
			HelpProvider.SetHelpNavigator(tpWord2Help, HelpNavigator.KeywordIndex)
			HelpProvider.SetHelpKeyword(tpWord2Help, hT("TTtpWord2Help"))
			lblFilter.FlatStyle = System.Windows.Forms.FlatStyle.System

			lblRegexFile.FlatStyle = System.Windows.Forms.FlatStyle.System
			lblRegexFile.Text = hT("lblRegexFile")
			lblChmCaption.FlatStyle = System.Windows.Forms.FlatStyle.System
			lblChmCaption.Text = hT("lblChmCaption")
			lblChmFile.FlatStyle = System.Windows.Forms.FlatStyle.System
			lblChmFile.Text = hT("lblChmFile")
			lblChmHxs.FlatStyle = System.Windows.Forms.FlatStyle.System
			lblChmHxs.Text = hT("lblChmHxs")
			lblFilter.Text = hT("lblFilter")
			lblCompilationHxs.FlatStyle = System.Windows.Forms.FlatStyle.System
			lblCompilationHxs.Text = hT("lblCompilationHxs")
			lblCssFile.FlatStyle = System.Windows.Forms.FlatStyle.System
			lblCssFile.Text = hT("lblCssFile")
			lblFileFolder.FlatStyle = System.Windows.Forms.FlatStyle.System
			lblFileFolder.Text = hT("lblFileFolder")
			lblNavigationImages.FlatStyle = System.Windows.Forms.FlatStyle.System
			' lblNavigationImages is captioned twice. The assignment from its own key a few lines
			' below is the one that remains.
			lblNavigationImages.Text = hT("lblFilter")
			lblFolderName.FlatStyle = System.Windows.Forms.FlatStyle.System
			lblFolderName.Text = hT("lblFolderName")
			lblNavigationImages.FlatStyle = System.Windows.Forms.FlatStyle.System
			lblNavigationImages.Text = hT("lblNavigationImages")
			lblOpenHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
			lblOpenHelp.Text = hT("lblOpenHelp")
			lblProjectPath.FlatStyle = System.Windows.Forms.FlatStyle.System
			lblProjectPath.Text = hT("lblProjectPath")

			lblOpenWordFile.Text = hT("lblOpenWordFile")
			' SetToolTip replaces any earlier tip for the same control. Where a control appears
			' more than once in this list, its last call decides the hover text.
			ToolTip.SetToolTip(btnChm2Word, hT("TTbtnRun"))
			ToolTip.SetToolTip(btnCollectionProject, hT("TTbtnCollectionProject"))
			ToolTip.SetToolTip(btnEditAppConfig, hT("TTbtnEditAppConfig"))
			ToolTip.SetToolTip(btnLoadConfigFile, hT("TTbtnLoadConfigFile"))
			ToolTip.SetToolTip(btnLoadWordFile, hT("TTbtnLoadWordFile"))
			ToolTip.SetToolTip(btnMeOnTop, hT("TTbtnMeOnTop"))
			ToolTip.SetToolTip(btnOpenFolder, hT("TTbtnOpenFolder"))
			ToolTip.SetToolTip(btnOpenFolderName, hT("TTbtnOpenFolderName"))
			ToolTip.SetToolTip(btnOpenFolderName2, hT("TTbtnOpenFolderName"))
			ToolTip.SetToolTip(btnProjectPath, hT("TTbtnProjectPath"))
			ToolTip.SetToolTip(btnProjectPath1, hT("TTbtnProjectPath"))
			ToolTip.SetToolTip(btnSelectProject, hT("TTbtnProjectPath"))
			ToolTip.SetToolTip(btnRun, hT("TTbtnRun"))
			ToolTip.SetToolTip(btnRunCollection, hT("TTbtnRun"))
			ToolTip.SetToolTip(btnRunDecompillation, hT("TTbtnRun"))
			ToolTip.SetToolTip(btnRunDir, hT("TTbtnRun"))
			ToolTip.SetToolTip(btnSaveAs, hT("TTbtnSaveAs"))
			ToolTip.SetToolTip(btnSaveParameters, hT("TTbtnSaveParameters"))
			ToolTip.SetToolTip(btnSelectChmFile, hT("TTbtnSelectChmFile"))
			ToolTip.SetToolTip(btnSelectChm, hT("TTbtnSelectChmFile"))
			ToolTip.SetToolTip(btnSelectNavigationImages1, hT("TTbtnSelectNavigationImages"))
			ToolTip.SetToolTip(btnStopThread, hT("TTbtnStopThread"))
			ToolTip.SetToolTip(chkHxsCompilation, hT("TTchkHxsCompilation"))
			ToolTip.SetToolTip(chkOpenHelp, hT("TTchkOpenHelp"))
			ToolTip.SetToolTip(cmbHelpFormat, hT("TTcmbHelpFormat"))
			ToolTip.SetToolTip(chkOpenWordFile, hT("TTlblOpenWordFile"))
			ToolTip.SetToolTip(lblOpenWordFile, hT("TTlblOpenWordFile"))
			' This lblChmCaption tip is replaced a few lines below by the one from
			' TTlblChmCaption.
			ToolTip.SetToolTip(lblChmCaption, hT("TTlblOpenWordFile"))

			ToolTip.SetToolTip(lblRegexFile, hT("TTlblRegexFile"))
			' Tip is a property of the text box itself, separate from the ToolTip component. Here
			' it gets the same text as the regex-file label's tooltip.
			txtRegexFile.Tip = hT("TTlblRegexFile")
			ToolTip.SetToolTip(lblChmCaption, hT("TTlblChmCaption"))
			ToolTip.SetToolTip(lblChmFile, hT("TTlblChmFile"))
			ToolTip.SetToolTip(lblFilter, hT("TTlblFilter"))
			ToolTip.SetToolTip(lblChmHxs, hT("TTlblChmHxs"))
			ToolTip.SetToolTip(lblCompilationHxs, hT("TTlblCompilationHxs"))
			ToolTip.SetToolTip(lblCssFile, hT("TTlblCssFile"))
			ToolTip.SetToolTip(lblFileFolder, hT("TTlblFileFolder"))
			' As with its caption, this lblNavigationImages tip is overwritten two lines later by
			' TTlblNavigationImages.
			ToolTip.SetToolTip(lblNavigationImages, hT("TTlblFilter"))
			ToolTip.SetToolTip(lblFolderName, hT("TTlblFolderName"))
			ToolTip.SetToolTip(lblNavigationImages, hT("TTlblNavigationImages"))
			ToolTip.SetToolTip(lblOpenHelp, hT("TTlblOpenHelp"))
			ToolTip.SetToolTip(lblProjectPath, hT("TTlblProjectPath"))
			ToolTip.SetToolTip(tpCollection, hT("TTtpCollection"))
			ToolTip.SetToolTip(tpDeCompilation, hT("TTtpDeCompilation"))
			ToolTip.SetToolTip(tpDirs2Help, hT("TTtpDirs2Help"))
			ToolTip.SetToolTip(tpChm2Word, hT("TTtpChm2Word"))
			ToolTip.SetToolTip(tpWord2Help, hT("TTtpWord2Help"))
			ToolTip.SetToolTip(txtChmCaption, hT("TTtxtChmCaption"))
			ToolTip.SetToolTip(txtFileFolder, hT("TTtxtFileFolder"))
			ToolTip.SetToolTip(txtFilter, hT("TTtxtFilter"))
			ToolTip.SetToolTip(txtFolderName, hT("TTtxtFolderName"))
			ToolTip.SetToolTip(txtNavigationImages, hT("TTtxtNavigationImages"))
			' txtFileFolder's ToolTip ends with the TTtxtFileFolder1 text. Its Tip is set to that
			' same key next, but the later assignment to Tip switches it to TTtxtFileFolder, so
			' the two end up showing different strings.
			ToolTip.SetToolTip(txtFileFolder, hT("TTtxtFileFolder1"))
			txtFileFolder.Tip = hT("TTtxtFileFolder1")
			' Tab page captions come after their tooltips and help keywords. Tab pages use their
			' own key without the TT prefix, unlike the tooltip keys.
			tpCollection.Text = hT("tpCollection")
			tpDeCompilation.Text = hT("tpDeCompilation")
			tpDirs2Help.Text = hT("tpDirs2Help")
			tpChm2Word.Text = hT("tpChm2Word")
			tpWord2Help.Text = hT("tpWord2Help")
			txtChmCaption.Tip = hT("TTtxtChmCaption")
			txtFileFolder.Tip = hT("TTtxtFileFolder")
			txtFilter.Tip = hT("TTtxtFilter")
			txtFolderName.Tip = hT("TTtxtFolderName")
			txtNavigationImages.Tip = hT("TTtxtNavigationImages")
			txtProjectPath.Tip = hT("TTtxtProjectPath")
			' The CSS combo box gets a caption-free treatment: a tooltip plus an F1 keyword
			' lookup. Its select button below gets only a tooltip.
			ToolTip.SetToolTip(cmbCssFile, hT("TTcmbCssFile"))
			HelpProvider.SetHelpKeyword(cmbCssFile, hT("TTcmbCssFile"))
			HelpProvider.SetHelpNavigator(cmbCssFile, HelpNavigator.KeywordIndex)
			ToolTip.SetToolTip(btnSelectCssFile, hT("TTbtnSelectCssFile"))

			' Menu item captions use the item's own name as the key, so renaming a menu item in
			' the designer leaves this key unchanged.
			mnuHelpChm.Text = hT("mnuHelpChm")
			mnuIndexHelp.Text = hT("mnuIndexHelp")
			mnuSearchHelp.Text = hT("mnuSearchHelp")
			mnuCollectionMaster.Text = hT("mnuCollectionMaster")
			mnuAbout.Text = hT("mnuAbout")
			mnuLicenseRegistry.Text = hT("mnuLicenseRegistry")
			mnuClearForms.Text = hT("mnuClearForms")
			mnuEditConfigFile.Text = hT("mnuEditConfigFile")
			mnuEdit.Text = hT("mnuEdit")
			mnuExit.Text = hT("mnuExit")
			mnuEditAppConfig.Text = hT("mnuEditAppConfig")
			' This replaces the earlier TTbtnEditAppConfig tooltip on the button with the
			' edit-app-config menu caption, so the button and the menu item show the same words.
			ToolTip.SetToolTip(btnEditAppConfig, hT("mnuEditAppConfig"))
			mnuOpenLogFolder.Text = hT("mnuOpenLogFolder")
			mnuFileRecent.Text = hT("mnuFileRecent")
			mnuSaveAs.Text = hT("mnuSaveAs")
			mnuSaveParameters.Text = hT("mnuSaveParameters")
			mnuLoadConfigFile.Text = hT("mnuLoadConfigFile")
			mnuFile.Text = hT("mnuFile")


		Catch ex As Exception
			' The new exception sets no InnerException. The original type, message and stack
			' survive only as the text from ErrorDetails, after the keyed message and a fixed
			' English description.
			Throw New Exception(hTer("PrepareHelp_1") & vbNewLine & "Error in WordHtmlChmGui.PrepareHelp (Help preparation, tooltip и Text for all controls)" & vbNewLine & "error details: " & vbNewLine & vbNewLine & Logger.FixIt.ErrorDetails(ex))
		End Try
	End Sub

#End Region

End Class
