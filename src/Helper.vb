' Reads the program's own assembly metadata through reflection and holds shared startup state in a
' module. AssemblyInfo looks up name, version, location and attribute text on whichever assembly
' holds the type it captures at construction. Common makes sure a per-user config file exists and
' looks valid, and rewrites it from an embedded template when it does not. Its public fields load
' embedded string tables and build folder paths as soon as the module is first used. StringsToArr
' turns one of those tables, written as VB string declarations, into an array of key=value lines.
Imports System.IO


''' <summary>
''' Each property reads from the assembly of the type stored by the constructor, so every result
''' describes that one assembly rather than the calling one.
''' </summary>
Public Class AssemblyInfo
    Dim myType As Type

    Sub New()
        myType = GetType(OneClickHelp)
    End Sub

    ReadOnly Property AsmName() As String
        Get
            Return myType.Assembly.GetName().Name
        End Get
    End Property

    ReadOnly Property AsmFQName() As String
        Get
            Return myType.Assembly.GetName().FullName
        End Get
    End Property

    ReadOnly Property CodeBase() As String
        Get
            Return myType.Assembly.CodeBase
        End Get
    End Property

    ''' <summary>
    ''' The attribute-based properties here and below take the first match without checking the
    ''' array, so they require the assembly to carry that attribute; an empty result makes attr(0)
    ''' throw.
    ''' </summary>
    ReadOnly Property Copyright() As String
        Get
            Dim tyCopyright As Type = _
                GetType(System.Reflection.AssemblyCopyrightAttribute)
            Dim attr() As Object = _
                myType.Assembly.GetCustomAttributes(tyCopyright, False)
            Return (CType(attr(0), System.Reflection.AssemblyCopyrightAttribute)). _
                Copyright
        End Get
    End Property

    ReadOnly Property Company() As String
        Get
            Dim tyCompany As Type = _
                GetType(System.Reflection.AssemblyCompanyAttribute)
            Dim attr() As Object = _
               myType.Assembly.GetCustomAttributes(tyCompany, False)
            Return (CType(attr(0), System.Reflection.AssemblyCompanyAttribute)).Company
        End Get
    End Property

    ReadOnly Property Description() As String
        Get
            Dim tyDescription As Type = _
                GetType(System.Reflection.AssemblyDescriptionAttribute)
            Dim attr() As Object = _
                myType.Assembly.GetCustomAttributes(tyDescription, False)
            Return (CType(attr(0), System.Reflection.AssemblyDescriptionAttribute)). _
                Description
        End Get
    End Property

    ReadOnly Property Product() As String
        Get
            Dim tyProduct As Type = _
                GetType(System.Reflection.AssemblyProductAttribute)
            Dim attr() As Object = _
                myType.Assembly.GetCustomAttributes(tyProduct, False)
            Return (CType(attr(0), System.Reflection.AssemblyProductAttribute)).Product
        End Get
    End Property

    ReadOnly Property Title() As String
        Get
            Dim tyTitle As Type = _
                GetType(System.Reflection.AssemblyTitleAttribute)
            Dim attr() As Object = _
                myType.Assembly.GetCustomAttributes(tyTitle, False)
            Return (CType(attr(0), System.Reflection.AssemblyTitleAttribute)).Title
        End Get
    End Property

    ReadOnly Property Version() As String
        Get
            Return myType.Assembly.GetName().Version.ToString()
        End Get
    End Property

    ReadOnly Property GetGuid() As String
        Get
            Dim tyGuid As Type = GetType(Runtime.InteropServices.GuidAttribute)
            Dim attr() As Object = myType.Assembly.GetCustomAttributes(tyGuid, False)
            Return (CType(attr(0), Runtime.InteropServices.GuidAttribute)).Value
        End Get
    End Property
End Class

Public Module Common

#Region "  Error Info"
    ''' <summary>
    ''' Sets configFile through ByRef and also returns it. On any exception it shows an error and
    ''' returns an empty string, though configFile may already hold the path by then.
    ''' </summary>
    Public Function InitAppCofig(ByRef configFile As String) As String
        Try
            configFile = EvlevikRetail.Common.IO.FilesAndDir.GetEnvironmentInfo("USERPROFILE", "") & "\Documents\" & "OneClickHelp\OneClickHelp.exe.config"
            ' A missing file, or one under 1200 bytes, is treated as damaged and replaced by the
            ' embedded app.txt template.
            If Not System.IO.File.Exists(configFile) OrElse EvlevikRetail.Common.IO.FilesAndDir.GetFileSize(configFile) < 1200 Then
                Dim strXmlAppConfig As Object = EvlevikRetail.Common.IO.FilesAndDir.GetEmbeddedResource(System.Reflection.Assembly.GetExecutingAssembly.Location, "app.txt", Nothing)
                ' The template's CurrentUICulture placeholder is replaced by the current culture
                ' name, such as en-US, so the new file starts in the user's culture.
                EvlevikRetail.Common.IO.FilesAndDir.WriteFile(configFile, strXmlAppConfig.ToString.Replace("CurrentUICulture", System.Globalization.CultureInfo.CurrentCulture.ToString), "")
            Else
                Dim xmlMyDoc As String = EvlevikRetail.Common.IO.FilesAndDir.FileToString(configFile, "", "")
                ' A larger file is still rebuilt if it lacks the XML declaration, the
                ' configuration element or a Language setting.
                If xmlMyDoc.IndexOf("<?xml version=""1.0""?>") = -1 Or xmlMyDoc.IndexOf("<configuration>") = -1 Or xmlMyDoc.IndexOf("<add key=""Language""") = -1 Then
                    Dim strXmlAppConfig As Object = EvlevikRetail.Common.IO.FilesAndDir.GetEmbeddedResource(System.Reflection.Assembly.GetExecutingAssembly.Location, "app.txt", Nothing)
                    EvlevikRetail.Common.IO.FilesAndDir.WriteFile(configFile, strXmlAppConfig.ToString.Replace("CurrentUICulture", System.Globalization.CultureInfo.CurrentCulture.ToString), "")
                End If
            End If
            ' Resetting attributes to Normal clears read-only or hidden flags, so the file can be
            ' written again later.
            IO.File.SetAttributes(configFile, IO.FileAttributes.Normal)
            Return configFile
        Catch ex As Exception
            EvlevikRetail.Common.Logger.Wrapper.ShowError("Error in  в .InitAppCofig " & vbCrLf & "Details: " & vbCrLf & vbCrLf & EvlevikRetail.Common.Logger.FixIt.ErrorDetails(ex), Constants.MessageType.ErrorMessage, True, False, True)
        End Try
        Return ""
    End Function

#End Region

#Region "  Initialization"

    Public ReadOnly AssInfo As New AssemblyInfo

    ''' <summary>
    ''' These fields are filled when the module is first initialised, so each embedded table is read
    ''' once and then shared.
    ''' </summary>
    Public resourceEn As String = CStr(EvlevikRetail.Common.IO.FilesAndDir.GetEmbeddedResource(System.Reflection.Assembly.GetExecutingAssembly().Location, "WordHtmlHelp.StringsEn.vb", Nothing))
    Public resource As String = CStr(EvlevikRetail.Common.IO.FilesAndDir.GetEmbeddedResource(System.Reflection.Assembly.GetExecutingAssembly().Location, "WordHtmlHelp.Strings.vb", Nothing))
    Public resourceEnErr As String = CStr(EvlevikRetail.Common.IO.FilesAndDir.GetEmbeddedResource(System.Reflection.Assembly.GetExecutingAssembly().Location, "WordHtmlHelp.ErrorsEn.vb", Nothing))
    Public resourceRuErr As String = CStr(EvlevikRetail.Common.IO.FilesAndDir.GetEmbeddedResource(System.Reflection.Assembly.GetExecutingAssembly().Location, "WordHtmlHelp.Errors.vb", Nothing))

    Public NewConfig As EvlevikRetail.Common.Config.ConfigEditor
    Public NewProject As Global.OneClickHelp.Configuration.frmPropertyGrid
    Public PublicDocuments As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonDocuments)

    Public PublicDocumentsPath As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonDocuments) & "\1ch"
    ''' <summary>
    ''' Resolves to the common documents folder, then a subfolder named after the application title,
    ''' then a file of that title ending in .lic, as in ...\Title\Title.lic.
    ''' </summary>
    Public LicenseFile As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonDocuments) & "\" & My.Application.Info.Title & "\" & My.Application.Info.Title & ".lic"
    Public ApplicationPath As String = AppDomain.CurrentDomain.BaseDirectory

    ''' <summary>
    ''' Example: the line Public Title As String = "Hi" becomes Title= "Hi" after the regex,
    ''' Title=Hi" after the quote replace, and Title=Hi after trimming. Lines without an equals sign
    ''' become empty strings rather than being removed, so the array keeps one entry per source
    ''' line. Empty or Nothing input returns Nothing.
    ''' </summary>
    Public Function StringsToArr(strings As String) As String()
        If strings Is Nothing OrElse strings = "" Then Return Nothing
        Try
            ' Only the declaration at the start of a line is removed, so a value may hold the same words.
            strings = System.Text.RegularExpressions.Regex.Replace(strings, "(?m)^\s*Public (\S+) As String ", "$1")
            ' Splitting on Cr alone leaves the Lf of each CrLf at the start of the next piece; the
            ' Trim below removes it.
            Dim strTemp As String() = strings.Replace("= """, "=").Split(ControlChars.Cr)
            For i As Integer = 0 To strTemp.Length - 1
                strTemp(i) = strTemp(i).Trim().TrimEnd(""""c)

                If strTemp(i).IndexOf("=") = -1 Then
                    strTemp(i) = ""
                End If
            Next
            Return strTemp
        Catch ex As Exception
            ' Wraps the failure in a new Exception that carries the method name, the input text
            ' and the original message.
            Throw New Exception("Errors in " & System.Reflection.MethodBase.GetCurrentMethod().Name & " " & vbCrLf & "details: " & vbCrLf & "strings = " & strings.ToString & vbCrLf & ex.Message)
        End Try
    End Function

#End Region

    Friend isConsoleMode As Boolean
    Friend CommandLineArgs As EvlevikRetail.Common.CommandLine
    Friend AssName As String
    Public Const MyExtension As String = ".1ch"

    Public IsMeLoad As Boolean
    Public isLoadParametersFromUserConfig As Boolean

    Public language As String, licInfo As String

End Module
