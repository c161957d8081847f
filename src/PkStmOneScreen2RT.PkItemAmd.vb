' Applies an amend ("AM") or delete ("DL") of one packing-list item row, chosen by Para2, to the
' ADO recordset Rs1, which is positioned through its ITMREC index at PKREC. The row's old carton
' count, gross weight and measurement are captured first, so the form-wide running totals TTPKG,
' TTGW and TTMEA can be moved by the difference between new and old values instead of being summed
' again. When ExpTableStru.PINO is set, the entries are also written to a second recordset, Rs5,
' keyed by RECN. There its shipped-quantity slots and remaining-quantity split are updated, and
' the grid row DGd1.CurrentRow is refreshed from both recordsets. A delete removes the row,
' renumbers ITMREC from 1, rebuilds every total from the surviving rows and reloads the screen
' through PkItemChoose, or closes the form when nothing is left. QTYCHK and QTYCHK2 are read as
' inputs and cleared to 0 on the way out.
Imports ADODB
Imports Microsoft.Office.Interop
Imports System.Drawing.Printing

Partial Public Class PkStmOneScreen2RT
    Inherits Form

    ''' <summary>
    ''' Text10 to Text16 feed PK1, PK2, SQ, NW, GW, MEA and PKTL of the current row, and Text17
    ''' feeds HSCODE; the boxes are normalised in place, so the grid later shows the cleaned values.
    ''' </summary>
    Sub PkItemAmd()
        ' Requery comes first so that Seek sees the latest rows; the index must be set to ITMREC
        ' before Seek, and adSeekFirstEQ lands on the first row whose ITMREC equals PKREC.
        Rs1.Requery()
        Rs1.Index = "ITMREC"
        Rs1.Seek(CDbl(PKREC), SeekEnum.adSeekFirstEQ)
        ' The O-prefixed values are a snapshot of the row before any edit; the running totals
        ' subtract them later, so they must be read before any field is assigned.
        OPK1 = Rs1.Fields("PK1").Value
        OPK2 = Rs1.Fields("PK2").Value
        OPKSQ = Rs1.Fields("SQ").Value
        ONW = Rs1.Fields("NW").Value
        OGW = Rs1.Fields("GW").Value
        OMEA = Rs1.Fields("MEA").Value
        OCTN1 = Rs1.Fields("CTN1").Value

        ' This is the row's old contribution. With a range, each value is multiplied by the carton
        ' count PK2 - PK1 + 1; for example, PK1 5, PK2 8, SQ 12 and GW 20 give 4 cartons, OPKTQ 48
        ' and OTGW 80. A single carton counts once, and a row whose SQ is not positive contributes
        ' zero, so nothing is taken off the totals for it.
        If Rs1.Fields("SQ").Value > 0 Then
            If OPK2 <> 0 Then
                OPKTQ = OPKSQ * (OPK2 - OPK1 + 1)
                OTGW = OGW * (OPK2 - OPK1 + 1)
                OTMEA = OMEA * (OPK2 - OPK1 + 1)
                ' OCTN1 is overwritten here with the computed count, replacing the stored CTN1
                ' read above.
                OCTN1 = OPK2 - OPK1 + 1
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

        ' This is the full write-through path for an item that carries a PI number; rows without
        ' one go to the Else branch further down.
        If ExpTableStru.PINO <> "" Then
            ' In delete mode the entry boxes are enabled here; every one of them is disabled again
            ' at the end of the method.
            If Para2 = "DL" Then
                Text10.Enabled = True
                Text11.Enabled = True
                Text12.Enabled = True
                Text13.Enabled = True
                Text14.Enabled = True
                Text15.Enabled = True
                Text16.Enabled = True
            End If

            ' Each numeric box is normalised: blank or zero becomes 0, and anything else is
            ' rewritten as its Double value, so the later comparisons and arithmetic on .Text work
            ' on numbers. Only the start carton is also kept in IPK1.
            If Text10.Text = 0 Or Trim(Text10.Text) = "" Then
                Text10.Text = 0
            Else
                Text10.Text = CDbl(Text10.Text)
                IPK1 = Text10.Text
            End If
            If Text11.Text = 0 Or Trim(Text11.Text) = "" Then
                Text11.Text = 0
            Else
                Text11.Text = CDbl(Text11.Text)
            End If
            If Text12.Text = 0 Or Trim(Text12.Text) = "" Then
                Text12.Text = 0
            Else
                Text12.Text = CDbl(Text12.Text)
            End If
            If Text13.Text = 0 Or Trim(Text13.Text) = "" Then
                Text13.Text = 0
            Else
                Text13.Text = CDbl(Text13.Text)
            End If
            If Text14.Text = 0 Or Trim(Text14.Text) = "" Then
                Text14.Text = 0
            Else
                Text14.Text = CDbl(Text14.Text)
            End If
            If Text15.Text = 0 Or Trim(Text15.Text) = "" Then
                Text15.Text = 0
            Else
                Text15.Text = CDbl(Text15.Text)
            End If
            ' A positive quantity per carton takes this branch, which adds the new values into the
            ' running totals. Otherwise the Else branch below writes the same fields but only
            ' removes the old contribution.
            If Text12.Text > 0 Then
                ' S1, S2 and A1 hold the separators stored beside the numbers: "NO." when a start
                ' carton exists, "-" and "@" when there is an end carton, and empty text
                ' otherwise.
                If Text10.Text <> 0 Then
                    Rs1.Fields("PK1").Value = Text10.Text
                    Rs1.Fields("S1").Value = "NO."
                Else
                    Rs1.Fields("PK1").Value = 0
                    Rs1.Fields("S1").Value = ""
                End If
                If Text11.Text <> 0 Then
                    Rs1.Fields("PK2").Value = Text11.Text
                    Rs1.Fields("S2").Value = "-"
                    Rs1.Fields("A1").Value = "@"
                    ' When only the end carton is given, PK1 is set to it as well, so the row
                    ' still has a start number.
                    If Text10.Text = 0 Then
                        Rs1.Fields("PK1").Value = Text11.Text
                    End If
                    ' Q is cartons times quantity per carton; for example, cartons 5 to 8 with 12
                    ' each give Q = 4 × 12 = 48 and CTN1 = 4.
                    Rs1.Fields("Q").Value = (Text11.Text - Text10.Text + 1) * Text12.Text
                    Rs1.Fields("CTN1").Value = Text11.Text - Text10.Text + 1
                    ' An amend moves TTPKG by the new carton count minus the old one; changing 5-8
                    ' (OCTN1 4) to 5-10 adds 6 - 4 = 2.
                    If Para2 = "AM" Then
                        TTPKG = TTPKG + (Text11.Text - Text10.Text + 1) - OCTN1
                    End If
                Else
                    Rs1.Fields("PK2").Value = 0
                    Rs1.Fields("S2").Value = ""
                    Rs1.Fields("A1").Value = ""
                    Rs1.Fields("Q").Value = Text12.Text
                    ' Without an end carton the row counts as one carton, but CTN1 is only set
                    ' when a start carton exists; otherwise it keeps its stored value.
                    If Text10.Text <> 0 Then
                        Rs1.Fields("CTN1").Value = 1
                    End If
                    If Para2 = "AM" Then
                        TTPKG = TTPKG + 1 - OCTN1
                    End If
                End If
                If Text12.Text <> 0 Then
                    Rs1.Fields("SQ").Value = Text12.Text
                Else
                    Rs1.Fields("SQ").Value = 0
                End If

                ' NW and TNW are saved per row but feed no running total here; TTNW is only
                ' rebuilt in the delete pass at the end.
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
                ' Gross weight follows the carton-count pattern: TGW is cartons times GW, and in
                ' amend mode TTGW gains the new TGW minus the old OTGW.
                If Text14.Text <> 0 Then
                    Rs1.Fields("GW").Value = Text14.Text
                    If Text11.Text <> 0 Then
                        Rs1.Fields("TGW").Value = (Text11.Text - Text10.Text + 1) * Text14.Text
                        If Para2 = "AM" Then
                            TTGW = TTGW + (Text11.Text - Text10.Text + 1) * Text14.Text - OTGW
                        End If
                    Else
                        Rs1.Fields("TGW").Value = Text14.Text
                        If Para2 = "AM" Then
                            TTGW = TTGW + Text14.Text - OTGW
                        End If
                    End If
                Else
                    Rs1.Fields("GW").Value = 0
                    Rs1.Fields("TGW").Value = 0
                End If
                ' FRTCAC "2" keeps four decimals of the measurement and any other value keeps two,
                ' so 0.123456 is stored as 0.1235 or 0.12. TMEA is the rounded value times the
                ' carton count, and an amend moves TTMEA by that amount minus OTMEA.
                If Text15.Text <> 0 Then
                    If ExpTableStru.FRTCAC = "2" Then
                        Rs1.Fields("MEA").Value = Math.Round(CDbl(Text15.Text), 4)
                        If Text11.Text <> 0 Then
                            Rs1.Fields("TMEA").Value = (Text11.Text - Text10.Text + 1) * Math.Round(CDbl(Text15.Text), 4)
                            If Para2 = "AM" Then
                                TTMEA = TTMEA + (Text11.Text - Text10.Text + 1) * Math.Round(CDbl(Text15.Text), 4) - OTMEA
                            End If
                            ' In delete mode with FRTCAC "2", the old measurement is taken off
                            ' TTMEA here; the delete pass further down resets TTMEA and sums it
                            ' again whenever rows remain.
                            If Para2 = "DL" Then
                                TTMEA = TTMEA - OTMEA
                            End If
                        Else
                            Rs1.Fields("TMEA").Value = Math.Round(CDbl(Text15.Text), 4)
                            If Para2 = "AM" Then
                                TTMEA = TTMEA + Math.Round(CDbl(Text15.Text), 4) - OTMEA
                            End If
                            If Para2 = "DL" Then
                                TTMEA = TTMEA - OTMEA
                            End If
                        End If
                    Else
                        Rs1.Fields("MEA").Value = Math.Round(CDbl(Text15.Text), 2)
                        If Text11.Text <> 0 Then
                            Rs1.Fields("TMEA").Value = (Text11.Text - Text10.Text + 1) * Math.Round(CDbl(Text15.Text), 2)
                            If Para2 = "AM" Then
                                TTMEA = TTMEA + (Text11.Text - Text10.Text + 1) * Math.Round(CDbl(Text15.Text), 2) - OTMEA
                            End If
                        Else
                            Rs1.Fields("TMEA").Value = Math.Round(CDbl(Text15.Text), 2)
                            If Para2 = "AM" Then
                                TTMEA = TTMEA + Math.Round(CDbl(Text15.Text), 2) - OTMEA
                            End If
                        End If
                    End If
                Else
                    Rs1.Fields("MEA").Value = 0
                    Rs1.Fields("TMEA").Value = 0
                End If
            Else ''series is zero
                ' Here the quantity per carton is zero or less. The row fields are written exactly
                ' as in the branch above, but in amend mode the totals only lose OCTN1, OTGW and
                ' OTMEA and gain nothing from the new entries.
                If Text10.Text <> 0 Then
                    Rs1.Fields("PK1").Value = Text10.Text
                    Rs1.Fields("S1").Value = "NO."
                Else
                    Rs1.Fields("PK1").Value = 0
                    Rs1.Fields("S1").Value = ""
                End If
                If Text11.Text <> 0 Then
                    Rs1.Fields("PK2").Value = Text11.Text
                    Rs1.Fields("S2").Value = "-"
                    Rs1.Fields("A1").Value = "@"
                    If Text10.Text = 0 Then
                        Rs1.Fields("PK1").Value = Text11.Text
                    End If
                    Rs1.Fields("Q").Value = (Text11.Text - Text10.Text + 1) * Text12.Text
                    Rs1.Fields("CTN1").Value = Text11.Text - Text10.Text + 1
                    If Para2 = "AM" Then
                        TTPKG = TTPKG - OCTN1
                    End If
                Else
                    Rs1.Fields("PK2").Value = 0
                    Rs1.Fields("S2").Value = ""
                    Rs1.Fields("A1").Value = ""
                    Rs1.Fields("Q").Value = Text12.Text
                    If Text10.Text <> 0 Then
                        Rs1.Fields("CTN1").Value = 1
                    End If
                    If Para2 = "AM" Then
                        TTPKG = TTPKG - OCTN1
                    End If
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
                        If Para2 = "AM" Then
                            TTGW = TTGW - OTGW
                        End If
                    Else
                        Rs1.Fields("TGW").Value = Text14.Text
                        If Para2 = "AM" Then
                            TTGW = TTGW - OTGW
                        End If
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
                            If Para2 = "AM" Then
                                TTMEA = TTMEA - OTMEA
                            End If
                            If Para2 = "DL" Then
                                TTMEA = TTMEA - OTMEA
                            End If
                        Else
                            Rs1.Fields("TMEA").Value = Math.Round(CDbl(Text15.Text), 4)
                            If Para2 = "AM" Then
                                TTMEA = TTMEA - OTMEA
                            End If
                            If Para2 = "DL" Then
                                TTMEA = TTMEA - OTMEA
                            End If
                        End If
                    Else
                        Rs1.Fields("MEA").Value = Math.Round(CDbl(Text15.Text), 2)
                        If Text11.Text <> 0 Then
                            Rs1.Fields("TMEA").Value = (Text11.Text - Text10.Text + 1) * Math.Round(CDbl(Text15.Text), 2)
                            If Para2 = "AM" Then
                                TTMEA = TTMEA - OTMEA
                            End If
                        Else
                            Rs1.Fields("TMEA").Value = Math.Round(CDbl(Text15.Text), 2)
                            If Para2 = "AM" Then
                                TTMEA = TTMEA - OTMEA
                            End If
                        End If
                    End If
                Else
                    Rs1.Fields("MEA").Value = 0
                    Rs1.Fields("TMEA").Value = 0
                End If
            End If
            ' A blank tail text is stored as an empty string, and PkTailChr keeps a copy of the
            ' raw box text.
            If Trim(Text16.Text) <> "" Then
                Rs1.Fields("PKTL").Value = Text16.Text
            Else
                Rs1.Fields("PKTL").Value = ""
            End If
            PkTailChr = Text16.Text
            ' HSCODE is only written for the RT case type and only from a non-blank box, so
            ' clearing the box leaves the stored code unchanged.
            If CaseType = "RT" Then
                If Trim(Text17.Text) <> "" Then
                    Rs1.Fields("HSCODE").Value = Text17.Text
                End If
            End If
            ' RCN ties this row to the Rs5 record that is sought by the same RECN below.
            Rs1.Fields("RCN").Value = RECN
            Rs1.Fields("CSREC").Value = Text118.Text

            ' The reference and description fields are copied as they stand, one box per field.
            ' The no-PINO branch differs: there a single set of ten boxes fills all four
            ' description groups.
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
            ' PIODNB takes the PI number that selected this branch, and it is one of the fields
            ' checked before DoStdPkgToPiFcty is called. SHMK is set to "D" on every save through
            ' this path.
            Rs1.Fields("PIODNB").Value = ExpTableStru.PINO
            Rs1.Fields("FCTY").Value = Text172.Text
            Rs1.Fields("SHMK").Value = "D"
            ' The row is saved before JudgeEachPkgType runs, and the CTN value read afterwards
            ' from the current Rs1 record picks the grid labels.
            Rs1.Update()
            JudgeEachPkgType()
            ' Each CTN code maps to a group number in cell 16 that matches the code's leading
            ' digit, plus a text label in cell 17. 4MDES sets only the label, and an unknown code
            ' leaves both cells as they were. Cell 16 is written again from Rs5 FCTY further down.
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

            ' Rs5 holds the record for RECN. After the requery and seek, every null field is
            ' filled, so the sums below never meet DBNull. Field type 202 is ADO's adVarWChar,
            ' which receives an empty string; every other type receives 0.
            Rs5.Requery()
            Rs5.Index = "ITMREC"
            Rs5.Seek(RECN, SeekEnum.adSeekFirstEQ)
            For R As Integer = 0 To Rs5.Fields.Count - 1
                If IsDBNull(Rs5.Fields(R).Value) Then
                    If Rs5.Fields(R).Type = 202 Then
                        Rs5.Fields(R).Value = ""
                    Else
                        Rs5.Fields(R).Value = 0
                    End If
                    Rs5.Update()
                End If
            Next R
            Rs5.Update()
            '04/06/2011 start
            MainItemMea = Rs5.Fields("CFTCBM").Value  'when update plz do not update to DL row
            '04/06/2011 end
            VOTP1 = "N"
            ' Ten slots, PK01 to PK10, each pair a packing number with a quantity in BQ01 to BQ10.
            ' They are scanned in order, and the first slot that is empty or already holds
            ' ExpTableStru.PKNO is used. A match gets QTYCHK2 if its quantity is not positive, or
            ' has QTYCHK added otherwise; an empty slot is claimed with QTYCHK. PSHQTY mirrors the
            ' slot's new quantity. Setting F to 11 ends the loop, because Next raises it past 10.
            ' If all ten slots hold other numbers, nothing is recorded.
            For F As Integer = 1 To 10
                OTEXPN = "PK" & Format(F, "00")
                BB = "BQ" & Format(F, "00")

                If Not (IsDBNull(Rs5.Fields(OTEXPN).Value)) And Not Trim(CStr(Rs5.Fields(OTEXPN).Value)) = "" Then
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

                        F = 11
                    End If
                Else
                    If VOTP1 = "N" Then
                        Rs5.Fields(OTEXPN).Value = ExpTableStru.PKNO

                        Rs5.Fields(BB).Value = QTYCHK
                        Rs5.Fields("PSHQTY").Value = QTYCHK
                        Rs5.Update()
                        F = 11
                    End If
                End If
            Next F

            ' TSHQTY is the sum of the ten slot quantities; the null-fill above keeps unused slots
            ' at 0 for this addition.
            Rs5.Fields("TSHQTY").Value = Rs5.Fields("BQ01").Value + Rs5.Fields("BQ02").Value + Rs5.Fields("BQ03").Value + Rs5.Fields("BQ04").Value + Rs5.Fields("BQ05").Value + Rs5.Fields("BQ06").Value + Rs5.Fields("BQ07").Value + Rs5.Fields("BQ08").Value + Rs5.Fields("BQ09").Value + Rs5.Fields("BQ10").Value
            ' Both stock boxes must hold numbers, because CDbl raises an error otherwise.
            Rs5.Fields("PSTKQ").Value = CDbl(Text211.Text)
            Rs5.Fields("STK").Value = CDbl(Text212.Text)

            ' The packing figures are copied to Rs5 only when both the start and the end carton
            ' are non-zero.
            If Text10.Text <> 0 And Text11.Text <> 0 Then
                Rs5.Fields("PK1").Value = Text10.Text
                Rs5.Fields("PK2").Value = Text11.Text
                Rs5.Fields("QNTY").Value = Text12.Text
                Rs5.Fields("NW").Value = Text13.Text
                Rs5.Fields("GW").Value = Text14.Text
                Rs5.Fields("PACK").Value = Text15.Text
                Rs5.Fields("PKTL").Value = Text16.Text
            End If
            ' The quantity not yet spread over the slots is QTY minus BQ01 to BQ10. When it is
            ' positive it goes to BQ20, and with a positive QNTY it is split into whole cartons in
            ' BQ19 and a loose remainder in BQ18. For example, QTY 100 with 30 in the slots and
            ' QNTY 12 leaves 70, so BQ19 = 5 and BQ18 = 70 - 60 = 10. With a positive remainder
            ' but a QNTY of 0 or less, BQ19 and BQ18 keep their old values.
            If Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value > 0 Then
                Rs5.Fields("BQ20").Value = Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value
                Rs5.Fields("MEMK").Value = ""
                If Rs5.Fields("QNTY").Value > 0 And Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value > 0 Then
                    Rs5.Fields("BQ19").Value = Int((Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value) / Rs5.Fields("QNTY").Value)
                    Rs5.Fields("BQ18").Value = Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value - Rs5.Fields("QNTY").Value * Int((Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value) / Rs5.Fields("QNTY").Value)
                End If
            Else
                ' Nothing is left over, so all three remainder fields are zeroed.
                Rs5.Fields("BQ20").Value = 0
                Rs5.Fields("MEMK").Value = ""
                Rs5.Fields("BQ19").Value = 0
                Rs5.Fields("BQ18").Value = 0
            End If
            If Rs5.Fields("QNTY").Value = 0 Or Rs5.Fields("PACK").Value = 0 Or Rs5.Fields("NW").Value = 0 Or Rs5.Fields("GW").Value = 0 Then
            End If
            ' The grid row takes NBR, DESP1 and FCTY from Rs5, and FCTY replaces the group number
            ' that the CTN mapping put in cell 16.
            DGd1.CurrentRow.Cells(14).Value = Rs5.Fields("NBR").Value
            DGd1.CurrentRow.Cells(15).Value = Rs5.Fields("DESP1").Value
            DGd1.CurrentRow.Cells(16).Value = Rs5.Fields("FCTY").Value
            Rs5.Update()
            ' These boxes show the ordered quantity, the total shipped across all slots, and the
            ' shipped quantity for this packing number.
            Text28.Text = Rs5.Fields("QTY").Value
            Text29.Text = Rs5.Fields("TSHQTY").Value
            Text210.Text = Rs5.Fields("PSHQTY").Value
            ' MainItemMea was read from Rs5 CFTCBM right after the null-fill. Rs1 is rewritten
            ' only when the trimmed values differ, which saves an Update when they already match.
            If Trim(Rs1.Fields("CFTCBM").Value) <> Trim(MainItemMea) Then
                Rs1.Fields("CFTCBM").Value = MainItemMea
                Rs1.Update()
            End If
            DGd1.CurrentRow.Cells(8).Value = Rs1.Fields("CTN1").Value
            ' DoStdPkgToPiFcty runs only for a complete row: start carton, both weights,
            ' measurement, quantity per carton and PI number must all be set. STA, STB and STM
            ' accept a single carton. MINYGO never calls it. Every other case type also needs an
            ' end carton and a matching pair of Version and FRTCAC, either TW with "1" or CN with
            ' "2".
            If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then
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
            ' Both quantity inputs are cleared once consumed, so a later call does not add them
            ' again.
            QTYCHK = 0
            QTYCHK2 = 0

            ' The grid row shows the normalised box values: cells 4 and 6 the carton range, cells
            ' 10 to 13 the quantity, weights and measurement, and cell 7 the tail text.
            DGd1.CurrentRow.Cells(4).Value = Text10.Text
            DGd1.CurrentRow.Cells(6).Value = Text11.Text
            DGd1.CurrentRow.Cells(10).Value = Text12.Text
            DGd1.CurrentRow.Cells(11).Value = Text13.Text
            DGd1.CurrentRow.Cells(12).Value = Text14.Text
            DGd1.CurrentRow.Cells(13).Value = Text15.Text
            DGd1.CurrentRow.Cells(7).Value = Text16.Text
            TEMPI = "N"
            If NETORSIN = "NET1" Or NETORSIN = "SIN" Then


            End If

        Else ' pino ="" 
            ' Without a PI number only an amend writes anything. The carton range, weights,
            ' measurement and texts are saved as above, but SQ and Q are not touched and nothing
            ' goes to Rs5.
            If Para2 = "AM" Then
                If Text10.Text <> 0 Then
                    Rs1.Fields("PK1").Value = Text10.Text
                    Rs1.Fields("S1").Value = "NO."
                Else
                    Rs1.Fields("PK1").Value = 0
                    Rs1.Fields("S1").Value = ""
                End If
                If Text11.Text <> 0 Then
                    Rs1.Fields("PK2").Value = Text11.Text
                    Rs1.Fields("S2").Value = "-"
                    Rs1.Fields("A1").Value = "@"
                    If Text10.Text = 0 Then
                        Rs1.Fields("PK1").Value = Text11.Text
                    End If
                    Rs1.Fields("CTN1").Value = Text11.Text - Text10.Text + 1
                    If Para2 = "AM" Then
                        TTPKG = TTPKG + (Text11.Text - Text10.Text + 1) - OCTN1
                    End If
                Else
                    Rs1.Fields("PK2").Value = 0
                    Rs1.Fields("S2").Value = ""
                    Rs1.Fields("A1").Value = ""
                    If Text10.Text <> 0 Then
                        Rs1.Fields("CTN1").Value = 1
                    End If
                    If Para2 = "AM" Then
                        TTPKG = TTPKG + 1 - OCTN1
                    End If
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
                        If Para2 = "AM" Then
                            TTGW = TTGW + (Text11.Text - Text10.Text + 1) * Text14.Text - OTGW
                        End If
                    Else
                        Rs1.Fields("TGW").Value = Text14.Text
                        If Para2 = "AM" Then
                            TTGW = TTGW + Text14.Text - OTGW
                        End If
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
                            If Para2 = "AM" Then
                                TTMEA = TTMEA + (Text11.Text - Text10.Text + 1) * Math.Round(CDbl(Text15.Text), 4) - OTMEA
                            End If
                        Else
                            Rs1.Fields("TMEA").Value = Math.Round(CDbl(Text15.Text), 4)
                            If Para2 = "AM" Then
                                TTMEA = TTMEA + Math.Round(CDbl(Text15.Text), 4) - OTMEA
                            End If
                        End If
                    Else
                        Rs1.Fields("MEA").Value = Math.Round(CDbl(Text15.Text), 2)
                        If Text11.Text <> 0 Then
                            Rs1.Fields("TMEA").Value = (Text11.Text - Text10.Text + 1) * Math.Round(CDbl(Text15.Text), 2)
                            If Para2 = "AM" Then
                                TTMEA = TTMEA + (Text11.Text - Text10.Text + 1) * Math.Round(CDbl(Text15.Text), 2) - OTMEA
                            End If
                        Else
                            Rs1.Fields("TMEA").Value = Math.Round(CDbl(Text15.Text), 2)
                            If Para2 = "AM" Then
                                TTMEA = TTMEA + Math.Round(CDbl(Text15.Text), 2) - OTMEA
                            End If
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
                    If Trim(Text17.Text) <> "" Then
                        Rs1.Fields("HSCODE").Value = Text17.Text
                    End If

                End If
                ' The same ten boxes, Text18 to Text117, fill all four description groups DES,
                ' DESP, DESC and DESE, so after an amend on this path the four groups hold
                ' identical text.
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
            End If 'if para2=am
            ' Before a row whose NMK is "L" is deleted, the marker is passed on. The cursor steps
            ' back to the preceding row in ITMREC order, or returns to the first row if that step
            ' reaches BOF, and that row's NMK changes from "Y" to "L".
            If Para2 = "DL" Then  'only if do del, then only exec at second del, first del not have code!! then item fail need requery
                Rs1.Requery()
                Rs1.Index = "ITMREC"
                Rs1.Seek(CDbl(PKREC), SeekEnum.adSeekFirstEQ)
                If Rs1.Fields("NMK").Value = "L" Then
                    Rs1.Requery()
                    Rs1.Index = "ITMREC"
                    Rs1.Seek(CDbl(PKREC), SeekEnum.adSeekFirstEQ)

                    ' With only one row there is nothing to step back to, so the NMK check runs on
                    ' the row itself and leaves it unchanged.
                    If Rs1.RecordCount > 1 Then
                        Rs1.MovePrevious()  'ex 2,3last , delete 3 then movepre to 2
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
        End If

        ' The row at PKREC is removed, and Delete followed by Update commits the removal. Every
        ' total is then rebuilt from the remaining rows rather than adjusted.
        If Para2 = "DL" Then
            ''**********************************************************************
            ''case a 1-1 3; a 2-1 2; a 3-2 copy 1X3; now del 3, will show 2, must movefirst for no box
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            Rs1.Seek(CDbl(PKREC), SeekEnum.adSeekFirstEQ)
            Rs1.Delete()
            Rs1.Update()

            ' Each surviving row is renumbered 1, 2, 3 and so on in ITMREC order, while TTNW,
            ' TTGW, TTMEA, TTPKG and LASTPKG are summed from zero and CTN1 is recomputed. For
            ' example, a row with cartons 1-3 followed by a row with carton 4 alone gives CTN1
            ' values of 3 and 1, TTPKG 4 and LASTPKG 4. A row with no start carton gets CTN1 0 and
            ' adds no carton.
            If Rs1.RecordCount > 0 Then '' means if no HT_ITEM yet still go here
                Rs1.Requery()
                Rs1.Index = "ITMREC"
                Rs1.MoveFirst()
                TTNW = 0
                TTGW = 0
                TTMEA = 0
                TTPKG = 0
                LASTPKG = 0
                PKRECNO = 1
                While Not (Rs1.EOF)

                    Rs1.Fields("ITMREC").Value = PKRECNO
                    If Rs1.Fields("TNW").Value <> 0 Then
                        TTNW = TTNW + Rs1.Fields("TNW").Value
                    End If
                    If Rs1.Fields("TGW").Value <> 0 Then
                        TTGW = TTGW + Rs1.Fields("TGW").Value
                    End If
                    If Rs1.Fields("TMEA").Value <> 0 Then
                        TTMEA = TTMEA + Rs1.Fields("TMEA").Value
                    End If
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

                    ' ITMREC is the index key that was just rewritten, so after the requery the
                    ' cursor is found again by its new number and then moved on; reaching EOF
                    ' after the seek ends the loop.
                    Rs1.Requery()
                    Rs1.Index = "ITMREC"
                    Rs1.Seek(PKRECNO, SeekEnum.adSeekFirstEQ)
                    If Not Rs1.EOF Then
                        Rs1.MoveNext()
                    Else
                        Exit While
                    End If

                    PKRECNO = PKRECNO + 1

                End While
                ' The summary label shows the carton count, total measurement, total gross weight
                ' and last carton number, with the measurement unit given as CBM under FRTCAC "2"
                ' and as CFT otherwise.
                If ExpTableStru.FRTCAC = "2" Then
                    LabelNwGw.Text = "目前實際計算:" & TTPKG & "箱, 總材積:" & TTMEA & "CBM, 總毛重:" & TTGW & "KGS 尾箱號:" & LASTPKG
                Else
                    LabelNwGw.Text = "目前實際計算:" & TTPKG & "箱, 總材積:" & TTMEA & "CFT, 總毛重:" & TTGW & "KGS 尾箱號:" & LASTPKG
                End If
                ' With more than three rows left, the view starts three rows before the deleted
                ' position when such a row exists; for example, deleting PKREC 7 seeks ITMREC 4
                ' and stores it in BgnItemRs1. Otherwise BeginShowRs1 is set to "Y". The flags and
                ' the status text in Text10 are set before PkItemChoose reloads the screen.
                If Rs1.RecordCount > 0 Then
                    If Rs1.RecordCount > 3 Then

                        Rs1.Requery()
                        Rs1.Index = "ITMREC"
                        Rs1.Seek(PKREC - 3, SeekEnum.adSeekFirstEQ)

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
                    AmDlPgnDwn = "Y"
                    PkItemChoose()
                Else
                    ' No rows are left, so the connections are closed, this form closes and EXPALL
                    ' is shown.
                    MsgBox("此張裝箱單已經沒有資料了 !")
                    CloseRsConn()
                    Me.Close()
                    EXPALL.Show()
                End If

            Else
                ' This is the same exit, taken when the recordset is empty right after the delete.
                MsgBox("此張裝箱單已經沒有資料了 !")
                CloseRsConn()
                Me.Close()
                EXPALL.Show()
            End If

            '*****************************************************************
        End If
        ' Cleared again here, so the delete and the no-PINO amend paths also end with both inputs
        ' at 0.
        QTYCHK = 0
        QTYCHK2 = 0

        ' After an amend, the grid row and the summary label reflect the running totals adjusted
        ' above, and Text10 is reused for a status message.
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
            AmDlPgnDwn = "Y"
            Text10.Text = "改好了"
        End If
        ' Every entry box ends disabled whichever mode ran, including the boxes that the delete
        ' path enabled near the top.
        Text10.Enabled = False
        Text11.Enabled = False
        Text12.Enabled = False
        Text13.Enabled = False
        Text14.Enabled = False
        Text15.Enabled = False
        Text16.Enabled = False
        Text17.Enabled = False '' 20230407 add this line for do rt can capital letter first, but do am say borrow color is wrong
    End Sub
End Class
