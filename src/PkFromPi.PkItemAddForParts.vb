' Adds one packing-list line for parts to the Rs1 recordset from the form's text boxes. When every
' description box is empty it adds no line, and instead, while Para3 is "IN", tidies marks and
' record numbers after an insert. PkItemAddForParts first turns six number boxes into numbers. It
' then writes a new row whose package range, weights and volume it derives from them, adding to
' the running totals TTPKG, TTGW and TTMEA. When Para3 is "IN" the row is slotted in after PKREC
' by shifting later ITMREC numbers up; otherwise it is appended. Afterwards it picks the row where
' the display starts and calls PkItemChoose and PkPartsDesAdd.
Imports ADODB
Partial Public Class PkFromPi
    Inherits System.Windows.Forms.Form

    Sub PkItemAddForParts()
        Dim ITEMNOR As Integer = 1
        ' In either branch, a blank box among Text10 to Text15 becomes "0", and anything else is
        ' parsed with CDbl and written back in numeric form, so "007" reads "7". Text that is not
        ' a number makes CDbl throw before any record is touched.
        If MORE = "N" And TXT1SHOW = "2" Then
            If Trim(Me.Text10.Text) = "" Then
                Me.Text10.Text = 0
            Else
                Me.Text10.Text = CDbl(Me.Text10.Text)
                ' IPK1 is set only when the start-package box held a value; a blank box leaves
                ' IPK1 as it was.
                IPK1 = CDbl(Me.Text10.Text)
            End If
            If Trim(Me.Text11.Text) = "" Then
                Me.Text11.Text = 0
            Else
                Me.Text11.Text = CDbl(Me.Text11.Text)
            End If
            If Trim(Me.Text12.Text) = "" Then
                Me.Text12.Text = 0
            Else
                Me.Text12.Text = CDbl(Me.Text12.Text)
            End If
            If Trim(Me.Text13.Text) = "" Then
                Me.Text13.Text = 0
            Else
                Me.Text13.Text = CDbl(Me.Text13.Text)
            End If
            If Trim(Me.Text14.Text) = "" Then
                Me.Text14.Text = 0
            Else
                Me.Text14.Text = CDbl(Me.Text14.Text)
            End If
            If Trim(Me.Text15.Text) = "" Then
                Me.Text15.Text = 0
            Else
                Me.Text15.Text = CDbl(Me.Text15.Text)
            End If
        Else
            If Trim(Me.Text10.Text) = "" Then
                Me.Text10.Text = 0
            Else
                Me.Text10.Text = CDbl(Me.Text10.Text)
                IPK1 = CDbl(Me.Text10.Text)
            End If
            If Trim(Me.Text11.Text) = "" Then
                Me.Text11.Text = 0
            Else
                Me.Text11.Text = CDbl(Me.Text11.Text)
            End If
            If Trim(Me.Text12.Text) = "" Then
                Me.Text12.Text = 0
            Else
                Me.Text12.Text = CDbl(Me.Text12.Text)
            End If
            If Trim(Me.Text13.Text) = "" Then
                Me.Text13.Text = 0
            Else
                Me.Text13.Text = CDbl(Me.Text13.Text)
            End If
            If Trim(Me.Text14.Text) = "" Then
                Me.Text14.Text = 0
            Else
                Me.Text14.Text = CDbl(Me.Text14.Text)
            End If
            If Trim(Me.Text15.Text) = "" Then
                Me.Text15.Text = 0
            Else
                Me.Text15.Text = CDbl(Me.Text15.Text)
            End If
        End If
        ' With TXT1SHOW "1" nothing past the number clean-up happens: no row is written and no
        ' totals change.
        If TXT1SHOW = "1" Then
        Else
            ' All ten description boxes blank means no new row. The only work is the follow-up to
            ' an insert (Para3 "IN"); with Para3 anything else the method ends here.
            If Trim(Me.Text18.Text) = "" And Trim(Me.Text19.Text) = "" And Trim(Me.Text110.Text) = "" And Trim(Me.Text111.Text) = "" And Trim(Me.Text112.Text) = "" And Trim(Me.Text113.Text) = "" And Trim(Me.Text114.Text) = "" And Trim(Me.Text115.Text) = "" And Trim(Me.Text116.Text) = "" And Trim(Me.Text117.Text) = "" Then
                If Para3 = "IN" Then
                    ' With OptItem8 checked, the NMK mark of the row at PKREC is set from the row
                    ' after it. It becomes "L" when that next row has a non-zero RCN or there is
                    ' no next row, and "Y" when the next row's NMK is "L" or "Y".
                    If OptItem8.Checked = True Then
                        Rs1.Requery()
                        Rs1.Index = "ITMREC"
                        Rs1.Seek(PKREC)
                        ' Seek leaves EOF true when no row has ITMREC equal to PKREC, so no mark
                        ' is changed.
                        If Rs1.EOF = False Then
                            Rs1.MoveNext()
                            If Rs1.EOF = False Then
                                If Rs1.Fields("RCN").Value <> 0 Then
                                    Rs1.MovePrevious()
                                    Rs1.Fields("NMK").Value = "L"
                                    Rs1.Update()
                                Else
                                    If Trim(Rs1.Fields("NMK").Value) = "L" Then
                                        Rs1.MovePrevious()
                                        Rs1.Fields("NMK").Value = "Y"
                                        Rs1.Update()
                                    Else
                                        If Trim(Rs1.Fields("NMK").Value) = "Y" Then
                                            Rs1.MovePrevious()
                                            Rs1.Fields("NMK").Value = "Y"
                                            Rs1.Update()
                                        End If
                                    End If
                                End If
                            Else
                                ' MoveNext ran off the end, so MovePrevious returns to the PKREC
                                ' row, which is then the last row.
                                Rs1.MovePrevious()
                                Rs1.Fields("NMK").Value = "L"
                                Rs1.Update()
                            End If
                            Rs1.Update()
                        End If
                    End If
                    ' Renumbers ITMREC from the last row backwards so the rows read 1 to
                    ' RecordCount with no gaps. For example, four rows numbered 1, 2, 5, 6 become
                    ' 1, 2, 3, 4.
                    Rs1.Requery()
                    Rs1.Index = "ITMREC"
                    Rs1.MoveLast()
                    II = Rs1.RecordCount
                    While Not Rs1.BOF
                        Rs1.Fields("ITMREC").Value = II
                        Rs1.Update()
                        II = II - 1
                        Rs1.MovePrevious()
                    End While
                    ' BgnItemRs1 takes the renumbered ITMREC of the PKREC row. Clearing Para3 ends
                    ' insert mode, so the next call appends.
                    Rs1.Requery()
                    Rs1.Index = "ITMREC"
                    Rs1.Seek(PKREC)
                    BgnItemRs1 = Rs1.Fields("ITMREC").Value
                    Para3 = ""
                End If
            Else
                ' Opens a gap after PKREC: walking down from the last row, each row with ITMREC
                ' above PKREC moves up by one, and CTNIDX follows it. With PKREC 3 and rows 1 to
                ' 5, rows 5 and 4 become 6 and 5, leaving 4 free for the new row.
                If Para3 = "IN" Then
                    Rs1.Requery()
                    Rs1.Index = "ITMREC"
                    Rs1.MoveLast()
                    While Rs1.Fields("ITMREC").Value > PKREC
                        Rs1.Fields("ITMREC").Value = Rs1.Fields("ITMREC").Value + 1
                        Rs1.Fields("CTNIDX").Value = Rs1.Fields("ITMREC").Value
                        Rs1.Update()
                        Rs1.MovePrevious()
                    End While
                End If
                ' Every column first gets a default: empty text for adVarWChar columns and 0 for
                ' all other types. Columns the code below does not set therefore still hold a
                ' value.
                Rs1.AddNew()
                For I As Integer = 0 To Rs1.Fields.Count - 1
                    If Rs1.Fields(I).Type = DataTypeEnum.adVarWChar Then
                        Rs1.Fields(I).Value = ""
                    Else
                        Rs1.Fields(I).Value = 0
                    End If
                Next
                ' A non-zero start package fills PK1 with the "NO." prefix. When there is no end
                ' package, LASTPKG becomes the start number.
                If CDbl(Me.Text10.Text) <> 0 Then
                    Rs1.Fields("PK1").Value = Me.Text10.Text
                    Rs1.Fields("S1").Value = "NO."
                    If CDbl(Me.Text11.Text) = 0 Then
                        LASTPKG = Me.Text10.Text
                    End If
                Else
                    Rs1.Fields("PK1").Value = 0
                    Rs1.Fields("S1").Value = ""
                End If
                ' With an end package the row covers a range, and CTN1 counts it inclusively.
                ' Start 3 and end 7 give 7 - 3 + 1 = 5 packages, which are added to TTPKG, and
                ' LASTPKG becomes 7.
                If CDbl(Me.Text11.Text) <> 0 Then
                    Rs1.Fields("PK2").Value = Me.Text11.Text
                    Rs1.Fields("S2").Value = "-"
                    Rs1.Fields("A1").Value = "@"
                    ' When only the ending package is entered, PK1 and the start take that number too.
                    If CDbl(Me.Text10.Text) = 0 Then
                        Rs1.Fields("PK1").Value = Me.Text11.Text
                        Me.Text10.Text = Me.Text11.Text
                    End If
                    ' Because a missing start was just copied from the end, an end-only entry
                    ' counts as 1 package.
                    Rs1.Fields("CTN1").Value = CDbl(Me.Text11.Text) - CDbl(Me.Text10.Text) + 1
                    TTPKG = TTPKG + (CDbl(Me.Text11.Text) - CDbl(Me.Text10.Text) + 1)
                    LASTPKG = Me.Text11.Text
                Else
                    Rs1.Fields("PK2").Value = 0
                    Rs1.Fields("S2").Value = ""
                    Rs1.Fields("A1").Value = ""
                    ' A single start package with no end counts as one package. With both boxes
                    ' zero, CTN1 keeps its default 0 and TTPKG is unchanged.
                    If CDbl(Me.Text10.Text) <> 0 Then
                        Rs1.Fields("CTN1").Value = 1
                        TTPKG = TTPKG + 1
                    End If
                End If
                Rs1.Fields("CTN").Value = "5PDES"
                Rs1.Fields("Q").Value = 0
                Rs1.Fields("SQ").Value = 0
                ' Net weight per package goes to NW, and TNW is that times the package count, e.g.
                ' 2.5 over packages 3 to 7 gives 12.5. No running net total is kept here.
                If CDbl(Me.Text13.Text) <> 0 Then
                    Rs1.Fields("NW").Value = Me.Text13.Text
                    If CDbl(Me.Text11.Text) <> 0 Then
                        Rs1.Fields("TNW").Value = (CDbl(Me.Text11.Text) - CDbl(Me.Text10.Text) + 1) * CDbl(Me.Text13.Text)
                    Else
                        Rs1.Fields("TNW").Value = Me.Text13.Text
                    End If
                Else
                    Rs1.Fields("NW").Value = 0
                    Rs1.Fields("TNW").Value = 0
                End If
                ' Gross weight follows the net-weight rule but also adds the row total to TTGW.
                If CDbl(Me.Text14.Text) <> 0 Then
                    Rs1.Fields("GW").Value = Me.Text14.Text
                    If CDbl(Me.Text11.Text) <> 0 Then
                        TTGW = TTGW + (CDbl(Me.Text11.Text) - CDbl(Me.Text10.Text) + 1) * CDbl(Me.Text14.Text)
                        Rs1.Fields("TGW").Value = (CDbl(Me.Text11.Text) - CDbl(Me.Text10.Text) + 1) * CDbl(Me.Text14.Text)
                    Else
                        TTGW = TTGW + CDbl(Me.Text14.Text)
                        Rs1.Fields("TGW").Value = Me.Text14.Text
                    End If
                Else
                    Rs1.Fields("GW").Value = 0
                    Rs1.Fields("TGW").Value = 0
                End If
                ' FRTCAC "2" keeps the per-package measure to 4 decimals, any other value to 2.
                ' The rounded value, not the typed one, is multiplied by the package count. So
                ' 0.12346 over 5 packages gives 0.1235 × 5 = 0.6175 in TMEA and TTMEA, or 0.12 × 5
                ' = 0.6 with 2 decimals.
                If CDbl(Me.Text15.Text) <> 0 Then
                    If FRTCAC = "2" Then
                        Rs1.Fields("MEA").Value = Math.Round(CDbl(Me.Text15.Text), 4)
                        If CDbl(Me.Text11.Text) <> 0 Then
                            Rs1.Fields("TMEA").Value = (CDbl(Me.Text11.Text) - CDbl(Me.Text10.Text) + 1) * Math.Round(CDbl(Me.Text15.Text), 4)
                            TTMEA = TTMEA + (CDbl(Me.Text11.Text) - CDbl(Me.Text10.Text) + 1) * Math.Round(CDbl(Me.Text15.Text), 4)
                        Else
                            Rs1.Fields("TMEA").Value = Math.Round(CDbl(Me.Text15.Text), 4)
                            TTMEA = TTMEA + Math.Round(CDbl(Me.Text15.Text), 4)
                        End If
                    Else
                        Rs1.Fields("MEA").Value = Math.Round(CDbl(Me.Text15.Text), 2)
                        If CDbl(Me.Text11.Text) <> 0 Then
                            Rs1.Fields("TMEA").Value = (CDbl(Me.Text11.Text) - CDbl(Me.Text10.Text) + 1) * Math.Round(CDbl(Me.Text15.Text), 2)
                            TTMEA = TTMEA + (CDbl(Me.Text11.Text) - CDbl(Me.Text10.Text) + 1) * Math.Round(CDbl(Me.Text15.Text), 2)
                        Else
                            Rs1.Fields("TMEA").Value = Math.Round(CDbl(Me.Text15.Text), 2)
                            TTMEA = TTMEA + Math.Round(CDbl(Me.Text15.Text), 2)
                        End If
                    End If
                Else
                    Rs1.Fields("MEA").Value = 0
                    Rs1.Fields("TMEA").Value = 0
                End If
                If Trim(Me.Text16.Text) <> "" Then
                    Rs1.Fields("PKTL").Value = Me.Text16.Text
                Else
                    Rs1.Fields("PKTL").Value = ""
                End If
                ' PkTailChr keeps the tail text as typed, even when blank.
                PkTailChr = Me.Text16.Text
                ' HSCODE is filled only for CaseType "RT"; otherwise it keeps the default set by
                ' the loop above.
                If CaseType = "RT" Then
                    Rs1.Fields("HSCODE").Value = Me.Text17.Text
                End If
                ' The same ten description lines are written to four column sets, DES, DESP, DESC
                ' and DESE, so all four sets hold identical text for the new row.
                Rs1.Fields("DES1").Value = Me.Text18.Text
                Rs1.Fields("DES2").Value = Me.Text19.Text
                Rs1.Fields("DES3").Value = Me.Text110.Text
                Rs1.Fields("DES4").Value = Me.Text111.Text
                Rs1.Fields("DES5").Value = Me.Text112.Text
                Rs1.Fields("DES6").Value = Me.Text113.Text
                Rs1.Fields("DES7").Value = Me.Text114.Text
                Rs1.Fields("DES8").Value = Me.Text115.Text
                Rs1.Fields("DES9").Value = Me.Text116.Text
                Rs1.Fields("DES10").Value = Me.Text117.Text
                Rs1.Fields("DESP1").Value = Me.Text18.Text
                Rs1.Fields("DESP2").Value = Me.Text19.Text
                Rs1.Fields("DESP3").Value = Me.Text110.Text
                Rs1.Fields("DESP4").Value = Me.Text111.Text
                Rs1.Fields("DESP5").Value = Me.Text112.Text
                Rs1.Fields("DESP6").Value = Me.Text113.Text
                Rs1.Fields("DESP7").Value = Me.Text114.Text
                Rs1.Fields("DESP8").Value = Me.Text115.Text
                Rs1.Fields("DESP9").Value = Me.Text116.Text
                Rs1.Fields("DESP10").Value = Me.Text117.Text
                Rs1.Fields("DESC1").Value = Me.Text18.Text
                Rs1.Fields("DESC2").Value = Me.Text19.Text
                Rs1.Fields("DESC3").Value = Me.Text110.Text
                Rs1.Fields("DESC4").Value = Me.Text111.Text
                Rs1.Fields("DESC5").Value = Me.Text112.Text
                Rs1.Fields("DESC6").Value = Me.Text113.Text
                Rs1.Fields("DESC7").Value = Me.Text114.Text
                Rs1.Fields("DESC8").Value = Me.Text115.Text
                Rs1.Fields("DESC9").Value = Me.Text116.Text
                Rs1.Fields("DESC10").Value = Me.Text117.Text
                Rs1.Fields("DESE1").Value = Me.Text18.Text
                Rs1.Fields("DESE2").Value = Me.Text19.Text
                Rs1.Fields("DESE3").Value = Me.Text110.Text
                Rs1.Fields("DESE4").Value = Me.Text111.Text
                Rs1.Fields("DESE5").Value = Me.Text112.Text
                Rs1.Fields("DESE6").Value = Me.Text113.Text
                Rs1.Fields("DESE7").Value = Me.Text114.Text
                Rs1.Fields("DESE8").Value = Me.Text115.Text
                Rs1.Fields("DESE9").Value = Me.Text116.Text
                Rs1.Fields("DESE10").Value = Me.Text117.Text
                ' NMK marks the row "Y" with OptItem8 checked and "L" otherwise. The insert
                ' follow-up above later adjusts this mark on the row at PKREC.
                If OptItem8.Checked = True Then
                    Rs1.Fields("NMK").Value = "Y"
                Else
                    Rs1.Fields("NMK").Value = "L"
                End If
                ' Outside insert mode, ITMREC and CTNIDX are taken from RecordCount before Update;
                ' in insert mode they take the slot freed after PKREC.
                If Para3 = "IN" Then
                    Rs1.Fields("ITMREC").Value = PKREC + 1
                    Rs1.Fields("CTNIDX").Value = PKREC + 1
                Else
                    Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                    Rs1.Fields("CTNIDX").Value = Rs1.RecordCount + 1
                End If
                ITEMNOR = ITEMNOR + 1
                Rs1.Update()
                ' After Update, PKREC moves to the new row, so a following insert lands after it
                ' and rows keep the order they were typed in.
                If Para3 = "IN" Then
                    PKREC = PKREC + 1
                End If
                Rs1.Requery()
                Rs1.Index = "ITMREC"
                ' Picks where the display starts. With more than five rows, it steps five back
                ' from the last row to the sixth-last, so with 8 rows it stops on the third. With
                ' three to five rows it steps two back, to the third-last. With one or two rows,
                ' BeginShowRs1 is "Y" and BgnItemRs1 is not changed.
                If Rs1.RecordCount > 5 Then
                    Rs1.MoveLast()
                    Rs1.MovePrevious()
                    Rs1.MovePrevious()
                    Rs1.MovePrevious()
                    Rs1.MovePrevious()
                    Rs1.MovePrevious()
                    BeginShowRs1 = "N"
                    BgnItemRs1 = Rs1.Fields("ITMREC").Value
                Else
                    If Rs1.RecordCount > 2 And Rs1.RecordCount <= 5 Then
                        Rs1.MoveLast()
                        Rs1.MovePrevious()
                        Rs1.MovePrevious()
                        BeginShowRs1 = "N"
                        BgnItemRs1 = Rs1.Fields("ITMREC").Value
                    Else
                        BeginShowRs1 = "Y"
                    End If
                End If
                ' These run only after a row was written, with Rs1 requeried on the ITMREC index
                ' and positioned as above.
                NowRs1Size = "SMALL"
                PkItemChoose()
                PkPartsDesAdd()
            End If
        End If
    End Sub
End Class
