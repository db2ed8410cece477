Imports System.ComponentModel

Namespace Global.LanvaVel.HtmlHelp

    ''' <summary>
    ''' Checks the licence through the licence framework, with the program's ReqLicense as the
    ''' licensed object; licenseInfo says what was found.
    ''' </summary>
    Public Class License

        Public IsShowReqLicense As Boolean
        Public licenseInfo As String

        ''' <summary>
        ''' The licensed object is made without its constructor: the check reads only its licence
        ''' members, and a window made on the checking thread would take the window's Invoke away
        ''' under Mono.
        ''' </summary>
        Public Function IsLicenseValid() As Boolean
            Dim req = CType(Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(WordHtmlHelp.ReqLicense)), WordHtmlHelp.ReqLicense)
            req.isShowReqLicense = IsShowReqLicense
            licenseInfo = req.RequestOrImportLicense()
            Return LicenseManager.IsValid(GetType(WordHtmlHelp.ReqLicense), req, Nothing)
        End Function

    End Class

    Public Module Common

        ''' <summary>Writes a new project file with every key at its default.</summary>
        Public Sub GetDefaultProjectFileFile(ByVal projectFile As String)
            EvlevikRetail.Common.IO.FilesAndDir.WriteFile(projectFile,
                EvlevikRetail.Common.IO.FilesAndDir.GetEmbeddedResource(Reflection.Assembly.GetExecutingAssembly.Location, "default.1ch", ""), "")
        End Sub

    End Module

End Namespace
