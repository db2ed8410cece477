' Stand-in for the EvlevikRetail.Common string helpers.
Namespace EvlevikRetail.Common.Helper

    Public Module Strings

        ''' <summary>
        ''' Adds each "key=value" entry of arr into table (split at the first separator; empty
        ''' entries are passed over) and returns it. An existing key is replaced when overwrite is set.
        ''' </summary>
        Public Function ArrayToHashTable(ByVal arr As String(), ByVal table As Hashtable, ByVal separator As String, ByVal overwrite As Boolean, ByVal errDetail As String) As Hashtable
            If table Is Nothing Then table = New Hashtable
            If arr Is Nothing Then Return table
            For Each entry As String In arr
                Dim i As Integer = If(entry Is Nothing, -1, entry.IndexOf(separator))
                If i <= 0 Then Continue For
                Dim key As String = entry.Substring(0, i).Trim
                If overwrite OrElse Not table.ContainsKey(key) Then table(key) = entry.Substring(i + separator.Length)
            Next
            Return table
        End Function

        ''' <summary>
        ''' Splits text at each delimiter into parts, trimming the characters of trimChars from each.
        ''' A limit above zero caps the number of parts.
        ''' </summary>
        Public Sub Split(ByVal text As String, ByVal delimiter As String, ByRef parts As String(), ByVal limit As Integer, ByVal trimChars As String)
            Dim found As String() = If(limit > 0, text.Split({delimiter}, limit, StringSplitOptions.None), text.Split({delimiter}, StringSplitOptions.None))
            For i As Integer = 0 To found.Length - 1
                found(i) = found(i).Trim(trimChars.ToCharArray)
            Next
            parts = found
        End Sub

        ''' <summary>Writes Cyrillic letters in Latin ones; spaces become "_" when noSpaces is set.</summary>
        Public Function RusToLat(ByVal text As String, ByVal noSpaces As Boolean) As String
            Const rus As String = "абвгдеёжзийклмнопрстуфхцчшщъыьэюя"
            Dim lat As String() = {"a", "b", "v", "g", "d", "e", "e", "zh", "z", "i", "y", "k", "l", "m", "n", "o", "p", "r", "s", "t", "u", "f", "h", "ts", "ch", "sh", "sch", "", "y", "", "e", "yu", "ya"}
            Dim sb As New System.Text.StringBuilder
            For Each c As Char In text
                Dim i As Integer = rus.IndexOf(Char.ToLower(c))
                If i < 0 Then
                    sb.Append(If(noSpaces AndAlso c = " "c, "_"c, c))
                ElseIf Char.IsUpper(c) AndAlso lat(i) <> "" Then
                    sb.Append(Char.ToUpper(lat(i)(0)) & lat(i).Substring(1))
                Else
                    sb.Append(lat(i))
                End If
            Next
            Return sb.ToString
        End Function

    End Module

End Namespace
