' Rewrites the shared string WCStr3 so that each of a fixed set of punctuation, operator, bracket,
' quote and space characters becomes an underscore, and reports the outcome through shared
' module-level flags. The sub takes its input from WCStr3 and writes the result back there. It
' also sets WCChk3 to "R" if anything was replaced, otherwise "N", and sets NeedCopy to "Y" only
' when a "#" was replaced. The work runs as a chain of labelled blocks, one per character, each
' looping with GoTo until that character is gone before falling through to the next. WCPos3 and
' NewStr3 are scratch values that every block overwrites.
Imports ADODB
Imports System.IO.File
Imports ADOX
Imports Microsoft.Office.Interop
Imports System.Security.Cryptography
Imports System.Guid
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.Office.Core
Imports Word = Microsoft.Office.Interop.Word
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Math
Imports JRO
Partial Module ExpTableStru

    Public Sub WildChrChk3()
        ' Both flags are reset first so a result from an earlier call cannot carry over; inside
        ' the blocks they only ever move away from "N", never back.
        NeedCopy = "N"
        WCChk3 = "N"
        ' The untouched input, including any surrounding spaces, is kept so it can be handed back
        ' unchanged when no character is replaced.
        Dim WCOrig3 As String = WCStr3
        ' Trimming once here keeps WCStr3 trimmed for the rest of the run, because every rebuilt
        ' string is trimmed too, so the positions found through Trim(WCStr3) index WCStr3 itself.
        WCStr3 = Trim(WCStr3)
Found_Tilde:
        ' Each block finds the first occurrence, rebuilds the string around it and jumps back to
        ' its own label. The loop ends because "_" is not one of the handled characters, so each
        ' pass leaves one fewer occurrence of the character being searched.
        If InStr(1, Trim(WCStr3), "~") <> 0 Then
            WCPos3 = InStr(1, Trim(WCStr3), "~")
            ' Everything left of the character is kept, but at most 14 characters to its right
            ' survive. For "x~" followed by 20 letters, WCPos3 is 2 and the result is "x_" plus
            ' the next 14 letters: 16 characters, with the last 6 letters dropped. The outer Trim
            ' also strips any spaces left at the end of that kept tail.
            NewStr3 = Trim(Mid(WCStr3, 1, WCPos3 - 1) + "_" + Mid(WCStr3, WCPos3 + 1, 14))
            WCChk3 = "R"
            WCStr3 = NewStr3
            GoTo Found_Tilde
        End If

Found_Mighty:
        ' Blocks run in a fixed order, so a character already cut off by an earlier block's
        ' 14-character limit is never seen here, and each later block works on the shortened text.
        If InStr(1, Trim(WCStr3), "-") <> 0 Then
            WCPos3 = InStr(1, Trim(WCStr3), "-")
            NewStr3 = Trim(Mid(WCStr3, 1, WCPos3 - 1) + "_" + Mid(WCStr3, WCPos3 + 1, 14))
            WCChk3 = "R"
            WCStr3 = NewStr3
            GoTo Found_Mighty
        End If

Found_ONCHK:
        If InStr(1, Trim(WCStr3), "`") <> 0 Then
            WCPos3 = InStr(1, Trim(WCStr3), "`")
            NewStr3 = Trim(Mid(WCStr3, 1, WCPos3 - 1) + "_" + Mid(WCStr3, WCPos3 + 1, 14))
            WCChk3 = "R"
            WCStr3 = NewStr3
            GoTo Found_ONCHK
        End If

Found_Explan:
        If InStr(1, Trim(WCStr3), "!") <> 0 Then
            WCPos3 = InStr(1, Trim(WCStr3), "!")
            NewStr3 = Trim(Mid(WCStr3, 1, WCPos3 - 1) + "_" + Mid(WCStr3, WCPos3 + 1, 14))
            WCChk3 = "R"
            WCStr3 = NewStr3
            GoTo Found_Explan
        End If

Found_Atsign:
        If InStr(1, Trim(WCStr3), "@") <> 0 Then
            WCPos3 = InStr(1, Trim(WCStr3), "@")
            NewStr3 = Trim(Mid(WCStr3, 1, WCPos3 - 1) + "_" + Mid(WCStr3, WCPos3 + 1, 14))
            WCChk3 = "R"
            WCStr3 = NewStr3
            GoTo Found_Atsign
        End If

