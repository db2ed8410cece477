Imports DirectoryRecursionEngine
Imports EventType = DirectoryRecursionEngine.DirectoryEngine.EventType

''' <summary>Runs a job of the build engine as the window runs it, and keeps the events it raised.</summary>
Public Class Engine

    ''' <summary>
    ''' Every event raised during each Run, in order, as type and message; entries pile up across
    ''' runs of the same instance.
    ''' </summary>
    Public ReadOnly Events As New List(Of Tuple(Of EventType, String))
    Public ReadOnly Engine As DirectoryEngine

    ''' <summary>
    ''' licensed defaults to False, so each job runs unlicensed unless a test asks otherwise.
    ''' </summary>
    Public Sub New(ByVal source As String, ByVal filter As String, ByVal projectFile As String, Optional ByVal licensed As Boolean = False)
        Engine = New DirectoryEngine(source, filter, True, False, projectFile, "")
        Engine.isLicensed = licensed
    End Sub

    Public Function Run(ByVal tab As String, ByVal projectPath As String, Optional ByVal caption As String = "Help", Optional ByVal format As Integer = 0,
                        Optional ByVal css As String = "Word", Optional ByVal depth As String = "99", Optional ByVal folderName As String = "",
                        Optional ByVal images As String = "", Optional ByVal hxs As Boolean = False, Optional ByVal filter As String = ".htm*",
                        Optional ByVal onEvent As Action(Of EventType, String) = Nothing) As Engine
        ' The handler takes the event's four parameters but keeps only type and message; the file
        ' and folder counts are dropped.
        Dim handler As DirectoryEngine.RecursionProcessed1EventHandler =
            Sub(message, files, folders, type)
                Events.Add(Tuple.Create(type, message))
                If onEvent IsNot Nothing Then onEvent(type, message)
            End Sub
        ' RecursionProcessed1 is a Shared event, so the handler comes off in Finally; without that
        ' it would go on recording events of later runs, even after an exception.
        AddHandler DirectoryEngine.RecursionProcessed1, handler
        Try
            Engine.StartRecursion(tab, projectPath, False, images, caption, folderName, depth, format, css, "1033", filter, hxs)
        Finally
            RemoveHandler DirectoryEngine.RecursionProcessed1, handler
        End Try
        ' Returns itself, so a test can start a run and read Events or Message in one expression.
        Return Me
    End Function

    ''' <summary>The message of the first event of the type, Nothing when none was raised.</summary>
    Public Function Message(ByVal type As EventType) As String
        ' Only the first message of the type is returned; FirstOrDefault gives Nothing when none
        ' matched, which tests use to check that an event never came.
        Return Events.Where(Function(e) e.Item1 = type).Select(Function(e) e.Item2).FirstOrDefault
    End Function

End Class
