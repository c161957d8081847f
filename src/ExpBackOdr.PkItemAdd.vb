' Loads one item row from Rs5, found by RECN on the ITMREC index, into the form's text boxes, and
' turns the packing boxes Text10 to Text15 into numbers. When TXT1SHOW is "1" it then appends one
' packing row to Rs1, built from those boxes, the checked option buttons and form-level values
' such as PINO, PKREC and FRTCAC. Along the way it adds to the running totals TTPKG, TTGW and
' TTMEA and sets LASTPKG, PKITMQTY and PkTailChr. Finally it re-seeks the same Rs5 row, writes
' QTYCHK and PKNO into it and clears QTYCHK. The text boxes are filled first and read back later
' as the source of the new Rs1 row, so that order must be kept.
Imports ADODB

Partial Public Class ExpBackOdr
    Inherits Form

    Public Sub PkItemAdd()
        Dim MyGItm As Integer = 1 '新增
        ' Requery reloads Rs5 before Seek positions it on the row whose ITMREC equals RECN as a
        ' Double; there is no EOF check, so RECN must name an existing row before this is called.
        Rs5.Requery()
        Rs5.Index = "ITMREC" 'ORDNO+ITMNO
        Rs5.Seek(CDbl(RECN))
        Text1105.Text = Rs5("ITMREC").Value
        ' A null CSREC falls back to the item's own ITMREC, so Text118, and later Rs1 CSREC,
        ' always gets a value.
        If IsDBNull(Rs5("CSREC").Value) Then
            Text118.Text = Rs5("ITMREC").Value
        Else
            Text118.Text = Rs5("CSREC").Value
        End If
        ' NBR and OURNBR are assigned without a null check, unlike PINBR and FCTYNBR below, so a
        ' null in either column raises a conversion error here.
        Text119.Text = Rs5("NBR").Value
        Text120.Text = Rs5("OURNBR").Value
        If IsDBNull(Rs5("PINBR").Value) Then
            Text121.Text = ""
        Else
            Text121.Text = Rs5("PINBR").Value
        End If
        If IsDBNull(Rs5("FCTYNBR").Value) Then
            Text122.Text = ""
        Else
            Text122.Text = Rs5("FCTYNBR").Value
        End If
        ' Text123, Text124, Text128 and Text171 are only cleared in this method; none of them is
        ' copied into Rs1 later.
        Text123.Text = "" '此項借放第二廠商名稱BY20120201
        Text124.Text = ""
        If IsDBNull(Rs5("BRAND").Value) Then
            Text125.Text = ""
        Else
            Text125.Text = Rs5("BRAND").Value
        End If
        If IsDBNull(Rs5("MODELA").Value) Then
            Text126.Text = ""
        Else
            Text126.Text = Rs5("MODELA").Value
        End If
        If IsDBNull(Rs5("MODELB").Value) Then
            Text127.Text = ""
        Else
            Text127.Text = Rs5("MODELB").Value
        End If
        Text128.Text = ""
        If IsDBNull(Rs5("YEA").Value) Then
            Text129.Text = ""
        Else
            Text129.Text = Rs5("YEA").Value
        End If
        ' The forty DES, DESP, DESC and DESE columns are read without null checks, so each must
        ' hold a value; they are copied one for one into the same Rs1 columns further down.
        Text130.Text = Rs5("DES1").Value
        Text131.Text = Rs5("DES2").Value
        Text132.Text = Rs5("DES3").Value
        Text133.Text = Rs5("DES4").Value
        Text134.Text = Rs5("DES5").Value
        Text135.Text = Rs5("DES6").Value
        Text136.Text = Rs5("DES7").Value
        Text137.Text = Rs5("DES8").Value
        Text138.Text = Rs5("DES9").Value
        Text139.Text = Rs5("DES10").Value
        Text140.Text = Rs5("DESP1").Value
        Text141.Text = Rs5("DESP2").Value
        Text142.Text = Rs5("DESP3").Value
        Text143.Text = Rs5("DESP4").Value
        Text144.Text = Rs5("DESP5").Value
        Text145.Text = Rs5("DESP6").Value
        Text146.Text = Rs5("DESP7").Value
        Text147.Text = Rs5("DESP8").Value
        Text148.Text = Rs5("DESP9").Value
        Text149.Text = Rs5("DESP10").Value
        Text150.Text = Rs5("DESC1").Value
        Text151.Text = Rs5("DESC2").Value
        Text152.Text = Rs5("DESC3").Value
        Text153.Text = Rs5("DESC4").Value
        Text154.Text = Rs5("DESC5").Value
        Text155.Text = Rs5("DESC6").Value
        Text156.Text = Rs5("DESC7").Value
        Text157.Text = Rs5("DESC8").Value
        Text158.Text = Rs5("DESC9").Value
        Text159.Text = Rs5("DESC10").Value
        Text160.Text = Rs5("DESE1").Value
        Text161.Text = Rs5("DESE2").Value
        Text162.Text = Rs5("DESE3").Value
        Text163.Text = Rs5("DESE4").Value
        Text164.Text = Rs5("DESE5").Value
        Text165.Text = Rs5("DESE6").Value
        Text166.Text = Rs5("DESE7").Value
        Text167.Text = Rs5("DESE8").Value
        Text168.Text = Rs5("DESE9").Value
        Text169.Text = Rs5("DESE10").Value
        Text170.Text = Rs5("UNIT").Value
        Text171.Text = ""
        If Not (IsDBNull(Rs5("FCTY").Value)) Then
            Text172.Text = Rs5("FCTY").Value
        Else
            Text172.Text = ""
        End If
        ' QUP has no text box, so it is kept in MQUP until it is written to Rs1 QUP.
        MQUP = Rs5("QUP").Value
        ' A blank box becomes 0, and a filled one is rewritten through CDbl, so " 05" becomes "5"
        ' and non-numeric text raises an error; IPK1 changes only when PK-1 is filled in.
        If Trim(Text10.Text) = "" Then
            Text10.Text = 0 'PK-1
        Else
            Text10.Text = CDbl(Text10.Text)
            IPK1 = Text10.Text
        End If
        If Trim(Text11.Text) = "" Then
            Text11.Text = 0 'PK-2
        Else
            Text11.Text = CDbl(Text11.Text)
        End If
        If Trim(Text12.Text) = "" Then
            Text12.Text = 0 'Q'TY
        Else
            Text12.Text = CDbl(Text12.Text)
        End If
        If Trim(Text13.Text) = "" Then
            Text13.Text = 0 'NW
        Else
            Text13.Text = CDbl(Text13.Text)
        End If
        If Trim(Text14.Text) = "" Then
            Text14.Text = 0 'GW
        Else
            Text14.Text = CDbl(Text14.Text)
        End If
        If Trim(Text15.Text) = "" Then
            Text15.Text = 0 'MEA
        Else
            Text15.Text = CDbl(Text15.Text)
        End If
        ' Nothing is added to Rs1 or written to Rs5 unless TXT1SHOW is "1"; the text boxes stay
        ' filled either way.
        If TXT1SHOW = "1" Then
            If Para2 = "IN" Then
            End If
            ' Every column of the new row first gets "" if it is adVarWChar and 0 otherwise, so
            ' columns not set below are never left null.
            Rs1.AddNew()
            For I As Integer = 0 To Rs1.Fields.Count - 1
                If Rs1.Fields(I).Type = DataTypeEnum.adVarWChar Then
                    Rs1.Fields(I).Value = ""
                Else
                    Rs1.Fields(I).Value = 0
                End If
            Next
            ' These tests compare text with a number through implicit conversion, which works
            ' because each box was normalised to a number above.
            If Text10.Text <> 0 Then
                Rs1.Fields("PK1").Value = Text10.Text 'PK-1
                Rs1.Fields("S1").Value = "NO."
                ' Unless Para2 is "IN", LASTPKG becomes the last carton number of this entry: PK-2
                ' when given, otherwise PK-1.
                If Text11.Text = 0 Then
                    If Para2 = "IN" Then
                    Else
                        LASTPKG = Text10.Text
                    End If
                Else
                    If Para2 = "IN" Then
                    Else
                        LASTPKG = Text11.Text
                    End If
                End If
                Rs1.Fields("PKTYPE").Value = ""
            Else
                Rs1.Fields("PK1").Value = 0 'PK-1
                Rs1.Fields("S1").Value = ""
            End If
            ' A PK-2 entry is a carton range. With PK-1 3, PK-2 7 and Q'TY 12, the range is 7-3+1
            ' = 5 cartons, so Q = 60, CTN1 = 5 and TTPKG grows by 5. A zero PK-1 is first set to
            ' PK-2, making a one-carton range.
            If Text11.Text <> 0 Then
                Rs1.Fields("PK2").Value = Text11.Text 'PK-2
                Rs1.Fields("S2").Value = "-"
                Rs1.Fields("A1").Value = "@"
                If Text10.Text = 0 Then
                    Rs1.Fields("PK1").Value = Text11.Text 'PK-1
                    Text10.Text = Text11.Text
                End If
                Rs1.Fields("Q").Value = (Text11.Text - Text10.Text + 1) * Text12.Text 'Q"TY"
                Rs1.Fields("CTN1").Value = Text11.Text - Text10.Text + 1 'CTN1
                PKITMQTY = (Text11.Text - Text10.Text + 1) * Text12.Text
                If Para2 = "IN" Then
                Else
                    LASTPKG = Text11.Text
                End If
                TTPKG = TTPKG + (Text11.Text - Text10.Text + 1)
            Else
                Rs1.Fields("PK2").Value = 0 'PK-2
                Rs1.Fields("S2").Value = ""
                Rs1.Fields("A1").Value = ""
                ' Without PK-2 the entry is one carton and Q is the Q'TY itself; CTN1 and TTPKG
                ' count that carton only when PK-1 is nonzero, so with both numbers zero they stay
                ' at 0 and unchanged.
                Rs1.Fields("Q").Value = Text12.Text 'Q"TY"
                If Text10.Text <> 0 Then
                    Rs1.Fields("CTN1").Value = 1
                    TTPKG = TTPKG + 1
                End If
                PKITMQTY = Text12.Text
            End If
            ' Options 7, 5, 6 and 8 set nothing, so PKTYPE and CTN keep what the default loop and
            ' the PK-1 branch left; options 0 to 4 each store their own CTN code, and no choice
            ' stores PKTYPE as "".
            If OptItem7.Checked = True Then



            Else
                If OptItem5.Checked = True Then


                Else
                    If OptItem6.Checked = True Then



                    Else
                        If OptItem8.Checked = True Then


                        Else
                            If OptItem0.Checked = True Then
                                Rs1.Fields("PKTYPE").Value = ""
                                Rs1.Fields("CTN").Value = "1O0"
                            Else
                                If OptItem1.Checked = True Then
                                    Rs1.Fields("PKTYPE").Value = ""
                                    Rs1.Fields("CTN").Value = "2O1"
                                Else
                                    If OptItem2.Checked = True Then
                                        Rs1.Fields("PKTYPE").Value = ""
                                        Rs1.Fields("CTN").Value = "2O2"
                                    Else
                                        If OptItem3.Checked = True Then
                                            Rs1.Fields("PKTYPE").Value = ""
                                            Rs1.Fields("CTN").Value = "2O3"
                                        Else
                                            If OptItem4.Checked = True Then
                                                Rs1.Fields("PKTYPE").Value = ""
                                                Rs1.Fields("CTN").Value = "3O4"
                                            Else
                                                Rs1.Fields("PKTYPE").Value = ""
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            ' SQ is the per-carton quantity, stored as given, or 0.
            If Text12.Text <> 0 Then
                Rs1.Fields("SQ").Value = Text12.Text 'Q"TY/CTN"
            Else
                Rs1.Fields("SQ").Value = 0 'Q"TY/CTN"
            End If
            ' TNW is the carton count times the per-carton NW; with NW 2.5 and cartons 3 to 7, TNW
            ' = 5 × 2.5 = 12.5. NW has no running total here.
            If Text13.Text <> 0 Then
                Rs1.Fields("NW").Value = Text13.Text 'NW
                If Text11.Text <> 0 Then
                    Rs1.Fields("TNW").Value = (Text11.Text - Text10.Text + 1) * Text13.Text 'TNW
                Else
                    Rs1.Fields("TNW").Value = Text13.Text  'TNW
                End If
            Else
                Rs1.Fields("NW").Value = 0  'NW
                Rs1.Fields("TNW").Value = 0  'TNW
            End If
            ' GW follows the same rule as NW, but its carton total is also added to TTGW, so each
            ' new row raises the form's gross weight total.
            If Text14.Text <> 0 Then

                Rs1.Fields("GW").Value = Text14.Text 'GW
                If Text11.Text <> 0 Then
                    Rs1.Fields("TGW").Value = (Text11.Text - Text10.Text + 1) * Text14.Text 'TGW
                    TTGW = TTGW + (Text11.Text - Text10.Text + 1) * Text14.Text 'GROSS WEIGHT
                Else
                    Rs1.Fields("TGW").Value = Text14.Text  'TGW
                    TTGW = TTGW + Text14.Text 'GROSS WEIGHT
                End If
            Else
                Rs1.Fields("GW").Value = 0  'GW
                Rs1.Fields("TGW").Value = 0  'TGW
            End If
            ' MEA is rounded to 4 decimals when FRTCAC is "2" and to 2 otherwise, before it is
            ' multiplied. With 0.123456 over 5 cartons, TMEA is 5 × 0.1235 = 0.6175 or 5 × 0.12 =
            ' 0.6, and the same figure is added to TTMEA.
            If Text15.Text <> 0 Then
                If FRTCAC = "2" Then
                    Rs1.Fields("MEA").Value = Math.Round(CDbl(Text15.Text), 4) 'MEA
                    If Text11.Text <> 0 Then
                        Rs1.Fields("TMEA").Value = (Text11.Text - Text10.Text + 1) * Math.Round(CDbl(Text15.Text), 4) 'TMEA
                        TTMEA = TTMEA + (Text11.Text - Text10.Text + 1) * Math.Round(CDbl(Text15.Text), 4) 'MEASUREMENT
                    Else
                        Rs1.Fields("TMEA").Value = Math.Round(CDbl(Text15.Text), 4) 'TMEA
                        TTMEA = TTMEA + Math.Round(CDbl(Text15.Text), 4) 'MEASUREMENT
                    End If

                Else
                    Rs1.Fields("MEA").Value = Math.Round(CDbl(Text15.Text), 2) 'MEA
                    If Text11.Text <> 0 Then
                        Rs1.Fields("TMEA").Value = (Text11.Text - Text10.Text + 1) * Math.Round(CDbl(Text15.Text), 2) 'TMEA
                        TTMEA = TTMEA + (Text11.Text - Text10.Text + 1) * Math.Round(CDbl(Text15.Text), 2) 'MEASUREMENT
                    Else
                        Rs1.Fields("TMEA").Value = Math.Round(CDbl(Text15.Text), 2) 'TMEA
                        TTMEA = TTMEA + Math.Round(CDbl(Text15.Text), 2) 'MEASUREMENT
                    End If
                End If
            Else
                Rs1.Fields("MEA").Value = 0  'MEA
                Rs1.Fields("TMEA").Value = 0  'TMEA
            End If
            ' PKTL gets the tail text only when it is not blank, but PkTailChr keeps the raw box
            ' text, blank or not.
            If Trim(Text16.Text) <> "" Then
                Rs1.Fields("PKTL").Value = Text16.Text 'PACKING TAIL
            Else
                Rs1.Fields("PKTL").Value = ""
            End If
            PkTailChr = Text16.Text
            ' HSCODE is written only for CaseType "RT" with a non-blank box; otherwise it keeps
            ' the default from the loop.
            If CaseType = "RT" Then
                If Trim(Text17.Text) <> "" Then
                    Rs1.Fields("HSCODE").Value = Text17.Text 'HS.CODE
                End If
            End If
            '-------------Begin 20061014-----------------------
            '新增指標

            Rs1.Fields("RCN").Value = Text1105.Text
            ' These values come from the boxes filled from Rs5 at the start, so a null column read
            ' there arrives here as "".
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
            Rs1.Fields("QUP").Value = MQUP
            Rs1.Fields("UNIT").Value = Text170.Text '單位
            Rs1.Fields("PIODNB").Value = PINO
            Rs1.Fields("FCTY").Value = Text172.Text '廠商
            '-------------End 20061014-----------------------
            Rs1.Fields("OTR5").Value = "1"
            ' SHMK is "D" when OptFcty is checked and "A" in every other case.
            If OptFcty.Checked = True Then
                Rs1.Fields("SHMK").Value = "D"
            Else
                Rs1.Fields("SHMK").Value = "A"
            End If
            ' In PKAD or AD mode the new row's ITMREC and CTNIDX come from Rs1.RecordCount + 1;
            ' otherwise they are PKREC + 1, so PKREC 4 gives 5. Both fields always get the same
            ' number.
            If Para = "PKAD" Or Para2 = "AD" Then
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                Rs1.Fields("CTNIDX").Value = Rs1.RecordCount + 1
            Else
                Rs1.Fields("ITMREC").Value = PKREC + 1
                Rs1.Fields("CTNIDX").Value = PKREC + 1
            End If
            Rs1.Fields("CFTCBM").Value = "1"
            ' The new Rs1 row is saved before Rs5 is touched, so an error in Rs5 below leaves the
            ' packing row already stored.
            Rs1.Update()
            ' Rs5 is requeried and placed on the same RECN row again before its quantity fields
            ' are written.
            Rs5.Requery()
            Rs5.Index = "ITMREC"
            Rs5.Seek(CDbl(RECN))
            ' All five quantity columns get the same QTYCHK value, and PK01 gets PKNO.
            Rs5.Fields("PSHQTY").Value = QTYCHK
            Rs5.Fields("TSHQTY").Value = QTYCHK
            Rs5.Fields("PARQTY").Value = QTYCHK
            Rs5.Fields("TARQTY").Value = QTYCHK
            Rs5.Fields("BQ01").Value = QTYCHK
            Rs5.Fields("PK01").Value = PKNO
            Rs5.Update()
            ' QTYCHK is cleared only after Rs5.Update returns, so if that update fails the value
            ' stays as it was.
            QTYCHK = 0
        Else
        End If
    End Sub
End Class
