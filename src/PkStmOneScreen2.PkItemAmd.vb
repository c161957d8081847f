' Amends or deletes one packing-list line in Rs1. It keeps the running carton, gross-weight and
' measurement totals in step, and mirrors the change into the item record in Rs5 and into the grid
' row DGd1.CurrentRow. Para2 selects the mode: "AM" rewrites the line in place and moves TTPKG,
' TTGW and TTMEA by the difference between new and old line totals, while "DL" removes the line,
' renumbers the rest and rebuilds the totals from every remaining row. The line's old values are
' read before any edit so those differences can be formed. Lines carrying a PINO value also update
' the shipment slots on the Rs5 item and may call DoStdPkgToPiFcty.
Partial Public Class PkStmOneScreen2
    Inherits Form

    ''' <summary>
    ''' Callers set PKREC, Para2, QTYCHK and QTYCHK2 beforehand. PKREC must match an ITMREC value,
    ''' because fields are read straight after Seek without an EOF check. QTYCHK and QTYCHK2 are
    ''' consumed by the slot update and cleared before the method returns, so each amendment adds
    ''' them once.
    ''' </summary>
    Sub PkItemAmd()
        ' Each repositioning of Rs1 follows the same three steps: Requery, set the ITMREC index,
        ' then Seek. The index is set again after every Requery before seeking.
        Rs1.Requery()
        Rs1.Index = "ITMREC"
        Rs1.Seek(CDbl(PKREC))
        ' These snapshots hold what the line contributed before the edit. The amend path subtracts
        ' them from the running totals when it adds the new contribution.
        OPK1 = Rs1.Fields("PK1").Value
        OPK2 = Rs1.Fields("PK2").Value
        OPKSQ = Rs1.Fields("SQ").Value
        ONW = Rs1.Fields("NW").Value
        OGW = Rs1.Fields("GW").Value
        OMEA = Rs1.Fields("MEA").Value
        OCTN1 = Rs1.Fields("CTN1").Value

        ' Old line totals: a range PK1..PK2 covers PK2-PK1+1 cartons, each holding SQ pieces and
        ' weighing GW. Example: PK1=3, PK2=7, SQ=12, GW=5 gives 5 cartons, OPKTQ=60 and OTGW=25. A
        ' line without PK2 counts as one carton. A line whose SQ is not above zero counts as
        ' contributing nothing, so its whole new value is added later.
        If Rs1.Fields("SQ").Value > 0 Then
            If OPK2 <> 0 Then
                OPKTQ = OPKSQ * ((OPK2 - OPK1) + 1)
                OTGW = OGW * ((OPK2 - OPK1) + 1)
                OTMEA = OMEA * ((OPK2 - OPK1) + 1)
                OCTN1 = (OPK2 - OPK1) + 1
            Else
                OPKTQ = OPKSQ * 1
                OTGW = OGW * 1
                OTMEA = OMEA * 1
                OCTN1 = 1
            End If
        Else
            OPKTQ = 0
            OTGW = 0
            OTMEA = 0
            OCTN1 = 0
        End If
        ' Lines with a PINO take the long path below, which also updates the linked item in Rs5.
        ' Other lines only go through the shorter amend block and the shared delete step.
        If ExpTableStru.PINO <> "" Then
            ' In delete mode the edit boxes are switched on here. Every mode switches them off
            ' again at the end of the method.
            If Para2 = "DL" Then
                Text10.Enabled = True
                Text11.Enabled = True
                Text12.Enabled = True
                Text13.Enabled = True
                Text14.Enabled = True
                Text15.Enabled = True
                Text16.Enabled = True
            End If
            ' Each numeric box is normalised: blank or zero becomes "0", and anything else passes
            ' through CDbl and is written back, so "007" becomes "7". OrElse matters here, because
            ' comparing the text with 0 converts it to a number, and that conversion fails on an
            ' empty string. Non-numeric text still fails at CDbl.
            If Trim(Text10.Text) = "" OrElse Text10.Text = 0 Then
                Text10.Text = 0
            Else
                Text10.Text = CDbl(Text10.Text)
                ' IPK1 only takes the first carton number when that number is non-zero; otherwise
                ' IPK1 keeps its earlier value.
                IPK1 = CDbl(Text10.Text)
            End If
            If Trim(Text11.Text) = "" OrElse Text11.Text = 0 Then
                Text11.Text = 0
            Else
                Text11.Text = CDbl(Text11.Text)
            End If
            If Trim(Text12.Text) = "" OrElse Text12.Text = 0 Then
                Text12.Text = 0
            Else
                Text12.Text = CDbl(Text12.Text)
            End If
            If Trim(Text13.Text) = "" OrElse Text13.Text = 0 Then
                Text13.Text = 0
            Else
                Text13.Text = CDbl(Text13.Text)
            End If
            If Trim(Text14.Text) = "" OrElse Text14.Text = 0 Then
                Text14.Text = 0
            Else
                Text14.Text = CDbl(Text14.Text)
            End If

            If Trim(Text15.Text) = "" OrElse Text15.Text = 0 Then
                Text15.Text = 0
            Else
                Text15.Text = CDbl(Text15.Text)
            End If
            ' Text12 holds pieces per carton. When it is positive the line is rewritten from the
            ' boxes; the Else branch writes the same fields for zero or negative values.
            ' Comparisons such as Text12.Text > 0 rely on late-bound conversion of the text to a
            ' number.
            If Text12.Text > 0 Then
                If Not Text10.Text = 0 Then
                    ' S1 gets "NO." only when a first carton number exists, and S2/A1 get "-" and
                    ' "@" only when a range end exists. These pieces format the carton range for
                    ' display.
                    Rs1.Fields("PK1").Value = Text10.Text
                    Rs1.Fields("S1").Value = "NO."
                Else
                    Rs1.Fields("PK1").Value = 0
                    Rs1.Fields("S1").Value = ""
                End If
                If Not Text11.Text = 0 Then
                    Rs1.Fields("PK2").Value = Text11.Text
                    Rs1.Fields("S2").Value = "-"
                    Rs1.Fields("A1").Value = "@"
                    ' A range that has only an end number becomes a single-carton range: the end
                    ' is copied into the start, in both the field and Text10. The count below is
                    ' then 1 rather than Text11+1.
                    If Text10.Text = 0 Then
                        Rs1.Fields("PK1").Value = Text11.Text
                        Text10.Text = Text11.Text
                    End If
                    ' Q is cartons times pieces per carton. Example: Text10=3, Text11=7, Text12=12
                    ' gives 5 cartons and Q=60.
                    Rs1.Fields("Q").Value = (Text11.Text - Text10.Text + 1) * Text12.Text
                    Rs1.Fields("CTN1").Value = (Text11.Text - Text10.Text + 1)
                    ' TTPKG moves by the change in carton count. Example: old range 3–7 (OCTN1=5)
                    ' amended to 3–9 (7 cartons) adds 2.
                    If Para2 = "AM" Then TTPKG = TTPKG + (Text11.Text - Text10.Text + 1) - OCTN1
                Else
                    Rs1.Fields("PK2").Value = 0
                    Rs1.Fields("S2").Value = ""
                    Rs1.Fields("A1").Value = ""
                    Rs1.Fields("Q").Value = Text12.Text

                    ' When both carton numbers are zero, CTN1 keeps the value already stored in
                    ' the record.
                    If Text10.Text <> 0 Then
                        Rs1.Fields("CTN1").Value = 1
                    End If
                    ' A single-carton line always counts as one toward TTPKG, even when Text10 is
                    ' zero. CTN1, however, is only set to 1 when Text10 is non-zero.
                    If Para2 = "AM" Then TTPKG = TTPKG + 1 - OCTN1
                End If
                If Text12.Text <> 0 Then
                    Rs1.Fields("SQ").Value = Text12.Text
                Else
                    Rs1.Fields("SQ").Value = 0
                End If
                ' TNW, TGW and TMEA are the per-carton value times the carton count for a range,
                ' or the per-carton value alone when there is no range end. Example: GW 5.5 over
                ' cartons 3–7 gives TGW 27.5.
                If Text13.Text <> 0 Then
                    Rs1.Fields("NW").Value = Text13.Text
                    If Text11.Text <> 0 Then
                        Rs1.Fields("TNW").Value = (Text11.Text - Text10.Text + 1) * Text13.Text
                    Else
                        Rs1.Fields("TNW").Value = Text13.Text
                    End If
                Else
                    Rs1.Fields("NW").Value = 0
                    Rs1.Fields("TNW").Value = 0
                End If
                If Text14.Text <> 0 Then
                    Rs1.Fields("GW").Value = Text14.Text
                    If Text11.Text <> 0 Then
                        Rs1.Fields("TGW").Value = (Text11.Text - Text10.Text + 1) * Text14.Text
                        ' TTGW changes by the new line total minus OTGW. Example: an old TGW of 25
                        ' amended to 27.5 adds 2.5.
                        If Para2 = "AM" Then TTGW = TTGW + (Text11.Text - Text10.Text + 1) * Text14.Text - OTGW
                    Else
                        Rs1.Fields("TGW").Value = Text14.Text
                        If Para2 = "AM" Then TTGW = TTGW + Text14.Text - OTGW
                    End If
                Else
                    Rs1.Fields("GW").Value = 0
                    Rs1.Fields("TGW").Value = 0
                End If
                If Text15.Text <> 0 Then
                    ' When FRTCAC is "2", measurement is kept to four decimals and totals are
                    ' labelled CBM. Any other value rounds to two decimals and the totals are
                    ' labelled CFT.
                    If ExpTableStru.FRTCAC = "2" Then
                        Rs1.Fields("MEA").Value = Math.Round(CDbl(Text15.Text), 4)
                        If Text11.Text <> 0 Then
                            Rs1.Fields("TMEA").Value = (Text11.Text - Text10.Text + 1) * Math.Round(CDbl(Text15.Text), 4)
                            If Para2 = "AM" Then TTMEA = TTMEA + (Text11.Text - Text10.Text + 1) * Math.Round(CDbl(Text15.Text), 4) - OTMEA
                            ' In delete mode, only the four-decimal branch subtracts OTMEA. When
                            ' rows remain after the deletion, TTMEA is reset and rebuilt from the
                            ' rows anyway.
                            If Para2 = "DL" Then TTMEA = TTMEA - OTMEA
                        Else
                            Rs1.Fields("TMEA").Value = Math.Round(CDbl(Text15.Text), 4)
                            If Para2 = "AM" Then TTMEA = TTMEA + Math.Round(CDbl(Text15.Text), 4) - OTMEA
                            If Para2 = "DL" Then TTMEA = TTMEA - OTMEA
                        End If
                    Else
                        Rs1.Fields("MEA").Value = Math.Round(CDbl(Text15.Text), 2)
                        If Text11.Text <> 0 Then
                            Rs1.Fields("TMEA").Value = (Text11.Text - Text10.Text + 1) * Math.Round(CDbl(Text15.Text), 2)
                            If Para2 = "AM" Then TTMEA = TTMEA + (Text11.Text - Text10.Text + 1) * Math.Round(CDbl(Text15.Text), 2) - OTMEA
                        Else

                            Rs1.Fields("TMEA").Value = Math.Round(CDbl(Text15.Text), 2)
                            If Para2 = "AM" Then TTMEA = TTMEA + Math.Round(CDbl(Text15.Text), 2) - OTMEA
                        End If
                    End If
                Else
                    Rs1.Fields("MEA").Value = 0
                    Rs1.Fields("TMEA").Value = 0
                End If
            Else
                ' This branch makes the same field writes as the branch above, for a Text12 value
                ' of zero or below. Q is still derived from that value.
                If Not Text10.Text = 0 Then
                    Rs1.Fields("PK1").Value = Text10.Text
                    Rs1.Fields("S1").Value = "NO."
                Else
                    Rs1.Fields("PK1").Value = 0
                    Rs1.Fields("S1").Value = ""
                End If
                If Not Text11.Text = 0 Then
                    Rs1.Fields("PK2").Value = Text11.Text
                    Rs1.Fields("S2").Value = "-"
                    Rs1.Fields("A1").Value = "@"
                    ' Only the PK1 field receives the end number here. Text10 stays 0, so the
                    ' expressions below use Text11 - 0 + 1 as the carton count.
                    If Text10.Text = 0 Then
                        Rs1.Fields("PK1").Value = Text11.Text
                    End If
                    Rs1.Fields("Q").Value = (Text11.Text - Text10.Text + 1) * Text12.Text
                    Rs1.Fields("CTN1").Value = (Text11.Text - Text10.Text + 1)
                    If Para2 = "AM" Then TTPKG = TTPKG + (Text11.Text - Text10.Text + 1) - OCTN1
                Else
                    Rs1.Fields("PK2").Value = 0
                    Rs1.Fields("S2").Value = ""
                    Rs1.Fields("A1").Value = ""
                    Rs1.Fields("Q").Value = Text12.Text
                    If Not Text10.Text = 0 Then
                        Rs1.Fields("CTN1").Value = 1
                    End If
                    If Para2 = "AM" Then TTPKG = TTPKG + 1 - OCTN1
                End If
                If Text12.Text <> 0 Then
                    Rs1.Fields("SQ").Value = Text12.Text
                Else
                    Rs1.Fields("SQ").Value = 0
                End If
                If Text13.Text <> 0 Then
                    Rs1.Fields("NW").Value = Text13.Text
                    If Text11.Text <> 0 Then
                        Rs1.Fields("TNW").Value = (Text11.Text - Text10.Text + 1) * Text13.Text
                    Else
                        Rs1.Fields("TNW").Value = Text13.Text
                    End If
                Else
                    Rs1.Fields("NW").Value = 0
                    Rs1.Fields("TNW").Value = 0
                End If
                If Text14.Text <> 0 Then
                    Rs1.Fields("GW").Value = Text14.Text
                    If Text11.Text <> 0 Then
                        Rs1.Fields("TGW").Value = (Text11.Text - Text10.Text + 1) * Text14.Text
                        If Para2 = "AM" Then TTGW = TTGW + (Text11.Text - Text10.Text + 1) * Text14.Text - OTGW
                    Else
                        Rs1.Fields("TGW").Value = Text14.Text
                        If Para2 = "AM" Then TTGW = TTGW + Text14.Text - OTGW
                    End If
                Else
                    Rs1.Fields("GW").Value = 0
                    Rs1.Fields("TGW").Value = 0
                End If
                If Text15.Text <> 0 Then
                    If ExpTableStru.FRTCAC = "2" Then
                        Rs1.Fields("MEA").Value = Math.Round(CDbl(Text15.Text), 4)
                        If Text11.Text <> 0 Then
                            Rs1.Fields("TMEA").Value = (Text11.Text - Text10.Text + 1) * Math.Round(CDbl(Text15.Text), 4)
                            If Para2 = "AM" Then TTMEA = TTMEA + (Text11.Text - Text10.Text + 1) * Math.Round(CDbl(Text15.Text), 4) - OTMEA
                            If Para2 = "DL" Then TTMEA = TTMEA - OTMEA
                        Else
                            Rs1.Fields("TMEA").Value = Math.Round(CDbl(Text15.Text), 4)
                            If Para2 = "AM" Then TTMEA = TTMEA + Math.Round(CDbl(Text15.Text), 4) - OTMEA
                            If Para2 = "DL" Then TTMEA = TTMEA - OTMEA
                        End If
                    Else
                        Rs1.Fields("MEA").Value = Math.Round(CDbl(Text15.Text), 2)
                        If Text11.Text <> 0 Then
                            Rs1.Fields("TMEA").Value = (Text11.Text - Text10.Text + 1) * Math.Round(CDbl(Text15.Text), 2)
                            If Para2 = "AM" Then TTMEA = TTMEA + (Text11.Text - Text10.Text + 1) * Math.Round(CDbl(Text15.Text), 2) - OTMEA
                        Else

                            Rs1.Fields("TMEA").Value = Math.Round(CDbl(Text15.Text), 2)
                            If Para2 = "AM" Then TTMEA = TTMEA + Math.Round(CDbl(Text15.Text), 2) - OTMEA
                        End If
                    End If
                Else
                    Rs1.Fields("MEA").Value = 0
                    Rs1.Fields("TMEA").Value = 0
                End If
            End If
            ' PKTL stores "" for blank-only input, while PkTailChr always takes the raw box text.
            If Trim(Text16.Text) <> "" Then
                Rs1.Fields("PKTL").Value = Text16.Text
            Else
                Rs1.Fields("PKTL").Value = ""
            End If
            PkTailChr = Text16.Text
            ' HSCODE only changes when CaseType is "RT" and the box is non-blank, so a blank box
            ' keeps the stored code.
            If CaseType = "RT" Then
                If Trim(Text17.Text) <> "" Then Rs1.Fields("HSCODE").Value = Text17.Text
            End If
            ' RCN links the line to the Rs5 item sought with RECN below. The item identity and the
            ' ten-line description groups are copied from Text118..Text172, PIODNB takes the PINO,
            ' and SHMK is stamped "D".
            Rs1.Fields("RCN").Value = RECN
            Rs1.Fields("CSREC").Value = Text118.Text
            Rs1.Fields("NBR").Value = Text119.Text
            Rs1.Fields("OURNBR").Value = Text120.Text
            Rs1.Fields("PINBR").Value = Text121.Text
            Rs1.Fields("FCTYNBR").Value = Text122.Text
            Rs1.Fields("BRAND").Value = Text125.Text
            Rs1.Fields("MODELA").Value = Text126.Text
            Rs1.Fields("MODELB").Value = Text127.Text
            Rs1.Fields("YEA").Value = Text129.Text
            Rs1.Fields("DES1").Value = Text130.Text
            Rs1.Fields("DES2").Value = Text131.Text
            Rs1.Fields("DES3").Value = Text132.Text
            Rs1.Fields("DES4").Value = Text133.Text
            Rs1.Fields("DES5").Value = Text134.Text
            Rs1.Fields("DES6").Value = Text135.Text
            Rs1.Fields("DES7").Value = Text136.Text
            Rs1.Fields("DES8").Value = Text137.Text
            Rs1.Fields("DES9").Value = Text138.Text
            Rs1.Fields("DES10").Value = Text139.Text
            Rs1.Fields("DESP1").Value = Text140.Text
            Rs1.Fields("DESP2").Value = Text141.Text
            Rs1.Fields("DESP3").Value = Text142.Text
            Rs1.Fields("DESP4").Value = Text143.Text
            Rs1.Fields("DESP5").Value = Text144.Text
            Rs1.Fields("DESP6").Value = Text145.Text
            Rs1.Fields("DESP7").Value = Text146.Text
            Rs1.Fields("DESP8").Value = Text147.Text
            Rs1.Fields("DESP9").Value = Text148.Text
            Rs1.Fields("DESP10").Value = Text149.Text
            Rs1.Fields("DESC1").Value = Text150.Text
            Rs1.Fields("DESC2").Value = Text151.Text
            Rs1.Fields("DESC3").Value = Text152.Text
            Rs1.Fields("DESC4").Value = Text153.Text
            Rs1.Fields("DESC5").Value = Text154.Text
            Rs1.Fields("DESC6").Value = Text155.Text
            Rs1.Fields("DESC7").Value = Text156.Text
            Rs1.Fields("DESC8").Value = Text157.Text
            Rs1.Fields("DESC9").Value = Text158.Text
            Rs1.Fields("DESC10").Value = Text159.Text
            Rs1.Fields("DESE1").Value = Text160.Text
            Rs1.Fields("DESE2").Value = Text161.Text
            Rs1.Fields("DESE3").Value = Text162.Text
            Rs1.Fields("DESE4").Value = Text163.Text
            Rs1.Fields("DESE5").Value = Text164.Text
            Rs1.Fields("DESE6").Value = Text165.Text
            Rs1.Fields("DESE7").Value = Text166.Text
            Rs1.Fields("DESE8").Value = Text167.Text
            Rs1.Fields("DESE9").Value = Text168.Text
            Rs1.Fields("DESE10").Value = Text169.Text
            Rs1.Fields("PIODNB").Value = ExpTableStru.PINO
            Rs1.Fields("FCTY").Value = Text172.Text
            Rs1.Fields("SHMK").Value = "D"
            ' The line is committed before JudgeEachPkgType runs. The CTN value read from Rs1
            ' afterwards drives the grid's type and label columns.
            Rs1.Update()
            JudgeEachPkgType()
            ' Each CTN code maps to a type digit in column 16 and a text label in column 17.
            ' "4MDES" sets only the label, and unlisted codes leave both columns unchanged. Column
            ' 16 is written again further down with Rs5's FCTY value.
            If Rs1.Fields("CTN").Value = "1O0" Then
                DGd1.CurrentRow.Cells(16).Value = "1"
                DGd1.CurrentRow.Cells(17).Value = "一樣一箱"
            ElseIf Rs1.Fields("CTN").Value = "2O1" Then
                DGd1.CurrentRow.Cells(16).Value = "2"
                DGd1.CurrentRow.Cells(17).Value = "多樣一箱(1)"
            ElseIf Rs1.Fields("CTN").Value = "2O2" Then
                DGd1.CurrentRow.Cells(16).Value = "2"
                DGd1.CurrentRow.Cells(17).Value = "多樣一箱(中)"
            ElseIf Rs1.Fields("CTN").Value = "2O3" Then
                DGd1.CurrentRow.Cells(16).Value = "2"
                DGd1.CurrentRow.Cells(17).Value = "多樣一箱(尾)"
            ElseIf Rs1.Fields("CTN").Value = "3O4" Then
                DGd1.CurrentRow.Cells(16).Value = "3"
                DGd1.CurrentRow.Cells(17).Value = "一樣多箱"
            ElseIf Rs1.Fields("CTN").Value = "4M5" Then
                DGd1.CurrentRow.Cells(16).Value = "4"
                DGd1.CurrentRow.Cells(17).Value = "多樣多箱主項(1)"
            ElseIf Rs1.Fields("CTN").Value = "4M6" Then
                DGd1.CurrentRow.Cells(16).Value = "4"
                DGd1.CurrentRow.Cells(17).Value = "多樣多箱主項(中)"
            ElseIf Rs1.Fields("CTN").Value = "4M7" Then
                DGd1.CurrentRow.Cells(16).Value = "4"
                DGd1.CurrentRow.Cells(17).Value = "多樣多箱主項(尾)"
            ElseIf Rs1.Fields("CTN").Value = "5P" Then
                DGd1.CurrentRow.Cells(16).Value = "5"
                DGd1.CurrentRow.Cells(17).Value = "零件分裝主項"
            ElseIf Rs1.Fields("CTN").Value = "5PM" Then
                DGd1.CurrentRow.Cells(16).Value = "5"
                DGd1.CurrentRow.Cells(17).Value = "零件分裝主項"
            ElseIf Rs1.Fields("CTN").Value = "4MDES" Then
                DGd1.CurrentRow.Cells(17).Value = "多樣多箱明細"
            ElseIf Rs1.Fields("CTN").Value = "5PDES" Then
                DGd1.CurrentRow.Cells(16).Value = "5"
                DGd1.CurrentRow.Cells(17).Value = "零件分裝明細"
            Else
            End If
            Rs5.Requery()
            Rs5.Index = "ITMREC"
            Rs5.Seek(RECN)

            ' Every DBNull field on the item is replaced and committed: type 202 (ADO adVarWChar)
            ' gets "" and every other type gets 0. The slot test below uses And, which evaluates
            ' Trim even when the field is null. The sums over the BQ fields also need numbers, so
            ' this cleanup must come first.
            For j As Integer = 0 To Rs5.Fields.Count - 1
                If IsDBNull(Rs5.Fields(j).Value) Then
                    If Rs5.Fields(j).Type = 202 Then
                        Rs5.Fields(j).Value = ""
                    Else
                        Rs5.Fields(j).Value = 0
                    End If
                    Rs5.Update()
                End If
            Next
            Rs5.Update()
            MainItemMea = Rs5.Fields("CFTCBM").Value
            VOTP1 = "N"
            ' Ten slot pairs, PK01/BQ01 to PK10/BQ10, pair a packing number with a quantity. The
            ' scan stops at whichever comes first: a slot holding ExpTableStru.PKNO, or an empty
            ' slot. Setting ALLOTP to 11 ends the For loop after the current pass. A matched slot
            ' whose BQ is not above zero takes QTYCHK2; otherwise QTYCHK is added to it. If all
            ' ten slots hold other numbers, nothing is recorded.
            For ALLOTP As Integer = 1 To 10
                OTEXPN = "PK" + Format(ALLOTP, "00")
                BB = "BQ" + Format(ALLOTP, "00")
                If Not IsDBNull(Rs5.Fields(OTEXPN).Value) And Not Trim(Rs5.Fields(OTEXPN).Value) = "" Then
                    If Rs5.Fields(OTEXPN).Value = ExpTableStru.PKNO Then
                        VOTP1 = "Y"
                        If Rs5.Fields(BB).Value <= 0 Then
                            Rs5.Fields(BB).Value = QTYCHK2
                            Rs5.Fields("PSHQTY").Value = QTYCHK2
                        Else
                            Rs5.Fields(BB).Value = Rs5.Fields(BB).Value + QTYCHK
                            Rs5.Fields("PSHQTY").Value = Rs5.Fields(BB).Value
                        End If
                        Rs5.Update()
                        ALLOTP = 11
                    End If
                Else
                    ' VOTP1 is always "N" at this point, because a match would already have ended
                    ' the loop.
                    If VOTP1 = "N" Then
                        Rs5.Fields(OTEXPN).Value = ExpTableStru.PKNO
                        Rs5.Fields(BB).Value = QTYCHK
                        Rs5.Fields("PSHQTY").Value = QTYCHK
                        Rs5.Update()
                        ALLOTP = 11
                    End If
                End If
            Next
            ' TSHQTY is the sum of the ten slot quantities, so it already includes the update just
            ' made.
            Rs5.Fields("TSHQTY").Value = Rs5.Fields("BQ01").Value + Rs5.Fields("BQ02").Value + Rs5.Fields("BQ03").Value + Rs5.Fields("BQ04").Value + Rs5.Fields("BQ05").Value + Rs5.Fields("BQ06").Value + Rs5.Fields("BQ07").Value + Rs5.Fields("BQ08").Value + Rs5.Fields("BQ09").Value + Rs5.Fields("BQ10").Value

            ' The packing parameters are copied onto the item only when both carton numbers are
            ' non-zero.
            If Not Text10.Text = 0 And Not Text11.Text = 0 Then
                Rs5.Fields("PK1").Value = Text10.Text
                Rs5.Fields("PK2").Value = Text11.Text
                Rs5.Fields("QNTY").Value = Text12.Text
                Rs5.Fields("NW").Value = Text13.Text
                Rs5.Fields("GW").Value = Text14.Text
                Rs5.Fields("PACK").Value = Text15.Text
                Rs5.Fields("PKTL").Value = Text16.Text
            End If
            ' The outstanding quantity is QTY minus the ten slots. When it is positive it goes to
            ' BQ20, and if QNTY is positive, BQ19 gets the whole cartons and BQ18 the leftover
            ' pieces. Example: QTY 100, slots summing 30 and QNTY 12 give BQ20 70, BQ19 5 and BQ18
            ' 10. With QNTY zero, BQ19 and BQ18 keep their values. When nothing is outstanding,
            ' all three are zeroed.
            If Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value > 0 Then
                Rs5.Fields("BQ20").Value = (Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value)
                Rs5.Fields("MEMK").Value = ""
                If Rs5.Fields("QNTY").Value > 0 And Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value > 0 Then
                    Rs5.Fields("BQ19").Value = Int((Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value) / Rs5.Fields("QNTY").Value)
                    Rs5.Fields("BQ18").Value = Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value - (Rs5.Fields("QNTY").Value * Int((Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value) / Rs5.Fields("QNTY").Value))
                End If
            Else
                Rs5.Fields("BQ20").Value = 0
                Rs5.Fields("MEMK").Value = ""
                Rs5.Fields("BQ19").Value = 0
                Rs5.Fields("BQ18").Value = 0
            End If
            If (Rs5.Fields("QNTY").Value = 0 Or Rs5.Fields("PACK").Value = 0 Or Rs5.Fields("NW").Value = 0 Or Rs5.Fields("GW").Value = 0) Then
            End If
            ' Grid columns 14 to 16 take NBR, DESP1 and FCTY from the item. The write to column 16
            ' replaces the type digit set from the CTN code.
            DGd1.CurrentRow.Cells(14).Value = Rs5.Fields("NBR").Value
            DGd1.CurrentRow.Cells(15).Value = Rs5.Fields("DESP1").Value
            DGd1.CurrentRow.Cells(16).Value = Rs5.Fields("FCTY").Value
            Rs5.Update()
            ' The three boxes show QTY, TSHQTY and their difference. Example: 100, 30 and 70.
            Text28.Text = Rs5.Fields("QTY").Value
            Text29.Text = Rs5.Fields("TSHQTY").Value
            Text210.Text = Rs5.Fields("QTY").Value - Rs5.Fields("TSHQTY").Value
            ' MainItemMea was read before the slot update. The line's CFTCBM is synced to it only
            ' when the trimmed values differ, which avoids an extra Update.
            If Trim(Rs1.Fields("CFTCBM").Value) <> Trim(MainItemMea) Then
                Rs1.Fields("CFTCBM").Value = MainItemMea
                Rs1.Update()
            End If
            DGd1.CurrentRow.Cells(8).Value = Rs1.Fields("CTN1").Value
            ' DoStdPkgToPiFcty only runs for a complete line. STA, STB and STM need PK1, NW, GW,
            ' MEA and SQ non-zero plus a non-blank PIODNB. MINYGO never calls it. Other case types
            ' also need PK2, and a Version/FRTCAC pair of TW with "1" or CN with "2".
            If (CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM") Then
                If Rs1.Fields("PK1").Value <> 0 And Rs1.Fields("NW").Value <> 0 And Rs1.Fields("GW").Value <> 0 And Rs1.Fields("MEA").Value <> 0 And Rs1.Fields("SQ").Value <> 0 And Trim(Rs1.Fields("PIODNB").Value) <> "" Then
                    DoStdPkgToPiFcty()
                End If
            ElseIf CaseType = "MINYGO" Then
            Else
                If Rs1.Fields("PK1").Value <> 0 And Rs1.Fields("PK2").Value <> 0 And Rs1.Fields("NW").Value <> 0 And Rs1.Fields("GW").Value <> 0 And Rs1.Fields("MEA").Value <> 0 And Rs1.Fields("SQ").Value <> 0 And Trim(Rs1.Fields("PIODNB").Value) <> "" Then
                    If Version = "TW" And ExpTableStru.FRTCAC = "1" Then
                        DoStdPkgToPiFcty()
                    End If
                    If Version = "CN" And ExpTableStru.FRTCAC = "2" Then
                        DoStdPkgToPiFcty()
                    End If
                End If
            End If
            ' The grid row takes the normalised box values here, before any status text replaces
            ' Text10.
            QTYCHK = 0
            QTYCHK2 = 0
            DGd1.CurrentRow.Cells(4).Value = Text10.Text
            DGd1.CurrentRow.Cells(6).Value = Text11.Text
            DGd1.CurrentRow.Cells(10).Value = Text12.Text
            DGd1.CurrentRow.Cells(11).Value = Text13.Text
            DGd1.CurrentRow.Cells(12).Value = Text14.Text
            DGd1.CurrentRow.Cells(13).Value = Text15.Text
            DGd1.CurrentRow.Cells(7).Value = Text16.Text
            TEMPI = "N"
            If NETORSIN = "NET1" Or NETORSIN = "SIN" Then
            Else
            End If
        Else
            ' Lines without a PINO are only rewritten in amend mode. Text12, Q and SQ are not
            ' touched, and the boxes are not normalised first, so the numeric comparisons expect
            ' numeric text. The same ten boxes, Text18 to Text117, fill all four description
            ' groups.
            If Para2 = "AM" Then
                If Not Text10.Text = 0 Then
                    Rs1.Fields("PK1").Value = Text10.Text
                    Rs1.Fields("S1").Value = "NO."
                Else
                    Rs1.Fields("PK1").Value = 0
                    Rs1.Fields("S1").Value = ""
                End If
                If Not Text11.Text = 0 Then
                    Rs1.Fields("PK2").Value = Text11.Text
                    Rs1.Fields("S2").Value = "-"
                    Rs1.Fields("A1").Value = "@"
                    If Text10.Text = 0 Then
                        Rs1.Fields("PK1").Value = Text11.Text
                    End If
                    Rs1.Fields("CTN1").Value = (Text11.Text - Text10.Text + 1)
                    If Para2 = "AM" Then TTPKG = TTPKG + (Text11.Text - Text10.Text + 1) - OCTN1
                Else
                    Rs1.Fields("PK2").Value = 0
                    Rs1.Fields("S2").Value = ""
                    Rs1.Fields("A1").Value = ""
                    If Not Text10.Text = 0 Then
                        Rs1.Fields("CTN1").Value = 1
                    End If
                    If Para2 = "AM" Then TTPKG = TTPKG + 1 - OCTN1
                End If
                If Text13.Text <> 0 Then
                    Rs1.Fields("NW").Value = Text13.Text
                    If Text11.Text <> 0 Then
                        Rs1.Fields("TNW").Value = (Text11.Text - Text10.Text + 1) * Text13.Text
                    Else
                        Rs1.Fields("TNW").Value = Text13.Text
                    End If
                Else
                    Rs1.Fields("NW").Value = 0
                    Rs1.Fields("TNW").Value = 0
                End If
                If Text14.Text <> 0 Then
                    Rs1.Fields("GW").Value = Text14.Text
                    If Text11.Text <> 0 Then
                        Rs1.Fields("TGW").Value = (Text11.Text - Text10.Text + 1) * Text14.Text
                        If Para2 = "AM" Then TTGW = TTGW + (Text11.Text - Text10.Text + 1) * Text14.Text - OTGW
                    Else
                        Rs1.Fields("TGW").Value = Text14.Text
                        If Para2 = "AM" Then TTGW = TTGW + Text14.Text - OTGW
                    End If
                Else
                    Rs1.Fields("GW").Value = 0
                    Rs1.Fields("TGW").Value = 0
                End If
                If Text15.Text <> 0 Then
                    If ExpTableStru.FRTCAC = "2" Then
                        Rs1.Fields("MEA").Value = Math.Round(CDbl(Text15.Text), 4)
                        If Text11.Text <> 0 Then
                            Rs1.Fields("TMEA").Value = (Text11.Text - Text10.Text + 1) * Math.Round(CDbl(Text15.Text), 4)
                            If Para2 = "AM" Then TTMEA = TTMEA + (Text11.Text - Text10.Text + 1) * Math.Round(CDbl(Text15.Text), 4) - OTMEA
                        Else
                            Rs1.Fields("TMEA").Value = Math.Round(CDbl(Text15.Text), 4)
                            If Para2 = "AM" Then TTMEA = TTMEA + Math.Round(CDbl(Text15.Text), 4) - OTMEA
                        End If
                    Else
                        Rs1.Fields("MEA").Value = Math.Round(CDbl(Text15.Text), 2)
                        If Text11.Text <> 0 Then
                            Rs1.Fields("TMEA").Value = (Text11.Text - Text10.Text + 1) * Math.Round(CDbl(Text15.Text), 2)
                            If Para2 = "AM" Then TTMEA = TTMEA + (Text11.Text - Text10.Text + 1) * Math.Round(CDbl(Text15.Text), 2) - OTMEA
                        Else

                            Rs1.Fields("TMEA").Value = Math.Round(CDbl(Text15.Text), 2)
                            If Para2 = "AM" Then TTMEA = TTMEA + Math.Round(CDbl(Text15.Text), 2) - OTMEA
                        End If
                    End If
                Else
                    Rs1.Fields("MEA").Value = 0
                    Rs1.Fields("TMEA").Value = 0
                End If
                If Trim(Text16.Text) <> "" Then
                    Rs1.Fields("PKTL").Value = Text16.Text
                Else
                    Rs1.Fields("PKTL").Value = ""
                End If
                PkTailChr = Text16.Text
                If CaseType = "RT" Then
                    If Trim(Text17.Text) <> "" Then Rs1.Fields("HSCODE").Value = Text17.Text
                End If
                Rs1.Fields("DES1").Value = Text18.Text
                Rs1.Fields("DES2").Value = Text19.Text
                Rs1.Fields("DES3").Value = Text110.Text
                Rs1.Fields("DES4").Value = Text111.Text
                Rs1.Fields("DES5").Value = Text112.Text
                Rs1.Fields("DES6").Value = Text113.Text
                Rs1.Fields("DES7").Value = Text114.Text
                Rs1.Fields("DES8").Value = Text115.Text
                Rs1.Fields("DES9").Value = Text116.Text
                Rs1.Fields("DES10").Value = Text117.Text
                Rs1.Fields("DESP1").Value = Text18.Text
                Rs1.Fields("DESP2").Value = Text19.Text
                Rs1.Fields("DESP3").Value = Text110.Text
                Rs1.Fields("DESP4").Value = Text111.Text
                Rs1.Fields("DESP5").Value = Text112.Text
                Rs1.Fields("DESP6").Value = Text113.Text
                Rs1.Fields("DESP7").Value = Text114.Text
                Rs1.Fields("DESP8").Value = Text115.Text
                Rs1.Fields("DESP9").Value = Text116.Text
                Rs1.Fields("DESP10").Value = Text117.Text
                Rs1.Fields("DESC1").Value = Text18.Text
                Rs1.Fields("DESC2").Value = Text19.Text
                Rs1.Fields("DESC3").Value = Text110.Text
                Rs1.Fields("DESC4").Value = Text111.Text
                Rs1.Fields("DESC5").Value = Text112.Text
                Rs1.Fields("DESC6").Value = Text113.Text
                Rs1.Fields("DESC7").Value = Text114.Text
                Rs1.Fields("DESC8").Value = Text115.Text
                Rs1.Fields("DESC9").Value = Text116.Text
                Rs1.Fields("DESC10").Value = Text117.Text
                Rs1.Fields("DESE1").Value = Text18.Text
                Rs1.Fields("DESE2").Value = Text19.Text
                Rs1.Fields("DESE3").Value = Text110.Text
                Rs1.Fields("DESE4").Value = Text111.Text
                Rs1.Fields("DESE5").Value = Text112.Text
                Rs1.Fields("DESE6").Value = Text113.Text
                Rs1.Fields("DESE7").Value = Text114.Text
                Rs1.Fields("DESE8").Value = Text115.Text
                Rs1.Fields("DESE9").Value = Text116.Text
                Rs1.Fields("DESE10").Value = Text117.Text
                Rs1.Update()
            End If
            If Para2 = "DL" Then
                Rs1.Requery()
                Rs1.Index = "ITMREC"
                Rs1.Seek(CDbl(PKREC))
                ' Before a line marked NMK "L" is deleted, the marker passes to the previous line
                ' if that line has "Y". When the deleted line is first, or the only one, the
                ' cursor returns to that same line. Its NMK is already "L", so nothing changes.
                If Rs1.Fields("NMK").Value = "L" Then
                    Rs1.Requery()
                    Rs1.Index = "ITMREC"
                    Rs1.Seek(CDbl(PKREC))
                    If Rs1.RecordCount > 1 Then
                        Rs1.MovePrevious()
                        If Rs1.BOF Then Rs1.MoveNext()
                    End If
                    If Rs1.Fields("NMK").Value = "Y" Then
                        Rs1.Fields("NMK").Value = "L"
                        Rs1.Update()
                    End If
                End If
            End If
        End If
        ' After the row is removed, the remaining rows are renumbered 1, 2, 3… in ITMREC order and
        ' the totals are rebuilt. Example: rows 1, 2, 4, 5 left after deleting 3 become 1, 2, 3,
        ' 4.
        If Para2 = "DL" Then
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            Rs1.Seek(CDbl(PKREC))
            Rs1.Delete()
            Rs1.Update()
            If Rs1.RecordCount > 0 Then
                Rs1.Requery()
                Rs1.Index = "ITMREC"
                Rs1.MoveFirst()
                TTNW = 0
                TTGW = 0
                TTMEA = 0
                TTPKG = 0
                LASTPKG = 0
                PKRECNO = 1
                ' Each row is committed, the recordset is requeried, and the row is found again by
                ' its new number before moving on. TTPKG and CTN1 use the same carton count as the
                ' amend path. LASTPKG ends as the last carton number of the last row that has one.
                ' TTNW is rebuilt here but not shown in the label.
                Do Until Rs1.EOF
                    Rs1.Fields("ITMREC").Value = PKRECNO
                    If Rs1.Fields("TNW").Value <> 0 Then TTNW = TTNW + Rs1.Fields("TNW").Value
                    If Rs1.Fields("TGW").Value <> 0 Then TTGW = TTGW + Rs1.Fields("TGW").Value
                    If Rs1.Fields("TMEA").Value <> 0 Then TTMEA = TTMEA + Rs1.Fields("TMEA").Value
                    If Rs1.Fields("PK2").Value <> 0 And Rs1.Fields("PK1").Value <> 0 Then
                        TTPKG = TTPKG + Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1
                        Rs1.Fields("CTN1").Value = Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1
                        LASTPKG = Rs1.Fields("PK2").Value
                    Else
                        If Rs1.Fields("PK1").Value <> 0 Then
                            TTPKG = TTPKG + 1
                            Rs1.Fields("CTN1").Value = 1
                            LASTPKG = Rs1.Fields("PK1").Value
                        Else
                            Rs1.Fields("CTN1").Value = 0
                        End If
                    End If
                    Rs1.Update()
                    Rs1.Requery()
                    Rs1.Index = "ITMREC"
                    Rs1.Seek(CDbl(PKRECNO))
                    If Not Rs1.EOF Then
                        Rs1.MoveNext()
                    Else
                        Exit Do
                    End If
                    PKRECNO = PKRECNO + 1
                Loop
                ' The label's measurement unit follows FRTCAC: CBM for "2", CFT otherwise.
                If ExpTableStru.FRTCAC = "2" Then
                    LabelNwGw.Text = "目前實際計算:" & TTPKG & "箱, 總材積:" & TTMEA & "CBM, 總毛重:" & TTGW & "KGS 尾箱號:" & LASTPKG
                Else
                    LabelNwGw.Text = "目前實際計算:" & TTPKG & "箱, 總材積:" & TTMEA & "CFT, 總毛重:" & TTGW & "KGS 尾箱號:" & LASTPKG
                End If
            End If
                ' With more than three rows left, the view starts at the row found at PKREC-3;
                ' otherwise, or when that seek reaches EOF, it starts at the top. Text10 shows a
                ' deletion notice and PkItemChoose reloads the screen. With no rows left, the user
                ' is told the packing list is empty, connections close, and EXPALL is shown.
                If Rs1.RecordCount > 0 Then
                    If Rs1.RecordCount > 3 Then
                        Rs1.Requery()
                        Rs1.Index = "ITMREC"
                        Rs1.Seek(PKREC - 3)
                        If Not Rs1.EOF Then
                            BeginShowRs1 = "N"
                            BgnItemRs1 = Rs1.Fields("ITMREC").Value
                        Else
                            BeginShowRs1 = "Y"
                        End If
                    Else
                        BeginShowRs1 = "Y"
                    End If
                    AmDLTrn = "1"
                    Text10.Text = "刪除了"
                    PkItemChoose()
                Else
                    MsgBox("此張裝箱單已經沒有資料了 !")
                    CloseRsConn()
                    Close()
                    EXPALL.Show()
                End If
        End If
        QTYCHK = 0
        QTYCHK2 = 0
        ' In amend mode the grid row is refreshed before Text10 is overwritten with a status
        ' message. The label shows the totals as adjusted by differences, and LASTPKG keeps its
        ' earlier value.
        If Para2 = "AM" Then
            DGd1.CurrentRow.Cells(4).Value = Text10.Text
            DGd1.CurrentRow.Cells(6).Value = Text11.Text
            DGd1.CurrentRow.Cells(10).Value = Text12.Text
            DGd1.CurrentRow.Cells(11).Value = Text13.Text
            DGd1.CurrentRow.Cells(12).Value = Text14.Text
            DGd1.CurrentRow.Cells(13).Value = Text15.Text
            DGd1.CurrentRow.Cells(7).Value = Text16.Text
            If ExpTableStru.FRTCAC = "2" Then
                LabelNwGw.Text = "目前實際計算:" & TTPKG & "箱, 總材積:" & TTMEA & "CBM, 總毛重:" & TTGW & "KGS 尾箱號:" & LASTPKG
            Else
                LabelNwGw.Text = "目前實際計算:" & TTPKG & "箱, 總材積:" & TTMEA & "CFT, 總毛重:" & TTGW & "KGS 尾箱號:" & LASTPKG
            End If
            Text10.Text = "改好了"
        End If
        ' All edit boxes, including Text17, end disabled in every mode until the next edit enables
        ' them.
        Text10.Enabled = False
        Text11.Enabled = False
        Text12.Enabled = False
        Text13.Enabled = False
        Text14.Enabled = False
        Text15.Enabled = False
        Text16.Enabled = False
        Text17.Enabled = False
    End Sub
End Class
