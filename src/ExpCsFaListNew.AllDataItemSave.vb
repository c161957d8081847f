' Saves the edit form's text boxes into the RsAuto record keyed by NBR, then copies the same field
' values to every record in the OURNBR run that starts at the edited OURNBR, then repositions and
' redraws the list. When the trimmed NBR box still equals ONBR, the record is rewritten in place
' at Step33. Otherwise the new number is first checked for a clash, and the record found under
' ONBR is then renamed and rewritten. Numeric columns fall back to 0 when their box holds
' non-numeric text. Runtime errors jump to Step1 for a message, and the normal paths all end at
' Step2, which chooses the page start and calls AllDataItemShow.
Imports PELNEREX.ProSinMdl01
Imports PELNEREX.ExpTableStru

Partial Public Class ExpCsFaListNew
    Inherits Form

    ''' <summary>
    ''' Takes no arguments. Input comes from the form's text boxes and from the shared fields ONBR
    ''' and IndexField, and results go to RsAuto and to the display state NowIndex, IndexField and
    ''' PageBeginItem.
    ''' </summary>
    Sub AllDataItemSave()

        ' MNBR and MON are trimmed copies used for the comparisons and for the NBR and Step2
        ' seeks. The OURNBR seeks and several writes below use the raw Text40.Text and
        ' Text41.Text, so stored values can keep spaces that the trimmed lookups ignore.
        MNBR = Trim(Text40.Text)
        MON = Trim(Text41.Text)

        ' From here on, any runtime error jumps to Step1, which reports it and then falls through
        ' into Step2, so the list is still repositioned and redrawn after a failure.
        On Error GoTo Step1
        ' ONBR is the NBR of the record being edited, because the rename branch seeks it and
        ' overwrites its NBR. When both trimmed values match, the key is unchanged and Step33
        ' saves in place. Example: ONBR "A100 " and Text40 " A100" both trim to "A100", so Step33
        ' is taken.
        If Trim(MNBR) = Trim(ONBR) Then
            GoTo Step33
        End If

        On Error GoTo Step1


        ' Requery reloads RsAuto so the duplicate check sees current data. Index must be set to
        ' NBR before Seek, because Seek searches the active index. EOF being False right after
        ' Seek is how this method tests "found".
        RsAuto.Requery()
        RsAuto.Index = "NBR"
        RsAuto.Seek(MNBR)

        ' A hit means another record already owns the new number. NBR values are kept unique, so
        ' the rename is refused and the message shows the rejected number. Nothing is written, and
        ' control jumps to Step2.
        If RsAuto.EOF = False Then
            MsgBox("你改的原廠編號已經有了, 原廠編號不能重覆, 所以不能改成此編號 !! " & MNBR)

            ' AllDataItemAmd runs before Step2 repositions on MNBR and redraws, so whatever it
            ' sets up is in place before AllDataItemShow runs.
            AllDataItemAmd()
            GoTo Step2
        End If

        ' The old record is located by ONBR only after the new number is known to be free. If ONBR
        ' is not found, nothing is written and control still reaches Step2 through the GoTo after
        ' this block.
        RsAuto.Requery()
        RsAuto.Index = "NBR"
        RsAuto.Seek(ONBR)

        If RsAuto.EOF = False Then
            ' Writing the trimmed MNBR into NBR is what renames the record. The remaining columns
            ' are rewritten from the text boxes in the same order used by the other three copies
            ' of this block, so a column change must be made in all four.
            RsAuto("NBR").Value = MNBR
            RsAuto("OURNBR").Value = Text41.Text
            RsAuto("BRAND").Value = Text42.Text
            RsAuto("MODELA").Value = Text43.Text
            RsAuto("MODELB").Value = Text44.Text
            RsAuto("YEA").Value = Text45.Text
            RsAuto("UNIT").Value = Text46.Text
            RsAuto("DES1").Value = Text47.Text
            RsAuto("DES2").Value = Text48.Text
            RsAuto("DES3").Value = Text49.Text
            RsAuto("DES4").Value = Text410.Text
            RsAuto("DES5").Value = Text411.Text
            RsAuto("DES6").Value = Text412.Text
            RsAuto("DES7").Value = Text413.Text
            RsAuto("DES8").Value = Text414.Text
            RsAuto("DES9").Value = Text415.Text
            RsAuto("DES10").Value = Text416.Text
            ' The supplier columns form five parallel groups: FCTY1 with FANBR, COST1 and the
            ' A-prefixed AQNTY, APACK, ANW and AGW, then FCTY2 with FBNBR, COST2 and the B
            ' columns, and so on through FCTY5 with FENBR, COST5 and the E columns. Each group
            ' reads its boxes in sequence.
            RsAuto("FCTY1").Value = Text417.Text
            RsAuto("FANBR").Value = Text418.Text

            ' Every numeric column follows this rule. The box text is assigned only when IsNumeric
            ' accepts it; otherwise 0 is stored. Example: "12.5" is assigned as entered, while ""
            ' or "abc" gives 0. A blank box therefore resets the column to zero rather than
            ' leaving the old value.
            If IsNumeric(Text419.Text) = True Then
                RsAuto("COST1").Value = Text419.Text
            Else
                RsAuto("COST1").Value = 0
            End If

            If IsNumeric(Text420.Text) = True Then
                RsAuto("AQNTY").Value = Text420.Text
            Else
                RsAuto("AQNTY").Value = 0
            End If

            If IsNumeric(Text421.Text) = True Then
                RsAuto("APACK").Value = Text421.Text
            Else
                RsAuto("APACK").Value = 0
            End If

            If IsNumeric(Text422.Text) = True Then
                RsAuto("ANW").Value = Text422.Text
            Else
                RsAuto("ANW").Value = 0
            End If

            If IsNumeric(Text423.Text) = True Then
                RsAuto("AGW").Value = Text423.Text
            Else
                RsAuto("AGW").Value = 0
            End If

            RsAuto("FCTY2").Value = Text424.Text
            RsAuto("FBNBR").Value = Text425.Text

            If IsNumeric(Text426.Text) = True Then
                RsAuto("COST2").Value = Text426.Text
            Else
                RsAuto("COST2").Value = 0
            End If

            If IsNumeric(Text427.Text) = True Then
                RsAuto("BQNTY").Value = Text427.Text
            Else
                RsAuto("BQNTY").Value = 0
            End If


            If IsNumeric(Text428.Text) = True Then
                RsAuto("BPACK").Value = Text428.Text
            Else
                RsAuto("BPACK").Value = 0
            End If

            If IsNumeric(Text429.Text) = True Then
                RsAuto("BNW").Value = Text429.Text
            Else
                RsAuto("BNW").Value = 0
            End If


            If IsNumeric(Text430.Text) = True Then
                RsAuto("BGW").Value = Text430.Text
            Else
                RsAuto("BGW").Value = 0
            End If


            RsAuto("FCTY3").Value = Text431.Text
            RsAuto("FCNBR").Value = Text432.Text

            If IsNumeric(Text433.Text) = True Then
                RsAuto("COST3").Value = Text433.Text
            Else
                RsAuto("COST3").Value = 0
            End If

            If IsNumeric(Text434.Text) = True Then
                RsAuto("CQNTY").Value = Text434.Text
            Else
                RsAuto("CQNTY").Value = 0
            End If

            If IsNumeric(Text435.Text) = True Then
                RsAuto("CPACK").Value = Text435.Text
            Else
                RsAuto("CPACK").Value = 0
            End If

            If IsNumeric(Text436.Text) = True Then
                RsAuto("CNW").Value = Text436.Text
            Else
                RsAuto("CNW").Value = 0
            End If


            If IsNumeric(Text437.Text) = True Then
                RsAuto("CGW").Value = Text437.Text
            Else
                RsAuto("CGW").Value = 0
            End If

            RsAuto("FCTY4").Value = Text438.Text
            RsAuto("FDNBR").Value = Text439.Text

            If IsNumeric(Text440.Text) = True Then
                RsAuto("COST4").Value = Text440.Text
            Else
                RsAuto("COST4").Value = 0
            End If

            If IsNumeric(Text441.Text) = True Then
                RsAuto("DQNTY").Value = Text441.Text
            Else
                RsAuto("DQNTY").Value = 0
            End If


            If IsNumeric(Text442.Text) = True Then
                RsAuto("DPACK").Value = Text442.Text
            Else
                RsAuto("DPACK").Value = 0
            End If

            If IsNumeric(Text443.Text) = True Then
                RsAuto("DNW").Value = Text443.Text
            Else
                RsAuto("DNW").Value = 0
            End If


            If IsNumeric(Text444.Text) = True Then
                RsAuto("DGW").Value = Text444.Text
            Else
                RsAuto("DGW").Value = 0
            End If

            RsAuto("FCTY5").Value = Text445.Text
            RsAuto("FENBR").Value = Text446.Text

            If IsNumeric(Text447.Text) = True Then
                RsAuto("COST5").Value = Text447.Text
            Else
                RsAuto("COST5").Value = 0
            End If

            If IsNumeric(Text448.Text) = True Then
                RsAuto("EQNTY").Value = Text448.Text
            Else
                RsAuto("EQNTY").Value = 0
            End If

            If IsNumeric(Text449.Text) = True Then
                RsAuto("EPACK").Value = Text449.Text
            Else
                RsAuto("EPACK").Value = 0
            End If

            If IsNumeric(Text450.Text) = True Then
                RsAuto("ENW").Value = Text450.Text
            Else
                RsAuto("ENW").Value = 0
            End If


            If IsNumeric(Text451.Text) = True Then
                RsAuto("EGW").Value = Text451.Text
            Else
                RsAuto("EGW").Value = 0
            End If


            ' MEA uses the same numeric fallback. HPLINKADD, on the next line, is the only text
            ' column that is trimmed before it is stored.
            If IsNumeric(Text452.Text) = True Then
                RsAuto("MEA").Value = Text452.Text
            Else
                RsAuto("MEA").Value = 0
            End If
            RsAuto("HPLINKADD").Value = Trim(Text460.Text)

            ' Update commits the renamed row. Requery then reloads so the OURNBR pass sees the new
            ' values, and switching the index to OURNBR lets Seek and MoveNext walk records in
            ' OURNBR order.
            RsAuto.Update()
            RsAuto.Requery()
            RsAuto.Index = "OURNBR"

            ' Seek lands on the first record whose OURNBR key matches the box. The loop then walks
            ' forward and copies the shared fields to each record in the run with the same trimmed
            ' OURNBR, so items sharing one OURNBR end up with identical descriptive, supplier and
            ' numeric data.
            RsAuto.Seek(Text41.Text)

            If RsAuto.EOF = False Then
                While RsAuto.EOF = False
                    ' The record saved just above shares this OURNBR, so it is met again here and
                    ' rewritten with the same values. NBR is never written inside the loop, so
                    ' each record keeps its own number.
                    If Trim(RsAuto("OURNBR").Value) = Trim(Text41.Text) Then

                        RsAuto("OURNBR").Value = Text41.Text
                        RsAuto("BRAND").Value = Text42.Text
                        RsAuto("MODELA").Value = Text43.Text
                        RsAuto("MODELB").Value = Text44.Text
                        RsAuto("YEA").Value = Text45.Text
                        RsAuto("UNIT").Value = Text46.Text
                        RsAuto("DES1").Value = Text47.Text
                        RsAuto("DES2").Value = Text48.Text
                        RsAuto("DES3").Value = Text49.Text
                        RsAuto("DES4").Value = Text410.Text
                        RsAuto("DES5").Value = Text411.Text
                        RsAuto("DES6").Value = Text412.Text
                        RsAuto("DES7").Value = Text413.Text
                        RsAuto("DES8").Value = Text414.Text
                        RsAuto("DES9").Value = Text415.Text
                        RsAuto("DES10").Value = Text416.Text
                        RsAuto("FCTY1").Value = Text417.Text
                        RsAuto("FANBR").Value = Text418.Text

                        If IsNumeric(Text419.Text) = True Then
                            RsAuto("COST1").Value = Text419.Text
                        Else
                            RsAuto("COST1").Value = 0
                        End If

                        If IsNumeric(Text420.Text) = True Then
                            RsAuto("AQNTY").Value = Text420.Text
                        Else
                            RsAuto("AQNTY").Value = 0
                        End If

                        If IsNumeric(Text421.Text) = True Then
                            RsAuto("APACK").Value = Text421.Text
                        Else
                            RsAuto("APACK").Value = 0
                        End If

                        If IsNumeric(Text422.Text) = True Then
                            RsAuto("ANW").Value = Text422.Text
                        Else
                            RsAuto("ANW").Value = 0
                        End If

                        If IsNumeric(Text423.Text) = True Then
                            RsAuto("AGW").Value = Text423.Text
                        Else
                            RsAuto("AGW").Value = 0
                        End If

                        RsAuto("FCTY2").Value = Text424.Text
                        RsAuto("FBNBR").Value = Text425.Text

                        If IsNumeric(Text426.Text) = True Then
                            RsAuto("COST2").Value = Text426.Text
                        Else
                            RsAuto("COST2").Value = 0
                        End If

                        If IsNumeric(Text427.Text) = True Then
                            RsAuto("BQNTY").Value = Text427.Text
                        Else
                            RsAuto("BQNTY").Value = 0
                        End If


                        If IsNumeric(Text428.Text) = True Then
                            RsAuto("BPACK").Value = Text428.Text
                        Else
                            RsAuto("BPACK").Value = 0
                        End If

                        If IsNumeric(Text429.Text) = True Then
                            RsAuto("BNW").Value = Text429.Text
                        Else
                            RsAuto("BNW").Value = 0
                        End If


                        If IsNumeric(Text430.Text) = True Then
                            RsAuto("BGW").Value = Text430.Text
                        Else
                            RsAuto("BGW").Value = 0
                        End If


                        RsAuto("FCTY3").Value = Text431.Text
                        RsAuto("FCNBR").Value = Text432.Text

                        If IsNumeric(Text433.Text) = True Then
                            RsAuto("COST3").Value = Text433.Text
                        Else
                            RsAuto("COST3").Value = 0
                        End If

                        If IsNumeric(Text434.Text) = True Then
                            RsAuto("CQNTY").Value = Text434.Text
                        Else
                            RsAuto("CQNTY").Value = 0
                        End If

                        If IsNumeric(Text435.Text) = True Then
                            RsAuto("CPACK").Value = Text435.Text
                        Else
                            RsAuto("CPACK").Value = 0
                        End If

                        If IsNumeric(Text436.Text) = True Then
                            RsAuto("CNW").Value = Text436.Text
                        Else
                            RsAuto("CNW").Value = 0
                        End If


                        If IsNumeric(Text437.Text) = True Then
                            RsAuto("CGW").Value = Text437.Text
                        Else
                            RsAuto("CGW").Value = 0
                        End If

                        RsAuto("FCTY4").Value = Text438.Text
                        RsAuto("FDNBR").Value = Text439.Text

                        If IsNumeric(Text440.Text) = True Then
                            RsAuto("COST4").Value = Text440.Text
                        Else
                            RsAuto("COST4").Value = 0
                        End If

                        If IsNumeric(Text441.Text) = True Then
                            RsAuto("DQNTY").Value = Text441.Text
                        Else
                            RsAuto("DQNTY").Value = 0
                        End If


                        If IsNumeric(Text442.Text) = True Then
                            RsAuto("DPACK").Value = Text442.Text
                        Else
                            RsAuto("DPACK").Value = 0
                        End If

                        If IsNumeric(Text443.Text) = True Then
                            RsAuto("DNW").Value = Text443.Text
                        Else
                            RsAuto("DNW").Value = 0
                        End If


                        If IsNumeric(Text444.Text) = True Then
                            RsAuto("DGW").Value = Text444.Text
                        Else
                            RsAuto("DGW").Value = 0
                        End If

                        RsAuto("FCTY5").Value = Text445.Text
                        RsAuto("FENBR").Value = Text446.Text

                        If IsNumeric(Text447.Text) = True Then
                            RsAuto("COST5").Value = Text447.Text
                        Else
                            RsAuto("COST5").Value = 0
                        End If

                        If IsNumeric(Text448.Text) = True Then
                            RsAuto("EQNTY").Value = Text448.Text
                        Else
                            RsAuto("EQNTY").Value = 0
                        End If

                        If IsNumeric(Text449.Text) = True Then
                            RsAuto("EPACK").Value = Text449.Text
                        Else
                            RsAuto("EPACK").Value = 0
                        End If

                        If IsNumeric(Text450.Text) = True Then
                            RsAuto("ENW").Value = Text450.Text
                        Else
                            RsAuto("ENW").Value = 0
                        End If


                        If IsNumeric(Text451.Text) = True Then
                            RsAuto("EGW").Value = Text451.Text
                        Else
                            RsAuto("EGW").Value = 0
                        End If


                        If IsNumeric(Text452.Text) = True Then
                            RsAuto("MEA").Value = Text452.Text
                        Else
                            RsAuto("MEA").Value = 0
                        End If

                        RsAuto("HPLINKADD").Value = Trim(Text460.Text)

                        RsAuto.Update()

                        ' After its Update, each matching record advances the cursor to the next
                        ' one in OURNBR order. The loop stops on EOF or at the first record with a
                        ' different OURNBR.
                        RsAuto.MoveNext()

                    Else
                        ' The first non-matching record ends the run. MoveLast followed by
                        ' MoveNext moves the cursor past the end, EOF becomes True, and the While
                        ' exits. Example: with OURNBR values X1, X1, X2 in order, both X1 rows are
                        ' rewritten and the X2 row is left unchanged.
                        RsAuto.MoveLast()
                        RsAuto.MoveNext()

                    End If

                End While

            End If

        End If

        ' Skips both Step33 and the Step1 error report, so a successful rename goes straight to
        ' repositioning without any message.
        GoTo Step2

' Same-number path: the record found under MNBR is rewritten in place. If MNBR is not found,
' nothing is written and control falls through Step1 to Step2.
Step33:

        ' Requery before the seek so the NBR lookup runs against freshly loaded rows, with NBR as
        ' the active index.
        RsAuto.Requery()
        RsAuto.Index = "NBR"
        RsAuto.Seek(MNBR)

        If RsAuto.EOF = False Then
            ' Unlike the rename branch, NBR here receives the untrimmed Text40.Text. Surrounding
            ' spaces typed in the box are therefore stored, even though the record was found by
            ' the trimmed MNBR.
            RsAuto("NBR").Value = Text40.Text
            RsAuto("OURNBR").Value = Text41.Text
            RsAuto("BRAND").Value = Text42.Text
            RsAuto("MODELA").Value = Text43.Text
            RsAuto("MODELB").Value = Text44.Text
            RsAuto("YEA").Value = Text45.Text
            RsAuto("UNIT").Value = Text46.Text
            RsAuto("DES1").Value = Text47.Text
            RsAuto("DES2").Value = Text48.Text
            RsAuto("DES3").Value = Text49.Text
            RsAuto("DES4").Value = Text410.Text
            RsAuto("DES5").Value = Text411.Text
            RsAuto("DES6").Value = Text412.Text
            RsAuto("DES7").Value = Text413.Text
            RsAuto("DES8").Value = Text414.Text
            RsAuto("DES9").Value = Text415.Text
            RsAuto("DES10").Value = Text416.Text
            RsAuto("FCTY1").Value = Text417.Text
            RsAuto("FANBR").Value = Text418.Text

            If IsNumeric(Text419.Text) = True Then
                RsAuto("COST1").Value = Text419.Text
            Else
                RsAuto("COST1").Value = 0
            End If

            If IsNumeric(Text420.Text) = True Then
                RsAuto("AQNTY").Value = Text420.Text
            Else
                RsAuto("AQNTY").Value = 0
            End If

            If IsNumeric(Text421.Text) = True Then
                RsAuto("APACK").Value = Text421.Text
            Else
                RsAuto("APACK").Value = 0
            End If

            If IsNumeric(Text422.Text) = True Then
                RsAuto("ANW").Value = Text422.Text
            Else
                RsAuto("ANW").Value = 0
            End If

            If IsNumeric(Text423.Text) = True Then
                RsAuto("AGW").Value = Text423.Text
            Else
                RsAuto("AGW").Value = 0
            End If

            RsAuto("FCTY2").Value = Text424.Text
            RsAuto("FBNBR").Value = Text425.Text

            If IsNumeric(Text426.Text) = True Then
                RsAuto("COST2").Value = Text426.Text
            Else
                RsAuto("COST2").Value = 0
            End If

            If IsNumeric(Text427.Text) = True Then
                RsAuto("BQNTY").Value = Text427.Text
            Else
                RsAuto("BQNTY").Value = 0
            End If


            If IsNumeric(Text428.Text) = True Then
                RsAuto("BPACK").Value = Text428.Text
            Else
                RsAuto("BPACK").Value = 0
            End If

            If IsNumeric(Text429.Text) = True Then
                RsAuto("BNW").Value = Text429.Text
            Else
                RsAuto("BNW").Value = 0
            End If


            If IsNumeric(Text430.Text) = True Then
                RsAuto("BGW").Value = Text430.Text
            Else
                RsAuto("BGW").Value = 0
            End If


            RsAuto("FCTY3").Value = Text431.Text
            RsAuto("FCNBR").Value = Text432.Text

            If IsNumeric(Text433.Text) = True Then
                RsAuto("COST3").Value = Text433.Text
            Else
                RsAuto("COST3").Value = 0
            End If

            If IsNumeric(Text434.Text) = True Then
                RsAuto("CQNTY").Value = Text434.Text
            Else
                RsAuto("CQNTY").Value = 0
            End If

            If IsNumeric(Text435.Text) = True Then
                RsAuto("CPACK").Value = Text435.Text
            Else
                RsAuto("CPACK").Value = 0
            End If

            If IsNumeric(Text436.Text) = True Then
                RsAuto("CNW").Value = Text436.Text
            Else
                RsAuto("CNW").Value = 0
            End If


            If IsNumeric(Text437.Text) = True Then
                RsAuto("CGW").Value = Text437.Text
            Else
                RsAuto("CGW").Value = 0
            End If

            RsAuto("FCTY4").Value = Text438.Text
            RsAuto("FDNBR").Value = Text439.Text

            If IsNumeric(Text440.Text) = True Then
                RsAuto("COST4").Value = Text440.Text
            Else
                RsAuto("COST4").Value = 0
            End If

            If IsNumeric(Text441.Text) = True Then
                RsAuto("DQNTY").Value = Text441.Text
            Else
                RsAuto("DQNTY").Value = 0
            End If


            If IsNumeric(Text442.Text) = True Then
                RsAuto("DPACK").Value = Text442.Text
            Else
                RsAuto("DPACK").Value = 0
            End If

            If IsNumeric(Text443.Text) = True Then
                RsAuto("DNW").Value = Text443.Text
            Else
                RsAuto("DNW").Value = 0
            End If


            If IsNumeric(Text444.Text) = True Then
                RsAuto("DGW").Value = Text444.Text
            Else
                RsAuto("DGW").Value = 0
            End If

            RsAuto("FCTY5").Value = Text445.Text
            RsAuto("FENBR").Value = Text446.Text

            If IsNumeric(Text447.Text) = True Then
                RsAuto("COST5").Value = Text447.Text
            Else
                RsAuto("COST5").Value = 0
            End If

            If IsNumeric(Text448.Text) = True Then
                RsAuto("EQNTY").Value = Text448.Text
            Else
                RsAuto("EQNTY").Value = 0
            End If

            If IsNumeric(Text449.Text) = True Then
                RsAuto("EPACK").Value = Text449.Text
            Else
                RsAuto("EPACK").Value = 0
            End If

            If IsNumeric(Text450.Text) = True Then
                RsAuto("ENW").Value = Text450.Text
            Else
                RsAuto("ENW").Value = 0
            End If


            If IsNumeric(Text451.Text) = True Then
                RsAuto("EGW").Value = Text451.Text
            Else
                RsAuto("EGW").Value = 0
            End If


            If IsNumeric(Text452.Text) = True Then
                RsAuto("MEA").Value = Text452.Text
            Else
                RsAuto("MEA").Value = 0
            End If
            RsAuto("HPLINKADD").Value = Trim(Text460.Text)

            ' As in the rename branch, the row is committed and reloaded, and the same OURNBR run
            ' is then rewritten with the shared values.
            RsAuto.Update()
            RsAuto.Requery()
            RsAuto.Index = "OURNBR"

            ' The OURNBR seek uses the untrimmed Text41.Text, while the comparison inside the loop
            ' trims both sides.
            RsAuto.Seek(Text41.Text)

            If RsAuto.EOF = False Then
                While RsAuto.EOF = False
                    If Trim(RsAuto("OURNBR").Value) = Trim(Text41.Text) Then

                        RsAuto("OURNBR").Value = Text41.Text
                        RsAuto("BRAND").Value = Text42.Text
                        RsAuto("MODELA").Value = Text43.Text
                        RsAuto("MODELB").Value = Text44.Text
                        RsAuto("YEA").Value = Text45.Text
                        RsAuto("UNIT").Value = Text46.Text
                        RsAuto("DES1").Value = Text47.Text
                        RsAuto("DES2").Value = Text48.Text
                        RsAuto("DES3").Value = Text49.Text
                        RsAuto("DES4").Value = Text410.Text
                        RsAuto("DES5").Value = Text411.Text
                        RsAuto("DES6").Value = Text412.Text
                        RsAuto("DES7").Value = Text413.Text
                        RsAuto("DES8").Value = Text414.Text
                        RsAuto("DES9").Value = Text415.Text
                        RsAuto("DES10").Value = Text416.Text
                        RsAuto("FCTY1").Value = Text417.Text
                        RsAuto("FANBR").Value = Text418.Text

                        If IsNumeric(Text419.Text) = True Then
                            RsAuto("COST1").Value = Text419.Text
                        Else
                            RsAuto("COST1").Value = 0
                        End If

                        If IsNumeric(Text420.Text) = True Then
                            RsAuto("AQNTY").Value = Text420.Text
                        Else
                            RsAuto("AQNTY").Value = 0
                        End If

                        If IsNumeric(Text421.Text) = True Then
                            RsAuto("APACK").Value = Text421.Text
                        Else
                            RsAuto("APACK").Value = 0
                        End If

                        If IsNumeric(Text422.Text) = True Then
                            RsAuto("ANW").Value = Text422.Text
                        Else
                            RsAuto("ANW").Value = 0
                        End If

                        If IsNumeric(Text423.Text) = True Then
                            RsAuto("AGW").Value = Text423.Text
                        Else
                            RsAuto("AGW").Value = 0
                        End If

                        RsAuto("FCTY2").Value = Text424.Text
                        RsAuto("FBNBR").Value = Text425.Text

                        If IsNumeric(Text426.Text) = True Then
                            RsAuto("COST2").Value = Text426.Text
                        Else
                            RsAuto("COST2").Value = 0
                        End If

                        If IsNumeric(Text427.Text) = True Then
                            RsAuto("BQNTY").Value = Text427.Text
                        Else
                            RsAuto("BQNTY").Value = 0
                        End If


                        If IsNumeric(Text428.Text) = True Then
                            RsAuto("BPACK").Value = Text428.Text
                        Else
                            RsAuto("BPACK").Value = 0
                        End If

                        If IsNumeric(Text429.Text) = True Then
                            RsAuto("BNW").Value = Text429.Text
                        Else
                            RsAuto("BNW").Value = 0
                        End If


                        If IsNumeric(Text430.Text) = True Then
                            RsAuto("BGW").Value = Text430.Text
                        Else
                            RsAuto("BGW").Value = 0
                        End If


                        RsAuto("FCTY3").Value = Text431.Text
                        RsAuto("FCNBR").Value = Text432.Text

                        If IsNumeric(Text433.Text) = True Then
                            RsAuto("COST3").Value = Text433.Text
                        Else
                            RsAuto("COST3").Value = 0
                        End If

                        If IsNumeric(Text434.Text) = True Then
                            RsAuto("CQNTY").Value = Text434.Text
                        Else
                            RsAuto("CQNTY").Value = 0
                        End If

                        If IsNumeric(Text435.Text) = True Then
                            RsAuto("CPACK").Value = Text435.Text
                        Else
                            RsAuto("CPACK").Value = 0
                        End If

                        If IsNumeric(Text436.Text) = True Then
                            RsAuto("CNW").Value = Text436.Text
                        Else
                            RsAuto("CNW").Value = 0
                        End If


                        If IsNumeric(Text437.Text) = True Then
                            RsAuto("CGW").Value = Text437.Text
                        Else
                            RsAuto("CGW").Value = 0
                        End If

                        RsAuto("FCTY4").Value = Text438.Text
                        RsAuto("FDNBR").Value = Text439.Text

                        If IsNumeric(Text440.Text) = True Then
                            RsAuto("COST4").Value = Text440.Text
                        Else
                            RsAuto("COST4").Value = 0
                        End If

                        If IsNumeric(Text441.Text) = True Then
                            RsAuto("DQNTY").Value = Text441.Text
                        Else
                            RsAuto("DQNTY").Value = 0
                        End If


                        If IsNumeric(Text442.Text) = True Then
                            RsAuto("DPACK").Value = Text442.Text
                        Else
                            RsAuto("DPACK").Value = 0
                        End If

                        If IsNumeric(Text443.Text) = True Then
                            RsAuto("DNW").Value = Text443.Text
                        Else
                            RsAuto("DNW").Value = 0
                        End If


                        If IsNumeric(Text444.Text) = True Then
                            RsAuto("DGW").Value = Text444.Text
                        Else
                            RsAuto("DGW").Value = 0
                        End If

                        RsAuto("FCTY5").Value = Text445.Text
                        RsAuto("FENBR").Value = Text446.Text

                        If IsNumeric(Text447.Text) = True Then
                            RsAuto("COST5").Value = Text447.Text
                        Else
                            RsAuto("COST5").Value = 0
                        End If

                        If IsNumeric(Text448.Text) = True Then
                            RsAuto("EQNTY").Value = Text448.Text
                        Else
                            RsAuto("EQNTY").Value = 0
                        End If

                        If IsNumeric(Text449.Text) = True Then
                            RsAuto("EPACK").Value = Text449.Text
                        Else
                            RsAuto("EPACK").Value = 0
                        End If

                        If IsNumeric(Text450.Text) = True Then
                            RsAuto("ENW").Value = Text450.Text
                        Else
                            RsAuto("ENW").Value = 0
                        End If


                        If IsNumeric(Text451.Text) = True Then
                            RsAuto("EGW").Value = Text451.Text
                        Else
                            RsAuto("EGW").Value = 0
                        End If


                        If IsNumeric(Text452.Text) = True Then
                            RsAuto("MEA").Value = Text452.Text
                        Else
                            RsAuto("MEA").Value = 0
                        End If

                        RsAuto("HPLINKADD").Value = Trim(Text460.Text)

                        RsAuto.Update()

                        RsAuto.MoveNext()

                    Else
                        ' This copy ends the run with Exit While instead of the MoveLast/MoveNext
                        ' pair, and the loop stops in the same way.
                        Exit While

                    End If

                End While

            End If

        End If

' Step33 reaches this label by falling through. With no error raised, Err.Number is 0, every
' branch below is skipped, and no message appears.
Step1:
        ' This error number is reported and then handed to ExpOdrToHistory.RecLockRsAuto. Any
        ' other error number is reported as well, and control still goes on to reposition and
        ' redisplay.
        If Err.Number = -2147217887 Then
            MsgBox(Err.Number & "  " & Err.Description)
            ExpOdrToHistory.RecLockRsAuto()
        ElseIf Err.Number = 3219 Then
            ' Error 3219 gets an extra note appended to its text, saying the UPDATE was not
            ' completed. The row being written when it occurred may therefore hold only part of
            ' the new values.
            MsgBox(Err.Number & "  " & Err.Description & " UPDATE 動作未完成 !!!")
        ElseIf Err.Number <> 0 Then
            MsgBox(Err.Number & "  " & Err.Description)
        End If
' The normal paths end here: a successful rename, a refused rename, the same-number save, and a
' reported error.
Step2:

        ' The current sort mode decides which key the list is repositioned on. In OURNBR mode the
        ' trimmed MON is sought. Any other IndexField value is forced to NBR, which seeks MNBR,
        ' and NowIndex is set to the label for that mode.
        If IndexField = "OURNBR" Then
            NowIndex = "公司"
            IndexField = "OURNBR"
            RsAuto.Requery()
            RsAuto.Index = "OURNBR"
            ' Seeking MON in OURNBR order finds the first record of the run just updated, not
            ' necessarily the edited record itself.
            RsAuto.Seek(MON)
            If RsAuto.EOF = False Then
                ' PageBeginItem takes the value of the active index column, here OURNBR. If the
                ' seek fails, PageBeginItem keeps its previous value and the page start does not
                ' move.
                PageBeginItem = RsAuto(RsAuto.Index).Value
            End If
        Else
            NowIndex = "原廠"
            IndexField = "NBR"
            RsAuto.Requery()
            RsAuto.Index = "NBR"
            ' In NBR order the seek uses the new or unchanged number MNBR. After a refused rename
            ' that number belongs to the other, existing record, so the page starts there.
            RsAuto.Seek(MNBR)
            If RsAuto.EOF = False Then
                PageBeginItem = RsAuto(RsAuto.Index).Value
            End If
        End If


        ' Redraws from the reloaded RsAuto, starting at PageBeginItem. This call is reached after
        ' saves, after refused renames and after reported errors.
        AllDataItemShow()


    End Sub

End Class
