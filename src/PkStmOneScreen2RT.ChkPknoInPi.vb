' Removes repeated numbers from the ten numbered slots of the record that Rs5 is currently on,
' where each PKnn field holds a number and the BQnn field with the same suffix holds its quantity.
' Nine passes run top to bottom in one method. Each pass first drops a leading character from its
' own slot when the text contains a backslash, then deletes the nearest later slot with an
' identical number. Deleting works like removing an item from a fixed-length list: every number
' and quantity pair below the deleted slot moves up one place, and the tenth pair is reset. The
' record is never moved, so the caller must position Rs5 on the row to clean, and each step is
' written through Rs5.Update as soon as it finishes.
Partial Public Class PkStmOneScreen2RT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs one pass for each slot from PK01 to PK09 on the current record of Rs5, in that order.
    ''' Each pass strips the prefix from its own number, then removes at most one later copy of it
    ''' by shifting the slots after that copy up by one. Later passes read the values left by
    ''' earlier passes, so a number shifted into a slot is stripped and checked when that slot's
    ''' pass runs. PK10 has no pass of its own, so a prefix in PK10 is not stripped here. Only the
    ''' first later copy of a number is removed per call. With A in PK01, PK03 and PK06, the copy in
    ''' PK03 goes, and the copy that moves up into PK05 stays.
    ''' </summary>
    Public Sub ChkPknoInPi()
        ' Blank or space-only slots are skipped. An empty PK01 is never stripped and never used to
        ' clear other slots.
        If Trim(Rs5.Fields("PK01").Value) <> "" Then
            ' InStr returns 0 when there is no backslash. Such an entry keeps its value as it is,
            ' even if it starts with some other character.
            If InStr(1, Trim(Rs5.Fields("PK01").Value), "\") <> 0 Then
                ' Mid works on the untrimmed value and drops only its first character, whatever
                ' that character is. The backslash can sit anywhere in the number. At most 15
                ' characters after the first are kept, and the result is trimmed. For example,
                ' "\AB-123" becomes "AB-123", and a 20-character value keeps characters 2 through
                ' 16.
                NewStr = Trim(Mid(Rs5.Fields("PK01").Value, 2, 15))
                ' NewStr only carries the stripped text from the line above into the field, and
                ' each pass overwrites it. A value with a leading space, such as " \AB", trims to
                ' "\AB" for the check above, but Mid drops the space instead, so "\AB" is stored
                ' with its backslash still in place. A value of just "\" leaves "", and the
                ' comparison below then matches the first empty later slot, which is treated as a
                ' copy, so the slots after it move up.
                Rs5.Fields("PK01").Value = NewStr
                ' Saves the stripped number before the duplicate check, so the change is kept even
                ' when no copy follows.
                Rs5.Update()
            End If
            ' The Else chain stops at the first later slot that equals PK01, and copies further
            ' down stay in place. The comparison uses the raw field values, not trimmed ones, so
            ' "A1" and "A1 " count as different numbers. A later slot still holding its own prefix
            ' does not match either, because later slots are compared before their own pass strips
            ' them.
            If Rs5.Fields("PK02").Value = Rs5.Fields("PK01").Value Then
                ' When the slots after the copy are already empty, the moves copy empty numbers
                ' together with whatever quantities those slots hold, so a quantity left beside an
                ' empty number moves up with it.
                Rs5.Fields("PK02").Value = ""
                ' The copies run in ascending slot order so each source is read before it is
                ' overwritten. Running them in the other order would copy PK10 into every slot
                ' from here down.
                Rs5.Fields("PK02").Value = Rs5.Fields("PK03").Value
                ' Each BQ moves together with its PK, so a quantity stays beside its number. The
                ' removed copy's quantity is dropped, not added to the kept slot. For example,
                ' PK01 to PK03 holding A, A, C with BQ 5, 7, 4 end as A, C with 5, 4.
                Rs5.Fields("BQ02").Value = Rs5.Fields("BQ03").Value
                Rs5.Fields("PK03").Value = Rs5.Fields("PK04").Value
                Rs5.Fields("BQ03").Value = Rs5.Fields("BQ04").Value
                Rs5.Fields("PK04").Value = Rs5.Fields("PK05").Value
                Rs5.Fields("BQ04").Value = Rs5.Fields("BQ05").Value
                Rs5.Fields("PK05").Value = Rs5.Fields("PK06").Value
                Rs5.Fields("BQ05").Value = Rs5.Fields("BQ06").Value
                Rs5.Fields("PK06").Value = Rs5.Fields("PK07").Value
                Rs5.Fields("BQ06").Value = Rs5.Fields("BQ07").Value
                Rs5.Fields("PK07").Value = Rs5.Fields("PK08").Value
                Rs5.Fields("BQ07").Value = Rs5.Fields("BQ08").Value
                Rs5.Fields("PK08").Value = Rs5.Fields("PK09").Value
                Rs5.Fields("BQ08").Value = Rs5.Fields("BQ09").Value
                Rs5.Fields("PK09").Value = Rs5.Fields("PK10").Value
                Rs5.Fields("BQ09").Value = Rs5.Fields("BQ10").Value
                ' The freed last slot is emptied, with the number set to "" and the quantity set
                ' to 0. Ten slots always remain, and one fewer of them is filled.
                Rs5.Fields("PK10").Value = ""
                Rs5.Fields("BQ10").Value = 0
                ' Saves the whole shift in one Update, after every pair has moved.
                Rs5.Update()
            Else
                ' Reached only when PK02 differs from PK01, so this pass changes at most one slot
                ' per call.
                If Rs5.Fields("PK03").Value = Rs5.Fields("PK01").Value Then
                    ' This branch runs when PK02 is not a copy. PK02 keeps its place and quantity,
                    ' and only PK04 to PK10 move. For example, A, B, A, C with quantities 1, 2, 3,
                    ' 4 ends as A, B, C with 1, 2, 4.
                    Rs5.Fields("PK03").Value = ""
                    Rs5.Fields("PK03").Value = Rs5.Fields("PK04").Value
                    Rs5.Fields("BQ03").Value = Rs5.Fields("BQ04").Value
                    Rs5.Fields("PK04").Value = Rs5.Fields("PK05").Value
                    Rs5.Fields("BQ04").Value = Rs5.Fields("BQ05").Value
                    Rs5.Fields("PK05").Value = Rs5.Fields("PK06").Value
                    Rs5.Fields("BQ05").Value = Rs5.Fields("BQ06").Value
                    Rs5.Fields("PK06").Value = Rs5.Fields("PK07").Value
                    Rs5.Fields("BQ06").Value = Rs5.Fields("BQ07").Value
                    Rs5.Fields("PK07").Value = Rs5.Fields("PK08").Value
                    Rs5.Fields("BQ07").Value = Rs5.Fields("BQ08").Value
                    Rs5.Fields("PK08").Value = Rs5.Fields("PK09").Value
                    Rs5.Fields("BQ08").Value = Rs5.Fields("BQ09").Value
                    Rs5.Fields("PK09").Value = Rs5.Fields("PK10").Value
                    Rs5.Fields("BQ09").Value = Rs5.Fields("BQ10").Value
                    Rs5.Fields("PK10").Value = ""
                    Rs5.Fields("BQ10").Value = 0
                    Rs5.Update()
                Else
                    ' Deeper branches follow the same pattern, and the further down the copy sits,
                    ' the fewer pairs move. A copy in PK04 moves six pairs, PK05 to PK10, up by
                    ' one.
                    If Rs5.Fields("PK04").Value = Rs5.Fields("PK01").Value Then
                        ' Here PK02 and PK03 both differ from PK01 and stay as they are. Empty
                        ' slots are passed over in the same way, so a copy after a gap is still
                        ' found: with A, "", "", A, the copy in PK04 is removed and the gap stays.
                        Rs5.Fields("PK04").Value = ""
                        Rs5.Fields("PK04").Value = Rs5.Fields("PK05").Value
                        Rs5.Fields("BQ04").Value = Rs5.Fields("BQ05").Value
                        Rs5.Fields("PK05").Value = Rs5.Fields("PK06").Value
                        Rs5.Fields("BQ05").Value = Rs5.Fields("BQ06").Value
                        Rs5.Fields("PK06").Value = Rs5.Fields("PK07").Value
                        Rs5.Fields("BQ06").Value = Rs5.Fields("BQ07").Value
                        Rs5.Fields("PK07").Value = Rs5.Fields("PK08").Value
                        Rs5.Fields("BQ07").Value = Rs5.Fields("BQ08").Value
                        Rs5.Fields("PK08").Value = Rs5.Fields("PK09").Value
                        Rs5.Fields("BQ08").Value = Rs5.Fields("BQ09").Value
                        Rs5.Fields("PK09").Value = Rs5.Fields("PK10").Value
                        Rs5.Fields("BQ09").Value = Rs5.Fields("BQ10").Value
                        Rs5.Fields("PK10").Value = ""
                        Rs5.Fields("BQ10").Value = 0
                        Rs5.Update()
                    Else
                        ' A copy in PK05 moves five pairs, PK06 to PK10, and PK02 to PK04 keep
                        ' their values. For example, A, B, C, D, A, E gives A, B, C, D, E, with
                        ' E's quantity now in BQ05.
                        If Rs5.Fields("PK05").Value = Rs5.Fields("PK01").Value Then
                            Rs5.Fields("PK05").Value = ""
                            Rs5.Fields("PK05").Value = Rs5.Fields("PK06").Value
                            Rs5.Fields("BQ05").Value = Rs5.Fields("BQ06").Value
                            Rs5.Fields("PK06").Value = Rs5.Fields("PK07").Value
                            Rs5.Fields("BQ06").Value = Rs5.Fields("BQ07").Value
                            Rs5.Fields("PK07").Value = Rs5.Fields("PK08").Value
                            Rs5.Fields("BQ07").Value = Rs5.Fields("BQ08").Value
                            Rs5.Fields("PK08").Value = Rs5.Fields("PK09").Value
                            Rs5.Fields("BQ08").Value = Rs5.Fields("BQ09").Value
                            Rs5.Fields("PK09").Value = Rs5.Fields("PK10").Value
                            Rs5.Fields("BQ09").Value = Rs5.Fields("BQ10").Value
                            Rs5.Fields("PK10").Value = ""
                            Rs5.Fields("BQ10").Value = 0
                            Rs5.Update()
                        Else
                            ' A copy in PK06 moves four pairs, PK07 to PK10. An empty string in
                            ' PK06 does not match while PK01 still holds text after stripping, so
                            ' this pass does not remove empty slots in that case.
                            If Rs5.Fields("PK06").Value = Rs5.Fields("PK01").Value Then
                                Rs5.Fields("PK06").Value = ""
                                Rs5.Fields("PK06").Value = Rs5.Fields("PK07").Value
                                Rs5.Fields("BQ06").Value = Rs5.Fields("BQ07").Value
                                Rs5.Fields("PK07").Value = Rs5.Fields("PK08").Value
                                Rs5.Fields("BQ07").Value = Rs5.Fields("BQ08").Value
                                Rs5.Fields("PK08").Value = Rs5.Fields("PK09").Value
                                Rs5.Fields("BQ08").Value = Rs5.Fields("BQ09").Value
                                Rs5.Fields("PK09").Value = Rs5.Fields("PK10").Value
                                Rs5.Fields("BQ09").Value = Rs5.Fields("BQ10").Value
                                Rs5.Fields("PK10").Value = ""
                                Rs5.Fields("BQ10").Value = 0
                                Rs5.Update()
                            Else
                                ' A copy in PK07 moves three pairs, PK08 to PK10. With A in PK01,
                                ' PK07 and PK09, only PK07 goes. The PK09 copy moves to PK08, and
                                ' no later pass compares it with PK01, so it is kept.
                                If Rs5.Fields("PK07").Value = Rs5.Fields("PK01").Value Then
                                    Rs5.Fields("PK07").Value = ""
                                    Rs5.Fields("PK07").Value = Rs5.Fields("PK08").Value
                                    Rs5.Fields("BQ07").Value = Rs5.Fields("BQ08").Value
                                    Rs5.Fields("PK08").Value = Rs5.Fields("PK09").Value
                                    Rs5.Fields("BQ08").Value = Rs5.Fields("BQ09").Value
                                    Rs5.Fields("PK09").Value = Rs5.Fields("PK10").Value
                                    Rs5.Fields("BQ09").Value = Rs5.Fields("BQ10").Value
                                    Rs5.Fields("PK10").Value = ""
                                    Rs5.Fields("BQ10").Value = 0
                                    Rs5.Update()
                                Else
                                    ' A copy in PK08 moves two pairs, PK09 and PK10. When PK10 is
                                    ' empty, PK09 becomes empty after the move and takes BQ10's
                                    ' quantity, and then PK10 is reset to "" and 0.
                                    If Rs5.Fields("PK08").Value = Rs5.Fields("PK01").Value Then
                                        Rs5.Fields("PK08").Value = ""
                                        Rs5.Fields("PK08").Value = Rs5.Fields("PK09").Value
                                        Rs5.Fields("BQ08").Value = Rs5.Fields("BQ09").Value
                                        Rs5.Fields("PK09").Value = Rs5.Fields("PK10").Value
                                        Rs5.Fields("BQ09").Value = Rs5.Fields("BQ10").Value
                                        Rs5.Fields("PK10").Value = ""
                                        Rs5.Fields("BQ10").Value = 0
                                        Rs5.Update()
                                    Else
                                        ' A copy in PK09 leaves only PK10 to move up.
                                        If Rs5.Fields("PK09").Value = Rs5.Fields("PK01").Value Then
                                            ' For example, PK09 holding A with BQ09 6 and PK10
                                            ' holding K with BQ10 2 end as PK09 K with 2, and an
                                            ' empty PK10 with 0.
                                            Rs5.Fields("PK09").Value = ""
                                            Rs5.Fields("PK09").Value = Rs5.Fields("PK10").Value
                                            Rs5.Fields("BQ09").Value = Rs5.Fields("BQ10").Value
                                            Rs5.Fields("PK10").Value = ""
                                            Rs5.Fields("BQ10").Value = 0
                                            Rs5.Update()
                                        Else
                                            ' PK10 is the last slot, so nothing moves up and only
                                            ' its number and quantity are cleared.
                                            If Rs5.Fields("PK10").Value = Rs5.Fields("PK01").Value Then
                                                ' This test runs only after PK02 to PK09 all differ
                                                ' from PK01. If PK10 differs too, the PK01 pass ends
                                                ' with no shift and no second Update, so a PK01
                                                ' without copies costs at most the one save made by
                                                ' stripping.
                                                Rs5.Fields("PK10").Value = ""
                                                Rs5.Fields("BQ10").Value = 0
                                                Rs5.Update()
                                            Else
                                                '不变
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
        ' PK02 is read after the PK01 pass, so it may now hold a number shifted up from PK03 or
        ' later, and that number is stripped here.
        If Trim(Rs5.Fields("PK02").Value) <> "" Then
            ' The stripping rule is the same as for PK01. The backslash test looks at the trimmed
            ' text, but Mid drops the first character of the stored text, so a number that keeps a
            ' backslash after that character loses one character on each call. For example, "A\B"
            ' is stored as "\B" on this call and as "B" on the next.
            If InStr(1, Trim(Rs5.Fields("PK02").Value), "\") <> 0 Then
                NewStr = Trim(Mid(Rs5.Fields("PK02").Value, 2, 15))
                Rs5.Fields("PK02").Value = NewStr
                ' Nothing in this method catches an exception. If a later field access or Update
                ' throws, the values already written through Update stay in the record, and the
                ' remaining passes do not run.
                Rs5.Update()
            End If
            ' Only slots after PK02 are compared. A match with PK01 was already handled by the
            ' earlier pass.
            If Rs5.Fields("PK03").Value = Rs5.Fields("PK02").Value Then
                ' A copy in PK03 moves seven pairs, PK04 to PK10, up by one. With A, B, B, C, the
                ' PK01 pass finds no copy of A, and this branch turns the slots into A, B, C.
                Rs5.Fields("PK03").Value = ""
                Rs5.Fields("PK03").Value = Rs5.Fields("PK04").Value
                Rs5.Fields("BQ03").Value = Rs5.Fields("BQ04").Value
                Rs5.Fields("PK04").Value = Rs5.Fields("PK05").Value
                Rs5.Fields("BQ04").Value = Rs5.Fields("BQ05").Value
                Rs5.Fields("PK05").Value = Rs5.Fields("PK06").Value
                Rs5.Fields("BQ05").Value = Rs5.Fields("BQ06").Value
                Rs5.Fields("PK06").Value = Rs5.Fields("PK07").Value
                Rs5.Fields("BQ06").Value = Rs5.Fields("BQ07").Value
                Rs5.Fields("PK07").Value = Rs5.Fields("PK08").Value
                Rs5.Fields("BQ07").Value = Rs5.Fields("BQ08").Value
                Rs5.Fields("PK08").Value = Rs5.Fields("PK09").Value
                Rs5.Fields("BQ08").Value = Rs5.Fields("BQ09").Value
                Rs5.Fields("PK09").Value = Rs5.Fields("PK10").Value
                Rs5.Fields("BQ09").Value = Rs5.Fields("BQ10").Value
                Rs5.Fields("PK10").Value = ""
                Rs5.Fields("BQ10").Value = 0
                Rs5.Update()
            Else
                ' This branch runs when PK03 differs from PK02. With A, B, C, B, D, the copy in
                ' PK04 is removed, and D moves into PK04 with its quantity.
                If Rs5.Fields("PK04").Value = Rs5.Fields("PK02").Value Then
                    Rs5.Fields("PK04").Value = ""
                    Rs5.Fields("PK04").Value = Rs5.Fields("PK05").Value
                    Rs5.Fields("BQ04").Value = Rs5.Fields("BQ05").Value
                    Rs5.Fields("PK05").Value = Rs5.Fields("PK06").Value
                    Rs5.Fields("BQ05").Value = Rs5.Fields("BQ06").Value
                    Rs5.Fields("PK06").Value = Rs5.Fields("PK07").Value
                    Rs5.Fields("BQ06").Value = Rs5.Fields("BQ07").Value
                    Rs5.Fields("PK07").Value = Rs5.Fields("PK08").Value
                    Rs5.Fields("BQ07").Value = Rs5.Fields("BQ08").Value
                    Rs5.Fields("PK08").Value = Rs5.Fields("PK09").Value
                    Rs5.Fields("BQ08").Value = Rs5.Fields("BQ09").Value
                    Rs5.Fields("PK09").Value = Rs5.Fields("PK10").Value
                    Rs5.Fields("BQ09").Value = Rs5.Fields("BQ10").Value
                    Rs5.Fields("PK10").Value = ""
                    Rs5.Fields("BQ10").Value = 0
                    Rs5.Update()
                Else
                    ' A copy in PK05 moves five pairs. A second copy of PK01 is not looked for in
                    ' this pass. A, B, A, C, A leaves the PK01 pass as A, B, C, A, and no later
                    ' pass compares that A in PK04 with PK01, so it stays.
                    If Rs5.Fields("PK05").Value = Rs5.Fields("PK02").Value Then
                        Rs5.Fields("PK05").Value = ""
                        Rs5.Fields("PK05").Value = Rs5.Fields("PK06").Value
                        Rs5.Fields("BQ05").Value = Rs5.Fields("BQ06").Value
                        Rs5.Fields("PK06").Value = Rs5.Fields("PK07").Value
                        Rs5.Fields("BQ06").Value = Rs5.Fields("BQ07").Value
                        Rs5.Fields("PK07").Value = Rs5.Fields("PK08").Value
                        Rs5.Fields("BQ07").Value = Rs5.Fields("BQ08").Value
                        Rs5.Fields("PK08").Value = Rs5.Fields("PK09").Value
                        Rs5.Fields("BQ08").Value = Rs5.Fields("BQ09").Value
                        Rs5.Fields("PK09").Value = Rs5.Fields("PK10").Value
                        Rs5.Fields("BQ09").Value = Rs5.Fields("BQ10").Value
                        Rs5.Fields("PK10").Value = ""
                        Rs5.Fields("BQ10").Value = 0
                        Rs5.Update()
                    Else
                        ' Whether the copy is found in PK03 or in PK10, every matching branch of
                        ' this pass ends with PK10 set to "" and BQ10 set to 0. So PK10 is empty
                        ' after this pass whenever a copy of PK02 was removed.
                        If Rs5.Fields("PK06").Value = Rs5.Fields("PK02").Value Then
                            Rs5.Fields("PK06").Value = ""
                            Rs5.Fields("PK06").Value = Rs5.Fields("PK07").Value
                            Rs5.Fields("BQ06").Value = Rs5.Fields("BQ07").Value
                            Rs5.Fields("PK07").Value = Rs5.Fields("PK08").Value
                            Rs5.Fields("BQ07").Value = Rs5.Fields("BQ08").Value
                            Rs5.Fields("PK08").Value = Rs5.Fields("PK09").Value
                            Rs5.Fields("BQ08").Value = Rs5.Fields("BQ09").Value
                            Rs5.Fields("PK09").Value = Rs5.Fields("PK10").Value
                            Rs5.Fields("BQ09").Value = Rs5.Fields("BQ10").Value
                            Rs5.Fields("PK10").Value = ""
                            Rs5.Fields("BQ10").Value = 0
                            Rs5.Update()
                        Else
                            ' A copy in PK07 moves three pairs. No branch of this pass writes
                            ' BQ02, so the kept number's quantity is unchanged. Only the BQ fields
                            ' from the removed copy's slot down to BQ10 change.
                            If Rs5.Fields("PK07").Value = Rs5.Fields("PK02").Value Then
                                Rs5.Fields("PK07").Value = ""
                                Rs5.Fields("PK07").Value = Rs5.Fields("PK08").Value
                                Rs5.Fields("BQ07").Value = Rs5.Fields("BQ08").Value
                                Rs5.Fields("PK08").Value = Rs5.Fields("PK09").Value
                                Rs5.Fields("BQ08").Value = Rs5.Fields("BQ09").Value
                                Rs5.Fields("PK09").Value = Rs5.Fields("PK10").Value
                                Rs5.Fields("BQ09").Value = Rs5.Fields("BQ10").Value
                                Rs5.Fields("PK10").Value = ""
                                Rs5.Fields("BQ10").Value = 0
                                Rs5.Update()
                            Else
                                ' A copy in PK08 moves only PK09 and PK10, so PK03 to PK07 keep
                                ' both their numbers and their quantities.
                                If Rs5.Fields("PK08").Value = Rs5.Fields("PK02").Value Then
                                    Rs5.Fields("PK08").Value = ""
                                    Rs5.Fields("PK08").Value = Rs5.Fields("PK09").Value
                                    Rs5.Fields("BQ08").Value = Rs5.Fields("BQ09").Value
                                    Rs5.Fields("PK09").Value = Rs5.Fields("PK10").Value
                                    Rs5.Fields("BQ09").Value = Rs5.Fields("BQ10").Value
                                    Rs5.Fields("PK10").Value = ""
                                    Rs5.Fields("BQ10").Value = 0
                                    Rs5.Update()
                                Else
                                    ' For example, PK09 holding B with BQ09 3, and an empty PK10
                                    ' with BQ10 0, end with PK09 empty and BQ09 0.
                                    If Rs5.Fields("PK09").Value = Rs5.Fields("PK02").Value Then
                                        Rs5.Fields("PK09").Value = ""
                                        Rs5.Fields("PK09").Value = Rs5.Fields("PK10").Value
                                        Rs5.Fields("BQ09").Value = Rs5.Fields("BQ10").Value
                                        Rs5.Fields("PK10").Value = ""
                                        Rs5.Fields("BQ10").Value = 0
                                        Rs5.Update()
                                    Else
                                        ' This test runs only after PK03 to PK09 all differ from
                                        ' PK02. PK10 is the last slot, so a match clears it where
                                        ' it is.
                                        If Rs5.Fields("PK10").Value = Rs5.Fields("PK02").Value Then
                                            Rs5.Fields("PK10").Value = ""
                                            Rs5.Fields("BQ10").Value = 0
                                            Rs5.Update()
                                        Else
                                            '不变
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
        ' From here each pass repeats the same steps for its own slot: strip the prefix, then
        ' remove the first later copy. Slots before PK03 are not compared again.
        If Trim(Rs5.Fields("PK03").Value) <> "" Then
            ' PK03 can have changed twice before this point, once in the PK01 pass and once in the
            ' PK02 pass. With A, B, A, B, "\C", the first two passes leave "\C" in PK03, and this
            ' step stores "C".
            If InStr(1, Trim(Rs5.Fields("PK03").Value), "\") <> 0 Then
                NewStr = Trim(Mid(Rs5.Fields("PK03").Value, 2, 15))
                Rs5.Fields("PK03").Value = NewStr
                Rs5.Update()
            End If
            ' A copy in PK04 moves six pairs up and clears the last slot.
            If Rs5.Fields("PK04").Value = Rs5.Fields("PK03").Value Then
                ' For example, A, B, C, C, D ends as A, B, C, D, with D's quantity moved from BQ05
                ' to BQ04.
                Rs5.Fields("PK04").Value = ""
                Rs5.Fields("PK04").Value = Rs5.Fields("PK05").Value
                Rs5.Fields("BQ04").Value = Rs5.Fields("BQ05").Value
                Rs5.Fields("PK05").Value = Rs5.Fields("PK06").Value
                Rs5.Fields("BQ05").Value = Rs5.Fields("BQ06").Value
                Rs5.Fields("PK06").Value = Rs5.Fields("PK07").Value
                Rs5.Fields("BQ06").Value = Rs5.Fields("BQ07").Value
                Rs5.Fields("PK07").Value = Rs5.Fields("PK08").Value
                Rs5.Fields("BQ07").Value = Rs5.Fields("BQ08").Value
                Rs5.Fields("PK08").Value = Rs5.Fields("PK09").Value
                Rs5.Fields("BQ08").Value = Rs5.Fields("BQ09").Value
                Rs5.Fields("PK09").Value = Rs5.Fields("PK10").Value
                Rs5.Fields("BQ09").Value = Rs5.Fields("BQ10").Value
                Rs5.Fields("PK10").Value = ""
                Rs5.Fields("BQ10").Value = 0
                Rs5.Update()
            Else
                ' This branch runs when PK04 differs from PK03. PK04 keeps its pair, and the copy
                ' in PK05 takes PK06's pair. For example, A, B, C, D, C, E ends as A, B, C, D, E.
                If Rs5.Fields("PK05").Value = Rs5.Fields("PK03").Value Then
                    Rs5.Fields("PK05").Value = ""
                    Rs5.Fields("PK05").Value = Rs5.Fields("PK06").Value
                    Rs5.Fields("BQ05").Value = Rs5.Fields("BQ06").Value
                    Rs5.Fields("PK06").Value = Rs5.Fields("PK07").Value
                    Rs5.Fields("BQ06").Value = Rs5.Fields("BQ07").Value
                    Rs5.Fields("PK07").Value = Rs5.Fields("PK08").Value
                    Rs5.Fields("BQ07").Value = Rs5.Fields("BQ08").Value
                    Rs5.Fields("PK08").Value = Rs5.Fields("PK09").Value
                    Rs5.Fields("BQ08").Value = Rs5.Fields("BQ09").Value
                    Rs5.Fields("PK09").Value = Rs5.Fields("PK10").Value
                    Rs5.Fields("BQ09").Value = Rs5.Fields("BQ10").Value
                    Rs5.Fields("PK10").Value = ""
                    Rs5.Fields("BQ10").Value = 0
                    Rs5.Update()
                Else
                    ' A copy in PK06 moves four pairs, PK07 to PK10. With C in PK03 and PK06, and
                    ' E in PK07 with quantity 9, E and 9 move into PK06 and BQ06.
                    If Rs5.Fields("PK06").Value = Rs5.Fields("PK03").Value Then
                        Rs5.Fields("PK06").Value = ""
                        Rs5.Fields("PK06").Value = Rs5.Fields("PK07").Value
                        Rs5.Fields("BQ06").Value = Rs5.Fields("BQ07").Value
                        Rs5.Fields("PK07").Value = Rs5.Fields("PK08").Value
                        Rs5.Fields("BQ07").Value = Rs5.Fields("BQ08").Value
                        Rs5.Fields("PK08").Value = Rs5.Fields("PK09").Value
                        Rs5.Fields("BQ08").Value = Rs5.Fields("BQ09").Value
                        Rs5.Fields("PK09").Value = Rs5.Fields("PK10").Value
                        Rs5.Fields("BQ09").Value = Rs5.Fields("BQ10").Value
                        Rs5.Fields("PK10").Value = ""
                        Rs5.Fields("BQ10").Value = 0
                        Rs5.Update()
                    Else
                        ' A copy in PK07 moves three pairs, PK08 to PK10. PK04 to PK06 stay as
                        ' they are.
                        If Rs5.Fields("PK07").Value = Rs5.Fields("PK03").Value Then
                            Rs5.Fields("PK07").Value = ""
                            Rs5.Fields("PK07").Value = Rs5.Fields("PK08").Value
                            Rs5.Fields("BQ07").Value = Rs5.Fields("BQ08").Value
                            Rs5.Fields("PK08").Value = Rs5.Fields("PK09").Value
                            Rs5.Fields("BQ08").Value = Rs5.Fields("BQ09").Value
                            Rs5.Fields("PK09").Value = Rs5.Fields("PK10").Value
                            Rs5.Fields("BQ09").Value = Rs5.Fields("BQ10").Value
                            Rs5.Fields("PK10").Value = ""
                            Rs5.Fields("BQ10").Value = 0
                            Rs5.Update()
                        Else
                            ' A copy in PK08 moves only PK09 and PK10 up.
                            If Rs5.Fields("PK08").Value = Rs5.Fields("PK03").Value Then
                                Rs5.Fields("PK08").Value = ""
                                Rs5.Fields("PK08").Value = Rs5.Fields("PK09").Value
                                Rs5.Fields("BQ08").Value = Rs5.Fields("BQ09").Value
                                Rs5.Fields("PK09").Value = Rs5.Fields("PK10").Value
                                Rs5.Fields("BQ09").Value = Rs5.Fields("BQ10").Value
                                Rs5.Fields("PK10").Value = ""
                                Rs5.Fields("BQ10").Value = 0
                                Rs5.Update()
                            Else
                                ' A copy in PK09 leaves only PK10 to move up. BQ09 takes BQ10's
                                ' quantity before BQ10 is reset to 0.
                                If Rs5.Fields("PK09").Value = Rs5.Fields("PK03").Value Then
                                    Rs5.Fields("PK09").Value = ""
                                    Rs5.Fields("PK09").Value = Rs5.Fields("PK10").Value
                                    Rs5.Fields("BQ09").Value = Rs5.Fields("BQ10").Value
                                    Rs5.Fields("PK10").Value = ""
                                    Rs5.Fields("BQ10").Value = 0
                                    Rs5.Update()
                                Else
                                    ' This test runs only after PK04 to PK09 all differ from PK03.
                                    ' PK10 is cleared where it is.
                                    If Rs5.Fields("PK10").Value = Rs5.Fields("PK03").Value Then
                                        Rs5.Fields("PK10").Value = ""
                                        Rs5.Fields("BQ10").Value = 0
                                        Rs5.Update()
                                    Else
                                        '不变
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
        ' PK04 is compared only with PK05 to PK10.
        If Trim(Rs5.Fields("PK04").Value) <> "" Then
            ' Each pass writes only its own slot and the slots after it. Once a slot's pass has
            ' run, no later pass writes that slot again in the same call, so each slot is stripped
            ' and checked at most once per call.
            If InStr(1, Trim(Rs5.Fields("PK04").Value), "\") <> 0 Then
                NewStr = Trim(Mid(Rs5.Fields("PK04").Value, 2, 15))
                Rs5.Fields("PK04").Value = NewStr
                Rs5.Update()
            End If
            ' A copy in PK05 moves five pairs, PK06 to PK10, up by one.
            If Rs5.Fields("PK05").Value = Rs5.Fields("PK04").Value Then
                Rs5.Fields("PK05").Value = ""
                Rs5.Fields("PK05").Value = Rs5.Fields("PK06").Value
                Rs5.Fields("BQ05").Value = Rs5.Fields("BQ06").Value
                Rs5.Fields("PK06").Value = Rs5.Fields("PK07").Value
                Rs5.Fields("BQ06").Value = Rs5.Fields("BQ07").Value
                Rs5.Fields("PK07").Value = Rs5.Fields("PK08").Value
                Rs5.Fields("BQ07").Value = Rs5.Fields("BQ08").Value
                Rs5.Fields("PK08").Value = Rs5.Fields("PK09").Value
                Rs5.Fields("BQ08").Value = Rs5.Fields("BQ09").Value
                Rs5.Fields("PK09").Value = Rs5.Fields("PK10").Value
                Rs5.Fields("BQ09").Value = Rs5.Fields("BQ10").Value
                Rs5.Fields("PK10").Value = ""
                Rs5.Fields("BQ10").Value = 0
                Rs5.Update()
            Else
                ' This branch runs when PK05 differs from PK04. A copy in PK06 moves four pairs,
                ' PK07 to PK10. D, X, D, Y in PK04 to PK07 end as D, X, Y.
                If Rs5.Fields("PK06").Value = Rs5.Fields("PK04").Value Then
                    Rs5.Fields("PK06").Value = ""
                    Rs5.Fields("PK06").Value = Rs5.Fields("PK07").Value
                    Rs5.Fields("BQ06").Value = Rs5.Fields("BQ07").Value
                    Rs5.Fields("PK07").Value = Rs5.Fields("PK08").Value
                    Rs5.Fields("BQ07").Value = Rs5.Fields("BQ08").Value
                    Rs5.Fields("PK08").Value = Rs5.Fields("PK09").Value
                    Rs5.Fields("BQ08").Value = Rs5.Fields("BQ09").Value
                    Rs5.Fields("PK09").Value = Rs5.Fields("PK10").Value
                    Rs5.Fields("BQ09").Value = Rs5.Fields("BQ10").Value
                    Rs5.Fields("PK10").Value = ""
                    Rs5.Fields("BQ10").Value = 0
                    Rs5.Update()
                Else
                    ' A copy in PK07 moves three pairs, PK08 to PK10. PK05 and PK06 keep their
                    ' pairs.
                    If Rs5.Fields("PK07").Value = Rs5.Fields("PK04").Value Then
                        Rs5.Fields("PK07").Value = ""
                        Rs5.Fields("PK07").Value = Rs5.Fields("PK08").Value
                        Rs5.Fields("BQ07").Value = Rs5.Fields("BQ08").Value
                        Rs5.Fields("PK08").Value = Rs5.Fields("PK09").Value
                        Rs5.Fields("BQ08").Value = Rs5.Fields("BQ09").Value
                        Rs5.Fields("PK09").Value = Rs5.Fields("PK10").Value
                        Rs5.Fields("BQ09").Value = Rs5.Fields("BQ10").Value
                        Rs5.Fields("PK10").Value = ""
                        Rs5.Fields("BQ10").Value = 0
                        Rs5.Update()
                    Else
                        ' A copy in PK08 moves only PK09 and PK10 up.
                        If Rs5.Fields("PK08").Value = Rs5.Fields("PK04").Value Then
                            Rs5.Fields("PK08").Value = ""
                            Rs5.Fields("PK08").Value = Rs5.Fields("PK09").Value
                            Rs5.Fields("BQ08").Value = Rs5.Fields("BQ09").Value
                            Rs5.Fields("PK09").Value = Rs5.Fields("PK10").Value
                            Rs5.Fields("BQ09").Value = Rs5.Fields("BQ10").Value
                            Rs5.Fields("PK10").Value = ""
                            Rs5.Fields("BQ10").Value = 0
                            Rs5.Update()
                        Else
                            ' A copy in PK09 leaves only PK10 to move up into it.
                            If Rs5.Fields("PK09").Value = Rs5.Fields("PK04").Value Then
                                Rs5.Fields("PK09").Value = ""
                                Rs5.Fields("PK09").Value = Rs5.Fields("PK10").Value
                                Rs5.Fields("BQ09").Value = Rs5.Fields("BQ10").Value
                                Rs5.Fields("PK10").Value = ""
                                Rs5.Fields("BQ10").Value = 0
                                Rs5.Update()
                            Else
                                ' This test runs only after PK05 to PK09 all differ from PK04.
                                ' PK10 is cleared where it is.
                                If Rs5.Fields("PK10").Value = Rs5.Fields("PK04").Value Then
                                    Rs5.Fields("PK10").Value = ""
                                    Rs5.Fields("BQ10").Value = 0
                                    Rs5.Update()
                                Else
                                    '不变
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
        ' PK05 is compared only with PK06 to PK10, so at most four pairs move in this pass.
        If Trim(Rs5.Fields("PK05").Value) <> "" Then
            ' With A in PK01 and "\A" in PK05, the PK01 pass finds no match. Stripping here leaves
            ' a plain A in PK05, which no later pass compares with PK01, so both copies remain
            ' after the call.
            If InStr(1, Trim(Rs5.Fields("PK05").Value), "\") <> 0 Then
                NewStr = Trim(Mid(Rs5.Fields("PK05").Value, 2, 15))
                Rs5.Fields("PK05").Value = NewStr
                Rs5.Update()
            End If
            ' For example, E, E, F in PK05 to PK07 with quantities 2, 3, 8 end as E, F with 2, 8.
            If Rs5.Fields("PK06").Value = Rs5.Fields("PK05").Value Then
                Rs5.Fields("PK06").Value = ""
                Rs5.Fields("PK06").Value = Rs5.Fields("PK07").Value
                Rs5.Fields("BQ06").Value = Rs5.Fields("BQ07").Value
                Rs5.Fields("PK07").Value = Rs5.Fields("PK08").Value
                Rs5.Fields("BQ07").Value = Rs5.Fields("BQ08").Value
                Rs5.Fields("PK08").Value = Rs5.Fields("PK09").Value
                Rs5.Fields("BQ08").Value = Rs5.Fields("BQ09").Value
                Rs5.Fields("PK09").Value = Rs5.Fields("PK10").Value
                Rs5.Fields("BQ09").Value = Rs5.Fields("BQ10").Value
                Rs5.Fields("PK10").Value = ""
                Rs5.Fields("BQ10").Value = 0
                Rs5.Update()
            Else
                ' This branch runs when PK06 differs from PK05. PK08 to PK10 move up into PK07 to
                ' PK09.
                If Rs5.Fields("PK07").Value = Rs5.Fields("PK05").Value Then
                    Rs5.Fields("PK07").Value = ""
                    Rs5.Fields("PK07").Value = Rs5.Fields("PK08").Value
                    Rs5.Fields("BQ07").Value = Rs5.Fields("BQ08").Value
                    Rs5.Fields("PK08").Value = Rs5.Fields("PK09").Value
                    Rs5.Fields("BQ08").Value = Rs5.Fields("BQ09").Value
                    Rs5.Fields("PK09").Value = Rs5.Fields("PK10").Value
                    Rs5.Fields("BQ09").Value = Rs5.Fields("BQ10").Value
                    Rs5.Fields("PK10").Value = ""
                    Rs5.Fields("BQ10").Value = 0
                    Rs5.Update()
                Else
                    ' A copy in PK08 moves only PK09 and PK10 up.
                    If Rs5.Fields("PK08").Value = Rs5.Fields("PK05").Value Then
                        Rs5.Fields("PK08").Value = ""
                        Rs5.Fields("PK08").Value = Rs5.Fields("PK09").Value
                        Rs5.Fields("BQ08").Value = Rs5.Fields("BQ09").Value
                        Rs5.Fields("PK09").Value = Rs5.Fields("PK10").Value
                        Rs5.Fields("BQ09").Value = Rs5.Fields("BQ10").Value
                        Rs5.Fields("PK10").Value = ""
                        Rs5.Fields("BQ10").Value = 0
                        Rs5.Update()
                    Else
                        ' Only PK10 moves up. BQ09 takes BQ10's quantity before BQ10 is reset to
                        ' 0.
                        If Rs5.Fields("PK09").Value = Rs5.Fields("PK05").Value Then
                            Rs5.Fields("PK09").Value = ""
                            Rs5.Fields("PK09").Value = Rs5.Fields("PK10").Value
                            Rs5.Fields("BQ09").Value = Rs5.Fields("BQ10").Value
                            Rs5.Fields("PK10").Value = ""
                            Rs5.Fields("BQ10").Value = 0
                            Rs5.Update()
                        Else
                            ' This test runs only after PK06 to PK09 all differ from PK05. PK10 is
                            ' cleared where it is.
                            If Rs5.Fields("PK10").Value = Rs5.Fields("PK05").Value Then
                                Rs5.Fields("PK10").Value = ""
                                Rs5.Fields("BQ10").Value = 0
                                Rs5.Update()
                            Else
                                '不变
                            End If
                        End If
                    End If
                End If
            End If
        End If
        ' PK06 is compared only with PK07 to PK10, so at most three pairs move in this pass.
        If Trim(Rs5.Fields("PK06").Value) <> "" Then
            ' When PK06 is blank or holds only spaces, the whole pass is skipped, and the
            ' duplicate check below is skipped with it.
            If InStr(1, Trim(Rs5.Fields("PK06").Value), "\") <> 0 Then
                NewStr = Trim(Mid(Rs5.Fields("PK06").Value, 2, 15))
                Rs5.Fields("PK06").Value = NewStr
                Rs5.Update()
            End If
            ' For example, F, F, G, H in PK06 to PK09 with PK10 empty end as F, G, H, with PK09
            ' and PK10 now empty.
            If Rs5.Fields("PK07").Value = Rs5.Fields("PK06").Value Then
                Rs5.Fields("PK07").Value = ""
                Rs5.Fields("PK07").Value = Rs5.Fields("PK08").Value
                Rs5.Fields("BQ07").Value = Rs5.Fields("BQ08").Value
                Rs5.Fields("PK08").Value = Rs5.Fields("PK09").Value
                Rs5.Fields("BQ08").Value = Rs5.Fields("BQ09").Value
                Rs5.Fields("PK09").Value = Rs5.Fields("PK10").Value
                Rs5.Fields("BQ09").Value = Rs5.Fields("BQ10").Value
                Rs5.Fields("PK10").Value = ""
                Rs5.Fields("BQ10").Value = 0
                Rs5.Update()
            Else
                ' This branch runs when PK07 differs from PK06. PK09 and PK10 move up into PK08
                ' and PK09.
                If Rs5.Fields("PK08").Value = Rs5.Fields("PK06").Value Then
                    Rs5.Fields("PK08").Value = ""
                    Rs5.Fields("PK08").Value = Rs5.Fields("PK09").Value
                    Rs5.Fields("BQ08").Value = Rs5.Fields("BQ09").Value
                    Rs5.Fields("PK09").Value = Rs5.Fields("PK10").Value
                    Rs5.Fields("BQ09").Value = Rs5.Fields("BQ10").Value
                    Rs5.Fields("PK10").Value = ""
                    Rs5.Fields("BQ10").Value = 0
                    Rs5.Update()
                Else
                    ' Only PK10 moves up into PK09.
                    If Rs5.Fields("PK09").Value = Rs5.Fields("PK06").Value Then
                        Rs5.Fields("PK09").Value = ""
                        Rs5.Fields("PK09").Value = Rs5.Fields("PK10").Value
                        Rs5.Fields("BQ09").Value = Rs5.Fields("BQ10").Value
                        Rs5.Fields("PK10").Value = ""
                        Rs5.Fields("BQ10").Value = 0
                        Rs5.Update()
                    Else
                        ' This test runs only after PK07 to PK09 all differ from PK06. PK10 is
                        ' cleared where it is.
                        If Rs5.Fields("PK10").Value = Rs5.Fields("PK06").Value Then
                            Rs5.Fields("PK10").Value = ""
                            Rs5.Fields("BQ10").Value = 0
                            Rs5.Update()
                        Else
                            '不变
                        End If
                    End If
                End If
            End If
        End If
        ' PK07 is compared only with PK08 to PK10, so at most two pairs move in this pass.
        If Trim(Rs5.Fields("PK07").Value) <> "" Then
            ' The trim runs after Mid, so trailing spaces are removed as well. For example, "\G "
            ' becomes "G".
            If InStr(1, Trim(Rs5.Fields("PK07").Value), "\") <> 0 Then
                NewStr = Trim(Mid(Rs5.Fields("PK07").Value, 2, 15))
                Rs5.Fields("PK07").Value = NewStr
                Rs5.Update()
            End If
            ' For example, G, G, H, J in PK07 to PK10 end as G, H, J, with PK10 empty and BQ10 set
            ' to 0.
            If Rs5.Fields("PK08").Value = Rs5.Fields("PK07").Value Then
                Rs5.Fields("PK08").Value = ""
                Rs5.Fields("PK08").Value = Rs5.Fields("PK09").Value
                Rs5.Fields("BQ08").Value = Rs5.Fields("BQ09").Value
                Rs5.Fields("PK09").Value = Rs5.Fields("PK10").Value
                Rs5.Fields("BQ09").Value = Rs5.Fields("BQ10").Value
                Rs5.Fields("PK10").Value = ""
                Rs5.Fields("BQ10").Value = 0
                Rs5.Update()
            Else
                ' This branch runs when PK08 differs from PK07. Only PK10 moves up into PK09.
                If Rs5.Fields("PK09").Value = Rs5.Fields("PK07").Value Then
                    Rs5.Fields("PK09").Value = ""
                    Rs5.Fields("PK09").Value = Rs5.Fields("PK10").Value
                    Rs5.Fields("BQ09").Value = Rs5.Fields("BQ10").Value
                    Rs5.Fields("PK10").Value = ""
                    Rs5.Fields("BQ10").Value = 0
                    Rs5.Update()
                Else
                    ' This test runs only after PK08 and PK09 differ from PK07. PK10 is cleared
                    ' where it is.
                    If Rs5.Fields("PK10").Value = Rs5.Fields("PK07").Value Then
                        Rs5.Fields("PK10").Value = ""
                        Rs5.Fields("BQ10").Value = 0
                        Rs5.Update()
                    Else
                        '不变
                    End If
                End If
            End If
        End If
        ' PK08 is compared only with PK09 and PK10.
        If Trim(Rs5.Fields("PK08").Value) <> "" Then
            ' PK08 can hold a value moved up from PK09 or PK10 by an earlier pass. So a number
            ' that started in PK10, which has no pass of its own, is still stripped here once it
            ' has moved up into PK08.
            If InStr(1, Trim(Rs5.Fields("PK08").Value), "\") <> 0 Then
                NewStr = Trim(Mid(Rs5.Fields("PK08").Value, 2, 15))
                Rs5.Fields("PK08").Value = NewStr
                Rs5.Update()
            End If
            ' For example, H, H, J in PK08 to PK10 end as H, J and an empty PK10.
            If Rs5.Fields("PK09").Value = Rs5.Fields("PK08").Value Then
                Rs5.Fields("PK09").Value = ""
                Rs5.Fields("PK09").Value = Rs5.Fields("PK10").Value
                Rs5.Fields("BQ09").Value = Rs5.Fields("BQ10").Value
                Rs5.Fields("PK10").Value = ""
                Rs5.Fields("BQ10").Value = 0
                Rs5.Update()
            Else
                ' This branch runs when PK09 differs from PK08. On a match, PK10 is cleared where
                ' it is.
                If Rs5.Fields("PK10").Value = Rs5.Fields("PK08").Value Then
                    Rs5.Fields("PK10").Value = ""
                    Rs5.Fields("BQ10").Value = 0
                    Rs5.Update()
                Else
                    '不变
                End If
            End If
        End If
        ' This is the last pass. PK09 has only PK10 after it, so a match simply clears PK10 and
        ' BQ10.
        If Trim(Rs5.Fields("PK09").Value) <> "" Then
            ' If PK09 held only "\" or "\" followed by spaces, stripping leaves "". The comparison
            ' below then matches an empty PK10, so PK10 is set to "" and BQ10 to 0 even if BQ10
            ' held a quantity.
            If InStr(1, Trim(Rs5.Fields("PK09").Value), "\") <> 0 Then
                NewStr = Trim(Mid(Rs5.Fields("PK09").Value, 2, 15))
                Rs5.Fields("PK09").Value = NewStr
                Rs5.Update()
            End If
            ' An empty PK10 never matches here, because PK09 is known to be non-blank.
            If Rs5.Fields("PK10").Value = Rs5.Fields("PK09").Value Then
                ' A match here leaves PK09 as the last filled slot, because nothing moves into
                ' PK10 after it is cleared.
                Rs5.Fields("PK10").Value = ""
                Rs5.Fields("BQ10").Value = 0
                Rs5.Update()
            Else
                '不变
            End If
        End If
    End Sub
End Class
