Partial Class OneClickHelp
    Inherits System.Windows.Forms.Form

#Region "menu"
    Friend WithEvents mnuEdit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEditAppConfig As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEditConfigFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuClearForms As System.Windows.Forms.MenuItem

    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelpChm As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIndexHelp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSearchHelp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCollectionMaster As System.Windows.Forms.MenuItem

    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAbout As System.Windows.Forms.MenuItem
    Friend WithEvents mnuLicenseRegistry As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOpenLogFolder As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSep1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileRecent As System.Windows.Forms.MenuItem
    Friend WithEvents pbBuild As System.Windows.Forms.PictureBox
    Friend WithEvents mnuSaveAs As System.Windows.Forms.MenuItem
#End Region
    Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
#Region "menu"
    Friend WithEvents mnuLoadConfigFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSaveParameters As System.Windows.Forms.MenuItem
#End Region
    Friend WithEvents sbTasks As System.Windows.Forms.StatusBar
    Friend WithEvents sbMessages As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbTime As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbFiles As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbFolders As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbProgress As System.Windows.Forms.StatusBarPanel
    Friend WithEvents CollectionMaster As System.Windows.Forms.HelpProvider
    Friend WithEvents HelpProvider As System.Windows.Forms.HelpProvider
    Friend WithEvents MainMenu As System.Windows.Forms.MainMenu
    Friend WithEvents pnlToolBat As System.Windows.Forms.Panel
    Friend WithEvents btnMeOnTop As Evritec.Forms.Controls.HoverGradientButton
    Friend WithEvents btnStopThread As Evritec.Forms.Controls.HoverGradientButton
    Friend WithEvents btnEditAppConfig As Evritec.Forms.Controls.HoverGradientButton
    Friend WithEvents btnSaveAs As Evritec.Forms.Controls.HoverGradientButton
    Friend WithEvents btnLoadConfigFile As Evritec.Forms.Controls.HoverGradientButton
    Friend WithEvents btnSaveParameters As Evritec.Forms.Controls.HoverGradientButton
    Friend WithEvents btnDemo As Evritec.Forms.Controls.HoverGradientButton
    Friend WithEvents tpDeCompilation As System.Windows.Forms.TabPage

    Friend WithEvents btnRunDecompillation As System.Windows.Forms.Button
    Friend WithEvents lblChmFile As System.Windows.Forms.Label
    Friend WithEvents lblCompilationHxs As System.Windows.Forms.Label
    Friend WithEvents chkHxsCompilation As System.Windows.Forms.CheckBox
    Friend WithEvents tpCollection As System.Windows.Forms.TabPage
    Friend WithEvents btnRunCollection As System.Windows.Forms.Button
    Friend WithEvents tpDirs2Help As System.Windows.Forms.TabPage
    Friend WithEvents btnRunDir As System.Windows.Forms.Button
    Friend WithEvents tpWord2Help As System.Windows.Forms.TabPage

End Class
