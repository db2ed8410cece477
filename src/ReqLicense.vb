' Provides the license request form, and acts as the licensed object the registry license provider
' queries for registry location, key file, password, product and generator type. On load it picks
' Russian or English string tables and a help file, then applies captions, tooltips and help
' keywords through PrepareHelp. When the request button is pressed, it builds a request from
' either the name fields or the machine identity, depending on the selected tab. It sends the
' request to a web service, writes the reply to the license file and imports it, closing the form
' on success. RequestOrImportLicense separately checks the current license through LicenseManager
' and reports its holder, serial number and expiry.
Imports System.ComponentModel
Imports DirectoryRecursionEngine
Imports EvlevikRetail.Common.IO.FilesAndDir
Imports System.IO
Imports EvlevikRetail.Common.RegexExp
Imports VBJaySolutions
Imports VBJaySolutions.BaseRegLicense
Imports VBJaySolutions.RegLicense
Imports EvlevikRetail.Common.Helper

<LicenseProvider(GetType(BaseRegLicense.RegistryLicenseProvider))> Partial Public Class ReqLicense
    Implements BaseRegLicense.ILicensedObject

    ''' <summary>
    ''' Holds the license returned by the last successful RequestOrImportLicense check, so its
    ''' fields can be read again without re-validating.
    ''' </summary>
    Dim lc As BaseRegLicense.BaseLicense
    Public HelpFile As String
    Dim message As String
    ''' <summary>
    ''' Form captions and tooltips keyed by control name; filled in ReqLicense_Load before
    ''' PrepareHelp reads it, and a missing key yields Nothing from the Hashtable.
    ''' </summary>
    Dim hT As New Hashtable
    ''' <summary>
    ''' Error texts for the chosen language, such as the message shown when required name fields are
    ''' empty.
    ''' </summary>
    Dim hTer As New Hashtable

    ''' <summary>
    ''' Index of the tab to select on load; 0 is the 30-day request page and 1 the permanent page.
    ''' </summary>
    Public TabPage As Integer = 0

    Dim meWidthMin, meHeightMin As Integer
    Dim isMeLoad As Boolean
    ''' <summary>
    ''' Backs IsShowRegForm, which the license provider reads through the interface.
    ''' </summary>
    Public isShowReqLicense As Boolean = False
    Dim assInfo As New AssemblyInfo

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public ReadOnly Property RegKeyPath() As String Implements BaseRegLicense.ILicensedObject.RegKeyPath
        Get
            Return "Software\LanvaVel\Licenses\"
        End Get
    End Property

    Public ReadOnly Property RegHive() As BaseRegLicense.enmRegHive Implements BaseRegLicense.ILicensedObject.RegHive
        Get
            Return BaseRegLicense.enmRegHive.HKLM
        End Get
    End Property

    Public ReadOnly Property ID() As System.Guid Implements BaseRegLicense.ILicensedObject.ID
        Get
            ' Parses the GUID string from the assembly info each time; a malformed string makes
            ' the Guid constructor throw a FormatException.
            Return New Guid(assInfo.GetGuid)
        End Get
    End Property

    Public ReadOnly Property Password() As String Implements BaseRegLicense.ILicensedObject.Password
        Get
            ' Combines a fixed prefix with the product GUID, so each product ID yields a different
            ' password.
            Return "LICENSE_PASSWORD_PLACEHOLDER#" & ID.ToString()
        End Get
    End Property

    Public ReadOnly Property IsShowRegForm() As Boolean Implements BaseRegLicense.ILicensedObject.IsShowRegForm
        Get
            Return isShowReqLicense
        End Get
    End Property

    Public ReadOnly Property Product() As String Implements BaseRegLicense.ILicensedObject.Product
        Get
            Return assInfo.Product
        End Get
    End Property

    ''' <summary>
    ''' Returns Nothing, so no validating form object is supplied for the given GUID.
    ''' </summary>
    Public Function ShowValidatingForm(ByVal GUID As System.Guid) As BaseRegLicense.frmValidate Implements BaseRegLicense.ILicensedObject.ShowValidatingForm

        Return Nothing

    End Function

    Public ReadOnly Property LicenseFilePath() As String Implements BaseRegLicense.ILicensedObject.LicenseFilePath
        Get
            Return Common.LicenseFile
        End Get
    End Property

    Public ReadOnly Property KeyFilePath() As String Implements BaseRegLicense.ILicensedObject.PublicKeyPath
        Get
            Dim publicKeyPath As String
            ' The public key must sit beside the executable; when it is missing the getter throws
            ' instead of returning a path, which stops license validation.
            If (File.Exists(Application.StartupPath & "\Public.snk")) Then
                publicKeyPath = Application.StartupPath & "\Public.snk"
            Else
                Throw New Exception("Public key  (" & Application.StartupPath & "\Public.snk) not found! Reinstall application.")
            End If
            Return publicKeyPath

        End Get
    End Property

    Public ReadOnly Property LicenseGeneratorType() As System.Type Implements BaseRegLicense.ILicensedObject.LicenseGeneratorType
        Get
            Return GetType(VBJaySolutions.RegLicense.LicenseGenerator)
        End Get
    End Property

    ''' <summary>
    ''' Casts the base generator to the concrete type returned by LicenseGeneratorType; the cast
    ''' only succeeds because the provider creates that type.
    ''' </summary>
    Public Sub SetupKey(ByVal Generator As BaseRegLicense.LicenseGenerator) Implements BaseRegLicense.ILicensedObject.SetupKey
        Dim g As VBJaySolutions.RegLicense.LicenseGenerator = Generator
        ' The key store name joins a fixed prefix, the product name and the GUID, so each product
        ' and ID pair gets its own key.
        g.SetKeyFromStore("LanvaVel Solutions." + Me.Product + "." + Me.ID.ToString())
        g.LicenseID = Me.ID

    End Sub

    ''' <summary>
    ''' Returns a text describing the license, or a refusal message, and stores a valid license in
    ''' lc.
    ''' </summary>
    Function RequestOrImportLicense() As String
        Try
            Dim licToDisp As License = Nothing

            ' LicenseManager finds the provider through the LicenseProvider attribute on this
            ' class and fills licToDisp when the license is valid.
            If LicenseManager.IsValid(Me.GetType(), Me, licToDisp) Then
                ' The main form saves a reference to the license object so it could
                ' be displayed later without re-validation
                Me.lc = licToDisp

                ' Display the properties of the license
                message = "This is Licensed To:" + Environment.NewLine + lc.LicensedTo
                message = message + Environment.NewLine + "Serial Number" + Environment.NewLine + lc.SerialNumber
                ' DateTime.MaxValue marks a license that never expires; for example, an expiry of
                ' MaxValue adds no expiry line, while any other date appends it in long date form.
                If lc.Expire <> DateTime.MaxValue Then
                    message = message + Environment.NewLine + "Will expire after " + lc.Expire.ToLongDateString()
                End If
            Else
                ' The app does not have a valid license at the moment
                message = ("You do NOT have a license to run this app.")
            End If
            Return message

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Must run after hT is loaded, because every caption, tooltip and help keyword comes from that
    ''' table.
    ''' </summary>
    Private Sub PrepareHelp()
        Try

            ' The form itself opens the help table of contents, while each control below opens the
            ' keyword index at its own keyword.
            Me.HelpProvider.SetHelpNavigator(Me, HelpNavigator.TableOfContents)

            'tcLicensePeriod, 
            HelpProvider.SetHelpKeyword(Me.tcLicensePeriod, hT("TTLicense"))
            HelpProvider.SetHelpNavigator(Me.tcLicensePeriod, HelpNavigator.KeywordIndex)

            HelpProvider.SetHelpKeyword(Me.tp30days, hT("TTLicense"))
            Me.HelpProvider.SetHelpNavigator(Me.tp30days, HelpNavigator.KeywordIndex)


            HelpProvider.SetHelpKeyword(Me.tp10years, hT("TTLicense"))
            Me.HelpProvider.SetHelpNavigator(Me.tp10years, HelpNavigator.KeywordIndex)

            'lblInfo
            Me.lblInfo.Text = hT("lblInfo")

            'lblFirstName, 
            Me.lblFirstName.Text = hT("lblFirstName")
            Me.ToolTip.SetToolTip(Me.lblFirstName, hT("TTlblFirstName"))
            HelpProvider.SetHelpKeyword(Me.lblFirstName, hT("TTLicense"))
            Me.HelpProvider.SetHelpNavigator(Me.lblFirstName, HelpNavigator.KeywordIndex)
            Me.lblFirstName.FlatStyle = FlatStyle.System
            'lblCompany, 
            Me.lblCompany.Text = hT("lblCompany")
            Me.ToolTip.SetToolTip(Me.lblCompany, hT("TTlblCompany"))
            HelpProvider.SetHelpKeyword(Me.lblCompany, hT("TTlblCompany"))
            Me.HelpProvider.SetHelpNavigator(Me.lblCompany, HelpNavigator.KeywordIndex)
            Me.lblCompany.FlatStyle = FlatStyle.System
            'lblEmail
            Me.lblEmail.Text = hT("lblEmail")
            Me.ToolTip.SetToolTip(Me.lblEmail, hT("TTlblEmail"))
            HelpProvider.SetHelpKeyword(Me.lblEmail, hT("TTlblEmail"))
            Me.HelpProvider.SetHelpNavigator(Me.lblEmail, HelpNavigator.KeywordIndex)
            Me.lblEmail.FlatStyle = FlatStyle.System

            'lblLastName, 
            Me.lblLastName.Text = hT("lblLastName")
            Me.ToolTip.SetToolTip(Me.lblLastName, hT("TTlblLastName"))
            HelpProvider.SetHelpKeyword(Me.lblLastName, hT("TTLicense"))
            Me.HelpProvider.SetHelpNavigator(Me.lblLastName, HelpNavigator.KeywordIndex)
            Me.lblLastName.FlatStyle = FlatStyle.System

            'btnSave, 
            Me.btnSave.Text = hT("btnSave")
            Me.ToolTip.SetToolTip(Me.btnSave, hT("TTbtnSave"))
            HelpProvider.SetHelpKeyword(Me.btnSave, hT("TTLicense"))
            Me.HelpProvider.SetHelpNavigator(Me.btnSave, HelpNavigator.KeywordIndex)
            Me.btnSave.FlatStyle = FlatStyle.System

            'btnReqLicense
            Me.btnReqLicense.Text = hT("btnReqLicense")
            Me.ToolTip.SetToolTip(Me.btnReqLicense, hT("TTbtnReqLicense"))
            HelpProvider.SetHelpKeyword(Me.btnReqLicense, hT("TTLicense"))
            Me.HelpProvider.SetHelpNavigator(Me.btnReqLicense, HelpNavigator.KeywordIndex)
            Me.btnReqLicense.FlatStyle = FlatStyle.System

            Me.lblTxnid.Text = hT("lblTxnid")
            Me.ToolTip.SetToolTip(Me.lblTxnid, hT("TTlblTxnid"))
            HelpProvider.SetHelpKeyword(Me.lblTxnid, hT("TTLicense"))
            Me.HelpProvider.SetHelpNavigator(Me.lblTxnid, HelpNavigator.KeywordIndex)
            Me.lblTxnid.FlatStyle = FlatStyle.System

            Me.txtTxnid.Text = hT("txtTxnid")
            ' The transaction box has its own Tip property instead of a ToolTip entry.
            Me.txtTxnid.Tip = hT("TTtxtTxnid")
            HelpProvider.SetHelpKeyword(Me.txtTxnid, hT("TTLicense"))
            Me.HelpProvider.SetHelpNavigator(Me.txtTxnid, HelpNavigator.KeywordIndex)

            Me.btnEnter.Text = hT("btnEnter")
            Me.ToolTip.SetToolTip(Me.btnEnter, hT("TTbtnEnter"))
            HelpProvider.SetHelpKeyword(Me.btnEnter, hT("TTLicense"))
            Me.HelpProvider.SetHelpNavigator(Me.btnEnter, HelpNavigator.KeywordIndex)
            Me.btnEnter.FlatStyle = FlatStyle.System

        Catch ex As Exception
            EvlevikRetail.Common.Logger.Wrapper.ShowError("Error in prepareHelp" + ControlChars.NewLine + "details : " + ControlChars.NewLine + ex.Message(), Constants.MessageType.Err, True, False, True)
        End Try
    End Sub

    Private Sub ReqLicense_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Close()
    End Sub

    Private Sub ReqLicense_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            ' Every Russian spelling listed maps to "Ru" and loads the Russian tables and help
            ' file; any other value, such as "de", falls to English and sets the language to "En".
            Select Case Common.language
                Case "Ru", "ru", "ru-ru", "RU", "Ru-ru", "ru-RU", "r", "ruru", "rur", "ru-Ru", "R", "Ru", "ru-RU"
                    Common.language = "Ru"
                    hTer = EvlevikRetail.Common.Helper.Strings.ArrayToHashTable(Common.StringsToArr(Common.resourceRuErr), hT, "=", True, "")
                    hT = EvlevikRetail.Common.Helper.Strings.ArrayToHashTable(Common.StringsToArr(Common.resource), hT, "=", True, "")
                    HelpProvider.HelpNamespace = Application.StartupPath & "\1ch-ru.chm"
                Case Else

                    Common.language = "En"
                    hTer = EvlevikRetail.Common.Helper.Strings.ArrayToHashTable(Common.StringsToArr(Common.resourceEnErr), hT, "=", True, "")
                    hT = EvlevikRetail.Common.Helper.Strings.ArrayToHashTable(Common.StringsToArr(Common.resourceEn), hT, "=", True, "")
                    HelpProvider.HelpNamespace = Application.StartupPath & "\1ch-en.chm"

            End Select
            PrepareHelp()

            tcLicensePeriod.SelectedIndex = TabPage
            ' Setting SelectedIndex to the value it already holds raises no SelectedIndexChanged
            ' event, so for tab 0 the handler is called directly to set tab captions and focus.
            If TabPage = 0 Then tcLicensePeriod_SelectedIndexChanged("", Nothing)
            isMeLoad = True
        Catch ex As Exception
            EvlevikRetail.Common.Logger.Wrapper.ShowError("Error in ReqLicense_Load" + ControlChars.NewLine + "details : " + ControlChars.NewLine + ex.ToString(), Constants.MessageType.Err, True, False, True)
        End Try
    End Sub

    Private Function VerifyEmail(ByVal email As String) As Boolean
        Dim fr As New FindReplace(email)

        Dim pattern As String = "([a-zA-Z0-9_\-\.]+)@((\[[0-9]{1,3}" & _
              "\.[0-9]{1,3}\.[0-9]{1,3}\.)|(([a-zA-Z0-9\-]+\" & _
              "." & ")+))([a-zA-Z]{2,4}|[0-9]{1,3})"

        Dim s As String = fr.GetOneMatch(pattern, False, FindReplace.regexExpOptions.IgnoreCase Or FindReplace.regexExpOptions.Multiline Or FindReplace.regexExpOptions.RightToLeft)
        If email <> s OrElse email.Length < 6 Then
            MsgBox("Verify email!    ", MsgBoxStyle.Critical, "Error")
            Return False
        End If
        Return True
    End Function

    Private Sub txtEmail_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEmail.KeyUp
        ' Pressing Enter in the email box submits the request the same way the button does.
        If e.KeyCode = Keys.Enter Then
            Call btnReqLicense_Click("", Nothing)
        End If
    End Sub



    ''' <summary>
    ''' Both the request and enter buttons lead here; the selected tab's Name decides whether a
    ''' 30-day trial or a permanent license is requested.
    ''' </summary>
    Private Sub btnReqLicense_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReqLicense.Click, btnEnter.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor


        ' On the 30-day tab, first name, last name and company must all be non-empty, and the
        ' error text comes from hTer.
        Select Case tcLicensePeriod.TabPages(tcLicensePeriod.SelectedIndex).Name
            Case "days30", "tp30days", "30 дней", "30 days"
                If txtFirstName.Text.Length = 0 OrElse txtLastName.Text.Length = 0 _
                    OrElse txtCompany.Text.Length = 0 Then
                    MsgBox(hTer("lblInfo1"), MsgBoxStyle.Exclamation, "Error")

                End If
        End Select

        ' CreateLicense receives this variable and puts the request text in it, which is then sent
        ' to the service; the error report below also includes it.
        Dim request As String = "request"
        Try
            Dim licRequest As New VBJaySolutions.RegLicense.ReqLicense(False, Me)

            Dim b As Boolean = False

            Select Case tcLicensePeriod.TabPages(tcLicensePeriod.SelectedIndex).Name
                Case "days30", "tp30days", "30 дней", "30 days"
                    b = licRequest.CreateLicense(txtFirstName.Text, txtLastName.Text, txtCompany.Text, False, request)
                ' The permanent request uses the user name, computer name and domain instead of
                ' the typed fields.
                Case "Constant", "tp10years", "Постоянная"
                    b = licRequest.CreateLicense(GetEnvironmentInfo("USERNAME", ""), GetEnvironmentInfo("COMPUTERNAME", ""), _
                                                 Environment.UserDomainName, False, request)

            End Select
            ' When the tab name matches neither case, b stays False and nothing is sent.
            If b Then
                Dim webService As Object = Nothing
                ' Connection tag sent with a local service call; it is cleared to an empty string
                ' when the call falls back to the remote service.
                Dim as_cs As String = "localCS-" & GetEnvironmentInfo("COMPUTERNAME", "").ToUpper
                ' Only with a debugger attached is the local service created; otherwise webService
                ' is Nothing, the late-bound GetPing throws, and the catch switches to the remote
                ' service.
                If Debugger.IsAttached Then

                    webService = New localhost.Services
                End If
                Try

                    message = webService.GetPing

                Catch ex As Exception
                    webService = New RemoteReference.Services
                    as_cs = ""

                End Try
                ' Routes the service call through the system proxy using the current user's
                ' network credentials.
                webService.Proxy = System.Net.WebRequest.DefaultWebProxy
                System.Net.WebRequest.DefaultWebProxy.Credentials = System.Net.CredentialCache.DefaultNetworkCredentials
                Select Case tcLicensePeriod.TabPages(tcLicensePeriod.SelectedIndex).Name
                    Case "days30", "tp30days", "30 дней", "30 days"
                        ' The two-letter UI language is taken from the culture name; for example,
                        ' "ru-RU" gives "ru". The trial request passes "31" alongside the request
                        ' text.
                        message = webService.ImportRequest(request, "31", as_cs, Threading.Thread.CurrentThread.CurrentUICulture.Name.ToLower.Substring(0, 2))
                    Case "Constant", "tp10years", "Постоянная"
                        ' The permanent license needs the transaction id typed into txtTxnid.
                        message = webService.GetLicense(request, txtTxnid.Text, as_cs, Threading.Thread.CurrentThread.CurrentUICulture.Name.ToLower.Substring(0, 2))
                End Select

                ' A reply that starts with lowercase "error" is shown and stops the process before
                ' anything is written; any other reply is treated as license content.
                If message.IndexOf("error") = 0 Then
                    MsgBox(message, MsgBoxStyle.Critical, "ERROR")
                    Exit Sub
                End If

                ' Creates the license file's folder first so that writing the file does not fail
                ' on a fresh install.
                EvlevikRetail.Common.IO.FilesAndDir.CreateDir(IO.Path.GetDirectoryName(Common.LicenseFile), "")
                WriteEncodedFile(Common.LicenseFile, message, System.Text.Encoding.Unicode, False, "")
                Try

                    ' The form closes only when the written file imports successfully; a failed
                    ' import keeps the form open and points the user to the help topic.
                    If licRequest.ImportLicense(Common.LicenseFile) Then
                        Me.Close()
                    Else
                        EvlevikRetail.Common.Logger.Wrapper.ShowError("An error at license import, see section QA (question = An error at license import) in Help", Constants.MessageType.Err, True, False, True)
                    End If
                Catch ex As Exception
                End Try
            End If
            licRequest = Nothing

        Catch ex As Exception
            EvlevikRetail.Common.Logger.Wrapper.ShowError("Error in btnReqLicense_Click: " & ex.ToString & _
                                                         ControlChars.NewLine & " request = " & request, Constants.MessageType.Exception, True, True, True)
        End Try

        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    Private Sub tcLicensePeriod_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tcLicensePeriod.SelectedIndexChanged
        tcLicensePeriod.TabPages(0).Text = hT("tp30days")
        tcLicensePeriod.TabPages(1).Text = hT("tp10years")

        Select Case tcLicensePeriod.TabPages(tcLicensePeriod.SelectedIndex).Name
            Case "days30", "tp30days", "30 дней", "30 days"
                txtFirstName.Focus()
            Case "Constant", "tp10years", "Постоянная"
                txtTxnid.Focus()

        End Select

    End Sub

    ''' <summary>
    ''' Opens the purchase page through the shell runner and shows any launch error in a message
    ''' box.
    ''' </summary>
    Private Sub btnBuyNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Cursor.Current = Cursors.WaitCursor
        Try
            EvlevikRetail.Common.Shell.Utils.RunAppWait("http://www.shop.example/buynow.aspx", "", Constants.WindowStyle.Normal, False)
        Catch ex As Exception
            EvlevikRetail.Common.Logger.Wrapper.ShowError(ex.Message, Constants.MessageType.Exception, True, False, True)

        End Try

        Cursor.Current = Cursors.Default
    End Sub

End Class