Found_sharp:
        ' Replacing "#" is the only case that also sets NeedCopy; every other block leaves it as
        ' it was.
        If InStr(1, Trim(WCStr3), "#") <> 0 Then
            WCPos3 = InStr(1, Trim(WCStr3), "#")
            NewStr3 = Trim(Mid(WCStr3, 1, WCPos3 - 1) + "_" + Mid(WCStr3, WCPos3 + 1, 14))
            WCChk3 = "R"
            WCStr3 = NewStr3
            ' Once set to "Y" it stays that way for the rest of the call, whatever the later
            ' blocks do.
            NeedCopy = "Y"
            GoTo Found_sharp
        End If


Found_Dollar:
        If InStr(1, Trim(WCStr3), "$") <> 0 Then
            WCPos3 = InStr(1, Trim(WCStr3), "$")
            NewStr3 = Trim(Mid(WCStr3, 1, WCPos3 - 1) + "_" + Mid(WCStr3, WCPos3 + 1, 14))
            WCChk3 = "R"
            WCStr3 = NewStr3
            GoTo Found_Dollar
        End If

Found_Percent:
        If InStr(1, Trim(WCStr3), "%") <> 0 Then
            WCPos3 = InStr(1, Trim(WCStr3), "%")
            NewStr3 = Trim(Mid(WCStr3, 1, WCPos3 - 1) + "_" + Mid(WCStr3, WCPos3 + 1, 14))
            WCChk3 = "R"
            WCStr3 = NewStr3
            GoTo Found_Percent
        End If

Found_ave:
        If InStr(1, Trim(WCStr3), "^") <> 0 Then
            WCPos3 = InStr(1, Trim(WCStr3), "^")
            NewStr3 = Trim(Mid(WCStr3, 1, WCPos3 - 1) + "_" + Mid(WCStr3, WCPos3 + 1, 14))
            WCChk3 = "R"
            WCStr3 = NewStr3
            GoTo Found_ave
        End If

Found_AND:
        If InStr(1, Trim(WCStr3), "&") <> 0 Then
            WCPos3 = InStr(1, Trim(WCStr3), "&")
            NewStr3 = Trim(Mid(WCStr3, 1, WCPos3 - 1) + "_" + Mid(WCStr3, WCPos3 + 1, 14))
            WCChk3 = "R"
            WCStr3 = NewStr3
            GoTo Found_AND
        End If

Found_star:
        If InStr(1, Trim(WCStr3), "*") <> 0 Then
            WCPos3 = InStr(1, Trim(WCStr3), "*")
            NewStr3 = Trim(Mid(WCStr3, 1, WCPos3 - 1) + "_" + Mid(WCStr3, WCPos3 + 1, 14))
            WCChk3 = "R"
            WCStr3 = NewStr3
            GoTo Found_star
        End If

Found_lparen:
        If InStr(1, Trim(WCStr3), "(") <> 0 Then
            WCPos3 = InStr(1, Trim(WCStr3), "(")
            NewStr3 = Trim(Mid(WCStr3, 1, WCPos3 - 1) + "_" + Mid(WCStr3, WCPos3 + 1, 14))
            WCChk3 = "R"
            WCStr3 = NewStr3
            GoTo Found_lparen
        End If

Found_rparen:
        If InStr(1, Trim(WCStr3), ")") <> 0 Then
            WCPos3 = InStr(1, Trim(WCStr3), ")")
            NewStr3 = Trim(Mid(WCStr3, 1, WCPos3 - 1) + "_" + Mid(WCStr3, WCPos3 + 1, 14))
            WCChk3 = "R"
            WCStr3 = NewStr3
            GoTo Found_rparen
        End If

Found_Plus:
        If InStr(1, Trim(WCStr3), "+") <> 0 Then
            WCPos3 = InStr(1, Trim(WCStr3), "+")
            NewStr3 = Trim(Mid(WCStr3, 1, WCPos3 - 1) + "_" + Mid(WCStr3, WCPos3 + 1, 14))
            WCChk3 = "R"
            WCStr3 = NewStr3
            GoTo Found_Plus
        End If

