' Checks the license on a background thread and reports the outcome through a shared event; a
' second nested class holds fields, an event and a thread for a version check. The caller sets
' IsShowReqLicense and then calls ThreadRun. The worker fills licInfo, sets the finished flag and
' raises ThreadLicenseEvent, and IsLicenseThreadFinished and IsLicensed can also be polled.
Imports System.Threading
Imports System.Resources

Imports DirectoryRecursionEngine
Imports WordHtmlHelp.Common
Partial Public Class OneClickHelp

#Region " Code Verifing if the License is valid "

    Private Class StartThread
        Private m_isLicenseThreadFinished As Boolean = False
        Private m_isLicensed As Boolean = False
        Private m_isShowReqLicense As Boolean = False
        ' The thread object that will do the work.
        Private ClientThread As Thread = New Thread(AddressOf IsLicenceValid)

        ''' <summary>
        ''' The thread object is created along with the instance, and a .NET thread can be started
        ''' only once, so call this once per instance.
        ''' </summary>
        Public Sub ThreadRun()
            ClientThread.Name = "TestLicense"
            ClientThread.Start()
        End Sub ' ThreadRun

        Public Sub ThreadStop()
            ClientThread.Abort()
        End Sub

        ''' <summary>
        ''' Runs on the worker thread. If the check throws, licInfo gets the exception message and
        ''' m_isLicensed keeps its prior value, which is False for a fresh instance.
        ''' </summary>
        Private Sub IsLicenceValid()
            Dim lic As New LanvaVel.HtmlHelp.License()
            Try
                lic.IsShowReqLicense = m_isShowReqLicense
                If lic.IsLicenseValid() = True Then
                    licInfo = lic.licenseInfo
                    m_isLicensed = True
                Else
                    licInfo = lic.licenseInfo
                    m_isLicensed = False
                End If
            Catch ex As Exception
                licInfo = ex.Message
            Finally
                ' Runs on every path, so the event fires even after an exception, and its handlers
                ' run on the worker thread.
                m_isLicenseThreadFinished = True
                lic = Nothing
                RaiseEvent ThreadLicenseEvent(m_isLicensed)
            End Try
        End Sub

        Public ReadOnly Property IsLicenseThreadFinished() As Boolean
            Get
                Return m_isLicenseThreadFinished
            End Get
        End Property


        Public ReadOnly Property IsLicensed() As Boolean
            Get
                Return m_isLicensed
            End Get
        End Property

        Public WriteOnly Property IsShowReqLicense() As Boolean
            Set(ByVal Value As Boolean)
                m_isShowReqLicense = Value
            End Set
        End Property

        ''' <summary>
        ''' Shared, so handlers attach to the class and hear every instance.
        ''' </summary>
        Public Shared Event ThreadLicenseEvent(ByVal isLicenseValid As Boolean)

    End Class

#End Region

#Region " Code do Verificar nova Versão "
    Partial Friend Class CheckNewVersion
        Public Version As String
        Public Product As String

        Public Shared Event ThreadVersionEvent As ThreadVersionEventEventHandler

        ' The thread object that will do the work.
        Private ReadOnly _clientThread As New Thread(AddressOf IsNewVersion)

    End Class

#End Region


End Class
