' Rewrites the name held in the shared field WCStr2 so that none of the listed punctuation marks
' or interior spaces remain, putting a hyphen in place of each one. Each mark has its own labelled
' block that loops by GoTo until that mark is gone, then falls through to the next block, so marks
' are cleared one kind at a time in a fixed order. The caller sets WCStr2, calls the sub, then
' reads back WCStr2 together with two flags. WCChk2 shows whether anything was replaced, and
' NeedCopy reports a replaced "#". WCPos2 and NewStr2 only carry values between the steps of one
' pass here.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports ADODB
Partial Module ExpTableStru

    ''' <summary>
    ''' Input and output both go through the module fields. Set WCStr2 before calling and read the
    ''' cleaned name back from WCStr2. Because the fields are shared, two calls running at once
    ''' would overwrite each other. Only the characters listed below are replaced. An empty or
    ''' Nothing name leaves WCStr2 unchanged, with both flags "N".
    ''' </summary>
    Public Sub WildChrChk2()
        ' Both flags are module-level, so they must be reset here, or values from the previous
        ' name would carry over.
        NeedCopy = "N"
        WCChk2 = "N"
' Later blocks only cut text and insert "-", which no block looks for, so a mark cleared here
' cannot come back. When the last block falls through, none of the listed characters remain in
' WCStr2.
CkWild2:
        ' Both the search and the cut work on Trim(WCStr2), so WCPos2 is a 1-based position in the
        ' trimmed text. The prefix and suffix therefore line up even when the caller's name has
        ' spaces at either end.
        If InStr(1, Trim(WCStr2), "~") <> 0 Then
            ' Each replacement cuts the suffix again. "A~B~CDEFGHIJKLMNOPQR" first becomes
            ' "A-B~CDEFGHIJKLMN", dropping "OPQR". Then the second "~" at position 4 gives "A-B-"
            ' plus the 12 characters that are left, which is "A-B-CDEFGHIJKLMN".
            WCPos2 = InStr(1, Trim(WCStr2), "~")
            ' Keeps only 14 characters after each replaced one, so the name shrinks with every
            ' replacement. Example: "AB~CDEFGHIJKLMNOPQRS" (20 characters) becomes
            ' "AB-CDEFGHIJKLMNOP" (17 characters), and "QRS" is lost.
            NewStr2 = Trim(Mid(Trim(WCStr2), 1, WCPos2 - 1) & "-" & Mid(Trim(WCStr2), WCPos2 + 1, 14))
            ' Nothing later in the call resets WCChk2, so once any block replaces a mark it stays
            ' "R" to the end.
            WCChk2 = "R"
            ' Only a replacement writes WCStr2. A name with no listed mark keeps its outer spaces,
            ' while any replacement leaves the field trimmed.
            WCStr2 = NewStr2
            ' Repeats until this character is gone. The loop ends because each pass removes one
            ' occurrence, and the "-" it inserts is never searched for.
            GoTo CkWild2
        End If
CkWild21:
        If InStr(1, Trim(WCStr2), "_") <> 0 Then
            WCPos2 = InStr(1, Trim(WCStr2), "_")
            NewStr2 = Trim(Mid(Trim(WCStr2), 1, WCPos2 - 1) & "-" & Mid(Trim(WCStr2), WCPos2 + 1, 14))
            WCChk2 = "R"
            WCStr2 = NewStr2
            GoTo CkWild21
        End If
CkWild22:
        If InStr(1, Trim(WCStr2), "`") <> 0 Then
            WCPos2 = InStr(1, Trim(WCStr2), "`")
            NewStr2 = Trim(Mid(Trim(WCStr2), 1, WCPos2 - 1) & "-" & Mid(Trim(WCStr2), WCPos2 + 1, 14))
            WCChk2 = "R"
            WCStr2 = NewStr2
            GoTo CkWild22
        End If
CkWild23:
        If InStr(1, Trim(WCStr2), "!") <> 0 Then
            WCPos2 = InStr(1, Trim(WCStr2), "!")
            NewStr2 = Trim(Mid(Trim(WCStr2), 1, WCPos2 - 1) & "-" & Mid(Trim(WCStr2), WCPos2 + 1, 14))
            WCChk2 = "R"
            WCStr2 = NewStr2
            GoTo CkWild23
        End If
