Partial Class OneclickHelp
    Inherits System.Windows.Forms.Form

    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOpenGIF As System.Windows.Forms.MenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemOpen As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPopup As System.Windows.Forms.MenuItem
    Friend WithEvents mnuToHtmlHelp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTools2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSearchAndReplace As System.Windows.Forms.MenuItem
    Friend WithEvents mnuWindows As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFonts As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCreateShortcut As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTutorials As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuResource As System.Windows.Forms.MenuItem
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents mnuSend As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelpCompilerFields As System.Windows.Forms.MenuItem
    Friend WithEvents mnuWhatIsNew As System.Windows.Forms.MenuItem

    Friend WithEvents sb As System.Windows.Forms.StatusBar
    Friend WithEvents sbp1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbp2 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbp5 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbp3 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbp4 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents btnSearchAndReplace As System.Windows.Forms.Button
    Friend WithEvents cbFind As System.Windows.Forms.ComboBox
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu

    Friend WithEvents panelControls As System.Windows.Forms.Panel
    Friend WithEvents btnWordToHTML As Lybra.Forms.Controls.HoverGradientButton
    Friend WithEvents btnHTMLToDoc As Lybra.Forms.Controls.HoverGradientButton
    Friend WithEvents btnHelpXfile As Lybra.Forms.Controls.HoverGradientButton
    Friend WithEvents btnCloseHelp As Lybra.Forms.Controls.HoverGradientButton
    Friend WithEvents btnExit As Lybra.Forms.Controls.HoverGradientButton
    Friend WithEvents btnTOC As Lybra.Forms.Controls.HoverGradientButton
    Friend WithEvents HelpProvider2 As System.Windows.Forms.HelpProvider

    Friend WithEvents tabLanguages As System.Windows.Forms.TabPage
    Friend WithEvents btnApplySearch As Lybra.Forms.Controls.HoverGradientButton
    Friend WithEvents btnClearTOC As System.Windows.Forms.Button

    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents btnApplyFonts As Lybra.Forms.Controls.HoverGradientButton
    Friend WithEvents btnImages2 As Lybra.Forms.Controls.HoverGradientButton
    Friend WithEvents btnFontsFrame As Lybra.Forms.Controls.HoverGradientButton
    Friend WithEvents btnDocToClip2 As Lybra.Forms.Controls.HoverGradientButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblFonts As System.Windows.Forms.Label
    Friend WithEvents cbSelectedFonts As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblWordToHtmlHelp As System.Windows.Forms.Label
    Friend WithEvents lblCopyDocToClipboard As System.Windows.Forms.Label
    Friend WithEvents lblBullets As System.Windows.Forms.Label
    Friend WithEvents cbBullets As System.Windows.Forms.CheckBox

    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl

    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents btnApplyReplace As Lybra.Forms.Controls.HoverGradientButton
    Friend WithEvents btnSearchPrev As Lybra.Forms.Controls.HoverGradientButton
    Friend WithEvents btnSearchNext As Lybra.Forms.Controls.HoverGradientButton
    Friend WithEvents btnReplace As System.Windows.Forms.Button
    Friend WithEvents lblHtmlDir As System.Windows.Forms.Label
    Friend WithEvents lblFileMap As System.Windows.Forms.Label
    Friend WithEvents lblHelpCompilerFields As System.Windows.Forms.TextBox

    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents btnHTMLDir As Lybra.Forms.Controls.HoverGradientButton
    Friend WithEvents btnFileMap As Lybra.Forms.Controls.HoverGradientButton
    Friend WithEvents btnHelpcompiler As Lybra.Forms.Controls.HoverGradientButton
    Friend WithEvents btnCompileBatchFile As System.Windows.Forms.Button

    Friend WithEvents tabTools As System.Windows.Forms.TabPage
    Friend WithEvents btnCodeSnippets As Lybra.Forms.Controls.HoverGradientButton
    Friend WithEvents btnImages As Lybra.Forms.Controls.HoverGradientButton
    Friend WithEvents btnSearchandReplaceShow As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox

    Friend WithEvents btnClearSearchandReplace As Lybra.Forms.Controls.HoverGradientButton

    Friend WithEvents DropDragDocFile As TextBoxDragDrop.TextBoxDragDropControl
    Friend WithEvents DropDragText As TextBoxDragDrop.TextBoxDragDropControl
    Friend WithEvents DropDragFontFilePath As TextBoxDragDrop.TextBoxDragDropControl
    Friend WithEvents DropDragDocFilePath As TextBoxDragDrop.TextBoxDragDropControl
    Friend WithEvents DropDragHtmlFilePath As TextBoxDragDrop.TextBoxDragDropControl
    Friend WithEvents DropDragFontFile As TextBoxDragDrop.TextBoxDragDropControl

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OneclickHelp))
        Me.MenuItem11 = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.mnuOpenGIF = New System.Windows.Forms.MenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.mnuAbout = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.MenuItemOpen = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.mnuPopup = New System.Windows.Forms.MenuItem
        Me.mnuToHtmlHelp = New System.Windows.Forms.MenuItem
        Me.mnuTools2 = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.mnuSearchAndReplace = New System.Windows.Forms.MenuItem
        Me.mnuWindows = New System.Windows.Forms.MenuItem
        Me.mnuFonts = New System.Windows.Forms.MenuItem
        Me.mnuCreateShortcut = New System.Windows.Forms.MenuItem
        Me.mnuTutorials = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.mnuResource = New System.Windows.Forms.MenuItem
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.mnuSend = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.mnuHelpCompilerFields = New System.Windows.Forms.MenuItem
        Me.mnuWhatIsNew = New System.Windows.Forms.MenuItem
        Me.sb = New System.Windows.Forms.StatusBar
        Me.sbp1 = New System.Windows.Forms.StatusBarPanel
        Me.sbp2 = New System.Windows.Forms.StatusBarPanel
        Me.sbp5 = New System.Windows.Forms.StatusBarPanel
        Me.sbp3 = New System.Windows.Forms.StatusBarPanel
        Me.sbp4 = New System.Windows.Forms.StatusBarPanel
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.btnSearchAndReplace = New System.Windows.Forms.Button
        Me.cbFind = New System.Windows.Forms.ComboBox
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.panelControls = New System.Windows.Forms.Panel
        Me.btnWordToHTML = New Lybra.Forms.Controls.HoverGradientButton
        Me.btnHTMLToDoc = New Lybra.Forms.Controls.HoverGradientButton
        Me.btnHelpXfile = New Lybra.Forms.Controls.HoverGradientButton
        Me.btnCloseHelp = New Lybra.Forms.Controls.HoverGradientButton
        Me.btnExit = New Lybra.Forms.Controls.HoverGradientButton
        Me.btnTOC = New Lybra.Forms.Controls.HoverGradientButton
        Me.HelpProvider2 = New System.Windows.Forms.HelpProvider
        Me.tabLanguages = New System.Windows.Forms.TabPage
        Me.btnApplySearch = New Lybra.Forms.Controls.HoverGradientButton
        Me.btnClearTOC = New System.Windows.Forms.Button
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.btnApplyFonts = New Lybra.Forms.Controls.HoverGradientButton
        Me.btnImages2 = New Lybra.Forms.Controls.HoverGradientButton
        Me.btnFontsFrame = New Lybra.Forms.Controls.HoverGradientButton
        Me.btnDocToClip2 = New Lybra.Forms.Controls.HoverGradientButton
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblFonts = New System.Windows.Forms.Label
        Me.cbSelectedFonts = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblWordToHtmlHelp = New System.Windows.Forms.Label
        Me.lblCopyDocToClipboard = New System.Windows.Forms.Label
        Me.lblBullets = New System.Windows.Forms.Label
        Me.cbBullets = New System.Windows.Forms.CheckBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.btnApplyReplace = New Lybra.Forms.Controls.HoverGradientButton
        Me.btnSearchPrev = New Lybra.Forms.Controls.HoverGradientButton
        Me.btnSearchNext = New Lybra.Forms.Controls.HoverGradientButton
        Me.btnReplace = New System.Windows.Forms.Button
        Me.lblHtmlDir = New System.Windows.Forms.Label
        Me.lblFileMap = New System.Windows.Forms.Label
        Me.lblHelpCompilerFields = New System.Windows.Forms.TextBox
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.btnHTMLDir = New Lybra.Forms.Controls.HoverGradientButton
        Me.btnFileMap = New Lybra.Forms.Controls.HoverGradientButton
        Me.btnHelpcompiler = New Lybra.Forms.Controls.HoverGradientButton
        Me.btnCompileBatchFile = New System.Windows.Forms.Button
        Me.tabTools = New System.Windows.Forms.TabPage
        Me.btnCodeSnippets = New Lybra.Forms.Controls.HoverGradientButton
        Me.btnImages = New Lybra.Forms.Controls.HoverGradientButton
        Me.btnSearchandReplaceShow = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.btnClearSearchandReplace = New Lybra.Forms.Controls.HoverGradientButton
        Me.DropDragDocFile = New TextBoxDragDrop.TextBoxDragDropControl
        Me.DropDragText = New TextBoxDragDrop.TextBoxDragDropControl
        Me.DropDragFontFilePath = New TextBoxDragDrop.TextBoxDragDropControl
        Me.DropDragDocFilePath = New TextBoxDragDrop.TextBoxDragDropControl
        Me.DropDragHtmlFilePath = New TextBoxDragDrop.TextBoxDragDropControl
        Me.DropDragFontFile = New TextBoxDragDrop.TextBoxDragDropControl
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbp1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbp2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbp5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbp3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbp4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelControls.SuspendLayout()
        Me.tabLanguages.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.tabTools.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuItem11
        '
        Me.MenuItem11.Index = 1
        Me.MenuItem11.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem2, Me.mnuOpenGIF})
        Me.MenuItem11.Text = "Edit"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.Text = "Display"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 1
        Me.MenuItem2.Text = "Help  Development"
        '
        'mnuOpenGIF
        '
        Me.mnuOpenGIF.Index = 2
        Me.mnuOpenGIF.Text = "GIF to HTML"
        '
        'mnuAbout
        '
        Me.mnuAbout.Index = 7
        Me.mnuAbout.Text = "Support"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 6
        Me.MenuItem7.Text = "-"
        '
        'MenuItemOpen
        '
        Me.MenuItemOpen.Index = 0
        Me.MenuItemOpen.Text = "Open Doc"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 2
        Me.MenuItem3.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItemOpen, Me.mnuPopup, Me.mnuToHtmlHelp, Me.mnuTools2, Me.MenuItem5, Me.mnuSearchAndReplace, Me.mnuWindows, Me.mnuFonts, Me.mnuCreateShortcut})
        Me.MenuItem3.Text = "Tools"
        '
        'mnuPopup
        '
        Me.mnuPopup.Index = 1
        Me.mnuPopup.Text = "Actions For Selection "
        '
        'mnuToHtmlHelp
        '
        Me.mnuToHtmlHelp.Index = 2
        Me.mnuToHtmlHelp.Text = "Word To HtmlHelp Tools"
        '
        'mnuTools2
        '
        Me.mnuTools2.Index = 3
        Me.mnuTools2.Text = "Other Tools"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 4
        Me.MenuItem5.Text = "-"
        '
        'mnuSearchAndReplace
        '
        Me.mnuSearchAndReplace.Index = 5
        Me.mnuSearchAndReplace.Text = "Search  Replace"
        '
        'mnuWindows
        '
        Me.mnuWindows.Index = 6
        Me.mnuWindows.Text = "Windows Options"
        '
        'mnuFonts
        '
        Me.mnuFonts.Index = 7
        Me.mnuFonts.Text = "Help Fonts and Folder...."
        '
        'mnuCreateShortcut
        '
        Me.mnuCreateShortcut.Index = 8
        Me.mnuCreateShortcut.Text = "Create Shortcut on Desktop"
        '
        'mnuTutorials
        '
        Me.mnuTutorials.Index = 5
        Me.mnuTutorials.Text = "How To Tutorials"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 4
        Me.MenuItem6.Text = "-"
        '
        'mnuResource
        '
        Me.mnuResource.Index = 3
        Me.mnuResource.Text = "More Info and Samples on Help Authoring"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(466, 268)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(2)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(14, 14)
        Me.PictureBox1.TabIndex = 37
        Me.PictureBox1.TabStop = False
        '
        'mnuSend
        '
        Me.mnuSend.Index = 2
        Me.mnuSend.Text = "Send Feedback"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 0
        Me.MenuItem4.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHelpCompilerFields, Me.mnuWhatIsNew, Me.mnuSend, Me.mnuResource, Me.MenuItem6, Me.mnuTutorials, Me.MenuItem7, Me.mnuAbout})
        Me.MenuItem4.Text = "Information"
        '
        'mnuHelpCompilerFields
        '
        Me.mnuHelpCompilerFields.Index = 0
        Me.mnuHelpCompilerFields.Text = "HelpCompiler Fields"
        '
        'mnuWhatIsNew
        '
        Me.mnuWhatIsNew.Index = 1
        Me.mnuWhatIsNew.Text = "What is New"
        '
        'sb
        '
        Me.sb.AllowDrop = True
        Me.sb.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sb.Dock = System.Windows.Forms.DockStyle.None
        Me.sb.Location = New System.Drawing.Point(4, 266)
        Me.sb.Margin = New System.Windows.Forms.Padding(2)
        Me.sb.Name = "sb"
        Me.sb.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.sbp1, Me.sbp2, Me.sbp5, Me.sbp3, Me.sbp4})
        Me.sb.ShowPanels = True
        Me.sb.Size = New System.Drawing.Size(602, 22)
        Me.sb.TabIndex = 38
        '
        'sbp1
        '
        Me.sbp1.Name = "sbp1"
        Me.sbp1.Width = 268
        '
        'sbp2
        '
        Me.sbp2.Name = "sbp2"
        Me.sbp2.Width = 70
        '
        'sbp5
        '
        Me.sbp5.Name = "sbp5"
        '
        'sbp3
        '
        Me.sbp3.Name = "sbp3"
        '
        'sbp4
        '
        Me.sbp4.MinWidth = 52
        Me.sbp4.Name = "sbp4"
        Me.sbp4.Width = 52
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = ""
        '
        'btnSearchAndReplace
        '
        Me.btnSearchAndReplace.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSearchAndReplace.Location = New System.Drawing.Point(512, 162)
        Me.btnSearchAndReplace.Margin = New System.Windows.Forms.Padding(2)
        Me.btnSearchAndReplace.Name = "btnSearchAndReplace"
        Me.HelpProvider2.SetShowHelp(Me.btnSearchAndReplace, True)
        Me.HelpProvider1.SetShowHelp(Me.btnSearchAndReplace, True)
        Me.btnSearchAndReplace.Size = New System.Drawing.Size(80, 22)
        Me.btnSearchAndReplace.TabIndex = 11
        Me.btnSearchAndReplace.Text = "btnSearchAndReplace"
        '
        'cbFind
        '
        Me.cbFind.AllowDrop = True
        Me.cbFind.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbFind.Location = New System.Drawing.Point(120, 130)
        Me.cbFind.Margin = New System.Windows.Forms.Padding(2)
        Me.cbFind.Name = "cbFind"
        Me.HelpProvider2.SetShowHelp(Me.cbFind, True)
        Me.HelpProvider1.SetShowHelp(Me.cbFind, True)
        Me.cbFind.Size = New System.Drawing.Size(432, 21)
        Me.cbFind.TabIndex = 28
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem4, Me.MenuItem11, Me.MenuItem3})
        '
        'panelControls
        '
        Me.panelControls.Controls.Add(Me.btnWordToHTML)
        Me.panelControls.Controls.Add(Me.btnHTMLToDoc)
        Me.panelControls.Controls.Add(Me.btnHelpXfile)
        Me.panelControls.Controls.Add(Me.btnCloseHelp)
        Me.panelControls.Controls.Add(Me.btnExit)
        Me.panelControls.Controls.Add(Me.btnTOC)
        Me.panelControls.Location = New System.Drawing.Point(-4, 3)
        Me.panelControls.Margin = New System.Windows.Forms.Padding(2)
        Me.panelControls.Name = "panelControls"
        Me.panelControls.Size = New System.Drawing.Size(504, 42)
        Me.panelControls.TabIndex = 34
        '
        'btnWordToHTML
        '
        Me.btnWordToHTML.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnWordToHTML.BackColor1 = System.Drawing.SystemColors.Control
        Me.btnWordToHTML.BackColor2 = System.Drawing.SystemColors.Control
        Me.btnWordToHTML.BorderHover = True
        Me.btnWordToHTML.BorderHoverColor = System.Drawing.SystemColors.ControlText
        Me.btnWordToHTML.ButtonType = Lybra.Forms.Controls.HoverGradientButton.HoverButtonType.HoverCheck
        Me.btnWordToHTML.ClickColor1 = System.Drawing.SystemColors.InactiveCaption
        Me.btnWordToHTML.ClickColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnWordToHTML.HoverColor1 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnWordToHTML.HoverColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnWordToHTML.HoverForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnWordToHTML.Image = CType(resources.GetObject("btnWordToHTML.Image"), System.Drawing.Image)
        Me.btnWordToHTML.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnWordToHTML.Location = New System.Drawing.Point(228, 3)
        Me.btnWordToHTML.Margin = New System.Windows.Forms.Padding(2)
        Me.btnWordToHTML.Name = "btnWordToHTML"
        Me.btnWordToHTML.Size = New System.Drawing.Size(38, 38)
        Me.btnWordToHTML.TabIndex = 43
        '
        'btnHTMLToDoc
        '
        Me.btnHTMLToDoc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHTMLToDoc.BackColor1 = System.Drawing.SystemColors.Control
        Me.btnHTMLToDoc.BackColor2 = System.Drawing.SystemColors.Control
        Me.btnHTMLToDoc.BorderHover = True
        Me.btnHTMLToDoc.BorderHoverColor = System.Drawing.SystemColors.ControlText
        Me.btnHTMLToDoc.ClickColor1 = System.Drawing.SystemColors.InactiveCaption
        Me.btnHTMLToDoc.ClickColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnHTMLToDoc.Font = New System.Drawing.Font("Wingdings", 1.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnHTMLToDoc.HoverColor1 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnHTMLToDoc.HoverColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnHTMLToDoc.HoverForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnHTMLToDoc.Image = CType(resources.GetObject("btnHTMLToDoc.Image"), System.Drawing.Image)
        Me.btnHTMLToDoc.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnHTMLToDoc.Location = New System.Drawing.Point(184, 3)
        Me.btnHTMLToDoc.Margin = New System.Windows.Forms.Padding(2)
        Me.btnHTMLToDoc.Name = "btnHTMLToDoc"
        Me.btnHTMLToDoc.Size = New System.Drawing.Size(38, 38)
        Me.btnHTMLToDoc.TabIndex = 42
        '
        'btnHelpXfile
        '
        Me.btnHelpXfile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHelpXfile.BackColor1 = System.Drawing.SystemColors.Control
        Me.btnHelpXfile.BackColor2 = System.Drawing.SystemColors.Control
        Me.btnHelpXfile.BorderHover = True
        Me.btnHelpXfile.BorderHoverColor = System.Drawing.SystemColors.ControlText
        Me.btnHelpXfile.ClickColor1 = System.Drawing.SystemColors.InactiveCaption
        Me.btnHelpXfile.ClickColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnHelpXfile.HoverColor1 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnHelpXfile.HoverColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnHelpXfile.HoverForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnHelpXfile.Image = CType(resources.GetObject("btnHelpXfile.Image"), System.Drawing.Image)
        Me.btnHelpXfile.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnHelpXfile.Location = New System.Drawing.Point(140, 3)
        Me.btnHelpXfile.Margin = New System.Windows.Forms.Padding(2)
        Me.btnHelpXfile.Name = "btnHelpXfile"
        Me.btnHelpXfile.Size = New System.Drawing.Size(38, 38)
        Me.btnHelpXfile.TabIndex = 41
        '
        'btnCloseHelp
        '
        Me.btnCloseHelp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCloseHelp.BackColor1 = System.Drawing.SystemColors.Control
        Me.btnCloseHelp.BackColor2 = System.Drawing.SystemColors.Control
        Me.btnCloseHelp.BorderHover = True
        Me.btnCloseHelp.BorderHoverColor = System.Drawing.SystemColors.ControlText
        Me.btnCloseHelp.ClickColor1 = System.Drawing.SystemColors.InactiveCaption
        Me.btnCloseHelp.ClickColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnCloseHelp.HoverColor1 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnCloseHelp.HoverColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnCloseHelp.HoverForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnCloseHelp.Image = CType(resources.GetObject("btnCloseHelp.Image"), System.Drawing.Image)
        Me.btnCloseHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnCloseHelp.Location = New System.Drawing.Point(96, 4)
        Me.btnCloseHelp.Margin = New System.Windows.Forms.Padding(2)
        Me.btnCloseHelp.Name = "btnCloseHelp"
        Me.btnCloseHelp.Size = New System.Drawing.Size(38, 38)
        Me.btnCloseHelp.TabIndex = 40
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExit.BackColor1 = System.Drawing.SystemColors.Control
        Me.btnExit.BackColor2 = System.Drawing.SystemColors.Control
        Me.btnExit.BorderHover = True
        Me.btnExit.BorderHoverColor = System.Drawing.SystemColors.ControlText
        Me.btnExit.ClickColor1 = System.Drawing.SystemColors.InactiveCaption
        Me.btnExit.ClickColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnExit.Font = New System.Drawing.Font("Wingdings", 1.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnExit.HoverColor1 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnExit.HoverColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnExit.HoverForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnExit.Image = CType(resources.GetObject("btnExit.Image"), System.Drawing.Image)
        Me.btnExit.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnExit.Location = New System.Drawing.Point(8, 3)
        Me.btnExit.Margin = New System.Windows.Forms.Padding(2)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(38, 38)
        Me.btnExit.TabIndex = 39
        '
        'btnTOC
        '
        Me.btnTOC.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTOC.BackColor1 = System.Drawing.SystemColors.Control
        Me.btnTOC.BackColor2 = System.Drawing.SystemColors.Control
        Me.btnTOC.BorderHover = True
        Me.btnTOC.BorderHoverColor = System.Drawing.SystemColors.ControlText
        Me.btnTOC.ClickColor1 = System.Drawing.SystemColors.InactiveCaption
        Me.btnTOC.ClickColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnTOC.HoverColor1 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnTOC.HoverColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnTOC.HoverForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnTOC.Image = CType(resources.GetObject("btnTOC.Image"), System.Drawing.Image)
        Me.btnTOC.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnTOC.Location = New System.Drawing.Point(52, 3)
        Me.btnTOC.Margin = New System.Windows.Forms.Padding(2)
        Me.btnTOC.Name = "btnTOC"
        Me.btnTOC.Size = New System.Drawing.Size(38, 38)
        Me.btnTOC.TabIndex = 38
        '
        'HelpProvider2
        '
        Me.HelpProvider2.HelpNamespace = ""
        '
        'tabLanguages
        '
        Me.tabLanguages.BackColor = System.Drawing.Color.Transparent
        Me.tabLanguages.Controls.Add(Me.btnApplySearch)
        Me.tabLanguages.Controls.Add(Me.btnClearTOC)
        Me.HelpProvider2.SetHelpKeyword(Me.tabLanguages, "")
        Me.HelpProvider2.SetHelpNavigator(Me.tabLanguages, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.tabLanguages.Location = New System.Drawing.Point(4, 22)
        Me.tabLanguages.Margin = New System.Windows.Forms.Padding(2)
        Me.tabLanguages.Name = "tabLanguages"
        Me.HelpProvider2.SetShowHelp(Me.tabLanguages, True)
        Me.tabLanguages.Size = New System.Drawing.Size(598, 192)
        Me.tabLanguages.TabIndex = 6
        Me.tabLanguages.Text = "tabLanguages"
        Me.tabLanguages.UseVisualStyleBackColor = True
        '
        'btnApplySearch
        '
        Me.btnApplySearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnApplySearch.BackColor1 = System.Drawing.SystemColors.Control
        Me.btnApplySearch.BackColor2 = System.Drawing.SystemColors.Control
        Me.btnApplySearch.BorderNormal = True
        Me.btnApplySearch.ClickColor1 = System.Drawing.SystemColors.InactiveCaption
        Me.btnApplySearch.ClickColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnApplySearch.HoverColor1 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnApplySearch.HoverColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnApplySearch.HoverForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnApplySearch.Image = CType(resources.GetObject("btnApplySearch.Image"), System.Drawing.Image)
        Me.btnApplySearch.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnApplySearch.Location = New System.Drawing.Point(568, 8)
        Me.btnApplySearch.Margin = New System.Windows.Forms.Padding(2)
        Me.btnApplySearch.Name = "btnApplySearch"
        Me.btnApplySearch.Size = New System.Drawing.Size(24, 20)
        Me.btnApplySearch.TabIndex = 37
        '
        'btnClearTOC
        '
        Me.btnClearTOC.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClearTOC.Location = New System.Drawing.Point(514, 162)
        Me.btnClearTOC.Margin = New System.Windows.Forms.Padding(2)
        Me.btnClearTOC.Name = "btnClearTOC"
        Me.btnClearTOC.Size = New System.Drawing.Size(80, 22)
        Me.btnClearTOC.TabIndex = 35
        Me.btnClearTOC.Text = "btnSearchAndReplace"
        '
        'TabPage4
        '
        Me.TabPage4.AllowDrop = True
        Me.TabPage4.BackColor = System.Drawing.Color.Transparent
        Me.TabPage4.Controls.Add(Me.DropDragDocFile)
        Me.TabPage4.Controls.Add(Me.DropDragText)
        Me.TabPage4.Controls.Add(Me.DropDragFontFilePath)
        Me.TabPage4.Controls.Add(Me.DropDragDocFilePath)
        Me.TabPage4.Controls.Add(Me.btnApplyFonts)
        Me.TabPage4.Controls.Add(Me.btnImages2)
        Me.TabPage4.Controls.Add(Me.btnFontsFrame)
        Me.TabPage4.Controls.Add(Me.btnDocToClip2)
        Me.TabPage4.Controls.Add(Me.Label3)
        Me.TabPage4.Controls.Add(Me.cbFind)
        Me.TabPage4.Controls.Add(Me.Label2)
        Me.TabPage4.Controls.Add(Me.btnSearchAndReplace)
        Me.TabPage4.Controls.Add(Me.lblFonts)
        Me.TabPage4.Controls.Add(Me.cbSelectedFonts)
        Me.TabPage4.Controls.Add(Me.Label1)
        Me.TabPage4.Controls.Add(Me.lblWordToHtmlHelp)
        Me.TabPage4.Controls.Add(Me.lblCopyDocToClipboard)
        Me.TabPage4.Controls.Add(Me.lblBullets)
        Me.TabPage4.Controls.Add(Me.cbBullets)
        Me.TabPage4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider2.SetHelpKeyword(Me.TabPage4, "")
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage4.Name = "TabPage4"
        Me.HelpProvider2.SetShowHelp(Me.TabPage4, True)
        Me.TabPage4.Size = New System.Drawing.Size(598, 192)
        Me.TabPage4.TabIndex = 0
        Me.TabPage4.Text = "TabPage4"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'btnApplyFonts
        '
        Me.btnApplyFonts.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnApplyFonts.BackColor1 = System.Drawing.SystemColors.Control
        Me.btnApplyFonts.BackColor2 = System.Drawing.SystemColors.Control
        Me.btnApplyFonts.BorderNormal = True
        Me.btnApplyFonts.ClickColor1 = System.Drawing.SystemColors.InactiveCaption
        Me.btnApplyFonts.ClickColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnApplyFonts.HoverColor1 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnApplyFonts.HoverColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnApplyFonts.HoverForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnApplyFonts.Image = CType(resources.GetObject("btnApplyFonts.Image"), System.Drawing.Image)
        Me.btnApplyFonts.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnApplyFonts.Location = New System.Drawing.Point(566, 132)
        Me.btnApplyFonts.Margin = New System.Windows.Forms.Padding(2)
        Me.btnApplyFonts.Name = "btnApplyFonts"
        Me.btnApplyFonts.Size = New System.Drawing.Size(24, 20)
        Me.btnApplyFonts.TabIndex = 38
        '
        'btnImages2
        '
        Me.btnImages2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnImages2.BackColor1 = System.Drawing.SystemColors.Control
        Me.btnImages2.BackColor2 = System.Drawing.SystemColors.Control
        Me.btnImages2.BorderNormal = True
        Me.btnImages2.ClickColor1 = System.Drawing.SystemColors.InactiveCaption
        Me.btnImages2.ClickColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnImages2.HoverColor1 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnImages2.HoverColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnImages2.HoverForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnImages2.Image = CType(resources.GetObject("btnImages2.Image"), System.Drawing.Image)
        Me.btnImages2.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnImages2.Location = New System.Drawing.Point(566, 72)
        Me.btnImages2.Margin = New System.Windows.Forms.Padding(2)
        Me.btnImages2.Name = "btnImages2"
        Me.btnImages2.Size = New System.Drawing.Size(24, 20)
        Me.btnImages2.TabIndex = 35
        '
        'btnFontsFrame
        '
        Me.btnFontsFrame.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFontsFrame.BackColor1 = System.Drawing.SystemColors.Control
        Me.btnFontsFrame.BackColor2 = System.Drawing.SystemColors.Control
        Me.btnFontsFrame.BorderNormal = True
        Me.btnFontsFrame.ClickColor1 = System.Drawing.SystemColors.InactiveCaption
        Me.btnFontsFrame.ClickColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnFontsFrame.HoverColor1 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnFontsFrame.HoverColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnFontsFrame.HoverForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnFontsFrame.Image = CType(resources.GetObject("btnFontsFrame.Image"), System.Drawing.Image)
        Me.btnFontsFrame.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnFontsFrame.Location = New System.Drawing.Point(566, 104)
        Me.btnFontsFrame.Margin = New System.Windows.Forms.Padding(2)
        Me.btnFontsFrame.Name = "btnFontsFrame"
        Me.btnFontsFrame.Size = New System.Drawing.Size(24, 20)
        Me.btnFontsFrame.TabIndex = 37
        '
        'btnDocToClip2
        '
        Me.btnDocToClip2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDocToClip2.BackColor1 = System.Drawing.SystemColors.Control
        Me.btnDocToClip2.BackColor2 = System.Drawing.SystemColors.Control
        Me.btnDocToClip2.BorderNormal = True
        Me.btnDocToClip2.ClickColor1 = System.Drawing.SystemColors.InactiveCaption
        Me.btnDocToClip2.ClickColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnDocToClip2.HoverColor1 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnDocToClip2.HoverColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnDocToClip2.HoverForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnDocToClip2.Image = CType(resources.GetObject("btnDocToClip2.Image"), System.Drawing.Image)
        Me.btnDocToClip2.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnDocToClip2.Location = New System.Drawing.Point(566, 8)
        Me.btnDocToClip2.Margin = New System.Windows.Forms.Padding(2)
        Me.btnDocToClip2.Name = "btnDocToClip2"
        Me.btnDocToClip2.Size = New System.Drawing.Size(24, 20)
        Me.btnDocToClip2.TabIndex = 32
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Location = New System.Drawing.Point(10, 130)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(104, 16)
        Me.Label3.TabIndex = 30
        Me.Label3.Text = "Label3"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Location = New System.Drawing.Point(10, 104)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(104, 16)
        Me.Label2.TabIndex = 27
        Me.Label2.Text = "Label2"
        '
        'lblFonts
        '
        Me.lblFonts.BackColor = System.Drawing.SystemColors.Control
        Me.lblFonts.Location = New System.Drawing.Point(10, 162)
        Me.lblFonts.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblFonts.Name = "lblFonts"
        Me.lblFonts.Size = New System.Drawing.Size(96, 16)
        Me.lblFonts.TabIndex = 19
        Me.lblFonts.Text = "lblFonts"
        '
        'cbSelectedFonts
        '
        Me.cbSelectedFonts.Location = New System.Drawing.Point(120, 162)
        Me.cbSelectedFonts.Margin = New System.Windows.Forms.Padding(2)
        Me.cbSelectedFonts.Name = "cbSelectedFonts"
        Me.cbSelectedFonts.Size = New System.Drawing.Size(78, 21)
        Me.cbSelectedFonts.TabIndex = 8
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Location = New System.Drawing.Point(10, 72)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 16)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Label1"
        '
        'lblWordToHtmlHelp
        '
        Me.lblWordToHtmlHelp.BackColor = System.Drawing.SystemColors.Control
        Me.lblWordToHtmlHelp.Location = New System.Drawing.Point(10, 40)
        Me.lblWordToHtmlHelp.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblWordToHtmlHelp.Name = "lblWordToHtmlHelp"
        Me.lblWordToHtmlHelp.Size = New System.Drawing.Size(104, 16)
        Me.lblWordToHtmlHelp.TabIndex = 13
        Me.lblWordToHtmlHelp.Text = "lblWordToHtmlHelp"
        '
        'lblCopyDocToClipboard
        '
        Me.lblCopyDocToClipboard.BackColor = System.Drawing.SystemColors.Control
        Me.lblCopyDocToClipboard.Location = New System.Drawing.Point(10, 8)
        Me.lblCopyDocToClipboard.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblCopyDocToClipboard.Name = "lblCopyDocToClipboard"
        Me.lblCopyDocToClipboard.Size = New System.Drawing.Size(104, 16)
        Me.lblCopyDocToClipboard.TabIndex = 7
        Me.lblCopyDocToClipboard.Text = "lblCopyDocToClipboard"
        '
        'lblBullets
        '
        Me.lblBullets.BackColor = System.Drawing.SystemColors.Control
        Me.lblBullets.Location = New System.Drawing.Point(234, 162)
        Me.lblBullets.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblBullets.Name = "lblBullets"
        Me.lblBullets.Size = New System.Drawing.Size(96, 16)
        Me.lblBullets.TabIndex = 24
        Me.lblBullets.Text = "lblBullets"
        '
        'cbBullets
        '
        Me.cbBullets.Location = New System.Drawing.Point(330, 158)
        Me.cbBullets.Margin = New System.Windows.Forms.Padding(2)
        Me.cbBullets.Name = "cbBullets"
        Me.cbBullets.Size = New System.Drawing.Size(24, 24)
        Me.cbBullets.TabIndex = 10
        '
        'TabControl1
        '
        Me.TabControl1.AllowDrop = True
        Me.TabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.tabLanguages)
        Me.TabControl1.Controls.Add(Me.tabTools)
        Me.TabControl1.Location = New System.Drawing.Point(2, 45)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(2)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.HelpProvider2.SetShowHelp(Me.TabControl1, True)
        Me.TabControl1.ShowToolTips = True
        Me.TabControl1.Size = New System.Drawing.Size(606, 218)
        Me.TabControl1.TabIndex = 33
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.Transparent
        Me.TabPage2.Controls.Add(Me.btnApplyReplace)
        Me.TabPage2.Controls.Add(Me.btnSearchPrev)
        Me.TabPage2.Controls.Add(Me.btnSearchNext)
        Me.TabPage2.Controls.Add(Me.btnReplace)
        Me.TabPage2.Controls.Add(Me.lblHtmlDir)
        Me.TabPage2.Controls.Add(Me.lblFileMap)
        Me.TabPage2.Controls.Add(Me.lblHelpCompilerFields)
        Me.TabPage2.Controls.Add(Me.DropDragHtmlFilePath)
        Me.TabPage2.Controls.Add(Me.DropDragFontFile)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(598, 192)
        Me.TabPage2.TabIndex = 2
        Me.TabPage2.Text = "TabPage2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'btnApplyReplace
        '
        Me.btnApplyReplace.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnApplyReplace.BackColor1 = System.Drawing.SystemColors.Control
        Me.btnApplyReplace.BackColor2 = System.Drawing.SystemColors.Control
        Me.btnApplyReplace.BorderNormal = True
        Me.btnApplyReplace.ClickColor1 = System.Drawing.SystemColors.InactiveCaption
        Me.btnApplyReplace.ClickColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnApplyReplace.HoverColor1 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnApplyReplace.HoverColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnApplyReplace.HoverForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnApplyReplace.Image = CType(resources.GetObject("btnApplyReplace.Image"), System.Drawing.Image)
        Me.btnApplyReplace.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnApplyReplace.Location = New System.Drawing.Point(568, 104)
        Me.btnApplyReplace.Margin = New System.Windows.Forms.Padding(2)
        Me.btnApplyReplace.Name = "btnApplyReplace"
        Me.btnApplyReplace.Size = New System.Drawing.Size(24, 20)
        Me.btnApplyReplace.TabIndex = 46
        '
        'btnSearchPrev
        '
        Me.btnSearchPrev.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSearchPrev.BackColor1 = System.Drawing.SystemColors.Control
        Me.btnSearchPrev.BackColor2 = System.Drawing.SystemColors.Control
        Me.btnSearchPrev.BorderNormal = True
        Me.btnSearchPrev.ClickColor1 = System.Drawing.SystemColors.InactiveCaption
        Me.btnSearchPrev.ClickColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnSearchPrev.HoverColor1 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnSearchPrev.HoverColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnSearchPrev.HoverForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnSearchPrev.Image = CType(resources.GetObject("btnSearchPrev.Image"), System.Drawing.Image)
        Me.btnSearchPrev.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnSearchPrev.Location = New System.Drawing.Point(568, 8)
        Me.btnSearchPrev.Margin = New System.Windows.Forms.Padding(2)
        Me.btnSearchPrev.Name = "btnSearchPrev"
        Me.btnSearchPrev.Size = New System.Drawing.Size(24, 20)
        Me.btnSearchPrev.TabIndex = 45
        '
        'btnSearchNext
        '
        Me.btnSearchNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSearchNext.BackColor1 = System.Drawing.SystemColors.Control
        Me.btnSearchNext.BackColor2 = System.Drawing.SystemColors.Control
        Me.btnSearchNext.BorderNormal = True
        Me.btnSearchNext.ClickColor1 = System.Drawing.SystemColors.InactiveCaption
        Me.btnSearchNext.ClickColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnSearchNext.HoverColor1 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnSearchNext.HoverColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnSearchNext.HoverForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnSearchNext.Image = CType(resources.GetObject("btnSearchNext.Image"), System.Drawing.Image)
        Me.btnSearchNext.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnSearchNext.Location = New System.Drawing.Point(568, 72)
        Me.btnSearchNext.Margin = New System.Windows.Forms.Padding(2)
        Me.btnSearchNext.Name = "btnSearchNext"
        Me.btnSearchNext.Size = New System.Drawing.Size(24, 20)
        Me.btnSearchNext.TabIndex = 44
        '
        'btnReplace
        '
        Me.btnReplace.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnReplace.Location = New System.Drawing.Point(514, 162)
        Me.btnReplace.Margin = New System.Windows.Forms.Padding(2)
        Me.btnReplace.Name = "btnReplace"
        Me.btnReplace.Size = New System.Drawing.Size(80, 22)
        Me.btnReplace.TabIndex = 41
        Me.btnReplace.Text = "Replace"
        '
        'lblHtmlDir
        '
        Me.lblHtmlDir.BackColor = System.Drawing.SystemColors.Control
        Me.lblHtmlDir.Location = New System.Drawing.Point(10, 40)
        Me.lblHtmlDir.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblHtmlDir.Name = "lblHtmlDir"
        Me.lblHtmlDir.Size = New System.Drawing.Size(104, 16)
        Me.lblHtmlDir.TabIndex = 37
        Me.lblHtmlDir.Text = "lblHtmlDir"
        '
        'lblFileMap
        '
        Me.lblFileMap.BackColor = System.Drawing.SystemColors.Control
        Me.lblFileMap.Location = New System.Drawing.Point(8, 72)
        Me.lblFileMap.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblFileMap.Name = "lblFileMap"
        Me.lblFileMap.Size = New System.Drawing.Size(88, 16)
        Me.lblFileMap.TabIndex = 15
        Me.lblFileMap.Text = "lblFileMap"
        '
        'lblHelpCompilerFields
        '
        Me.lblHelpCompilerFields.Enabled = False
        Me.lblHelpCompilerFields.Location = New System.Drawing.Point(102, 222)
        Me.lblHelpCompilerFields.Margin = New System.Windows.Forms.Padding(2)
        Me.lblHelpCompilerFields.Name = "lblHelpCompilerFields"
        Me.lblHelpCompilerFields.Size = New System.Drawing.Size(304, 20)
        Me.lblHelpCompilerFields.TabIndex = 16
        Me.lblHelpCompilerFields.Text = "Fills Help Compiler Fields"
        Me.lblHelpCompilerFields.Visible = False
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.Transparent
        Me.TabPage3.Controls.Add(Me.btnHTMLDir)
        Me.TabPage3.Controls.Add(Me.btnFileMap)
        Me.TabPage3.Controls.Add(Me.btnHelpcompiler)
        Me.TabPage3.Controls.Add(Me.btnCompileBatchFile)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(598, 192)
        Me.TabPage3.TabIndex = 3
        Me.TabPage3.Text = "TabPage3"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'btnHTMLDir
        '
        Me.btnHTMLDir.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHTMLDir.BackColor1 = System.Drawing.SystemColors.Control
        Me.btnHTMLDir.BackColor2 = System.Drawing.SystemColors.Control
        Me.btnHTMLDir.BorderNormal = True
        Me.btnHTMLDir.ClickColor1 = System.Drawing.SystemColors.InactiveCaption
        Me.btnHTMLDir.ClickColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnHTMLDir.HoverColor1 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnHTMLDir.HoverColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnHTMLDir.HoverForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnHTMLDir.Image = CType(resources.GetObject("btnHTMLDir.Image"), System.Drawing.Image)
        Me.btnHTMLDir.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnHTMLDir.Location = New System.Drawing.Point(568, 72)
        Me.btnHTMLDir.Margin = New System.Windows.Forms.Padding(2)
        Me.btnHTMLDir.Name = "btnHTMLDir"
        Me.btnHTMLDir.Size = New System.Drawing.Size(24, 20)
        Me.btnHTMLDir.TabIndex = 46
        '
        'btnFileMap
        '
        Me.btnFileMap.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFileMap.BackColor1 = System.Drawing.SystemColors.Control
        Me.btnFileMap.BackColor2 = System.Drawing.SystemColors.Control
        Me.btnFileMap.BorderNormal = True
        Me.btnFileMap.ClickColor1 = System.Drawing.SystemColors.InactiveCaption
        Me.btnFileMap.ClickColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnFileMap.HoverColor1 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnFileMap.HoverColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnFileMap.HoverForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnFileMap.Image = CType(resources.GetObject("btnFileMap.Image"), System.Drawing.Image)
        Me.btnFileMap.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnFileMap.Location = New System.Drawing.Point(568, 104)
        Me.btnFileMap.Margin = New System.Windows.Forms.Padding(2)
        Me.btnFileMap.Name = "btnFileMap"
        Me.btnFileMap.Size = New System.Drawing.Size(24, 20)
        Me.btnFileMap.TabIndex = 45
        '
        'btnHelpcompiler
        '
        Me.btnHelpcompiler.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHelpcompiler.BackColor1 = System.Drawing.SystemColors.Control
        Me.btnHelpcompiler.BackColor2 = System.Drawing.SystemColors.Control
        Me.btnHelpcompiler.BorderNormal = True
        Me.btnHelpcompiler.ClickColor1 = System.Drawing.SystemColors.InactiveCaption
        Me.btnHelpcompiler.ClickColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnHelpcompiler.HoverColor1 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnHelpcompiler.HoverColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnHelpcompiler.HoverForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnHelpcompiler.Image = CType(resources.GetObject("btnHelpcompiler.Image"), System.Drawing.Image)
        Me.btnHelpcompiler.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnHelpcompiler.Location = New System.Drawing.Point(568, 8)
        Me.btnHelpcompiler.Margin = New System.Windows.Forms.Padding(2)
        Me.btnHelpcompiler.Name = "btnHelpcompiler"
        Me.btnHelpcompiler.Size = New System.Drawing.Size(24, 20)
        Me.btnHelpcompiler.TabIndex = 44
        '
        'btnCompileBatchFile
        '
        Me.btnCompileBatchFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCompileBatchFile.Location = New System.Drawing.Point(514, 162)
        Me.btnCompileBatchFile.Margin = New System.Windows.Forms.Padding(2)
        Me.btnCompileBatchFile.Name = "btnCompileBatchFile"
        Me.btnCompileBatchFile.Size = New System.Drawing.Size(80, 22)
        Me.btnCompileBatchFile.TabIndex = 42
        Me.btnCompileBatchFile.Text = "btnCompileBatchFile"
        '
        'tabTools
        '
        Me.tabTools.BackColor = System.Drawing.Color.Transparent
        Me.tabTools.Controls.Add(Me.btnCodeSnippets)
        Me.tabTools.Controls.Add(Me.btnImages)
        Me.tabTools.Controls.Add(Me.btnSearchandReplaceShow)
        Me.tabTools.Controls.Add(Me.Label4)
        Me.tabTools.Controls.Add(Me.Label5)
        Me.tabTools.Controls.Add(Me.CheckBox1)
        Me.tabTools.Location = New System.Drawing.Point(4, 22)
        Me.tabTools.Margin = New System.Windows.Forms.Padding(2)
        Me.tabTools.Name = "tabTools"
        Me.tabTools.Size = New System.Drawing.Size(598, 192)
        Me.tabTools.TabIndex = 5
        Me.tabTools.Text = "tabTools"
        Me.tabTools.UseVisualStyleBackColor = True
        '
        'btnCodeSnippets
        '
        Me.btnCodeSnippets.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCodeSnippets.BackColor1 = System.Drawing.SystemColors.Control
        Me.btnCodeSnippets.BackColor2 = System.Drawing.SystemColors.Control
        Me.btnCodeSnippets.BorderNormal = True
        Me.btnCodeSnippets.ClickColor1 = System.Drawing.SystemColors.InactiveCaption
        Me.btnCodeSnippets.ClickColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnCodeSnippets.HoverColor1 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnCodeSnippets.HoverColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnCodeSnippets.HoverForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnCodeSnippets.Image = CType(resources.GetObject("btnCodeSnippets.Image"), System.Drawing.Image)
        Me.btnCodeSnippets.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnCodeSnippets.Location = New System.Drawing.Point(568, 40)
        Me.btnCodeSnippets.Margin = New System.Windows.Forms.Padding(2)
        Me.btnCodeSnippets.Name = "btnCodeSnippets"
        Me.btnCodeSnippets.Size = New System.Drawing.Size(24, 20)
        Me.btnCodeSnippets.TabIndex = 35
        '
        'btnImages
        '
        Me.btnImages.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnImages.BackColor1 = System.Drawing.SystemColors.Control
        Me.btnImages.BackColor2 = System.Drawing.SystemColors.Control
        Me.btnImages.BorderNormal = True
        Me.btnImages.ClickColor1 = System.Drawing.SystemColors.InactiveCaption
        Me.btnImages.ClickColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnImages.HoverColor1 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnImages.HoverColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnImages.HoverForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnImages.Image = CType(resources.GetObject("btnImages.Image"), System.Drawing.Image)
        Me.btnImages.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnImages.Location = New System.Drawing.Point(568, 8)
        Me.btnImages.Margin = New System.Windows.Forms.Padding(2)
        Me.btnImages.Name = "btnImages"
        Me.btnImages.Size = New System.Drawing.Size(24, 20)
        Me.btnImages.TabIndex = 34
        '
        'btnSearchandReplaceShow
        '
        Me.btnSearchandReplaceShow.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSearchandReplaceShow.Location = New System.Drawing.Point(514, 162)
        Me.btnSearchandReplaceShow.Margin = New System.Windows.Forms.Padding(2)
        Me.btnSearchandReplaceShow.Name = "btnSearchandReplaceShow"
        Me.btnSearchandReplaceShow.Size = New System.Drawing.Size(80, 22)
        Me.btnSearchandReplaceShow.TabIndex = 33
        Me.btnSearchandReplaceShow.Text = "btnSearchAndReplace"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Location = New System.Drawing.Point(10, 8)
        Me.Label4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(104, 16)
        Me.Label4.TabIndex = 31
        Me.Label4.Text = "Label4"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Location = New System.Drawing.Point(10, 72)
        Me.Label5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(104, 18)
        Me.Label5.TabIndex = 27
        Me.Label5.Text = "Label5"
        '
        'CheckBox1
        '
        Me.CheckBox1.Location = New System.Drawing.Point(122, 66)
        Me.CheckBox1.Margin = New System.Windows.Forms.Padding(2)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(24, 24)
        Me.CheckBox1.TabIndex = 26
        '
        'btnClearSearchandReplace
        '
        Me.btnClearSearchandReplace.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClearSearchandReplace.BackColor1 = System.Drawing.SystemColors.Control
        Me.btnClearSearchandReplace.BackColor2 = System.Drawing.SystemColors.Control
        Me.btnClearSearchandReplace.BorderNormal = True
        Me.btnClearSearchandReplace.ClickColor1 = System.Drawing.SystemColors.InactiveCaption
        Me.btnClearSearchandReplace.ClickColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnClearSearchandReplace.Font = New System.Drawing.Font("Wingdings", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnClearSearchandReplace.ForeColor = System.Drawing.Color.Red
        Me.btnClearSearchandReplace.HoverColor1 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnClearSearchandReplace.HoverColor2 = System.Drawing.SystemColors.InactiveCaptionText
        Me.btnClearSearchandReplace.HoverForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.btnClearSearchandReplace.Location = New System.Drawing.Point(496, 10)
        Me.btnClearSearchandReplace.Margin = New System.Windows.Forms.Padding(2)
        Me.btnClearSearchandReplace.Name = "btnClearSearchandReplace"
        Me.btnClearSearchandReplace.Size = New System.Drawing.Size(112, 20)
        Me.btnClearSearchandReplace.TabIndex = 39
        Me.btnClearSearchandReplace.Text = "Clear Entries"
        Me.btnClearSearchandReplace.Visible = False
        '
        'DropDragDocFile
        '
        Me.DropDragDocFile.AllowDrop = True
        Me.DropDragDocFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DropDragDocFile.Location = New System.Drawing.Point(120, 40)
        Me.DropDragDocFile.Margin = New System.Windows.Forms.Padding(2)
        Me.DropDragDocFile.Name = "DropDragDocFile"
        Me.DropDragDocFile.Size = New System.Drawing.Size(436, 24)
        Me.DropDragDocFile.TabIndex = 40
        '
        'DropDragText
        '
        Me.DropDragText.AllowDrop = True
        Me.DropDragText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DropDragText.Location = New System.Drawing.Point(120, 8)
        Me.DropDragText.Margin = New System.Windows.Forms.Padding(2)
        Me.DropDragText.Name = "DropDragText"
        Me.DropDragText.Size = New System.Drawing.Size(436, 24)
        Me.DropDragText.TabIndex = 39
        '
        'DropDragFontFilePath
        '
        Me.DropDragFontFilePath.AllowDrop = True
        Me.DropDragFontFilePath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DropDragFontFilePath.Location = New System.Drawing.Point(120, 104)
        Me.DropDragFontFilePath.Margin = New System.Windows.Forms.Padding(2)
        Me.DropDragFontFilePath.Name = "DropDragFontFilePath"
        Me.DropDragFontFilePath.Size = New System.Drawing.Size(436, 24)
        Me.DropDragFontFilePath.TabIndex = 42
        '
        'DropDragDocFilePath
        '
        Me.DropDragDocFilePath.AllowDrop = True
        Me.DropDragDocFilePath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DropDragDocFilePath.Location = New System.Drawing.Point(120, 72)
        Me.DropDragDocFilePath.Margin = New System.Windows.Forms.Padding(2)
        Me.DropDragDocFilePath.Name = "DropDragDocFilePath"
        Me.DropDragDocFilePath.Size = New System.Drawing.Size(436, 24)
        Me.DropDragDocFilePath.TabIndex = 41
        '
        'DropDragHtmlFilePath
        '
        Me.DropDragHtmlFilePath.AllowDrop = True
        Me.DropDragHtmlFilePath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DropDragHtmlFilePath.Location = New System.Drawing.Point(120, 40)
        Me.DropDragHtmlFilePath.Margin = New System.Windows.Forms.Padding(2)
        Me.DropDragHtmlFilePath.Name = "DropDragHtmlFilePath"
        Me.DropDragHtmlFilePath.Size = New System.Drawing.Size(438, 24)
        Me.DropDragHtmlFilePath.TabIndex = 43
        '
        'DropDragFontFile
        '
        Me.DropDragFontFile.AllowDrop = True
        Me.DropDragFontFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DropDragFontFile.Location = New System.Drawing.Point(120, 72)
        Me.DropDragFontFile.Margin = New System.Windows.Forms.Padding(2)
        Me.DropDragFontFile.Name = "DropDragFontFile"
        Me.DropDragFontFile.Size = New System.Drawing.Size(438, 24)
        Me.DropDragFontFile.TabIndex = 42
        '
        'OneclickHelp
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(612, 272)
        Me.Controls.Add(Me.btnClearSearchandReplace)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.sb)
        Me.Controls.Add(Me.panelControls)
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.Name = "FormWordHtmlHelp2"
        Me.Text = "Document to HTML Help : WordHtmlHelp 1.2"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbp1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbp2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbp5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbp3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbp4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelControls.ResumeLayout(False)
        Me.tabLanguages.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.tabTools.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
