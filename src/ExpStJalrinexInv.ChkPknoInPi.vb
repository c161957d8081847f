' Removes repeated package numbers from the ten PK slots of the current Rs3 row, and moves each
' slot's BQ quantity with its number. The work runs as nine passes in a fixed order. Each pass
' anchors on one slot and compares it with every later slot, reading the row exactly as the
' earlier passes left it. A removal moves the later slots up, empties slot 10 and saves the row
' before the next pass begins, so each later pass sees the shorter list. The current Rs3 row is
' the only state involved, and the method returns nothing: the saved row is its whole result.
Partial Public Class ExpStJalrinexInv
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Removes repeated package numbers from the ten PK slots of the current Rs3 record. Slots 1 to
    ''' 9 are taken in turn as the anchor. For each non-blank anchor, the first later slot holding
    ''' the same number is removed. The slots after it move up one place with their BQ quantities,
    ''' PK10 becomes "" and BQ10 becomes 0, and the record is saved at once. Rs3 must be open,
    ''' positioned on the invoice record and updatable, because every removal calls Update.
    ''' </summary>
    Public Sub ChkPknoInPi()
        ' Only the anchor is trimmed, so a slot holding nothing but spaces is skipped as an
        ' anchor, and blank slots are never matched against each other. The comparisons below use
        ' the raw field values, so two numbers that differ only in padding are not treated as the
        ' same. Cleared slots are always set to "", never Null.
        If Trim(Rs3.Fields("PK01").Value) <> "" Then

            ' The checks form an ElseIf chain, so the nearest later slot equal to PK01 is the one
            ' dropped, and at most one slot is dropped per anchor. The value that moves into the
            ' dropped slot is not compared with PK01 again during this call.
            If (Rs3.Fields("PK02").Value = Rs3.Fields("PK01").Value) Then
                Rs3.Fields("PK02").Value = ""
                ' Copies run in ascending order from the dropped slot toward slot 10. Each slot is
                ' read before it is overwritten. Running them in the other order would copy the
                ' same value into every slot below instead of shifting the list.
                Rs3.Fields("PK02").Value = Rs3.Fields("PK03").Value
                ' Each BQ quantity moves together with its PK number, so a package keeps its own
                ' quantity after the shift.
                Rs3.Fields("BQ02").Value = Rs3.Fields("BQ03").Value

                ' Slot 3 takes slot 4's number only after slot 3's own number has already gone
                ' into slot 2, so no number is lost along the chain.
                Rs3.Fields("PK03").Value = Rs3.Fields("PK04").Value
                Rs3.Fields("BQ03").Value = Rs3.Fields("BQ04").Value

                ' This branch makes eight PK/BQ copy pairs in all, covering slots 2 to 9, before
                ' slot 10 is cleared.
                Rs3.Fields("PK04").Value = Rs3.Fields("PK05").Value
                Rs3.Fields("BQ04").Value = Rs3.Fields("BQ05").Value

                Rs3.Fields("PK05").Value = Rs3.Fields("PK06").Value
                Rs3.Fields("BQ05").Value = Rs3.Fields("BQ06").Value

                Rs3.Fields("PK06").Value = Rs3.Fields("PK07").Value
                Rs3.Fields("BQ06").Value = Rs3.Fields("BQ07").Value

                ' At this step slots 2 to 6 already hold what slots 3 to 7 held before the
                ' removal, and slots 7 to 10 still hold their old values.
                Rs3.Fields("PK07").Value = Rs3.Fields("PK08").Value
                Rs3.Fields("BQ07").Value = Rs3.Fields("BQ08").Value

                Rs3.Fields("PK08").Value = Rs3.Fields("PK09").Value
                Rs3.Fields("BQ08").Value = Rs3.Fields("BQ09").Value

                ' PK10 must be copied into PK09 before PK10 is cleared below. Swapping those two
                ' steps would lose the last package and its quantity.
                Rs3.Fields("PK09").Value = Rs3.Fields("PK10").Value
                Rs3.Fields("BQ09").Value = Rs3.Fields("BQ10").Value

                ' Slot 10 has nothing after it to pull from, so after any removal it is left
                ' empty.
                Rs3.Fields("PK10").Value = ""
                ' The quantity slot is cleared to 0 while the package slot is cleared to "", which
                ' the Trim test treats as blank.
                Rs3.Fields("BQ10").Value = 0
                ' Saves at once, so each removal is written on its own. One call can issue up to
                ' nine updates, one for each anchor pass.
                Rs3.Update()
            ElseIf (Rs3.Fields("PK03").Value = Rs3.Fields("PK01").Value) Then
                ' This branch runs only when PK02 differs from PK01, so PK02 and BQ02 stay in
                ' place. The shift starts at slot 3 and takes seven copy pairs.
                Rs3.Fields("PK03").Value = ""
                Rs3.Fields("PK03").Value = Rs3.Fields("PK04").Value
                ' The dropped slot's quantity is discarded, not added to the copy that stays. With
                ' PK01..PK04 = A, B, A, C and BQ01..BQ04 = 5, 3, 7, 2, this branch leaves A, B, C
                ' with 5, 3, 2, and the 7 no longer appears in the record.
                Rs3.Fields("BQ03").Value = Rs3.Fields("BQ04").Value

                Rs3.Fields("PK04").Value = Rs3.Fields("PK05").Value
                Rs3.Fields("BQ04").Value = Rs3.Fields("BQ05").Value

                Rs3.Fields("PK05").Value = Rs3.Fields("PK06").Value
                Rs3.Fields("BQ05").Value = Rs3.Fields("BQ06").Value

                Rs3.Fields("PK06").Value = Rs3.Fields("PK07").Value
                Rs3.Fields("BQ06").Value = Rs3.Fields("BQ07").Value

                Rs3.Fields("PK07").Value = Rs3.Fields("PK08").Value
                Rs3.Fields("BQ07").Value = Rs3.Fields("BQ08").Value

                Rs3.Fields("PK08").Value = Rs3.Fields("PK09").Value
                Rs3.Fields("BQ08").Value = Rs3.Fields("BQ09").Value

                Rs3.Fields("PK09").Value = Rs3.Fields("PK10").Value
                Rs3.Fields("BQ09").Value = Rs3.Fields("BQ10").Value

                ' After the shift the row has one fewer filled slot, and the gap has moved to the
                ' end of the list.
                Rs3.Fields("PK10").Value = ""
                Rs3.Fields("BQ10").Value = 0
                ' No error handler surrounds this call. If the save throws, the exception leaves
                ' the method here and the passes for PK02 to PK09 do not run.
                Rs3.Update()
            ElseIf (Rs3.Fields("PK04").Value = Rs3.Fields("PK01").Value) Then
                ' This branch is reached only when neither PK02 nor PK03 equals PK01. Slots 1 to 3
                ' stay untouched, and six copy pairs move slots 5 to 10 up by one.
                Rs3.Fields("PK04").Value = ""
                Rs3.Fields("PK04").Value = Rs3.Fields("PK05").Value
                Rs3.Fields("BQ04").Value = Rs3.Fields("BQ05").Value

                Rs3.Fields("PK05").Value = Rs3.Fields("PK06").Value
                Rs3.Fields("BQ05").Value = Rs3.Fields("BQ06").Value

                Rs3.Fields("PK06").Value = Rs3.Fields("PK07").Value
                Rs3.Fields("BQ06").Value = Rs3.Fields("BQ07").Value

                Rs3.Fields("PK07").Value = Rs3.Fields("PK08").Value
                Rs3.Fields("BQ07").Value = Rs3.Fields("BQ08").Value

                Rs3.Fields("PK08").Value = Rs3.Fields("PK09").Value
                Rs3.Fields("BQ08").Value = Rs3.Fields("BQ09").Value

                Rs3.Fields("PK09").Value = Rs3.Fields("PK10").Value
                Rs3.Fields("BQ09").Value = Rs3.Fields("BQ10").Value

                Rs3.Fields("PK10").Value = ""
                Rs3.Fields("BQ10").Value = 0
                ' The row is saved with slots 4 to 9 moved up and slot 10 empty. The next test to
                ' run is the PK02 anchor.
                Rs3.Update()
            ElseIf (Rs3.Fields("PK05").Value = Rs3.Fields("PK01").Value) Then
                ' Here slots 2 to 4 all differ from PK01, so five copy pairs move slots 6 to 10
                ' into slots 5 to 9.
                Rs3.Fields("PK05").Value = ""
                Rs3.Fields("PK05").Value = Rs3.Fields("PK06").Value
                Rs3.Fields("BQ05").Value = Rs3.Fields("BQ06").Value

                Rs3.Fields("PK06").Value = Rs3.Fields("PK07").Value
                Rs3.Fields("BQ06").Value = Rs3.Fields("BQ07").Value

                Rs3.Fields("PK07").Value = Rs3.Fields("PK08").Value
                Rs3.Fields("BQ07").Value = Rs3.Fields("BQ08").Value

                Rs3.Fields("PK08").Value = Rs3.Fields("PK09").Value
                Rs3.Fields("BQ08").Value = Rs3.Fields("BQ09").Value

                Rs3.Fields("PK09").Value = Rs3.Fields("PK10").Value
                Rs3.Fields("BQ09").Value = Rs3.Fields("BQ10").Value

                Rs3.Fields("PK10").Value = ""
                Rs3.Fields("BQ10").Value = 0
                Rs3.Update()
            ElseIf (Rs3.Fields("PK06").Value = Rs3.Fields("PK01").Value) Then
                ' Slots 2 to 5 differ from PK01. Four copy pairs move slots 7 to 10 into slots 6
                ' to 9.
                Rs3.Fields("PK06").Value = ""
                Rs3.Fields("PK06").Value = Rs3.Fields("PK07").Value
                Rs3.Fields("BQ06").Value = Rs3.Fields("BQ07").Value

                Rs3.Fields("PK07").Value = Rs3.Fields("PK08").Value
                Rs3.Fields("BQ07").Value = Rs3.Fields("BQ08").Value

                Rs3.Fields("PK08").Value = Rs3.Fields("PK09").Value
                Rs3.Fields("BQ08").Value = Rs3.Fields("BQ09").Value

                Rs3.Fields("PK09").Value = Rs3.Fields("PK10").Value
                Rs3.Fields("BQ09").Value = Rs3.Fields("BQ10").Value

                Rs3.Fields("PK10").Value = ""
                Rs3.Fields("BQ10").Value = 0
                Rs3.Update()
            ElseIf (Rs3.Fields("PK07").Value = Rs3.Fields("PK01").Value) Then
                ' Three copy pairs move slots 8 to 10 into slots 7 to 9.
                Rs3.Fields("PK07").Value = ""
                Rs3.Fields("PK07").Value = Rs3.Fields("PK08").Value
                Rs3.Fields("BQ07").Value = Rs3.Fields("BQ08").Value

                Rs3.Fields("PK08").Value = Rs3.Fields("PK09").Value
                Rs3.Fields("BQ08").Value = Rs3.Fields("BQ09").Value

                Rs3.Fields("PK09").Value = Rs3.Fields("PK10").Value
                Rs3.Fields("BQ09").Value = Rs3.Fields("BQ10").Value

                Rs3.Fields("PK10").Value = ""
                Rs3.Fields("BQ10").Value = 0
                Rs3.Update()
            ElseIf (Rs3.Fields("PK08").Value = Rs3.Fields("PK01").Value) Then
                ' Two copy pairs move slots 9 and 10 into slots 8 and 9.
                Rs3.Fields("PK08").Value = ""
                Rs3.Fields("PK08").Value = Rs3.Fields("PK09").Value
                Rs3.Fields("BQ08").Value = Rs3.Fields("BQ09").Value

                Rs3.Fields("PK09").Value = Rs3.Fields("PK10").Value
                Rs3.Fields("BQ09").Value = Rs3.Fields("BQ10").Value

                Rs3.Fields("PK10").Value = ""
                Rs3.Fields("BQ10").Value = 0
                Rs3.Update()
            ElseIf (Rs3.Fields("PK09").Value = Rs3.Fields("PK01").Value) Then
                ' Only one copy pair is needed: slot 10 moves into slot 9, and then slot 10 is
                ' cleared.
                Rs3.Fields("PK09").Value = ""
                Rs3.Fields("PK09").Value = Rs3.Fields("PK10").Value
                Rs3.Fields("BQ09").Value = Rs3.Fields("BQ10").Value

                Rs3.Fields("PK10").Value = ""
                Rs3.Fields("BQ10").Value = 0
                Rs3.Update()
            ElseIf (Rs3.Fields("PK10").Value = Rs3.Fields("PK01").Value) Then
                ' A match in the last slot needs no shift. Only slot 10 itself is emptied.
                Rs3.Fields("PK10").Value = ""
                ' With PK01 = A, PK10 = A and BQ10 = 3, this branch leaves PK10 as "" and BQ10 as
                ' 0, and the 3 no longer appears in the row.
                Rs3.Fields("BQ10").Value = 0
                ' Even this shortest branch saves on its own, so a row whose only duplicate of
                ' PK01 is in slot 10 still gets one Update from this pass.
                Rs3.Update()
            Else

            End If
        End If

        ' This pass sees the slots as the PK01 pass left them, so a number that moved up into PK02
        ' is now the anchor. PK01 is not compared again. A match between a slot and any later slot
        ' can only be caught in the pass anchored on the earlier one.
        If Trim(Rs3.Fields("PK02").Value) <> "" Then
            ' As in the PK01 pass, the nearest later duplicate of PK02 is the one removed, and the
            ' rest of the chain is skipped.
            If (Rs3.Fields("PK03").Value = Rs3.Fields("PK02").Value) Then
                ' If the first pass shifted, PK02 may now hold the number that was in PK03. This
                ' test can then compare what were slots 3 and 4 at the start of the call.
                Rs3.Fields("PK03").Value = ""
                Rs3.Fields("PK03").Value = Rs3.Fields("PK04").Value
                Rs3.Fields("BQ03").Value = Rs3.Fields("BQ04").Value

                Rs3.Fields("PK04").Value = Rs3.Fields("PK05").Value
                Rs3.Fields("BQ04").Value = Rs3.Fields("BQ05").Value

                Rs3.Fields("PK05").Value = Rs3.Fields("PK06").Value
                Rs3.Fields("BQ05").Value = Rs3.Fields("BQ06").Value

                Rs3.Fields("PK06").Value = Rs3.Fields("PK07").Value
                Rs3.Fields("BQ06").Value = Rs3.Fields("BQ07").Value

                Rs3.Fields("PK07").Value = Rs3.Fields("PK08").Value
                Rs3.Fields("BQ07").Value = Rs3.Fields("BQ08").Value

                Rs3.Fields("PK08").Value = Rs3.Fields("PK09").Value
                Rs3.Fields("BQ08").Value = Rs3.Fields("BQ09").Value

                Rs3.Fields("PK09").Value = Rs3.Fields("PK10").Value
                Rs3.Fields("BQ09").Value = Rs3.Fields("BQ10").Value

                Rs3.Fields("PK10").Value = ""
                Rs3.Fields("BQ10").Value = 0
                ' When the PK01 pass also removed a slot, this is the second Update of the call on
                ' the same row.
                Rs3.Update()

            ElseIf (Rs3.Fields("PK04").Value = Rs3.Fields("PK02").Value) Then
                ' With PK01 to PK05 = A, B, C, B, D and BQ01 to BQ05 = 1, 2, 3, 4, 5, the first
                ' pass finds nothing, the PK03 test fails and this one matches. The row becomes A,
                ' B, C, D with 1, 2, 3, 5, and the later anchors find no more pairs.
                Rs3.Fields("PK04").Value = ""
                Rs3.Fields("PK04").Value = Rs3.Fields("PK05").Value
                Rs3.Fields("BQ04").Value = Rs3.Fields("BQ05").Value

                Rs3.Fields("PK05").Value = Rs3.Fields("PK06").Value
                Rs3.Fields("BQ05").Value = Rs3.Fields("BQ06").Value

                Rs3.Fields("PK06").Value = Rs3.Fields("PK07").Value
                Rs3.Fields("BQ06").Value = Rs3.Fields("BQ07").Value

                Rs3.Fields("PK07").Value = Rs3.Fields("PK08").Value
                Rs3.Fields("BQ07").Value = Rs3.Fields("BQ08").Value

                Rs3.Fields("PK08").Value = Rs3.Fields("PK09").Value
                Rs3.Fields("BQ08").Value = Rs3.Fields("BQ09").Value

                Rs3.Fields("PK09").Value = Rs3.Fields("PK10").Value
                Rs3.Fields("BQ09").Value = Rs3.Fields("BQ10").Value

                Rs3.Fields("PK10").Value = ""
                Rs3.Fields("BQ10").Value = 0
                ' Each branch of this pass ends with its own Update, so the PK02 anchor gives at
                ' most one save.
                Rs3.Update()

            ElseIf (Rs3.Fields("PK05").Value = Rs3.Fields("PK02").Value) Then
                ' Slots 3 and 4 differ from PK02 here, so only slots 5 to 10 change.
                Rs3.Fields("PK05").Value = ""
                Rs3.Fields("PK05").Value = Rs3.Fields("PK06").Value
                Rs3.Fields("BQ05").Value = Rs3.Fields("BQ06").Value

                Rs3.Fields("PK06").Value = Rs3.Fields("PK07").Value
                Rs3.Fields("BQ06").Value = Rs3.Fields("BQ07").Value

                Rs3.Fields("PK07").Value = Rs3.Fields("PK08").Value
                Rs3.Fields("BQ07").Value = Rs3.Fields("BQ08").Value

                Rs3.Fields("PK08").Value = Rs3.Fields("PK09").Value
                Rs3.Fields("BQ08").Value = Rs3.Fields("BQ09").Value

                Rs3.Fields("PK09").Value = Rs3.Fields("PK10").Value
                Rs3.Fields("BQ09").Value = Rs3.Fields("BQ10").Value

                Rs3.Fields("PK10").Value = ""
                Rs3.Fields("BQ10").Value = 0
                Rs3.Update()

            ElseIf (Rs3.Fields("PK06").Value = Rs3.Fields("PK02").Value) Then
                ' Slots 1 to 5 stay as they are, and four copy pairs close the gap at slot 6.
                Rs3.Fields("PK06").Value = ""
                Rs3.Fields("PK06").Value = Rs3.Fields("PK07").Value
                Rs3.Fields("BQ06").Value = Rs3.Fields("BQ07").Value

                Rs3.Fields("PK07").Value = Rs3.Fields("PK08").Value
                Rs3.Fields("BQ07").Value = Rs3.Fields("BQ08").Value

                Rs3.Fields("PK08").Value = Rs3.Fields("PK09").Value
                Rs3.Fields("BQ08").Value = Rs3.Fields("BQ09").Value

                Rs3.Fields("PK09").Value = Rs3.Fields("PK10").Value
                Rs3.Fields("BQ09").Value = Rs3.Fields("BQ10").Value

                Rs3.Fields("PK10").Value = ""
                Rs3.Fields("BQ10").Value = 0
                Rs3.Update()

            ElseIf (Rs3.Fields("PK07").Value = Rs3.Fields("PK02").Value) Then
                ' Each branch copies only the PK and BQ fields. Any per-slot value kept in another
                ' field would need the same copies added to each branch of all nine passes.
                Rs3.Fields("PK07").Value = ""
                Rs3.Fields("PK07").Value = Rs3.Fields("PK08").Value
                Rs3.Fields("BQ07").Value = Rs3.Fields("BQ08").Value

                Rs3.Fields("PK08").Value = Rs3.Fields("PK09").Value
                Rs3.Fields("BQ08").Value = Rs3.Fields("BQ09").Value

                Rs3.Fields("PK09").Value = Rs3.Fields("PK10").Value
                Rs3.Fields("BQ09").Value = Rs3.Fields("BQ10").Value

                Rs3.Fields("PK10").Value = ""
                Rs3.Fields("BQ10").Value = 0
                Rs3.Update()

            ElseIf (Rs3.Fields("PK08").Value = Rs3.Fields("PK02").Value) Then
                ' Two copy pairs close a gap at slot 8, and slot 10 is emptied.
                Rs3.Fields("PK08").Value = ""
                Rs3.Fields("PK08").Value = Rs3.Fields("PK09").Value
                Rs3.Fields("BQ08").Value = Rs3.Fields("BQ09").Value

                Rs3.Fields("PK09").Value = Rs3.Fields("PK10").Value
                Rs3.Fields("BQ09").Value = Rs3.Fields("BQ10").Value

                Rs3.Fields("PK10").Value = ""
                Rs3.Fields("BQ10").Value = 0
                Rs3.Update()

            ElseIf (Rs3.Fields("PK09").Value = Rs3.Fields("PK02").Value) Then
                ' A match in PK09 pulls slot 10 up with one copy pair.
                Rs3.Fields("PK09").Value = ""
                Rs3.Fields("PK09").Value = Rs3.Fields("PK10").Value
                Rs3.Fields("BQ09").Value = Rs3.Fields("BQ10").Value

                Rs3.Fields("PK10").Value = ""
                Rs3.Fields("BQ10").Value = 0
                Rs3.Update()

            ElseIf (Rs3.Fields("PK10").Value = Rs3.Fields("PK02").Value) Then
                ' A PK10 equal to PK02 is cleared together with its quantity, with no shift.
                Rs3.Fields("PK10").Value = ""
                Rs3.Fields("BQ10").Value = 0
                Rs3.Update()

            Else

            End If
        End If

        ' PK03 is compared with PK04 to PK10 as already shifted by the first two passes.
        If Trim(Rs3.Fields("PK03").Value) <> "" Then
            ' The PK03 anchor is compared with slots that either earlier pass may have moved. A
            ' match in PK04 takes six copy pairs to close.
            If (Rs3.Fields("PK04").Value = Rs3.Fields("PK03").Value) Then
                Rs3.Fields("PK04").Value = ""
                Rs3.Fields("PK04").Value = Rs3.Fields("PK05").Value
                Rs3.Fields("BQ04").Value = Rs3.Fields("BQ05").Value

                Rs3.Fields("PK05").Value = Rs3.Fields("PK06").Value
                Rs3.Fields("BQ05").Value = Rs3.Fields("BQ06").Value

                Rs3.Fields("PK06").Value = Rs3.Fields("PK07").Value
                Rs3.Fields("BQ06").Value = Rs3.Fields("BQ07").Value

                Rs3.Fields("PK07").Value = Rs3.Fields("PK08").Value
                Rs3.Fields("BQ07").Value = Rs3.Fields("BQ08").Value

                Rs3.Fields("PK08").Value = Rs3.Fields("PK09").Value
                Rs3.Fields("BQ08").Value = Rs3.Fields("BQ09").Value

                Rs3.Fields("PK09").Value = Rs3.Fields("PK10").Value
                Rs3.Fields("BQ09").Value = Rs3.Fields("BQ10").Value

                Rs3.Fields("PK10").Value = ""
                Rs3.Fields("BQ10").Value = 0
                ' This save holds the row with slots 4 to 9 moved up. Slots 1 to 3 are now final
                ' for the rest of the call.
                Rs3.Update()

            ElseIf (Rs3.Fields("PK05").Value = Rs3.Fields("PK03").Value) Then
                ' PK04 differs from PK03 here, so the shift starts at slot 5 with five copy pairs.
                Rs3.Fields("PK05").Value = ""
                Rs3.Fields("PK05").Value = Rs3.Fields("PK06").Value
                Rs3.Fields("BQ05").Value = Rs3.Fields("BQ06").Value

                Rs3.Fields("PK06").Value = Rs3.Fields("PK07").Value
                Rs3.Fields("BQ06").Value = Rs3.Fields("BQ07").Value

                Rs3.Fields("PK07").Value = Rs3.Fields("PK08").Value
                Rs3.Fields("BQ07").Value = Rs3.Fields("BQ08").Value

                Rs3.Fields("PK08").Value = Rs3.Fields("PK09").Value
                Rs3.Fields("BQ08").Value = Rs3.Fields("BQ09").Value

                Rs3.Fields("PK09").Value = Rs3.Fields("PK10").Value
                Rs3.Fields("BQ09").Value = Rs3.Fields("BQ10").Value

                Rs3.Fields("PK10").Value = ""
                Rs3.Fields("BQ10").Value = 0
                Rs3.Update()

            ElseIf (Rs3.Fields("PK06").Value = Rs3.Fields("PK03").Value) Then
                ' Four copy pairs close the gap at slot 6. Slots 1 to 5 keep their values.
                Rs3.Fields("PK06").Value = ""
                Rs3.Fields("PK06").Value = Rs3.Fields("PK07").Value
                Rs3.Fields("BQ06").Value = Rs3.Fields("BQ07").Value

                Rs3.Fields("PK07").Value = Rs3.Fields("PK08").Value
                Rs3.Fields("BQ07").Value = Rs3.Fields("BQ08").Value

                Rs3.Fields("PK08").Value = Rs3.Fields("PK09").Value
                Rs3.Fields("BQ08").Value = Rs3.Fields("BQ09").Value

                Rs3.Fields("PK09").Value = Rs3.Fields("PK10").Value
                Rs3.Fields("BQ09").Value = Rs3.Fields("BQ10").Value

                Rs3.Fields("PK10").Value = ""
                Rs3.Fields("BQ10").Value = 0
                Rs3.Update()

            ElseIf (Rs3.Fields("PK07").Value = Rs3.Fields("PK03").Value) Then
                ' Three copy pairs move slots 8 to 10 into slots 7 to 9.
                Rs3.Fields("PK07").Value = ""
                Rs3.Fields("PK07").Value = Rs3.Fields("PK08").Value
                Rs3.Fields("BQ07").Value = Rs3.Fields("BQ08").Value

                Rs3.Fields("PK08").Value = Rs3.Fields("PK09").Value
                Rs3.Fields("BQ08").Value = Rs3.Fields("BQ09").Value

                Rs3.Fields("PK09").Value = Rs3.Fields("PK10").Value
                Rs3.Fields("BQ09").Value = Rs3.Fields("BQ10").Value

                Rs3.Fields("PK10").Value = ""
                Rs3.Fields("BQ10").Value = 0
                Rs3.Update()

            ElseIf (Rs3.Fields("PK08").Value = Rs3.Fields("PK03").Value) Then
                ' Two copy pairs close the gap at slot 8.
                Rs3.Fields("PK08").Value = ""
                Rs3.Fields("PK08").Value = Rs3.Fields("PK09").Value
                Rs3.Fields("BQ08").Value = Rs3.Fields("BQ09").Value

                Rs3.Fields("PK09").Value = Rs3.Fields("PK10").Value
                Rs3.Fields("BQ09").Value = Rs3.Fields("BQ10").Value

                Rs3.Fields("PK10").Value = ""
                Rs3.Fields("BQ10").Value = 0
                Rs3.Update()

            ElseIf (Rs3.Fields("PK09").Value = Rs3.Fields("PK03").Value) Then
                ' One copy pair moves slot 10 into slot 9.
                Rs3.Fields("PK09").Value = ""
                Rs3.Fields("PK09").Value = Rs3.Fields("PK10").Value
                Rs3.Fields("BQ09").Value = Rs3.Fields("BQ10").Value

                Rs3.Fields("PK10").Value = ""
                Rs3.Fields("BQ10").Value = 0
                Rs3.Update()

            ElseIf (Rs3.Fields("PK10").Value = Rs3.Fields("PK03").Value) Then
                ' Slot 10 equal to PK03 is emptied with no copying, because no slot after it could
                ' fill the gap.
                Rs3.Fields("PK10").Value = ""
                Rs3.Fields("BQ10").Value = 0
                Rs3.Update()

            Else

            End If
        End If

        ' PK04 is compared with PK05 to PK10 after the first three passes.
        If Trim(Rs3.Fields("PK04").Value) <> "" Then
            ' The PK04 anchor can only drop slot 5 or a later slot. Slots 1 to 4 therefore cannot
            ' change from this test on.
            If (Rs3.Fields("PK05").Value = Rs3.Fields("PK04").Value) Then
                Rs3.Fields("PK05").Value = ""
                Rs3.Fields("PK05").Value = Rs3.Fields("PK06").Value
                Rs3.Fields("BQ05").Value = Rs3.Fields("BQ06").Value

                Rs3.Fields("PK06").Value = Rs3.Fields("PK07").Value
                Rs3.Fields("BQ06").Value = Rs3.Fields("BQ07").Value

                Rs3.Fields("PK07").Value = Rs3.Fields("PK08").Value
                Rs3.Fields("BQ07").Value = Rs3.Fields("BQ08").Value

                Rs3.Fields("PK08").Value = Rs3.Fields("PK09").Value
                Rs3.Fields("BQ08").Value = Rs3.Fields("BQ09").Value

                Rs3.Fields("PK09").Value = Rs3.Fields("PK10").Value
                Rs3.Fields("BQ09").Value = Rs3.Fields("BQ10").Value

                Rs3.Fields("PK10").Value = ""
                Rs3.Fields("BQ10").Value = 0
                ' Five copy pairs ran, from slot 6 down to slot 10, and the compacted row is saved
                ' here.
                Rs3.Update()

            ElseIf (Rs3.Fields("PK06").Value = Rs3.Fields("PK04").Value) Then
                Rs3.Fields("PK06").Value = ""
                Rs3.Fields("PK06").Value = Rs3.Fields("PK07").Value
                Rs3.Fields("BQ06").Value = Rs3.Fields("BQ07").Value

                Rs3.Fields("PK07").Value = Rs3.Fields("PK08").Value
                Rs3.Fields("BQ07").Value = Rs3.Fields("BQ08").Value

                Rs3.Fields("PK08").Value = Rs3.Fields("PK09").Value
                Rs3.Fields("BQ08").Value = Rs3.Fields("BQ09").Value

                Rs3.Fields("PK09").Value = Rs3.Fields("PK10").Value
                Rs3.Fields("BQ09").Value = Rs3.Fields("BQ10").Value

                Rs3.Fields("PK10").Value = ""
                Rs3.Fields("BQ10").Value = 0
                ' Four copy pairs closed the gap at slot 6 before this save.
                Rs3.Update()

            ElseIf (Rs3.Fields("PK07").Value = Rs3.Fields("PK04").Value) Then
                Rs3.Fields("PK07").Value = ""
                Rs3.Fields("PK07").Value = Rs3.Fields("PK08").Value
                Rs3.Fields("BQ07").Value = Rs3.Fields("BQ08").Value

                Rs3.Fields("PK08").Value = Rs3.Fields("PK09").Value
                Rs3.Fields("BQ08").Value = Rs3.Fields("BQ09").Value

                Rs3.Fields("PK09").Value = Rs3.Fields("PK10").Value
                Rs3.Fields("BQ09").Value = Rs3.Fields("BQ10").Value

                Rs3.Fields("PK10").Value = ""
                Rs3.Fields("BQ10").Value = 0
                ' Three copy pairs closed the gap at slot 7 before this save.
                Rs3.Update()

            ElseIf (Rs3.Fields("PK08").Value = Rs3.Fields("PK04").Value) Then
                Rs3.Fields("PK08").Value = ""
                Rs3.Fields("PK08").Value = Rs3.Fields("PK09").Value
                Rs3.Fields("BQ08").Value = Rs3.Fields("BQ09").Value

                Rs3.Fields("PK09").Value = Rs3.Fields("PK10").Value
                Rs3.Fields("BQ09").Value = Rs3.Fields("BQ10").Value

                Rs3.Fields("PK10").Value = ""
                Rs3.Fields("BQ10").Value = 0
                ' Two copy pairs closed the gap at slot 8 before this save.
                Rs3.Update()

            ElseIf (Rs3.Fields("PK09").Value = Rs3.Fields("PK04").Value) Then
                Rs3.Fields("PK09").Value = ""
                Rs3.Fields("PK09").Value = Rs3.Fields("PK10").Value
                Rs3.Fields("BQ09").Value = Rs3.Fields("BQ10").Value

                Rs3.Fields("PK10").Value = ""
                Rs3.Fields("BQ10").Value = 0
                Rs3.Update()

            ElseIf (Rs3.Fields("PK10").Value = Rs3.Fields("PK04").Value) Then
                ' A slot 10 equal to PK04 is simply cleared, because nothing follows it to fill
                ' the gap.
                Rs3.Fields("PK10").Value = ""
                Rs3.Fields("BQ10").Value = 0
                Rs3.Update()
            Else

            End If

        End If

        ' PK05 is compared with PK06 to PK10. The shift here touches only slots 6 to 10.
        If Trim(Rs3.Fields("PK05").Value) <> "" Then
            ' Trailing slots emptied by earlier removals hold "". A PK05 that passed the Trim test
            ' can never equal "", so those empty slots never cause an extra removal or Update.
            If (Rs3.Fields("PK06").Value = Rs3.Fields("PK05").Value) Then
                Rs3.Fields("PK06").Value = ""
                Rs3.Fields("PK06").Value = Rs3.Fields("PK07").Value
                Rs3.Fields("BQ06").Value = Rs3.Fields("BQ07").Value

                Rs3.Fields("PK07").Value = Rs3.Fields("PK08").Value
                Rs3.Fields("BQ07").Value = Rs3.Fields("BQ08").Value

                Rs3.Fields("PK08").Value = Rs3.Fields("PK09").Value
                Rs3.Fields("BQ08").Value = Rs3.Fields("BQ09").Value

                Rs3.Fields("PK09").Value = Rs3.Fields("PK10").Value
                Rs3.Fields("BQ09").Value = Rs3.Fields("BQ10").Value

                Rs3.Fields("PK10").Value = ""
                Rs3.Fields("BQ10").Value = 0
                ' Four copy pairs moved slots 7 to 10 up before this save.
                Rs3.Update()

            ElseIf (Rs3.Fields("PK07").Value = Rs3.Fields("PK05").Value) Then
                Rs3.Fields("PK07").Value = ""
                Rs3.Fields("PK07").Value = Rs3.Fields("PK08").Value
                Rs3.Fields("BQ07").Value = Rs3.Fields("BQ08").Value

                Rs3.Fields("PK08").Value = Rs3.Fields("PK09").Value
                Rs3.Fields("BQ08").Value = Rs3.Fields("BQ09").Value

                Rs3.Fields("PK09").Value = Rs3.Fields("PK10").Value
                Rs3.Fields("BQ09").Value = Rs3.Fields("BQ10").Value

                Rs3.Fields("PK10").Value = ""
                Rs3.Fields("BQ10").Value = 0
                ' Three copy pairs moved slots 8 to 10 up before this save.
                Rs3.Update()

            ElseIf (Rs3.Fields("PK08").Value = Rs3.Fields("PK05").Value) Then
                Rs3.Fields("PK08").Value = ""
                Rs3.Fields("PK08").Value = Rs3.Fields("PK09").Value
                Rs3.Fields("BQ08").Value = Rs3.Fields("BQ09").Value

                Rs3.Fields("PK09").Value = Rs3.Fields("PK10").Value
                Rs3.Fields("BQ09").Value = Rs3.Fields("BQ10").Value

                Rs3.Fields("PK10").Value = ""
                Rs3.Fields("BQ10").Value = 0
                Rs3.Update()

            ElseIf (Rs3.Fields("PK09").Value = Rs3.Fields("PK05").Value) Then
                ' PK06 to PK08 differ from PK05 here, so only slot 10 moves, into slot 9.
                Rs3.Fields("PK09").Value = ""

                Rs3.Fields("PK09").Value = Rs3.Fields("PK10").Value
                Rs3.Fields("BQ09").Value = Rs3.Fields("BQ10").Value

                Rs3.Fields("PK10").Value = ""
                Rs3.Fields("BQ10").Value = 0
                Rs3.Update()
            ElseIf (Rs3.Fields("PK10").Value = Rs3.Fields("PK05").Value) Then
                Rs3.Fields("PK10").Value = ""
                Rs3.Fields("BQ10").Value = 0
                ' A slot 10 equal to PK05 is cleared with its quantity, with no shift.
                Rs3.Update()
            Else

            End If
        End If

        ' PK06 is compared with PK07 to PK10. Slots 1 to 6 are no longer changed from this point
        ' on.
        If Trim(Rs3.Fields("PK06").Value) <> "" Then
            ' A match in PK07 takes three copy pairs, covering slots 8 to 10.
            If (Rs3.Fields("PK07").Value = Rs3.Fields("PK06").Value) Then
                Rs3.Fields("PK07").Value = ""
                Rs3.Fields("PK07").Value = Rs3.Fields("PK08").Value
                Rs3.Fields("BQ07").Value = Rs3.Fields("BQ08").Value

                Rs3.Fields("PK08").Value = Rs3.Fields("PK09").Value
                Rs3.Fields("BQ08").Value = Rs3.Fields("BQ09").Value

                Rs3.Fields("PK09").Value = Rs3.Fields("PK10").Value
                Rs3.Fields("BQ09").Value = Rs3.Fields("BQ10").Value

                Rs3.Fields("PK10").Value = ""
                Rs3.Fields("BQ10").Value = 0
                Rs3.Update()

            ElseIf (Rs3.Fields("PK08").Value = Rs3.Fields("PK06").Value) Then
                ' PK07 differs from PK06 here, so two copy pairs close the gap at slot 8.
                Rs3.Fields("PK08").Value = ""
                Rs3.Fields("PK08").Value = Rs3.Fields("PK09").Value
                Rs3.Fields("BQ08").Value = Rs3.Fields("BQ09").Value

                Rs3.Fields("PK09").Value = Rs3.Fields("PK10").Value
                Rs3.Fields("BQ09").Value = Rs3.Fields("BQ10").Value

                Rs3.Fields("PK10").Value = ""
                Rs3.Fields("BQ10").Value = 0
                Rs3.Update()

            ElseIf (Rs3.Fields("PK09").Value = Rs3.Fields("PK06").Value) Then
                ' One copy pair moves slot 10 into slot 9, and then slot 10 is emptied.
                Rs3.Fields("PK09").Value = ""

                Rs3.Fields("PK09").Value = Rs3.Fields("PK10").Value
                Rs3.Fields("BQ09").Value = Rs3.Fields("BQ10").Value

                Rs3.Fields("PK10").Value = ""
                Rs3.Fields("BQ10").Value = 0
                Rs3.Update()

            ElseIf (Rs3.Fields("PK10").Value = Rs3.Fields("PK06").Value) Then
                ' A slot 10 equal to PK06 is cleared without any copying.
                Rs3.Fields("PK10").Value = ""
                Rs3.Fields("BQ10").Value = 0
                Rs3.Update()

            Else

            End If
        End If


        ' PK07 is compared with PK08 to PK10.
        If Trim(Rs3.Fields("PK07").Value) <> "" Then
            ' Two copy pairs move slots 9 and 10 into slots 8 and 9.
            If (Rs3.Fields("PK08").Value = Rs3.Fields("PK07").Value) Then
                Rs3.Fields("PK08").Value = ""
                Rs3.Fields("PK08").Value = Rs3.Fields("PK09").Value
                Rs3.Fields("BQ08").Value = Rs3.Fields("BQ09").Value

                Rs3.Fields("PK09").Value = Rs3.Fields("PK10").Value
                Rs3.Fields("BQ09").Value = Rs3.Fields("BQ10").Value

                Rs3.Fields("PK10").Value = ""
                Rs3.Fields("BQ10").Value = 0
                Rs3.Update()

            ElseIf (Rs3.Fields("PK09").Value = Rs3.Fields("PK07").Value) Then
                ' With PK07 to PK10 = X, Y, X, Z and BQ07 to BQ10 = 4, 6, 8, 9, the PK08 test
                ' fails and this one matches. The slots end as X, Y, Z, "" with 4, 6, 9, 0.
                Rs3.Fields("PK09").Value = ""

                Rs3.Fields("PK09").Value = Rs3.Fields("PK10").Value
                Rs3.Fields("BQ09").Value = Rs3.Fields("BQ10").Value

                Rs3.Fields("PK10").Value = ""
                Rs3.Fields("BQ10").Value = 0
                Rs3.Update()

            ElseIf (Rs3.Fields("PK10").Value = Rs3.Fields("PK07").Value) Then
                ' A slot 10 equal to PK07 is emptied, and its quantity becomes 0.
                Rs3.Fields("PK10").Value = ""
                Rs3.Fields("BQ10").Value = 0
                Rs3.Update()
            Else

            End If
        End If

        ' PK08 is compared with PK09 and PK10 only.
        If Trim(Rs3.Fields("PK08").Value) <> "" Then
            ' When slot 9 equals PK08, one copy pair pulls slot 10 into slot 9, and then slot 10
            ' empties.
            If (Rs3.Fields("PK09").Value = Rs3.Fields("PK08").Value) Then
                Rs3.Fields("PK09").Value = ""

                Rs3.Fields("PK09").Value = Rs3.Fields("PK10").Value
                Rs3.Fields("BQ09").Value = Rs3.Fields("BQ10").Value

                Rs3.Fields("PK10").Value = ""
                Rs3.Fields("BQ10").Value = 0
                Rs3.Update()

            ElseIf (Rs3.Fields("PK10").Value = Rs3.Fields("PK08").Value) Then
                ' A slot 10 equal to PK08 is emptied directly.
                Rs3.Fields("PK10").Value = ""
                Rs3.Fields("BQ10").Value = 0
                Rs3.Update()
            Else

            End If
        End If

        ' PK09 has only PK10 after it, so a match just clears slot 10. PK10 is never an anchor
        ' because no slot follows it.
        If Trim(Rs3.Fields("PK09").Value) <> "" Then
            ' This last test needs only PK09 and PK10. A blank PK09 skips it, so a number sitting
            ' alone in PK10 has been compared only by the earlier anchors.
            If (Rs3.Fields("PK10").Value = Rs3.Fields("PK09").Value) Then
                Rs3.Fields("PK10").Value = ""
                Rs3.Fields("BQ10").Value = 0
                ' If every pass found a duplicate, this is the ninth save of the call, all on the
                ' same row.
                Rs3.Update()
            Else

            End If
        End If

    End Sub

End Class
