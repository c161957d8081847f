' Replaces each punctuation and symbol character in the shared string WCStr with a hyphen and sets
' the shared flag WCChk to "R" if it changed anything, or leaves it at "N" if nothing matched.
' WCStr, WCChk, WCPos and NewStr are not declared here, so callers load WCStr first and read WCStr
' and WCChk afterwards. Characters are handled one kind at a time in a fixed order, and each loop
' runs until that character is gone. Each replacement keeps at most 14 characters after the
' replaced one, so later text can be cut off. "#", "\" and "-" are not in the list and pass
' through unchanged.
Partial Module MfaTableStru
    Public Sub WildChrChkold()
        ' Resets the flag on every call so a caller can tell whether this run made a change. Every
        ' loop below sets it to "R" on its first replacement.
        WCChk = "N"
        ' The test runs on the trimmed string, but the position is taken from the untrimmed one.
        ' That still finds the same character, because Trim only removes spaces. Each pass removes
        ' at least one "~" and adds only a hyphen, which no loop looks for, so the loop always
        ' ends.
        While InStr(1, Trim(WCStr), "~") <> 0
            WCPos = InStr(1, WCStr, "~")
            ' Worked example: WCStr "AB~CDEFGHIJKLMNOPQRS" gives WCPos 3, so the result is "AB" +
            ' "-" + Mid(,4,14) = "AB-CDEFGHIJKLMNOP". The last two letters are dropped by the
            ' 14-character limit. Trim also removes spaces that the cut exposes at either end.
            NewStr = Trim(Mid(WCStr, 1, WCPos - 1) + "-" + Mid(WCStr, WCPos + 1, 14))
            WCChk = "R"
            WCStr = NewStr
        End While

        ' Each later block repeats the same pattern for one character. Because each runs on the
        ' string the earlier blocks have already cut, a string with several symbols can be
        ' shortened more than once.
        While InStr(1, Trim(WCStr), "_") <> 0
            WCPos = InStr(1, WCStr, "_")
            NewStr = Trim(Mid(WCStr, 1, WCPos - 1) + "-" + Mid(WCStr, WCPos + 1, 14))
            WCChk = "R"
            WCStr = NewStr
        End While

        While InStr(1, Trim(WCStr), "`") <> 0
            WCPos = InStr(1, WCStr, "`")
            NewStr = Trim(Mid(WCStr, 1, WCPos - 1) + "-" + Mid(WCStr, WCPos + 1, 14))
            WCChk = "R"
            WCStr = NewStr
        End While

        While InStr(1, Trim(WCStr), "!") <> 0
            WCPos = InStr(1, WCStr, "!")
            NewStr = Trim(Mid(WCStr, 1, WCPos - 1) + "-" + Mid(WCStr, WCPos + 1, 14))
            WCChk = "R"
            WCStr = NewStr
        End While

        While InStr(1, Trim(WCStr), "@") <> 0
            WCPos = InStr(1, WCStr, "@")
            NewStr = Trim(Mid(WCStr, 1, WCPos - 1) + "-" + Mid(WCStr, WCPos + 1, 14))
            WCChk = "R"
            WCStr = NewStr
        End While

        While InStr(1, Trim(WCStr), "$") <> 0
            WCPos = InStr(1, WCStr, "$")
            NewStr = Trim(Mid(WCStr, 1, WCPos - 1) + "-" + Mid(WCStr, WCPos + 1, 14))
            WCChk = "R"
            WCStr = NewStr
        End While


        While InStr(1, Trim(WCStr), "%") <> 0
            WCPos = InStr(1, WCStr, "%")
            NewStr = Trim(Mid(WCStr, 1, WCPos - 1) + "-" + Mid(WCStr, WCPos + 1, 14))
            WCChk = "R"
            WCStr = NewStr
        End While

        While InStr(1, Trim(WCStr), "^") <> 0
            WCPos = InStr(1, WCStr, "^")
            NewStr = Trim(Mid(WCStr, 1, WCPos - 1) + "-" + Mid(WCStr, WCPos + 1, 14))
            WCChk = "R"
            WCStr = NewStr
        End While

        While InStr(1, Trim(WCStr), "&") <> 0
            WCPos = InStr(1, WCStr, "&")
            NewStr = Trim(Mid(WCStr, 1, WCPos - 1) + "-" + Mid(WCStr, WCPos + 1, 14))
            WCChk = "R"
            WCStr = NewStr
        End While

        While InStr(1, Trim(WCStr), "*") <> 0
            WCPos = InStr(1, WCStr, "*")
            NewStr = Trim(Mid(WCStr, 1, WCPos - 1) + "-" + Mid(WCStr, WCPos + 1, 14))
            WCChk = "R"
            WCStr = NewStr
        End While

        While InStr(1, Trim(WCStr), "(") <> 0
            WCPos = InStr(1, WCStr, "(")
            NewStr = Trim(Mid(WCStr, 1, WCPos - 1) + "-" + Mid(WCStr, WCPos + 1, 14))
            WCChk = "R"
            WCStr = NewStr
        End While

        While InStr(1, Trim(WCStr), ")") <> 0
            WCPos = InStr(1, WCStr, ")")
            NewStr = Trim(Mid(WCStr, 1, WCPos - 1) + "-" + Mid(WCStr, WCPos + 1, 14))
            WCChk = "R"
            WCStr = NewStr
        End While

        While InStr(1, Trim(WCStr), "+") <> 0
            WCPos = InStr(1, WCStr, "+")
            NewStr = Trim(Mid(WCStr, 1, WCPos - 1) + "-" + Mid(WCStr, WCPos + 1, 14))
            WCChk = "R"
            WCStr = NewStr
        End While

        While InStr(1, Trim(WCStr), "=") <> 0
            WCPos = InStr(1, WCStr, "=")
            NewStr = Trim(Mid(WCStr, 1, WCPos - 1) + "-" + Mid(WCStr, WCPos + 1, 14))
            WCChk = "R"
            WCStr = NewStr
        End While

        While InStr(1, Trim(WCStr), "|") <> 0
            WCPos = InStr(1, WCStr, "|")
            NewStr = Trim(Mid(WCStr, 1, WCPos - 1) + "-" + Mid(WCStr, WCPos + 1, 14))
            WCChk = "R"
            WCStr = NewStr
        End While

        While InStr(1, Trim(WCStr), "[") <> 0
            WCPos = InStr(1, WCStr, "[")
            NewStr = Trim(Mid(WCStr, 1, WCPos - 1) + "-" + Mid(WCStr, WCPos + 1, 14))
            WCChk = "R"
            WCStr = NewStr
        End While

        While InStr(1, Trim(WCStr), "]") <> 0
            WCPos = InStr(1, WCStr, "]")
            NewStr = Trim(Mid(WCStr, 1, WCPos - 1) + "-" + Mid(WCStr, WCPos + 1, 14))
            WCChk = "R"
            WCStr = NewStr
        End While

        While InStr(1, Trim(WCStr), "{") <> 0
            WCPos = InStr(1, WCStr, "{")
            NewStr = Trim(Mid(WCStr, 1, WCPos - 1) + "-" + Mid(WCStr, WCPos + 1, 14))
            WCChk = "R"
            WCStr = NewStr
        End While

        While InStr(1, Trim(WCStr), "}") <> 0
            WCPos = InStr(1, WCStr, "}")
            NewStr = Trim(Mid(WCStr, 1, WCPos - 1) + "-" + Mid(WCStr, WCPos + 1, 14))
            WCChk = "R"
            WCStr = NewStr
        End While

        While InStr(1, Trim(WCStr), ";") <> 0
            WCPos = InStr(1, WCStr, ";")
            NewStr = Trim(Mid(WCStr, 1, WCPos - 1) + "-" + Mid(WCStr, WCPos + 1, 14))
            WCChk = "R"
            WCStr = NewStr
        End While

        While InStr(1, Trim(WCStr), ":") <> 0
            WCPos = InStr(1, WCStr, ":")
            NewStr = Trim(Mid(WCStr, 1, WCPos - 1) + "-" + Mid(WCStr, WCPos + 1, 14))
            WCChk = "R"
            WCStr = NewStr
        End While

        ' Single quotes become hyphens here, like the other symbols.
        While InStr(1, Trim(WCStr), "'") <> 0
            WCPos = InStr(1, WCStr, "'")
            NewStr = Trim(Mid(WCStr, 1, WCPos - 1) + "-" + Mid(WCStr, WCPos + 1, 14))
            WCChk = "R"
            WCStr = NewStr
        End While

        While InStr(1, Trim(WCStr), "/") <> 0
            WCPos = InStr(1, WCStr, "/")
            NewStr = Trim(Mid(WCStr, 1, WCPos - 1) + "-" + Mid(WCStr, WCPos + 1, 14))
            WCChk = "R"
            WCStr = NewStr
        End While

        While InStr(1, Trim(WCStr), "?") <> 0
            WCPos = InStr(1, WCStr, "?")
            NewStr = Trim(Mid(WCStr, 1, WCPos - 1) + "-" + Mid(WCStr, WCPos + 1, 14))
            WCChk = "R"
            WCStr = NewStr
        End While


        ' A period is replaced as well, so any dots in WCStr turn into hyphens too.
        While InStr(1, Trim(WCStr), ".") <> 0
            WCPos = InStr(1, WCStr, ".")
            NewStr = Trim(Mid(WCStr, 1, WCPos - 1) + "-" + Mid(WCStr, WCPos + 1, 14))
            WCChk = "R"
            WCStr = NewStr
        End While

        While InStr(1, Trim(WCStr), ">") <> 0
            WCPos = InStr(1, WCStr, ">")
            NewStr = Trim(Mid(WCStr, 1, WCPos - 1) + "-" + Mid(WCStr, WCPos + 1, 14))
            WCChk = "R"
            WCStr = NewStr
        End While

        While InStr(1, Trim(WCStr), ",") <> 0
            WCPos = InStr(1, WCStr, ",")
            NewStr = Trim(Mid(WCStr, 1, WCPos - 1) + "-" + Mid(WCStr, WCPos + 1, 14))
            WCChk = "R"
            WCStr = NewStr
        End While

        While InStr(1, Trim(WCStr), "<") <> 0
            WCPos = InStr(1, WCStr, "<")
            NewStr = Trim(Mid(WCStr, 1, WCPos - 1) + "-" + Mid(WCStr, WCPos + 1, 14))
            WCChk = "R"
            WCStr = NewStr
        End While

        ' Spaces are handled after all symbols. Only spaces inside the trimmed text count, so
        ' leading and trailing spaces never set WCChk.
        While InStr(1, Trim(WCStr), Chr(32)) <> 0
            ' The position is found in the trimmed string and then moved right by the number of
            ' leading spaces. For example, "  AB CD" gives 3 in "AB CD", plus 2 leading spaces, so
            ' WCPos is 5, the real space.
            WCPos = InStr(1, Trim(WCStr), Chr(32)) + Len(WCStr) - Len(LTrim(WCStr))
            ' With the example above, "  AB" + "-" + "CD" is trimmed to "AB-CD". Once the first
            ' pass has trimmed the string, the leading-space offset is 0 from then on.
            NewStr = Trim(Mid(WCStr, 1, WCPos - 1) + "-" + Mid(WCStr, WCPos + 1, 14))
            WCChk = "R"
            WCStr = NewStr
        End While

        ' Chr(34), the double quote, is handled last with the same replace-and-truncate step. So a
        ' quote that was already cut off by an earlier truncation never sets the flag.
        While InStr(1, Trim(WCStr), Chr(34)) <> 0
            WCPos = InStr(1, WCStr, Chr(34))
            NewStr = Trim(Mid(WCStr, 1, WCPos - 1) + "-" + Mid(WCStr, WCPos + 1, 14))
            WCChk = "R"
            WCStr = NewStr
        End While

    End Sub

End Module
