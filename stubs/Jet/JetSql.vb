' Part of the Jet replacement (see ADODB.vb): the one place where the program's Jet SQL is
' translated for SQLite. Only what SQLite reads differently is changed: #date# literals,
' "text" literals, the * and ? wildcards of LIKE, & string joins and the Jet functions
' UCASE, LCASE, LEN and MID. Everything else is passed on as the program wrote it.
Imports System.Globalization
Imports System.Text

Namespace ADODB

    Friend NotInheritable Class JetSql
        Private Sub New()
        End Sub

        Private Shared ReadOnly Functions As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
            {"UCASE", "UPPER"}, {"LCASE", "LOWER"}, {"LEN", "LENGTH"}, {"MID", "SUBSTR"}}

        Friend Shared Function Translate(ByVal sql As String) As String
            Dim sb As New StringBuilder
            Dim i As Integer = 0
            Dim lastWord As String = ""
            Do While i < sql.Length
                Dim ch = sql(i)
                If ch = "'"c OrElse ch = """"c Then
                    ' a text literal, with the quote doubled inside it
                    Dim j = i + 1
                    Dim lit As New StringBuilder
                    Do While j < sql.Length
                        If sql(j) = ch Then
                            If j + 1 < sql.Length AndAlso sql(j + 1) = ch Then
                                lit.Append(ch)
                                j += 2
                                Continue Do
                            End If
                            Exit Do
                        End If
                        lit.Append(sql(j))
                        j += 1
                    Loop
                    Dim s = lit.ToString()
                    ' Only * and ? are mapped, so Jet's # digit wildcard and [ ] character lists
                    ' pass through and SQLite's LIKE reads them as plain characters.
                    If lastWord = "LIKE" Then s = s.Replace("*", "%").Replace("?", "_")
                    sb.Append("'").Append(s.Replace("'", "''")).Append("'")
                    i = j + 1
                    lastWord = ""
                ElseIf ch = "["c Then
                    Dim j = sql.IndexOf("]"c, i)
                    If j < 0 Then j = sql.Length - 1
                    sb.Append(sql, i, j - i + 1)
                    i = j + 1
                    lastWord = ""
                ElseIf ch = "#"c AndAlso sql.IndexOf("#"c, i + 1) > i Then
                    Dim j = sql.IndexOf("#"c, i + 1)
                    Dim d As Date
                    Dim text = sql.Substring(i + 1, j - i - 1)
                    If Date.TryParse(text, CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then
                        sb.Append("'").Append(d.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)).Append("'")
                    Else
                        sb.Append(sql, i, j - i + 1)
                    End If
                    i = j + 1
                    lastWord = ""
                ElseIf ch = "&"c Then
                    ' SQLite's || gives Null when either side is Null, unlike Jet's &, which
                    ' treats Null as empty text.
                    sb.Append("||")
                    i += 1
                ElseIf Char.IsLetter(ch) OrElse ch = "_"c Then
                    Dim j = i
                    Do While j < sql.Length AndAlso (Char.IsLetterOrDigit(sql(j)) OrElse sql(j) = "_"c OrElse sql(j) = "$"c)
                        j += 1
                    Loop
                    Dim word = sql.Substring(i, j - i)
                    Dim k = j
                    Do While k < sql.Length AndAlso sql(k) = " "c
                        k += 1
                    Loop
                    Dim f As String = Nothing
                    If k < sql.Length AndAlso sql(k) = "("c AndAlso Functions.TryGetValue(word, f) Then word = f
                    sb.Append(word)
                    lastWord = word.ToUpperInvariant()
                    i = j
                Else
                    sb.Append(ch)
                    If Not Char.IsWhiteSpace(ch) Then lastWord = ""
                    i += 1
                End If
            Loop
            Return sb.ToString()
        End Function
    End Class

End Namespace