CkWild24:
        If InStr(1, Trim(WCStr2), "@") <> 0 Then
            WCPos2 = InStr(1, Trim(WCStr2), "@")
            NewStr2 = Trim(Mid(Trim(WCStr2), 1, WCPos2 - 1) & "-" & Mid(Trim(WCStr2), WCPos2 + 1, 14))
            WCChk2 = "R"
            WCStr2 = NewStr2
            GoTo CkWild24
        End If
CkWild25:
        If InStr(1, Trim(WCStr2), "#") <> 0 Then
            ' A mark at the start gives WCPos2 = 1 and Mid(..., 1, 0) returns an empty prefix, so
            ' "#ABC" becomes "-ABC". A mark at the end leaves an empty suffix, so "ABC#" becomes
            ' "ABC-".
            WCPos2 = InStr(1, Trim(WCStr2), "#")
            NewStr2 = Trim(Mid(Trim(WCStr2), 1, WCPos2 - 1) & "-" & Mid(Trim(WCStr2), WCPos2 + 1, 14))
            WCChk2 = "R"
            WCStr2 = NewStr2
            ' Set only for a "#" that survives the earlier passes. In "A~BCDEFGHIJKLMNOP#" the "~"
            ' pass keeps just "BCDEFGHIJKLMNO", so "#" is cut off and NeedCopy stays "N".
            ' Reordering the passes changes both the result and this flag.
            NeedCopy = "Y"
            GoTo CkWild25
        End If
CkWild26:
        If InStr(1, Trim(WCStr2), "$") <> 0 Then
            WCPos2 = InStr(1, Trim(WCStr2), "$")
            NewStr2 = Trim(Mid(Trim(WCStr2), 1, WCPos2 - 1) & "-" & Mid(Trim(WCStr2), WCPos2 + 1, 14))
            WCChk2 = "R"
            WCStr2 = NewStr2
            GoTo CkWild26
        End If
CkWild27:
        If InStr(1, Trim(WCStr2), "%") <> 0 Then
            WCPos2 = InStr(1, Trim(WCStr2), "%")
            NewStr2 = Trim(Mid(Trim(WCStr2), 1, WCPos2 - 1) & "-" & Mid(Trim(WCStr2), WCPos2 + 1, 14))
            WCChk2 = "R"
            WCStr2 = NewStr2
            GoTo CkWild27
        End If

CkWild28:
        If InStr(1, Trim(WCStr2), "^") <> 0 Then
            WCPos2 = InStr(1, Trim(WCStr2), "^")
            NewStr2 = Trim(Mid(Trim(WCStr2), 1, WCPos2 - 1) & "-" & Mid(Trim(WCStr2), WCPos2 + 1, 14))
            WCChk2 = "R"
            WCStr2 = NewStr2
            GoTo CkWild28
        End If
CkWild29:
        If InStr(1, Trim(WCStr2), "&") <> 0 Then
            WCPos2 = InStr(1, Trim(WCStr2), "&")
            NewStr2 = Trim(Mid(Trim(WCStr2), 1, WCPos2 - 1) & "-" & Mid(Trim(WCStr2), WCPos2 + 1, 14))
            WCChk2 = "R"
            WCStr2 = NewStr2
            GoTo CkWild29
        End If
CkWild30:
        If InStr(1, Trim(WCStr2), "*") <> 0 Then
            WCPos2 = InStr(1, Trim(WCStr2), "*")
            NewStr2 = Trim(Mid(Trim(WCStr2), 1, WCPos2 - 1) & "-" & Mid(Trim(WCStr2), WCPos2 + 1, 14))
            WCChk2 = "R"
            WCStr2 = NewStr2
            GoTo CkWild30
        End If
CkWild31:
        If InStr(1, Trim(WCStr2), "(") <> 0 Then
            WCPos2 = InStr(1, Trim(WCStr2), "(")
            NewStr2 = Trim(Mid(Trim(WCStr2), 1, WCPos2 - 1) & "-" & Mid(Trim(WCStr2), WCPos2 + 1, 14))
            WCChk2 = "R"
            WCStr2 = NewStr2
            GoTo CkWild31
        End If
CkWild32:
        If InStr(1, Trim(WCStr2), ")") <> 0 Then
            WCPos2 = InStr(1, Trim(WCStr2), ")")
            NewStr2 = Trim(Mid(Trim(WCStr2), 1, WCPos2 - 1) & "-" & Mid(Trim(WCStr2), WCPos2 + 1, 14))
            WCChk2 = "R"
            WCStr2 = NewStr2
            GoTo CkWild32
        End If

