Imports EvlevikRetail.Common.Logger

Namespace Global.AppConfig.OneClickHelp

    ''' <summary>
    ''' The user's settings in the app config's appSettings: the language and the window's place.
    ''' </summary>
    Public Class ApplicationConfig

        ''' <summary>
        ''' Kept so that Save writes back into the same file the constructor read, not into whatever
        ''' project file the shared Wrapper points at.
        ''' </summary>
        Private ReadOnly _configFile As String

        Public Language As String
        Public OneclickHelpTop As String
        Public OneclickHelpLeft As String
        Public OneclickHelpWidth As String

        Public Sub New(ByVal configFile As String)
            _configFile = configFile
            Dim doc As New Xml.XmlDocument
            doc.Load(configFile)
            Language = Value(doc, "Language")
            OneclickHelpTop = Value(doc, "OneclickHelpTop")
            OneclickHelpLeft = Value(doc, "OneclickHelpLeft")
            OneclickHelpWidth = Value(doc, "OneclickHelpWidth")
        End Sub

        Private Shared Function Value(ByVal doc As Xml.XmlDocument, ByVal key As String) As String
            ' Finds the appSettings add element whose key attribute equals key. When several
            ' elements match, SelectSingleNode takes the first in document order.
            Dim add As Xml.XmlElement = doc.SelectSingleNode("/configuration/appSettings/add[@key='" & key & "']")
            ' A missing key gives Nothing. An element that has no value attribute gives an empty
            ' string from GetAttribute.
            Return If(add Is Nothing, Nothing, add.GetAttribute("value"))
        End Function

        ''' <summary>Writes one value into the appSettings of this config file.</summary>
        Public Sub Save(ByVal key As String, ByVal value As Object)
            ' Wrapper.ProjectFile is shared state. It points at this config only for the one
            ' write, and Finally puts it back even when the save throws.
            Dim current As String = Wrapper.ProjectFile
            Wrapper.ProjectFile = _configFile
            Try
                Wrapper.SaveValueToAppConfig(key, value, "appSettings", "String", "")
            Finally
                Wrapper.ProjectFile = current
            End Try
        End Sub

    End Class

End Namespace
