' Removes repeated entries from the current row of the recordset Rs5. The row holds ten numbered
' slots, and each slot pairs a PKnn field with a BQnn field. ChkPknoInPi works through slots 1 to
' 9 in order, using GoTo labels. For each nonblank slot it first strips a value that contains a
' backslash. It then looks for the first later slot whose PK equals this one and removes it by
' moving every slot after it up one place, keeping each PK beside its BQ, and blanking slot 10.
' Each change is written with Rs5.Update, so the caller must leave Rs5 open, positioned on the row
' and updatable; Option Strict Off lets the Object field values be compared and passed to Trim and
' Mid late-bound.
Option Strict Off
Option Explicit On
Imports ADODB
Partial Public Class PkStmOneScreen
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Returns nothing; its result is the new field values of the current Rs5 record. Sections run
    ''' strictly from slot 1 to slot 9, and each section compares its slot only with slots after it.
    ''' When two slots match, the earlier one keeps its BQ and the later one's BQ is dropped, not
    ''' added. Only the first later match is removed for each slot. For example, with PK01, PK02 and
    ''' PK03 all "A" and PK04 "B", slot 1 removes PK02, and the old PK03 "A" moves into slot 2. Slot
    ''' 2 then finds no later "A", so the row ends A, A, B.
    ''' </summary>
    Public Sub ChkPknoInPi()
        ' Trim makes a value of only spaces count as blank, so a blank slot 1 jumps straight to
        ' slot 2's section. Blank slots are not closed up: slot 1 stays blank even if later slots
        ' are filled.
        If Trim(Rs5.Fields("PK01").Value) = "" Then GoTo Lbl_Next_PK_02
        ' Any backslash in the trimmed value triggers the strip. Mid then always drops the first
        ' character of the untrimmed field and keeps up to the next 15, wherever the backslash
        ' sits. "\AB12" becomes "AB12", while " \AB" becomes "\AB" and "AB\1" becomes "B\1".
        If InStr(1, Trim(Rs5.Fields("PK01").Value), "\") <> 0 Then
            ' NewStr is not declared in this method, and each strip leaves its last stripped text
            ' in it. The value is trimmed again after Mid, so trailing spaces in the source do not
            ' carry over.
            NewStr = Trim(Mid(Rs5.Fields("PK01").Value, 2, 15))
            Rs5.Fields("PK01").Value = NewStr
            ' This Update saves the strip on its own, before the duplicate checks. A shift that
            ' follows is saved by a second Update on the same row. The comparisons below therefore
            ' use the stripped slot 1, while later slots are compared in their raw form until
            ' their own section strips them.
            Rs5.Update()
        End If
        ' Equality is tested on the raw field values, with no Trim, so values that differ only by
        ' padding do not match. A later blank slot cannot match here, because a blank slot 1
        ' already jumped past this section.
        If Rs5.Fields("PK02").Value = Rs5.Fields("PK01").Value Then
            ' The blank written here is overwritten at once by the next line, so the copy from
            ' PK03 is what decides slot 2's final PK.
            Rs5.Fields("PK02").Value = ""
            ' Slots 3 to 10 move up into slots 2 to 9, in PK/BQ pairs. Going upward in order means
            ' each source is read before it is overwritten. BQ02, which belonged to the removed
            ' duplicate, is replaced by BQ03 and its value is lost.
            Rs5.Fields("PK02").Value = Rs5.Fields("PK03").Value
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
            ' Slot 10 has nothing after it to copy from, so it is reset to an empty PK and a BQ of
            ' 0. After any removal, the last slot is left empty in this way.
            Rs5.Fields("PK10").Value = ""
            Rs5.Fields("BQ10").Value = 0
            ' A single Update saves the whole shift together with the cleared slot 10.
            Rs5.Update()
            ' Once the first later match is removed, slot 1's remaining checks are skipped. A
            ' further copy of PK01 further down is not looked for again under slot 1.
            GoTo Lbl_Next_PK_02
        End If
        ' Reached only when PK02 did not match. Every match block follows one pattern: for a match
        ' at slot j, slots j+1 to 10 move up into j to 9 and slot 10 is cleared. Here j is 3, so
        ' slot 2 is untouched and slots 4 to 10 move up.
        If Rs5.Fields("PK03").Value = Rs5.Fields("PK01").Value Then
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
            GoTo Lbl_Next_PK_02
        End If
        ' Match at slot 4 leaves slots 1 to 3 as they are and moves slots 5 to 10 up by one, with
        ' BQ04 discarded.
        If Rs5.Fields("PK04").Value = Rs5.Fields("PK01").Value Then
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
            GoTo Lbl_Next_PK_02
        End If
        ' Match at slot 5: slots 6 to 10 move up into 5 to 9.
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
            GoTo Lbl_Next_PK_02
        End If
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
            GoTo Lbl_Next_PK_02
        End If
        ' Match at slot 7: only the pairs from slots 8, 9 and 10 move up.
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
            GoTo Lbl_Next_PK_02
        End If
        If Rs5.Fields("PK08").Value = Rs5.Fields("PK01").Value Then
            Rs5.Fields("PK08").Value = ""
            Rs5.Fields("PK08").Value = Rs5.Fields("PK09").Value
            Rs5.Fields("BQ08").Value = Rs5.Fields("BQ09").Value
            Rs5.Fields("PK09").Value = Rs5.Fields("PK10").Value
            Rs5.Fields("BQ09").Value = Rs5.Fields("BQ10").Value
            Rs5.Fields("PK10").Value = ""
            Rs5.Fields("BQ10").Value = 0
            Rs5.Update()
            GoTo Lbl_Next_PK_02
        End If
        ' Match at slot 9 needs only slot 10's pair moved into slot 9 before slot 10 is cleared.
        If Rs5.Fields("PK09").Value = Rs5.Fields("PK01").Value Then
            Rs5.Fields("PK09").Value = ""
            Rs5.Fields("PK09").Value = Rs5.Fields("PK10").Value
            Rs5.Fields("BQ09").Value = Rs5.Fields("BQ10").Value
            Rs5.Fields("PK10").Value = ""
            Rs5.Fields("BQ10").Value = 0
            Rs5.Update()
            GoTo Lbl_Next_PK_02
        End If
        ' A match in the last slot needs no shift, because clearing slot 10's PK and BQ is the
        ' whole removal.
        If Rs5.Fields("PK10").Value = Rs5.Fields("PK01").Value Then
            Rs5.Fields("PK10").Value = ""
            Rs5.Fields("BQ10").Value = 0
            Rs5.Update()
            GoTo Lbl_Next_PK_02
        End If
        ' No later slot matched slot 1, so the row is unchanged here apart from any strip saved
        ' above.
        GoTo Lbl_Next_PK_02
Lbl_Next_PK_02:
        ' Slot 2 is read after slot 1's section may have shifted values, so it can now hold what
        ' used to be slot 3 or later. That value is checked here like any other. A blank slot 2
        ' sends control to slot 3 even if later slots are filled.
        If Trim(Rs5.Fields("PK02").Value) = "" Then GoTo Lbl_Next_PK_03
        ' Same strip as for slot 1. A value moved into slot 2 by a shift gets its first strip
        ' here, and it was compared with PK01 in its unstripped form.
        If InStr(1, Trim(Rs5.Fields("PK02").Value), "\") <> 0 Then
            NewStr = Trim(Mid(Rs5.Fields("PK02").Value, 2, 15))
            Rs5.Fields("PK02").Value = NewStr
            Rs5.Update()
        End If
        ' Only slots 3 to 10 are compared with slot 2, because slot 1's section already tested
        ' slot 2 against PK01.
        If Rs5.Fields("PK03").Value = Rs5.Fields("PK02").Value Then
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
            GoTo Lbl_Next_PK_03
        End If
        ' Match at slot 4 against PK02: slot 3 is kept and slots 5 to 10 move up.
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
            GoTo Lbl_Next_PK_03
        End If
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
            GoTo Lbl_Next_PK_03
        End If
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
            GoTo Lbl_Next_PK_03
        End If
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
            GoTo Lbl_Next_PK_03
        End If
        ' Match at slot 8 against PK02: slots 9 and 10 move up into 8 and 9.
        If Rs5.Fields("PK08").Value = Rs5.Fields("PK02").Value Then
            Rs5.Fields("PK08").Value = ""
            Rs5.Fields("PK08").Value = Rs5.Fields("PK09").Value
            Rs5.Fields("BQ08").Value = Rs5.Fields("BQ09").Value
            Rs5.Fields("PK09").Value = Rs5.Fields("PK10").Value
            Rs5.Fields("BQ09").Value = Rs5.Fields("BQ10").Value
            Rs5.Fields("PK10").Value = ""
            Rs5.Fields("BQ10").Value = 0
            Rs5.Update()
            GoTo Lbl_Next_PK_03
        End If
        If Rs5.Fields("PK09").Value = Rs5.Fields("PK02").Value Then
            Rs5.Fields("PK09").Value = ""
            Rs5.Fields("PK09").Value = Rs5.Fields("PK10").Value
            Rs5.Fields("BQ09").Value = Rs5.Fields("BQ10").Value
            Rs5.Fields("PK10").Value = ""
            Rs5.Fields("BQ10").Value = 0
            Rs5.Update()
            GoTo Lbl_Next_PK_03
        End If
        ' Slot 10 equals PK02, so only slot 10 is cleared, with its BQ reset to 0.
        If Rs5.Fields("PK10").Value = Rs5.Fields("PK02").Value Then
            Rs5.Fields("PK10").Value = ""
            Rs5.Fields("BQ10").Value = 0
            Rs5.Update()
            GoTo Lbl_Next_PK_03
        End If
        ' No match for slot 2; fall through to slot 3's section.
        GoTo Lbl_Next_PK_03
Lbl_Next_PK_03:
        ' Slot 3's section checks seven later slots. Each section compares one fewer slot than the
        ' one before, down to slot 9's single comparison with slot 10.
        If Trim(Rs5.Fields("PK03").Value) = "" Then GoTo Lbl_Next_PK_04
        ' The strip is applied only now that slot 3 is the current slot, so PK03 took part
        ' unstripped in the comparisons for slots 1 and 2.
        If InStr(1, Trim(Rs5.Fields("PK03").Value), "\") <> 0 Then
            NewStr = Trim(Mid(Rs5.Fields("PK03").Value, 2, 15))
            Rs5.Fields("PK03").Value = NewStr
            Rs5.Update()
        End If
        ' A match at slot 4 against PK03 moves slots 5 to 10 up, with BQ04 dropped and BQ03 kept.
        If Rs5.Fields("PK04").Value = Rs5.Fields("PK03").Value Then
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
            GoTo Lbl_Next_PK_04
        End If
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
            GoTo Lbl_Next_PK_04
        End If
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
            GoTo Lbl_Next_PK_04
        End If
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
            GoTo Lbl_Next_PK_04
        End If
        If Rs5.Fields("PK08").Value = Rs5.Fields("PK03").Value Then
            Rs5.Fields("PK08").Value = ""
            Rs5.Fields("PK08").Value = Rs5.Fields("PK09").Value
            Rs5.Fields("BQ08").Value = Rs5.Fields("BQ09").Value
            Rs5.Fields("PK09").Value = Rs5.Fields("PK10").Value
            Rs5.Fields("BQ09").Value = Rs5.Fields("BQ10").Value
            Rs5.Fields("PK10").Value = ""
            Rs5.Fields("BQ10").Value = 0
            Rs5.Update()
            GoTo Lbl_Next_PK_04
        End If
        If Rs5.Fields("PK09").Value = Rs5.Fields("PK03").Value Then
            Rs5.Fields("PK09").Value = ""
            Rs5.Fields("PK09").Value = Rs5.Fields("PK10").Value
            Rs5.Fields("BQ09").Value = Rs5.Fields("BQ10").Value
            Rs5.Fields("PK10").Value = ""
            Rs5.Fields("BQ10").Value = 0
            Rs5.Update()
            GoTo Lbl_Next_PK_04
        End If
        ' Slot 10 duplicates PK03, so it is emptied without moving anything.
        If Rs5.Fields("PK10").Value = Rs5.Fields("PK03").Value Then
            Rs5.Fields("PK10").Value = ""
            Rs5.Fields("BQ10").Value = 0
            Rs5.Update()
            GoTo Lbl_Next_PK_04
        End If
        GoTo Lbl_Next_PK_04
Lbl_Next_PK_04:
        ' Slot 4's section starts here. By now slots 1 to 3 no longer change, because no later
        ' section writes to a slot before its own.
        If Trim(Rs5.Fields("PK04").Value) = "" Then GoTo Lbl_Next_PK_05
        If InStr(1, Trim(Rs5.Fields("PK04").Value), "\") <> 0 Then
            NewStr = Trim(Mid(Rs5.Fields("PK04").Value, 2, 15))
            Rs5.Fields("PK04").Value = NewStr
            Rs5.Update()
        End If
        ' Compares slots 5 to 10 with PK04; the first match is removed by the usual upward shift.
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
            GoTo Lbl_Next_PK_05
        End If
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
            GoTo Lbl_Next_PK_05
        End If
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
            GoTo Lbl_Next_PK_05
        End If
        If Rs5.Fields("PK08").Value = Rs5.Fields("PK04").Value Then
            Rs5.Fields("PK08").Value = ""
            Rs5.Fields("PK08").Value = Rs5.Fields("PK09").Value
            Rs5.Fields("BQ08").Value = Rs5.Fields("BQ09").Value
            Rs5.Fields("PK09").Value = Rs5.Fields("PK10").Value
            Rs5.Fields("BQ09").Value = Rs5.Fields("BQ10").Value
            Rs5.Fields("PK10").Value = ""
            Rs5.Fields("BQ10").Value = 0
            Rs5.Update()
            GoTo Lbl_Next_PK_05
        End If
        If Rs5.Fields("PK09").Value = Rs5.Fields("PK04").Value Then
            Rs5.Fields("PK09").Value = ""
            Rs5.Fields("PK09").Value = Rs5.Fields("PK10").Value
            Rs5.Fields("BQ09").Value = Rs5.Fields("BQ10").Value
            Rs5.Fields("PK10").Value = ""
            Rs5.Fields("BQ10").Value = 0
            Rs5.Update()
            GoTo Lbl_Next_PK_05
        End If
        ' Slot 10 duplicates PK04, so it is cleared in place.
        If Rs5.Fields("PK10").Value = Rs5.Fields("PK04").Value Then
            Rs5.Fields("PK10").Value = ""
            Rs5.Fields("BQ10").Value = 0
            Rs5.Update()
            GoTo Lbl_Next_PK_05
        End If
        GoTo Lbl_Next_PK_05
Lbl_Next_PK_05:
        ' Slot 5's section: a blank slot 5 skips to slot 6, and any removals here affect only
        ' slots 6 to 10.
        If Trim(Rs5.Fields("PK05").Value) = "" Then GoTo Lbl_Next_PK_06
        ' A backslash value in slot 5 loses its first character and keeps at most 15 more, as in
        ' the earlier sections.
        If InStr(1, Trim(Rs5.Fields("PK05").Value), "\") <> 0 Then
            NewStr = Trim(Mid(Rs5.Fields("PK05").Value, 2, 15))
            Rs5.Fields("PK05").Value = NewStr
            Rs5.Update()
        End If
        ' Match at slot 6 against PK05 moves slots 7 to 10 up by one.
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
            GoTo Lbl_Next_PK_06
        End If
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
            GoTo Lbl_Next_PK_06
        End If
        If Rs5.Fields("PK08").Value = Rs5.Fields("PK05").Value Then
            Rs5.Fields("PK08").Value = ""
            Rs5.Fields("PK08").Value = Rs5.Fields("PK09").Value
            Rs5.Fields("BQ08").Value = Rs5.Fields("BQ09").Value
            Rs5.Fields("PK09").Value = Rs5.Fields("PK10").Value
            Rs5.Fields("BQ09").Value = Rs5.Fields("BQ10").Value
            Rs5.Fields("PK10").Value = ""
            Rs5.Fields("BQ10").Value = 0
            Rs5.Update()
            GoTo Lbl_Next_PK_06
        End If
        If Rs5.Fields("PK09").Value = Rs5.Fields("PK05").Value Then
            Rs5.Fields("PK09").Value = ""
            Rs5.Fields("PK09").Value = Rs5.Fields("PK10").Value
            Rs5.Fields("BQ09").Value = Rs5.Fields("BQ10").Value
            Rs5.Fields("PK10").Value = ""
            Rs5.Fields("BQ10").Value = 0
            Rs5.Update()
            GoTo Lbl_Next_PK_06
        End If
        ' Slot 10 repeats PK05 and is cleared with a BQ of 0.
        If Rs5.Fields("PK10").Value = Rs5.Fields("PK05").Value Then
            Rs5.Fields("PK10").Value = ""
            Rs5.Fields("BQ10").Value = 0
            Rs5.Update()
            GoTo Lbl_Next_PK_06
        End If
        GoTo Lbl_Next_PK_06
Lbl_Next_PK_06:
        ' Slot 6's section checks only slots 7 to 10.
        If Trim(Rs5.Fields("PK06").Value) = "" Then GoTo Lbl_Next_PK_07
        If InStr(1, Trim(Rs5.Fields("PK06").Value), "\") <> 0 Then
            NewStr = Trim(Mid(Rs5.Fields("PK06").Value, 2, 15))
            Rs5.Fields("PK06").Value = NewStr
            Rs5.Update()
        End If
        ' Match at slot 7 against PK06: slots 8 to 10 move up and slot 10 is emptied.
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
            GoTo Lbl_Next_PK_07
        End If
        If Rs5.Fields("PK08").Value = Rs5.Fields("PK06").Value Then
            Rs5.Fields("PK08").Value = ""
            Rs5.Fields("PK08").Value = Rs5.Fields("PK09").Value
            Rs5.Fields("BQ08").Value = Rs5.Fields("BQ09").Value
            Rs5.Fields("PK09").Value = Rs5.Fields("PK10").Value
            Rs5.Fields("BQ09").Value = Rs5.Fields("BQ10").Value
            Rs5.Fields("PK10").Value = ""
            Rs5.Fields("BQ10").Value = 0
            Rs5.Update()
            GoTo Lbl_Next_PK_07
        End If
        If Rs5.Fields("PK09").Value = Rs5.Fields("PK06").Value Then
            Rs5.Fields("PK09").Value = ""
            Rs5.Fields("PK09").Value = Rs5.Fields("PK10").Value
            Rs5.Fields("BQ09").Value = Rs5.Fields("BQ10").Value
            Rs5.Fields("PK10").Value = ""
            Rs5.Fields("BQ10").Value = 0
            Rs5.Update()
            GoTo Lbl_Next_PK_07
        End If
        ' Slot 10 repeats PK06 and is cleared in place.
        If Rs5.Fields("PK10").Value = Rs5.Fields("PK06").Value Then
            Rs5.Fields("PK10").Value = ""
            Rs5.Fields("BQ10").Value = 0
            Rs5.Update()
            GoTo Lbl_Next_PK_07
        End If
        GoTo Lbl_Next_PK_07
Lbl_Next_PK_07:
        ' Slot 7's section has three later slots to compare: 8, 9 and 10.
        If Trim(Rs5.Fields("PK07").Value) = "" Then GoTo Lbl_Next_PK_08
        If InStr(1, Trim(Rs5.Fields("PK07").Value), "\") <> 0 Then
            NewStr = Trim(Mid(Rs5.Fields("PK07").Value, 2, 15))
            Rs5.Fields("PK07").Value = NewStr
            Rs5.Update()
        End If
        ' Match at slot 8 against PK07 moves slots 9 and 10 up by one.
        If Rs5.Fields("PK08").Value = Rs5.Fields("PK07").Value Then
            Rs5.Fields("PK08").Value = ""
            Rs5.Fields("PK08").Value = Rs5.Fields("PK09").Value
            Rs5.Fields("BQ08").Value = Rs5.Fields("BQ09").Value
            Rs5.Fields("PK09").Value = Rs5.Fields("PK10").Value
            Rs5.Fields("BQ09").Value = Rs5.Fields("BQ10").Value
            Rs5.Fields("PK10").Value = ""
            Rs5.Fields("BQ10").Value = 0
            Rs5.Update()
            GoTo Lbl_Next_PK_08
        End If
        If Rs5.Fields("PK09").Value = Rs5.Fields("PK07").Value Then
            Rs5.Fields("PK09").Value = ""
            Rs5.Fields("PK09").Value = Rs5.Fields("PK10").Value
            Rs5.Fields("BQ09").Value = Rs5.Fields("BQ10").Value
            Rs5.Fields("PK10").Value = ""
            Rs5.Fields("BQ10").Value = 0
            Rs5.Update()
            GoTo Lbl_Next_PK_08
        End If
        ' Slot 10 repeats PK07 and is emptied.
        If Rs5.Fields("PK10").Value = Rs5.Fields("PK07").Value Then
            Rs5.Fields("PK10").Value = ""
            Rs5.Fields("BQ10").Value = 0
            Rs5.Update()
            GoTo Lbl_Next_PK_08
        End If
        GoTo Lbl_Next_PK_08
Lbl_Next_PK_08:
        ' Slot 8's section compares only slots 9 and 10.
        If Trim(Rs5.Fields("PK08").Value) = "" Then GoTo Lbl_Next_PK_09
        If InStr(1, Trim(Rs5.Fields("PK08").Value), "\") <> 0 Then
            NewStr = Trim(Mid(Rs5.Fields("PK08").Value, 2, 15))
            Rs5.Fields("PK08").Value = NewStr
            Rs5.Update()
        End If
        ' Match at slot 9 against PK08: slot 10's pair moves into slot 9, and slot 10 is reset.
        If Rs5.Fields("PK09").Value = Rs5.Fields("PK08").Value Then
            Rs5.Fields("PK09").Value = ""
            Rs5.Fields("PK09").Value = Rs5.Fields("PK10").Value
            Rs5.Fields("BQ09").Value = Rs5.Fields("BQ10").Value
            Rs5.Fields("PK10").Value = ""
            Rs5.Fields("BQ10").Value = 0
            Rs5.Update()
            GoTo Lbl_Next_PK_09
        End If
        ' Slot 10 repeats PK08 and is cleared.
        If Rs5.Fields("PK10").Value = Rs5.Fields("PK08").Value Then
            Rs5.Fields("PK10").Value = ""
            Rs5.Fields("BQ10").Value = 0
            Rs5.Update()
            GoTo Lbl_Next_PK_09
        End If
        GoTo Lbl_Next_PK_09
Lbl_Next_PK_09:
        ' Slot 9 is the last slot handled as the current slot, and a blank slot 9 ends the method.
        ' Slot 10 is never stripped as a current slot; it only receives values through shifts or
        ' is cleared.
        If Trim(Rs5.Fields("PK09").Value) = "" Then GoTo Lbl_Exit
        ' Strip slot 9 before its single comparison, so that comparison uses the stripped PK09 and
        ' the raw PK10.
        If InStr(1, Trim(Rs5.Fields("PK09").Value), "\") <> 0 Then
            NewStr = Trim(Mid(Rs5.Fields("PK09").Value, 2, 15))
            Rs5.Fields("PK09").Value = NewStr
            Rs5.Update()
        End If
        ' Only slot 10 follows slot 9, so a match simply empties slot 10's PK and sets its BQ to
        ' 0.
        If Rs5.Fields("PK10").Value = Rs5.Fields("PK09").Value Then
            Rs5.Fields("PK10").Value = ""
            Rs5.Fields("BQ10").Value = 0
            Rs5.Update()
            GoTo Lbl_Exit
        End If
        GoTo Lbl_Exit
' Every section ends here. Nothing is returned, and all changes are already on the record through
' the Update calls made along the way.
Lbl_Exit:

    End Sub
End Class
