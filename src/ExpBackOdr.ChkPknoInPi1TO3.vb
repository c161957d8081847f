' Cleans one Rs3 record, the one Rs3 is already positioned on, by removing repeated package
' numbers from the slots PK01 to PK15 and moving the quantities BQ02 to BQ15 along with them.
' Three passes run in a fixed order. Each pass takes its key from PK01, PK02 or PK03 as the
' earlier passes left that slot, and searches only the slots after the key. A removal closes the
' gap by shifting the later pairs up one place and then clearing PK15, so one call frees at most
' three slots. The stripped text passes through NewStr before it is written back.
Partial Public Class ExpBackOdr
    Inherits Form

    ''' <summary>
    ''' Tidies the package slots of the current Rs3 record in three passes, keyed on PK01, PK02 and
    ''' PK03 in turn. Each pass first strips the key's first character when the key holds a
    ''' backslash. It then removes the first later slot equal to the key by moving every following
    ''' number and quantity up one place. Rs3 must already be positioned on the record to change.
    ''' Every change is written at once with Update, so one call may save the record up to six
    ''' times.
    ''' </summary>
    Public Sub ChkPknoInPi1TO3()
        ' An empty PK01 skips both the strip and the duplicate search. Without this guard a blank
        ' PK01 would equal the first blank later slot and set off a shift.
        If Trim(Rs3.Fields("PK01").Value) <> "" Then
            ' InStr gives the 1-based position of the first backslash, or 0 when there is none, so
            ' a backslash anywhere in the trimmed key sends it through the strip. A key of \123
            ' becomes 123. A key with no backslash keeps its stored value, spaces included,
            ' because only the test trims it and the field is left as it is.
            If InStr(1, Trim(Rs3.Fields("PK01").Value), "\") <> 0 Then
                ' Mid reads from position 2 for at most 15 characters, so only the first character
                ' is dropped, wherever the backslash sits. For example, 12\34 becomes 2\34, and a
                ' 20-character value keeps only characters 2 to 16.
                NewStr = Trim(Mid(Rs3.Fields("PK01").Value, 2, 15))
                ' The stripped value is written back before the comparisons below, so they test
                ' the stripped number, not the original.
                Rs3.Fields("PK01").Value = NewStr
                ' This Update runs whether or not a later slot turns out to match, so a record
                ' whose only change is the strip is still saved here. The field now holds the
                ' trimmed Mid result, so every equality test below compares the later slots with
                ' that trimmed text.
                Rs3.Update()
            End If
            ' Only the first later slot that matches is removed, because the ElseIf chain stops at
            ' the first hit, so a second copy of PK01 further down stays. Values are compared as
            ' stored, with no Trim, so only an exact match counts. PK15 is the last slot tested.
            If Rs3.Fields("PK02").Value = Rs3.Fields("PK01").Value Then
                ' This branch covers a copy right after the key, and it moves the most pairs:
                ' thirteen numbers and thirteen quantities, from PK03/BQ03 through PK15/BQ15, each
                ' one place up into PK02 to PK14.
                Rs3.Fields("PK02").Value = ""
                ' Each slot takes the one after it in rising order, so every source is read before
                ' it is overwritten. Running these copies from the top slot down would instead
                ' spread one value over every slot above the removed one. PK and BQ move as a pair
                ' so each quantity stays with its package number.
                Rs3.Fields("PK02").Value = Rs3.Fields("PK03").Value
                ' The quantity stored with the removed copy is overwritten and is not added to any
                ' other quantity. With PK01=A, PK02=A and BQ02=5, and PK03=B and BQ03=7, the
                ' branch leaves PK02=B and BQ02=7, and the 5 no longer appears anywhere in the
                ' record.
                Rs3.Fields("BQ02").Value = Rs3.Fields("BQ03").Value

                ' The number that moves into PK02 is not compared with PK01 again in this pass.
                ' With A in PK01 to PK03 and B in PK04, this branch gives A, A, B. The second pass
                ' then uses A as its key and finds no A from PK03 on, so both A entries stay.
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

                Rs3.Fields("PK10").Value = Rs3.Fields("PK11").Value
                Rs3.Fields("BQ10").Value = Rs3.Fields("BQ11").Value

                Rs3.Fields("PK11").Value = Rs3.Fields("PK12").Value
                Rs3.Fields("BQ11").Value = Rs3.Fields("BQ12").Value

                Rs3.Fields("PK12").Value = Rs3.Fields("PK13").Value
                Rs3.Fields("BQ12").Value = Rs3.Fields("BQ13").Value

                Rs3.Fields("PK13").Value = Rs3.Fields("PK14").Value
                Rs3.Fields("BQ13").Value = Rs3.Fields("BQ14").Value

                Rs3.Fields("PK14").Value = Rs3.Fields("PK15").Value
                ' PK15 and BQ15 are read here, before the two lines below clear them, so the last
                ' stored entry moves one slot up and is kept.
                Rs3.Fields("BQ14").Value = Rs3.Fields("BQ15").Value
                ' Nothing follows the last slot to move up, so it is left as an empty number with
                ' a zero quantity.
                Rs3.Fields("PK15").Value = ""
                ' The freed slot gets the same shape as any blank slot: an empty string for the
                ' number and the number 0 for the quantity. A later pass runs only with a key that
                ' is not blank after trimming, so that key can never equal this empty PK15.
                Rs3.Fields("BQ15").Value = 0
                ' The record is saved only when some branch matched, since each branch calls
                ' Update itself and the final Else does nothing.
                Rs3.Update()

            ElseIf Rs3.Fields("PK03").Value = Rs3.Fields("PK01").Value Then
                ' Worked case: PK01=A, PK02=B, PK03=A, PK04=C, and PK05 to PK15 blank. PK02 fails
                ' the test and PK03 matches. This branch leaves A, B, C in the first three slots
                ' and blanks from PK04 on. PK02 keeps B, so the second pass still uses B as its
                ' key.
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

                Rs3.Fields("PK10").Value = Rs3.Fields("PK11").Value
                Rs3.Fields("BQ10").Value = Rs3.Fields("BQ11").Value

                Rs3.Fields("PK11").Value = Rs3.Fields("PK12").Value
                Rs3.Fields("BQ11").Value = Rs3.Fields("BQ12").Value

                Rs3.Fields("PK12").Value = Rs3.Fields("PK13").Value
                Rs3.Fields("BQ12").Value = Rs3.Fields("BQ13").Value

                Rs3.Fields("PK13").Value = Rs3.Fields("PK14").Value
                Rs3.Fields("BQ13").Value = Rs3.Fields("BQ14").Value

                Rs3.Fields("PK14").Value = Rs3.Fields("PK15").Value
                Rs3.Fields("BQ14").Value = Rs3.Fields("BQ15").Value
                Rs3.Fields("PK15").Value = ""
                Rs3.Fields("BQ15").Value = 0
                ' When any branch below PK02 runs, PK02 keeps its value. The second pass therefore
                ' starts from the same key it would have had with no removal. Only the PK02 branch
                ' changes which number becomes that key.
                Rs3.Update()
            ElseIf Rs3.Fields("PK04").Value = Rs3.Fields("PK01").Value Then
                ' Slots before the matched one never move. Here PK02 and PK03 keep their numbers
                ' and quantities, and only the contents of PK05 to PK15 shift up, eleven pairs in
                ' all.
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

                Rs3.Fields("PK10").Value = Rs3.Fields("PK11").Value
                Rs3.Fields("BQ10").Value = Rs3.Fields("BQ11").Value

                Rs3.Fields("PK11").Value = Rs3.Fields("PK12").Value
                Rs3.Fields("BQ11").Value = Rs3.Fields("BQ12").Value

                Rs3.Fields("PK12").Value = Rs3.Fields("PK13").Value
                Rs3.Fields("BQ12").Value = Rs3.Fields("BQ13").Value

                Rs3.Fields("PK13").Value = Rs3.Fields("PK14").Value
                Rs3.Fields("BQ13").Value = Rs3.Fields("BQ14").Value

                Rs3.Fields("PK14").Value = Rs3.Fields("PK15").Value
                Rs3.Fields("BQ14").Value = Rs3.Fields("BQ15").Value
                Rs3.Fields("PK15").Value = ""
                Rs3.Fields("BQ15").Value = 0
                Rs3.Update()
            ElseIf Rs3.Fields("PK05").Value = Rs3.Fields("PK01").Value Then
                ' From here on, each branch differs only in where the shifting starts. A copy
                ' found in slot n moves 15 minus n pairs, so a copy in PK05 moves ten pairs,
                ' PK06/BQ06 through PK15/BQ15. Likewise PK02 moved thirteen pairs and PK04 eleven.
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

                Rs3.Fields("PK10").Value = Rs3.Fields("PK11").Value
                Rs3.Fields("BQ10").Value = Rs3.Fields("BQ11").Value

                Rs3.Fields("PK11").Value = Rs3.Fields("PK12").Value
                Rs3.Fields("BQ11").Value = Rs3.Fields("BQ12").Value

                Rs3.Fields("PK12").Value = Rs3.Fields("PK13").Value
                Rs3.Fields("BQ12").Value = Rs3.Fields("BQ13").Value

                Rs3.Fields("PK13").Value = Rs3.Fields("PK14").Value
                Rs3.Fields("BQ13").Value = Rs3.Fields("BQ14").Value

                Rs3.Fields("PK14").Value = Rs3.Fields("PK15").Value
                Rs3.Fields("BQ14").Value = Rs3.Fields("BQ15").Value
                Rs3.Fields("PK15").Value = ""
                Rs3.Fields("BQ15").Value = 0
                ' As in every branch, the one write comes after the whole shift and the clearing
                ' of PK15. The record is never saved with only some of the pairs between the
                ' matched slot and PK15 moved.
                Rs3.Update()
            ElseIf Rs3.Fields("PK06").Value = Rs3.Fields("PK01").Value Then
                ' PK06 is tested only after PK02 to PK05 have all differed from the key, and that
                ' is why the slot removed is always the earliest copy after PK01.
                Rs3.Fields("PK06").Value = ""
                Rs3.Fields("PK06").Value = Rs3.Fields("PK07").Value
                Rs3.Fields("BQ06").Value = Rs3.Fields("BQ07").Value

                Rs3.Fields("PK07").Value = Rs3.Fields("PK08").Value
                Rs3.Fields("BQ07").Value = Rs3.Fields("BQ08").Value

                Rs3.Fields("PK08").Value = Rs3.Fields("PK09").Value
                Rs3.Fields("BQ08").Value = Rs3.Fields("BQ09").Value

                Rs3.Fields("PK09").Value = Rs3.Fields("PK10").Value
                Rs3.Fields("BQ09").Value = Rs3.Fields("BQ10").Value

                Rs3.Fields("PK10").Value = Rs3.Fields("PK11").Value
                Rs3.Fields("BQ10").Value = Rs3.Fields("BQ11").Value

                Rs3.Fields("PK11").Value = Rs3.Fields("PK12").Value
                Rs3.Fields("BQ11").Value = Rs3.Fields("BQ12").Value

                Rs3.Fields("PK12").Value = Rs3.Fields("PK13").Value
                Rs3.Fields("BQ12").Value = Rs3.Fields("BQ13").Value

                Rs3.Fields("PK13").Value = Rs3.Fields("PK14").Value
                Rs3.Fields("BQ13").Value = Rs3.Fields("BQ14").Value

                Rs3.Fields("PK14").Value = Rs3.Fields("PK15").Value
                Rs3.Fields("BQ14").Value = Rs3.Fields("BQ15").Value
                Rs3.Fields("PK15").Value = ""
                Rs3.Fields("BQ15").Value = 0
                Rs3.Update()
            ElseIf Rs3.Fields("PK07").Value = Rs3.Fields("PK01").Value Then
                ' A copy in PK07 moves eight pairs: PK08 to PK15 take the places of PK07 to PK14.
                Rs3.Fields("PK07").Value = ""
                Rs3.Fields("PK07").Value = Rs3.Fields("PK08").Value
                Rs3.Fields("BQ07").Value = Rs3.Fields("BQ08").Value

                Rs3.Fields("PK08").Value = Rs3.Fields("PK09").Value
                Rs3.Fields("BQ08").Value = Rs3.Fields("BQ09").Value

                Rs3.Fields("PK09").Value = Rs3.Fields("PK10").Value
                Rs3.Fields("BQ09").Value = Rs3.Fields("BQ10").Value

                Rs3.Fields("PK10").Value = Rs3.Fields("PK11").Value
                Rs3.Fields("BQ10").Value = Rs3.Fields("BQ11").Value

                Rs3.Fields("PK11").Value = Rs3.Fields("PK12").Value
                Rs3.Fields("BQ11").Value = Rs3.Fields("BQ12").Value

                Rs3.Fields("PK12").Value = Rs3.Fields("PK13").Value
                Rs3.Fields("BQ12").Value = Rs3.Fields("BQ13").Value

                Rs3.Fields("PK13").Value = Rs3.Fields("PK14").Value
                Rs3.Fields("BQ13").Value = Rs3.Fields("BQ14").Value

                Rs3.Fields("PK14").Value = Rs3.Fields("PK15").Value
                Rs3.Fields("BQ14").Value = Rs3.Fields("BQ15").Value
                Rs3.Fields("PK15").Value = ""
                Rs3.Fields("BQ15").Value = 0
                Rs3.Update()
            ElseIf Rs3.Fields("PK08").Value = Rs3.Fields("PK01").Value Then
                Rs3.Fields("PK08").Value = ""
                ' Blank slots are moved like any other slot. A blank gap before the removed copy
                ' stays where it is, and a blank after it moves up with its neighbours. So this
                ' method removes copies but does not pack the list toward PK02.
                Rs3.Fields("PK08").Value = Rs3.Fields("PK09").Value
                Rs3.Fields("BQ08").Value = Rs3.Fields("BQ09").Value

                Rs3.Fields("PK09").Value = Rs3.Fields("PK10").Value
                Rs3.Fields("BQ09").Value = Rs3.Fields("BQ10").Value

                Rs3.Fields("PK10").Value = Rs3.Fields("PK11").Value
                Rs3.Fields("BQ10").Value = Rs3.Fields("BQ11").Value

                Rs3.Fields("PK11").Value = Rs3.Fields("PK12").Value
                Rs3.Fields("BQ11").Value = Rs3.Fields("BQ12").Value

                Rs3.Fields("PK12").Value = Rs3.Fields("PK13").Value
                Rs3.Fields("BQ12").Value = Rs3.Fields("BQ13").Value

                Rs3.Fields("PK13").Value = Rs3.Fields("PK14").Value
                Rs3.Fields("BQ13").Value = Rs3.Fields("BQ14").Value

                Rs3.Fields("PK14").Value = Rs3.Fields("PK15").Value
                Rs3.Fields("BQ14").Value = Rs3.Fields("BQ15").Value
                Rs3.Fields("PK15").Value = ""
                Rs3.Fields("BQ15").Value = 0
                Rs3.Update()
            ElseIf Rs3.Fields("PK09").Value = Rs3.Fields("PK01").Value Then
                Rs3.Fields("PK09").Value = ""
                ' A copy in PK09 moves six pairs, PK10 to PK15, into PK09 to PK14.
                Rs3.Fields("PK09").Value = Rs3.Fields("PK10").Value
                Rs3.Fields("BQ09").Value = Rs3.Fields("BQ10").Value

                Rs3.Fields("PK10").Value = Rs3.Fields("PK11").Value
                Rs3.Fields("BQ10").Value = Rs3.Fields("BQ11").Value

                Rs3.Fields("PK11").Value = Rs3.Fields("PK12").Value
                Rs3.Fields("BQ11").Value = Rs3.Fields("BQ12").Value

                Rs3.Fields("PK12").Value = Rs3.Fields("PK13").Value
                Rs3.Fields("BQ12").Value = Rs3.Fields("BQ13").Value

                Rs3.Fields("PK13").Value = Rs3.Fields("PK14").Value
                Rs3.Fields("BQ13").Value = Rs3.Fields("BQ14").Value

                Rs3.Fields("PK14").Value = Rs3.Fields("PK15").Value
                Rs3.Fields("BQ14").Value = Rs3.Fields("BQ15").Value
                Rs3.Fields("PK15").Value = ""
                Rs3.Fields("BQ15").Value = 0
                Rs3.Update()
            ElseIf Rs3.Fields("PK10").Value = Rs3.Fields("PK01").Value Then
                ' The copy in PK10 is overwritten directly by PK11, and the slots after it follow
                ' in the same rising order.
                Rs3.Fields("PK10").Value = Rs3.Fields("PK11").Value
                Rs3.Fields("BQ10").Value = Rs3.Fields("BQ11").Value

                Rs3.Fields("PK11").Value = Rs3.Fields("PK12").Value
                Rs3.Fields("BQ11").Value = Rs3.Fields("BQ12").Value

                Rs3.Fields("PK12").Value = Rs3.Fields("PK13").Value
                Rs3.Fields("BQ12").Value = Rs3.Fields("BQ13").Value

                Rs3.Fields("PK13").Value = Rs3.Fields("PK14").Value
                Rs3.Fields("BQ13").Value = Rs3.Fields("BQ14").Value

                Rs3.Fields("PK14").Value = Rs3.Fields("PK15").Value
                Rs3.Fields("BQ14").Value = Rs3.Fields("BQ15").Value
                Rs3.Fields("PK15").Value = ""
                Rs3.Fields("BQ15").Value = 0
                Rs3.Update()
            ElseIf Rs3.Fields("PK11").Value = Rs3.Fields("PK01").Value Then
                ' A copy in PK11 moves four pairs, PK12 to PK15, into PK11 to PK14.
                Rs3.Fields("PK11").Value = Rs3.Fields("PK12").Value
                Rs3.Fields("BQ11").Value = Rs3.Fields("BQ12").Value

                Rs3.Fields("PK12").Value = Rs3.Fields("PK13").Value
                Rs3.Fields("BQ12").Value = Rs3.Fields("BQ13").Value

                Rs3.Fields("PK13").Value = Rs3.Fields("PK14").Value
                Rs3.Fields("BQ13").Value = Rs3.Fields("BQ14").Value

                Rs3.Fields("PK14").Value = Rs3.Fields("PK15").Value
                Rs3.Fields("BQ14").Value = Rs3.Fields("BQ15").Value
                Rs3.Fields("PK15").Value = ""
                Rs3.Fields("BQ15").Value = 0
                Rs3.Update()
            ElseIf Rs3.Fields("PK12").Value = Rs3.Fields("PK01").Value Then
                Rs3.Fields("PK12").Value = Rs3.Fields("PK13").Value
                Rs3.Fields("BQ12").Value = Rs3.Fields("BQ13").Value

                Rs3.Fields("PK13").Value = Rs3.Fields("PK14").Value
                Rs3.Fields("BQ13").Value = Rs3.Fields("BQ14").Value

                Rs3.Fields("PK14").Value = Rs3.Fields("PK15").Value
                Rs3.Fields("BQ14").Value = Rs3.Fields("BQ15").Value
                Rs3.Fields("PK15").Value = ""
                Rs3.Fields("BQ15").Value = 0
                ' A copy in PK12 moves three pairs, so the entry that was in PK15 ends in PK14.
                Rs3.Update()
            ElseIf Rs3.Fields("PK13").Value = Rs3.Fields("PK01").Value Then
                Rs3.Fields("PK13").Value = Rs3.Fields("PK14").Value
                Rs3.Fields("BQ13").Value = Rs3.Fields("BQ14").Value

                Rs3.Fields("PK14").Value = Rs3.Fields("PK15").Value
                Rs3.Fields("BQ14").Value = Rs3.Fields("BQ15").Value
                Rs3.Fields("PK15").Value = ""
                Rs3.Fields("BQ15").Value = 0
                Rs3.Update()
            ElseIf Rs3.Fields("PK14").Value = Rs3.Fields("PK01").Value Then
                ' A copy in PK14 needs only PK15 moved up before the last slot is cleared.
                Rs3.Fields("PK14").Value = Rs3.Fields("PK15").Value
                Rs3.Fields("BQ14").Value = Rs3.Fields("BQ15").Value
                Rs3.Fields("PK15").Value = ""
                Rs3.Fields("BQ15").Value = 0
                Rs3.Update()
            ElseIf Rs3.Fields("PK15").Value = Rs3.Fields("PK01").Value Then
                ' A copy in the last slot has no slot after it, so it is simply cleared and BQ15
                ' is set to 0. Its quantity is dropped, as in the other branches.
                Rs3.Fields("PK15").Value = ""
                Rs3.Fields("BQ15").Value = 0
                ' This is the last branch of the first pass. When no slot from PK02 to PK15
                ' matches, the empty Else leaves the record as the strip left it.
                Rs3.Update()
            Else

            End If

        End If

        ' This pass runs after the PK01 pass and sees its result. If a copy of PK01 sat in PK02
        ' and was removed, PK02 now holds what was PK03, and that is the number used as the key
        ' here.
        If Trim(Rs3.Fields("PK02").Value) <> "" Then
            ' PK02 is stripped only now, after the first pass compared PK01 with the unstripped
            ' PK02, and PK01 is not compared again later. So with PK01=23 and PK02=\23, the first
            ' pass finds no match, this strip turns PK02 into 23, and both slots end up holding
            ' 23.
            If InStr(1, Trim(Rs3.Fields("PK02").Value), "\") <> 0 Then
                ' This is the same strip as for PK01: the first character is dropped and the
                ' result is kept to at most 15 characters.
                NewStr = Trim(Mid(Rs3.Fields("PK02").Value, 2, 15))
                Rs3.Fields("PK02").Value = NewStr
                ' Saving before the search means the stripped PK02 is both the value stored in the
                ' record and the value that PK03 to PK15 are compared with.
                Rs3.Update()
            End If
            ' The search starts at PK03. PK01 is not compared again in this pass.
            If Rs3.Fields("PK03").Value = Rs3.Fields("PK02").Value Then
                ' Worked case across the passes: PK01=A, PK02=B, PK03=A, PK04=B, PK05=C. The first
                ' pass removes the A in PK03, giving A, B, B, C. This pass then finds B in PK03
                ' and removes it here, leaving A, B, C. The third pass takes C as its key and
                ' finds no copy.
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

                Rs3.Fields("PK10").Value = Rs3.Fields("PK11").Value
                Rs3.Fields("BQ10").Value = Rs3.Fields("BQ11").Value

                Rs3.Fields("PK11").Value = Rs3.Fields("PK12").Value
                Rs3.Fields("BQ11").Value = Rs3.Fields("BQ12").Value

                Rs3.Fields("PK12").Value = Rs3.Fields("PK13").Value
                Rs3.Fields("BQ12").Value = Rs3.Fields("BQ13").Value

                Rs3.Fields("PK13").Value = Rs3.Fields("PK14").Value
                Rs3.Fields("BQ13").Value = Rs3.Fields("BQ14").Value

                Rs3.Fields("PK14").Value = Rs3.Fields("PK15").Value
                Rs3.Fields("BQ14").Value = Rs3.Fields("BQ15").Value
                Rs3.Fields("PK15").Value = ""
                Rs3.Fields("BQ15").Value = 0
                ' Twelve pairs move in this branch: PK04/BQ04 through PK15/BQ15, each one place up
                ' into PK03 to PK14. This is the only branch of this pass that changes PK03, and
                ' so the key of the third pass.
                Rs3.Update()
            ElseIf Rs3.Fields("PK04").Value = Rs3.Fields("PK02").Value Then
                Rs3.Fields("PK04").Value = ""
                ' A copy of the second key in PK04 moves eleven pairs and leaves PK03 as it is, so
                ' the third pass starts from the same PK03 it would have had without this removal.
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

                Rs3.Fields("PK10").Value = Rs3.Fields("PK11").Value
                Rs3.Fields("BQ10").Value = Rs3.Fields("BQ11").Value

                Rs3.Fields("PK11").Value = Rs3.Fields("PK12").Value
                Rs3.Fields("BQ11").Value = Rs3.Fields("BQ12").Value

                Rs3.Fields("PK12").Value = Rs3.Fields("PK13").Value
                Rs3.Fields("BQ12").Value = Rs3.Fields("BQ13").Value

                Rs3.Fields("PK13").Value = Rs3.Fields("PK14").Value
                Rs3.Fields("BQ13").Value = Rs3.Fields("BQ14").Value

                Rs3.Fields("PK14").Value = Rs3.Fields("PK15").Value
                Rs3.Fields("BQ14").Value = Rs3.Fields("BQ15").Value
                Rs3.Fields("PK15").Value = ""
                Rs3.Fields("BQ15").Value = 0
                Rs3.Update()
            ElseIf Rs3.Fields("PK05").Value = Rs3.Fields("PK02").Value Then
                ' The search order is the same as in the first pass, rising from the slot after
                ' the key. When the second key appears twice beyond PK02, only the nearer copy is
                ' removed on this call. Here that copy is in PK05, because PK03 and PK04 differed.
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

                Rs3.Fields("PK10").Value = Rs3.Fields("PK11").Value
                Rs3.Fields("BQ10").Value = Rs3.Fields("BQ11").Value

                Rs3.Fields("PK11").Value = Rs3.Fields("PK12").Value
                Rs3.Fields("BQ11").Value = Rs3.Fields("BQ12").Value

                Rs3.Fields("PK12").Value = Rs3.Fields("PK13").Value
                Rs3.Fields("BQ12").Value = Rs3.Fields("BQ13").Value

                Rs3.Fields("PK13").Value = Rs3.Fields("PK14").Value
                Rs3.Fields("BQ13").Value = Rs3.Fields("BQ14").Value

                Rs3.Fields("PK14").Value = Rs3.Fields("PK15").Value
                Rs3.Fields("BQ14").Value = Rs3.Fields("BQ15").Value
                Rs3.Fields("PK15").Value = ""
                Rs3.Fields("BQ15").Value = 0
                Rs3.Update()
            ElseIf Rs3.Fields("PK06").Value = Rs3.Fields("PK02").Value Then
                Rs3.Fields("PK06").Value = ""
                Rs3.Fields("PK06").Value = Rs3.Fields("PK07").Value
                Rs3.Fields("BQ06").Value = Rs3.Fields("BQ07").Value

                Rs3.Fields("PK07").Value = Rs3.Fields("PK08").Value
                Rs3.Fields("BQ07").Value = Rs3.Fields("BQ08").Value

                Rs3.Fields("PK08").Value = Rs3.Fields("PK09").Value
                Rs3.Fields("BQ08").Value = Rs3.Fields("BQ09").Value

                Rs3.Fields("PK09").Value = Rs3.Fields("PK10").Value
                Rs3.Fields("BQ09").Value = Rs3.Fields("BQ10").Value

                Rs3.Fields("PK10").Value = Rs3.Fields("PK11").Value
                Rs3.Fields("BQ10").Value = Rs3.Fields("BQ11").Value

                Rs3.Fields("PK11").Value = Rs3.Fields("PK12").Value
                Rs3.Fields("BQ11").Value = Rs3.Fields("BQ12").Value

                Rs3.Fields("PK12").Value = Rs3.Fields("PK13").Value
                Rs3.Fields("BQ12").Value = Rs3.Fields("BQ13").Value

                Rs3.Fields("PK13").Value = Rs3.Fields("PK14").Value
                Rs3.Fields("BQ13").Value = Rs3.Fields("BQ14").Value

                Rs3.Fields("PK14").Value = Rs3.Fields("PK15").Value
                Rs3.Fields("BQ14").Value = Rs3.Fields("BQ15").Value
                Rs3.Fields("PK15").Value = ""
                Rs3.Fields("BQ15").Value = 0
                Rs3.Update()
            ElseIf Rs3.Fields("PK07").Value = Rs3.Fields("PK02").Value Then
                ' A second call on the same record would remove a copy that this call left,
                ' because each call removes at most one copy for each key.
                Rs3.Fields("PK07").Value = ""
                Rs3.Fields("PK07").Value = Rs3.Fields("PK08").Value
                Rs3.Fields("BQ07").Value = Rs3.Fields("BQ08").Value

                Rs3.Fields("PK08").Value = Rs3.Fields("PK09").Value
                Rs3.Fields("BQ08").Value = Rs3.Fields("BQ09").Value

                Rs3.Fields("PK09").Value = Rs3.Fields("PK10").Value
                Rs3.Fields("BQ09").Value = Rs3.Fields("BQ10").Value

                Rs3.Fields("PK10").Value = Rs3.Fields("PK11").Value
                Rs3.Fields("BQ10").Value = Rs3.Fields("BQ11").Value

                Rs3.Fields("PK11").Value = Rs3.Fields("PK12").Value
                Rs3.Fields("BQ11").Value = Rs3.Fields("BQ12").Value

                Rs3.Fields("PK12").Value = Rs3.Fields("PK13").Value
                Rs3.Fields("BQ12").Value = Rs3.Fields("BQ13").Value

                Rs3.Fields("PK13").Value = Rs3.Fields("PK14").Value
                Rs3.Fields("BQ13").Value = Rs3.Fields("BQ14").Value

                Rs3.Fields("PK14").Value = Rs3.Fields("PK15").Value
                Rs3.Fields("BQ14").Value = Rs3.Fields("BQ15").Value
                Rs3.Fields("PK15").Value = ""
                Rs3.Fields("BQ15").Value = 0
                Rs3.Update()
            ElseIf Rs3.Fields("PK08").Value = Rs3.Fields("PK02").Value Then
                Rs3.Fields("PK08").Value = ""
                Rs3.Fields("PK08").Value = Rs3.Fields("PK09").Value
                Rs3.Fields("BQ08").Value = Rs3.Fields("BQ09").Value

                Rs3.Fields("PK09").Value = Rs3.Fields("PK10").Value
                Rs3.Fields("BQ09").Value = Rs3.Fields("BQ10").Value

                Rs3.Fields("PK10").Value = Rs3.Fields("PK11").Value
                Rs3.Fields("BQ10").Value = Rs3.Fields("BQ11").Value

                Rs3.Fields("PK11").Value = Rs3.Fields("PK12").Value
                Rs3.Fields("BQ11").Value = Rs3.Fields("BQ12").Value

                Rs3.Fields("PK12").Value = Rs3.Fields("PK13").Value
                Rs3.Fields("BQ12").Value = Rs3.Fields("BQ13").Value

                Rs3.Fields("PK13").Value = Rs3.Fields("PK14").Value
                Rs3.Fields("BQ13").Value = Rs3.Fields("BQ14").Value

                Rs3.Fields("PK14").Value = Rs3.Fields("PK15").Value
                Rs3.Fields("BQ14").Value = Rs3.Fields("BQ15").Value
                Rs3.Fields("PK15").Value = ""
                Rs3.Fields("BQ15").Value = 0
                Rs3.Update()
            ElseIf Rs3.Fields("PK09").Value = Rs3.Fields("PK02").Value Then
                Rs3.Fields("PK09").Value = ""
                Rs3.Fields("PK09").Value = Rs3.Fields("PK10").Value
                Rs3.Fields("BQ09").Value = Rs3.Fields("BQ10").Value

                Rs3.Fields("PK10").Value = Rs3.Fields("PK11").Value
                Rs3.Fields("BQ10").Value = Rs3.Fields("BQ11").Value

                Rs3.Fields("PK11").Value = Rs3.Fields("PK12").Value
                Rs3.Fields("BQ11").Value = Rs3.Fields("BQ12").Value

                Rs3.Fields("PK12").Value = Rs3.Fields("PK13").Value
                Rs3.Fields("BQ12").Value = Rs3.Fields("BQ13").Value

                Rs3.Fields("PK13").Value = Rs3.Fields("PK14").Value
                Rs3.Fields("BQ13").Value = Rs3.Fields("BQ14").Value

                Rs3.Fields("PK14").Value = Rs3.Fields("PK15").Value
                Rs3.Fields("BQ14").Value = Rs3.Fields("BQ15").Value
                Rs3.Fields("PK15").Value = ""
                Rs3.Fields("BQ15").Value = 0
                Rs3.Update()
            ElseIf Rs3.Fields("PK10").Value = Rs3.Fields("PK02").Value Then
                ' From PK10 on, the branches of this pass match those of the first pass slot for
                ' slot. Only the key, PK02, is different.
                Rs3.Fields("PK10").Value = Rs3.Fields("PK11").Value
                Rs3.Fields("BQ10").Value = Rs3.Fields("BQ11").Value

                Rs3.Fields("PK11").Value = Rs3.Fields("PK12").Value
                Rs3.Fields("BQ11").Value = Rs3.Fields("BQ12").Value

                Rs3.Fields("PK12").Value = Rs3.Fields("PK13").Value
                Rs3.Fields("BQ12").Value = Rs3.Fields("BQ13").Value

                Rs3.Fields("PK13").Value = Rs3.Fields("PK14").Value
                Rs3.Fields("BQ13").Value = Rs3.Fields("BQ14").Value

                Rs3.Fields("PK14").Value = Rs3.Fields("PK15").Value
                Rs3.Fields("BQ14").Value = Rs3.Fields("BQ15").Value
                Rs3.Fields("PK15").Value = ""
                Rs3.Fields("BQ15").Value = 0
                Rs3.Update()
            ElseIf Rs3.Fields("PK11").Value = Rs3.Fields("PK02").Value Then
                Rs3.Fields("PK11").Value = Rs3.Fields("PK12").Value
                Rs3.Fields("BQ11").Value = Rs3.Fields("BQ12").Value

                Rs3.Fields("PK12").Value = Rs3.Fields("PK13").Value
                Rs3.Fields("BQ12").Value = Rs3.Fields("BQ13").Value

                Rs3.Fields("PK13").Value = Rs3.Fields("PK14").Value
                Rs3.Fields("BQ13").Value = Rs3.Fields("BQ14").Value

                Rs3.Fields("PK14").Value = Rs3.Fields("PK15").Value
                Rs3.Fields("BQ14").Value = Rs3.Fields("BQ15").Value
                Rs3.Fields("PK15").Value = ""
                Rs3.Fields("BQ15").Value = 0
                Rs3.Update()
            ElseIf Rs3.Fields("PK12").Value = Rs3.Fields("PK02").Value Then
                Rs3.Fields("PK12").Value = Rs3.Fields("PK13").Value
                Rs3.Fields("BQ12").Value = Rs3.Fields("BQ13").Value

                Rs3.Fields("PK13").Value = Rs3.Fields("PK14").Value
                Rs3.Fields("BQ13").Value = Rs3.Fields("BQ14").Value

                Rs3.Fields("PK14").Value = Rs3.Fields("PK15").Value
                Rs3.Fields("BQ14").Value = Rs3.Fields("BQ15").Value
                Rs3.Fields("PK15").Value = ""
                Rs3.Fields("BQ15").Value = 0
                Rs3.Update()
            ElseIf Rs3.Fields("PK13").Value = Rs3.Fields("PK02").Value Then
                Rs3.Fields("PK13").Value = Rs3.Fields("PK14").Value
                Rs3.Fields("BQ13").Value = Rs3.Fields("BQ14").Value

                Rs3.Fields("PK14").Value = Rs3.Fields("PK15").Value
                Rs3.Fields("BQ14").Value = Rs3.Fields("BQ15").Value
                Rs3.Fields("PK15").Value = ""
                Rs3.Fields("BQ15").Value = 0
                Rs3.Update()
            ElseIf Rs3.Fields("PK14").Value = Rs3.Fields("PK02").Value Then
                Rs3.Fields("PK14").Value = Rs3.Fields("PK15").Value
                Rs3.Fields("BQ14").Value = Rs3.Fields("BQ15").Value
                Rs3.Fields("PK15").Value = ""
                Rs3.Fields("BQ15").Value = 0
                Rs3.Update()
            ElseIf Rs3.Fields("PK15").Value = Rs3.Fields("PK02").Value Then
                ' A copy of PK02 in the last slot is cleared together with its quantity, the same
                ' as in the first pass.
                Rs3.Fields("PK15").Value = ""
                Rs3.Fields("BQ15").Value = 0
                ' When PK03 to PK15 all differ from PK02, the empty Else below leaves the strip's
                ' Update as the only save this pass can make.
                Rs3.Update()
            Else

            End If
        End If

        ' Last pass: PK04 to PK15 are compared with PK03. No slot after PK03 is ever used as a
        ' key, so repeats among those slots stay in place.
        If Trim(Rs3.Fields("PK03").Value) <> "" Then
            ' PK03 is read after both earlier passes, so it may hold a number that started in PK04
            ' or PK05. That happens when the earlier passes each removed a copy at or above PK03.
            If InStr(1, Trim(Rs3.Fields("PK03").Value), "\") <> 0 Then
                ' This is the same strip again, saved before PK03 is compared with the later
                ' slots.
                NewStr = Trim(Mid(Rs3.Fields("PK03").Value, 2, 15))
                ' PK01 and PK02 are not compared with this stripped value, so a stripped PK03 that
                ' now equals either of them is left in place.
                Rs3.Fields("PK03").Value = NewStr
                Rs3.Update()
            End If
            ' As in the passes above, only the first later copy of PK03 is removed.
            If Rs3.Fields("PK04").Value = Rs3.Fields("PK03").Value Then
                ' This pass searches the fewest slots, PK04 to PK15. A match right after the key,
                ' in PK04, moves eleven pairs.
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

                Rs3.Fields("PK10").Value = Rs3.Fields("PK11").Value
                Rs3.Fields("BQ10").Value = Rs3.Fields("BQ11").Value

                Rs3.Fields("PK11").Value = Rs3.Fields("PK12").Value
                Rs3.Fields("BQ11").Value = Rs3.Fields("BQ12").Value

                Rs3.Fields("PK12").Value = Rs3.Fields("PK13").Value
                Rs3.Fields("BQ12").Value = Rs3.Fields("BQ13").Value

                Rs3.Fields("PK13").Value = Rs3.Fields("PK14").Value
                Rs3.Fields("BQ13").Value = Rs3.Fields("BQ14").Value

                Rs3.Fields("PK14").Value = Rs3.Fields("PK15").Value
                Rs3.Fields("BQ14").Value = Rs3.Fields("BQ15").Value
                Rs3.Fields("PK15").Value = ""
                Rs3.Fields("BQ15").Value = 0
                Rs3.Update()
            ElseIf Rs3.Fields("PK05").Value = Rs3.Fields("PK03").Value Then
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

                Rs3.Fields("PK10").Value = Rs3.Fields("PK11").Value
                Rs3.Fields("BQ10").Value = Rs3.Fields("BQ11").Value

                Rs3.Fields("PK11").Value = Rs3.Fields("PK12").Value
                Rs3.Fields("BQ11").Value = Rs3.Fields("BQ12").Value

                Rs3.Fields("PK12").Value = Rs3.Fields("PK13").Value
                Rs3.Fields("BQ12").Value = Rs3.Fields("BQ13").Value

                Rs3.Fields("PK13").Value = Rs3.Fields("PK14").Value
                Rs3.Fields("BQ13").Value = Rs3.Fields("BQ14").Value

                Rs3.Fields("PK14").Value = Rs3.Fields("PK15").Value
                Rs3.Fields("BQ14").Value = Rs3.Fields("BQ15").Value
                Rs3.Fields("PK15").Value = ""
                Rs3.Fields("BQ15").Value = 0
                Rs3.Update()
            ElseIf Rs3.Fields("PK06").Value = Rs3.Fields("PK03").Value Then
                ' A copy of PK03 in PK06 moves nine pairs, PK07 through PK15, into PK06 to PK14.
                Rs3.Fields("PK06").Value = ""
                Rs3.Fields("PK06").Value = Rs3.Fields("PK07").Value
                Rs3.Fields("BQ06").Value = Rs3.Fields("BQ07").Value

                Rs3.Fields("PK07").Value = Rs3.Fields("PK08").Value
                Rs3.Fields("BQ07").Value = Rs3.Fields("BQ08").Value

                Rs3.Fields("PK08").Value = Rs3.Fields("PK09").Value
                Rs3.Fields("BQ08").Value = Rs3.Fields("BQ09").Value

                Rs3.Fields("PK09").Value = Rs3.Fields("PK10").Value
                Rs3.Fields("BQ09").Value = Rs3.Fields("BQ10").Value

                Rs3.Fields("PK10").Value = Rs3.Fields("PK11").Value
                Rs3.Fields("BQ10").Value = Rs3.Fields("BQ11").Value

                Rs3.Fields("PK11").Value = Rs3.Fields("PK12").Value
                Rs3.Fields("BQ11").Value = Rs3.Fields("BQ12").Value

                Rs3.Fields("PK12").Value = Rs3.Fields("PK13").Value
                Rs3.Fields("BQ12").Value = Rs3.Fields("BQ13").Value

                Rs3.Fields("PK13").Value = Rs3.Fields("PK14").Value
                Rs3.Fields("BQ13").Value = Rs3.Fields("BQ14").Value

                Rs3.Fields("PK14").Value = Rs3.Fields("PK15").Value
                Rs3.Fields("BQ14").Value = Rs3.Fields("BQ15").Value
                Rs3.Fields("PK15").Value = ""
                Rs3.Fields("BQ15").Value = 0
                Rs3.Update()
            ElseIf Rs3.Fields("PK07").Value = Rs3.Fields("PK03").Value Then
                ' Copies of PK03 are searched for in rising order. With PK03=D and D again in PK07
                ' and PK09, only PK07 is removed. After the shift the other D sits in PK08 and
                ' stays for this call.
                Rs3.Fields("PK07").Value = ""
                Rs3.Fields("PK07").Value = Rs3.Fields("PK08").Value
                Rs3.Fields("BQ07").Value = Rs3.Fields("BQ08").Value

                Rs3.Fields("PK08").Value = Rs3.Fields("PK09").Value
                Rs3.Fields("BQ08").Value = Rs3.Fields("BQ09").Value

                Rs3.Fields("PK09").Value = Rs3.Fields("PK10").Value
                Rs3.Fields("BQ09").Value = Rs3.Fields("BQ10").Value

                Rs3.Fields("PK10").Value = Rs3.Fields("PK11").Value
                Rs3.Fields("BQ10").Value = Rs3.Fields("BQ11").Value

                Rs3.Fields("PK11").Value = Rs3.Fields("PK12").Value
                Rs3.Fields("BQ11").Value = Rs3.Fields("BQ12").Value

                Rs3.Fields("PK12").Value = Rs3.Fields("PK13").Value
                Rs3.Fields("BQ12").Value = Rs3.Fields("BQ13").Value

                Rs3.Fields("PK13").Value = Rs3.Fields("PK14").Value
                Rs3.Fields("BQ13").Value = Rs3.Fields("BQ14").Value

                Rs3.Fields("PK14").Value = Rs3.Fields("PK15").Value
                Rs3.Fields("BQ14").Value = Rs3.Fields("BQ15").Value
                Rs3.Fields("PK15").Value = ""
                Rs3.Fields("BQ15").Value = 0
                Rs3.Update()
            ElseIf Rs3.Fields("PK08").Value = Rs3.Fields("PK03").Value Then
                Rs3.Fields("PK08").Value = ""
                Rs3.Fields("PK08").Value = Rs3.Fields("PK09").Value
                Rs3.Fields("BQ08").Value = Rs3.Fields("BQ09").Value

                Rs3.Fields("PK09").Value = Rs3.Fields("PK10").Value
                Rs3.Fields("BQ09").Value = Rs3.Fields("BQ10").Value

                Rs3.Fields("PK10").Value = Rs3.Fields("PK11").Value
                Rs3.Fields("BQ10").Value = Rs3.Fields("BQ11").Value

                Rs3.Fields("PK11").Value = Rs3.Fields("PK12").Value
                Rs3.Fields("BQ11").Value = Rs3.Fields("BQ12").Value

                Rs3.Fields("PK12").Value = Rs3.Fields("PK13").Value
                Rs3.Fields("BQ12").Value = Rs3.Fields("BQ13").Value

                Rs3.Fields("PK13").Value = Rs3.Fields("PK14").Value
                Rs3.Fields("BQ13").Value = Rs3.Fields("BQ14").Value

                Rs3.Fields("PK14").Value = Rs3.Fields("PK15").Value
                Rs3.Fields("BQ14").Value = Rs3.Fields("BQ15").Value
                Rs3.Fields("PK15").Value = ""
                Rs3.Fields("BQ15").Value = 0
                Rs3.Update()
            ElseIf Rs3.Fields("PK09").Value = Rs3.Fields("PK03").Value Then
                Rs3.Fields("PK09").Value = ""
                Rs3.Fields("PK09").Value = Rs3.Fields("PK10").Value
                Rs3.Fields("BQ09").Value = Rs3.Fields("BQ10").Value

                Rs3.Fields("PK10").Value = Rs3.Fields("PK11").Value
                Rs3.Fields("BQ10").Value = Rs3.Fields("BQ11").Value

                Rs3.Fields("PK11").Value = Rs3.Fields("PK12").Value
                Rs3.Fields("BQ11").Value = Rs3.Fields("BQ12").Value

                Rs3.Fields("PK12").Value = Rs3.Fields("PK13").Value
                Rs3.Fields("BQ12").Value = Rs3.Fields("BQ13").Value

                Rs3.Fields("PK13").Value = Rs3.Fields("PK14").Value
                Rs3.Fields("BQ13").Value = Rs3.Fields("BQ14").Value

                Rs3.Fields("PK14").Value = Rs3.Fields("PK15").Value
                Rs3.Fields("BQ14").Value = Rs3.Fields("BQ15").Value
                Rs3.Fields("PK15").Value = ""
                Rs3.Fields("BQ15").Value = 0
                Rs3.Update()
            ElseIf Rs3.Fields("PK10").Value = Rs3.Fields("PK03").Value Then
                ' A copy in PK10 moves five pairs, PK11 to PK15, into PK10 to PK14.
                Rs3.Fields("PK10").Value = Rs3.Fields("PK11").Value
                Rs3.Fields("BQ10").Value = Rs3.Fields("BQ11").Value

                Rs3.Fields("PK11").Value = Rs3.Fields("PK12").Value
                Rs3.Fields("BQ11").Value = Rs3.Fields("BQ12").Value

                Rs3.Fields("PK12").Value = Rs3.Fields("PK13").Value
                Rs3.Fields("BQ12").Value = Rs3.Fields("BQ13").Value

                Rs3.Fields("PK13").Value = Rs3.Fields("PK14").Value
                Rs3.Fields("BQ13").Value = Rs3.Fields("BQ14").Value

                Rs3.Fields("PK14").Value = Rs3.Fields("PK15").Value
                Rs3.Fields("BQ14").Value = Rs3.Fields("BQ15").Value
                Rs3.Fields("PK15").Value = ""
                Rs3.Fields("BQ15").Value = 0
                Rs3.Update()
            ElseIf Rs3.Fields("PK11").Value = Rs3.Fields("PK03").Value Then
                Rs3.Fields("PK11").Value = Rs3.Fields("PK12").Value
                Rs3.Fields("BQ11").Value = Rs3.Fields("BQ12").Value

                Rs3.Fields("PK12").Value = Rs3.Fields("PK13").Value
                Rs3.Fields("BQ12").Value = Rs3.Fields("BQ13").Value

                Rs3.Fields("PK13").Value = Rs3.Fields("PK14").Value
                Rs3.Fields("BQ13").Value = Rs3.Fields("BQ14").Value

                Rs3.Fields("PK14").Value = Rs3.Fields("PK15").Value
                Rs3.Fields("BQ14").Value = Rs3.Fields("BQ15").Value
                Rs3.Fields("PK15").Value = ""
                Rs3.Fields("BQ15").Value = 0
                Rs3.Update()
            ElseIf Rs3.Fields("PK12").Value = Rs3.Fields("PK03").Value Then
                ' A copy in PK12 moves three pairs, and the last stored entry ends in PK14 as in
                ' every branch that shifts.
                Rs3.Fields("PK12").Value = Rs3.Fields("PK13").Value
                Rs3.Fields("BQ12").Value = Rs3.Fields("BQ13").Value

                Rs3.Fields("PK13").Value = Rs3.Fields("PK14").Value
                Rs3.Fields("BQ13").Value = Rs3.Fields("BQ14").Value

                Rs3.Fields("PK14").Value = Rs3.Fields("PK15").Value
                Rs3.Fields("BQ14").Value = Rs3.Fields("BQ15").Value
                Rs3.Fields("PK15").Value = ""
                Rs3.Fields("BQ15").Value = 0
                Rs3.Update()
            ElseIf Rs3.Fields("PK13").Value = Rs3.Fields("PK03").Value Then
                Rs3.Fields("PK13").Value = Rs3.Fields("PK14").Value
                Rs3.Fields("BQ13").Value = Rs3.Fields("BQ14").Value

                Rs3.Fields("PK14").Value = Rs3.Fields("PK15").Value
                Rs3.Fields("BQ14").Value = Rs3.Fields("BQ15").Value
                Rs3.Fields("PK15").Value = ""
                Rs3.Fields("BQ15").Value = 0
                Rs3.Update()
            ElseIf Rs3.Fields("PK14").Value = Rs3.Fields("PK03").Value Then
                Rs3.Fields("PK14").Value = Rs3.Fields("PK15").Value
                Rs3.Fields("BQ14").Value = Rs3.Fields("BQ15").Value
                Rs3.Fields("PK15").Value = ""
                Rs3.Fields("BQ15").Value = 0
                Rs3.Update()
            ElseIf Rs3.Fields("PK15").Value = Rs3.Fields("PK03").Value Then
                ' This is the last comparison the method makes. A copy of PK03 in PK15 is cleared,
                ' and BQ15 is set to 0 with nothing moved, because no slot follows it.
                Rs3.Fields("PK15").Value = ""
                Rs3.Fields("BQ15").Value = 0
                ' After this Update the method returns with Rs3 still on the same record. It makes
                ' no Move call, so the caller decides which record comes next.
                Rs3.Update()
            Else

            End If
        End If



    End Sub
End Class
