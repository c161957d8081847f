' Removes repeated package numbers from the PK01 to PK10 fields of the current Rs5 record,
' together with the BQ01 to BQ10 quantity stored beside each one. ChkPknoInPi first drops the
' leading character of every slot after PK01 whose text holds a backslash. It then runs one block
' per slot from PK01 to PK09, and each block uses its own slot as a key against the slots to its
' right. A repeat is removed by moving every later number and quantity up one place and emptying
' the tenth slot, so removing a repeat leaves no gap in the row. Rs5 and NewStr come from outside
' the method and are shared state, and Rs5.Update is called after each change to the row.
Partial Public Class PkStmOneScreen2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Cleans the ten package slots of the current Rs5 record in place. Each non-empty slot, from
    ''' PK01 to PK09, has its marker stripped and is then used as a key against the slots after it.
    ''' The blocks run in slot order, so each block reads the row as the earlier blocks left it. Rs5
    ''' is never moved to another record here.
    ''' </summary>
    Public Sub ChkPknoInPi()
        ' Later slots have their marker stripped first, so each slot is compared in its stripped
        ' form against any key.
        For i As Integer = 2 To 10
            ' The "00" format pads to two digits, so i = 2 gives "PK02" and i = 10 gives "PK10".
            ' PK01 is outside this range because the slot 1 block below does its own strip.
            Dim pkName As String = "PK" & i.ToString("00")
            ' InStr returns the 1-based position of the first backslash in the trimmed value, or 0
            ' when there is none. A backslash anywhere in the value therefore triggers the strip,
            ' not only one in the first position.
            If InStr(1, Trim(Rs5(pkName).Value & ""), "\") <> 0 Then
                ' The stripped value is what the numbered blocks below compare, so "\X12" is
                ' already "X12" when the block for its slot reads it. That block's own backslash
                ' test passes only if a backslash is still left after this first strip.
                Rs5(pkName).Value = Trim(Mid(Rs5(pkName).Value, 2, 15))
                ' Each stripped slot gets its own Update, so this loop can issue up to nine writes
                ' before any comparison runs. Slots without a backslash cause no write.
                Rs5.Update()
            End If
        Next
        '若PK是\格式 => 再PKWRK0000[00]
        If Trim(Rs5("PK01").Value) <> "" Then
            ' The marker is stripped before the comparisons below, so later slots are compared
            ' against the stripped value, not the raw one.
            If InStr(1, Trim(Rs5("PK01").Value), "\") <> 0 Then
                ' Mid from position 2 drops exactly one leading character of the stored value and
                ' keeps at most 15 after it. Trim then removes surrounding spaces. For example,
                ' "\AB123" becomes "AB123", and a stored value longer than 16 characters loses its
                ' tail.
                NewStr = Trim(Mid(Rs5("PK01").Value, 2, 15))
                ' NewStr is not declared in this method. After the call it still holds the last
                ' value stripped by any block, or what it held before if no block stripped
                ' anything.
                Rs5("PK01").Value = NewStr
                ' The stripped value is written back even when no repeat is found below.
                Rs5.Update()
            End If
            ' The ElseIf chain stops at the first later slot that matches. The chain is then run
            ' again on the shifted row, until no later slot matches this key.
            Do
            ' Each test compares the stored values as they are, without Trim, so spaces that were
            ' never stripped still take part in the comparison. The tests run from PK02 rightward,
            ' so on every pass the leftmost copy of the key is the one removed.
            If Rs5("PK02").Value = Rs5("PK01").Value Then       '第一個底線PK與整行第一個PK相等:PK01
                Rs5("PK02").Value = ""
                ' Removing the repeat means copying each later slot up by one, both the number and
                ' its quantity. The copies must run in ascending order, so each value is read
                ' before it is overwritten. The repeat's own quantity is overwritten, not added to
                ' the kept slot. For example, with PK01..PK04 = A, B, A, C and BQ01..BQ04 = 5, 3,
                ' 2, 7, the slot 1 block finds A in PK03. The result is A, B, C with 5, 3, 7, and
                ' the 2 is dropped.
                Rs5("PK02").Value = Rs5("PK03").Value
                Rs5("BQ02").Value = Rs5("BQ03").Value
                Rs5("PK03").Value = Rs5("PK04").Value
                Rs5("BQ03").Value = Rs5("BQ04").Value
                Rs5("PK04").Value = Rs5("PK05").Value
                Rs5("BQ04").Value = Rs5("BQ05").Value
                Rs5("PK05").Value = Rs5("PK06").Value
                Rs5("BQ05").Value = Rs5("BQ06").Value
                Rs5("PK06").Value = Rs5("PK07").Value
                Rs5("BQ06").Value = Rs5("BQ07").Value
                Rs5("PK07").Value = Rs5("PK08").Value
                Rs5("BQ07").Value = Rs5("BQ08").Value
                Rs5("PK08").Value = Rs5("PK09").Value
                Rs5("BQ08").Value = Rs5("BQ09").Value
                Rs5("PK09").Value = Rs5("PK10").Value
                Rs5("BQ09").Value = Rs5("BQ10").Value
                ' After the shift, PK10 and PK09 hold the same value. Clearing PK10 keeps it from
                ' appearing twice, which would also make the next block treat it as a repeat.
                Rs5("PK10").Value = ""
                ' The freed slot gets quantity 0, not the old BQ10. Otherwise that quantity would
                ' be counted in both BQ09 and BQ10.
                Rs5("BQ10").Value = 0
                ' Commits the shifted row before the next block reads it.
                Rs5.Update()
            ElseIf Rs5("PK03").Value = Rs5("PK01").Value Then
                ' Every branch in this chain follows the PK02 branch, starting at the slot that
                ' matched. The matched slot takes the next slot's number and quantity, and so on
                ' up to PK09. Reaching this branch means PK02 differs from PK01 on this pass, so
                ' PK02 stays where it is.
                Rs5("PK03").Value = ""
                Rs5("PK03").Value = Rs5("PK04").Value
                Rs5("BQ03").Value = Rs5("BQ04").Value
                Rs5("PK04").Value = Rs5("PK05").Value
                Rs5("BQ04").Value = Rs5("BQ05").Value
                Rs5("PK05").Value = Rs5("PK06").Value
                Rs5("BQ05").Value = Rs5("BQ06").Value
                Rs5("PK06").Value = Rs5("PK07").Value
                Rs5("BQ06").Value = Rs5("BQ07").Value
                Rs5("PK07").Value = Rs5("PK08").Value
                Rs5("BQ07").Value = Rs5("BQ08").Value
                Rs5("PK08").Value = Rs5("PK09").Value
                Rs5("BQ08").Value = Rs5("BQ09").Value
                Rs5("PK09").Value = Rs5("PK10").Value
                Rs5("BQ09").Value = Rs5("BQ10").Value
                Rs5("PK10").Value = ""
                Rs5("BQ10").Value = 0
                Rs5.Update()
            ElseIf Rs5("PK04").Value = Rs5("PK01").Value Then
                ' The further right the match, the fewer copies are needed. Here PK04 to PK09 are
                ' refilled from the slot after each, and PK02 and PK03 are left as they are.
                Rs5("PK04").Value = ""
                Rs5("PK04").Value = Rs5("PK05").Value
                Rs5("BQ04").Value = Rs5("BQ05").Value
                Rs5("PK05").Value = Rs5("PK06").Value
                Rs5("BQ05").Value = Rs5("BQ06").Value
                Rs5("PK06").Value = Rs5("PK07").Value
                Rs5("BQ06").Value = Rs5("BQ07").Value
                Rs5("PK07").Value = Rs5("PK08").Value
                Rs5("BQ07").Value = Rs5("BQ08").Value
                Rs5("PK08").Value = Rs5("PK09").Value
                Rs5("BQ08").Value = Rs5("BQ09").Value
                Rs5("PK09").Value = Rs5("PK10").Value
                Rs5("BQ09").Value = Rs5("BQ10").Value
                Rs5("PK10").Value = ""
                Rs5("BQ10").Value = 0
                Rs5.Update()
            ElseIf Rs5("PK05").Value = Rs5("PK01").Value Then
                Rs5("PK05").Value = ""
                Rs5("PK05").Value = Rs5("PK06").Value
                Rs5("BQ05").Value = Rs5("BQ06").Value
                Rs5("PK06").Value = Rs5("PK07").Value
                Rs5("BQ06").Value = Rs5("BQ07").Value
                Rs5("PK07").Value = Rs5("PK08").Value
                Rs5("BQ07").Value = Rs5("BQ08").Value
                Rs5("PK08").Value = Rs5("PK09").Value
                Rs5("BQ08").Value = Rs5("BQ09").Value
                Rs5("PK09").Value = Rs5("PK10").Value
                Rs5("BQ09").Value = Rs5("BQ10").Value
                Rs5("PK10").Value = ""
                Rs5("BQ10").Value = 0
                ' A match in PK05 leaves PK02 to PK04 in place and moves only PK06 to PK10 up one
                ' slot.
                Rs5.Update()
            ElseIf Rs5("PK06").Value = Rs5("PK01").Value Then
                Rs5("PK06").Value = ""
                Rs5("PK06").Value = Rs5("PK07").Value
                Rs5("BQ06").Value = Rs5("BQ07").Value
                Rs5("PK07").Value = Rs5("PK08").Value
                Rs5("BQ07").Value = Rs5("BQ08").Value
                Rs5("PK08").Value = Rs5("PK09").Value
                Rs5("BQ08").Value = Rs5("BQ09").Value
                Rs5("PK09").Value = Rs5("PK10").Value
                Rs5("BQ09").Value = Rs5("BQ10").Value
                Rs5("PK10").Value = ""
                Rs5("BQ10").Value = 0
                Rs5.Update()
            ElseIf Rs5("PK07").Value = Rs5("PK01").Value Then
                Rs5("PK07").Value = ""
                Rs5("PK07").Value = Rs5("PK08").Value
                Rs5("BQ07").Value = Rs5("BQ08").Value
                Rs5("PK08").Value = Rs5("PK09").Value
                Rs5("BQ08").Value = Rs5("BQ09").Value
                Rs5("PK09").Value = Rs5("PK10").Value
                Rs5("BQ09").Value = Rs5("BQ10").Value
                Rs5("PK10").Value = ""
                Rs5("BQ10").Value = 0
                Rs5.Update()
            ElseIf Rs5("PK08").Value = Rs5("PK01").Value Then
                Rs5("PK08").Value = ""
                Rs5("PK08").Value = Rs5("PK09").Value
                Rs5("BQ08").Value = Rs5("BQ09").Value
                Rs5("PK09").Value = Rs5("PK10").Value
                Rs5("BQ09").Value = Rs5("BQ10").Value
                Rs5("PK10").Value = ""
                Rs5("BQ10").Value = 0
                ' A match in PK08 moves only PK09 and PK10 up, with their quantities, before the
                ' tenth slot is emptied.
                Rs5.Update()
            ElseIf Rs5("PK09").Value = Rs5("PK01").Value Then
                Rs5("PK09").Value = ""
                Rs5("PK09").Value = Rs5("PK10").Value
                Rs5("BQ09").Value = Rs5("BQ10").Value
                Rs5("PK10").Value = ""
                Rs5("BQ10").Value = 0
                ' A match in PK09 copies PK10 and BQ10 into slot 9, and the tenth slot is then
                ' cleared as in every other branch.
                Rs5.Update()
            ElseIf Rs5("PK10").Value = Rs5("PK01").Value Then
                ' A match in the last slot has nothing to its right, so only PK10 and its quantity
                ' are cleared and no other slot moves.
                Rs5("PK10").Value = ""
                Rs5("BQ10").Value = 0
                Rs5.Update()
            Else
                ' The loop ends only here, on a pass where no later slot equals PK01. For example,
                ' take A, A, B, A, C in PK01 to PK05 with later slots empty, and 1, 2, 3, 4, 5 in
                ' BQ01 to BQ05. The first pass removes PK02 and gives A, B, A, C. The second pass
                ' finds A in PK03 and gives A, B, C with 1, 3, 5. The third pass matches nothing
                ' and exits.
                Exit Do
            End If
            Loop
        End If

        ' This block sees the row after the slot 1 block has run. If a repeat was removed there,
        ' PK02 may now hold what was in PK03.
        If Trim(Rs5("PK02").Value) <> "" Then
            ' The loop at the top already stripped this slot once, and a value moved here by the
            ' slot 1 block was stripped there too. This test therefore fires only if a backslash
            ' is still present. For example, "\\X" becomes "\X" in the loop and "X" here.
            If InStr(1, Trim(Rs5("PK02").Value), "\") <> 0 Then
                NewStr = Trim(Mid(Rs5("PK02").Value, 2, 15))
                Rs5("PK02").Value = NewStr
                Rs5.Update()
            End If
            ' Only slots after PK02 are compared. PK01 was already compared against PK02 in the
            ' block above.
            If Rs5("PK03").Value = Rs5("PK02").Value Then
                ' This chain has no loop around it, so it removes at most the first later slot
                ' equal to PK02. With B, B, C, B in PK02 to PK05, PK03 is removed and the row
                ' reads B, C, B. No later block removes the B now in PK04, since the slot 3 key is
                ' C and each block looks only to the right of its own slot.
                Rs5("PK03").Value = ""
                Rs5("PK03").Value = Rs5("PK04").Value
                Rs5("BQ03").Value = Rs5("BQ04").Value
                Rs5("PK04").Value = Rs5("PK05").Value
                Rs5("BQ04").Value = Rs5("BQ05").Value
                Rs5("PK05").Value = Rs5("PK06").Value
                Rs5("BQ05").Value = Rs5("BQ06").Value
                Rs5("PK06").Value = Rs5("PK07").Value
                Rs5("BQ06").Value = Rs5("BQ07").Value
                Rs5("PK07").Value = Rs5("PK08").Value
                Rs5("BQ07").Value = Rs5("BQ08").Value
                Rs5("PK08").Value = Rs5("PK09").Value
                Rs5("BQ08").Value = Rs5("BQ09").Value
                Rs5("PK09").Value = Rs5("PK10").Value
                Rs5("BQ09").Value = Rs5("BQ10").Value
                Rs5("PK10").Value = ""
                Rs5("BQ10").Value = 0
                Rs5.Update()
            ElseIf Rs5("PK04").Value = Rs5("PK02").Value Then
                Rs5("PK04").Value = ""
                Rs5("PK04").Value = Rs5("PK05").Value
                Rs5("BQ04").Value = Rs5("BQ05").Value
                Rs5("PK05").Value = Rs5("PK06").Value
                Rs5("BQ05").Value = Rs5("BQ06").Value
                Rs5("PK06").Value = Rs5("PK07").Value
                Rs5("BQ06").Value = Rs5("BQ07").Value
                Rs5("PK07").Value = Rs5("PK08").Value
                Rs5("BQ07").Value = Rs5("BQ08").Value
                Rs5("PK08").Value = Rs5("PK09").Value
                Rs5("BQ08").Value = Rs5("BQ09").Value
                Rs5("PK09").Value = Rs5("PK10").Value
                Rs5("BQ09").Value = Rs5("BQ10").Value
                Rs5("PK10").Value = ""
                Rs5("BQ10").Value = 0
                Rs5.Update()
            ElseIf Rs5("PK05").Value = Rs5("PK02").Value Then
                Rs5("PK05").Value = ""
                Rs5("PK05").Value = Rs5("PK06").Value
                Rs5("BQ05").Value = Rs5("BQ06").Value
                Rs5("PK06").Value = Rs5("PK07").Value
                Rs5("BQ06").Value = Rs5("BQ07").Value
                Rs5("PK07").Value = Rs5("PK08").Value
                Rs5("BQ07").Value = Rs5("BQ08").Value
                Rs5("PK08").Value = Rs5("PK09").Value
                Rs5("BQ08").Value = Rs5("BQ09").Value
                Rs5("PK09").Value = Rs5("PK10").Value
                Rs5("BQ09").Value = Rs5("BQ10").Value
                Rs5("PK10").Value = ""
                Rs5("BQ10").Value = 0
                Rs5.Update()
            ElseIf Rs5("PK06").Value = Rs5("PK02").Value Then
                Rs5("PK06").Value = ""
                Rs5("PK06").Value = Rs5("PK07").Value
                Rs5("BQ06").Value = Rs5("BQ07").Value
                Rs5("PK07").Value = Rs5("PK08").Value
                Rs5("BQ07").Value = Rs5("BQ08").Value
                Rs5("PK08").Value = Rs5("PK09").Value
                Rs5("BQ08").Value = Rs5("BQ09").Value
                Rs5("PK09").Value = Rs5("PK10").Value
                Rs5("BQ09").Value = Rs5("BQ10").Value
                Rs5("PK10").Value = ""
                Rs5("BQ10").Value = 0
                Rs5.Update()
            ElseIf Rs5("PK07").Value = Rs5("PK02").Value Then
                ' A match in PK07 moves only PK08, PK09 and PK10 up before the last slot is
                ' emptied.
                Rs5("PK07").Value = ""
                Rs5("PK07").Value = Rs5("PK08").Value
                Rs5("BQ07").Value = Rs5("BQ08").Value
                Rs5("PK08").Value = Rs5("PK09").Value
                Rs5("BQ08").Value = Rs5("BQ09").Value
                Rs5("PK09").Value = Rs5("PK10").Value
                Rs5("BQ09").Value = Rs5("BQ10").Value
                Rs5("PK10").Value = ""
                Rs5("BQ10").Value = 0
                Rs5.Update()
            ElseIf Rs5("PK08").Value = Rs5("PK02").Value Then
                Rs5("PK08").Value = ""
                Rs5("PK08").Value = Rs5("PK09").Value
                Rs5("BQ08").Value = Rs5("BQ09").Value
                Rs5("PK09").Value = Rs5("PK10").Value
                Rs5("BQ09").Value = Rs5("BQ10").Value
                Rs5("PK10").Value = ""
                Rs5("BQ10").Value = 0
                Rs5.Update()
            ElseIf Rs5("PK09").Value = Rs5("PK02").Value Then
                Rs5("PK09").Value = ""
                Rs5("PK09").Value = Rs5("PK10").Value
                Rs5("BQ09").Value = Rs5("BQ10").Value
                Rs5("PK10").Value = ""
                Rs5("BQ10").Value = 0
                Rs5.Update()
            ElseIf Rs5("PK10").Value = Rs5("PK02").Value Then
                ' PK10 matching PK02 is cleared in place, and BQ10 drops to 0 so the removed slot
                ' keeps no quantity.
                Rs5("PK10").Value = ""
                Rs5("BQ10").Value = 0
                Rs5.Update()
            End If
        End If

        ' The same pattern for slot 3. The key is compared against slots 4 to 10 only, so the
        ' chain gets one branch shorter for each later slot.
        If Trim(Rs5("PK03").Value) <> "" Then
            ' The key read here may have moved into PK03 during an earlier shift. If the slot 1 or
            ' slot 2 block removed a slot at or before PK03, this block's key is a value that came
            ' from further right.
            If InStr(1, Trim(Rs5("PK03").Value), "\") <> 0 Then
                NewStr = Trim(Mid(Rs5("PK03").Value, 2, 15))
                Rs5("PK03").Value = NewStr
                Rs5.Update()
            End If
            ' Slots to the left of PK03 are not compared here, because PK01 and PK02 already had
            ' their turns as keys against PK03 in the blocks above.
            If Rs5("PK04").Value = Rs5("PK03").Value Then
                Rs5("PK04").Value = ""
                Rs5("PK04").Value = Rs5("PK05").Value
                Rs5("BQ04").Value = Rs5("BQ05").Value
                Rs5("PK05").Value = Rs5("PK06").Value
                Rs5("BQ05").Value = Rs5("BQ06").Value
                Rs5("PK06").Value = Rs5("PK07").Value
                Rs5("BQ06").Value = Rs5("BQ07").Value
                Rs5("PK07").Value = Rs5("PK08").Value
                Rs5("BQ07").Value = Rs5("BQ08").Value
                Rs5("PK08").Value = Rs5("PK09").Value
                Rs5("BQ08").Value = Rs5("BQ09").Value
                Rs5("PK09").Value = Rs5("PK10").Value
                Rs5("BQ09").Value = Rs5("BQ10").Value
                Rs5("PK10").Value = ""
                Rs5("BQ10").Value = 0
                ' Update runs only in a branch that changed the row. When no later slot equals
                ' PK03, this block writes nothing beyond its optional strip.
                Rs5.Update()
            ElseIf Rs5("PK05").Value = Rs5("PK03").Value Then
                Rs5("PK05").Value = ""
                Rs5("PK05").Value = Rs5("PK06").Value
                Rs5("BQ05").Value = Rs5("BQ06").Value
                Rs5("PK06").Value = Rs5("PK07").Value
                Rs5("BQ06").Value = Rs5("BQ07").Value
                Rs5("PK07").Value = Rs5("PK08").Value
                Rs5("BQ07").Value = Rs5("BQ08").Value
                Rs5("PK08").Value = Rs5("PK09").Value
                Rs5("BQ08").Value = Rs5("BQ09").Value
                Rs5("PK09").Value = Rs5("PK10").Value
                Rs5("BQ09").Value = Rs5("BQ10").Value
                Rs5("PK10").Value = ""
                Rs5("BQ10").Value = 0
                Rs5.Update()
            ElseIf Rs5("PK06").Value = Rs5("PK03").Value Then
                Rs5("PK06").Value = ""
                Rs5("PK06").Value = Rs5("PK07").Value
                Rs5("BQ06").Value = Rs5("BQ07").Value
                Rs5("PK07").Value = Rs5("PK08").Value
                Rs5("BQ07").Value = Rs5("BQ08").Value
                Rs5("PK08").Value = Rs5("PK09").Value
                Rs5("BQ08").Value = Rs5("BQ09").Value
                Rs5("PK09").Value = Rs5("PK10").Value
                Rs5("BQ09").Value = Rs5("BQ10").Value
                Rs5("PK10").Value = ""
                Rs5("BQ10").Value = 0
                Rs5.Update()
            ElseIf Rs5("PK07").Value = Rs5("PK03").Value Then
                Rs5("PK07").Value = ""
                Rs5("PK07").Value = Rs5("PK08").Value
                Rs5("BQ07").Value = Rs5("BQ08").Value
                Rs5("PK08").Value = Rs5("PK09").Value
                Rs5("BQ08").Value = Rs5("BQ09").Value
                Rs5("PK09").Value = Rs5("PK10").Value
                Rs5("BQ09").Value = Rs5("BQ10").Value
                Rs5("PK10").Value = ""
                Rs5("BQ10").Value = 0
                Rs5.Update()
            ElseIf Rs5("PK08").Value = Rs5("PK03").Value Then
                Rs5("PK08").Value = ""
                Rs5("PK08").Value = Rs5("PK09").Value
                Rs5("BQ08").Value = Rs5("BQ09").Value
                Rs5("PK09").Value = Rs5("PK10").Value
                Rs5("BQ09").Value = Rs5("BQ10").Value
                Rs5("PK10").Value = ""
                Rs5("BQ10").Value = 0
                Rs5.Update()
            ElseIf Rs5("PK09").Value = Rs5("PK03").Value Then
                Rs5("PK09").Value = ""
                Rs5("PK09").Value = Rs5("PK10").Value
                Rs5("BQ09").Value = Rs5("BQ10").Value
                Rs5("PK10").Value = ""
                Rs5("BQ10").Value = 0
                Rs5.Update()
            ElseIf Rs5("PK10").Value = Rs5("PK03").Value Then
                Rs5("PK10").Value = ""
                Rs5("BQ10").Value = 0
                Rs5.Update()
            End If
        End If

        ' Slot 4 works the same way, against slots 5 to 10.
        If Trim(Rs5("PK04").Value) <> "" Then
            ' Each block runs only if its slot is still filled after all earlier blocks. With A,
            ' A, B in PK01 to PK03 and later slots empty, the slot 1 block leaves A, B and an
            ' empty PK03, so the blocks for slots 3 to 9 are all skipped.
            If InStr(1, Trim(Rs5("PK04").Value), "\") <> 0 Then
                NewStr = Trim(Mid(Rs5("PK04").Value, 2, 15))
                Rs5("PK04").Value = NewStr
                Rs5.Update()
            End If
            ' With C, D, C, E in PK04 to PK07 and 1, 2, 3, 4 in BQ04 to BQ07, the PK06 branch
            ' below fires and leaves C, D, E with 1, 2, 4.
            If Rs5("PK05").Value = Rs5("PK04").Value Then
                Rs5("PK05").Value = ""
                Rs5("PK05").Value = Rs5("PK06").Value
                Rs5("BQ05").Value = Rs5("BQ06").Value
                Rs5("PK06").Value = Rs5("PK07").Value
                Rs5("BQ06").Value = Rs5("BQ07").Value
                Rs5("PK07").Value = Rs5("PK08").Value
                Rs5("BQ07").Value = Rs5("BQ08").Value
                Rs5("PK08").Value = Rs5("PK09").Value
                Rs5("BQ08").Value = Rs5("BQ09").Value
                Rs5("PK09").Value = Rs5("PK10").Value
                Rs5("BQ09").Value = Rs5("BQ10").Value
                Rs5("PK10").Value = ""
                Rs5("BQ10").Value = 0
                Rs5.Update()
            ElseIf Rs5("PK06").Value = Rs5("PK04").Value Then
                Rs5("PK06").Value = ""
                Rs5("PK06").Value = Rs5("PK07").Value
                Rs5("BQ06").Value = Rs5("BQ07").Value
                Rs5("PK07").Value = Rs5("PK08").Value
                Rs5("BQ07").Value = Rs5("BQ08").Value
                Rs5("PK08").Value = Rs5("PK09").Value
                Rs5("BQ08").Value = Rs5("BQ09").Value
                Rs5("PK09").Value = Rs5("PK10").Value
                Rs5("BQ09").Value = Rs5("BQ10").Value
                Rs5("PK10").Value = ""
                Rs5("BQ10").Value = 0
                Rs5.Update()
            ElseIf Rs5("PK07").Value = Rs5("PK04").Value Then
                Rs5("PK07").Value = ""
                Rs5("PK07").Value = Rs5("PK08").Value
                Rs5("BQ07").Value = Rs5("BQ08").Value
                Rs5("PK08").Value = Rs5("PK09").Value
                Rs5("BQ08").Value = Rs5("BQ09").Value
                Rs5("PK09").Value = Rs5("PK10").Value
                Rs5("BQ09").Value = Rs5("BQ10").Value
                Rs5("PK10").Value = ""
                Rs5("BQ10").Value = 0
                Rs5.Update()
            ElseIf Rs5("PK08").Value = Rs5("PK04").Value Then
                Rs5("PK08").Value = ""
                Rs5("PK08").Value = Rs5("PK09").Value
                Rs5("BQ08").Value = Rs5("BQ09").Value
                Rs5("PK09").Value = Rs5("PK10").Value
                Rs5("BQ09").Value = Rs5("BQ10").Value
                Rs5("PK10").Value = ""
                Rs5("BQ10").Value = 0
                Rs5.Update()
            ElseIf Rs5("PK09").Value = Rs5("PK04").Value Then
                Rs5("PK09").Value = ""
                Rs5("PK09").Value = Rs5("PK10").Value
                Rs5("BQ09").Value = Rs5("BQ10").Value
                Rs5("PK10").Value = ""
                Rs5("BQ10").Value = 0
                Rs5.Update()
            ElseIf Rs5("PK10").Value = Rs5("PK04").Value Then
                Rs5("PK10").Value = ""
                Rs5("BQ10").Value = 0
                ' As in every block, a match in PK10 needs no shift, so the work here is one clear
                ' and one Update.
                Rs5.Update()
            End If
        End If

        ' Slot 5 is compared against slots 6 to 10.
        If Trim(Rs5("PK05").Value) <> "" Then
            If InStr(1, Trim(Rs5("PK05").Value), "\") <> 0 Then
                NewStr = Trim(Mid(Rs5("PK05").Value, 2, 15))
                Rs5("PK05").Value = NewStr
                Rs5.Update()
            End If
            ' A match in PK06 is the longest shift this block can make, with PK07 to PK10 each
            ' moving up one place.
            If Rs5("PK06").Value = Rs5("PK05").Value Then
                Rs5("PK06").Value = ""
                Rs5("PK06").Value = Rs5("PK07").Value
                Rs5("BQ06").Value = Rs5("BQ07").Value
                Rs5("PK07").Value = Rs5("PK08").Value
                Rs5("BQ07").Value = Rs5("BQ08").Value
                Rs5("PK08").Value = Rs5("PK09").Value
                Rs5("BQ08").Value = Rs5("BQ09").Value
                Rs5("PK09").Value = Rs5("PK10").Value
                Rs5("BQ09").Value = Rs5("BQ10").Value
                Rs5("PK10").Value = ""
                Rs5("BQ10").Value = 0
                Rs5.Update()
            ElseIf Rs5("PK07").Value = Rs5("PK05").Value Then
                Rs5("PK07").Value = ""
                Rs5("PK07").Value = Rs5("PK08").Value
                Rs5("BQ07").Value = Rs5("BQ08").Value
                Rs5("PK08").Value = Rs5("PK09").Value
                Rs5("BQ08").Value = Rs5("BQ09").Value
                Rs5("PK09").Value = Rs5("PK10").Value
                Rs5("BQ09").Value = Rs5("BQ10").Value
                Rs5("PK10").Value = ""
                Rs5("BQ10").Value = 0
                Rs5.Update()
            ElseIf Rs5("PK08").Value = Rs5("PK05").Value Then
                Rs5("PK08").Value = ""
                Rs5("PK08").Value = Rs5("PK09").Value
                Rs5("BQ08").Value = Rs5("BQ09").Value
                Rs5("PK09").Value = Rs5("PK10").Value
                Rs5("BQ09").Value = Rs5("BQ10").Value
                Rs5("PK10").Value = ""
                Rs5("BQ10").Value = 0
                Rs5.Update()
            ElseIf Rs5("PK09").Value = Rs5("PK05").Value Then
                Rs5("PK09").Value = ""
                Rs5("PK09").Value = Rs5("PK10").Value
                Rs5("BQ09").Value = Rs5("BQ10").Value
                Rs5("PK10").Value = ""
                Rs5("BQ10").Value = 0
                Rs5.Update()

            ElseIf Rs5("PK10").Value = Rs5("PK05").Value Then
                Rs5("PK10").Value = ""
                Rs5("BQ10").Value = 0
                Rs5.Update()
            End If
        End If

        ' Slot 6 is compared against slots 7 to 10.
        If Trim(Rs5("PK06").Value) <> "" Then
            ' The marker test still runs when PK06 received its value by a shift, because the test
            ' depends only on the current text of PK06.
            If InStr(1, Trim(Rs5("PK06").Value), "\") <> 0 Then
                NewStr = Trim(Mid(Rs5("PK06").Value, 2, 15))
                Rs5("PK06").Value = NewStr
                Rs5.Update()
            End If
            If Rs5("PK07").Value = Rs5("PK06").Value Then
                Rs5("PK07").Value = ""
                Rs5("PK07").Value = Rs5("PK08").Value
                Rs5("BQ07").Value = Rs5("BQ08").Value
                Rs5("PK08").Value = Rs5("PK09").Value
                Rs5("BQ08").Value = Rs5("BQ09").Value
                Rs5("PK09").Value = Rs5("PK10").Value
                Rs5("BQ09").Value = Rs5("BQ10").Value
                Rs5("PK10").Value = ""
                Rs5("BQ10").Value = 0
                Rs5.Update()
            ElseIf Rs5("PK08").Value = Rs5("PK06").Value Then
                Rs5("PK08").Value = ""
                Rs5("PK08").Value = Rs5("PK09").Value
                Rs5("BQ08").Value = Rs5("BQ09").Value
                Rs5("PK09").Value = Rs5("PK10").Value
                Rs5("BQ09").Value = Rs5("BQ10").Value
                Rs5("PK10").Value = ""
                Rs5("BQ10").Value = 0
                Rs5.Update()
            ElseIf Rs5("PK09").Value = Rs5("PK06").Value Then
                Rs5("PK09").Value = ""
                Rs5("PK09").Value = Rs5("PK10").Value
                Rs5("BQ09").Value = Rs5("BQ10").Value
                Rs5("PK10").Value = ""
                Rs5("BQ10").Value = 0
                Rs5.Update()

            ElseIf Rs5("PK10").Value = Rs5("PK06").Value Then
                ' Clearing PK10 can leave a filled PK09 followed by an empty PK10. The row still
                ' has no gap, because PK10 is the last slot.
                Rs5("PK10").Value = ""
                Rs5("BQ10").Value = 0
                Rs5.Update()
            End If
        End If

        ' Slot 7 is compared against slots 8 to 10.
        If Trim(Rs5("PK07").Value) <> "" Then
            ' Three slots remain after PK07, so a match here moves at most two numbers and two
            ' quantities before PK10 is emptied.
            If InStr(1, Trim(Rs5("PK07").Value), "\") <> 0 Then
                NewStr = Trim(Mid(Rs5("PK07").Value, 2, 15))
                Rs5("PK07").Value = NewStr
                Rs5.Update()
            End If
            ' BQ07 is left as it is, whichever branch fires.
            If Rs5("PK08").Value = Rs5("PK07").Value Then
                Rs5("PK08").Value = ""
                Rs5("PK08").Value = Rs5("PK09").Value
                Rs5("BQ08").Value = Rs5("BQ09").Value
                Rs5("PK09").Value = Rs5("PK10").Value
                Rs5("BQ09").Value = Rs5("BQ10").Value
                Rs5("PK10").Value = ""
                Rs5("BQ10").Value = 0
                Rs5.Update()
            ElseIf Rs5("PK09").Value = Rs5("PK07").Value Then
                Rs5("PK09").Value = ""
                Rs5("PK09").Value = Rs5("PK10").Value
                Rs5("BQ09").Value = Rs5("BQ10").Value
                Rs5("PK10").Value = ""
                Rs5("BQ10").Value = 0
                Rs5.Update()
            ElseIf Rs5("PK10").Value = Rs5("PK07").Value Then
                Rs5("PK10").Value = ""
                Rs5("BQ10").Value = 0
                Rs5.Update()
            End If
        End If

        ' Slot 8 is compared against slots 9 and 10. A match in PK09 moves PK10 and BQ10 up and
        ' clears the last slot.
        If Trim(Rs5("PK08").Value) <> "" Then
            If InStr(1, Trim(Rs5("PK08").Value), "\") <> 0 Then
                NewStr = Trim(Mid(Rs5("PK08").Value, 2, 15))
                Rs5("PK08").Value = NewStr
                Rs5.Update()
            End If
            ' With D, D, E in PK08 to PK10 and 4, 6, 9 in BQ08 to BQ10, this branch leaves D, E
            ' and an empty PK10 with 4, 9, 0.
            If Rs5("PK09").Value = Rs5("PK08").Value Then
                Rs5("PK09").Value = ""
                Rs5("PK09").Value = Rs5("PK10").Value
                Rs5("BQ09").Value = Rs5("BQ10").Value
                Rs5("PK10").Value = ""
                Rs5("BQ10").Value = 0
                Rs5.Update()

            ElseIf Rs5("PK10").Value = Rs5("PK08").Value Then
                ' The tenth slot matching PK08 is cleared without moving PK09.
                Rs5("PK10").Value = ""
                Rs5("BQ10").Value = 0
                Rs5.Update()
            End If
        End If

        ' Slot 9 has only slot 10 after it. Slot 10 has no later slot to compare against, so there
        ' is no block that uses it as a key.
        If Trim(Rs5("PK09").Value) <> "" Then
            ' PK10 is stripped only by the loop at the top, because it has no block of its own.
            ' This test is the last strip PK09 gets.
            If InStr(1, Trim(Rs5("PK09").Value), "\") <> 0 Then
                NewStr = Trim(Mid(Rs5("PK09").Value, 2, 15))
                Rs5("PK09").Value = NewStr
                Rs5.Update()
            End If
            ' A match here only clears the last slot. There is nothing to shift.
            If Rs5("PK10").Value = Rs5("PK09").Value Then
                ' After this, PK10 is empty and BQ10 is 0, while PK09 and BQ09 keep their values.
                Rs5("PK10").Value = ""
                Rs5("BQ10").Value = 0
                Rs5.Update()
            End If
        End If

    End Sub

End Class
