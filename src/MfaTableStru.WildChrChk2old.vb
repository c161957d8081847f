Partial Module MfaTableStru


    ''' <summary>
    ''' Replaces the first occurrence of each listed character in ExpTableStru.WCStr, writing the
    ''' result to NewStr and setting WCChk. Symbols from "@" to "|" become a dash; the brackets,
    ''' punctuation, space and double quote become an underscore.
    ''' </summary>
    Public Sub WildChrChk2old()
        ' WCChk starts at "N" on every call and only becomes "R" when a listed character is found.
        ' When nothing matches, NewStr is never assigned, so it keeps whatever an earlier call
        ' left in it.
        ExpTableStru.WCChk = "N" : ' Set to No Wild Card

        ' InStr returns 0 when the character is absent, and If treats 0 as False. A Nothing WCStr
        ' trims to an empty string, so no block runs and WCChk stays "N".
        If InStr(1, Trim(ExpTableStru.WCStr), "@") Then
            ExpTableStru.WCPos = InStr(1, Trim(ExpTableStru.WCStr), "@")
            ' Each block rebuilds NewStr from WCStr, not from NewStr. When several listed
            ' characters are present, NewStr holds only the result of the last matching block. The
            ' order of these blocks therefore decides the output. Only the first occurrence of the
            ' character is replaced. At most 14 characters after it are kept. For example,
            ' "AB@CDEFGHIJKLMNOPQR" has "@" at position 3 and becomes "AB" & "-" &
            ' "CDEFGHIJKLMNOP", which is 17 characters, and the trailing "QR" is dropped. When the
            ' character is at position 1, Mid with length 0 gives an empty prefix.
            ExpTableStru.NewStr = Trim(Mid(ExpTableStru.WCStr, 1, ExpTableStru.WCPos - 1) & "-" & Mid(ExpTableStru.WCStr, ExpTableStru.WCPos + 1, 14))
            ' "R" stays set even if a later block finds nothing, so it means at least one listed
            ' character was found.
            ExpTableStru.WCChk = "R" ' Replaced - The original String is NO LOGER VALID
        End If
        If InStr(1, Trim(ExpTableStru.WCStr), "#") Then
            ExpTableStru.WCPos = InStr(1, Trim(ExpTableStru.WCStr), "#")
            ExpTableStru.NewStr = Trim(Mid(ExpTableStru.WCStr, 1, ExpTableStru.WCPos - 1) & "-" & Mid(ExpTableStru.WCStr, ExpTableStru.WCPos + 1, 14))
            ExpTableStru.WCChk = "R" ' Replaced - The original String is NO LOGER VALID
        End If
        If InStr(1, Trim(ExpTableStru.WCStr), "$") Then
            ExpTableStru.WCPos = InStr(1, Trim(ExpTableStru.WCStr), "$")
            ExpTableStru.NewStr = Trim(Mid(ExpTableStru.WCStr, 1, ExpTableStru.WCPos - 1) & "-" & Mid(ExpTableStru.WCStr, ExpTableStru.WCPos + 1, 14))
            ExpTableStru.WCChk = "R" ' Replaced - The original String is NO LOGER VALID
        End If
        If InStr(1, Trim(ExpTableStru.WCStr), "%") Then
            ExpTableStru.WCPos = InStr(1, Trim(ExpTableStru.WCStr), "%")
            ExpTableStru.NewStr = Trim(Mid(ExpTableStru.WCStr, 1, ExpTableStru.WCPos - 1) & "-" & Mid(ExpTableStru.WCStr, ExpTableStru.WCPos + 1, 14))
            ExpTableStru.WCChk = "R" ' Replaced - The original String is NO LOGER VALID
        End If
        If InStr(1, Trim(ExpTableStru.WCStr), "^") Then
            ExpTableStru.WCPos = InStr(1, Trim(ExpTableStru.WCStr), "^")
            ExpTableStru.NewStr = Trim(Mid(ExpTableStru.WCStr, 1, ExpTableStru.WCPos - 1) & "-" & Mid(ExpTableStru.WCStr, ExpTableStru.WCPos + 1, 14))
            ExpTableStru.WCChk = "R" ' Replaced - The original String is NO LOGER VALID
        End If
        If InStr(1, Trim(ExpTableStru.WCStr), "&") Then
            ExpTableStru.WCPos = InStr(1, Trim(ExpTableStru.WCStr), "&")
            ExpTableStru.NewStr = Trim(Mid(ExpTableStru.WCStr, 1, ExpTableStru.WCPos - 1) & "-" & Mid(ExpTableStru.WCStr, ExpTableStru.WCPos + 1, 14))
            ExpTableStru.WCChk = "R" ' Replaced - The original String is NO LOGER VALID
        End If
        If InStr(1, Trim(ExpTableStru.WCStr), "*") Then
            ExpTableStru.WCPos = InStr(1, Trim(ExpTableStru.WCStr), "*")
            ExpTableStru.NewStr = Trim(Mid(ExpTableStru.WCStr, 1, ExpTableStru.WCPos - 1) & "-" & Mid(ExpTableStru.WCStr, ExpTableStru.WCPos + 1, 14))
            ExpTableStru.WCChk = "R" ' Replaced - The original String is NO LOGER VALID
        End If
        If InStr(1, Trim(ExpTableStru.WCStr), "(") Then
            ExpTableStru.WCPos = InStr(1, Trim(ExpTableStru.WCStr), "(")
            ExpTableStru.NewStr = Trim(Mid(ExpTableStru.WCStr, 1, ExpTableStru.WCPos - 1) & "-" & Mid(ExpTableStru.WCStr, ExpTableStru.WCPos + 1, 14))
            ExpTableStru.WCChk = "R" ' Replaced - The original String is NO LOGER VALID
        End If
        If InStr(1, Trim(ExpTableStru.WCStr), ")") Then
            ExpTableStru.WCPos = InStr(1, Trim(ExpTableStru.WCStr), ")")
            ExpTableStru.NewStr = Trim(Mid(ExpTableStru.WCStr, 1, ExpTableStru.WCPos - 1) & "-" & Mid(ExpTableStru.WCStr, ExpTableStru.WCPos + 1, 14))
            ExpTableStru.WCChk = "R" ' Replaced - The original String is NO LOGER VALID
        End If
        If InStr(1, Trim(ExpTableStru.WCStr), "+") Then
            ExpTableStru.WCPos = InStr(1, Trim(ExpTableStru.WCStr), "+")
            ExpTableStru.NewStr = Trim(Mid(ExpTableStru.WCStr, 1, ExpTableStru.WCPos - 1) & "-" & Mid(ExpTableStru.WCStr, ExpTableStru.WCPos + 1, 14))
            ExpTableStru.WCChk = "R" ' Replaced - The original String is NO LOGER VALID
        End If
        If InStr(1, Trim(ExpTableStru.WCStr), "=") Then
            ExpTableStru.WCPos = InStr(1, Trim(ExpTableStru.WCStr), "=")
            ExpTableStru.NewStr = Trim(Mid(ExpTableStru.WCStr, 1, ExpTableStru.WCPos - 1) & "-" & Mid(ExpTableStru.WCStr, ExpTableStru.WCPos + 1, 14))
            ExpTableStru.WCChk = "R" ' Replaced - The original String is NO LOGER VALID
        End If
        If InStr(1, Trim(ExpTableStru.WCStr), "|") Then
            ExpTableStru.WCPos = InStr(1, Trim(ExpTableStru.WCStr), "|")
            ExpTableStru.NewStr = Trim(Mid(ExpTableStru.WCStr, 1, ExpTableStru.WCPos - 1) & "-" & Mid(ExpTableStru.WCStr, ExpTableStru.WCPos + 1, 14))
            ExpTableStru.WCChk = "R" ' Replaced - The original String is NO LOGER VALID
        End If
        ' From here on the replacement character is an underscore instead of a dash.
        If InStr(1, Trim(ExpTableStru.WCStr), "[") Then
            ExpTableStru.WCPos = InStr(1, Trim(ExpTableStru.WCStr), "[")
            ExpTableStru.NewStr = Trim(Mid(ExpTableStru.WCStr, 1, ExpTableStru.WCPos - 1) & "_" & Mid(ExpTableStru.WCStr, ExpTableStru.WCPos + 1, 14))
            ExpTableStru.WCChk = "R" ' Replaced - The original String is NO LOGER VALID
        End If
        If InStr(1, Trim(ExpTableStru.WCStr), "]") Then
            ExpTableStru.WCPos = InStr(1, Trim(ExpTableStru.WCStr), "]")
            ExpTableStru.NewStr = Trim(Mid(ExpTableStru.WCStr, 1, ExpTableStru.WCPos - 1) & "_" & Mid(ExpTableStru.WCStr, ExpTableStru.WCPos + 1, 14))
            ExpTableStru.WCChk = "R" ' Replaced - The original String is NO LOGER VALID
        End If
        If InStr(1, Trim(ExpTableStru.WCStr), "{") Then
            ExpTableStru.WCPos = InStr(1, Trim(ExpTableStru.WCStr), "{")
            ExpTableStru.NewStr = Trim(Mid(ExpTableStru.WCStr, 1, ExpTableStru.WCPos - 1) & "_" & Mid(ExpTableStru.WCStr, ExpTableStru.WCPos + 1, 14))
            ExpTableStru.WCChk = "R" ' Replaced - The original String is NO LOGER VALID
        End If
        If InStr(1, Trim(ExpTableStru.WCStr), "}") Then
            ExpTableStru.WCPos = InStr(1, Trim(ExpTableStru.WCStr), "}")
            ExpTableStru.NewStr = Trim(Mid(ExpTableStru.WCStr, 1, ExpTableStru.WCPos - 1) & "_" & Mid(ExpTableStru.WCStr, ExpTableStru.WCPos + 1, 14))
            ExpTableStru.WCChk = "R" ' Replaced - The original String is NO LOGER VALID
        End If
        If InStr(1, Trim(ExpTableStru.WCStr), ";") Then
            ExpTableStru.WCPos = InStr(1, Trim(ExpTableStru.WCStr), ";")
            ExpTableStru.NewStr = Trim(Mid(ExpTableStru.WCStr, 1, ExpTableStru.WCPos - 1) & "_" & Mid(ExpTableStru.WCStr, ExpTableStru.WCPos + 1, 14))
            ExpTableStru.WCChk = "R" ' Replaced - The original String is NO LOGER VALID
        End If
        If InStr(1, Trim(ExpTableStru.WCStr), ":") Then
            ExpTableStru.WCPos = InStr(1, Trim(ExpTableStru.WCStr), ":")
            ExpTableStru.NewStr = Trim(Mid(ExpTableStru.WCStr, 1, ExpTableStru.WCPos - 1) & "_" & Mid(ExpTableStru.WCStr, ExpTableStru.WCPos + 1, 14))
            ExpTableStru.WCChk = "R" ' Replaced - The original String is NO LOGER VALID
        End If
        If InStr(1, Trim(ExpTableStru.WCStr), "'") Then
            ExpTableStru.WCPos = InStr(1, Trim(ExpTableStru.WCStr), "'")
            ExpTableStru.NewStr = Trim(Mid(ExpTableStru.WCStr, 1, ExpTableStru.WCPos - 1) & "_" & Mid(ExpTableStru.WCStr, ExpTableStru.WCPos + 1, 14))
            ExpTableStru.WCChk = "R" ' Replaced - The original String is NO LOGER VALID
        End If
        If InStr(1, Trim(ExpTableStru.WCStr), "/") Then
            ExpTableStru.WCPos = InStr(1, Trim(ExpTableStru.WCStr), "/")
            ExpTableStru.NewStr = Trim(Mid(ExpTableStru.WCStr, 1, ExpTableStru.WCPos - 1) & "_" & Mid(ExpTableStru.WCStr, ExpTableStru.WCPos + 1, 14))
            ExpTableStru.WCChk = "R" ' Replaced - The original String is NO LOGER VALID
        End If
        If InStr(1, Trim(ExpTableStru.WCStr), "?") Then
            ExpTableStru.WCPos = InStr(1, Trim(ExpTableStru.WCStr), "?")
            ExpTableStru.NewStr = Trim(Mid(ExpTableStru.WCStr, 1, ExpTableStru.WCPos - 1) & "_" & Mid(ExpTableStru.WCStr, ExpTableStru.WCPos + 1, 14))
            ExpTableStru.WCChk = "R" ' Replaced - The original String is NO LOGER VALID
        End If
        If InStr(1, Trim(ExpTableStru.WCStr), ".") Then
            ExpTableStru.WCPos = InStr(1, Trim(ExpTableStru.WCStr), ".")
            ExpTableStru.NewStr = Trim(Mid(ExpTableStru.WCStr, 1, ExpTableStru.WCPos - 1) & "_" & Mid(ExpTableStru.WCStr, ExpTableStru.WCPos + 1, 14))
            ExpTableStru.WCChk = "R" ' Replaced - The original String is NO LOGER VALID
        End If
        If InStr(1, Trim(ExpTableStru.WCStr), ">") Then
            ExpTableStru.WCPos = InStr(1, Trim(ExpTableStru.WCStr), ">")
            ExpTableStru.NewStr = Trim(Mid(ExpTableStru.WCStr, 1, ExpTableStru.WCPos - 1) & "_" & Mid(ExpTableStru.WCStr, ExpTableStru.WCPos + 1, 14))
            ExpTableStru.WCChk = "R" ' Replaced - The original String is NO LOGER VALID
        End If
        If InStr(1, Trim(ExpTableStru.WCStr), ",") Then
            ExpTableStru.WCPos = InStr(1, Trim(ExpTableStru.WCStr), ",")
            ExpTableStru.NewStr = Trim(Mid(ExpTableStru.WCStr, 1, ExpTableStru.WCPos - 1) & "_" & Mid(ExpTableStru.WCStr, ExpTableStru.WCPos + 1, 14))
            ExpTableStru.WCChk = "R" ' Replaced - The original String is NO LOGER VALID
        End If
        If InStr(1, Trim(ExpTableStru.WCStr), "<") Then
            ExpTableStru.WCPos = InStr(1, Trim(ExpTableStru.WCStr), "<")
            ExpTableStru.NewStr = Trim(Mid(ExpTableStru.WCStr, 1, ExpTableStru.WCPos - 1) & "_" & Mid(ExpTableStru.WCStr, ExpTableStru.WCPos + 1, 14))
            ExpTableStru.WCChk = "R" ' Replaced - The original String is NO LOGER VALID
        End If
        ' The search runs on the trimmed string, so only a space inside the name is found; leading
        ' and trailing spaces never set "R". The outer Trim also strips them from NewStr.
        If InStr(1, Trim(ExpTableStru.WCStr), " ") Then
            ExpTableStru.WCPos = InStr(1, Trim(ExpTableStru.WCStr), " ")
            ExpTableStru.NewStr = Trim(Mid(ExpTableStru.WCStr, 1, ExpTableStru.WCPos - 1) & "_" & Mid(ExpTableStru.WCStr, ExpTableStru.WCPos + 1, 14))
            ExpTableStru.WCChk = "R" ' Replaced - The original String is NO LOGER VALID
        End If

        ' Chr$(34) is the double quote, which cannot be written directly inside a string literal
        ' here.
        If InStr(1, Trim(ExpTableStru.WCStr), Chr(34)) Then
            ExpTableStru.WCPos = InStr(1, Trim(ExpTableStru.WCStr), Chr(34))
            ExpTableStru.NewStr = Trim(Mid(ExpTableStru.WCStr, 1, ExpTableStru.WCPos - 1) & "_" & Mid(ExpTableStru.WCStr, ExpTableStru.WCPos + 1, 14))
            ExpTableStru.WCChk = "R" ' Replaced - The original String is NO LOGER VALID
        End If
    End Sub

End Module
