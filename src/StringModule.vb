''' <summary>
''' Splits text on any of a set of delimiter characters, discarding empty pieces, and picks one
''' piece by index; it also reverses a string. GetNumString returns "" for empty input, empty
''' delimiters or an index past the end, so "1,,2" split on "," at index 1 gives "2".
''' </summary>
Module StringModule
    Public Function GetStringArray(strVal As String, chSegs As String) As String()
        If strVal.Length = 0 OrElse chSegs.Length = 0 Then Return Nothing

        Dim chDelimiter() As Char = chSegs.ToCharArray
        Return strVal.Split(chDelimiter, StringSplitOptions.RemoveEmptyEntries)
    End Function

    Public Function GetNumString(strVal As String, chSegs As String, nIndex As Integer) As String
        Dim nSegment() As String = GetStringArray(strVal, chSegs)
        If nSegment Is Nothing Then Return ""
        If nIndex >= nSegment.Length Then Return ""
        Return nSegment(nIndex)
    End Function

    Public Function ReverseString(strInput As String) As String
        If strInput.Length <= 1 Then Return strInput
        Dim c() As Char = strInput.ToCharArray()
        Array.Reverse(c)
        Return New String(c)
    End Function

End Module
