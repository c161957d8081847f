' Finds an existing .MDB file in the OPKDIR directory whose name is built from the current Rs2
' record's OTEXPN field. A single code character is inserted after the field's first character,
' and A through Z, then 1 through 9, then 0 are tried in that order. The search stops at the first
' name that exists. The outcome is left in the shared fields CHK ("Y" found, "N" not found) and
' WinPkMdb (the base name without folder or extension), which callers read after the call. Rs2
' must already be positioned on the record to look up.
Imports Microsoft.Office.Interop
Imports ADODB

Partial Public Class ExpBackOdr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The 36 candidate checks are identical except for the inserted character, and each runs only
    ''' while CHK is still "N". The first existing file therefore wins, even if later codes would
    ''' also match. To change the search order or add codes, reorder or extend the blocks, keeping
    ''' the guard on each one.
    ''' </summary>
    Public Sub ChkWinPkgFile()
        ' CHK is reset so that a "Y" left over from an earlier call cannot skip every check and
        ' return a stale WinPkMdb.
        CHK = "N"
        If CHK = "N" Then
            ' The name is the first character of the field, then the code letter, then up to seven
            ' characters from position 2 with surrounding spaces trimmed. For example, a field
            ' value of "E1234567" gives "EA1234567" here, and "EB1234567" in the next block.
            ' Characters beyond position 8 of the field are dropped. A value of one character
            ' yields just the first character plus the code.
            WinPkMdb = Mid(Rs2.Fields(OTEXPN).Value, 1, 1) + "A" + Trim(Mid(Rs2.Fields(OTEXPN).Value, 2, 7))
            ' OPKDIR is joined to the name with no separator, so it must already end with one for
            ' the file to be looked up inside that folder. Dir returns an empty string when no
            ' file matches, and Trim guards against a blank result. Calling Dir with a path also
            ' restarts Dir's own search state, so a caller looping over Dir() results around this
            ' method would lose its place.
            If Trim(Dir(OPKDIR + WinPkMdb + ".MDB")) <> "" Then CHK = "Y"
        End If

        If CHK = "N" Then
            ' The same construction is repeated with the next code letter. On success WinPkMdb
            ' keeps this candidate, and no later block overwrites it because their guards fail.
            WinPkMdb = Mid(Rs2.Fields(OTEXPN).Value, 1, 1) + "B" + Trim(Mid(Rs2.Fields(OTEXPN).Value, 2, 7))
            If Trim(Dir(OPKDIR + WinPkMdb + ".MDB")) <> "" Then CHK = "Y"
        End If

        If CHK = "N" Then
            WinPkMdb = Mid(Rs2.Fields(OTEXPN).Value, 1, 1) + "C" + Trim(Mid(Rs2.Fields(OTEXPN).Value, 2, 7))
            If Trim(Dir(OPKDIR + WinPkMdb + ".MDB")) <> "" Then CHK = "Y"
        End If

        If CHK = "N" Then
            WinPkMdb = Mid(Rs2.Fields(OTEXPN).Value, 1, 1) + "D" + Trim(Mid(Rs2.Fields(OTEXPN).Value, 2, 7))
            If Trim(Dir(OPKDIR + WinPkMdb + ".MDB")) <> "" Then CHK = "Y"
        End If

        If CHK = "N" Then
            WinPkMdb = Mid(Rs2.Fields(OTEXPN).Value, 1, 1) + "E" + Trim(Mid(Rs2.Fields(OTEXPN).Value, 2, 7))
            If Trim(Dir(OPKDIR + WinPkMdb + ".MDB")) <> "" Then CHK = "Y"
        End If

        If CHK = "N" Then
            WinPkMdb = Mid(Rs2.Fields(OTEXPN).Value, 1, 1) + "F" + Trim(Mid(Rs2.Fields(OTEXPN).Value, 2, 7))
            If Trim(Dir(OPKDIR + WinPkMdb + ".MDB")) <> "" Then CHK = "Y"
        End If

        If CHK = "N" Then
            WinPkMdb = Mid(Rs2.Fields(OTEXPN).Value, 1, 1) + "G" + Trim(Mid(Rs2.Fields(OTEXPN).Value, 2, 7))
            If Trim(Dir(OPKDIR + WinPkMdb + ".MDB")) <> "" Then CHK = "Y"
        End If

        If CHK = "N" Then
            WinPkMdb = Mid(Rs2.Fields(OTEXPN).Value, 1, 1) + "H" + Trim(Mid(Rs2.Fields(OTEXPN).Value, 2, 7))
            If Trim(Dir(OPKDIR + WinPkMdb + ".MDB")) <> "" Then CHK = "Y"
        End If

        If CHK = "N" Then
            WinPkMdb = Mid(Rs2.Fields(OTEXPN).Value, 1, 1) + "I" + Trim(Mid(Rs2.Fields(OTEXPN).Value, 2, 7))
            If Trim(Dir(OPKDIR + WinPkMdb + ".MDB")) <> "" Then CHK = "Y"
        End If

        If CHK = "N" Then
            WinPkMdb = Mid(Rs2.Fields(OTEXPN).Value, 1, 1) + "J" + Trim(Mid(Rs2.Fields(OTEXPN).Value, 2, 7))
            If Trim(Dir(OPKDIR + WinPkMdb + ".MDB")) <> "" Then CHK = "Y"
        End If

        If CHK = "N" Then
            WinPkMdb = Mid(Rs2.Fields(OTEXPN).Value, 1, 1) + "K" + Trim(Mid(Rs2.Fields(OTEXPN).Value, 2, 7))
            If Trim(Dir(OPKDIR + WinPkMdb + ".MDB")) <> "" Then CHK = "Y"
        End If

        If CHK = "N" Then
            WinPkMdb = Mid(Rs2.Fields(OTEXPN).Value, 1, 1) + "L" + Trim(Mid(Rs2.Fields(OTEXPN).Value, 2, 7))
            If Trim(Dir(OPKDIR + WinPkMdb + ".MDB")) <> "" Then CHK = "Y"
        End If

        If CHK = "N" Then
            WinPkMdb = Mid(Rs2.Fields(OTEXPN).Value, 1, 1) + "M" + Trim(Mid(Rs2.Fields(OTEXPN).Value, 2, 7))
            If Trim(Dir(OPKDIR + WinPkMdb + ".MDB")) <> "" Then CHK = "Y"
        End If

        If CHK = "N" Then
            WinPkMdb = Mid(Rs2.Fields(OTEXPN).Value, 1, 1) + "N" + Trim(Mid(Rs2.Fields(OTEXPN).Value, 2, 7))
            If Trim(Dir(OPKDIR + WinPkMdb + ".MDB")) <> "" Then CHK = "Y"
        End If

        If CHK = "N" Then
            WinPkMdb = Mid(Rs2.Fields(OTEXPN).Value, 1, 1) + "O" + Trim(Mid(Rs2.Fields(OTEXPN).Value, 2, 7))
            If Trim(Dir(OPKDIR + WinPkMdb + ".MDB")) <> "" Then CHK = "Y"
        End If

        If CHK = "N" Then
            WinPkMdb = Mid(Rs2.Fields(OTEXPN).Value, 1, 1) + "P" + Trim(Mid(Rs2.Fields(OTEXPN).Value, 2, 7))
            If Trim(Dir(OPKDIR + WinPkMdb + ".MDB")) <> "" Then CHK = "Y"
        End If

        If CHK = "N" Then
            WinPkMdb = Mid(Rs2.Fields(OTEXPN).Value, 1, 1) + "Q" + Trim(Mid(Rs2.Fields(OTEXPN).Value, 2, 7))
            If Trim(Dir(OPKDIR + WinPkMdb + ".MDB")) <> "" Then CHK = "Y"
        End If

        If CHK = "N" Then
            WinPkMdb = Mid(Rs2.Fields(OTEXPN).Value, 1, 1) + "R" + Trim(Mid(Rs2.Fields(OTEXPN).Value, 2, 7))
            If Trim(Dir(OPKDIR + WinPkMdb + ".MDB")) <> "" Then CHK = "Y"
        End If

        If CHK = "N" Then
            WinPkMdb = Mid(Rs2.Fields(OTEXPN).Value, 1, 1) + "S" + Trim(Mid(Rs2.Fields(OTEXPN).Value, 2, 7))
            If Trim(Dir(OPKDIR + WinPkMdb + ".MDB")) <> "" Then CHK = "Y"
        End If

        If CHK = "N" Then
            WinPkMdb = Mid(Rs2.Fields(OTEXPN).Value, 1, 1) + "T" + Trim(Mid(Rs2.Fields(OTEXPN).Value, 2, 7))
            If Trim(Dir(OPKDIR + WinPkMdb + ".MDB")) <> "" Then CHK = "Y"
        End If

        If CHK = "N" Then
            WinPkMdb = Mid(Rs2.Fields(OTEXPN).Value, 1, 1) + "U" + Trim(Mid(Rs2.Fields(OTEXPN).Value, 2, 7))
            If Trim(Dir(OPKDIR + WinPkMdb + ".MDB")) <> "" Then CHK = "Y"
        End If

        If CHK = "N" Then
            WinPkMdb = Mid(Rs2.Fields(OTEXPN).Value, 1, 1) + "V" + Trim(Mid(Rs2.Fields(OTEXPN).Value, 2, 7))
            If Trim(Dir(OPKDIR + WinPkMdb + ".MDB")) <> "" Then CHK = "Y"
        End If

        If CHK = "N" Then
            WinPkMdb = Mid(Rs2.Fields(OTEXPN).Value, 1, 1) + "W" + Trim(Mid(Rs2.Fields(OTEXPN).Value, 2, 7))
            If Trim(Dir(OPKDIR + WinPkMdb + ".MDB")) <> "" Then CHK = "Y"
        End If

        If CHK = "N" Then
            WinPkMdb = Mid(Rs2.Fields(OTEXPN).Value, 1, 1) + "X" + Trim(Mid(Rs2.Fields(OTEXPN).Value, 2, 7))
            If Trim(Dir(OPKDIR + WinPkMdb + ".MDB")) <> "" Then CHK = "Y"
        End If

        If CHK = "N" Then
            WinPkMdb = Mid(Rs2.Fields(OTEXPN).Value, 1, 1) + "Y" + Trim(Mid(Rs2.Fields(OTEXPN).Value, 2, 7))
            If Trim(Dir(OPKDIR + WinPkMdb + ".MDB")) <> "" Then CHK = "Y"
        End If

        If CHK = "N" Then
            ' Z is the last letter tried. After it the search moves on to digit codes, so a
            ' letter-coded file is always preferred over any digit-coded one for the same field
            ' value.
            WinPkMdb = Mid(Rs2.Fields(OTEXPN).Value, 1, 1) + "Z" + Trim(Mid(Rs2.Fields(OTEXPN).Value, 2, 7))
            If Trim(Dir(OPKDIR + WinPkMdb + ".MDB")) <> "" Then CHK = "Y"
        End If

        If CHK = "N" Then
            ' The digit codes run 1 through 9 and finish with 0, so "0" has the lowest priority of
            ' all 36 codes.
            WinPkMdb = Mid(Rs2.Fields(OTEXPN).Value, 1, 1) + "1" + Trim(Mid(Rs2.Fields(OTEXPN).Value, 2, 7))
            If Trim(Dir(OPKDIR + WinPkMdb + ".MDB")) <> "" Then CHK = "Y"
        End If

        If CHK = "N" Then
            WinPkMdb = Mid(Rs2.Fields(OTEXPN).Value, 1, 1) + "2" + Trim(Mid(Rs2.Fields(OTEXPN).Value, 2, 7))
            If Trim(Dir(OPKDIR + WinPkMdb + ".MDB")) <> "" Then CHK = "Y"
        End If

        If CHK = "N" Then
            WinPkMdb = Mid(Rs2.Fields(OTEXPN).Value, 1, 1) + "3" + Trim(Mid(Rs2.Fields(OTEXPN).Value, 2, 7))
            If Trim(Dir(OPKDIR + WinPkMdb + ".MDB")) <> "" Then CHK = "Y"
        End If

        If CHK = "N" Then
            WinPkMdb = Mid(Rs2.Fields(OTEXPN).Value, 1, 1) + "4" + Trim(Mid(Rs2.Fields(OTEXPN).Value, 2, 7))
            If Trim(Dir(OPKDIR + WinPkMdb + ".MDB")) <> "" Then CHK = "Y"
        End If

        If CHK = "N" Then
            WinPkMdb = Mid(Rs2.Fields(OTEXPN).Value, 1, 1) + "5" + Trim(Mid(Rs2.Fields(OTEXPN).Value, 2, 7))
            If Trim(Dir(OPKDIR + WinPkMdb + ".MDB")) <> "" Then CHK = "Y"
        End If

        If CHK = "N" Then
            WinPkMdb = Mid(Rs2.Fields(OTEXPN).Value, 1, 1) + "6" + Trim(Mid(Rs2.Fields(OTEXPN).Value, 2, 7))
            If Trim(Dir(OPKDIR + WinPkMdb + ".MDB")) <> "" Then CHK = "Y"
        End If

        If CHK = "N" Then
            WinPkMdb = Mid(Rs2.Fields(OTEXPN).Value, 1, 1) + "7" + Trim(Mid(Rs2.Fields(OTEXPN).Value, 2, 7))
            If Trim(Dir(OPKDIR + WinPkMdb + ".MDB")) <> "" Then CHK = "Y"
        End If

        If CHK = "N" Then
            WinPkMdb = Mid(Rs2.Fields(OTEXPN).Value, 1, 1) + "8" + Trim(Mid(Rs2.Fields(OTEXPN).Value, 2, 7))
            If Trim(Dir(OPKDIR + WinPkMdb + ".MDB")) <> "" Then CHK = "Y"
        End If

        If CHK = "N" Then
            WinPkMdb = Mid(Rs2.Fields(OTEXPN).Value, 1, 1) + "9" + Trim(Mid(Rs2.Fields(OTEXPN).Value, 2, 7))
            If Trim(Dir(OPKDIR + WinPkMdb + ".MDB")) <> "" Then CHK = "Y"
        End If

        If CHK = "N" Then
            ' When none of the 36 files exist, CHK stays "N". WinPkMdb is still overwritten with
            ' this last candidate (the "0" form), so callers must test CHK rather than assume
            ' WinPkMdb names a real file.
            WinPkMdb = Mid(Rs2.Fields(OTEXPN).Value, 1, 1) + "0" + Trim(Mid(Rs2.Fields(OTEXPN).Value, 2, 7))
            ' Reaching this point always leaves WinPkMdb set to a candidate name. It is the found
            ' file when CHK is "Y" and the "0" candidate otherwise.
            If Trim(Dir(OPKDIR + WinPkMdb + ".MDB")) <> "" Then CHK = "Y"
        End If
    End Sub

End Class