CkWild33:
        If InStr(1, Trim(WCStr2), "+") <> 0 Then
            WCPos2 = InStr(1, Trim(WCStr2), "+")
            NewStr2 = Trim(Mid(Trim(WCStr2), 1, WCPos2 - 1) & "-" & Mid(Trim(WCStr2), WCPos2 + 1, 14))
            WCChk2 = "R"
            WCStr2 = NewStr2
            GoTo CkWild33
        End If
CkWild34:
        If InStr(1, Trim(WCStr2), "=") <> 0 Then
            WCPos2 = InStr(1, Trim(WCStr2), "=")
            NewStr2 = Trim(Mid(Trim(WCStr2), 1, WCPos2 - 1) & "-" & Mid(Trim(WCStr2), WCPos2 + 1, 14))
            WCChk2 = "R"
            WCStr2 = NewStr2
            GoTo CkWild34
        End If
CkWild35:
        If InStr(1, Trim(WCStr2), "|") <> 0 Then
            WCPos2 = InStr(1, Trim(WCStr2), "|")
            NewStr2 = Trim(Mid(Trim(WCStr2), 1, WCPos2 - 1) & "-" & Mid(Trim(WCStr2), WCPos2 + 1, 14))
            WCChk2 = "R"
            WCStr2 = NewStr2
            GoTo CkWild35
        End If
CkWild36:
        ' Opening and closing brackets are separate blocks, so every "[" is replaced before any
        ' "]" is looked at. "[A]" becomes "-A]" here and then "-A-" in the next block.
        If InStr(1, Trim(WCStr2), "[") <> 0 Then
            WCPos2 = InStr(1, Trim(WCStr2), "[")
            NewStr2 = Trim(Mid(Trim(WCStr2), 1, WCPos2 - 1) & "-" & Mid(Trim(WCStr2), WCPos2 + 1, 14))
            WCChk2 = "R"
            WCStr2 = NewStr2
            GoTo CkWild36
        End If
CkWild37:
        If InStr(1, Trim(WCStr2), "]") <> 0 Then
            WCPos2 = InStr(1, Trim(WCStr2), "]")
            NewStr2 = Trim(Mid(Trim(WCStr2), 1, WCPos2 - 1) & "-" & Mid(Trim(WCStr2), WCPos2 + 1, 14))
            WCChk2 = "R"
            WCStr2 = NewStr2
            GoTo CkWild37
        End If
CkWild38:
        If InStr(1, Trim(WCStr2), "{") <> 0 Then
            WCPos2 = InStr(1, Trim(WCStr2), "{")
            NewStr2 = Trim(Mid(Trim(WCStr2), 1, WCPos2 - 1) & "-" & Mid(Trim(WCStr2), WCPos2 + 1, 14))
            WCChk2 = "R"
            WCStr2 = NewStr2
            GoTo CkWild38
        End If
CkWild39:
        If InStr(1, Trim(WCStr2), "}") <> 0 Then
            WCPos2 = InStr(1, Trim(WCStr2), "}")
            NewStr2 = Trim(Mid(Trim(WCStr2), 1, WCPos2 - 1) & "-" & Mid(Trim(WCStr2), WCPos2 + 1, 14))
            WCChk2 = "R"
            WCStr2 = NewStr2
            GoTo CkWild39
        End If
CkWild40:
        If InStr(1, Trim(WCStr2), ";") <> 0 Then
            WCPos2 = InStr(1, Trim(WCStr2), ";")
            NewStr2 = Trim(Mid(Trim(WCStr2), 1, WCPos2 - 1) & "-" & Mid(Trim(WCStr2), WCPos2 + 1, 14))
            WCChk2 = "R"
            WCStr2 = NewStr2
            GoTo CkWild40
        End If
CkWild41:
        If InStr(1, Trim(WCStr2), ":") <> 0 Then
            WCPos2 = InStr(1, Trim(WCStr2), ":")
            NewStr2 = Trim(Mid(Trim(WCStr2), 1, WCPos2 - 1) & "-" & Mid(Trim(WCStr2), WCPos2 + 1, 14))
            WCChk2 = "R"
            WCStr2 = NewStr2
            GoTo CkWild41
        End If
CkWild42:
        ' The literal holds a single apostrophe inside a VB string, so it is searched for as a
        ' character and does not start a comment.
        If InStr(1, Trim(WCStr2), "'") <> 0 Then
            WCPos2 = InStr(1, Trim(WCStr2), "'")
            NewStr2 = Trim(Mid(Trim(WCStr2), 1, WCPos2 - 1) & "-" & Mid(Trim(WCStr2), WCPos2 + 1, 14))
            WCChk2 = "R"
            WCStr2 = NewStr2
            GoTo CkWild42
        End If
