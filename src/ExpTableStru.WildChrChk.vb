' Rewrites the text held in WCStr so that its trimmed form holds none of a fixed set of
' punctuation marks, spaces or double quotes, putting a hyphen in place of each one and reporting
' the outcome through two flags. WildChrChk takes no parameters: a caller puts the text in WCStr,
' calls it, then reads the new WCStr together with WCChk and NeedCopy. WCPos and NewStr only carry
' the match position and the rebuilt text from one step of a loop to the next.
Imports System.Windows.Forms
Imports ADODB
Imports ADOX
Imports System.DirectoryServices
Partial Module ExpTableStru

    ''' <summary>
    ''' Replaces each listed character with a hyphen, one occurrence at a time, in the fixed order
    ''' of the loops below. The hyphen is not in the list, so each loop ends. Adding "-" to the list
    ''' would make its loop run forever.
    ''' </summary>
    Public Sub WildChrChk()

        ' Reset on every call, so a "Y" from an earlier value never carries over; only the
        ' hash-sign loop sets it to "Y".
        NeedCopy = "N"

        ' Likewise reset here. Any loop that replaces at least one character sets it to "R", so
        ' after the call "R" says that the text changed but not which character caused it.
        WCChk = "N"
        ' An empty or Nothing value matches in no loop, so both flags stay "N".
        Do While InStr(1, Trim(WCStr), "~") <> 0
            ' The loop test and this line run the same search, so each pass handles the first
            ' remaining tilde, and the test then runs again on the rebuilt text.
            WCPos = InStr(1, Trim(WCStr), "~")
            ' Keeps everything before the match but only 14 characters after it, so each
            ' replacement can shorten the value. Example: "AB~CDEFGHIJKLMNOPQRS" (20 characters)
            ' becomes "AB-CDEFGHIJKLMNOP" (17). A match at position 1 gives an empty prefix.
            NewStr = Trim(Mid(WCStr, 1, CInt(WCPos - 1)) & "-" & Mid(WCStr, CInt(WCPos + 1), 14))
            WCChk = "R"
            ' Storing the rebuilt text is what lets the loop end. The test searches WCStr again,
            ' and it now holds one tilde fewer, or fewer still after a cut.
            WCStr = NewStr
        Loop
        ' Same pattern as the tilde loop. Example: "A_B_C" becomes "A-B_C" on the first pass and
        ' "A-B-C" on the second, after which no underscore is left and the loop ends.
        Do While InStr(1, Trim(WCStr), "_") <> 0
            WCPos = InStr(1, Trim(WCStr), "_")
            NewStr = Trim(Mid(WCStr, 1, CInt(WCPos - 1)) & "-" & Mid(WCStr, CInt(WCPos + 1), 14))
            WCChk = "R"
            WCStr = NewStr
        Loop
        Do While InStr(1, Trim(WCStr), "`") <> 0
            WCPos = InStr(1, Trim(WCStr), "`")
            NewStr = Trim(Mid(WCStr, 1, CInt(WCPos - 1)) & "-" & Mid(WCStr, CInt(WCPos + 1), 14))
            WCChk = "R"
            WCStr = NewStr
        Loop
        Do While InStr(1, Trim(WCStr), "!") <> 0
            WCPos = InStr(1, Trim(WCStr), "!")
            NewStr = Trim(Mid(WCStr, 1, CInt(WCPos - 1)) & "-" & Mid(WCStr, CInt(WCPos + 1), 14))
            WCChk = "R"
            WCStr = NewStr
        Loop
        Do While InStr(1, Trim(WCStr), "@") <> 0
            WCPos = InStr(1, Trim(WCStr), "@")
            NewStr = Trim(Mid(WCStr, 1, CInt(WCPos - 1)) & "-" & Mid(WCStr, CInt(WCPos + 1), 14))
            WCChk = "R"
            WCStr = NewStr
        Loop
        ' Earlier loops may already have cut the text. A hash sign beyond such a cut is gone and
        ' leaves NeedCopy at "N".
        Do While InStr(1, Trim(WCStr), "#") <> 0
            WCPos = InStr(1, Trim(WCStr), "#")
            NewStr = Trim(Mid(WCStr, 1, CInt(WCPos - 1)) & "-" & Mid(WCStr, CInt(WCPos + 1), 14))
            WCChk = "R"
            WCStr = NewStr
            ' Set inside the loop, so NeedCopy turns "Y" only when at least one hash sign was
            ' actually replaced; no later loop touches it.
            NeedCopy = "Y"
        Loop
        Do While InStr(1, Trim(WCStr), "$") <> 0
            WCPos = InStr(1, Trim(WCStr), "$")
            NewStr = Trim(Mid(WCStr, 1, CInt(WCPos - 1)) & "-" & Mid(WCStr, CInt(WCPos + 1), 14))
            WCChk = "R"
            WCStr = NewStr
        Loop
        Do While InStr(1, Trim(WCStr), "%") <> 0
            WCPos = InStr(1, Trim(WCStr), "%")
            NewStr = Trim(Mid(WCStr, 1, CInt(WCPos - 1)) & "-" & Mid(WCStr, CInt(WCPos + 1), 14))
            WCChk = "R"
            WCStr = NewStr
        Loop
        Do While InStr(1, Trim(WCStr), "^") <> 0
            WCPos = InStr(1, Trim(WCStr), "^")
            NewStr = Trim(Mid(WCStr, 1, CInt(WCPos - 1)) & "-" & Mid(WCStr, CInt(WCPos + 1), 14))
            WCChk = "R"
            WCStr = NewStr
        Loop
        Do While InStr(1, Trim(WCStr), "&") <> 0
            WCPos = InStr(1, Trim(WCStr), "&")
            NewStr = Trim(Mid(WCStr, 1, CInt(WCPos - 1)) & "-" & Mid(WCStr, CInt(WCPos + 1), 14))
            WCChk = "R"
            WCStr = NewStr
        Loop
        Do While InStr(1, Trim(WCStr), "*") <> 0
            WCPos = InStr(1, Trim(WCStr), "*")
            NewStr = Trim(Mid(WCStr, 1, CInt(WCPos - 1)) & "-" & Mid(WCStr, CInt(WCPos + 1), 14))
            WCChk = "R"
            WCStr = NewStr
        Loop
        Do While InStr(1, Trim(WCStr), "(") <> 0
            ' Example with the next loop: "F(X)" has the opening bracket at position 2 and becomes
            ' "F" & "-" & "X)" = "F-X)"; the closing-bracket loop then turns it into "F-X-".
            WCPos = InStr(1, Trim(WCStr), "(")
            NewStr = Trim(Mid(WCStr, 1, CInt(WCPos - 1)) & "-" & Mid(WCStr, CInt(WCPos + 1), 14))
            WCChk = "R"
            WCStr = NewStr
        Loop
        Do While InStr(1, Trim(WCStr), ")") <> 0
            WCPos = InStr(1, Trim(WCStr), ")")
            NewStr = Trim(Mid(WCStr, 1, CInt(WCPos - 1)) & "-" & Mid(WCStr, CInt(WCPos + 1), 14))
            WCChk = "R"
            WCStr = NewStr
        Loop
        Do While InStr(1, Trim(WCStr), "+") <> 0
            WCPos = InStr(1, Trim(WCStr), "+")
            NewStr = Trim(Mid(WCStr, 1, CInt(WCPos - 1)) & "-" & Mid(WCStr, CInt(WCPos + 1), 14))
            WCChk = "R"
            WCStr = NewStr
        Loop
        Do While InStr(1, Trim(WCStr), "=") <> 0
            WCPos = InStr(1, Trim(WCStr), "=")
            NewStr = Trim(Mid(WCStr, 1, CInt(WCPos - 1)) & "-" & Mid(WCStr, CInt(WCPos + 1), 14))
            WCChk = "R"
            WCStr = NewStr
        Loop
        Do While InStr(1, Trim(WCStr), "|") <> 0
            WCPos = InStr(1, Trim(WCStr), "|")
            NewStr = Trim(Mid(WCStr, 1, CInt(WCPos - 1)) & "-" & Mid(WCStr, CInt(WCPos + 1), 14))
            WCChk = "R"
            WCStr = NewStr
        Loop
        Do While InStr(1, Trim(WCStr), "[") <> 0
            WCPos = InStr(1, Trim(WCStr), "[")
            NewStr = Trim(Mid(WCStr, 1, CInt(WCPos - 1)) & "-" & Mid(WCStr, CInt(WCPos + 1), 14))
            WCChk = "R"
            WCStr = NewStr
        Loop
        Do While InStr(1, Trim(WCStr), "]") <> 0
            ' Runs after the "[" loop, so "T[1]" reaches here as "T-1]". The match is the last
            ' character, Mid from a start past the end returns an empty string, and the result is
            ' "T-1-".
            WCPos = InStr(1, Trim(WCStr), "]")
            NewStr = Trim(Mid(WCStr, 1, CInt(WCPos - 1)) & "-" & Mid(WCStr, CInt(WCPos + 1), 14))
            WCChk = "R"
            WCStr = NewStr
        Loop
        Do While InStr(1, Trim(WCStr), "{") <> 0
            WCPos = InStr(1, Trim(WCStr), "{")
            NewStr = Trim(Mid(WCStr, 1, CInt(WCPos - 1)) & "-" & Mid(WCStr, CInt(WCPos + 1), 14))
            WCChk = "R"
            WCStr = NewStr
        Loop
        Do While InStr(1, Trim(WCStr), "}") <> 0
            WCPos = InStr(1, Trim(WCStr), "}")
            NewStr = Trim(Mid(WCStr, 1, CInt(WCPos - 1)) & "-" & Mid(WCStr, CInt(WCPos + 1), 14))
            WCChk = "R"
            WCStr = NewStr
        Loop
        Do While InStr(1, Trim(WCStr), ";") <> 0
            WCPos = InStr(1, Trim(WCStr), ";")
            NewStr = Trim(Mid(WCStr, 1, CInt(WCPos - 1)) & "-" & Mid(WCStr, CInt(WCPos + 1), 14))
            WCChk = "R"
            WCStr = NewStr
        Loop
        Do While InStr(1, Trim(WCStr), ":") <> 0
            WCPos = InStr(1, Trim(WCStr), ":")
            NewStr = Trim(Mid(WCStr, 1, CInt(WCPos - 1)) & "-" & Mid(WCStr, CInt(WCPos + 1), 14))
            WCChk = "R"
            WCStr = NewStr
        Loop
        Do While InStr(1, Trim(WCStr), "'") <> 0
            ' The apostrophe is inside a string literal, so it is a character to search for and
            ' does not start a comment.
            WCPos = InStr(1, Trim(WCStr), "'")
            NewStr = Trim(Mid(WCStr, 1, CInt(WCPos - 1)) & "-" & Mid(WCStr, CInt(WCPos + 1), 14))
            WCChk = "R"
            WCStr = NewStr
        Loop
        Do While InStr(1, Trim(WCStr), "/") <> 0
            WCPos = InStr(1, Trim(WCStr), "/")
            NewStr = Trim(Mid(WCStr, 1, CInt(WCPos - 1)) & "-" & Mid(WCStr, CInt(WCPos + 1), 14))
            WCChk = "R"
            WCStr = NewStr
        Loop
        Do While InStr(1, Trim(WCStr), "?") <> 0
            WCPos = InStr(1, Trim(WCStr), "?")
            NewStr = Trim(Mid(WCStr, 1, CInt(WCPos - 1)) & "-" & Mid(WCStr, CInt(WCPos + 1), 14))
            WCChk = "R"
            WCStr = NewStr
        Loop
        Do While InStr(1, Trim(WCStr), ".") <> 0
            WCPos = InStr(1, Trim(WCStr), ".")
            NewStr = Trim(Mid(WCStr, 1, CInt(WCPos - 1)) & "-" & Mid(WCStr, CInt(WCPos + 1), 14))
            WCChk = "R"
            WCStr = NewStr
        Loop
        Do While InStr(1, Trim(WCStr), ">") <> 0
            WCPos = InStr(1, Trim(WCStr), ">")
            NewStr = Trim(Mid(WCStr, 1, CInt(WCPos - 1)) & "-" & Mid(WCStr, CInt(WCPos + 1), 14))
            WCChk = "R"
            WCStr = NewStr
        Loop
        Do While InStr(1, Trim(WCStr), ",") <> 0
            WCPos = InStr(1, Trim(WCStr), ",")
            NewStr = Trim(Mid(WCStr, 1, CInt(WCPos - 1)) & "-" & Mid(WCStr, CInt(WCPos + 1), 14))
            WCChk = "R"
            WCStr = NewStr
        Loop
        Do While InStr(1, Trim(WCStr), "<") <> 0
            WCPos = InStr(1, Trim(WCStr), "<")
            NewStr = Trim(Mid(WCStr, 1, CInt(WCPos - 1)) & "-" & Mid(WCStr, CInt(WCPos + 1), 14))
            WCChk = "R"
            WCStr = NewStr
        Loop
        ' The search runs on the trimmed text, so only inner spaces match. Leading and trailing
        ' spaces are dropped only by the Trim in a replacement, so they survive when nothing is
        ' replaced.
        Do While InStr(1, Trim(WCStr), " ") <> 0
            WCPos = InStr(1, Trim(WCStr), " ")
            ' Besides the ends of the whole value, this Trim also drops spaces at the end of the
            ' kept tail. Example: "A B C  " is searched as "A B C"; the space at position 2 gives
            ' "A" & "-" & "B C  ", trimmed to "A-B C", and the next pass gives "A-B-C".
            NewStr = Trim(Mid(WCStr, 1, CInt(WCPos - 1)) & "-" & Mid(WCStr, CInt(WCPos + 1), 14))
            WCChk = "R"
            WCStr = NewStr
        Loop
        ' The four quote marks stand for one double quote character.
        Do While InStr(1, Trim(WCStr), """") <> 0
            WCPos = InStr(1, Trim(WCStr), """")
            ' When this last loop ends, the trimmed text holds none of the listed characters. Each
            ' replacement inserts only a hyphen and each cut only drops characters, so no loop can
            ' bring back a character that an earlier loop removed.
            NewStr = Trim(Mid(WCStr, 1, CInt(WCPos - 1)) & "-" & Mid(WCStr, CInt(WCPos + 1), 14))
            WCChk = "R"
            WCStr = NewStr
        Loop

    End Sub
End Module
