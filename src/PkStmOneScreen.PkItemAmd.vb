' Saves the edits made on the packing-item screen for the row selected in DGd1, either amending it
' (Para2 "AM") or deleting it (Para2 "DL"). The packing row is found in Rs1 by seeking PKREC on
' the ITMREC index. The start carton, end carton, per-carton quantity, weights and measure in
' Text10 to Text15 are turned into line totals and written back, and the form totals TTPKG, TTGW
' and TTMEA are corrected by the difference from the old values OCTN1, OTGW and OTMEA. When
' ExpTableStru.PINO is set, the linked order line in Rs5 (found by RECN) also gets its
' shipped-quantity slots and leftover breakdown updated. A delete removes the Rs1 row, renumbers
' the remaining rows, rebuilds every total from them and then hands control to PkItemChoose, or
' closes the form when nothing is left.
Imports ADODB
Imports System.Math

Partial Public Class PkStmOneScreen
    Inherits Form

    ''' <summary>
    ''' Works entirely through form-level state. PKREC and RECN pick the records, and Para2 chooses
    ''' amend or delete. CaseType, Version and ExpTableStru.FRTCAC decide which branches and which
    ''' rounding apply, and QTYCHK and QTYCHK2 carry the quantity to book against the order line.
    ''' Rs1 must already be open and able to use an index named ITMREC.
    ''' </summary>
    Sub PkItemAmd()             '<== RECORD的 TABEL 有變動時,在此SUB:PkItemAmd修改紀錄欄位
        ' Requery first so the seek sees the latest saved rows. An ADO Seek only works after Index
        ' is set, so these three calls must stay in this order.
        Rs1.Requery()
        Rs1.Index = "ITMREC"
        Rs1.Seek(CDbl(PKREC))

        ' A non-empty order number means the packing row is tied to an order line in Rs5, so the
        ' full save path runs. Without one, only the packing fields are written on amend, or the
        ' NMK marker is moved on delete.
        If Not ExpTableStru.PINO = "" Then
            ' On delete the numeric boxes are switched back on before their values are read and
            ' the record is removed.
            If Para2 = "DL" Then
                Text10.Enabled = True
                Text12.Enabled = True
                Text13.Enabled = True
                Text14.Enabled = True
                Text15.Enabled = True
                Text16.Enabled = True
            End If
            ' Each numeric box is normalised: zero or blank becomes the text "0", and anything
            ' else is rewritten as its Double value. This lets the later "= 0" tests and CDbl
            ' calls work on plain numbers. IPK1 keeps the starting carton number only when one was
            ' given.
            If Text10.Text = 0 Or Trim(Text10.Text) = "" Then
                Text10.Text = CStr(0)
            Else
                Text10.Text = CDbl(Text10.Text)
                IPK1 = Text10.Text
            End If
            If Text11.Text = 0 Or Trim(Text11.Text) = "" Then
                Text11.Text = CStr(0)
            Else
                Text11.Text = CDbl(Text11.Text)
            End If
            If Text12.Text = 0 Or Trim(Text12.Text) = "" Then
                Text12.Text = CStr(0)
            Else
                Text12.Text = CDbl(Text12.Text)

            End If
            If Text13.Text = 0 Or Trim(Text13.Text) = "" Then
                Text13.Text = CStr(0)
            Else
                Text13.Text = CDbl(Text13.Text)
            End If
            If Text14.Text = 0 Or Trim(Text14.Text) = "" Then
                Text14.Text = CStr(0)
            Else
                Text14.Text = CDbl(Text14.Text)
            End If
            If Text15.Text = 0 Or Trim(Text15.Text) = "" Then
                Text15.Text = CStr(0)
            Else
                Text15.Text = CDbl(Text15.Text)
            End If
            ' PK1 holds the first carton number and S1 its "NO." prefix; both are cleared when no
            ' start number is given.
            If Not Text10.Text = 0 Then
                Rs1.Fields("PK1").Value = Text10.Text
                Rs1.Fields("S1").Value = "NO."
            Else
                Rs1.Fields("PK1").Value = 0
                Rs1.Fields("S1").Value = ""
            End If
            ' A non-zero end carton makes this a carton range. The carton count is end minus start
            ' plus one: Text10 = 5 and Text11 = 8 give CTN1 = 4, and with 12 pieces per carton
            ' (Text12) Q = 48. If no start was typed, PK1 takes the end number, but the count and
            ' Q are still computed with Text10 as 0.
            If Not Text11.Text = 0 Then
                Rs1.Fields("PK2").Value = Text11.Text
                Rs1.Fields("S2").Value = "-"
                Rs1.Fields("A1").Value = "@"

                If Text10.Text = 0 Then
                    Rs1.Fields("PK1").Value = Text11.Text
                End If
                Rs1.Fields("Q").Value = ((CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text12.Text))
                Rs1.Fields("CTN1").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1)
                ' On amend the running package total is corrected by the change only. With OCTN1 =
                ' 3 and a new count of 4, TTPKG rises by 1; shrinking the range lowers it the same
                ' way.
                If Para2 = "AM" Then
                    TTPKG = TTPKG + ((CDbl(Text11.Text) - CDbl(Text10.Text) + 1)) - OCTN1
                End If
            Else
                Rs1.Fields("PK2").Value = 0
                Rs1.Fields("S2").Value = ""
                Rs1.Fields("A1").Value = ""
                Rs1.Fields("Q").Value = Text12.Text
                If Not Text10.Text = 0 Then
                    Rs1.Fields("CTN1").Value = 1
                End If
                If Para2 = "AM" Then
                    TTPKG = TTPKG + 1 - OCTN1
                End If
            End If
            ' SQ stores the per-carton quantity separately from Q, which is the quantity for the
            ' whole line.
            If Not Text12.Text = 0 Then
                Rs1.Fields("SQ").Value = Text12.Text
            Else
                Rs1.Fields("SQ").Value = 0
            End If
            ' NW and GW are per-carton weights. When a range is given, TNW and TGW multiply them
            ' by the carton count, e.g. 4 cartons at 2.5 kg give 10 kg; otherwise they equal the
            ' single-carton weight. On amend only TTGW is corrected, again by subtracting the old
            ' total OTGW before adding the new one.
            If Not Text13.Text = 0 Then
                Rs1.Fields("NW").Value = Text13.Text
                If Not Text11.Text = 0 Then
                    Rs1.Fields("TNW").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text13.Text)
                Else
                    Rs1.Fields("TNW").Value = Text13.Text
                End If
            Else
                Rs1.Fields("NW").Value = 0
                Rs1.Fields("TNW").Value = 0
            End If
            If Not Text14.Text = 0 Then
                Rs1.Fields("GW").Value = Text14.Text
                If Not Text11.Text = 0 Then
                    Rs1.Fields("TGW").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text14.Text)
                    If Para2 = "AM" Then
                        TTGW = TTGW + ((CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text14.Text)) - OTGW
                    End If
                Else
                    Rs1.Fields("TGW").Value = Text14.Text
                    If Para2 = "AM" Then
                        TTGW = TTGW + CDbl(Text14.Text) - OTGW
                    End If
                End If
            Else
                Rs1.Fields("GW").Value = 0
                Rs1.Fields("TGW").Value = 0
            End If
            ' MEA is rounded to 4 decimals when FRTCAC is "2" and to 2 decimals otherwise,
            ' matching the CBM or CFT unit shown in LabelNwGw. TMEA multiplies the rounded value,
            ' so 0.12345 CBM over 4 cartons gives 0.1235 × 4 = 0.494.
            If Not Text15.Text = 0 Then
                If ExpTableStru.FRTCAC = "2" Then
                    Rs1.Fields("MEA").Value = Round(CDbl(Text15.Text), 4)
                    If Not Text11.Text = 0 Then

                        Rs1.Fields("TMEA").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Round(CDbl(Text15.Text), 4)

                        If Para2 = "AM" Then
                            TTMEA = TTMEA + ((CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Round(CDbl(Text15.Text), 4)) - OTMEA
                        End If
                        ' On delete in the CBM case the old measure is taken off TTMEA here. After
                        ' the record is removed, the totals are rebuilt from the remaining rows in
                        ' any case.
                        If Para2 = "DL" Then
                            TTMEA = TTMEA - OTMEA
                        End If
                    Else
                        Rs1.Fields("TMEA").Value = Round(CDbl(Text15.Text), 4)
                        If Para2 = "AM" Then
                            TTMEA = TTMEA + Round(CDbl(Text15.Text), 4) - OTMEA
                        End If
                        If Para2 = "DL" Then
                            TTMEA = TTMEA - OTMEA
                        End If
                    End If
                Else
                    Rs1.Fields("MEA").Value = Round(CDbl(Text15.Text), 2)
                    If Not Text11.Text = 0 Then

                        Rs1.Fields("TMEA").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Round(CDbl(Text15.Text), 2)

                        If Para2 = "AM" Then
                            TTMEA = TTMEA + ((CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Round(CDbl(Text15.Text), 2)) - OTMEA
                        End If
                    Else
                        Rs1.Fields("TMEA").Value = Round(CDbl(Text15.Text), 2)
                        If Para2 = "AM" Then
                            TTMEA = TTMEA + Round(CDbl(Text15.Text), 2) - OTMEA
                        End If
                    End If
                End If
            Else
                Rs1.Fields("MEA").Value = 0
                Rs1.Fields("TMEA").Value = 0
            End If
            ' The tail text from Text16 is kept both on the row (PKTL) and in the form-level
            ' PkTailChr.
            If Not Trim(Text16.Text) = "" Then
                Rs1.Fields("PKTL").Value = Text16.Text
            Else
                Rs1.Fields("PKTL").Value = ""
            End If
            PkTailChr = Text16.Text
            ' HSCODE is written only for CaseType "RT", and an empty box leaves the stored code
            ' unchanged.
            If CaseType = "RT" Then
                If Not Trim(Text17.Text) = "" Then
                    Rs1.Fields("HSCODE").Value = Text17.Text
                End If
            End If

            ' RCN links this packing row to the order line later sought in Rs5. The remaining
            ' boxes are copied one-to-one into the identification fields and the four description
            ' families. PIODNB takes the order number, and SHMK is set to "D".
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


            ' The packing row is committed before JudgeEachPkgType runs; the CTN code read right
            ' after that call decides the grid labels below.
            Rs1.Update()

            JudgeEachPkgType()
            ' Maps the CTN code to grid column 16 (package type number 1 to 5) and column 17 (its
            ' Chinese label). The labels cover one or several items per carton, first, middle and
            ' last positions, main and detail rows, and part splits. "4MDES" sets only the label,
            ' and an unknown code leaves both cells as they were.
            If Rs1.Fields("CTN").Value = "1O0" Then
                DGd1.CurrentRow.Cells(16).Value = "1"
                DGd1.CurrentRow.Cells(17).Value = "一樣一箱"
            Else
                If Rs1.Fields("CTN").Value = "2O1" Then
                    DGd1.CurrentRow.Cells(16).Value = "2"
                    DGd1.CurrentRow.Cells(17).Value = "多樣一箱(1)"
                Else
                    If Rs1.Fields("CTN").Value = "2O2" Then
                        DGd1.CurrentRow.Cells(16).Value = "2"
                        DGd1.CurrentRow.Cells(17).Value = "多樣一箱(中)"
                    Else
                        If Rs1.Fields("CTN").Value = "2O3" Then
                            DGd1.CurrentRow.Cells(16).Value = "2"
                            DGd1.CurrentRow.Cells(17).Value = "多樣一箱(尾)"
                        Else
                            If Rs1.Fields("CTN").Value = "3O4" Then
                                DGd1.CurrentRow.Cells(16).Value = "3"
                                DGd1.CurrentRow.Cells(17).Value = "一樣多箱"
                            Else
                                If Rs1.Fields("CTN").Value = "4M5" Then
                                    DGd1.CurrentRow.Cells(16).Value = "4"
                                    DGd1.CurrentRow.Cells(17).Value = "多樣多箱主項(1)"
                                Else

                                    If Rs1.Fields("CTN").Value = "4M6" Then
                                        DGd1.CurrentRow.Cells(16).Value = "4"
                                        DGd1.CurrentRow.Cells(17).Value = "多樣多箱主項(中)"
                                    Else
                                        If Rs1.Fields("CTN").Value = "4M7" Then
                                            DGd1.CurrentRow.Cells(16).Value = "4"
                                            DGd1.CurrentRow.Cells(17).Value = "多樣多箱主項(尾)"
                                        Else

                                            If Rs1.Fields("CTN").Value = "5P" Then
                                                DGd1.CurrentRow.Cells(16).Value = "5"
                                                DGd1.CurrentRow.Cells(17).Value = "零件分裝主項"
                                            Else
                                                If Rs1.Fields("CTN").Value = "5PM" Then
                                                    DGd1.CurrentRow.Cells(16).Value = "5"
                                                    DGd1.CurrentRow.Cells(17).Value = "零件分裝主項"
                                                Else
                                                    If Rs1.Fields("CTN").Value = "4MDES" Then
                                                        DGd1.CurrentRow.Cells(17).Value = "多樣多箱明細"
                                                    Else
                                                        If Rs1.Fields("CTN").Value = "5PDES" Then
                                                            DGd1.CurrentRow.Cells(16).Value = "5"
                                                            DGd1.CurrentRow.Cells(17).Value = "零件分裝明細"
                                                        Else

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
                End If
            End If


            ' Rs5 is positioned on the order line whose ITMREC equals RECN, using the same
            ' requery, index, seek order as Rs1.
            Rs5.Requery()
            Rs5.Index = "ITMREC"
            Rs5.Seek(RECN)
            ' Every null field is replaced, with a save after each one. Fields of type 202
            ' (adVarWChar) get an empty string and all other types get 0. This means the slot
            ' comparisons and the BQ sums below never meet DBNull.
            For II = 0 To Rs5.Fields.Count - 1

                If IsDBNull(Rs5.Fields(II).Value) Then
                    If Rs5.Fields(II).Type = 202 Then
                        Rs5.Fields(II).Value = ""
                    Else

                        Rs5.Fields(II).Value = 0
                    End If
                    Rs5.Update()
                End If

            Next II
            Rs5.Update()
            ' MainItemMea captures the order line's CFTCBM so it can be copied onto the packing
            ' row further down.
            MainItemMea = Rs5.Fields("CFTCBM").Value
            VOTP1 = "N"
            ' Ten slot pairs, PK01 to PK10 with BQ01 to BQ10, record how much of the order line
            ' each packing list ships. The slots are scanned in order. A slot already holding PKNO
            ' has QTYCHK added to it, or is set to QTYCHK2 if its quantity is zero or less.
            ' Otherwise, the first blank slot reached before any match is claimed with QTYCHK. If
            ' all ten slots belong to other lists, nothing is booked.
            For II = 1 To 10

                OTEXPN = "PK" & Format(II, "00")
                BB = "BQ" & Format(II, "00")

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
                        ' Setting II past the upper bound ends the For loop after the first slot
                        ' is booked.
                        II = 11
                    End If
                Else
                    If VOTP1 = "N" Then
                        Rs5.Fields(OTEXPN).Value = ExpTableStru.PKNO
                        Rs5.Fields(BB).Value = QTYCHK
                        Rs5.Fields("PSHQTY").Value = QTYCHK
                        II = 11
                    End If

                End If
            Next II
            ' TSHQTY is the total shipped across all ten slots. Text26 shows it and Text27 shows
            ' what is still open of QTY.
            Rs5.Fields("TSHQTY").Value = Rs5.Fields("BQ01").Value + Rs5.Fields("BQ02").Value + Rs5.Fields("BQ03").Value + Rs5.Fields("BQ04").Value + Rs5.Fields("BQ05").Value + Rs5.Fields("BQ06").Value + Rs5.Fields("BQ07").Value + Rs5.Fields("BQ08").Value + Rs5.Fields("BQ09").Value + Rs5.Fields("BQ10").Value
            Text26.Text = Rs5.Fields("TSHQTY").Value
            Text27.Text = Rs5.Fields("QTY").Value - Rs5.Fields("TSHQTY").Value
            ' Carton details are copied to the order line only when both a start and an end carton
            ' exist.
            If Not CDbl(Text10.Text) = 0 And Not CDbl(Text11.Text) = 0 Then
                Rs5.Fields("PK1").Value = Text10.Text
                Rs5.Fields("PK2").Value = Text11.Text

                Rs5.Fields("QNTY").Value = Text12.Text
                Rs5.Fields("NW").Value = Text13.Text
                Rs5.Fields("GW").Value = Text14.Text
                Rs5.Fields("PACK").Value = Text15.Text
                Rs5.Fields("PKTL").Value = Text16.Text
            End If

            ' The leftover is QTY minus the ten shipped slots. When it is positive, BQ20 keeps it,
            ' and if QNTY per carton is positive, BQ19 gets the number of full cartons and BQ18
            ' the loose pieces. For QTY 100, 30 shipped and QNTY 12: BQ20 = 70, BQ19 = Int(70/12)
            ' = 5 and BQ18 = 70 − 60 = 10. If QNTY is not positive, BQ19 and BQ18 keep their old
            ' values. When nothing is left, all three are zeroed.
            If (Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value) > 0 Then

                Rs5.Fields("BQ20").Value = Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - _
                                Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - _
                                Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - _
                                Rs5.Fields("BQ10").Value
                Rs5.Fields("MEMK").Value = ""
                If Rs5.Fields("QNTY").Value > 0 And (Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - _
                                Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - _
                                Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - _
                                Rs5.Fields("BQ10").Value > 0) Then
                    Rs5.Fields("BQ19").Value = Int((Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - _
                                Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - _
                                Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - _
                                Rs5.Fields("BQ10").Value) / Rs5.Fields("QNTY").Value)
                    Rs5.Fields("BQ18").Value = Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - _
                            Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - _
                            Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - _
                            Rs5.Fields("BQ10").Value - Rs5.Fields("QNTY").Value * Int((Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - _
                                Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - _
                                Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - _
                                Rs5.Fields("BQ10").Value) / Rs5.Fields("QNTY").Value)
                End If
            Else
                Rs5.Fields("BQ20").Value = 0
                Rs5.Fields("MEMK").Value = ""
                Rs5.Fields("BQ19").Value = 0
                Rs5.Fields("BQ18").Value = 0
            End If


            If Rs5.Fields("QNTY").Value = 0 Or Rs5.Fields("PACK").Value = 0 Or Rs5.Fields("NW").Value = 0 Or Rs5.Fields("GW").Value = 0 Then
            End If
            ' Grid columns 13 to 15 are refreshed from the order line before its changes are
            ' saved.
            DGd1.CurrentRow.Cells(13).Value = Rs5.Fields("NBR").Value          '20050125追加

            DGd1.CurrentRow.Cells(14).Value = Rs5.Fields("DESP1").Value          '20050125追加   
            DGd1.CurrentRow.Cells(15).Value = Rs5.Fields("FCTY").Value          '20050125追加
            Rs5.Update()


            ' Comparing trimmed values avoids an extra write when only padding differs; a second
            ' Update is issued only when the measure really changed.
            If Trim(Rs1.Fields("CFTCBM").Value) <> Trim(MainItemMea) Then
                Rs1.Fields("CFTCBM").Value = MainItemMea
                Rs1.Update()
            End If

            ' The carton count just computed is shown both in grid column 7 and in Text22.
            DGd1.CurrentRow.Cells(7).Value = Rs1.Fields("CTN1").Value
            Text22.Text = Rs1.Fields("CTN1").Value
            ' Standard-package cases (STA, STB, STM) send the row to DoStdPkgToPiFcty once the
            ' start carton, both weights, the measure, the per-carton quantity and the order
            ' number are all present. "MINYGO" never sends it.
            If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then
                If Rs1.Fields("PK1").Value <> 0 And _
                    Rs1.Fields("NW").Value <> 0 And _
                    Rs1.Fields("GW").Value <> 0 And _
                    Rs1.Fields("MEA").Value <> 0 And _
                    Rs1.Fields("SQ").Value <> 0 And (Not Trim(Rs1.Fields("PIODNB").Value) = "") Then
                    DoStdPkgToPiFcty()


                End If
            ElseIf CaseType = "MINYGO" Then
            Else
                ' All other cases also need an end carton. They send only when the measure unit
                ' matches the Version: FRTCAC "1" for TW and "2" for CN.
                If Rs1.Fields("PK1").Value <> 0 And _
                    Rs1.Fields("PK2").Value <> 0 And _
                    Rs1.Fields("NW").Value <> 0 And _
                    Rs1.Fields("GW").Value <> 0 And _
                    Rs1.Fields("MEA").Value <> 0 And _
                    Rs1.Fields("SQ").Value <> 0 And (Not Trim(Rs1.Fields("PIODNB").Value) = "") Then
                    If Version = "TW" Then
                        If ExpTableStru.FRTCAC = "1" Then
                            DoStdPkgToPiFcty()
                        End If
                    ElseIf Version = "CN" Then
                        If ExpTableStru.FRTCAC = "2" Then
                            DoStdPkgToPiFcty()
                        End If
                    End If
                End If
            End If    'CASETYPE
            ' The pending quantities are cleared so a later save does not book them against Rs5 a
            ' second time.
            QTYCHK = 0
            QTYCHK2 = 0
            ' Grid columns 3, 5, 9, 10, 11, 12 and 6 mirror Text10 to Text16 in that order.
            DGd1.CurrentRow.Cells(3).Value = Text10.Text
            DGd1.CurrentRow.Cells(5).Value = Text11.Text
            DGd1.CurrentRow.Cells(9).Value = Text12.Text
            DGd1.CurrentRow.Cells(10).Value = Text13.Text
            DGd1.CurrentRow.Cells(11).Value = Text14.Text
            DGd1.CurrentRow.Cells(12).Value = Text15.Text
            DGd1.CurrentRow.Cells(6).Value = Text16.Text
            TEMPI = "N"

            If Not NETORSIN = "NET1" And Not NETORSIN = "SIN" Then
            Else
            End If

        Else
            ' Without an order number only an amend writes anything. The same carton, weight and
            ' measure rules apply, but Q and SQ are not touched, no order line is updated and DGd1
            ' labels are not recomputed.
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

                    ' Same carton count as the linked path: end − start + 1, with TTPKG corrected
                    ' by the difference from OCTN1.
                    Rs1.Fields("CTN1").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1)
                    If Para2 = "AM" Then
                        TTPKG = TTPKG + ((CDbl(Text11.Text) - CDbl(Text10.Text) + 1)) - OCTN1
                    End If
                Else
                    Rs1.Fields("PK2").Value = 0
                    Rs1.Fields("S2").Value = ""
                    Rs1.Fields("A1").Value = ""
                    If Not Text10.Text = 0 Then
                        Rs1.Fields("CTN1").Value = 1
                    End If
                    If Para2 = "AM" Then
                        TTPKG = TTPKG + 1 - OCTN1
                    End If

                End If
                If Not Text13.Text = 0 Then
                    Rs1.Fields("NW").Value = Text13.Text
                    If Not Text11.Text = 0 Then
                        Rs1.Fields("TNW").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text13.Text)
                    Else
                        Rs1.Fields("TNW").Value = Text13.Text
                    End If
                Else
                    Rs1.Fields("NW").Value = 0
                    Rs1.Fields("TNW").Value = 0
                End If
                If Not Text14.Text = 0 Then
                    Rs1.Fields("GW").Value = Text14.Text
                    If Not Text11.Text = 0 Then
                        Rs1.Fields("TGW").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text14.Text)
                        If Para2 = "AM" Then
                            TTGW = TTGW + ((CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text14.Text)) - OTGW
                        End If
                    Else
                        Rs1.Fields("TGW").Value = Text14.Text
                        If Para2 = "AM" Then
                            TTGW = TTGW + CDbl(Text14.Text) - OTGW
                        End If
                    End If
                Else
                    Rs1.Fields("GW").Value = 0
                    Rs1.Fields("TGW").Value = 0
                End If
                If Not Text15.Text = 0 Then
                    If ExpTableStru.FRTCAC = "2" Then
                        Rs1.Fields("MEA").Value = Round(CDbl(Text15.Text), 4)
                        If Not Text11.Text = 0 Then

                            Rs1.Fields("TMEA").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Round(CDbl(Text15.Text), 4)

                            If Para2 = "AM" Then
                                TTMEA = TTMEA + ((CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Round(CDbl(Text15.Text), 4)) - OTMEA
                            End If
                        Else
                            Rs1.Fields("TMEA").Value = Round(CDbl(Text15.Text), 4)
                            If Para2 = "AM" Then
                                TTMEA = TTMEA + Round(CDbl(Text15.Text), 4) - OTMEA
                            End If
                        End If
                    Else
                        Rs1.Fields("MEA").Value = Round(CDbl(Text15.Text), 2)
                        If Not Text11.Text = 0 Then

                            Rs1.Fields("TMEA").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Round(CDbl(Text15.Text), 2)

                            If Para2 = "AM" Then
                                TTMEA = TTMEA + ((CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Round(CDbl(Text15.Text), 2)) - OTMEA
                            End If
                        Else
                            Rs1.Fields("TMEA").Value = Round(CDbl(Text15.Text), 2)
                            If Para2 = "AM" Then
                                TTMEA = TTMEA + Round(CDbl(Text15.Text), 2) - OTMEA
                            End If
                        End If
                    End If
                Else
                    Rs1.Fields("MEA").Value = 0
                    Rs1.Fields("TMEA").Value = 0
                End If
                If Not Trim(Text16.Text) = "" Then
                    Rs1.Fields("PKTL").Value = Text16.Text
                Else
                    Rs1.Fields("PKTL").Value = ""
                End If
                PkTailChr = Text16.Text
                If CaseType = "RT" Then
                    If Not Trim(Text17.Text) = "" Then
                        Rs1.Fields("HSCODE").Value = Text17.Text
                    End If
                End If
                ' The ten description boxes Text18 to Text117 fill all four description families,
                ' so DES, DESP, DESC and DESE end up identical on this path.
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
            End If    ' PARA2
            ' Before an unlinked row marked NMK "L" is deleted, the mark is handed to a
            ' neighbouring row, but only if that row is currently marked "Y". The neighbour is
            ' found by seeking PKREC and stepping back one record.
            If Para2 = "DL" Then
                Rs1.Requery()
                Rs1.Index = "ITMREC"
                Rs1.Seek(CDbl(PKREC))
                If Rs1.Fields("NMK").Value = "L" Then
                    Rs1.Requery()
                    Rs1.Index = "ITMREC"
                    Rs1.Seek(CDbl(PKREC))
                    ' Stepping back needs more than one record. If MovePrevious lands before the
                    ' first record, MoveNext returns to it, so the check then falls on the same
                    ' row.
                    If Rs1.RecordCount > 1 Then
                        Rs1.MovePrevious()
                        If Rs1.BOF Then
                            Rs1.MoveNext()
                        End If
                    End If
                    If Rs1.Fields("NMK").Value = "Y" Then
                        Rs1.Fields("NMK").Value = "L"
                        Rs1.Update()
                    End If
                End If
            End If

        End If                      '<========================
        ' The deletion itself runs for both the order-linked and the unlinked path.
        If Para2 = "DL" Then
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            Rs1.Seek(CDbl(PKREC))
            Rs1.Delete()
            Rs1.Update()

            ' Everything is rebuilt from the remaining rows. ITMREC is renumbered 1, 2, 3 and so
            ' on, CTN1 is recomputed from PK1 and PK2, and TTNW, TTGW, TTMEA, TTPKG and LASTPKG
            ' are summed from zero. Rows numbered 1, 2, 4, 5 after deleting 3 become 1 to 4.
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
                While Not Rs1.EOF
                    Rs1.Fields("ITMREC").Value = PKRECNO
                    If Not Rs1.Fields("TNW").Value = 0 Then
                        TTNW = TTNW + Rs1.Fields("TNW").Value
                    End If
                    If Not Rs1.Fields("TGW").Value = 0 Then
                        TTGW = TTGW + Rs1.Fields("TGW").Value
                    End If
                    If Not Rs1.Fields("TMEA").Value = 0 Then
                        TTMEA = TTMEA + Rs1.Fields("TMEA").Value
                    End If
                    ' A range counts end − start + 1 cartons, so PK1 = 5 and PK2 = 8 add 4 and set
                    ' LASTPKG to 8. A lone start number counts one. A row with neither gets CTN1 =
                    ' 0 and leaves LASTPKG from the previous row.
                    If Rs1.Fields("PK2").Value <> 0 And Rs1.Fields("PK1").Value <> 0 Then
                        TTPKG = TTPKG + (Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value) + 1
                        Rs1.Fields("CTN1").Value = (Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value) + 1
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
                    ' Renumbering changes the key the cursor is ordered by. The recordset is
                    ' therefore requeried and seeked on the number just written before stepping to
                    ' the next row.
                    Rs1.Update()
                    Rs1.Requery()
                    Rs1.Index = "ITMREC"
                    Rs1.Seek(PKRECNO)
                    ' EOF after the seek ends the loop early; otherwise the next row receives the
                    ' following number.
                    If Not Rs1.EOF() Then
                        Rs1.MoveNext()
                    Else
                        Exit While
                    End If
                    PKRECNO = PKRECNO + 1
                End While  'loop for rs1

                ' The summary shows carton count, total measure in CBM or CFT according to FRTCAC,
                ' total gross weight and the last carton number.
                If ExpTableStru.FRTCAC = "2" Then
                    LabelNwGw.Text = "目前共:" & TTPKG & "箱, 總材積:" & TTMEA & "CBM, 總毛重:" & TTGW & "KGS 尾箱號:" & LASTPKG
                Else
                    LabelNwGw.Text = "目前共:" & TTPKG & "箱, 總材積:" & TTMEA & "CFT, 總毛重:" & TTGW & "KGS 尾箱號:" & LASTPKG
                End If
            End If

                ' With more than three rows left, BeginShowRs1 becomes "N" and BgnItemRs1 takes
                ' the ITMREC found by seeking PKREC − 3 on the renumbered rows. If that seek finds
                ' nothing, or there are three rows or fewer, BeginShowRs1 is "Y". PkItemChoose
                ' then runs with AmDLTrn set to "1".
                BtnCfmDo.Visible = False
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
                    PkItemChoose()

                Else
                    ' With no rows left the packing list is empty: the connection is closed, this
                    ' form is closed and EXPALL is shown.
                    MsgBox("此張裝箱單已經沒有資料了 !")
                    CloseRsConn()
                    Me.Close()
                    EXPALL.Show()
                End If
        End If                      '<========================


        ' This part is reached on every path. On amend, the grid row and summary label are
        ' refreshed from the corrected running totals; on delete they were already rebuilt above.
        QTYCHK = 0
        QTYCHK2 = 0
        If Para2 = "AM" Then
            DGd1.CurrentRow.Cells(3).Value = Text10.Text
            DGd1.CurrentRow.Cells(5).Value = Text11.Text
            DGd1.CurrentRow.Cells(9).Value = Text12.Text
            DGd1.CurrentRow.Cells(10).Value = Text13.Text
            DGd1.CurrentRow.Cells(11).Value = Text14.Text
            DGd1.CurrentRow.Cells(12).Value = Text15.Text
            DGd1.CurrentRow.Cells(6).Value = Text16.Text
            BtnCfmDo.Visible = False
            If ExpTableStru.FRTCAC = "2" Then
                LabelNwGw.Text = "目前共:" & TTPKG & "箱, 總材積:" & TTMEA & "CBM, 總毛重:" & TTGW & "KGS 尾箱號:" & LASTPKG
            Else
                LabelNwGw.Text = "目前共:" & TTPKG & "箱, 總材積:" & TTMEA & "CFT, 總毛重:" & TTGW & "KGS 尾箱號:" & LASTPKG
            End If
        End If  '<======
    End Sub

End Class
