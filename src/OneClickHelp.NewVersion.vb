' Checks in the background, through a web service, whether a newer product version exists, and
' reports the answer as an integer event. ThreadRun names and starts the worker thread.
' IsNewVersion picks a service, makes two version queries and raises ThreadVersionEvent with 1, 0
' or 2; any exception is swallowed.
Imports HelpSoft.HtmlHelp
Imports System.Security.Permissions
Imports System.Threading
Imports System.ComponentModel
Imports EvlevikRetail.Common.IO
Imports EvlevikRetail.Forms
Imports EvlevikRetail.Common
Imports System.Security.Cryptography
Imports DirectoryRecursionEngine

Partial Public Class OneClickHelp
    Inherits System.Windows.Forms.Form

    'Define Form Options Enumerator
    Public Enum FormOptions
        Save = 0
        Load = 1
    End Enum

#Region " Delegate Declarations "
    Public Delegate Sub MarshalEventDelegate(ByVal message As Boolean)
    Public Delegate Sub MarshalEventNewVersionDelegate(ByVal message As Integer)
#End Region

#Region " Class Declarations "

#Region " Check New Version Class "
    Partial Friend Class CheckNewVersion
        'Declare varibles

        'Start the version check thread
        Friend Sub ThreadRun()
            ' A Thread object can only be started once, so a second ThreadRun call on the same
            ' instance would throw.
            _clientThread.Name = "NewVersion"
            _clientThread.Start()
        End Sub

        'Thread Raise Events
        Public Delegate Sub ThreadVersionEventEventHandler(ByVal isNewOld As Integer)

        'Thread run Method
        Private Sub IsNewVersion()

            Try
                'Create the Web Service object

                Dim ComputerName As String = "localCS-" & FilesAndDir.GetEnvironmentInfo("COMPUTERNAME", "").ToUpper
                Dim webService
                Dim hasNewVersion As Boolean
                ' Under a debugger the local service is tried first; if its ping fails, the code
                ' falls back to the remote service.
                If Debugger.IsAttached = True Then
                    webService = New localhost.Services
                Else
                    webService = New RemoteReference.Services
                End If
                Try
                    webService.GetPing()
                Catch ex As Exception
                    webService = New RemoteReference.Services
                End Try
                'make proxy serverv available for us
                System.Net.WebRequest.DefaultWebProxy.Credentials = System.Net.CredentialCache.DefaultNetworkCredentials
                ' The first query passes the current Product and Version, and its result is
                ' converted with CBool.
                hasNewVersion = CBool(webService.IsNewOldVersion(Product & "Version", Version))

                Dim NewVersionExists As Object = webService.IsNewOldVersion(Product & " 2Version", "2.10.100.0")
                ' Codes in order of priority: 1 if the first query is true, 0 if the second query
                ' returns False, otherwise 2.
                If hasNewVersion Then
                    RaiseEvent ThreadVersionEvent(1)

                ElseIf NewVersionExists = False Then
                    RaiseEvent ThreadVersionEvent(0)

                Else
                    RaiseEvent ThreadVersionEvent(2)

                End If

            Catch ex As Exception
            Finally
                ' The Finally block runs after a normal finish and after a swallowed exception
                ' alike.
                Thread.Sleep(100)
                Finalize()
            End Try

        End Sub

    End Class
#End Region

#End Region


End Class
