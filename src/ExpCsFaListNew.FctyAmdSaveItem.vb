' Saves an edited item from the form's text boxes back into the Rs1 table. It writes first to the
' row found by its old number ONBR, then to every row that shares its old OURNBR value OON. For
' each row it converts numeric boxes with a fallback of 0, derives MEA, keeps the current, highest
' and lowest prices with their dates, and fills three exchange-rate fields from Rs100 by currency
' code. It then reloads the saved row by the new OURNBR into the shared ExpTableStru, sets two Y/N
' flags from the check boxes and calls ExpOdrToHistory.PiToMdb. In the HKS case the same values
' also go to Rs9, adding a row numbered from the running WksRec counter when none matches.
Partial Public Class ExpCsFaListNew
    Inherits System.Windows.Forms.Form

    '-----Update and save item data
    Sub FctyAmdSaveItem()
        ' MNBR and MON take the new numbers from the form while ONBR and OON still hold the old
        ' ones; the seek below and the sibling loop rely on that difference.
        ExpTableStru.MNBR = Trim(Text10.Text)
        ExpTableStru.MON = Trim(Text11.Text)
        ' Rs1 is requeried before the seek so the row found reflects the table's current contents,
        ' and the index is set first because Seek searches on the current index.
        Rs1.Requery()
        Rs1.Index = "NBR"
        Rs1.Seek(ExpTableStru.ONBR)
        ' When no row carries the old number, nothing is written at all, including the history
        ' call and the Rs9 copy.
        If Not Rs1.EOF Then
            '-----Ready fill in receiver fields
            Rs1.Fields("NBR").Value = ExpTableStru.MNBR
            Rs1.Fields("OURNBR").Value = ExpTableStru.MON
            Rs1.Fields("FCTYNBR").Value = Text12.Text
            Rs1.Fields("BRAND").Value = Text13.Text
            Rs1.Fields("MODELA").Value = Text14.Text
            Rs1.Fields("MODELB").Value = Text15.Text
            Rs1.Fields("YEA").Value = Text16.Text
            Rs1.Fields("DES1").Value = Text17.Text
            Rs1.Fields("DES2").Value = Text18.Text
            Rs1.Fields("DES3").Value = Text19.Text
            Rs1.Fields("DES4").Value = Text110.Text
            Rs1.Fields("DES5").Value = Text111.Text
            Rs1.Fields("DES6").Value = Text112.Text
            Rs1.Fields("DES7").Value = Text113.Text
            Rs1.Fields("DES8").Value = Text114.Text
            Rs1.Fields("DES9").Value = Text115.Text
            Rs1.Fields("DES10").Value = Text116.Text
            Rs1.Fields("UNIT").Value = Text117.Text
            ' FCTY is set from MFA here but replaced further down by the trimmed Text124 value, so
            ' the factory saved is the one typed in the form.
            Rs1.Fields("FCTY").Value = ExpTableStru.MFA
            Rs1.Fields("HCRY").Value = Text128.Text
            Rs1.Fields("PCRY").Value = Text125.Text
            Rs1.Fields("LCRY").Value = Text131.Text
            ' MC is the cost typed in Text118; it feeds the price rules below rather than being
            ' written directly, and blank or non-numeric text counts as 0.
            If IsNumeric(Text118.Text) Then
                ExpTableStru.MC = CDbl(Text118.Text)
            Else
                ExpTableStru.MC = 0
            End If
            ' Each numeric box is stored as a Double, and blank or non-numeric text is stored as
            ' 0, so these fields never receive text.
            If IsNumeric(Text119.Text) Then
                Rs1.Fields("QNTY").Value = CDbl(Text119.Text)
            Else
                Rs1.Fields("QNTY").Value = 0
            End If

            If IsNumeric(Text120.Text) Then
                Rs1.Fields("PACK").Value = CDbl(Text120.Text)
            Else
                Rs1.Fields("PACK").Value = 0
            End If

            If IsNumeric(Text121.Text) Then
                Rs1.Fields("NW").Value = CDbl(Text121.Text)
            Else
                Rs1.Fields("NW").Value = 0
            End If

            If IsNumeric(Text122.Text) Then
                Rs1.Fields("GW").Value = CDbl(Text122.Text)
            Else
                Rs1.Fields("GW").Value = 0
            End If

            Rs1.Fields("SASONBR").Value = Text133.Text
            Rs1.Fields("CSTDLR").Value = Text134.Text
            Rs1.Fields("CFTCBM").Value = Text135.Text
            ' The quote fields are reset to zero or empty on every save, so any earlier quote data
            ' on this row is discarded.
            Rs1.Fields("QUP").Value = 0
            Rs1.Fields("QQRAT").Value = 0
            Rs1.Fields("QCRY").Value = ""
            Rs1.Fields("QPRC").Value = 0
            Rs1.Fields("QDTE").Value = 0
            ' MEA is PACK divided by QNTY, rounded to four places, when both are numeric and
            ' positive; for example, QNTY 12 and PACK 0.6 give 0.05. Otherwise the value typed in
            ' Text123 is used, or 0 if that is not numeric.
            If IsNumeric(Text119.Text) And IsNumeric(Text120.Text) Then
                If Text119.Text > 0 And Text120.Text > 0 Then
                    Rs1.Fields("MEA").Value = Math.Round(Text120.Text / Text119.Text, 4)
                Else
                    If IsNumeric(Text123.Text) Then
                        Rs1.Fields("MEA").Value = CDbl(Text123.Text)
                    Else
                        Rs1.Fields("MEA").Value = 0
                    End If
                End If
            Else
                If IsNumeric(Text123.Text) Then
                    Rs1.Fields("MEA").Value = CDbl(Text123.Text)
                Else
                    Rs1.Fields("MEA").Value = 0
                End If
            End If
            Rs1.Fields("FCTY").Value = Trim(Text124.Text)
            '---HKS price data
            If CaseType = "HKS" Then
                ' For HKS the three prices and their dates come straight from the Text1 boxes, and
                ' each field changes only when its box holds a valid number or date, so blank
                ' boxes keep the stored values.
                If IsNumeric(Text1(18).Text) Then
                    Rs1.Fields("NOWPRC").Value = CDbl(Text1(18).Text)
                End If
                If IsDate(Text1(25).Text) Then
                    Rs1.Fields("PDTE").Value = Text1(25).Text
                End If
                If IsNumeric(Text1(26).Text) Then
                    Rs1.Fields("HIPRC").Value = CDbl(Text1(26).Text)
                End If
                If IsDate(Text1(27).Text) Then
                    Rs1.Fields("HDTE").Value = Text1(27).Text
                End If
                If IsNumeric(Text1(28).Text) Then
                    Rs1.Fields("BSTPRC").Value = CDbl(Text1(28).Text)
                End If
                If IsDate(Text1(29).Text) Then
                    Rs1.Fields("LDTE").Value = Text1(29).Text
                End If
            Else
                ' Otherwise prices follow MC: a null or zero stored price is first seeded with MC
                ' and today's date; then the lowest can only fall, the highest only rise, and the
                ' current price tracks any nonzero MC. Example: stored lowest 10, highest 15, now
                ' 12 and MC 8 give lowest 8, highest 15 and now 8, with LDTE and PDTE set to
                ' today.
                If IsDBNull(Rs1.Fields("BSTPRC").Value) OrElse Rs1.Fields("BSTPRC").Value = 0 Then
                    Rs1.Fields("BSTPRC").Value = ExpTableStru.MC
                    Rs1.Fields("LDTE").Value = Today
                End If
                If IsDBNull(Rs1.Fields("HIPRC").Value) OrElse Rs1.Fields("HIPRC").Value = 0 Then
                    Rs1.Fields("HIPRC").Value = ExpTableStru.MC
                    Rs1.Fields("HDTE").Value = Today
                End If
                If IsDBNull(Rs1.Fields("NOWPRC").Value) OrElse Rs1.Fields("NOWPRC").Value = 0 Then
                    Rs1.Fields("NOWPRC").Value = ExpTableStru.MC
                    Rs1.Fields("PDTE").Value = Today
                End If
                ' The MC <> 0 test keeps a blank cost from pulling the lowest price down to 0.
                If ExpTableStru.MC <> 0 And Rs1.Fields("BSTPRC").Value > ExpTableStru.MC Then
                    Rs1.Fields("BSTPRC").Value = ExpTableStru.MC
                    Rs1.Fields("LDTE").Value = Today
                End If
                ' With MC at 0 this branch raises the highest price only when the stored value is
                ' below zero.
                If Rs1.Fields("HIPRC").Value < ExpTableStru.MC Then
                    Rs1.Fields("HIPRC").Value = ExpTableStru.MC
                    Rs1.Fields("HDTE").Value = Today
                End If
                ' A zero MC leaves the current price as stored; a nonzero MC replaces it and
                ' stamps PDTE only when it actually differs.
                If ExpTableStru.MC <> 0 Then
                    If Rs1.Fields("NOWPRC").Value <> ExpTableStru.MC Then
                        Rs1.Fields("NOWPRC").Value = ExpTableStru.MC
                        Rs1.Fields("PDTE").Value = Today
                    End If
                End If
            End If
            ' The row is saved before the rate lookups; the rate and dimension writes that follow
            ' edit the same current row and are saved by the next Update.
            Rs1.Update()
            ' Each of the three currency codes is looked up in Rs100, whose index is not set in
            ' this method, and its RATE is copied into the matching rate field. A code with no
            ' match gets rate 1, and a blank code leaves the stored rate unchanged.
            If Trim(Rs1.Fields("HCRY").Value) <> "" Then
                ' Rs100 is requeried before each seek so every lookup starts from a freshly loaded
                ' recordset rather than the position left by the previous one.
                Rs100.Requery()
                Rs100.Seek(Rs1.Fields("HCRY").Value)
                If Not Rs100.EOF Then
                    Rs1.Fields("HQRAT").Value = Rs100.Fields("RATE").Value
                Else
                    Rs1.Fields("HQRAT").Value = 1
                End If
            End If
            If Trim(Rs1.Fields("LCRY").Value) <> "" Then
                Rs100.Requery()
                Rs100.Seek(Rs1.Fields("LCRY").Value)
                If Not Rs100.EOF Then
                    Rs1.Fields("LQRAT").Value = Rs100.Fields("RATE").Value
                Else
                    Rs1.Fields("LQRAT").Value = 1
                End If
            End If
            If Trim(Rs1.Fields("PCRY").Value) <> "" Then
                Rs100.Requery()
                Rs100.Seek(Rs1.Fields("PCRY").Value)
                If Not Rs100.EOF Then
                    Rs1.Fields("PQRAT").Value = Rs100.Fields("RATE").Value
                Else
                    Rs1.Fields("PQRAT").Value = 1
                End If
            End If

            ' Dimensions are written only when numeric, so a blank box keeps the stored value;
            ' CMINCH is copied as plain text.
            If IsNumeric(Text70.Text) Then Rs1.Fields("LENGTH").Value = CDbl(Text70.Text)
            If IsNumeric(Text71.Text) Then Rs1.Fields("WIDTH").Value = CDbl(Text71.Text)
            If IsNumeric(Text72.Text) Then Rs1.Fields("HEIGHT").Value = CDbl(Text72.Text)
            Rs1.Fields("CMINCH").Value = Text73.Text

            Rs1.Update()
            '對same brand model fty def all update
            Rs1.Update()
            ' The rate lookups and dimension writes run a second time on the same current row,
            ' which is saved again by the Update at the end of this block.
            If Trim(Rs1.Fields("HCRY").Value) <> "" Then
                Rs100.Requery()
                Rs100.Seek(Rs1.Fields("HCRY").Value)
                If Not Rs100.EOF Then
                    Rs1.Fields("HQRAT").Value = Rs100.Fields("RATE").Value
                Else
                    Rs1.Fields("HQRAT").Value = 1
                End If
            End If
            If Trim(Rs1.Fields("LCRY").Value) <> "" Then
                Rs100.Requery()
                Rs100.Seek(Rs1.Fields("LCRY").Value)
                If Not Rs100.EOF Then
                    Rs1.Fields("LQRAT").Value = Rs100.Fields("RATE").Value
                Else
                    Rs1.Fields("LQRAT").Value = 1
                End If
            End If
            If Trim(Rs1.Fields("PCRY").Value) <> "" Then
                Rs100.Requery()
                Rs100.Seek(Rs1.Fields("PCRY").Value)
                If Not Rs100.EOF Then
                    Rs1.Fields("PQRAT").Value = Rs100.Fields("RATE").Value
                Else
                    Rs1.Fields("PQRAT").Value = 1
                End If
            End If

            If IsNumeric(Text70.Text) Then Rs1.Fields("LENGTH").Value = CDbl(Text70.Text)
            If IsNumeric(Text71.Text) Then Rs1.Fields("WIDTH").Value = CDbl(Text71.Text)
            If IsNumeric(Text72.Text) Then Rs1.Fields("HEIGHT").Value = CDbl(Text72.Text)
            Rs1.Fields("CMINCH").Value = Text73.Text

            Rs1.Update()

            ' Rows sharing the old OURNBR value OON are visited through the OURNBR index and given
            ' the same edits, except that their NBR and dimensions are left as they are.
            Rs1.Requery()
            Rs1.Index = "OURNBR"
            Rs1.Seek(ExpTableStru.OON)
            ' Seek leaves Rs1 at EOF when no row has OON, so the loop is skipped entirely.
            If Not Rs1.EOF Then
                Do While Not Rs1.EOF
                    ' Seek lands on the first index match, but MoveNext can step past the matching
                    ' group, so each row's trimmed OURNBR is compared before anything is changed.
                    If Trim(Rs1.Fields("OURNBR").Value) = Trim(ExpTableStru.OON) Then
                        Rs1.Fields("OURNBR").Value = ExpTableStru.MON
                        Rs1.Fields("FCTYNBR").Value = Text12.Text
                        Rs1.Fields("BRAND").Value = Text13.Text
                        Rs1.Fields("MODELA").Value = Text14.Text
                        Rs1.Fields("MODELB").Value = Text15.Text
                        Rs1.Fields("YEA").Value = Text16.Text
                        Rs1.Fields("DES1").Value = Text17.Text
                        Rs1.Fields("DES2").Value = Text18.Text
                        Rs1.Fields("DES3").Value = Text19.Text
                        Rs1.Fields("DES4").Value = Text110.Text
                        Rs1.Fields("DES5").Value = Text111.Text
                        Rs1.Fields("DES6").Value = Text112.Text
                        Rs1.Fields("DES7").Value = Text113.Text
                        Rs1.Fields("DES8").Value = Text114.Text
                        Rs1.Fields("DES9").Value = Text115.Text
                        Rs1.Fields("DES10").Value = Text116.Text
                        Rs1.Fields("UNIT").Value = Text117.Text
                        Rs1.Fields("FCTY").Value = ExpTableStru.MFA
                        Rs1.Fields("HCRY").Value = Text128.Text
                        Rs1.Fields("PCRY").Value = Text125.Text
                        Rs1.Fields("LCRY").Value = Text131.Text
                        ' MC is recomputed from the same Text118 box, so every sibling is priced
                        ' against the same cost as the main row.
                        If IsNumeric(Text118.Text) Then
                            ExpTableStru.MC = CDbl(Text118.Text)
                        Else
                            ExpTableStru.MC = 0
                        End If
                        If IsNumeric(Text119.Text) Then
                            Rs1.Fields("QNTY").Value = CDbl(Text119.Text)
                        Else
                            Rs1.Fields("QNTY").Value = 0
                        End If

                        If IsNumeric(Text120.Text) Then
                            Rs1.Fields("PACK").Value = CDbl(Text120.Text)
                        Else
                            Rs1.Fields("PACK").Value = 0
                        End If

                        If IsNumeric(Text121.Text) Then
                            Rs1.Fields("NW").Value = CDbl(Text121.Text)
                        Else
                            Rs1.Fields("NW").Value = 0
                        End If

                        If IsNumeric(Text122.Text) Then
                            Rs1.Fields("GW").Value = CDbl(Text122.Text)
                        Else
                            Rs1.Fields("GW").Value = 0
                        End If

                        Rs1.Fields("SASONBR").Value = Text133.Text
                        Rs1.Fields("CSTDLR").Value = Text134.Text
                        Rs1.Fields("CFTCBM").Value = Text135.Text
                        Rs1.Fields("QUP").Value = 0
                        Rs1.Fields("QQRAT").Value = 0
                        Rs1.Fields("QCRY").Value = ""
                        Rs1.Fields("QPRC").Value = 0
                        Rs1.Fields("QDTE").Value = 0
                        If IsNumeric(Text119.Text) And IsNumeric(Text120.Text) Then
                            If Text119.Text > 0 And Text120.Text > 0 Then
                                Rs1.Fields("MEA").Value = Math.Round(Text120.Text / Text119.Text, 4)
                            Else
                                If IsNumeric(Text123.Text) Then
                                    Rs1.Fields("MEA").Value = CDbl(Text123.Text)
                                Else
                                    Rs1.Fields("MEA").Value = 0
                                End If
                            End If
                        Else
                            If IsNumeric(Text123.Text) Then
                                Rs1.Fields("MEA").Value = CDbl(Text123.Text)
                            Else
                                Rs1.Fields("MEA").Value = 0
                            End If
                        End If
                        Rs1.Fields("FCTY").Value = Trim(Text124.Text)
                        '---HKS price data
                        If CaseType = "HKS" Then
                            If IsNumeric(Text1(18).Text) Then
                                Rs1.Fields("NOWPRC").Value = CDbl(Text1(18).Text)
                            End If
                            If IsDate(Text1(25).Text) Then
                                Rs1.Fields("PDTE").Value = Text1(25).Text
                            End If
                            If IsNumeric(Text1(26).Text) Then
                                Rs1.Fields("HIPRC").Value = CDbl(Text1(26).Text)
                            End If
                            If IsDate(Text1(27).Text) Then
                                Rs1.Fields("HDTE").Value = Text1(27).Text
                            End If
                            If IsNumeric(Text1(28).Text) Then
                                Rs1.Fields("BSTPRC").Value = CDbl(Text1(28).Text)
                            End If
                            If IsDate(Text1(29).Text) Then
                                Rs1.Fields("LDTE").Value = Text1(29).Text
                            End If

                        Else
                            ' Siblings follow the same seeding and lowest, highest and current
                            ' rules as the main row, but against each sibling's own stored prices,
                            ' so the results can differ from row to row.
                            If IsDBNull(Rs1.Fields("BSTPRC").Value) OrElse Rs1.Fields("BSTPRC").Value = 0 Then
                                Rs1.Fields("BSTPRC").Value = ExpTableStru.MC
                                Rs1.Fields("LDTE").Value = Today
                            End If
                            If IsDBNull(Rs1.Fields("HIPRC").Value) OrElse Rs1.Fields("HIPRC").Value = 0 Then
                                Rs1.Fields("HIPRC").Value = ExpTableStru.MC
                                Rs1.Fields("HDTE").Value = Today
                            End If
                            If IsDBNull(Rs1.Fields("NOWPRC").Value) OrElse Rs1.Fields("NOWPRC").Value = 0 Then
                                Rs1.Fields("NOWPRC").Value = ExpTableStru.MC
                                Rs1.Fields("PDTE").Value = Today
                            End If
                            If ExpTableStru.MC <> 0 And Rs1.Fields("BSTPRC").Value > ExpTableStru.MC Then
                                Rs1.Fields("BSTPRC").Value = ExpTableStru.MC
                                Rs1.Fields("LDTE").Value = Today
                            End If
                            If Rs1.Fields("HIPRC").Value < ExpTableStru.MC Then
                                Rs1.Fields("HIPRC").Value = ExpTableStru.MC
                                Rs1.Fields("HDTE").Value = Today
                            End If
                            If ExpTableStru.MC <> 0 Then
                                If Rs1.Fields("NOWPRC").Value <> ExpTableStru.MC Then
                                    Rs1.Fields("NOWPRC").Value = ExpTableStru.MC
                                    Rs1.Fields("PDTE").Value = Today
                                End If
                            End If

                        End If

                        ' Unlike the main row, siblings get a single pass of rate lookups and no
                        ' dimension writes.
                        Rs1.Update()
                        If Trim(Rs1.Fields("HCRY").Value) <> "" Then
                            Rs100.Requery()
                            Rs100.Seek(Rs1.Fields("HCRY").Value)
                            If Not Rs100.EOF Then
                                Rs1.Fields("HQRAT").Value = Rs100.Fields("RATE").Value
                            Else
                                Rs1.Fields("HQRAT").Value = 1
                            End If
                        End If
                        If Trim(Rs1.Fields("LCRY").Value) <> "" Then
                            Rs100.Requery()
                            Rs100.Seek(Rs1.Fields("LCRY").Value)
                            If Not Rs100.EOF Then
                                Rs1.Fields("LQRAT").Value = Rs100.Fields("RATE").Value
                            Else
                                Rs1.Fields("LQRAT").Value = 1
                            End If
                        End If
                        If Trim(Rs1.Fields("PCRY").Value) <> "" Then
                            Rs100.Requery()
                            Rs100.Seek(Rs1.Fields("PCRY").Value)
                            If Not Rs100.EOF Then
                                Rs1.Fields("PQRAT").Value = Rs100.Fields("RATE").Value
                            Else
                                Rs1.Fields("PQRAT").Value = 1
                            End If
                        End If

                        Rs1.Update()
                        ' When the number is unchanged, the edited row keeps its place in the
                        ' index, so MoveNext steps to the next candidate.
                        If Trim(ExpTableStru.MON) = Trim(ExpTableStru.OON) Then
                            Rs1.MoveNext()
                        Else
                            ' The row now sits under MON in the index, so seek the next row that
                            ' still carries the old number.
                            Rs1.Seek(ExpTableStru.OON)
                        End If
                    Else
                        ' A non-matching row means the group of OON rows has ended; moving past
                        ' the last row forces EOF and ends the loop.
                        Rs1.MoveLast()
                        Rs1.MoveNext()
                    End If
                Loop
            End If
            ' The saved row is reloaded by its new OURNBR so the shared ExpTableStru is refilled
            ' from what was actually stored, including the trimmed factory and the prices produced
            ' by the rules above.
            Rs1.Requery()
            Rs1.Index = "OURNBR"
            Rs1.Seek(ExpTableStru.MON)
            If Not Rs1.EOF Then
                ' These values come from the first row in the OURNBR index carrying MON, which
                ' need not be the row found earlier by ONBR.
                ExpTableStru.MNBR = Rs1.Fields("NBR").Value
                ExpTableStru.MON = Rs1.Fields("OURNBR").Value
                ExpTableStru.FNBR = Rs1.Fields("FCTYNBR").Value
                ExpTableStru.MBND = Rs1.Fields("BRAND").Value
                ExpTableStru.MDLA = Rs1.Fields("MODELA").Value
                ExpTableStru.MDLB = Rs1.Fields("MODELB").Value
                ExpTableStru.MYE = Rs1.Fields("YEA").Value
                ExpTableStru.MDS1 = Rs1.Fields("DES1").Value
                ExpTableStru.MDS2 = Rs1.Fields("DES2").Value
                ExpTableStru.MDS3 = Rs1.Fields("DES3").Value
                ExpTableStru.MDS4 = Rs1.Fields("DES4").Value
                ExpTableStru.MDS5 = Rs1.Fields("DES5").Value
                ExpTableStru.MDS6 = Rs1.Fields("DES6").Value
                ExpTableStru.MDS7 = Rs1.Fields("DES7").Value
                ExpTableStru.MDS8 = Rs1.Fields("DES8").Value
                ExpTableStru.MDS9 = Rs1.Fields("DES9").Value
                ExpTableStru.MDS10 = Rs1.Fields("DES10").Value
                ' Quantity and the two price fields MQUP and MUP are zeroed, while MC, MNOW and
                ' MPIC all take the stored current price NOWPRC.
                ExpTableStru.MQ = 0
                ExpTableStru.MU = Rs1.Fields("UNIT").Value
                ExpTableStru.MQUP = 0
                ExpTableStru.MUP = 0
                ExpTableStru.MFA = Rs1.Fields("FCTY").Value
                ExpTableStru.MC = Rs1.Fields("NOWPRC").Value
                ExpTableStru.MNOW = Rs1.Fields("NOWPRC").Value
                ExpTableStru.MPIC = Rs1.Fields("NOWPRC").Value
                ExpTableStru.MMEA = Rs1.Fields("MEA").Value
                ExpTableStru.MPQ = Rs1.Fields("QNTY").Value
                ExpTableStru.MCFT = Rs1.Fields("PACK").Value
                ExpTableStru.MNW = Rs1.Fields("NW").Value
                ExpTableStru.MGW = Rs1.Fields("GW").Value
                ' Both flags are stored as "Y" or "N" according to the check boxes.
                If ChkToDes.Checked Then
                    ExpTableStru.TODES = "Y"
                Else
                    ExpTableStru.TODES = "N"
                End If
                If Not ChkToDbs.Checked Then
                    ExpTableStru.TODBS = "N"
                Else
                    ExpTableStru.TODBS = "Y"
                End If
                ' MNBR is set back to the trimmed Text10 number after the reload, because the row
                ' read above may carry a different NBR.
                ExpTableStru.MNBR = Trim(Text10.Text)
                ExpTableStru.MON = ExpTableStru.MON
                ' PiToMdb is called only after ExpTableStru has been refilled and both flags have
                ' been set.
                ExpOdrToHistory.PiToMdb()
                If CaseType = "HKS" Then '----於HKS 同時更新List.mdb之itm資料檔
                    Rs9.Requery()
                    ' Rs9 is searched on the composite NBRFCTY index with the new number and the
                    ' factory just reloaded from FCTY, so a changed factory leads to a different
                    ' or new Rs9 row.
                    Rs9.Index = "NBRFCTY"
                    Rs9.Seek(New Object() {ExpTableStru.MNBR, ExpTableStru.MFA})
                    If Rs9.EOF Then
                        ' A new Rs9 row has each text field set to an empty string and each other
                        ' field set to 0 before it is first saved, so no field is left null.
                        Rs9.AddNew()
                        For i As Integer = 0 To Rs9.Fields.Count - 1
                            If Rs9.Fields(i).Type = ADODB.DataTypeEnum.adVarWChar Then
                                Rs9.Fields(i).Value = ""
                            Else
                                Rs9.Fields(i).Value = 0
                            End If
                        Next
                        Rs9.Update()
                        ' ITMREC takes the next value of the running WksRec counter, which is
                        ' advanced here so the next added row gets the following number; for
                        ' example, WksRec 41 gives ITMREC 42 and leaves WksRec at 42.
                        Rs9.Fields("ITMREC").Value = WksRec + 1
                        WksRec = WksRec + 1
                        Rs9.Fields("NBR").Value = ExpTableStru.MNBR
                        Rs9.Fields("OURNBR").Value = ExpTableStru.MON
                        Rs9.Fields("FCTYNBR").Value = ExpTableStru.FNBR
                        Rs9.Fields("BRAND").Value = ExpTableStru.MBND
                        Rs9.Fields("MODELA").Value = ExpTableStru.MDLA
                        Rs9.Fields("MODELB").Value = ExpTableStru.MDLB
                        Rs9.Fields("YEA").Value = ExpTableStru.MYE
                        Rs9.Fields("UNIT").Value = ExpTableStru.MU
                        Rs9.Fields("DES1").Value = ExpTableStru.MDS1
                        Rs9.Fields("DES2").Value = ExpTableStru.MDS2
                        Rs9.Fields("DES3").Value = ExpTableStru.MDS3
                        Rs9.Fields("DES4").Value = ExpTableStru.MDS4
                        Rs9.Fields("DES5").Value = ExpTableStru.MDS5
                        Rs9.Fields("DES6").Value = ExpTableStru.MDS6
                        Rs9.Fields("DES7").Value = ExpTableStru.MDS7
                        Rs9.Fields("DES8").Value = ExpTableStru.MDS8
                        Rs9.Fields("DES9").Value = ExpTableStru.MDS9
                        Rs9.Fields("DES10").Value = ExpTableStru.MDS10
                        Rs9.Fields("NOWPRC").Value = ExpTableStru.MC
                        Rs9.Fields("FCTY").Value = ExpTableStru.MFA
                        Rs9.Fields("QNTY").Value = ExpTableStru.MPQ
                        Rs9.Fields("PACK").Value = ExpTableStru.MCFT
                        Rs9.Fields("NW").Value = ExpTableStru.MNW
                        Rs9.Fields("GW").Value = ExpTableStru.MGW
                        ' PDTE is taken from the Rs1 row read by the reload, not from
                        ' ExpTableStru.
                        Rs9.Fields("PDTE").Value = Rs1.Fields("PDTE").Value
                        Rs9.Update()
                    Else
                        ' An existing Rs9 row gets the same values but keeps its own ITMREC.
                        Rs9.Fields("NBR").Value = ExpTableStru.MNBR
                        Rs9.Fields("OURNBR").Value = ExpTableStru.MON
                        Rs9.Fields("FCTYNBR").Value = ExpTableStru.FNBR
                        Rs9.Fields("BRAND").Value = ExpTableStru.MBND
                        Rs9.Fields("MODELA").Value = ExpTableStru.MDLA
                        Rs9.Fields("MODELB").Value = ExpTableStru.MDLB
                        Rs9.Fields("YEA").Value = ExpTableStru.MYE
                        Rs9.Fields("UNIT").Value = ExpTableStru.MU
                        Rs9.Fields("DES1").Value = ExpTableStru.MDS1
                        Rs9.Fields("DES2").Value = ExpTableStru.MDS2
                        Rs9.Fields("DES3").Value = ExpTableStru.MDS3
                        Rs9.Fields("DES4").Value = ExpTableStru.MDS4
                        Rs9.Fields("DES5").Value = ExpTableStru.MDS5
                        Rs9.Fields("DES6").Value = ExpTableStru.MDS6
                        Rs9.Fields("DES7").Value = ExpTableStru.MDS7
                        Rs9.Fields("DES8").Value = ExpTableStru.MDS8
                        Rs9.Fields("DES9").Value = ExpTableStru.MDS9
                        Rs9.Fields("DES10").Value = ExpTableStru.MDS10
                        Rs9.Fields("NOWPRC").Value = ExpTableStru.MC
                        Rs9.Fields("FCTY").Value = ExpTableStru.MFA
                        Rs9.Fields("QNTY").Value = ExpTableStru.MPQ
                        Rs9.Fields("PACK").Value = ExpTableStru.MCFT
                        Rs9.Fields("NW").Value = ExpTableStru.MNW
                        Rs9.Fields("GW").Value = ExpTableStru.MGW
                        Rs9.Fields("PDTE").Value = Rs1.Fields("PDTE").Value
                        Rs9.Update()
                    End If
                End If
            End If

        End If
    End Sub


End Class
