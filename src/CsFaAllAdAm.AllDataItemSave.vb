' Saves the edit form's text boxes into the ADO recordset RsAuto, which the method navigates with
' two indexes: NBR for the factory number and OURNBR for the company number. ExpTableStru carries
' the keys between steps: MNBR and MON are filled here from Text40 and Text41, while ONBR is read
' but never assigned, so the caller must leave it holding the factory number the record had when
' the form was filled. Each path seeks the edited record by NBR, writes and updates it, then seeks
' again by OURNBR and repeats the shared fields over the run of records with that company number.
' Errors go to one handler, and both paths then set IndexField, NowIndex and PageBeginItem before
' AllDataItemShow redraws.
Imports ADODB
Partial Public Class CsFaAllAdAm
    Inherits Form

    ''' <summary>
    ''' Writes the edit form back to RsAuto in one of two ways. If the factory number changed, it is
    ''' checked for duplicates and the record is found by ONBR; otherwise the record is found by
    ''' MNBR. Both ways then copy the shared details to every record with the same company number,
    ''' reposition the view and call AllDataItemShow.
    ''' </summary>
    Public Sub AllDataItemSave()
        ' MNBR and MON hold trimmed values, and the refresh at the end seeks with them. The field
        ' writes below use the raw text box contents instead.
        ExpTableStru.MNBR = Trim(Text40.Text)
        ' MON is read only in the OURNBR branch of the final refresh. The group walk seeks with
        ' Text41.Text as typed, so a value such as ' K7' is sought with its space in the walk but
        ' as 'K7' in the refresh.
        ExpTableStru.MON = Trim(Text41.Text)
        ' Both sides are trimmed, so a change in leading or trailing spaces alone does not count
        ' as a new factory number. An error on either path is routed to L0.
        On Error GoTo L0
        ' ONBR is compared here but not set anywhere in this method. Example: ONBR 'AB-1' with
        ' Text40 ' AB-2 ' gives MNBR 'AB-2', which differs, so the rename path runs. Text40 ' AB-1
        ' ' gives MNBR 'AB-1', which matches, so execution skips this block and takes the
        ' unchanged path below.
        If Trim(ExpTableStru.MNBR) <> Trim(ExpTableStru.ONBR) Then
            ' The handler set just above is still active, and this line names the same target
            ' again, so an error anywhere inside the rename block also lands at L0.
            On Error GoTo L0
            ' Requery reloads the table before each Seek, so the lookup sees records saved since
            ' the last read. Seek searches the current index, so Index is set right before every
            ' Seek.
            RsAuto.Requery()
            ' Index is set by name, and both names used in this method, NBR and OURNBR, must exist
            ' on the table for the seeks to run; an unknown name raises an error that goes to L0.
            RsAuto.Index = "NBR"
            ' The key passed is the trimmed new number, while NBR itself is later written from the
            ' raw Text40 text, so the duplicate test and the stored value can differ by
            ' surrounding spaces.
            RsAuto.Seek(ExpTableStru.MNBR)
            ' A hit means another record already owns the new factory number, so nothing is
            ' written. After AllDataItemAmd returns, the refresh still seeks MNBR. With the NBR
            ' index, that positions the view on the conflicting record.
            If RsAuto.EOF = False Then
                ' MsgBox is modal, so AllDataItemAmd starts only after the user closes the
                ' message. The message ends with the rejected number, so the user sees exactly
                ' which value collided.
                MsgBox("你改的原廠編號已經有了, 原廠編號不能重覆, 所以不能改成此編號 !! " & ExpTableStru.MNBR)
                ' No field of any record is written on this branch. After AllDataItemAmd returns,
                ' execution leaves the If blocks and reaches GoTo L1, which also skips the error
                ' report at L0.
                AllDataItemAmd()
            Else
                ' The second Requery re-reads the table after the first seek left the cursor at
                ' EOF, so the lookup by the old number starts from a fresh read rather than from
                ' that position.
                RsAuto.Requery()
                RsAuto.Index = "NBR"
                ' ONBR is passed as stored, without the Trim applied to MNBR, so the old number
                ' must match the NBR key exactly for the rename to find its record.
                RsAuto.Seek(ExpTableStru.ONBR)
                ' If no record is found under the old number, nothing is saved and no message is
                ' shown. Control goes straight to the refresh.
                If RsAuto.EOF = False Then
                    ' The record is found by its old number and renamed in place, so no second
                    ' record is created.
                    RsAuto.Fields("NBR").Value = Text40.Text
                    ' OURNBR is stored as typed, spaces included, while the group loop below
                    ' compares trimmed values; a record stored as 'K7 ' and the typed 'K7'
                    ' therefore count as the same group there.
                    RsAuto.Fields("OURNBR").Value = Text41.Text
                    ' BRAND through DES10 are copied without trimming or any check, so an empty
                    ' box replaces the stored value instead of leaving the old one in place.
                    RsAuto.Fields("BRAND").Value = Text42.Text
                    RsAuto.Fields("MODELA").Value = Text43.Text
                    RsAuto.Fields("MODELB").Value = Text44.Text
                    ' YEA and UNIT take the text with no IsNumeric test, unlike the cost,
                    ' quantity, pack and weight fields further down, so whatever is typed is
                    ' passed to the field unchanged.
                    RsAuto.Fields("YEA").Value = Text45.Text
                    RsAuto.Fields("UNIT").Value = Text46.Text
                    ' The ten descriptions map to Text47, Text48 and Text49, then to Text410
                    ' through Text416, so DES4 comes from Text410 and DES10 from Text416; the box
                    ' numbering grows a digit at DES4.
                    RsAuto.Fields("DES1").Value = Text47.Text
                    RsAuto.Fields("DES2").Value = Text48.Text
                    RsAuto.Fields("DES3").Value = Text49.Text
                    RsAuto.Fields("DES4").Value = Text410.Text
                    RsAuto.Fields("DES5").Value = Text411.Text
                    RsAuto.Fields("DES6").Value = Text412.Text
                    RsAuto.Fields("DES7").Value = Text413.Text
                    RsAuto.Fields("DES8").Value = Text414.Text
                    RsAuto.Fields("DES9").Value = Text415.Text
                    ' Text416 is the box just before Text417, where supplier slot one starts, so
                    ' the seven-box slot stride used below counts from here.
                    RsAuto.Fields("DES10").Value = Text416.Text
                    ' Supplier slots run in fixed sets: FCTY1 with FANBR, COST1 and the A-prefixed
                    ' quantity, pack and weight fields, through FCTY5 with FENBR, COST5 and the
                    ' E-prefixed fields. A field added to one slot needs its counterpart in the
                    ' other four.
                    RsAuto.Fields("FCTY1").Value = Text417.Text
                    ' FANBR, like FCTY1, is free text taken as typed; only the five numeric fields
                    ' of each slot, starting with its COST field, go through IsNumeric.
                    RsAuto.Fields("FANBR").Value = Text418.Text
                    ' Each numeric field takes the text box value when IsNumeric accepts it, and 0
                    ' otherwise; a blank box also stores 0. For example, "12.5" is assigned as
                    ' given, while "12kg" becomes 0.
                    If IsNumeric(Text419.Text) Then
                        ' The text itself is assigned, not a converted number, so the string that
                        ' passed IsNumeric reaches the field and its conversion to the field's
                        ' type is left to the recordset.
                        RsAuto.Fields("COST1").Value = Text419.Text
                    Else
                        ' A rejected entry overwrites the stored cost with 0 rather than keeping
                        ' the old value; for example 'abc' in Text419 saves COST1 as 0 and shows
                        ' no message to the user.
                        RsAuto.Fields("COST1").Value = 0
                    End If
                    If IsNumeric(Text420.Text) Then
                        ' After COST1, slot one's numeric fields come from Text420 to Text423 in
                        ' the order AQNTY, APACK, ANW, AGW, and each uses the same IsNumeric-or-0
                        ' rule.
                        RsAuto.Fields("AQNTY").Value = Text420.Text
                    Else
                        RsAuto.Fields("AQNTY").Value = 0
                    End If
                    If IsNumeric(Text421.Text) Then
                        ' An entry such as '2.0' passes IsNumeric and is assigned as the string
                        ' '2.0'; whether a fraction survives depends on the type of the APACK
                        ' field, which this code does not check.
                        RsAuto.Fields("APACK").Value = Text421.Text
                    Else
                        RsAuto.Fields("APACK").Value = 0
                    End If
                    If IsNumeric(Text422.Text) Then
                        RsAuto.Fields("ANW").Value = Text422.Text
                    Else
                        RsAuto.Fields("ANW").Value = 0
                    End If
                    If IsNumeric(Text423.Text) Then
                        RsAuto.Fields("AGW").Value = Text423.Text
                    Else
                        RsAuto.Fields("AGW").Value = 0
                    End If
                    ' Each slot spans seven text boxes, so slot n starts at Text(417 + 7 × (n −
                    ' 1)); slot two starts at 417 + 7 = 424 with FCTY2, and FBNBR takes the next
                    ' box, Text425.
                    RsAuto.Fields("FCTY2").Value = Text424.Text
                    RsAuto.Fields("FBNBR").Value = Text425.Text
                    If IsNumeric(Text426.Text) Then
                        RsAuto.Fields("COST2").Value = Text426.Text
                    Else
                        RsAuto.Fields("COST2").Value = 0
                    End If
                    If IsNumeric(Text427.Text) Then
                        RsAuto.Fields("BQNTY").Value = Text427.Text
                    Else
                        RsAuto.Fields("BQNTY").Value = 0
                    End If
                    If IsNumeric(Text428.Text) Then
                        RsAuto.Fields("BPACK").Value = Text428.Text
                    Else
                        RsAuto.Fields("BPACK").Value = 0
                    End If
                    If IsNumeric(Text429.Text) Then
                        RsAuto.Fields("BNW").Value = Text429.Text
                    Else
                        RsAuto.Fields("BNW").Value = 0
                    End If
                    If IsNumeric(Text430.Text) Then
                        RsAuto.Fields("BGW").Value = Text430.Text
                    Else
                        RsAuto.Fields("BGW").Value = 0
                    End If
                    ' Slot three begins at 417 + 14 = 431, following the seven-box stride, with
                    ' COST3 in Text433 and the C-prefixed fields in Text434 to Text437.
                    RsAuto.Fields("FCTY3").Value = Text431.Text
                    RsAuto.Fields("FCNBR").Value = Text432.Text
                    If IsNumeric(Text433.Text) Then
                        RsAuto.Fields("COST3").Value = Text433.Text
                    Else
                        RsAuto.Fields("COST3").Value = 0
                    End If
                    If IsNumeric(Text434.Text) Then
                        RsAuto.Fields("CQNTY").Value = Text434.Text
                    Else
                        RsAuto.Fields("CQNTY").Value = 0
                    End If
                    If IsNumeric(Text435.Text) Then
                        RsAuto.Fields("CPACK").Value = Text435.Text
                    Else
                        RsAuto.Fields("CPACK").Value = 0
                    End If
                    If IsNumeric(Text436.Text) Then
                        RsAuto.Fields("CNW").Value = Text436.Text
                    Else
                        RsAuto.Fields("CNW").Value = 0
                    End If
                    If IsNumeric(Text437.Text) Then
                        RsAuto.Fields("CGW").Value = Text437.Text
                    Else
                        RsAuto.Fields("CGW").Value = 0
                    End If
                    ' Slot four begins at 417 + 21 = 438; COST4 is Text440 and its D-prefixed
                    ' numeric fields use Text441 to Text444.
                    RsAuto.Fields("FCTY4").Value = Text438.Text
                    RsAuto.Fields("FDNBR").Value = Text439.Text
                    If IsNumeric(Text440.Text) Then
                        RsAuto.Fields("COST4").Value = Text440.Text
                    Else
                        RsAuto.Fields("COST4").Value = 0
                    End If
                    If IsNumeric(Text441.Text) Then
                        RsAuto.Fields("DQNTY").Value = Text441.Text
                    Else
                        RsAuto.Fields("DQNTY").Value = 0
                    End If
                    If IsNumeric(Text442.Text) Then
                        RsAuto.Fields("DPACK").Value = Text442.Text
                    Else
                        RsAuto.Fields("DPACK").Value = 0
                    End If
                    If IsNumeric(Text443.Text) Then
                        RsAuto.Fields("DNW").Value = Text443.Text
                    Else
                        RsAuto.Fields("DNW").Value = 0
                    End If
                    If IsNumeric(Text444.Text) Then
                        RsAuto.Fields("DGW").Value = Text444.Text
                    Else
                        RsAuto.Fields("DGW").Value = 0
                    End If
                    ' Slot five begins at 417 + 28 = 445 and ends at Text451, the last of the 35
                    ' slot boxes (5 × 7), so MEA in Text452 comes right after it.
                    RsAuto.Fields("FCTY5").Value = Text445.Text
                    RsAuto.Fields("FENBR").Value = Text446.Text
                    If IsNumeric(Text447.Text) Then
                        RsAuto.Fields("COST5").Value = Text447.Text
                    Else
                        RsAuto.Fields("COST5").Value = 0
                    End If
                    If IsNumeric(Text448.Text) Then
                        RsAuto.Fields("EQNTY").Value = Text448.Text
                    Else
                        RsAuto.Fields("EQNTY").Value = 0
                    End If
                    If IsNumeric(Text449.Text) Then
                        RsAuto.Fields("EPACK").Value = Text449.Text
                    Else
                        RsAuto.Fields("EPACK").Value = 0
                    End If
                    If IsNumeric(Text450.Text) Then
                        RsAuto.Fields("ENW").Value = Text450.Text
                    Else
                        RsAuto.Fields("ENW").Value = 0
                    End If
                    If IsNumeric(Text451.Text) Then
                        RsAuto.Fields("EGW").Value = Text451.Text
                    Else
                        RsAuto.Fields("EGW").Value = 0
                    End If
                    ' MEA is a single field outside the five supplier slots.
                    If IsNumeric(Text452.Text) Then
                        RsAuto.Fields("MEA").Value = Text452.Text
                    Else
                        RsAuto.Fields("MEA").Value = 0
                    End If
                    ' HPLINKADD is the only text field stored trimmed.
                    RsAuto.Fields("HPLINKADD").Value = Trim(Text460.Text)
                    ' Update must run before the Requery below. The group walk seeks by the new
                    ' company number, and the edited record is only found under it once the change
                    ' is saved. Records that still hold the old company number are not touched.
                    RsAuto.Update()
                    RsAuto.Requery()
                    RsAuto.Index = "OURNBR"
                    ' The seek key is Text41.Text untrimmed, while the loop test trims both sides;
                    ' Seek decides where the walk starts, and the trimmed comparison decides where
                    ' it stops.
                    RsAuto.Seek(Text41.Text)
                    ' When no record matches the typed company number, the group walk is skipped
                    ' and only the single record updated above carries the new details.
                    If RsAuto.EOF = False Then
                        ' Seek lands on the first record whose OURNBR equals the new company
                        ' number, and the index keeps equal keys together, so the loop walks only
                        ' that run. The first record with a different OURNBR ends it by jumping
                        ' past the last record, which sets EOF. The record just saved has the same
                        ' OURNBR, so it is written a second time here.
                        Do While RsAuto.EOF = False
                            ' Trimming the stored value also ignores padding in the key, so a
                            ' record holding 'K7   ' counts as a member when Text41 holds 'K7'.
                            If Trim(RsAuto.Fields("OURNBR").Value) = Trim(Text41.Text) Then
                                ' NBR is not in this list, so every record in the group keeps its
                                ' own factory number while sharing brand, models, year, unit,
                                ' descriptions, supplier data, MEA and HPLINKADD.
                                RsAuto.Fields("OURNBR").Value = Text41.Text
                                RsAuto.Fields("BRAND").Value = Text42.Text
                                RsAuto.Fields("MODELA").Value = Text43.Text
                                RsAuto.Fields("MODELB").Value = Text44.Text
                                RsAuto.Fields("YEA").Value = Text45.Text
                                RsAuto.Fields("UNIT").Value = Text46.Text
                                RsAuto.Fields("DES1").Value = Text47.Text
                                RsAuto.Fields("DES2").Value = Text48.Text
                                RsAuto.Fields("DES3").Value = Text49.Text
                                RsAuto.Fields("DES4").Value = Text410.Text
                                RsAuto.Fields("DES5").Value = Text411.Text
                                RsAuto.Fields("DES6").Value = Text412.Text
                                RsAuto.Fields("DES7").Value = Text413.Text
                                RsAuto.Fields("DES8").Value = Text414.Text
                                RsAuto.Fields("DES9").Value = Text415.Text
                                RsAuto.Fields("DES10").Value = Text416.Text
                                ' The supplier slots are copied with the same IsNumeric rule as
                                ' the single-record write, so each member of the group ends with
                                ' the same slot values, with 0 wherever a box is not numeric.
                                RsAuto.Fields("FCTY1").Value = Text417.Text
                                RsAuto.Fields("FANBR").Value = Text418.Text
                                If IsNumeric(Text419.Text) Then
                                    RsAuto.Fields("COST1").Value = Text419.Text
                                Else
                                    RsAuto.Fields("COST1").Value = 0
                                End If
                                If IsNumeric(Text420.Text) Then
                                    RsAuto.Fields("AQNTY").Value = Text420.Text
                                Else
                                    RsAuto.Fields("AQNTY").Value = 0
                                End If
                                If IsNumeric(Text421.Text) Then
                                    RsAuto.Fields("APACK").Value = Text421.Text
                                Else
                                    RsAuto.Fields("APACK").Value = 0
                                End If
                                If IsNumeric(Text422.Text) Then
                                    RsAuto.Fields("ANW").Value = Text422.Text
                                Else
                                    RsAuto.Fields("ANW").Value = 0
                                End If
                                If IsNumeric(Text423.Text) Then
                                    RsAuto.Fields("AGW").Value = Text423.Text
                                Else
                                    RsAuto.Fields("AGW").Value = 0
                                End If
                                RsAuto.Fields("FCTY2").Value = Text424.Text
                                RsAuto.Fields("FBNBR").Value = Text425.Text
                                If IsNumeric(Text426.Text) Then
                                    RsAuto.Fields("COST2").Value = Text426.Text
                                Else
                                    RsAuto.Fields("COST2").Value = 0
                                End If
                                If IsNumeric(Text427.Text) Then
                                    RsAuto.Fields("BQNTY").Value = Text427.Text
                                Else
                                    RsAuto.Fields("BQNTY").Value = 0
                                End If
                                If IsNumeric(Text428.Text) Then
                                    RsAuto.Fields("BPACK").Value = Text428.Text
                                Else
                                    RsAuto.Fields("BPACK").Value = 0
                                End If
                                If IsNumeric(Text429.Text) Then
                                    RsAuto.Fields("BNW").Value = Text429.Text
                                Else
                                    RsAuto.Fields("BNW").Value = 0
                                End If
                                If IsNumeric(Text430.Text) Then
                                    RsAuto.Fields("BGW").Value = Text430.Text
                                Else
                                    RsAuto.Fields("BGW").Value = 0
                                End If
                                RsAuto.Fields("FCTY3").Value = Text431.Text
                                RsAuto.Fields("FCNBR").Value = Text432.Text
                                If IsNumeric(Text433.Text) Then
                                    RsAuto.Fields("COST3").Value = Text433.Text
                                Else
                                    RsAuto.Fields("COST3").Value = 0
                                End If
                                If IsNumeric(Text434.Text) Then
                                    RsAuto.Fields("CQNTY").Value = Text434.Text
                                Else
                                    RsAuto.Fields("CQNTY").Value = 0
                                End If
                                If IsNumeric(Text435.Text) Then
                                    RsAuto.Fields("CPACK").Value = Text435.Text
                                Else
                                    RsAuto.Fields("CPACK").Value = 0
                                End If
                                If IsNumeric(Text436.Text) Then
                                    RsAuto.Fields("CNW").Value = Text436.Text
                                Else
                                    RsAuto.Fields("CNW").Value = 0
                                End If
                                If IsNumeric(Text437.Text) Then
                                    RsAuto.Fields("CGW").Value = Text437.Text
                                Else
                                    RsAuto.Fields("CGW").Value = 0
                                End If
                                RsAuto.Fields("FCTY4").Value = Text438.Text
                                RsAuto.Fields("FDNBR").Value = Text439.Text
                                If IsNumeric(Text440.Text) Then
                                    RsAuto.Fields("COST4").Value = Text440.Text
                                Else
                                    RsAuto.Fields("COST4").Value = 0
                                End If
                                If IsNumeric(Text441.Text) Then
                                    RsAuto.Fields("DQNTY").Value = Text441.Text
                                Else
                                    RsAuto.Fields("DQNTY").Value = 0
                                End If
                                If IsNumeric(Text442.Text) Then
                                    RsAuto.Fields("DPACK").Value = Text442.Text
                                Else
                                    RsAuto.Fields("DPACK").Value = 0
                                End If
                                If IsNumeric(Text443.Text) Then
                                    RsAuto.Fields("DNW").Value = Text443.Text
                                Else
                                    RsAuto.Fields("DNW").Value = 0
                                End If
                                If IsNumeric(Text444.Text) Then
                                    RsAuto.Fields("DGW").Value = Text444.Text
                                Else
                                    RsAuto.Fields("DGW").Value = 0
                                End If
                                RsAuto.Fields("FCTY5").Value = Text445.Text
                                RsAuto.Fields("FENBR").Value = Text446.Text
                                If IsNumeric(Text447.Text) Then
                                    RsAuto.Fields("COST5").Value = Text447.Text
                                Else
                                    RsAuto.Fields("COST5").Value = 0
                                End If
                                If IsNumeric(Text448.Text) Then
                                    RsAuto.Fields("EQNTY").Value = Text448.Text
                                Else
                                    RsAuto.Fields("EQNTY").Value = 0
                                End If
                                If IsNumeric(Text449.Text) Then
                                    RsAuto.Fields("EPACK").Value = Text449.Text
                                Else
                                    RsAuto.Fields("EPACK").Value = 0
                                End If
                                If IsNumeric(Text450.Text) Then
                                    RsAuto.Fields("ENW").Value = Text450.Text
                                Else
                                    RsAuto.Fields("ENW").Value = 0
                                End If
                                If IsNumeric(Text451.Text) Then
                                    RsAuto.Fields("EGW").Value = Text451.Text
                                Else
                                    RsAuto.Fields("EGW").Value = 0
                                End If
                                ' MEA is part of the shared set, so a single MEA value is written
                                ' onto each member of the group.
                                If IsNumeric(Text452.Text) Then
                                    RsAuto.Fields("MEA").Value = Text452.Text
                                Else
                                    RsAuto.Fields("MEA").Value = 0
                                End If
                                RsAuto.Fields("HPLINKADD").Value = Trim(Text460.Text)
                                ' Each member is committed on its own before the cursor moves on,
                                ' so an error partway through the run leaves the members already
                                ' walked saved and the later ones unchanged.
                                RsAuto.Update()
                                ' MoveNext follows the OURNBR order, so the next record examined
                                ' holds the next key in that index; if the group runs to the end
                                ' of the table, passing the last record sets EOF and the loop ends
                                ' without reaching the MoveLast branch.
                                RsAuto.MoveNext()
                            Else
                                RsAuto.MoveLast()
                                RsAuto.MoveNext()
                            End If
                        Loop
                    End If
                End If
            End If
            ' Every outcome of the changed-number path, including the duplicate case, jumps past
            ' the L0 error reporting straight to the refresh.
            GoTo L1
        End If

        ' Here the factory number is unchanged, so the record is found by MNBR itself and no
        ' duplicate check is needed. The same field list is written as on the changed-number path,
        ' then shared with the company-number group. A change to the field set must be made in all
        ' four write blocks.
        RsAuto.Requery()
        ' With the factory number unchanged after trimming, MNBR equals ONBR, so one seek by MNBR
        ' finds the record and no second lookup by the old number is needed.
        RsAuto.Index = "NBR"
        RsAuto.Seek(ExpTableStru.MNBR)
        ' If no record has this number, nothing is written; execution falls into L0 with
        ' Err.Number at 0 and continues to L1 without any message.
        If RsAuto.EOF = False Then
            ' Only spacing can change NBR on this path: with MNBR 'AB-1' and Text40 ' AB-1', the
            ' raw text with its leading space is what gets stored.
            RsAuto.Fields("NBR").Value = Text40.Text
            ' A changed company number is still accepted on this path; OURNBR takes the new value,
            ' and the group walk below then uses that new number, not the old one.
            RsAuto.Fields("OURNBR").Value = Text41.Text
            RsAuto.Fields("BRAND").Value = Text42.Text
            RsAuto.Fields("MODELA").Value = Text43.Text
            RsAuto.Fields("MODELB").Value = Text44.Text
            RsAuto.Fields("YEA").Value = Text45.Text
            RsAuto.Fields("UNIT").Value = Text46.Text
            RsAuto.Fields("DES1").Value = Text47.Text
            RsAuto.Fields("DES2").Value = Text48.Text
            RsAuto.Fields("DES3").Value = Text49.Text
            RsAuto.Fields("DES4").Value = Text410.Text
            RsAuto.Fields("DES5").Value = Text411.Text
            RsAuto.Fields("DES6").Value = Text412.Text
            RsAuto.Fields("DES7").Value = Text413.Text
            RsAuto.Fields("DES8").Value = Text414.Text
            RsAuto.Fields("DES9").Value = Text415.Text
            RsAuto.Fields("DES10").Value = Text416.Text
            RsAuto.Fields("FCTY1").Value = Text417.Text
            RsAuto.Fields("FANBR").Value = Text418.Text
            If IsNumeric(Text419.Text) Then
                RsAuto.Fields("COST1").Value = Text419.Text
            Else
                RsAuto.Fields("COST1").Value = 0
            End If
            If IsNumeric(Text420.Text) Then
                RsAuto.Fields("AQNTY").Value = Text420.Text
            Else
                RsAuto.Fields("AQNTY").Value = 0
            End If
            If IsNumeric(Text421.Text) Then
                RsAuto.Fields("APACK").Value = Text421.Text
            Else
                RsAuto.Fields("APACK").Value = 0
            End If
            If IsNumeric(Text422.Text) Then
                RsAuto.Fields("ANW").Value = Text422.Text
            Else
                RsAuto.Fields("ANW").Value = 0
            End If
            If IsNumeric(Text423.Text) Then
                RsAuto.Fields("AGW").Value = Text423.Text
            Else
                RsAuto.Fields("AGW").Value = 0
            End If
            RsAuto.Fields("FCTY2").Value = Text424.Text
            RsAuto.Fields("FBNBR").Value = Text425.Text
            If IsNumeric(Text426.Text) Then
                RsAuto.Fields("COST2").Value = Text426.Text
            Else
                RsAuto.Fields("COST2").Value = 0
            End If
            If IsNumeric(Text427.Text) Then
                RsAuto.Fields("BQNTY").Value = Text427.Text
            Else
                RsAuto.Fields("BQNTY").Value = 0
            End If
            If IsNumeric(Text428.Text) Then
                RsAuto.Fields("BPACK").Value = Text428.Text
            Else
                RsAuto.Fields("BPACK").Value = 0
            End If
            If IsNumeric(Text429.Text) Then
                RsAuto.Fields("BNW").Value = Text429.Text
            Else
                RsAuto.Fields("BNW").Value = 0
            End If
            If IsNumeric(Text430.Text) Then
                RsAuto.Fields("BGW").Value = Text430.Text
            Else
                RsAuto.Fields("BGW").Value = 0
            End If
            RsAuto.Fields("FCTY3").Value = Text431.Text
            RsAuto.Fields("FCNBR").Value = Text432.Text
            If IsNumeric(Text433.Text) Then
                RsAuto.Fields("COST3").Value = Text433.Text
            Else
                RsAuto.Fields("COST3").Value = 0
            End If
            If IsNumeric(Text434.Text) Then
                RsAuto.Fields("CQNTY").Value = Text434.Text
            Else
                RsAuto.Fields("CQNTY").Value = 0
            End If
            If IsNumeric(Text435.Text) Then
                RsAuto.Fields("CPACK").Value = Text435.Text
            Else
                RsAuto.Fields("CPACK").Value = 0
            End If
            If IsNumeric(Text436.Text) Then
                RsAuto.Fields("CNW").Value = Text436.Text
            Else
                RsAuto.Fields("CNW").Value = 0
            End If
            If IsNumeric(Text437.Text) Then
                RsAuto.Fields("CGW").Value = Text437.Text
            Else
                RsAuto.Fields("CGW").Value = 0
            End If
            RsAuto.Fields("FCTY4").Value = Text438.Text
            RsAuto.Fields("FDNBR").Value = Text439.Text
            If IsNumeric(Text440.Text) Then
                RsAuto.Fields("COST4").Value = Text440.Text
            Else
                RsAuto.Fields("COST4").Value = 0
            End If
            If IsNumeric(Text441.Text) Then
                RsAuto.Fields("DQNTY").Value = Text441.Text
            Else
                RsAuto.Fields("DQNTY").Value = 0
            End If
            If IsNumeric(Text442.Text) Then
                RsAuto.Fields("DPACK").Value = Text442.Text
            Else
                RsAuto.Fields("DPACK").Value = 0
            End If
            If IsNumeric(Text443.Text) Then
                RsAuto.Fields("DNW").Value = Text443.Text
            Else
                RsAuto.Fields("DNW").Value = 0
            End If
            If IsNumeric(Text444.Text) Then
                RsAuto.Fields("DGW").Value = Text444.Text
            Else
                RsAuto.Fields("DGW").Value = 0
            End If
            RsAuto.Fields("FCTY5").Value = Text445.Text
            RsAuto.Fields("FENBR").Value = Text446.Text
            If IsNumeric(Text447.Text) Then
                RsAuto.Fields("COST5").Value = Text447.Text
            Else
                RsAuto.Fields("COST5").Value = 0
            End If
            If IsNumeric(Text448.Text) Then
                RsAuto.Fields("EQNTY").Value = Text448.Text
            Else
                RsAuto.Fields("EQNTY").Value = 0
            End If
            If IsNumeric(Text449.Text) Then
                RsAuto.Fields("EPACK").Value = Text449.Text
            Else
                RsAuto.Fields("EPACK").Value = 0
            End If
            If IsNumeric(Text450.Text) Then
                RsAuto.Fields("ENW").Value = Text450.Text
            Else
                RsAuto.Fields("ENW").Value = 0
            End If
            If IsNumeric(Text451.Text) Then
                RsAuto.Fields("EGW").Value = Text451.Text
            Else
                RsAuto.Fields("EGW").Value = 0
            End If
            If IsNumeric(Text452.Text) Then
                RsAuto.Fields("MEA").Value = Text452.Text
            Else
                RsAuto.Fields("MEA").Value = 0
            End If
            ' The trim applies on this path too, so ' x ' and 'x' typed in Text460 both save
            ' HPLINKADD as 'x'.
            RsAuto.Fields("HPLINKADD").Value = Trim(Text460.Text)
            RsAuto.Update()

            RsAuto.Requery()
            RsAuto.Index = "OURNBR"
            RsAuto.Seek(Text41.Text)
            ' No match leaves only the record saved above changed, and execution then falls
            ' through into L0 with no error set.
            If RsAuto.EOF = False Then
                ' Same group walk as above, but the first non-matching record leaves with Exit Do
                ' instead of moving past the end.
                Do While RsAuto.EOF = False
                    ' Records whose trimmed OURNBR equals the typed company number form the group;
                    ' the record just saved is among them and is written a second time.
                    If Trim(RsAuto.Fields("OURNBR").Value) = Trim(Text41.Text) Then
                        ' Writing OURNBR back from the untrimmed Text41 sets each member's stored
                        ' key to exactly what was typed, so padding differences within the group
                        ' are gone after the save.
                        RsAuto.Fields("OURNBR").Value = Text41.Text
                        RsAuto.Fields("BRAND").Value = Text42.Text
                        RsAuto.Fields("MODELA").Value = Text43.Text
                        RsAuto.Fields("MODELB").Value = Text44.Text
                        RsAuto.Fields("YEA").Value = Text45.Text
                        RsAuto.Fields("UNIT").Value = Text46.Text
                        RsAuto.Fields("DES1").Value = Text47.Text
                        RsAuto.Fields("DES2").Value = Text48.Text
                        RsAuto.Fields("DES3").Value = Text49.Text
                        RsAuto.Fields("DES4").Value = Text410.Text
                        RsAuto.Fields("DES5").Value = Text411.Text
                        RsAuto.Fields("DES6").Value = Text412.Text
                        RsAuto.Fields("DES7").Value = Text413.Text
                        RsAuto.Fields("DES8").Value = Text414.Text
                        RsAuto.Fields("DES9").Value = Text415.Text
                        RsAuto.Fields("DES10").Value = Text416.Text
                        RsAuto.Fields("FCTY1").Value = Text417.Text
                        RsAuto.Fields("FANBR").Value = Text418.Text
                        If IsNumeric(Text419.Text) Then
                            RsAuto.Fields("COST1").Value = Text419.Text
                        Else
                            RsAuto.Fields("COST1").Value = 0
                        End If
                        If IsNumeric(Text420.Text) Then
                            RsAuto.Fields("AQNTY").Value = Text420.Text
                        Else
                            RsAuto.Fields("AQNTY").Value = 0
                        End If
                        If IsNumeric(Text421.Text) Then
                            RsAuto.Fields("APACK").Value = Text421.Text
                        Else
                            RsAuto.Fields("APACK").Value = 0
                        End If
                        If IsNumeric(Text422.Text) Then
                            RsAuto.Fields("ANW").Value = Text422.Text
                        Else
                            RsAuto.Fields("ANW").Value = 0
                        End If
                        If IsNumeric(Text423.Text) Then
                            RsAuto.Fields("AGW").Value = Text423.Text
                        Else
                            RsAuto.Fields("AGW").Value = 0
                        End If
                        RsAuto.Fields("FCTY2").Value = Text424.Text
                        RsAuto.Fields("FBNBR").Value = Text425.Text
                        If IsNumeric(Text426.Text) Then
                            RsAuto.Fields("COST2").Value = Text426.Text
                        Else
                            RsAuto.Fields("COST2").Value = 0
                        End If
                        If IsNumeric(Text427.Text) Then
                            RsAuto.Fields("BQNTY").Value = Text427.Text
                        Else
                            RsAuto.Fields("BQNTY").Value = 0
                        End If
                        If IsNumeric(Text428.Text) Then
                            RsAuto.Fields("BPACK").Value = Text428.Text
                        Else
                            RsAuto.Fields("BPACK").Value = 0
                        End If
                        If IsNumeric(Text429.Text) Then
                            RsAuto.Fields("BNW").Value = Text429.Text
                        Else
                            RsAuto.Fields("BNW").Value = 0
                        End If
                        If IsNumeric(Text430.Text) Then
                            RsAuto.Fields("BGW").Value = Text430.Text
                        Else
                            RsAuto.Fields("BGW").Value = 0
                        End If
                        RsAuto.Fields("FCTY3").Value = Text431.Text
                        RsAuto.Fields("FCNBR").Value = Text432.Text
                        If IsNumeric(Text433.Text) Then
                            RsAuto.Fields("COST3").Value = Text433.Text
                        Else
                            RsAuto.Fields("COST3").Value = 0
                        End If
                        If IsNumeric(Text434.Text) Then
                            RsAuto.Fields("CQNTY").Value = Text434.Text
                        Else
                            RsAuto.Fields("CQNTY").Value = 0
                        End If
                        If IsNumeric(Text435.Text) Then
                            RsAuto.Fields("CPACK").Value = Text435.Text
                        Else
                            RsAuto.Fields("CPACK").Value = 0
                        End If
                        If IsNumeric(Text436.Text) Then
                            RsAuto.Fields("CNW").Value = Text436.Text
                        Else
                            RsAuto.Fields("CNW").Value = 0
                        End If
                        If IsNumeric(Text437.Text) Then
                            RsAuto.Fields("CGW").Value = Text437.Text
                        Else
                            RsAuto.Fields("CGW").Value = 0
                        End If
                        RsAuto.Fields("FCTY4").Value = Text438.Text
                        RsAuto.Fields("FDNBR").Value = Text439.Text
                        If IsNumeric(Text440.Text) Then
                            RsAuto.Fields("COST4").Value = Text440.Text
                        Else
                            RsAuto.Fields("COST4").Value = 0
                        End If
                        If IsNumeric(Text441.Text) Then
                            RsAuto.Fields("DQNTY").Value = Text441.Text
                        Else
                            RsAuto.Fields("DQNTY").Value = 0
                        End If
                        If IsNumeric(Text442.Text) Then
                            RsAuto.Fields("DPACK").Value = Text442.Text
                        Else
                            RsAuto.Fields("DPACK").Value = 0
                        End If
                        If IsNumeric(Text443.Text) Then
                            RsAuto.Fields("DNW").Value = Text443.Text
                        Else
                            RsAuto.Fields("DNW").Value = 0
                        End If
                        If IsNumeric(Text444.Text) Then
                            RsAuto.Fields("DGW").Value = Text444.Text
                        Else
                            RsAuto.Fields("DGW").Value = 0
                        End If
                        RsAuto.Fields("FCTY5").Value = Text445.Text
                        RsAuto.Fields("FENBR").Value = Text446.Text
                        If IsNumeric(Text447.Text) Then
                            RsAuto.Fields("COST5").Value = Text447.Text
                        Else
                            RsAuto.Fields("COST5").Value = 0
                        End If
                        If IsNumeric(Text448.Text) Then
                            RsAuto.Fields("EQNTY").Value = Text448.Text
                        Else
                            RsAuto.Fields("EQNTY").Value = 0
                        End If
                        If IsNumeric(Text449.Text) Then
                            RsAuto.Fields("EPACK").Value = Text449.Text
                        Else
                            RsAuto.Fields("EPACK").Value = 0
                        End If
                        If IsNumeric(Text450.Text) Then
                            RsAuto.Fields("ENW").Value = Text450.Text
                        Else
                            RsAuto.Fields("ENW").Value = 0
                        End If
                        If IsNumeric(Text451.Text) Then
                            RsAuto.Fields("EGW").Value = Text451.Text
                        Else
                            RsAuto.Fields("EGW").Value = 0
                        End If
                        If IsNumeric(Text452.Text) Then
                            RsAuto.Fields("MEA").Value = Text452.Text
                        Else
                            RsAuto.Fields("MEA").Value = 0
                        End If
                        RsAuto.Fields("HPLINKADD").Value = Trim(Text460.Text)
                        RsAuto.Update()
                        ' The cursor advances the same way as on the rename path; after the last
                        ' member, MoveNext either reaches a non-matching record, which leads to
                        ' Exit Do, or passes the end and sets EOF.
                        RsAuto.MoveNext()
                    Else
                        ' Exit Do leaves the cursor on the first record outside the group; the
                        ' refresh at L1 seeks again, so that position is not used.
                        Exit Do
                    End If
                Loop
            End If
        End If