Found_Equal:
        If InStr(1, Trim(WCStr3), "=") <> 0 Then
            WCPos3 = InStr(1, Trim(WCStr3), "=")
            NewStr3 = Trim(Mid(WCStr3, 1, WCPos3 - 1) + "_" + Mid(WCStr3, WCPos3 + 1, 14))
            WCChk3 = "R"
            WCStr3 = NewStr3
            GoTo Found_Equal
        End If

Found_Pip:
        If InStr(1, Trim(WCStr3), "|") <> 0 Then
            WCPos3 = InStr(1, Trim(WCStr3), "|")
            NewStr3 = Trim(Mid(WCStr3, 1, WCPos3 - 1) + "_" + Mid(WCStr3, WCPos3 + 1, 14))
            WCChk3 = "R"
            WCStr3 = NewStr3
            GoTo Found_Pip
        End If

Found_lbrack:
        If InStr(1, Trim(WCStr3), "[") <> 0 Then
            WCPos3 = InStr(1, Trim(WCStr3), "[")
            NewStr3 = Trim(Mid(WCStr3, 1, WCPos3 - 1) + "_" + Mid(WCStr3, WCPos3 + 1, 14))
            WCChk3 = "R"
            WCStr3 = NewStr3
            GoTo Found_lbrack
        End If

Found_rbrack:
        If InStr(1, Trim(WCStr3), "]") <> 0 Then
            WCPos3 = InStr(1, Trim(WCStr3), "]")
            NewStr3 = Trim(Mid(WCStr3, 1, WCPos3 - 1) + "_" + Mid(WCStr3, WCPos3 + 1, 14))
            WCChk3 = "R"
            WCStr3 = NewStr3
            GoTo Found_rbrack
        End If


Found_lbrace:
        If InStr(1, Trim(WCStr3), "{") <> 0 Then
            WCPos3 = InStr(1, Trim(WCStr3), "{")
            NewStr3 = Trim(Mid(WCStr3, 1, WCPos3 - 1) + "_" + Mid(WCStr3, WCPos3 + 1, 14))
            WCChk3 = "R"
            WCStr3 = NewStr3
            GoTo Found_lbrace
        End If

Found_rbrace:
        If InStr(1, Trim(WCStr3), "}") <> 0 Then
            WCPos3 = InStr(1, Trim(WCStr3), "}")
            NewStr3 = Trim(Mid(WCStr3, 1, WCPos3 - 1) + "_" + Mid(WCStr3, WCPos3 + 1, 14))
            WCChk3 = "R"
            WCStr3 = NewStr3
            GoTo Found_rbrace
        End If

Found_SemiColon:
        If InStr(1, Trim(WCStr3), ";") <> 0 Then
            WCPos3 = InStr(1, Trim(WCStr3), ";")
            NewStr3 = Trim(Mid(WCStr3, 1, WCPos3 - 1) + "_" + Mid(WCStr3, WCPos3 + 1, 14))
            WCChk3 = "R"
            WCStr3 = NewStr3
            GoTo Found_SemiColon
        End If

Found_colon:
        If InStr(1, Trim(WCStr3), ":") <> 0 Then
            WCPos3 = InStr(1, Trim(WCStr3), ":")
            NewStr3 = Trim(Mid(WCStr3, 1, WCPos3 - 1) + "_" + Mid(WCStr3, WCPos3 + 1, 14))
            WCChk3 = "R"
            WCStr3 = NewStr3
            GoTo Found_colon
        End If

Found_Apost:
        If InStr(1, Trim(WCStr3), "'") <> 0 Then
            WCPos3 = InStr(1, Trim(WCStr3), "'")
            NewStr3 = Trim(Mid(WCStr3, 1, WCPos3 - 1) + "_" + Mid(WCStr3, WCPos3 + 1, 14))
            WCChk3 = "R"
            WCStr3 = NewStr3
            GoTo Found_Apost
        End If

