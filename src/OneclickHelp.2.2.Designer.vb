Imports Lybra
Imports  Lybra.Forms.Controls


Partial Public Class OneclickHelp
    Inherits System.Windows.Forms.Form

    Friend WithEvents PptPathMenuItem As System.Windows.Forms.MenuItem

    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents SiteSearchMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem12 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem13 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem14 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem15 As System.Windows.Forms.MenuItem
    Friend WithEvents AccPathMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem16 As System.Windows.Forms.MenuItem
    Friend WithEvents WordPathMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents ExcelPathMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel2 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel3 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel4 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel5 As System.Windows.Forms.StatusBarPanel

    Friend WithEvents BottomPanel As System.Windows.Forms.Panel

    Friend WithEvents SchemeButton As HoverGradientButton
    Friend WithEvents ClearButton As HoverGradientButton
    Friend WithEvents PptPathButton As HoverGradientButton
    Friend WithEvents AccPathButton As HoverGradientButton
    Friend WithEvents WordPathButton As HoverGradientButton
    Friend WithEvents ExcelPathButton As HoverGradientButton
    Friend WithEvents SiteSearchButton As HoverGradientButton
    Friend WithEvents ClarityTabPage As System.Windows.Forms.TabPage
    Friend WithEvents AddClarity As System.Windows.Forms.Button
    Friend WithEvents ClarityLabel As System.Windows.Forms.Label
    Friend WithEvents FolderLabel As System.Windows.Forms.Label
    Friend WithEvents ClarityCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents MsDnTabPage As System.Windows.Forms.TabPage
    Friend WithEvents AddDn As System.Windows.Forms.Button
    Friend WithEvents DnTabPage As System.Windows.Forms.TabPage
    Friend WithEvents AddDnButton As System.Windows.Forms.Button
    Friend WithEvents MetaDataTabPage As System.Windows.Forms.TabPage
    Friend WithEvents HoverGradientButton1 As HoverGradientButton
    Friend WithEvents HoverGradientButton2 As HoverGradientButton
    Friend WithEvents HoverGradientButton3 As HoverGradientButton
    Friend WithEvents MetadataControl As TextBoxDragDrop.TextBoxDragDropControl
    Friend WithEvents SubjectControl As TextBoxDragDrop.TextBoxDragDropControl
    Friend WithEvents AddMeta As System.Windows.Forms.Button
    Friend WithEvents MetaDateLabel As System.Windows.Forms.Label
    Friend WithEvents SubjectLabel As System.Windows.Forms.Label
    Friend WithEvents SchemeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Mstc_tabpage As System.Windows.Forms.TabPage
    Friend WithEvents pptRibbonPathTextBox As TextBoxDragDrop.TextBoxDragDropControl
    Friend WithEvents RibbonControl As TextBoxDragDrop.TextBoxDragDropControl
    Friend WithEvents TextBoxDragDropControl1 As TextBoxDragDrop.TextBoxDragDropControl
   
End Class