' Reached by an error on either path, or by falling through from the unchanged path. With
' no error raised, Err.Number is 0 and no branch fires.
L0:
        ' For this error number the raw error is shown and ExpOdrToHistory.RecLockRsAuto is
        ' called. Any other error is shown as well. The pending edits are not retried here.
        If Err.Number = -2147217887 Then
            ' The error text is shown first, and RecLockRsAuto, a method of ExpOdrToHistory, runs
            ' only after the user closes this modal message.
            MsgBox(Err.Number & "  " & Err.Description)
            ' After it returns, the save is not resumed; execution continues into L1, so the view
            ' is still repositioned and redrawn.
            ExpOdrToHistory.RecLockRsAuto()
        ElseIf Err.Number = 3219 Then
            ' For this number the message adds a fixed note to the error text, and no recordset
            ' method is called on this branch.
            MsgBox(Err.Number & "  " & Err.Description & " UPDATE 動作未完成 !!!")
        ElseIf Err.Number <> 0 Then
            ' Any other nonzero error gets the same number-and-description message, with no
            ' follow-up call.
            MsgBox(Err.Number & "  " & Err.Description)
        End If
' The changed-number path jumps here directly and the unchanged path reaches it through L0, so a
' successful, refused or failed save each ends with the refresh below.
L1:
        ' Only "OURNBR" keeps the company-number view. Any other IndexField value, including an
        ' empty one, is reset to "NBR" with the factory-number label.
        If IndexField = "OURNBR" Then
            ' NowIndex and IndexField are set together in each branch, pairing the NowIndex text
            ' with the index name used for the seek that follows.
            NowIndex = "公司"
            IndexField = "OURNBR"
            ' Requery re-reads the table so the seek below sees the group values just committed.
            RsAuto.Requery()
            RsAuto.Index = "OURNBR"
            ' PageBeginItem changes only on a hit. If the seek finds nothing, it keeps its
            ' previous value when AllDataItemShow redraws.
            RsAuto.Seek(ExpTableStru.MON)
            If RsAuto.EOF = False Then
                ' This reads the key of whichever index is current, so it holds OURNBR here and
                ' NBR in the other branch.
                PageBeginItem = RsAuto.Fields(RsAuto.Index).Value
            End If

        Else
            NowIndex = "原廠"
            ' Any IndexField value other than OURNBR is replaced here, so after a save the form is
            ' left on one of only two indexes.
            IndexField = "NBR"
            ' The table is re-read in this branch too, so the seek reflects the rename or group
            ' writes committed above.
            RsAuto.Requery()
            RsAuto.Index = "NBR"
            ' After a successful rename MNBR holds the new number, so the view lands on the
            ' renamed record; on the unchanged path it lands on the same record it started on.
            RsAuto.Seek(ExpTableStru.MNBR)
            If RsAuto.EOF = False Then
                ' Here the index is NBR, so PageBeginItem receives the factory number of the
                ' record found.
                PageBeginItem = RsAuto.Fields(RsAuto.Index).Value
            End If
        End If
        ' AllDataItemShow runs last, after RsAuto, IndexField, NowIndex and PageBeginItem have
        ' been set for this save.
        AllDataItemShow()
    End Sub

End Class
