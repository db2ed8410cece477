Partial Public Class OneClickHelp
    Inherits System.Windows.Forms.Form


#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OneClickHelp))
        Me.mnuEdit = New System.Windows.Forms.MenuItem
        Me.mnuEditAppConfig = New System.Windows.Forms.MenuItem
        Me.mnuEditConfigFile = New System.Windows.Forms.MenuItem
        Me.mnuClearForms = New System.Windows.Forms.MenuItem
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.mnuExit = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.mnuHelpChm = New System.Windows.Forms.MenuItem
        Me.mnuHelp = New System.Windows.Forms.MenuItem
        Me.mnuIndexHelp = New System.Windows.Forms.MenuItem
        Me.mnuSearchHelp = New System.Windows.Forms.MenuItem
        Me.mnuCollectionMaster = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.mnuAbout = New System.Windows.Forms.MenuItem
        Me.mnuLicenseRegistry = New System.Windows.Forms.MenuItem
        Me.mnuBuyNow = New System.Windows.Forms.MenuItem
        Me.mnuOpenLogFolder = New System.Windows.Forms.MenuItem
        Me.mnuSep1 = New System.Windows.Forms.MenuItem
        Me.mnuFileRecent = New System.Windows.Forms.MenuItem
        Me.pbBuild = New System.Windows.Forms.PictureBox
        Me.mnuSaveAs = New System.Windows.Forms.MenuItem
        Me.mnuFile = New System.Windows.Forms.MenuItem
        Me.mnuLoadConfigFile = New System.Windows.Forms.MenuItem
        Me.mnuSaveParameters = New System.Windows.Forms.MenuItem
        Me.sbTasks = New System.Windows.Forms.StatusBar
        Me.sbMessages = New System.Windows.Forms.StatusBarPanel
        Me.sbTime = New System.Windows.Forms.StatusBarPanel
        Me.sbFiles = New System.Windows.Forms.StatusBarPanel
        Me.sbFolders = New System.Windows.Forms.StatusBarPanel
        Me.sbProgress = New System.Windows.Forms.StatusBarPanel
        Me.CollectionMaster = New System.Windows.Forms.HelpProvider
        Me.btnRun = New System.Windows.Forms.Button
        Me.cmbCssFile = New System.Windows.Forms.ComboBox
        Me.MainMenu = New System.Windows.Forms.MainMenu(Me.components)
        Me.pnlToolBat = New System.Windows.Forms.Panel
        Me.btnMeOnTop = New Evritec.Forms.Controls.HoverGradientButton
        Me.btnStopThread = New Evritec.Forms.Controls.HoverGradientButton
        Me.btnEditAppConfig = New Evritec.Forms.Controls.HoverGradientButton
        Me.btnSaveAs = New Evritec.Forms.Controls.HoverGradientButton
        Me.btnLoadConfigFile = New Evritec.Forms.Controls.HoverGradientButton
        Me.btnSaveParameters = New Evritec.Forms.Controls.HoverGradientButton
        Me.HelpProvider = New System.Windows.Forms.HelpProvider
        Me.tpCollection = New System.Windows.Forms.TabPage
        Me.btnCollectionProject = New Evritec.Forms.Controls.HoverGradientButton
        Me.btnRunCollection = New System.Windows.Forms.Button
        Me.tpWord2Help = New System.Windows.Forms.TabPage
        Me.btnSelectCssFile = New Evritec.Forms.Controls.HoverGradientButton
        Me.btnProjectPath = New Evritec.Forms.Controls.HoverGradientButton
        Me.btnOpenFolderName = New Evritec.Forms.Controls.HoverGradientButton
        Me.btnLoadWordFile = New Evritec.Forms.Controls.HoverGradientButton
        Me.lblCssFile = New System.Windows.Forms.Label
        Me.lblFolderName = New System.Windows.Forms.Label
        Me.lblChmHxs = New System.Windows.Forms.Label
        Me.cmbHelpFormat = New System.Windows.Forms.ComboBox
        Me.lblProjectPath = New System.Windows.Forms.Label
        Me.lblChmCaption = New System.Windows.Forms.Label
        Me.lblFileFolder = New System.Windows.Forms.Label
        Me.lblOpenHelp = New System.Windows.Forms.Label
        Me.chkOpenHelp = New System.Windows.Forms.CheckBox
        Me.tcProgramms = New System.Windows.Forms.TabControl
        Me.tpChm2Word = New System.Windows.Forms.TabPage
        Me.chkOpenWordFile = New System.Windows.Forms.CheckBox
        Me.lblOpenWordFile = New System.Windows.Forms.Label
        Me.lblRegexFile = New System.Windows.Forms.Label
        Me.btnSelectRegexFile = New Evritec.Forms.Controls.HoverGradientButton
        Me.btnSelectProject = New Evritec.Forms.Controls.HoverGradientButton
        Me.btnSelectChm = New Evritec.Forms.Controls.HoverGradientButton
        Me.btnChm2Word = New System.Windows.Forms.Button
        Me.tpDirs2Help = New System.Windows.Forms.TabPage
        Me.lblFilter = New System.Windows.Forms.Label
        Me.lblNavigationImages = New System.Windows.Forms.Label
        Me.btnSelectNavigationImages1 = New Evritec.Forms.Controls.HoverGradientButton
        Me.btnOpenFolderName2 = New Evritec.Forms.Controls.HoverGradientButton
        Me.btnOpenFolder = New Evritec.Forms.Controls.HoverGradientButton
        Me.btnRunDir = New System.Windows.Forms.Button
        Me.tpDeCompilation = New System.Windows.Forms.TabPage
        Me.btnProjectPath1 = New Evritec.Forms.Controls.HoverGradientButton
        Me.btnSelectChmFile = New Evritec.Forms.Controls.HoverGradientButton
        Me.btnRunDecompillation = New System.Windows.Forms.Button
        Me.lblChmFile = New System.Windows.Forms.Label
        Me.lblCompilationHxs = New System.Windows.Forms.Label
        Me.chkHxsCompilation = New System.Windows.Forms.CheckBox
        Me.btnDemo = New Evritec.Forms.Controls.HoverGradientButton
        Me.txtChmCaption = New TextBoxDragDrop.TextBoxDragDropControl
        Me.txtFileFolder = New TextBoxDragDrop.TextBoxDragDropControl
        Me.txtFolderName = New TextBoxDragDrop.TextBoxDragDropControl
        Me.txtProjectPath = New TextBoxDragDrop.TextBoxDragDropControl
        Me.txtRegexFile = New TextBoxDragDrop.TextBoxDragDropControl
        Me.txtFilter = New TextBoxDragDrop.TextBoxDragDropControl
        Me.txtNavigationImages = New TextBoxDragDrop.TextBoxDragDropControl
        CType(Me.pbBuild, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbMessages, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbFiles, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbFolders, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbProgress, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlToolBat.SuspendLayout()
        Me.tpCollection.SuspendLayout()
        Me.tpWord2Help.SuspendLayout()
        Me.tcProgramms.SuspendLayout()
        Me.tpChm2Word.SuspendLayout()
        Me.tpDirs2Help.SuspendLayout()
        Me.tpDeCompilation.SuspendLayout()
        Me.SuspendLayout()
        '
        'mnuEdit
        '
        Me.mnuEdit.Index = 1
        Me.mnuEdit.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuEditAppConfig, Me.mnuEditConfigFile, Me.mnuClearForms})
        Me.mnuEdit.Text = "mnuEdit"
        '
        'mnuEditAppConfig
        '
        Me.mnuEditAppConfig.Index = 0
        Me.mnuEditAppConfig.Text = "mnuEditAppConfig"
        '
        'mnuEditConfigFile
        '
        Me.mnuEditConfigFile.Index = 1
        Me.mnuEditConfigFile.Text = "mnuEditConfigFile"
        '
        'mnuClearForms
        '
        Me.mnuClearForms.Index = 2
        Me.mnuClearForms.Text = "mnuClearForms"
        '
        'mnuExit
        '
        Me.mnuExit.Index = 7
        Me.mnuExit.Text = "mnuExit"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 6
        Me.MenuItem3.Text = "-"
        '
        'mnuHelpChm
        '
        Me.mnuHelpChm.Index = 0
        Me.mnuHelpChm.Text = "mnuHelpChm"
        '
        'mnuHelp
        '
        Me.mnuHelp.Index = 2
        Me.mnuHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHelpChm, Me.mnuIndexHelp, Me.mnuSearchHelp, Me.mnuCollectionMaster, Me.MenuItem2, Me.mnuAbout, Me.mnuLicenseRegistry, Me.mnuBuyNow})
        Me.mnuHelp.Text = "mnuHelp"
        '
        'mnuIndexHelp
        '
        Me.mnuIndexHelp.Index = 1
        Me.mnuIndexHelp.Text = "mnuIndexHelp"
        '
        'mnuSearchHelp
        '
        Me.mnuSearchHelp.Index = 2
        Me.mnuSearchHelp.Text = "mnuSearchHelp"
        '
        'mnuCollectionMaster
        '
        Me.mnuCollectionMaster.Index = 3
        Me.mnuCollectionMaster.Text = "mnuCollectionMaster"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 4
        Me.MenuItem2.Text = "-"
        '
        'mnuAbout
        '
        Me.mnuAbout.Index = 5
        Me.mnuAbout.Text = "mnuAbout"
        '
        'mnuLicenseRegistry
        '
        Me.mnuLicenseRegistry.Index = 6
        Me.mnuLicenseRegistry.Text = "mnuLicenseRegistry"
        '
        'mnuBuyNow
        '
        Me.mnuBuyNow.Index = 7
        Me.mnuBuyNow.Text = "mnuBuyNow"
        '
        'mnuOpenLogFolder
        '
        Me.mnuOpenLogFolder.Index = 5
        Me.mnuOpenLogFolder.Text = "mnuOpenLogFolder"
        '
        'mnuSep1
        '
        Me.mnuSep1.Index = 4
        Me.mnuSep1.Text = "-"
        '
        'mnuFileRecent
        '
        Me.mnuFileRecent.Index = 3
        Me.mnuFileRecent.Text = "mnuFileRecent"
        '
        'pbBuild
        '
        Me.pbBuild.Image = CType(resources.GetObject("pbBuild.Image"), System.Drawing.Image)
        Me.pbBuild.Location = New System.Drawing.Point(466, 268)
        Me.pbBuild.Margin = New System.Windows.Forms.Padding(2)
        Me.pbBuild.Name = "pbBuild"
        Me.pbBuild.Size = New System.Drawing.Size(14, 14)
        Me.pbBuild.TabIndex = 37
        Me.pbBuild.TabStop = False
        '
        'mnuSaveAs
        '
        Me.mnuSaveAs.Index = 2
        Me.mnuSaveAs.Text = "mnuSaveAs"
        '
        'mnuFile
        '
        Me.mnuFile.Index = 0
        Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuLoadConfigFile, Me.mnuSaveParameters, Me.mnuSaveAs, Me.mnuFileRecent, Me.mnuSep1, Me.mnuOpenLogFolder, Me.MenuItem3, Me.mnuExit})
        Me.mnuFile.Text = "mnuFile"
        '
        'mnuLoadConfigFile
        '
        Me.mnuLoadConfigFile.Index = 0
        Me.mnuLoadConfigFile.Text = "mnuLoadConfigFile"
        '
        'mnuSaveParameters
        '
        Me.mnuSaveParameters.Index = 1
        Me.mnuSaveParameters.Text = "mnuSaveParameters"
        '
        'sbTasks
        '
        Me.sbTasks.AllowDrop = True
        Me.sbTasks.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sbTasks.Dock = System.Windows.Forms.DockStyle.None
        Me.sbTasks.Location = New System.Drawing.Point(4, 274)
        Me.sbTasks.Margin = New System.Windows.Forms.Padding(2)
        Me.sbTasks.Name = "sbTasks"
        Me.sbTasks.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.sbMessages, Me.sbTime, Me.sbFiles, Me.sbFolders, Me.sbProgress})
        Me.sbTasks.ShowPanels = True
        Me.sbTasks.Size = New System.Drawing.Size(615, 22)
        Me.sbTasks.TabIndex = 38
        '
        'sbMessages
        '
        Me.sbMessages.Name = "sbMessages"
        Me.sbMessages.Width = 268
        '
        'sbTime
        '
        Me.sbTime.Name = "sbTime"
        Me.sbTime.Width = 70
        '
        'sbFiles
        '
        Me.sbFiles.Name = "sbFiles"
        '
        'sbFolders
        '
        Me.sbFolders.Name = "sbFolders"
        '
        'sbProgress
        '
        Me.sbProgress.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.sbProgress.MinWidth = 52
        Me.sbProgress.Name = "sbProgress"
        Me.sbProgress.Width = 60
        '
        'CollectionMaster
        '
        Me.CollectionMaster.HelpNamespace = ""
        '
        'btnRun
        '
        Me.btnRun.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRun.Location = New System.Drawing.Point(529, 162)
        Me.btnRun.Margin = New System.Windows.Forms.Padding(2)
        Me.btnRun.Name = "btnRun"
        Me.HelpProvider.SetShowHelp(Me.btnRun, True)
        Me.CollectionMaster.SetShowHelp(Me.btnRun, True)
        Me.btnRun.Size = New System.Drawing.Size(80, 22)
        Me.btnRun.TabIndex = 11
        Me.btnRun.Text = "btnRun"
        '
        'cmbCssFile
        '
        Me.cmbCssFile.AllowDrop = True
        Me.cmbCssFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbCssFile.BackColor = System.Drawing.SystemColors.Window
        Me.cmbCssFile.Location = New System.Drawing.Point(120, 130)
        Me.cmbCssFile.Margin = New System.Windows.Forms.Padding(2)
        Me.cmbCssFile.Name = "cmbCssFile"
        Me.HelpProvider.SetShowHelp(Me.cmbCssFile, True)
        Me.CollectionMaster.SetShowHelp(Me.cmbCssFile, True)
        Me.cmbCssFile.Size = New System.Drawing.Size(449, 21)
        Me.cmbCssFile.TabIndex = 28
        '
        'MainMenu
        '
        Me.MainMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile, Me.mnuEdit, Me.mnuHelp})
        '
        'pnlToolBat
        '
        Me.pnlToolBat.Controls.Add(Me.btnMeOnTop)
        Me.pnlToolBat.Controls.Add(Me.btnStopThread)
        Me.pnlToolBat.Controls.Add(Me.btnEditAppConfig)
        Me.pnlToolBat.Controls.Add(Me.btnSaveAs)
        Me.pnlToolBat.Controls.Add(Me.btnLoadConfigFile)
        Me.pnlToolBat.Controls.Add(Me.btnSaveParameters)
        Me.pnlToolBat.Location = New System.Drawing.Point(-4, 3)
        Me.pnlToolBat.Margin = New System.Windows.Forms.Padding(2)
        Me.pnlToolBat.Name = "pnlToolBat"
        Me.pnlToolBat.Size = New System.Drawing.Size(504, 42)
        Me.pnlToolBat.TabIndex = 34
        '
        'btnMeOnTop
        '
        Me.btnMeOnTop.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMeOnTop.BackColor1 = System.Drawing.SystemColors.Control
        Me.btnMeOnTop.BackColor2 = System.Drawing.SystemColors.Control
        Me.btnMeOnTop.BorderHover = True
        Me.btnMeOnTop.BorderHoverColor = System.Drawing.SystemColors.ControlText
        Me.btnMeOnTop.ButtonType = Evritec.Forms.Controls.HoverGradientButton.HoverButtonType.ToggleButtonOff
        Me.btnMeOnTop.ClickColor1 = System.Drawing.SystemColors.InactiveCaption
        Me.btnMeOnTop.ClickColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnMeOnTop.HoverColor1 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnMeOnTop.HoverColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnMeOnTop.HoverForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnMeOnTop.Image = CType(resources.GetObject("btnMeOnTop.Image"), System.Drawing.Image)
        Me.btnMeOnTop.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnMeOnTop.Location = New System.Drawing.Point(228, 3)
        Me.btnMeOnTop.Margin = New System.Windows.Forms.Padding(2)
        Me.btnMeOnTop.Name = "btnMeOnTop"
        Me.btnMeOnTop.Size = New System.Drawing.Size(38, 38)
        Me.btnMeOnTop.TabIndex = 43
        '
        'btnStopThread
        '
        Me.btnStopThread.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStopThread.BackColor1 = System.Drawing.SystemColors.Control
        Me.btnStopThread.BackColor2 = System.Drawing.SystemColors.Control
        Me.btnStopThread.BorderHover = True
        Me.btnStopThread.BorderHoverColor = System.Drawing.SystemColors.ControlText
        Me.btnStopThread.ClickColor1 = System.Drawing.SystemColors.InactiveCaption
        Me.btnStopThread.ClickColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnStopThread.Font = New System.Drawing.Font("Microsoft Sans Serif", 1.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnStopThread.HoverColor1 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnStopThread.HoverColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnStopThread.HoverForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnStopThread.Image = CType(resources.GetObject("btnStopThread.Image"), System.Drawing.Image)
        Me.btnStopThread.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnStopThread.Location = New System.Drawing.Point(184, 3)
        Me.btnStopThread.Margin = New System.Windows.Forms.Padding(2)
        Me.btnStopThread.Name = "btnStopThread"
        Me.btnStopThread.Size = New System.Drawing.Size(38, 38)
        Me.btnStopThread.TabIndex = 42
        '
        'btnEditAppConfig
        '
        Me.btnEditAppConfig.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEditAppConfig.BackColor1 = System.Drawing.SystemColors.Control
        Me.btnEditAppConfig.BackColor2 = System.Drawing.SystemColors.Control
        Me.btnEditAppConfig.BorderHover = True
        Me.btnEditAppConfig.BorderHoverColor = System.Drawing.SystemColors.ControlText
        Me.btnEditAppConfig.ClickColor1 = System.Drawing.SystemColors.InactiveCaption
        Me.btnEditAppConfig.ClickColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnEditAppConfig.HoverColor1 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnEditAppConfig.HoverColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnEditAppConfig.HoverForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnEditAppConfig.Image = CType(resources.GetObject("btnEditAppConfig.Image"), System.Drawing.Image)
        Me.btnEditAppConfig.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnEditAppConfig.Location = New System.Drawing.Point(140, 3)
        Me.btnEditAppConfig.Margin = New System.Windows.Forms.Padding(2)
        Me.btnEditAppConfig.Name = "btnEditAppConfig"
        Me.btnEditAppConfig.Size = New System.Drawing.Size(38, 38)
        Me.btnEditAppConfig.TabIndex = 41
        '
        'btnSaveAs
        '
        Me.btnSaveAs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSaveAs.BackColor1 = System.Drawing.SystemColors.Control
        Me.btnSaveAs.BackColor2 = System.Drawing.SystemColors.Control
        Me.btnSaveAs.BorderHover = True
        Me.btnSaveAs.BorderHoverColor = System.Drawing.SystemColors.ControlText
        Me.btnSaveAs.ClickColor1 = System.Drawing.SystemColors.InactiveCaption
        Me.btnSaveAs.ClickColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnSaveAs.HoverColor1 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnSaveAs.HoverColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnSaveAs.HoverForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnSaveAs.Image = CType(resources.GetObject("btnSaveAs.Image"), System.Drawing.Image)
        Me.btnSaveAs.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnSaveAs.Location = New System.Drawing.Point(96, 4)
        Me.btnSaveAs.Margin = New System.Windows.Forms.Padding(2)
        Me.btnSaveAs.Name = "btnSaveAs"
        Me.btnSaveAs.Size = New System.Drawing.Size(38, 38)
        Me.btnSaveAs.TabIndex = 40
        '
        'btnLoadConfigFile
        '
        Me.btnLoadConfigFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLoadConfigFile.BackColor1 = System.Drawing.SystemColors.Control
        Me.btnLoadConfigFile.BackColor2 = System.Drawing.SystemColors.Control
        Me.btnLoadConfigFile.BorderHover = True
        Me.btnLoadConfigFile.BorderHoverColor = System.Drawing.SystemColors.ControlText
        Me.btnLoadConfigFile.ClickColor1 = System.Drawing.SystemColors.InactiveCaption
        Me.btnLoadConfigFile.ClickColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnLoadConfigFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 1.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnLoadConfigFile.HoverColor1 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnLoadConfigFile.HoverColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnLoadConfigFile.HoverForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnLoadConfigFile.Image = CType(resources.GetObject("btnLoadConfigFile.Image"), System.Drawing.Image)
        Me.btnLoadConfigFile.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnLoadConfigFile.Location = New System.Drawing.Point(8, 3)
        Me.btnLoadConfigFile.Margin = New System.Windows.Forms.Padding(2)
        Me.btnLoadConfigFile.Name = "btnLoadConfigFile"
        Me.btnLoadConfigFile.Size = New System.Drawing.Size(38, 38)
        Me.btnLoadConfigFile.TabIndex = 39
        '
        'btnSaveParameters
        '
        Me.btnSaveParameters.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSaveParameters.BackColor1 = System.Drawing.SystemColors.Control
        Me.btnSaveParameters.BackColor2 = System.Drawing.SystemColors.Control
        Me.btnSaveParameters.BorderHover = True
        Me.btnSaveParameters.BorderHoverColor = System.Drawing.SystemColors.ControlText
        Me.btnSaveParameters.ClickColor1 = System.Drawing.SystemColors.InactiveCaption
        Me.btnSaveParameters.ClickColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnSaveParameters.HoverColor1 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnSaveParameters.HoverColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnSaveParameters.HoverForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnSaveParameters.Image = CType(resources.GetObject("btnSaveParameters.Image"), System.Drawing.Image)
        Me.btnSaveParameters.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnSaveParameters.Location = New System.Drawing.Point(52, 3)
        Me.btnSaveParameters.Margin = New System.Windows.Forms.Padding(2)
        Me.btnSaveParameters.Name = "btnSaveParameters"
        Me.btnSaveParameters.Size = New System.Drawing.Size(38, 38)
        Me.btnSaveParameters.TabIndex = 38
        '
        'HelpProvider
        '
        Me.HelpProvider.HelpNamespace = ""
        '
        'tpCollection
        '
        Me.tpCollection.BackColor = System.Drawing.Color.Transparent
        Me.tpCollection.Controls.Add(Me.btnCollectionProject)
        Me.tpCollection.Controls.Add(Me.btnRunCollection)
        Me.HelpProvider.SetHelpKeyword(Me.tpCollection, "")
        Me.HelpProvider.SetHelpNavigator(Me.tpCollection, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.tpCollection.Location = New System.Drawing.Point(4, 22)
        Me.tpCollection.Margin = New System.Windows.Forms.Padding(2)
        Me.tpCollection.Name = "tpCollection"
        Me.HelpProvider.SetShowHelp(Me.tpCollection, True)
        Me.tpCollection.Size = New System.Drawing.Size(615, 192)
        Me.tpCollection.TabIndex = 6
        Me.tpCollection.Text = "tpCollection"
        Me.tpCollection.UseVisualStyleBackColor = True
        '
        'btnCollectionProject
        '
        Me.btnCollectionProject.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCollectionProject.BackColor1 = System.Drawing.SystemColors.Control
        Me.btnCollectionProject.BackColor2 = System.Drawing.SystemColors.Control
        Me.btnCollectionProject.BorderNormal = True
        Me.btnCollectionProject.ClickColor1 = System.Drawing.SystemColors.InactiveCaption
        Me.btnCollectionProject.ClickColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnCollectionProject.HoverColor1 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnCollectionProject.HoverColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnCollectionProject.HoverForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnCollectionProject.Image = CType(resources.GetObject("btnCollectionProject.Image"), System.Drawing.Image)
        Me.btnCollectionProject.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnCollectionProject.Location = New System.Drawing.Point(566, 8)
        Me.btnCollectionProject.Margin = New System.Windows.Forms.Padding(2)
        Me.btnCollectionProject.Name = "btnCollectionProject"
        Me.btnCollectionProject.Size = New System.Drawing.Size(24, 20)
        Me.btnCollectionProject.TabIndex = 37
        '
        'btnRunCollection
        '
        Me.btnRunCollection.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRunCollection.Location = New System.Drawing.Point(512, 162)
        Me.btnRunCollection.Margin = New System.Windows.Forms.Padding(2)
        Me.btnRunCollection.Name = "btnRunCollection"
        Me.btnRunCollection.Size = New System.Drawing.Size(80, 22)
        Me.btnRunCollection.TabIndex = 35
        Me.btnRunCollection.Text = "btnRun"
        '
        'tpWord2Help
        '
        Me.tpWord2Help.AllowDrop = True
        Me.tpWord2Help.BackColor = System.Drawing.SystemColors.Control
        Me.tpWord2Help.Controls.Add(Me.txtChmCaption)
        Me.tpWord2Help.Controls.Add(Me.txtFileFolder)
        Me.tpWord2Help.Controls.Add(Me.txtFolderName)
        Me.tpWord2Help.Controls.Add(Me.txtProjectPath)
        Me.tpWord2Help.Controls.Add(Me.btnSelectCssFile)
        Me.tpWord2Help.Controls.Add(Me.btnProjectPath)
        Me.tpWord2Help.Controls.Add(Me.btnOpenFolderName)
        Me.tpWord2Help.Controls.Add(Me.btnLoadWordFile)
        Me.tpWord2Help.Controls.Add(Me.lblCssFile)
        Me.tpWord2Help.Controls.Add(Me.cmbCssFile)
        Me.tpWord2Help.Controls.Add(Me.lblFolderName)
        Me.tpWord2Help.Controls.Add(Me.btnRun)
        Me.tpWord2Help.Controls.Add(Me.lblChmHxs)
        Me.tpWord2Help.Controls.Add(Me.cmbHelpFormat)
        Me.tpWord2Help.Controls.Add(Me.lblProjectPath)
        Me.tpWord2Help.Controls.Add(Me.lblChmCaption)
        Me.tpWord2Help.Controls.Add(Me.lblFileFolder)
        Me.tpWord2Help.Controls.Add(Me.lblOpenHelp)
        Me.tpWord2Help.Controls.Add(Me.chkOpenHelp)
        Me.tpWord2Help.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider.SetHelpKeyword(Me.tpWord2Help, "")
        Me.tpWord2Help.Location = New System.Drawing.Point(4, 22)
        Me.tpWord2Help.Margin = New System.Windows.Forms.Padding(2)
        Me.tpWord2Help.Name = "tpWord2Help"
        Me.HelpProvider.SetShowHelp(Me.tpWord2Help, True)
        Me.tpWord2Help.Size = New System.Drawing.Size(615, 192)
        Me.tpWord2Help.TabIndex = 0
        Me.tpWord2Help.Text = "tpWord2Help"
        '
        'btnSelectCssFile
        '
        Me.btnSelectCssFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelectCssFile.BackColor1 = System.Drawing.SystemColors.Control
        Me.btnSelectCssFile.BackColor2 = System.Drawing.SystemColors.Control
        Me.btnSelectCssFile.BorderNormal = True
        Me.btnSelectCssFile.ClickColor1 = System.Drawing.SystemColors.InactiveCaption
        Me.btnSelectCssFile.ClickColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnSelectCssFile.HoverColor1 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnSelectCssFile.HoverColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnSelectCssFile.HoverForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnSelectCssFile.Image = CType(resources.GetObject("btnSelectCssFile.Image"), System.Drawing.Image)
        Me.btnSelectCssFile.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnSelectCssFile.Location = New System.Drawing.Point(583, 132)
        Me.btnSelectCssFile.Margin = New System.Windows.Forms.Padding(2)
        Me.btnSelectCssFile.Name = "btnSelectCssFile"
        Me.btnSelectCssFile.Size = New System.Drawing.Size(24, 20)
        Me.btnSelectCssFile.TabIndex = 38
        '
        'btnProjectPath
        '
        Me.btnProjectPath.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnProjectPath.BackColor1 = System.Drawing.SystemColors.Control
        Me.btnProjectPath.BackColor2 = System.Drawing.SystemColors.Control
        Me.btnProjectPath.BorderNormal = True
        Me.btnProjectPath.ClickColor1 = System.Drawing.SystemColors.InactiveCaption
        Me.btnProjectPath.ClickColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnProjectPath.HoverColor1 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnProjectPath.HoverColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnProjectPath.HoverForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnProjectPath.Image = CType(resources.GetObject("btnProjectPath.Image"), System.Drawing.Image)
        Me.btnProjectPath.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnProjectPath.Location = New System.Drawing.Point(583, 72)
        Me.btnProjectPath.Margin = New System.Windows.Forms.Padding(2)
        Me.btnProjectPath.Name = "btnProjectPath"
        Me.btnProjectPath.Size = New System.Drawing.Size(24, 20)
        Me.btnProjectPath.TabIndex = 35
        '
        'btnOpenFolderName
        '
        Me.btnOpenFolderName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOpenFolderName.BackColor1 = System.Drawing.SystemColors.Control
        Me.btnOpenFolderName.BackColor2 = System.Drawing.SystemColors.Control
        Me.btnOpenFolderName.BorderNormal = True
        Me.btnOpenFolderName.ClickColor1 = System.Drawing.SystemColors.InactiveCaption
        Me.btnOpenFolderName.ClickColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnOpenFolderName.HoverColor1 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnOpenFolderName.HoverColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnOpenFolderName.HoverForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnOpenFolderName.Image = CType(resources.GetObject("btnOpenFolderName.Image"), System.Drawing.Image)
        Me.btnOpenFolderName.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnOpenFolderName.Location = New System.Drawing.Point(583, 104)
        Me.btnOpenFolderName.Margin = New System.Windows.Forms.Padding(2)
        Me.btnOpenFolderName.Name = "btnOpenFolderName"
        Me.btnOpenFolderName.Size = New System.Drawing.Size(24, 20)
        Me.btnOpenFolderName.TabIndex = 37
        '
        'btnLoadWordFile
        '
        Me.btnLoadWordFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLoadWordFile.BackColor1 = System.Drawing.SystemColors.Control
        Me.btnLoadWordFile.BackColor2 = System.Drawing.SystemColors.Control
        Me.btnLoadWordFile.BorderNormal = True
        Me.btnLoadWordFile.ClickColor1 = System.Drawing.SystemColors.InactiveCaption
        Me.btnLoadWordFile.ClickColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnLoadWordFile.HoverColor1 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnLoadWordFile.HoverColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnLoadWordFile.HoverForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnLoadWordFile.Image = CType(resources.GetObject("btnLoadWordFile.Image"), System.Drawing.Image)
        Me.btnLoadWordFile.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnLoadWordFile.Location = New System.Drawing.Point(583, 8)
        Me.btnLoadWordFile.Margin = New System.Windows.Forms.Padding(2)
        Me.btnLoadWordFile.Name = "btnLoadWordFile"
        Me.btnLoadWordFile.Size = New System.Drawing.Size(24, 20)
        Me.btnLoadWordFile.TabIndex = 32
        '
        'lblCssFile
        '
        Me.lblCssFile.BackColor = System.Drawing.SystemColors.Control
        Me.lblCssFile.Location = New System.Drawing.Point(10, 130)
        Me.lblCssFile.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblCssFile.Name = "lblCssFile"
        Me.lblCssFile.Size = New System.Drawing.Size(104, 16)
        Me.lblCssFile.TabIndex = 30
        Me.lblCssFile.Text = "lblCssFile"
        '
        'lblFolderName
        '
        Me.lblFolderName.BackColor = System.Drawing.SystemColors.Control
        Me.lblFolderName.Location = New System.Drawing.Point(10, 104)
        Me.lblFolderName.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblFolderName.Name = "lblFolderName"
        Me.lblFolderName.Size = New System.Drawing.Size(104, 16)
        Me.lblFolderName.TabIndex = 27
        Me.lblFolderName.Text = "lblFolderName"
        '
        'lblChmHxs
        '
        Me.lblChmHxs.BackColor = System.Drawing.SystemColors.Control
        Me.lblChmHxs.Location = New System.Drawing.Point(10, 162)
        Me.lblChmHxs.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblChmHxs.Name = "lblChmHxs"
        Me.lblChmHxs.Size = New System.Drawing.Size(96, 16)
        Me.lblChmHxs.TabIndex = 19
        Me.lblChmHxs.Text = "lblChmHxs"
        '
        'cmbHelpFormat
        '
        Me.cmbHelpFormat.Location = New System.Drawing.Point(120, 162)
        Me.cmbHelpFormat.Margin = New System.Windows.Forms.Padding(2)
        Me.cmbHelpFormat.Name = "cmbHelpFormat"
        Me.cmbHelpFormat.Size = New System.Drawing.Size(82, 21)
        Me.cmbHelpFormat.TabIndex = 8
        '
        'lblProjectPath
        '
        Me.lblProjectPath.BackColor = System.Drawing.SystemColors.Control
        Me.lblProjectPath.Location = New System.Drawing.Point(10, 72)
        Me.lblProjectPath.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblProjectPath.Name = "lblProjectPath"
        Me.lblProjectPath.Size = New System.Drawing.Size(104, 16)
        Me.lblProjectPath.TabIndex = 15
        Me.lblProjectPath.Text = "lblProjectPath"
        '
        'lblChmCaption
        '
        Me.lblChmCaption.BackColor = System.Drawing.SystemColors.Control
        Me.lblChmCaption.Location = New System.Drawing.Point(10, 40)
        Me.lblChmCaption.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblChmCaption.Name = "lblChmCaption"
        Me.lblChmCaption.Size = New System.Drawing.Size(104, 16)
        Me.lblChmCaption.TabIndex = 13
        Me.lblChmCaption.Text = "lblChmCaption"
        '
        'lblFileFolder
        '
        Me.lblFileFolder.BackColor = System.Drawing.SystemColors.Control
        Me.lblFileFolder.Location = New System.Drawing.Point(10, 8)
        Me.lblFileFolder.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblFileFolder.Name = "lblFileFolder"
        Me.lblFileFolder.Size = New System.Drawing.Size(104, 16)
        Me.lblFileFolder.TabIndex = 7
        Me.lblFileFolder.Text = "lblFileFolder"
        '
        'lblOpenHelp
        '
        Me.lblOpenHelp.BackColor = System.Drawing.SystemColors.Control
        Me.lblOpenHelp.Location = New System.Drawing.Point(234, 162)
        Me.lblOpenHelp.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblOpenHelp.Name = "lblOpenHelp"
        Me.lblOpenHelp.Size = New System.Drawing.Size(96, 16)
        Me.lblOpenHelp.TabIndex = 24
        Me.lblOpenHelp.Text = "lblOpenHelp"
        '
        'chkOpenHelp
        '
        Me.chkOpenHelp.Location = New System.Drawing.Point(330, 158)
        Me.chkOpenHelp.Margin = New System.Windows.Forms.Padding(2)
        Me.chkOpenHelp.Name = "chkOpenHelp"
        Me.chkOpenHelp.Size = New System.Drawing.Size(20, 20)
        Me.chkOpenHelp.TabIndex = 10
        '
        'tcProgramms
        '
        Me.tcProgramms.AllowDrop = True
        Me.tcProgramms.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tcProgramms.Controls.Add(Me.tpWord2Help)
        Me.tcProgramms.Controls.Add(Me.tpChm2Word)
        Me.tcProgramms.Controls.Add(Me.tpDirs2Help)
        Me.tcProgramms.Controls.Add(Me.tpCollection)
        Me.tcProgramms.Controls.Add(Me.tpDeCompilation)
        Me.tcProgramms.Location = New System.Drawing.Point(2, 45)
        Me.tcProgramms.Margin = New System.Windows.Forms.Padding(2)
        Me.tcProgramms.Name = "tcProgramms"
        Me.tcProgramms.SelectedIndex = 0
        Me.HelpProvider.SetShowHelp(Me.tcProgramms, True)
        Me.tcProgramms.ShowToolTips = True
        Me.tcProgramms.Size = New System.Drawing.Size(623, 218)
        Me.tcProgramms.TabIndex = 33
        '
        'tpChm2Word
        '
        Me.tpChm2Word.BackColor = System.Drawing.SystemColors.Control
        Me.tpChm2Word.Controls.Add(Me.chkOpenWordFile)
        Me.tpChm2Word.Controls.Add(Me.lblOpenWordFile)
        Me.tpChm2Word.Controls.Add(Me.lblRegexFile)
        Me.tpChm2Word.Controls.Add(Me.btnSelectRegexFile)
        Me.tpChm2Word.Controls.Add(Me.btnSelectProject)
        Me.tpChm2Word.Controls.Add(Me.btnSelectChm)
        Me.tpChm2Word.Controls.Add(Me.btnChm2Word)
        Me.tpChm2Word.Controls.Add(Me.txtRegexFile)
        Me.tpChm2Word.Location = New System.Drawing.Point(4, 22)
        Me.tpChm2Word.Name = "tpChm2Word"
        Me.tpChm2Word.Size = New System.Drawing.Size(615, 192)
        Me.tpChm2Word.TabIndex = 7
        Me.tpChm2Word.Text = "tpChm2Word"
        '
        'chkOpenWordFile
        '
        Me.chkOpenWordFile.BackColor = System.Drawing.SystemColors.Control
        Me.chkOpenWordFile.Location = New System.Drawing.Point(120, 101)
        Me.chkOpenWordFile.Margin = New System.Windows.Forms.Padding(2)
        Me.chkOpenWordFile.Name = "chkOpenWordFile"
        Me.chkOpenWordFile.Size = New System.Drawing.Size(14, 24)
        Me.chkOpenWordFile.TabIndex = 36
        Me.chkOpenWordFile.UseVisualStyleBackColor = False
        '
        'lblOpenWordFile
        '
        Me.lblOpenWordFile.AutoSize = True
        Me.lblOpenWordFile.Location = New System.Drawing.Point(10, 104)
        Me.lblOpenWordFile.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.lblOpenWordFile.Name = "lblOpenWordFile"
        Me.lblOpenWordFile.Size = New System.Drawing.Size(85, 13)
        Me.lblOpenWordFile.TabIndex = 44
        Me.lblOpenWordFile.Text = "lblOpenWordFile"
        '
        'lblRegexFile
        '
        Me.lblRegexFile.AutoSize = True
        Me.lblRegexFile.BackColor = System.Drawing.SystemColors.Control
        Me.lblRegexFile.Location = New System.Drawing.Point(10, 72)
        Me.lblRegexFile.Name = "lblRegexFile"
        Me.lblRegexFile.Size = New System.Drawing.Size(64, 13)
        Me.lblRegexFile.TabIndex = 43
        Me.lblRegexFile.Text = "lblRegexFile"
        '
        'btnSelectRegexFile
        '
        Me.btnSelectRegexFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelectRegexFile.BackColor1 = System.Drawing.SystemColors.Control
        Me.btnSelectRegexFile.BackColor2 = System.Drawing.SystemColors.Control
        Me.btnSelectRegexFile.BorderNormal = True
        Me.btnSelectRegexFile.ClickColor1 = System.Drawing.SystemColors.InactiveCaption
        Me.btnSelectRegexFile.ClickColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnSelectRegexFile.HoverColor1 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnSelectRegexFile.HoverColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnSelectRegexFile.HoverForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnSelectRegexFile.Image = CType(resources.GetObject("btnSelectRegexFile.Image"), System.Drawing.Image)
        Me.btnSelectRegexFile.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnSelectRegexFile.Location = New System.Drawing.Point(566, 72)
        Me.btnSelectRegexFile.Margin = New System.Windows.Forms.Padding(2)
        Me.btnSelectRegexFile.Name = "btnSelectRegexFile"
        Me.btnSelectRegexFile.Size = New System.Drawing.Size(24, 20)
        Me.btnSelectRegexFile.TabIndex = 40
        '
        'btnSelectProject
        '
        Me.btnSelectProject.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelectProject.BackColor1 = System.Drawing.SystemColors.Control
        Me.btnSelectProject.BackColor2 = System.Drawing.SystemColors.Control
        Me.btnSelectProject.BorderNormal = True
        Me.btnSelectProject.ClickColor1 = System.Drawing.SystemColors.InactiveCaption
        Me.btnSelectProject.ClickColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnSelectProject.HoverColor1 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnSelectProject.HoverColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnSelectProject.HoverForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnSelectProject.Image = CType(resources.GetObject("btnSelectProject.Image"), System.Drawing.Image)
        Me.btnSelectProject.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnSelectProject.Location = New System.Drawing.Point(566, 40)
        Me.btnSelectProject.Margin = New System.Windows.Forms.Padding(2)
        Me.btnSelectProject.Name = "btnSelectProject"
        Me.btnSelectProject.Size = New System.Drawing.Size(24, 20)
        Me.btnSelectProject.TabIndex = 39
        '
        'btnSelectChm
        '
        Me.btnSelectChm.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelectChm.BackColor1 = System.Drawing.SystemColors.Control
        Me.btnSelectChm.BackColor2 = System.Drawing.SystemColors.Control
        Me.btnSelectChm.BorderNormal = True
        Me.btnSelectChm.ClickColor1 = System.Drawing.SystemColors.InactiveCaption
        Me.btnSelectChm.ClickColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnSelectChm.HoverColor1 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnSelectChm.HoverColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnSelectChm.HoverForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnSelectChm.Image = CType(resources.GetObject("btnSelectChm.Image"), System.Drawing.Image)
        Me.btnSelectChm.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnSelectChm.Location = New System.Drawing.Point(566, 8)
        Me.btnSelectChm.Margin = New System.Windows.Forms.Padding(2)
        Me.btnSelectChm.Name = "btnSelectChm"
        Me.btnSelectChm.Size = New System.Drawing.Size(24, 20)
        Me.btnSelectChm.TabIndex = 38
        '
        'btnChm2Word
        '
        Me.btnChm2Word.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnChm2Word.Location = New System.Drawing.Point(512, 162)
        Me.btnChm2Word.Margin = New System.Windows.Forms.Padding(2)
        Me.btnChm2Word.Name = "btnChm2Word"
        Me.btnChm2Word.Size = New System.Drawing.Size(80, 22)
        Me.btnChm2Word.TabIndex = 37
        Me.btnChm2Word.Text = "btnRun"
        '
        'tpDirs2Help
        '
        Me.tpDirs2Help.BackColor = System.Drawing.SystemColors.Control
        Me.tpDirs2Help.Controls.Add(Me.lblFilter)
        Me.tpDirs2Help.Controls.Add(Me.lblNavigationImages)
        Me.tpDirs2Help.Controls.Add(Me.btnSelectNavigationImages1)
        Me.tpDirs2Help.Controls.Add(Me.btnOpenFolderName2)
        Me.tpDirs2Help.Controls.Add(Me.btnOpenFolder)
        Me.tpDirs2Help.Controls.Add(Me.btnRunDir)
        Me.tpDirs2Help.Controls.Add(Me.txtFilter)
        Me.tpDirs2Help.Controls.Add(Me.txtNavigationImages)
        Me.tpDirs2Help.Location = New System.Drawing.Point(4, 22)
        Me.tpDirs2Help.Margin = New System.Windows.Forms.Padding(2)
        Me.tpDirs2Help.Name = "tpDirs2Help"
        Me.tpDirs2Help.Size = New System.Drawing.Size(615, 192)
        Me.tpDirs2Help.TabIndex = 3
        Me.tpDirs2Help.Text = "tpDirs2Help"
        '
        'lblFilter
        '
        Me.lblFilter.AutoSize = True
        Me.lblFilter.Location = New System.Drawing.Point(10, 40)
        Me.lblFilter.Name = "lblFilter"
        Me.lblFilter.Size = New System.Drawing.Size(39, 13)
        Me.lblFilter.TabIndex = 50
        Me.lblFilter.Text = "lblFilter"
        '
        'lblNavigationImages
        '
        Me.lblNavigationImages.AutoSize = True
        Me.lblNavigationImages.Location = New System.Drawing.Point(10, 72)
        Me.lblNavigationImages.Name = "lblNavigationImages"
        Me.lblNavigationImages.Size = New System.Drawing.Size(102, 13)
        Me.lblNavigationImages.TabIndex = 48
        Me.lblNavigationImages.Text = "lblNavigationImages"
        '
        'btnSelectNavigationImages1
        '
        Me.btnSelectNavigationImages1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelectNavigationImages1.BackColor1 = System.Drawing.SystemColors.Control
        Me.btnSelectNavigationImages1.BackColor2 = System.Drawing.SystemColors.Control
        Me.btnSelectNavigationImages1.BorderNormal = True
        Me.btnSelectNavigationImages1.ClickColor1 = System.Drawing.SystemColors.InactiveCaption
        Me.btnSelectNavigationImages1.ClickColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnSelectNavigationImages1.HoverColor1 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnSelectNavigationImages1.HoverColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnSelectNavigationImages1.HoverForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnSelectNavigationImages1.Image = CType(resources.GetObject("btnSelectNavigationImages1.Image"), System.Drawing.Image)
        Me.btnSelectNavigationImages1.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnSelectNavigationImages1.Location = New System.Drawing.Point(566, 72)
        Me.btnSelectNavigationImages1.Margin = New System.Windows.Forms.Padding(2)
        Me.btnSelectNavigationImages1.Name = "btnSelectNavigationImages1"
        Me.btnSelectNavigationImages1.Size = New System.Drawing.Size(24, 20)
        Me.btnSelectNavigationImages1.TabIndex = 46
        '
        'btnOpenFolderName2
        '
        Me.btnOpenFolderName2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOpenFolderName2.BackColor1 = System.Drawing.SystemColors.Control
        Me.btnOpenFolderName2.BackColor2 = System.Drawing.SystemColors.Control
        Me.btnOpenFolderName2.BorderNormal = True
        Me.btnOpenFolderName2.ClickColor1 = System.Drawing.SystemColors.InactiveCaption
        Me.btnOpenFolderName2.ClickColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnOpenFolderName2.HoverColor1 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnOpenFolderName2.HoverColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnOpenFolderName2.HoverForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnOpenFolderName2.Image = CType(resources.GetObject("btnOpenFolderName2.Image"), System.Drawing.Image)
        Me.btnOpenFolderName2.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnOpenFolderName2.Location = New System.Drawing.Point(566, 104)
        Me.btnOpenFolderName2.Margin = New System.Windows.Forms.Padding(2)
        Me.btnOpenFolderName2.Name = "btnOpenFolderName2"
        Me.btnOpenFolderName2.Size = New System.Drawing.Size(24, 20)
        Me.btnOpenFolderName2.TabIndex = 45
        '
        'btnOpenFolder
        '
        Me.btnOpenFolder.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOpenFolder.BackColor1 = System.Drawing.SystemColors.Control
        Me.btnOpenFolder.BackColor2 = System.Drawing.SystemColors.Control
        Me.btnOpenFolder.BorderNormal = True
        Me.btnOpenFolder.ClickColor1 = System.Drawing.SystemColors.InactiveCaption
        Me.btnOpenFolder.ClickColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnOpenFolder.HoverColor1 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnOpenFolder.HoverColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnOpenFolder.HoverForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnOpenFolder.Image = CType(resources.GetObject("btnOpenFolder.Image"), System.Drawing.Image)
        Me.btnOpenFolder.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnOpenFolder.Location = New System.Drawing.Point(566, 8)
        Me.btnOpenFolder.Margin = New System.Windows.Forms.Padding(2)
        Me.btnOpenFolder.Name = "btnOpenFolder"
        Me.btnOpenFolder.Size = New System.Drawing.Size(24, 20)
        Me.btnOpenFolder.TabIndex = 44
        '
        'btnRunDir
        '
        Me.btnRunDir.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRunDir.Location = New System.Drawing.Point(512, 162)
        Me.btnRunDir.Margin = New System.Windows.Forms.Padding(2)
        Me.btnRunDir.Name = "btnRunDir"
        Me.btnRunDir.Size = New System.Drawing.Size(80, 22)
        Me.btnRunDir.TabIndex = 42
        Me.btnRunDir.Text = "btnRunDir"
        '
        'tpDeCompilation
        '
        Me.tpDeCompilation.BackColor = System.Drawing.Color.Transparent
        Me.tpDeCompilation.Controls.Add(Me.btnProjectPath1)
        Me.tpDeCompilation.Controls.Add(Me.btnSelectChmFile)
        Me.tpDeCompilation.Controls.Add(Me.btnRunDecompillation)
        Me.tpDeCompilation.Controls.Add(Me.lblChmFile)
        Me.tpDeCompilation.Controls.Add(Me.lblCompilationHxs)
        Me.tpDeCompilation.Controls.Add(Me.chkHxsCompilation)
        Me.tpDeCompilation.Location = New System.Drawing.Point(4, 22)
        Me.tpDeCompilation.Margin = New System.Windows.Forms.Padding(2)
        Me.tpDeCompilation.Name = "tpDeCompilation"
        Me.tpDeCompilation.Size = New System.Drawing.Size(615, 192)
        Me.tpDeCompilation.TabIndex = 5
        Me.tpDeCompilation.Text = "tpDeCompilation"
        Me.tpDeCompilation.UseVisualStyleBackColor = True
        '
        'btnProjectPath1
        '
        Me.btnProjectPath1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnProjectPath1.BackColor1 = System.Drawing.SystemColors.Control
        Me.btnProjectPath1.BackColor2 = System.Drawing.SystemColors.Control
        Me.btnProjectPath1.BorderNormal = True
        Me.btnProjectPath1.ClickColor1 = System.Drawing.SystemColors.InactiveCaption
        Me.btnProjectPath1.ClickColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnProjectPath1.HoverColor1 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnProjectPath1.HoverColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnProjectPath1.HoverForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnProjectPath1.Image = CType(resources.GetObject("btnProjectPath1.Image"), System.Drawing.Image)
        Me.btnProjectPath1.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnProjectPath1.Location = New System.Drawing.Point(566, 40)
        Me.btnProjectPath1.Margin = New System.Windows.Forms.Padding(2)
        Me.btnProjectPath1.Name = "btnProjectPath1"
        Me.btnProjectPath1.Size = New System.Drawing.Size(24, 20)
        Me.btnProjectPath1.TabIndex = 35
        '
        'btnSelectChmFile
        '
        Me.btnSelectChmFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelectChmFile.BackColor1 = System.Drawing.SystemColors.Control
        Me.btnSelectChmFile.BackColor2 = System.Drawing.SystemColors.Control
        Me.btnSelectChmFile.BorderNormal = True
        Me.btnSelectChmFile.ClickColor1 = System.Drawing.SystemColors.InactiveCaption
        Me.btnSelectChmFile.ClickColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnSelectChmFile.HoverColor1 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnSelectChmFile.HoverColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnSelectChmFile.HoverForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnSelectChmFile.Image = CType(resources.GetObject("btnSelectChmFile.Image"), System.Drawing.Image)
        Me.btnSelectChmFile.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnSelectChmFile.Location = New System.Drawing.Point(566, 8)
        Me.btnSelectChmFile.Margin = New System.Windows.Forms.Padding(2)
        Me.btnSelectChmFile.Name = "btnSelectChmFile"
        Me.btnSelectChmFile.Size = New System.Drawing.Size(24, 20)
        Me.btnSelectChmFile.TabIndex = 34
        '
        'btnRunDecompillation
        '
        Me.btnRunDecompillation.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRunDecompillation.Location = New System.Drawing.Point(512, 162)
        Me.btnRunDecompillation.Margin = New System.Windows.Forms.Padding(2)
        Me.btnRunDecompillation.Name = "btnRunDecompillation"
        Me.btnRunDecompillation.Size = New System.Drawing.Size(80, 22)
        Me.btnRunDecompillation.TabIndex = 33
        Me.btnRunDecompillation.Text = "btnRun"
        '
        'lblChmFile
        '
        Me.lblChmFile.BackColor = System.Drawing.SystemColors.Control
        Me.lblChmFile.Location = New System.Drawing.Point(10, 8)
        Me.lblChmFile.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblChmFile.Name = "lblChmFile"
        Me.lblChmFile.Size = New System.Drawing.Size(104, 16)
        Me.lblChmFile.TabIndex = 31
        Me.lblChmFile.Text = "lblChmFile"
        '
        'lblCompilationHxs
        '
        Me.lblCompilationHxs.BackColor = System.Drawing.SystemColors.Control
        Me.lblCompilationHxs.Location = New System.Drawing.Point(10, 72)
        Me.lblCompilationHxs.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblCompilationHxs.Name = "lblCompilationHxs"
        Me.lblCompilationHxs.Size = New System.Drawing.Size(104, 18)
        Me.lblCompilationHxs.TabIndex = 27
        Me.lblCompilationHxs.Text = "lblCompilationHxs"
        '
        'chkHxsCompilation
        '
        Me.chkHxsCompilation.Location = New System.Drawing.Point(120, 66)
        Me.chkHxsCompilation.Margin = New System.Windows.Forms.Padding(2)
        Me.chkHxsCompilation.Name = "chkHxsCompilation"
        Me.chkHxsCompilation.Size = New System.Drawing.Size(24, 24)
        Me.chkHxsCompilation.TabIndex = 26
        '
        'btnDemo
        '
        Me.btnDemo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDemo.BackColor1 = System.Drawing.SystemColors.Control
        Me.btnDemo.BackColor2 = System.Drawing.SystemColors.Control
        Me.btnDemo.BorderNormal = True
        Me.btnDemo.ClickColor1 = System.Drawing.SystemColors.InactiveCaption
        Me.btnDemo.ClickColor2 = System.Drawing.SystemColors.GradientActiveCaption
        Me.btnDemo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnDemo.ForeColor = System.Drawing.Color.Red
        Me.btnDemo.HoverColor1 = System.Drawing.SystemColors.GradientActiveCaption
        Me.btnDemo.HoverColor2 = System.Drawing.SystemColors.GradientActiveCaption
        Me.btnDemo.HoverForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnDemo.Location = New System.Drawing.Point(466, 10)
        Me.btnDemo.Margin = New System.Windows.Forms.Padding(2)
        Me.btnDemo.Name = "btnDemo"
        Me.btnDemo.Size = New System.Drawing.Size(151, 20)
        Me.btnDemo.TabIndex = 39
        Me.btnDemo.Text = "There's a new version"
        Me.btnDemo.Visible = False
        '
        'txtChmCaption
        '
        Me.txtChmCaption.AllowDrop = True
        Me.txtChmCaption.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtChmCaption.Location = New System.Drawing.Point(120, 40)
        Me.txtChmCaption.Margin = New System.Windows.Forms.Padding(2)
        Me.txtChmCaption.Name = "txtChmCaption"
        Me.txtChmCaption.Size = New System.Drawing.Size(453, 24)
        Me.txtChmCaption.TabIndex = 40
        '
        'txtFileFolder
        '
        Me.txtFileFolder.AllowDrop = True
        Me.txtFileFolder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFileFolder.Location = New System.Drawing.Point(120, 8)
        Me.txtFileFolder.Margin = New System.Windows.Forms.Padding(2)
        Me.txtFileFolder.Name = "txtFileFolder"
        Me.txtFileFolder.Size = New System.Drawing.Size(453, 24)
        Me.txtFileFolder.TabIndex = 39
        '
        'txtFolderName
        '
        Me.txtFolderName.AllowDrop = True
        Me.txtFolderName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFolderName.Location = New System.Drawing.Point(120, 104)
        Me.txtFolderName.Margin = New System.Windows.Forms.Padding(2)
        Me.txtFolderName.Name = "txtFolderName"
        Me.txtFolderName.Size = New System.Drawing.Size(453, 24)
        Me.txtFolderName.TabIndex = 42
        '
        'txtProjectPath
        '
        Me.txtProjectPath.AllowDrop = True
        Me.txtProjectPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtProjectPath.Location = New System.Drawing.Point(120, 72)
        Me.txtProjectPath.Margin = New System.Windows.Forms.Padding(2)
        Me.txtProjectPath.Name = "txtProjectPath"
        Me.txtProjectPath.Size = New System.Drawing.Size(453, 24)
        Me.txtProjectPath.TabIndex = 41
        '
        'txtRegexFile
        '
        Me.txtRegexFile.AllowDrop = True
        Me.txtRegexFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRegexFile.Location = New System.Drawing.Point(120, 72)
        Me.txtRegexFile.Margin = New System.Windows.Forms.Padding(2)
        Me.txtRegexFile.Name = "txtRegexFile"
        Me.txtRegexFile.Size = New System.Drawing.Size(436, 24)
        Me.txtRegexFile.TabIndex = 42
        '
        'txtFilter
        '
        Me.txtFilter.AllowDrop = True
        Me.txtFilter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFilter.Location = New System.Drawing.Point(120, 40)
        Me.txtFilter.Margin = New System.Windows.Forms.Padding(2)
        Me.txtFilter.Name = "txtFilter"
        Me.txtFilter.Size = New System.Drawing.Size(436, 24)
        Me.txtFilter.TabIndex = 49
        '
        'txtNavigationImages
        '
        Me.txtNavigationImages.AllowDrop = True
        Me.txtNavigationImages.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNavigationImages.Location = New System.Drawing.Point(120, 72)
        Me.txtNavigationImages.Margin = New System.Windows.Forms.Padding(2)
        Me.txtNavigationImages.Name = "txtNavigationImages"
        Me.txtNavigationImages.Size = New System.Drawing.Size(436, 24)
        Me.txtNavigationImages.TabIndex = 47
        '
        'OneClickHelp
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(625, 268)
        Me.Controls.Add(Me.btnDemo)
        Me.Controls.Add(Me.pbBuild)
        Me.Controls.Add(Me.sbTasks)
        Me.Controls.Add(Me.pnlToolBat)
        Me.Controls.Add(Me.tcProgramms)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu
        Me.Name = "OneClickHelp"
        Me.Text = "OneClickHelp"
        CType(Me.pbBuild, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbMessages, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbFiles, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbFolders, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbProgress, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlToolBat.ResumeLayout(False)
        Me.tpCollection.ResumeLayout(False)
        Me.tpWord2Help.ResumeLayout(False)
        Me.tcProgramms.ResumeLayout(False)
        Me.tpChm2Word.ResumeLayout(False)
        Me.tpChm2Word.PerformLayout()
        Me.tpDirs2Help.ResumeLayout(False)
        Me.tpDirs2Help.PerformLayout()
        Me.tpDeCompilation.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
