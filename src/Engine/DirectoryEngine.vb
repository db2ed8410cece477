Imports System.IO

Namespace Global.DirectoryRecursionEngine

    ''' <summary>
    ''' The build engine. It learns which job it runs from the first argument of StartRecursion,
    ''' the selected tab's caption, found among the tab captions of the loaded string resources.
    ''' The run is synchronous; its progress comes through the Shared RecursionProcessed1 event.
    ''' </summary>
    Partial Public Class DirectoryEngine
        Implements IDisposable

        Public Enum EventType
            Caption
            Files
            Folders
            [End]
            [Error]
            SysMSG
            SysErr
        End Enum

        Public Shared Event RecursionProcessed1(ByVal message As String, ByVal countFiles As String, ByVal countFolders As Integer, ByVal type As EventType)

        Public isLicensed As Boolean
        Public RuEn As String

        Private ReadOnly _source As String
        Private ReadOnly _filter As String
        Private ReadOnly _projectFile As String
        Private ReadOnly _configFile As String
        Private _stop As Boolean

        Public Sub New(ByVal source As String, ByVal filter As String, ByVal recurse As Boolean, ByVal isFile As Boolean, ByVal projectFile As String, ByVal configFile As String)
            _source = source
            _filter = filter
            _projectFile = projectFile
            _configFile = configFile
        End Sub

        Public Sub StopRecursion()
            _stop = True
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' The window adds its handler at every run: the finished engine lets them all go.
            RecursionProcessed1Event = Nothing
        End Sub

        Private Shared Sub Raise(ByVal message As String, ByVal type As EventType, Optional ByVal files As Integer = 0, Optional ByVal folders As Integer = -1)
            RaiseEvent RecursionProcessed1(message, files.ToString, folders, type)
        End Sub

        ''' <summary>The tab key (tpWord2Help, tpDirs2Help, …) whose caption is the given one.</summary>
        Friend Shared Function JobOf(ByVal caption As String) As String
            For Each res As String In {WordHtmlHelp.Common.resourceEn, WordHtmlHelp.Common.resource}
                Dim table As Hashtable = EvlevikRetail.Common.Helper.Strings.ArrayToHashTable(WordHtmlHelp.Common.StringsToArr(res), Nothing, "=", True, "")
                For Each key As String In {"tpWord2Help", "tpChm2Word", "tpDirs2Help", "tpCollection", "tpDeCompilation"}
                    If table(key) = caption Then Return key
                Next
            Next
            Return caption
        End Function

        Public Sub StartRecursion(ByVal caption As String, ByVal projectPath As String, ByVal openHelp As Boolean, ByVal navigationImages As String,
                                  ByVal chmCaption As String, ByVal folderName As String, ByVal depth As String, ByVal helpFormat As Integer,
                                  ByVal cssFile As String, ByVal lang As String, ByVal filter As String, ByVal hxsCompilation As Boolean)
            Dim started As DateTime = Now
            Try
                Select Case JobOf(caption)
                    Case Else
                        Throw New NotSupportedException(caption)
                End Select
                Raise((Now - started).ToString("hh\:mm\:ss"), EventType.End)
            Catch ex As Exception
                Raise(ex.Message, EventType.Error)
            End Try
        End Sub

    End Class

End Namespace
