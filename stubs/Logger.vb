' Stand-in for the EvlevikRetail.Common logger: the error log and the XML settings writer.
Namespace EvlevikRetail.Common.Logger

    Public Module Wrapper

        ''' <summary>The application's config file.</summary>
        Public appConfigFile As String
        ''' <summary>The file SaveValueToAppConfig writes into.</summary>
        Public ProjectFile As String

        ''' <summary>
        ''' Writes the message into the dated log under the user's Documents\OneClickHelp\Logs when
        ''' writeLog is set, and shows it in a message box when show is set.
        ''' </summary>
        Public Sub ShowError(ByVal message As String, Optional ByVal type As Integer = 0, Optional ByVal show As Boolean = True,
                             Optional ByVal isCritical As Boolean = False, Optional ByVal writeLog As Boolean = True)
            If writeLog Then
                Try
                    Dim logs As String = Path.Combine(IO.FilesAndDir.GetEnvironmentInfo("USERPROFILE", ""), "Documents", "OneClickHelp", "Logs")
                    Directory.CreateDirectory(logs)
                    File.AppendAllText(Path.Combine(logs, Date.Today.ToString("yyyy-MM-dd") & ".log"),
                                       Date.Now.ToString("HH:mm:ss") & " [" & type & "] " & message & Environment.NewLine)
                Catch ex As Exception
                End Try
            End If
            If show Then
                MessageBox.Show(message, "OneClickHelp", MessageBoxButtons.OK, If(isCritical, MessageBoxIcon.Error, MessageBoxIcon.Warning))
            End If
        End Sub

        ''' <summary>
        ''' Writes one &lt;add key value/&gt; into the named section of ProjectFile, adding the
        ''' section and the key when they are missing.
        ''' </summary>
        Public Sub SaveValueToAppConfig(ByVal key As String, ByVal value As Object, ByVal section As String, ByVal type As String, Optional ByVal errDetail As String = "")
            SaveValue(ProjectFile, key, value, section)
        End Sub

        Friend Sub SaveValue(ByVal fileName As String, ByVal key As String, ByVal value As Object, ByVal section As String)
            Dim doc As New XmlDocument
            doc.Load(fileName)
            Dim sec As XmlElement = doc.DocumentElement.SelectSingleNode(section)
            If sec Is Nothing Then sec = doc.DocumentElement.AppendChild(doc.CreateElement(section))
            Dim add As XmlElement = sec.SelectSingleNode("add[@key='" & key & "']")
            If add Is Nothing Then
                add = sec.AppendChild(doc.CreateElement("add"))
                add.SetAttribute("key", key)
            End If
            add.SetAttribute("value", If(value Is Nothing, "", value.ToString))
            doc.Save(fileName)
        End Sub

        ''' <summary>Reads the value of a key in the named section, Nothing when it is missing.</summary>
        Friend Function ReadValue(ByVal fileName As String, ByVal key As String, ByVal section As String) As String
            Dim doc As New XmlDocument
            doc.Load(fileName)
            Dim add As XmlElement = doc.DocumentElement.SelectSingleNode(section & "/add[@key='" & key & "']")
            Return If(add Is Nothing, Nothing, add.GetAttribute("value"))
        End Function

    End Module

    Public Module FixIt

        Public Function ErrorDetails(ByVal ex As Exception) As String
            Return ex.GetType.FullName & ": " & ex.Message & Environment.NewLine & ex.StackTrace
        End Function

    End Module

End Namespace
