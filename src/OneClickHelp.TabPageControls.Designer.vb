Partial Class OneClickHelp
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtChmCaption As TextBoxDragDrop.TextBoxDragDropControl
    Friend WithEvents txtFileFolder As TextBoxDragDrop.TextBoxDragDropControl
    Friend WithEvents txtFolderName As TextBoxDragDrop.TextBoxDragDropControl
    Friend WithEvents txtProjectPath As TextBoxDragDrop.TextBoxDragDropControl
    Friend WithEvents btnSelectCssFile As Evritec.Forms.Controls.HoverGradientButton
    Friend WithEvents btnProjectPath As Evritec.Forms.Controls.HoverGradientButton
    Friend WithEvents btnOpenFolderName As Evritec.Forms.Controls.HoverGradientButton
    Friend WithEvents btnLoadWordFile As Evritec.Forms.Controls.HoverGradientButton
    Friend WithEvents lblCssFile As System.Windows.Forms.Label
    Friend WithEvents cmbCssFile As System.Windows.Forms.ComboBox
    Friend WithEvents lblFolderName As System.Windows.Forms.Label
    Friend WithEvents btnRun As System.Windows.Forms.Button
    Friend WithEvents lblChmHxs As System.Windows.Forms.Label
    Friend WithEvents cmbHelpFormat As System.Windows.Forms.ComboBox
    Friend WithEvents lblProjectPath As System.Windows.Forms.Label
    Friend WithEvents lblChmCaption As System.Windows.Forms.Label
    Friend WithEvents lblFileFolder As System.Windows.Forms.Label
    Friend WithEvents lblOpenHelp As System.Windows.Forms.Label
    Friend WithEvents chkOpenHelp As System.Windows.Forms.CheckBox
    Friend WithEvents tcProgramms As System.Windows.Forms.TabControl
    Friend WithEvents btnOpenFolder As Evritec.Forms.Controls.HoverGradientButton
    Friend WithEvents btnProjectPath1 As Evritec.Forms.Controls.HoverGradientButton
    Friend WithEvents btnSelectChmFile As Evritec.Forms.Controls.HoverGradientButton
    Friend WithEvents btnCollectionProject As Evritec.Forms.Controls.HoverGradientButton
    Friend WithEvents btnSelectNavigationImages1 As Evritec.Forms.Controls.HoverGradientButton
    Friend WithEvents btnOpenFolderName2 As Evritec.Forms.Controls.HoverGradientButton
    Friend WithEvents mnuBuyNow As System.Windows.Forms.MenuItem
    Friend WithEvents tpChm2Word As System.Windows.Forms.TabPage
    Friend WithEvents chkOpenWordFile As System.Windows.Forms.CheckBox
    Friend WithEvents btnChm2Word As System.Windows.Forms.Button
    Friend WithEvents btnSelectChm As Evritec.Forms.Controls.HoverGradientButton
    Friend WithEvents btnSelectProject As Evritec.Forms.Controls.HoverGradientButton
    Friend WithEvents lblRegexFile As System.Windows.Forms.Label
    Friend WithEvents txtRegexFile As TextBoxDragDrop.TextBoxDragDropControl
    Friend WithEvents btnSelectRegexFile As Evritec.Forms.Controls.HoverGradientButton
    Friend WithEvents lblOpenWordFile As System.Windows.Forms.Label
    Friend WithEvents txtNavigationImages As TextBoxDragDrop.TextBoxDragDropControl
    Friend WithEvents lblNavigationImages As System.Windows.Forms.Label
    Friend WithEvents lblFilter As System.Windows.Forms.Label
    Friend WithEvents txtFilter As TextBoxDragDrop.TextBoxDragDropControl
End Class
