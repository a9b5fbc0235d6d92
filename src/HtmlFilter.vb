''' <summary>
''' Strips from an HTML string every match of each non-empty regex pattern in turn, each pattern
''' running on the output of the previous one. Matching defaults to case-insensitive, with the dot
''' also spanning line breaks.
''' </summary>
Public Class HtmlFilter
    Public Function Filter(ByVal htmlText As String, ByVal patterns As ArrayList, Optional ByVal regOption As Text.RegularExpressions.RegexOptions = Text.RegularExpressions.RegexOptions.IgnoreCase Or Text.RegularExpressions.RegexOptions.Singleline) As String
        Dim reg(patterns.Count) As Text.RegularExpressions.Regex
        Filter = htmlText

        For i As Integer = 0 To patterns.Count - 1
            If patterns(i) <> "" Then
                reg(i) = New Text.RegularExpressions.Regex(patterns(i), regOption)
                Filter = reg(i).Replace(Filter, "")
            End If
        Next
    End Function
End Class
