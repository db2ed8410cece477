' Stand-in for the VBJaySolutions licence framework. A licence is a text of "name=value" lines
' signed with the vendor's private key; it is valid only when the signature checks against the
' public key file (Public.snk) beside the program. No key ships with this build, so every check
' refuses and the program stays a demo.
Imports System.ComponentModel
Imports System.Security.Cryptography
Imports System.Text

Namespace VBJaySolutions.BaseRegLicense

    Public Enum enmRegHive
        HKLM
    End Enum

    Public Interface ILicensedObject
        ReadOnly Property RegKeyPath As String
        ReadOnly Property RegHive As enmRegHive
        ReadOnly Property ID As Guid
        ReadOnly Property Password As String
        ReadOnly Property IsShowRegForm As Boolean
        ReadOnly Property Product As String
        Function ShowValidatingForm(ByVal GUID As Guid) As frmValidate
        ReadOnly Property LicenseFilePath As String
        ReadOnly Property PublicKeyPath As String
        ReadOnly Property LicenseGeneratorType As Type
        Sub SetupKey(ByVal Generator As LicenseGenerator)
    End Interface

    Public Class frmValidate
        Inherits Form
    End Class

    Public MustInherit Class LicenseGenerator
    End Class

    Public Class BaseLicense
        Inherits System.ComponentModel.License

        Public LicensedTo As String
        Public SerialNumber As String
        Public Expire As DateTime = DateTime.MaxValue
        Private ReadOnly _key As String

        Friend Sub New(ByVal key As String)
            _key = key
        End Sub

        Public Overrides ReadOnly Property LicenseKey As String
            Get
                Return _key
            End Get
        End Property

        Public Overrides Sub Dispose()
        End Sub

        ''' <summary>
        ''' Reads a licence text ("name=value" lines, the last one "Signature=base64") and checks
        ''' its signature with the public key blob; Nothing when it fails or has expired.
        ''' </summary>
        Friend Shared Function Verify(ByVal text As String, ByVal publicKey As Byte()) As BaseLicense
            Dim i As Integer = text.LastIndexOf("Signature=")
            If i < 0 Then Return Nothing
            Dim body As String = text.Substring(0, i)
            Using rsa As New RSACryptoServiceProvider
                rsa.ImportCspBlob(If(publicKey.Length > 12 AndAlso publicKey(0) <> 6, publicKey.Skip(12).ToArray, publicKey))
                If Not rsa.VerifyData(Encoding.Unicode.GetBytes(body), "SHA1", Convert.FromBase64String(text.Substring(i + 10).Trim)) Then Return Nothing
            End Using
            Dim lic As New BaseLicense(body)
            For Each line As String In body.Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
                Dim p As Integer = line.IndexOf("=")
                If p < 0 Then Continue For
                Select Case line.Substring(0, p)
                    Case "LicensedTo" : lic.LicensedTo = line.Substring(p + 1)
                    Case "SerialNumber" : lic.SerialNumber = line.Substring(p + 1)
                    Case "Expire" : lic.Expire = DateTime.Parse(line.Substring(p + 1), Globalization.CultureInfo.InvariantCulture)
                End Select
            Next
            Return If(lic.Expire < DateTime.Now, Nothing, lic)
        End Function

    End Class

    ''' <summary>The licence provider named by the licensed class's LicenseProvider attribute.</summary>
    Public Class RegistryLicenseProvider
        Inherits LicenseProvider

        Public Overrides Function GetLicense(ByVal context As LicenseContext, ByVal type As Type, ByVal instance As Object, ByVal allowExceptions As Boolean) As System.ComponentModel.License
            Dim owner As ILicensedObject = TryCast(instance, ILicensedObject)
            If owner Is Nothing Then Return Nothing
            Try
                Dim keyFile As String = owner.PublicKeyPath
                If Not File.Exists(owner.LicenseFilePath) Then Return Nothing
                Return BaseLicense.Verify(File.ReadAllText(owner.LicenseFilePath, Encoding.Unicode), File.ReadAllBytes(keyFile))
            Catch ex As Exception
                If allowExceptions Then Throw New LicenseException(type, instance, ex.Message, ex)
                Return Nothing
            End Try
        End Function

    End Class

End Namespace

Namespace VBJaySolutions.RegLicense

    ''' <summary>Signs licences with the vendor's key, taken only from an existing key store.</summary>
    Public Class LicenseGenerator
        Inherits BaseRegLicense.LicenseGenerator

        Public LicenseID As Guid
        Private _rsa As RSACryptoServiceProvider

        Public Sub SetKeyFromStore(ByVal storeName As String)
            _rsa = New RSACryptoServiceProvider(New CspParameters With {.KeyContainerName = storeName, .Flags = CspProviderFlags.UseExistingKey})
        End Sub

    End Class

    ''' <summary>Builds a licence request for the licensed object and imports a licence file.</summary>
    Public Class ReqLicense

        Private ReadOnly _owner As BaseRegLicense.ILicensedObject

        Public Sub New(ByVal showForm As Boolean, ByVal owner As BaseRegLicense.ILicensedObject)
            _owner = owner
        End Sub

        ''' <summary>
        ''' Fills request with the names, the product and its ID; False, and no request, when a
        ''' name is empty.
        ''' </summary>
        Public Function CreateLicense(ByVal firstName As String, ByVal lastName As String, ByVal company As String, ByVal permanent As Boolean, ByRef request As String) As Boolean
            If firstName = "" OrElse lastName = "" OrElse company = "" Then Return False
            request = "FirstName=" & firstName & vbCrLf & "LastName=" & lastName & vbCrLf & "Company=" & company & vbCrLf &
                      "Product=" & _owner.Product & vbCrLf & "ID=" & _owner.ID.ToString & vbCrLf & "Permanent=" & permanent
            Return True
        End Function

        ''' <summary>True when the licence file holds a licence that the public key accepts.</summary>
        Public Function ImportLicense(ByVal licenseFile As String) As Boolean
            Return New BaseRegLicense.RegistryLicenseProvider().GetLicense(LicenseManager.CurrentContext, _owner.GetType, _owner, False) IsNot Nothing
        End Function

    End Class

End Namespace
