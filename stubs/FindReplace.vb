' Stand-in for the EvlevikRetail.Common regular expression helper.
Imports System.Text.RegularExpressions

Namespace EvlevikRetail.Common.RegexExp

    Public Class FindReplace

        <Flags()>
        Public Enum regexExpOptions
            IgnoreCase = RegexOptions.IgnoreCase
            Multiline = RegexOptions.Multiline
            RightToLeft = RegexOptions.RightToLeft
        End Enum

        Private ReadOnly _text As String

        Public Sub New(ByVal text As String)
            _text = text
        End Sub

        ''' <summary>The first match of pattern in the text ("" when none); only the first group when firstGroup is set.</summary>
        Public Function GetOneMatch(ByVal pattern As String, ByVal firstGroup As Boolean, ByVal options As regexExpOptions) As String
            Dim m As Match = Regex.Match(_text, pattern, CType(options, RegexOptions))
            If Not m.Success Then Return ""
            Return If(firstGroup, m.Groups(1).Value, m.Value)
        End Function

        ''' <summary>The text with every match of pattern replaced ($1… name the groups).</summary>
        Public Function ReplaceAll(ByVal pattern As String, ByVal replacement As String) As String
            Return Regex.Replace(_text, pattern, replacement)
        End Function

    End Class

End Namespace