CkWild43:
        If InStr(1, Trim(WCStr2), "/") <> 0 Then
            WCPos2 = InStr(1, Trim(WCStr2), "/")
            NewStr2 = Trim(Mid(Trim(WCStr2), 1, WCPos2 - 1) & "-" & Mid(Trim(WCStr2), WCPos2 + 1, 14))
            WCChk2 = "R"
            WCStr2 = NewStr2
            GoTo CkWild43
        End If
CkWild44:
        If InStr(1, Trim(WCStr2), "?") <> 0 Then
            WCPos2 = InStr(1, Trim(WCStr2), "?")
            NewStr2 = Trim(Mid(Trim(WCStr2), 1, WCPos2 - 1) & "-" & Mid(Trim(WCStr2), WCPos2 + 1, 14))
            WCChk2 = "R"
            WCStr2 = NewStr2
            GoTo CkWild44
        End If
CkWild45:
        ' A period is replaced like any other mark, so "PART.A" becomes "PART-A". Any text more
        ' than 14 characters past the period is dropped.
        If InStr(1, Trim(WCStr2), ".") <> 0 Then
            WCPos2 = InStr(1, Trim(WCStr2), ".")
            NewStr2 = Trim(Mid(Trim(WCStr2), 1, WCPos2 - 1) & "-" & Mid(Trim(WCStr2), WCPos2 + 1, 14))
            WCChk2 = "R"
            WCStr2 = NewStr2
            GoTo CkWild45
        End If
CkWild46:
        If InStr(1, Trim(WCStr2), ">") <> 0 Then
            WCPos2 = InStr(1, Trim(WCStr2), ">")
            NewStr2 = Trim(Mid(Trim(WCStr2), 1, WCPos2 - 1) & "-" & Mid(Trim(WCStr2), WCPos2 + 1, 14))
            WCChk2 = "R"
            WCStr2 = NewStr2
            GoTo CkWild46
        End If
CkWild47:
        If InStr(1, Trim(WCStr2), ",") <> 0 Then
            WCPos2 = InStr(1, Trim(WCStr2), ",")
            NewStr2 = Trim(Mid(Trim(WCStr2), 1, WCPos2 - 1) & "-" & Mid(Trim(WCStr2), WCPos2 + 1, 14))
            WCChk2 = "R"
            WCStr2 = NewStr2
            GoTo CkWild47
        End If
CkWild48:
        If InStr(1, Trim(WCStr2), "<") <> 0 Then
            WCPos2 = InStr(1, Trim(WCStr2), "<")
            NewStr2 = Trim(Mid(Trim(WCStr2), 1, WCPos2 - 1) & "-" & Mid(Trim(WCStr2), WCPos2 + 1, 14))
            WCChk2 = "R"
            WCStr2 = NewStr2
            GoTo CkWild48
        End If
CkWild49:
        ' Each interior space becomes a hyphen, and the 14-character limit applies again after
        ' every one. A name with several spaces is shortened once per space. Trim after each
        ' replacement drops leading and trailing spaces.
        If InStr(1, Trim(WCStr2), " ") <> 0 Then
            ' Adjacent spaces each become a hyphen, one pass at a time. "A  B" becomes "A- B"
            ' after the first pass and "A--B" after the second.
            WCPos2 = InStr(1, Trim(WCStr2), " ")
            NewStr2 = Trim(Mid(Trim(WCStr2), 1, WCPos2 - 1) & "-" & Mid(Trim(WCStr2), WCPos2 + 1, 14))
            WCChk2 = "R"
            WCStr2 = NewStr2
            GoTo CkWild49
        End If
CkWild50:
        ' A doubled quote inside a VB string literal stands for one double-quote character, so
        ' this block looks for a single double quote. It runs last, so only a double quote that
        ' survived every earlier cut is replaced.
        If InStr(1, Trim(WCStr2), """") <> 0 Then
            WCPos2 = InStr(1, Trim(WCStr2), """")
            NewStr2 = Trim(Mid(Trim(WCStr2), 1, WCPos2 - 1) & "-" & Mid(Trim(WCStr2), WCPos2 + 1, 14))
            WCChk2 = "R"
            WCStr2 = NewStr2
            GoTo CkWild50
        End If
    End Sub

End Module