Found_sqte:
        If InStr(1, Trim(WCStr3), "/") <> 0 Then
            WCPos3 = InStr(1, Trim(WCStr3), "/")
            NewStr3 = Trim(Mid(WCStr3, 1, WCPos3 - 1) + "_" + Mid(WCStr3, WCPos3 + 1, 14))
            WCChk3 = "R"
            WCStr3 = NewStr3
            GoTo Found_sqte
        End If

Found_quest:
        If InStr(1, Trim(WCStr3), "?") <> 0 Then
            WCPos3 = InStr(1, Trim(WCStr3), "?")
            NewStr3 = Trim(Mid(WCStr3, 1, WCPos3 - 1) + "_" + Mid(WCStr3, WCPos3 + 1, 14))
            WCChk3 = "R"
            WCStr3 = NewStr3
            GoTo Found_quest
        End If

Found_Period:
        ' A period is handled like the other characters, so "a.b.c" becomes "a_b_c" after two
        ' passes through this block.
        If InStr(1, Trim(WCStr3), ".") <> 0 Then
            WCPos3 = InStr(1, Trim(WCStr3), ".")
            NewStr3 = Trim(Mid(WCStr3, 1, WCPos3 - 1) + "_" + Mid(WCStr3, WCPos3 + 1, 14))
            WCChk3 = "R"
            WCStr3 = NewStr3
            GoTo Found_Period
        End If

Found_Greater:
        If InStr(1, Trim(WCStr3), ">") <> 0 Then
            WCPos3 = InStr(1, Trim(WCStr3), ">")
            NewStr3 = Trim(Mid(WCStr3, 1, WCPos3 - 1) + "_" + Mid(WCStr3, WCPos3 + 1, 14))
            WCChk3 = "R"
            WCStr3 = NewStr3
            GoTo Found_Greater
        End If

Found_comma:
        If InStr(1, Trim(WCStr3), ",") <> 0 Then
            WCPos3 = InStr(1, Trim(WCStr3), ",")
            NewStr3 = Trim(Mid(WCStr3, 1, WCPos3 - 1) + "_" + Mid(WCStr3, WCPos3 + 1, 14))
            WCChk3 = "R"
            WCStr3 = NewStr3
            GoTo Found_comma
        End If

Found_Less:
        If InStr(1, Trim(WCStr3), "<") <> 0 Then
            WCPos3 = InStr(1, Trim(WCStr3), "<")
            NewStr3 = Trim(Mid(WCStr3, 1, WCPos3 - 1) + "_" + Mid(WCStr3, WCPos3 + 1, 14))
            WCChk3 = "R"
            WCStr3 = NewStr3
            GoTo Found_Less
        End If

Found_space:
        ' Space is matched by its code, Chr(32). Because of the initial trim, only inner spaces
        ' can be found here: "ab cd" becomes "ab_cd".
        If InStr(1, Trim(WCStr3), Chr(32)) <> 0 Then
            WCPos3 = InStr(1, Trim(WCStr3), Chr(32))
            NewStr3 = Trim(Mid(WCStr3, 1, WCPos3 - 1) + "_" + Mid(WCStr3, WCPos3 + 1, 14))
            WCChk3 = "R"
            WCStr3 = NewStr3
            GoTo Found_space
        End If

Found_double_quote:
        ' Double quotes are matched through Chr(34) and handled last, so any quote beyond an
        ' earlier 14-character cut is already gone by this point.
        If InStr(1, Trim(WCStr3), Chr(34)) <> 0 Then
            WCPos3 = InStr(1, Trim(WCStr3), Chr(34))
            NewStr3 = Trim(Mid(WCStr3, 1, WCPos3 - 1) + "_" + Mid(WCStr3, WCPos3 + 1, 14))
            WCChk3 = "R"
            WCStr3 = NewStr3
            GoTo Found_double_quote
        End If

        ' When nothing was replaced, WCStr3 gets the original string back with its surrounding
        ' spaces. After any replacement, it keeps the trimmed, rewritten text. An empty input
        ' matches no block, so it comes back as it was with WCChk3 left at "N".
        If WCChk3 = "N" Then WCStr3 = WCOrig3
    End Sub
End Module
