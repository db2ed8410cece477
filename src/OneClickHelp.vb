' Partial form class that declares the form's state (file paths, counters, minimum sizes, lookup
' tables and helper objects) and a constructor that builds the designer controls.
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class OneClickHelp
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
    Public WithEvents MruList As EvlevikRetail.Forms.MruList
    Private TimePrevious As DateTime
    Public ProjectFile As String = ""
    Public ConfigFile As String
    Private countFiles As Integer
    Private countFolders As Integer
    Private lang As String
    Friend pbBuildNew As StatusBarChild
    Private oFE As DirectoryRecursionEngine.DirectoryEngine
    ''' <summary>
    ''' Set during field initialization, before InitializeComponent runs, so it holds the base
    ''' form's Text at that moment, not any caption the designer assigns later.
    ''' </summary>
    Private meName As String = MyBase.Text
    Private colMaster As String
    Private isLicenseThreadFinished As Boolean = False

    Private permit As StartThread
    Public isShowReqLicense As Boolean = False

    Private tableControlPosition As New ArrayList
    Private meHeightMin As Integer
    Private meWidthMin As Integer
    Private isCtrlDelete As Boolean
    Private IsmnuClearForms_Click As Boolean
    Private txtProjectPathWidth As Integer
    Private hT As New Collections.Hashtable
    Private hTer As New Collections.Hashtable
    Private Strings As New Object
    Private app As AppConfig.OneClickHelp.ApplicationConfig
    Private PropertyGrid As Global.OneClickHelp.Configuration.PropertyGrid
    Private _newVersion As CheckNewVersion

    ''' <summary>
    ''' Every field initializer above has already run when InitializeComponent is called.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#End Region

End Class
