' Removes later copies of numbers from slots PK04 to PK15 of the current Rs3 row and closes each
' gap this leaves. Eleven blocks run in order, one for each source slot from PK04 to PK14, and
' each block sees the row as the blocks above left it. A block may first drop the slot's leading
' character and save it. An If/ElseIf chain then finds the first later slot with an equal number
' and moves the number and quantity pairs after it up by one. Each change is set on a field's
' Value and written with Update, and NewStr only carries a stripped value into its field.
Imports ADODB

Partial Public Class ExpBackOdr
    Inherits Form

#Region "檢查PK04~PK15是否有資料，如果是空值跳開，如果有資料再回寫進入到PK03~PK12下"
    ''' <summary>
    ''' Tidies the current row of Rs3, so Rs3 must already be open, updatable and positioned on the
    ''' record. Source slots PK04 to PK14 are handled in ascending order. Each slot first loses a
    ''' backslash prefix. Then the first later slot holding the same number is removed, and the
    ''' number and quantity pairs after it move up by one. Slots PK01 to PK03 are never read or
    ''' changed here.
    ''' </summary>
    Public Sub ChkPknoInPi4TO15()
        ' Trim makes a slot of spaces count as empty, so a blank slot is never used as a source.
        ' Because of this, empty later slots are never matched and shifted as duplicates of one
        ' another.
        If Trim(Rs3.Fields("PK04").Value) <> "" Then '========預約單序號4
            ' InStr finds a backslash at any position, but the next line always drops the first
            ' character, whatever it is.
            If InStr(1, Trim(Rs3.Fields("PK04").Value), "\") <> 0 Then
                ' Mid keeps characters 2 to 16. "\B77" becomes "B77", and a 20-character value
                ' keeps only its next 15 characters. The result is trimmed before it is stored.
                NewStr = Trim(Mid(Rs3.Fields("PK04").Value, 2, 15))
                ' The field receives the trimmed piece, not the raw Mid result. A leading space
                ' changes the outcome: for " \X", Trim in the test finds the backslash, but Mid
                ' works on the untrimmed text and drops the space, so "\X" is stored with its
                ' backslash. NewStr is rewritten by every strip in the method, so afterwards it
                ' holds the value from the last strip that ran.
                Rs3.Fields("PK04").Value = NewStr
                ' The strip is saved by its own Update, so it stays even when no duplicate is
                ' found below. It runs before the comparisons, so they see the stripped number.
                Rs3.Update()
            End If
            ' The comparison uses the stored values as they are, not trimmed, so "A " and "A" do
            ' not match. Later slots have not had their own prefix stripped yet, so "\A" in a
            ' later slot does not match "A" here.
            If Rs3.Fields("PK05").Value = Rs3.Fields("PK04").Value Then
                Rs3.Fields("PK05").Value = ""
                ' Each slot is filled from the next higher one, working from low to high. Every
                ' value is read before its own slot is overwritten. Reversing the order would copy
                ' one value down the whole tail.
                Rs3.Fields("PK05").Value = Rs3.Fields("PK06").Value
                ' The duplicate's quantity is overwritten, not added to BQ04. Example: PK04="A"
                ' with BQ04=5, PK05="A" with BQ05=3, and PK06="B" with BQ06=7. The result is
                ' PK05="B" with BQ05=7, and BQ04 stays 5, so the 3 is gone.
                Rs3.Fields("BQ05").Value = Rs3.Fields("BQ06").Value

                ' From here each step copies one slot from its upper neighbour. Example: PK05="A"
                ' matches, with PK06="B", PK07="C" and PK08="D". After the line above, PK05="B".
                ' This line gives PK06="C", and the next gives PK07="D". For a moment PK07 and
                ' PK08 both hold "D", until PK08 is filled from PK09.
                Rs3.Fields("PK06").Value = Rs3.Fields("PK07").Value
                ' Each quantity is copied on the step right after its number, so a number and its
                ' quantity never come from different slots. When editing, keep every PK line and
                ' its BQ line on the same slot numbers, or quantities will drift away from their
                ' numbers.
                Rs3.Fields("BQ06").Value = Rs3.Fields("BQ07").Value

                ' How many pairs move depends on where the match is. A match at PK05 moves ten
                ' pairs, PK06 to PK15 into PK05 to PK14. A match at PK13 moves two, and a match at
                ' PK15 moves none and only clears that slot.
                Rs3.Fields("PK07").Value = Rs3.Fields("PK08").Value
                Rs3.Fields("BQ07").Value = Rs3.Fields("BQ08").Value

                ' Values are copied as stored, empty or not. An empty slot inside the list
                ' therefore moves up one place with the filled slots instead of being closed up.
                Rs3.Fields("PK08").Value = Rs3.Fields("PK09").Value
                Rs3.Fields("BQ08").Value = Rs3.Fields("BQ09").Value

                ' Example with a gap: PK09="C", PK10="" and PK11="D". The line above gives
                ' PK08="C", this one gives PK09="", and the next gives PK10="D". After the shift
                ' the empty slot still sits between C and D.
                Rs3.Fields("PK09").Value = Rs3.Fields("PK10").Value
                Rs3.Fields("BQ09").Value = Rs3.Fields("BQ10").Value

                ' None of these copies looks at PK04 again. The comparison above only chose this
                ' branch, and the shift is the same whatever number PK04 holds.
                Rs3.Fields("PK10").Value = Rs3.Fields("PK11").Value
                Rs3.Fields("BQ10").Value = Rs3.Fields("BQ11").Value

                ' The branch for a PK06 match below repeats this sequence, starting one pair
                ' later. Every ElseIf branch is a complete copy of its own, not a jump into this
                ' one, so a change to the shift has to be made in every branch of every block.
                Rs3.Fields("PK11").Value = Rs3.Fields("PK12").Value
                Rs3.Fields("BQ11").Value = Rs3.Fields("BQ12").Value

                ' A value with a backslash in PK13 to PK15 moves up unchanged. It is stripped
                ' later, in the block for the slot it lands in.
                Rs3.Fields("PK12").Value = Rs3.Fields("PK13").Value
                Rs3.Fields("BQ12").Value = Rs3.Fields("BQ13").Value

                Rs3.Fields("PK13").Value = Rs3.Fields("PK14").Value
                Rs3.Fields("BQ13").Value = Rs3.Fields("BQ14").Value

                ' PK15 keeps its own value after this copy. Without the reset below, PK14 and PK15
                ' would hold the same number and quantity, which would put a new duplicate at the
                ' tail.
                Rs3.Fields("PK14").Value = Rs3.Fields("PK15").Value
                Rs3.Fields("BQ14").Value = Rs3.Fields("BQ15").Value

                ' The freed last slot gets an empty number and a zero quantity. This keeps fifteen
                ' slots, with the gap always at the end.
                Rs3.Fields("PK15").Value = ""
                ' Zero is written even when BQ15 already held zero, or when PK15 was empty before
                ' the shift. Every matching branch in the method ends by setting PK15 to empty and
                ' BQ15 to zero, then calling Update.
                Rs3.Fields("BQ15").Value = 0
                ' Only one Update is made, after the whole shift, so the row is written with every
                ' move applied together.
                Rs3.Update()
            ElseIf Rs3.Fields("PK06").Value = Rs3.Fields("PK04").Value Then
                Rs3.Fields("PK06").Value = ""
                ' This branch runs only when PK05 differs from PK04. PK05 and BQ05 therefore keep
                ' their pair, and nine pairs, PK07 to PK15, move into PK06 to PK14.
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
                ' A block can write the row twice: once here after the shift, and once above if
                ' the strip of PK04 ran. A block with no strip and no match writes nothing.
                Rs3.Update()
            ElseIf Rs3.Fields("PK07").Value = Rs3.Fields("PK04").Value Then
                Rs3.Fields("PK07").Value = ""
                ' Example: PK04="A", PK05="B", PK06="C", PK07="A", and PK08="D" with BQ08=4. Only
                ' PK07 matches, so PK07 becomes "D" with BQ07=4, and PK04 to PK06 stay as they
                ' were.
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
            ElseIf Rs3.Fields("PK08").Value = Rs3.Fields("PK04").Value Then
                Rs3.Fields("PK08").Value = ""
                ' The tests for PK05 to PK07 have already failed here. If two slots from PK08
                ' upward both equal PK04, this block removes only PK08, and the other copy moves
                ' up one place.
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
            ElseIf Rs3.Fields("PK09").Value = Rs3.Fields("PK04").Value Then
                Rs3.Fields("PK09").Value = ""
                ' Example: PK04="A", PK09="A" and PK12="A", with all other slots different. This
                ' branch removes PK09, so the A from PK12 moves to PK11. The slot 11 block
                ' compares that A only with PK12 to PK15, so one A stays in PK11. Calling the
                ' method again on the row removes it, because PK04 then matches PK11.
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
            ElseIf Rs3.Fields("PK10").Value = Rs3.Fields("PK04").Value Then
                ' A PK10 match moves five pairs, PK11 to PK15 into PK10 to PK14. PK05 to PK09 keep
                ' their own pairs.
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
            ElseIf Rs3.Fields("PK11").Value = Rs3.Fields("PK04").Value Then
                ' A PK11 match moves four pairs. If PK12 to PK15 are already empty, PK11 becomes
                ' empty and takes whatever quantity BQ12 held.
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
            ElseIf Rs3.Fields("PK12").Value = Rs3.Fields("PK04").Value Then
                ' A PK12 match moves three pairs, PK13 to PK15, into PK12 to PK14.
                Rs3.Fields("PK12").Value = Rs3.Fields("PK13").Value
                Rs3.Fields("BQ12").Value = Rs3.Fields("BQ13").Value

                Rs3.Fields("PK13").Value = Rs3.Fields("PK14").Value
                Rs3.Fields("BQ13").Value = Rs3.Fields("BQ14").Value

                Rs3.Fields("PK14").Value = Rs3.Fields("PK15").Value
                Rs3.Fields("BQ14").Value = Rs3.Fields("BQ15").Value

                Rs3.Fields("PK15").Value = ""
                Rs3.Fields("BQ15").Value = 0
                Rs3.Update()
            ElseIf Rs3.Fields("PK13").Value = Rs3.Fields("PK04").Value Then
                ' A PK13 match moves the last two pairs, PK14 and PK15, before slot 15 is reset.
                Rs3.Fields("PK13").Value = Rs3.Fields("PK14").Value
                Rs3.Fields("BQ13").Value = Rs3.Fields("BQ14").Value

                Rs3.Fields("PK14").Value = Rs3.Fields("PK15").Value
                Rs3.Fields("BQ14").Value = Rs3.Fields("BQ15").Value

                Rs3.Fields("PK15").Value = ""
                Rs3.Fields("BQ15").Value = 0
                Rs3.Update()
            Else
                ' PK14 and then PK15 are the last slots this block compares with PK04.
                If Rs3.Fields("PK14").Value = Rs3.Fields("PK04").Value Then
                    ' Example: PK04="A", PK14="A" with BQ14=9, and PK15="Z" with BQ15=1. The
                    ' result is PK14="Z" with BQ14=1, and PK15="" with BQ15=0. The 9 is dropped.
                    Rs3.Fields("PK14").Value = Rs3.Fields("PK15").Value
                    Rs3.Fields("BQ14").Value = Rs3.Fields("BQ15").Value

                    Rs3.Fields("PK15").Value = ""
                    Rs3.Fields("BQ15").Value = 0
                    Rs3.Update()
                ElseIf Rs3.Fields("PK15").Value = Rs3.Fields("PK04").Value Then
                    ' PK15 has no slot above it, so a match there is removed by clearing the pair
                    ' in place and saving it.
                    Rs3.Fields("PK15").Value = ""
                    Rs3.Fields("BQ15").Value = 0
                    Rs3.Update()
                Else

                End If
            End If
        End If
        ' This block runs after slot 4's shift. PK05 may therefore now hold what was in PK06, or
        ' it may be empty and skipped.
        If Trim(Rs3.Fields("PK05").Value) <> "" Then '========預約單序號5
            ' This uses the same prefix strip as slot 4, and it is saved on its own before the
            ' comparisons.
            If InStr(1, Trim(Rs3.Fields("PK05").Value), "\") <> 0 Then
                ' Mid keeps characters 2 to 16, and Trim runs on that piece, so "\C12 " is stored
                ' as "C12".
                NewStr = Trim(Mid(Rs3.Fields("PK05").Value, 2, 15))
                Rs3.Fields("PK05").Value = NewStr
                ' Slot 4's block has already run. The value stripped here may therefore have been
                ' moved into PK05 from a higher slot by that block's shift, and this is the first
                ' time it is stripped.
                Rs3.Update()
            End If
            ' Slot 5 is compared with PK06 to PK15, and only the first match is removed.
            If Rs3.Fields("PK06").Value = Rs3.Fields("PK05").Value Then
                Rs3.Fields("PK06").Value = ""
                ' The shift starts at the matched slot and runs upward to PK14. The pairs before
                ' the match are left as they are.
                Rs3.Fields("PK06").Value = Rs3.Fields("PK07").Value
                ' Example: PK05="B" with BQ05=2, PK06="B" with BQ06=8, and PK07="C" with BQ07=1.
                ' After the shift PK06="C" with BQ06=1. BQ05 is still 2, and the 8 from BQ06 is
                ' gone.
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

                ' The tail is cleared the same way as in slot 4: an empty number and a zero
                ' quantity.
                Rs3.Fields("PK15").Value = ""
                Rs3.Fields("BQ15").Value = 0
                ' Each branch's Update runs only when its own slot matched. If nothing matches,
                ' the block makes no write beyond the strip's.
                Rs3.Update()
            ElseIf Rs3.Fields("PK07").Value = Rs3.Fields("PK05").Value Then
                Rs3.Fields("PK07").Value = ""
                ' Reaching this branch means PK06 differs from PK05. PK06 keeps its pair, and
                ' eight pairs move, PK08 to PK15 into PK07 to PK14.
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
            ElseIf Rs3.Fields("PK08").Value = Rs3.Fields("PK05").Value Then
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
            ElseIf Rs3.Fields("PK09").Value = Rs3.Fields("PK05").Value Then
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
            ElseIf Rs3.Fields("PK10").Value = Rs3.Fields("PK05").Value Then
                ' This branch makes the same five moves as slot 4's PK10 branch. The two differ
                ' only in the number they compare with.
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
            ElseIf Rs3.Fields("PK11").Value = Rs3.Fields("PK05").Value Then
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
            ElseIf Rs3.Fields("PK12").Value = Rs3.Fields("PK05").Value Then
                Rs3.Fields("PK12").Value = Rs3.Fields("PK13").Value
                Rs3.Fields("BQ12").Value = Rs3.Fields("BQ13").Value

                Rs3.Fields("PK13").Value = Rs3.Fields("PK14").Value
                Rs3.Fields("BQ13").Value = Rs3.Fields("BQ14").Value

                Rs3.Fields("PK14").Value = Rs3.Fields("PK15").Value
                Rs3.Fields("BQ14").Value = Rs3.Fields("BQ15").Value

                Rs3.Fields("PK15").Value = ""
                Rs3.Fields("BQ15").Value = 0
                Rs3.Update()
            ElseIf Rs3.Fields("PK13").Value = Rs3.Fields("PK05").Value Then
                Rs3.Fields("PK13").Value = Rs3.Fields("PK14").Value
                Rs3.Fields("BQ13").Value = Rs3.Fields("BQ14").Value

                Rs3.Fields("PK14").Value = Rs3.Fields("PK15").Value
                Rs3.Fields("BQ14").Value = Rs3.Fields("BQ15").Value

                Rs3.Fields("PK15").Value = ""
                Rs3.Fields("BQ15").Value = 0
                Rs3.Update()
            Else
                ' These are the last comparisons for slot 5: PK14, then PK15.
                If Rs3.Fields("PK14").Value = Rs3.Fields("PK05").Value Then
                    ' Example: PK05="E", PK14="E" with BQ14=3, and PK15="" with BQ15=0. The result
                    ' is PK14="" with BQ14=0, so the emptied pair ends up at the tail.
                    Rs3.Fields("PK14").Value = Rs3.Fields("PK15").Value
                    Rs3.Fields("BQ14").Value = Rs3.Fields("BQ15").Value

                    Rs3.Fields("PK15").Value = ""
                    Rs3.Fields("BQ15").Value = 0
                    Rs3.Update()
                ElseIf Rs3.Fields("PK15").Value = Rs3.Fields("PK05").Value Then
                    ' No slot lies above PK15, so its matching pair is cleared where it is.
                    Rs3.Fields("PK15").Value = ""
                    Rs3.Fields("BQ15").Value = 0
                    Rs3.Update()
                Else

                End If
            End If
        End If
        ' Slot 6 is compared with PK07 to PK15. It sees the row as already changed by the slot 4
        ' and slot 5 blocks.
        If Trim(Rs3.Fields("PK06").Value) <> "" Then '========預約單序號06
            ' The strip runs once per block, so "\\H5" loses only its first backslash and is
            ' stored as "\H5". PK07 to PK15 are then compared with that value as it stands.
            If InStr(1, Trim(Rs3.Fields("PK06").Value), "\") <> 0 Then
                NewStr = Trim(Mid(Rs3.Fields("PK06").Value, 2, 15))
                Rs3.Fields("PK06").Value = NewStr
                Rs3.Update()
            End If
            ' The values are compared untrimmed, so a trailing space stops a match.
            If Rs3.Fields("PK07").Value = Rs3.Fields("PK06").Value Then
                Rs3.Fields("PK07").Value = ""
                ' The first slot 6 branch moves eight pairs, PK08 to PK15 into PK07 to PK14. PK04
                ' to PK06 stay as the blocks above left them.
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
            ElseIf Rs3.Fields("PK08").Value = Rs3.Fields("PK06").Value Then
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
            ElseIf Rs3.Fields("PK09").Value = Rs3.Fields("PK06").Value Then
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
            ElseIf Rs3.Fields("PK10").Value = Rs3.Fields("PK06").Value Then
                ' A PK10 match here makes the same five moves as the PK10 branches of slots 4 and
                ' 5.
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
            ElseIf Rs3.Fields("PK11").Value = Rs3.Fields("PK06").Value Then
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
            ElseIf Rs3.Fields("PK12").Value = Rs3.Fields("PK06").Value Then
                Rs3.Fields("PK12").Value = Rs3.Fields("PK13").Value
                Rs3.Fields("BQ12").Value = Rs3.Fields("BQ13").Value

                Rs3.Fields("PK13").Value = Rs3.Fields("PK14").Value
                Rs3.Fields("BQ13").Value = Rs3.Fields("BQ14").Value

                Rs3.Fields("PK14").Value = Rs3.Fields("PK15").Value
                Rs3.Fields("BQ14").Value = Rs3.Fields("BQ15").Value

                Rs3.Fields("PK15").Value = ""
                Rs3.Fields("BQ15").Value = 0
                Rs3.Update()
            ElseIf Rs3.Fields("PK13").Value = Rs3.Fields("PK06").Value Then
                Rs3.Fields("PK13").Value = Rs3.Fields("PK14").Value
                Rs3.Fields("BQ13").Value = Rs3.Fields("BQ14").Value

                Rs3.Fields("PK14").Value = Rs3.Fields("PK15").Value
                Rs3.Fields("BQ14").Value = Rs3.Fields("BQ15").Value

                Rs3.Fields("PK15").Value = ""
                Rs3.Fields("BQ15").Value = 0
                Rs3.Update()
            Else
                ' These are the last comparisons for slot 6: PK14, then PK15.
                If Rs3.Fields("PK14").Value = Rs3.Fields("PK06").Value Then
                    ' Suppose both PK14 and PK15 equal PK06, and no other slot holds that number.
                    ' Only PK14 is removed: PK15's copy moves into PK14, and slot 15 is reset. The
                    ' slot 14 block then compares that copy with the now empty PK15, so the copy
                    ' stays in PK14.
                    Rs3.Fields("PK14").Value = Rs3.Fields("PK15").Value
                    Rs3.Fields("BQ14").Value = Rs3.Fields("BQ15").Value

                    Rs3.Fields("PK15").Value = ""
                    Rs3.Fields("BQ15").Value = 0
                    Rs3.Update()
                ElseIf Rs3.Fields("PK15").Value = Rs3.Fields("PK06").Value Then
                    Rs3.Fields("PK15").Value = ""
                    Rs3.Fields("BQ15").Value = 0
                    Rs3.Update()
                Else

                End If
            End If
        End If
        ' Slot 7 is compared with PK08 to PK15, and only the first match is removed.
        If Trim(Rs3.Fields("PK07").Value) <> "" Then '========預約單序號07
            ' PK07 may have been rewritten by the shifts of the slot 4, 5 and 6 blocks, since each
            ' of them can move one pair into it. The value stripped here is whatever those shifts
            ' left.
            If InStr(1, Trim(Rs3.Fields("PK07").Value), "\") <> 0 Then
                NewStr = Trim(Mid(Rs3.Fields("PK07").Value, 2, 15))
                Rs3.Fields("PK07").Value = NewStr
                Rs3.Update()
            End If
            ' PK07 is compared with eight later slots, PK08 to PK15, in slot order. The first
            ' equal slot is the only one removed.
            If Rs3.Fields("PK08").Value = Rs3.Fields("PK07").Value Then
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
            ElseIf Rs3.Fields("PK09").Value = Rs3.Fields("PK07").Value Then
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
            ElseIf Rs3.Fields("PK10").Value = Rs3.Fields("PK07").Value Then
                ' PK08 and PK09 keep their pairs because their tests above already failed. The
                ' move starts at PK10.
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
            ElseIf Rs3.Fields("PK11").Value = Rs3.Fields("PK07").Value Then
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
            ElseIf Rs3.Fields("PK12").Value = Rs3.Fields("PK07").Value Then
                Rs3.Fields("PK12").Value = Rs3.Fields("PK13").Value
                Rs3.Fields("BQ12").Value = Rs3.Fields("BQ13").Value

                Rs3.Fields("PK13").Value = Rs3.Fields("PK14").Value
                Rs3.Fields("BQ13").Value = Rs3.Fields("BQ14").Value

                Rs3.Fields("PK14").Value = Rs3.Fields("PK15").Value
                Rs3.Fields("BQ14").Value = Rs3.Fields("BQ15").Value

                Rs3.Fields("PK15").Value = ""
                Rs3.Fields("BQ15").Value = 0
                Rs3.Update()
            ElseIf Rs3.Fields("PK13").Value = Rs3.Fields("PK07").Value Then
                Rs3.Fields("PK13").Value = Rs3.Fields("PK14").Value
                Rs3.Fields("BQ13").Value = Rs3.Fields("BQ14").Value

                Rs3.Fields("PK14").Value = Rs3.Fields("PK15").Value
                Rs3.Fields("BQ14").Value = Rs3.Fields("BQ15").Value

                Rs3.Fields("PK15").Value = ""
                Rs3.Fields("BQ15").Value = 0
                Rs3.Update()
            Else
                ' These are the last comparisons for slot 7: PK14, then PK15.
                If Rs3.Fields("PK14").Value = Rs3.Fields("PK07").Value Then
                    ' BQ14 takes BQ15's quantity as it stands, even when PK15 is empty.
                    Rs3.Fields("PK14").Value = Rs3.Fields("PK15").Value
                    Rs3.Fields("BQ14").Value = Rs3.Fields("BQ15").Value

                    Rs3.Fields("PK15").Value = ""
                    Rs3.Fields("BQ15").Value = 0
                    Rs3.Update()
                ElseIf Rs3.Fields("PK15").Value = Rs3.Fields("PK07").Value Then
                    Rs3.Fields("PK15").Value = ""
                    Rs3.Fields("BQ15").Value = 0
                    Rs3.Update()
                Else

                End If
            End If
        End If
        ' Slot 8 is compared with PK09 to PK15, and only the first match is removed.
        If Trim(Rs3.Fields("PK08").Value) <> "" Then '========預約單序號08
            ' Slot 8 is compared with seven later slots. Each block from here on has one fewer
            ' slot to check than the block before it.
            If InStr(1, Trim(Rs3.Fields("PK08").Value), "\") <> 0 Then
                NewStr = Trim(Mid(Rs3.Fields("PK08").Value, 2, 15))
                Rs3.Fields("PK08").Value = NewStr
                Rs3.Update()
            End If
            ' Only numbers decide a match, and quantities are never compared. Example: PK08="F"
            ' with BQ08=4 and PK09="F" with BQ09=4. PK09 is still removed, and BQ08 stays 4, not
            ' 8.
            If Rs3.Fields("PK09").Value = Rs3.Fields("PK08").Value Then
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
            ElseIf Rs3.Fields("PK10").Value = Rs3.Fields("PK08").Value Then
                ' A PK10 match leaves PK09 in place and moves the pairs in PK11 to PK15 up one
                ' slot.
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
            ElseIf Rs3.Fields("PK11").Value = Rs3.Fields("PK08").Value Then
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
            ElseIf Rs3.Fields("PK12").Value = Rs3.Fields("PK08").Value Then
                Rs3.Fields("PK12").Value = Rs3.Fields("PK13").Value
                Rs3.Fields("BQ12").Value = Rs3.Fields("BQ13").Value

                Rs3.Fields("PK13").Value = Rs3.Fields("PK14").Value
                Rs3.Fields("BQ13").Value = Rs3.Fields("BQ14").Value

                Rs3.Fields("PK14").Value = Rs3.Fields("PK15").Value
                Rs3.Fields("BQ14").Value = Rs3.Fields("BQ15").Value

                Rs3.Fields("PK15").Value = ""
                Rs3.Fields("BQ15").Value = 0
                Rs3.Update()
            ElseIf Rs3.Fields("PK13").Value = Rs3.Fields("PK08").Value Then
                Rs3.Fields("PK13").Value = Rs3.Fields("PK14").Value
                Rs3.Fields("BQ13").Value = Rs3.Fields("BQ14").Value

                Rs3.Fields("PK14").Value = Rs3.Fields("PK15").Value
                Rs3.Fields("BQ14").Value = Rs3.Fields("BQ15").Value

                Rs3.Fields("PK15").Value = ""
                Rs3.Fields("BQ15").Value = 0
                Rs3.Update()
            Else
                ' These are the last comparisons for slot 8: PK14, then PK15.
                If Rs3.Fields("PK14").Value = Rs3.Fields("PK08").Value Then
                    ' A PK14 match moves PK15's pair into PK14 and resets slot 15. If PK15 held
                    ' the same number as well, that copy now sits in PK14, and this block does not
                    ' check it again.
                    Rs3.Fields("PK14").Value = Rs3.Fields("PK15").Value
                    Rs3.Fields("BQ14").Value = Rs3.Fields("BQ15").Value

                    Rs3.Fields("PK15").Value = ""
                    Rs3.Fields("BQ15").Value = 0
                    Rs3.Update()
                ElseIf Rs3.Fields("PK15").Value = Rs3.Fields("PK08").Value Then
                    Rs3.Fields("PK15").Value = ""
                    Rs3.Fields("BQ15").Value = 0
                    Rs3.Update()
                Else

                End If
            End If
        End If
        ' Slot 9 is compared with PK10 to PK15, and only the first match is removed.
        If Trim(Rs3.Fields("PK09").Value) <> "" Then '========預約單序號09
            ' If the slot holds just "\", Mid returns an empty string and PK09 is set to it. The
            ' comparisons below still run with that value, so a later slot equal to it counts as a
            ' match and is shifted out.
            If InStr(1, Trim(Rs3.Fields("PK09").Value), "\") <> 0 Then
                NewStr = Trim(Mid(Rs3.Fields("PK09").Value, 2, 15))
                Rs3.Fields("PK09").Value = NewStr
                Rs3.Update()
            End If
            ' If PK10 matches, PK11 to PK15 move into PK10 to PK14. PK09 and BQ09 are not touched.
            If Rs3.Fields("PK10").Value = Rs3.Fields("PK09").Value Then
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
            ElseIf Rs3.Fields("PK11").Value = Rs3.Fields("PK09").Value Then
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
            ElseIf Rs3.Fields("PK12").Value = Rs3.Fields("PK09").Value Then
                Rs3.Fields("PK12").Value = Rs3.Fields("PK13").Value
                Rs3.Fields("BQ12").Value = Rs3.Fields("BQ13").Value

                Rs3.Fields("PK13").Value = Rs3.Fields("PK14").Value
                Rs3.Fields("BQ13").Value = Rs3.Fields("BQ14").Value

                Rs3.Fields("PK14").Value = Rs3.Fields("PK15").Value
                Rs3.Fields("BQ14").Value = Rs3.Fields("BQ15").Value

                Rs3.Fields("PK15").Value = ""
                Rs3.Fields("BQ15").Value = 0
                Rs3.Update()
            ElseIf Rs3.Fields("PK13").Value = Rs3.Fields("PK09").Value Then
                Rs3.Fields("PK13").Value = Rs3.Fields("PK14").Value
                Rs3.Fields("BQ13").Value = Rs3.Fields("BQ14").Value

                Rs3.Fields("PK14").Value = Rs3.Fields("PK15").Value
                Rs3.Fields("BQ14").Value = Rs3.Fields("BQ15").Value

                Rs3.Fields("PK15").Value = ""
                Rs3.Fields("BQ15").Value = 0
                Rs3.Update()
            Else
                ' These are the last comparisons for slot 9: PK14, then PK15.
                If Rs3.Fields("PK14").Value = Rs3.Fields("PK09").Value Then
                    ' Example: PK09="G", PK14="G", and PK15="H" with BQ15=5. PK14 becomes "H" with
                    ' BQ14=5, and PK15 becomes empty with a zero quantity.
                    Rs3.Fields("PK14").Value = Rs3.Fields("PK15").Value
                    Rs3.Fields("BQ14").Value = Rs3.Fields("BQ15").Value

                    Rs3.Fields("PK15").Value = ""
                    Rs3.Fields("BQ15").Value = 0
                    Rs3.Update()
                ElseIf Rs3.Fields("PK15").Value = Rs3.Fields("PK09").Value Then
                    Rs3.Fields("PK15").Value = ""
                    Rs3.Fields("BQ15").Value = 0
                    Rs3.Update()
                Else

                End If
            End If
        End If
        ' Slot 10 is compared with PK11 to PK15, and only the first match is removed.
        If Trim(Rs3.Fields("PK10").Value) <> "" Then '========預約單序號10
            ' PK10 may hold a value moved up by any of the six blocks above. A backslash value
            ' that arrived that way is stripped here for the first time.
            If InStr(1, Trim(Rs3.Fields("PK10").Value), "\") <> 0 Then
                NewStr = Trim(Mid(Rs3.Fields("PK10").Value, 2, 15))
                Rs3.Fields("PK10").Value = NewStr
                Rs3.Update()
            End If
            ' A PK11 match moves four pairs, PK12 to PK15, and resets slot 15. PK10 keeps its
            ' number and BQ10.
            If Rs3.Fields("PK11").Value = Rs3.Fields("PK10").Value Then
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
            ElseIf Rs3.Fields("PK12").Value = Rs3.Fields("PK10").Value Then
                Rs3.Fields("PK12").Value = Rs3.Fields("PK13").Value
                Rs3.Fields("BQ12").Value = Rs3.Fields("BQ13").Value

                Rs3.Fields("PK13").Value = Rs3.Fields("PK14").Value
                Rs3.Fields("BQ13").Value = Rs3.Fields("BQ14").Value

                Rs3.Fields("PK14").Value = Rs3.Fields("PK15").Value
                Rs3.Fields("BQ14").Value = Rs3.Fields("BQ15").Value

                Rs3.Fields("PK15").Value = ""
                Rs3.Fields("BQ15").Value = 0
                Rs3.Update()
            ElseIf Rs3.Fields("PK13").Value = Rs3.Fields("PK10").Value Then
                Rs3.Fields("PK13").Value = Rs3.Fields("PK14").Value
                Rs3.Fields("BQ13").Value = Rs3.Fields("BQ14").Value

                Rs3.Fields("PK14").Value = Rs3.Fields("PK15").Value
                Rs3.Fields("BQ14").Value = Rs3.Fields("BQ15").Value

                Rs3.Fields("PK15").Value = ""
                Rs3.Fields("BQ15").Value = 0
                Rs3.Update()
            Else
                ' These are the last comparisons for slot 10: PK14, then PK15.
                If Rs3.Fields("PK14").Value = Rs3.Fields("PK10").Value Then
                    ' Example: PK10="J", PK14="J" with BQ14=2, and PK15="K" with BQ15=3. The
                    ' result is PK14="K" with BQ14=3, and an empty PK15 with zero. The 2 is
                    ' dropped.
                    Rs3.Fields("PK14").Value = Rs3.Fields("PK15").Value
                    Rs3.Fields("BQ14").Value = Rs3.Fields("BQ15").Value

                    Rs3.Fields("PK15").Value = ""
                    Rs3.Fields("BQ15").Value = 0
                    Rs3.Update()
                ElseIf Rs3.Fields("PK15").Value = Rs3.Fields("PK10").Value Then
                    Rs3.Fields("PK15").Value = ""
                    Rs3.Fields("BQ15").Value = 0
                    Rs3.Update()
                Else

                End If
            End If
        End If
        ' Slot 11 is compared with PK12 to PK15, and only the first match is removed.
        If Trim(Rs3.Fields("PK11").Value) <> "" Then '========預約單序號11
            ' Like the other strips, this one is saved with its own Update before the comparisons,
            ' so a row where only the prefix changed is still written.
            If InStr(1, Trim(Rs3.Fields("PK11").Value), "\") <> 0 Then
                NewStr = Trim(Mid(Rs3.Fields("PK11").Value, 2, 15))
                Rs3.Fields("PK11").Value = NewStr
                Rs3.Update()
            End If
            ' A PK12 match moves the three pairs in PK13 to PK15 into PK12 to PK14 and resets slot
            ' 15.
            If Rs3.Fields("PK12").Value = Rs3.Fields("PK11").Value Then
                Rs3.Fields("PK12").Value = Rs3.Fields("PK13").Value
                Rs3.Fields("BQ12").Value = Rs3.Fields("BQ13").Value

                Rs3.Fields("PK13").Value = Rs3.Fields("PK14").Value
                Rs3.Fields("BQ13").Value = Rs3.Fields("BQ14").Value

                Rs3.Fields("PK14").Value = Rs3.Fields("PK15").Value
                Rs3.Fields("BQ14").Value = Rs3.Fields("BQ15").Value

                Rs3.Fields("PK15").Value = ""
                Rs3.Fields("BQ15").Value = 0
                Rs3.Update()
            ElseIf Rs3.Fields("PK13").Value = Rs3.Fields("PK11").Value Then
                Rs3.Fields("PK13").Value = Rs3.Fields("PK14").Value
                Rs3.Fields("BQ13").Value = Rs3.Fields("BQ14").Value

                Rs3.Fields("PK14").Value = Rs3.Fields("PK15").Value
                Rs3.Fields("BQ14").Value = Rs3.Fields("BQ15").Value

                Rs3.Fields("PK15").Value = ""
                Rs3.Fields("BQ15").Value = 0
                Rs3.Update()
            Else
                ' These are the last comparisons for slot 11: PK14, then PK15.
                If Rs3.Fields("PK14").Value = Rs3.Fields("PK11").Value Then
                    ' If PK14 matches, PK15's pair moves into it. If the test falls through to
                    ' PK15 instead, that pair is cleared in place.
                    Rs3.Fields("PK14").Value = Rs3.Fields("PK15").Value
                    Rs3.Fields("BQ14").Value = Rs3.Fields("BQ15").Value

                    Rs3.Fields("PK15").Value = ""
                    Rs3.Fields("BQ15").Value = 0
                    Rs3.Update()
                ElseIf Rs3.Fields("PK15").Value = Rs3.Fields("PK11").Value Then
                    Rs3.Fields("PK15").Value = ""
                    Rs3.Fields("BQ15").Value = 0
                    Rs3.Update()
                Else

                End If
            End If
        End If
        ' Slot 12 is compared with PK13 to PK15.
        If Trim(Rs3.Fields("PK12").Value) <> "" Then '========預約單序號12
            ' From this block on, the If/ElseIf chain is flat: PK13, PK14 and PK15 are tested in
            ' turn with no nested If.
            If InStr(1, Trim(Rs3.Fields("PK12").Value), "\") <> 0 Then
                NewStr = Trim(Mid(Rs3.Fields("PK12").Value, 2, 15))
                Rs3.Fields("PK12").Value = NewStr
                Rs3.Update()
            End If
            ' If PK13 matches, PK14 and PK15 move into PK13 and PK14, and slot 15 is cleared.
            If Rs3.Fields("PK13").Value = Rs3.Fields("PK12").Value Then
                Rs3.Fields("PK13").Value = Rs3.Fields("PK14").Value
                Rs3.Fields("BQ13").Value = Rs3.Fields("BQ14").Value

                Rs3.Fields("PK14").Value = Rs3.Fields("PK15").Value
                Rs3.Fields("BQ14").Value = Rs3.Fields("BQ15").Value

                Rs3.Fields("PK15").Value = ""
                Rs3.Fields("BQ15").Value = 0
                Rs3.Update()
            ElseIf Rs3.Fields("PK14").Value = Rs3.Fields("PK12").Value Then
                ' PK13 differs from PK12 here, so it keeps its pair, and only PK15's pair moves
                ' into PK14.
                Rs3.Fields("PK14").Value = Rs3.Fields("PK15").Value
                Rs3.Fields("BQ14").Value = Rs3.Fields("BQ15").Value

                Rs3.Fields("PK15").Value = ""
                Rs3.Fields("BQ15").Value = 0
                Rs3.Update()
            ElseIf Rs3.Fields("PK15").Value = Rs3.Fields("PK12").Value Then
                ' Example: PK12="M" and PK15="M" with BQ15=7. PK15 is cleared, BQ15 is set to 0,
                ' and BQ12 stays as it was.
                Rs3.Fields("PK15").Value = ""
                Rs3.Fields("BQ15").Value = 0
                Rs3.Update()
            Else
            End If
        End If
        ' Slot 13 is compared with PK14 and PK15.
        If Trim(Rs3.Fields("PK13").Value) <> "" Then '========預約單序號13
            ' Slot 13 is the second-to-last source slot. Its value may have come from PK14 or PK15
            ' through an earlier shift, and it is stripped only now.
            If InStr(1, Trim(Rs3.Fields("PK13").Value), "\") <> 0 Then
                NewStr = Trim(Mid(Rs3.Fields("PK13").Value, 2, 15))
                Rs3.Fields("PK13").Value = NewStr
                Rs3.Update()
            End If
            ' If PK14 matches, PK15 moves into PK14 and slot 15 is cleared.
            If Rs3.Fields("PK14").Value = Rs3.Fields("PK13").Value Then
                ' Example: PK13="N" with BQ13=1, PK14="N" with BQ14=4, and PK15="P" with BQ15=2.
                ' The result is PK14="P" with BQ14=2, and PK15 empty with 0.
                Rs3.Fields("PK14").Value = Rs3.Fields("PK15").Value
                Rs3.Fields("BQ14").Value = Rs3.Fields("BQ15").Value

                Rs3.Fields("PK15").Value = ""
                Rs3.Fields("BQ15").Value = 0
                Rs3.Update()
            ElseIf Rs3.Fields("PK15").Value = Rs3.Fields("PK13").Value Then
                ' With PK14 different from PK13, a match at PK15 is removed by clearing that pair,
                ' and nothing moves.
                Rs3.Fields("PK15").Value = ""
                Rs3.Fields("BQ15").Value = 0
                Rs3.Update()
            Else

            End If
        End If
        ' This block compares PK15 with PK14.
        If Trim(Rs3.Fields("PK14").Value) <> "" Then '========預約單序號14
            ' Slot 14 gets the same prefix strip as every other slot, saved before its comparison.
            If InStr(1, Trim(Rs3.Fields("PK14").Value), "\") <> 0 Then
                ' PK14 has gone through every earlier block and may hold a value moved from PK15,
                ' so its leading character is checked only now.
                NewStr = Trim(Mid(Rs3.Fields("PK14").Value, 2, 15))
                Rs3.Fields("PK14").Value = NewStr
                Rs3.Update()
            End If
            ' A "\K" in PK15 is never stripped, so it does not match a stripped "K" here.
            If Rs3.Fields("PK15").Value = Rs3.Fields("PK14").Value Then
                ' Both numbers are equal here, so PK14 keeps the same number, and BQ14 keeps its
                ' own quantity. Example: PK14="K" with BQ14=2, and PK15="K" with
                ' BQ15=6. The result is PK14="K" with BQ14=2.
                Rs3.Fields("PK14").Value = Rs3.Fields("PK15").Value

                ' Slot 15 is cleared to an empty number and a zero quantity, so the matched pair
                ' leaves one entry.
                Rs3.Fields("PK15").Value = ""
                ' After this line, BQ15's quantity (6 in the example above) is no longer held
                ' anywhere in the row. This branch does not change BQ14.
                Rs3.Fields("BQ15").Value = 0
                ' As in the other branches, one Update writes the number, the quantity and the
                ' cleared tail together.
                Rs3.Update()
            Else

            End If
        End If
    End Sub
#End Region

End Class
