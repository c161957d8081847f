' Adds one packing-list item row to the Rs1 recordset from the form's text boxes. When no
' description is entered, it instead renumbers the existing rows. The numeric boxes Text10 to
' Text15 are first normalised. Then the carton range, weights and measurement are written to the
' new row and added to the running totals TTPKG, TTGW and TTMEA. When Para3 is "IN", the row is
' inserted right after the row numbered PKREC by shifting the later ITMREC values up; otherwise it
' is numbered after the existing rows. Afterwards the start of the visible window (BgnItemRs1,
' BeginShowRs1) is reset, and PkItemChoose then PkPartsDesAdd are called, in that order.
Partial Public Class PkFromPi2
    Inherits System.Windows.Forms.Form

    Public Sub PkItemAddForParts()
        Dim IL As Integer = 1
        ' Both branches normalise Text10 to Text15 the same way: a blank box becomes 0 and
        ' anything else is rewritten as its CDbl value, so the later CDbl calls on these boxes
        ' read a number. Non-numeric text makes CDbl throw here. IPK1 is updated only when Text10
        ' was not blank.
        If MORE = "N" And TXT1SHOW = "2" Then
            If Trim(Text10.Text) = "" Then
                Text10.Text = 0
            Else
                Text10.Text = CDbl(Text10.Text)
                IPK1 = CDbl(Text10.Text)
            End If
            If Trim(Text11.Text) = "" Then Text11.Text = 0 Else Text11.Text = CDbl(Text11.Text)
            If Trim(Text12.Text) = "" Then Text12.Text = 0 Else Text12.Text = CDbl(Text12.Text)
            If Trim(Text13.Text) = "" Then Text13.Text = 0 Else Text13.Text = CDbl(Text13.Text)
            If Trim(Text14.Text) = "" Then Text14.Text = 0 Else Text14.Text = CDbl(Text14.Text)
            If Trim(Text15.Text) = "" Then Text15.Text = 0 Else Text15.Text = CDbl(Text15.Text)
        Else
            If Trim(Text10.Text) = "" Then
                Text10.Text = 0
            Else
                Text10.Text = CDbl(Text10.Text)
                IPK1 = CDbl(Text10.Text)
            End If
            If Trim(Text11.Text) = "" Then Text11.Text = 0 Else Text11.Text = CDbl(Text11.Text)
            If Trim(Text12.Text) = "" Then Text12.Text = 0 Else Text12.Text = CDbl(Text12.Text)
            If Trim(Text13.Text) = "" Then Text13.Text = 0 Else Text13.Text = CDbl(Text13.Text)
            If Trim(Text14.Text) = "" Then Text14.Text = 0 Else Text14.Text = CDbl(Text14.Text)
            If Trim(Text15.Text) = "" Then Text15.Text = 0 Else Text15.Text = CDbl(Text15.Text)
        End If
        ' With TXT1SHOW "1", nothing beyond the normalisation above happens.
        If TXT1SHOW = "1" Then
        Else
            ' All ten description boxes blank means no row is added; the only work is the
            ' insert-mode tidy-up below.
            If Trim(Text18.Text) = "" And Trim(Text19.Text) = "" And Trim(Text110.Text) = "" And Trim(Text111.Text) = "" And Trim(Text112.Text) = "" And Trim(Text113.Text) = "" And Trim(Text114.Text) = "" And Trim(Text115.Text) = "" And Trim(Text116.Text) = "" And Trim(Text117.Text) = "" Then
                If Para3 = "IN" Then
                    ' The row at PKREC takes its NMK mark from the row after it. It becomes "L"
                    ' when there is no next row or the next row's RCN is nonzero, and "Y" when the
                    ' next row's NMK is "L" or "Y". Any other next-row mark leaves it unchanged.
                    If OptItem8.Checked = True Then
                        Rs1.Requery()
                        Rs1.Index = "ITMREC"
                        ' adSeekFirstEQ leaves the recordset at EOF when no row has ITMREC equal
                        ' to PKREC, and the whole marking block is skipped then.
                        Rs1.Seek(PKREC, ADODB.SeekEnum.adSeekFirstEQ)
                        If Not Rs1.EOF Then
                            Rs1.MoveNext()
                            If Not Rs1.EOF Then
                                If Rs1("RCN").Value <> 0 Then
                                    Rs1.MovePrevious()
                                    Rs1("NMK").Value = "L"
                                    Rs1.Update()
                                Else
                                    If Trim(Rs1("NMK").Value) = "L" Then
                                        Rs1.MovePrevious()
                                        Rs1("NMK").Value = "Y"
                                        Rs1.Update()
                                    Else
                                        If Trim(Rs1("NMK").Value) = "Y" Then
                                            Rs1.MovePrevious()
                                            Rs1("NMK").Value = "Y"
                                            Rs1.Update()
                                        End If
                                    End If
                                End If
                            Else
                                ' MovePrevious from EOF lands on the last row, which here is the
                                ' PKREC row itself.
                                Rs1.MovePrevious()
                                Rs1("NMK").Value = "L"
                                Rs1.Update()
                            End If
                            Rs1.Update()
                        End If
                    End If
                    ' Walking back from the last row while counting down from RecordCount
                    ' renumbers ITMREC as 1 to N without gaps, so rows 1, 2, 4, 5 become 1, 2, 3,
                    ' 4.
                    Rs1.Requery()
                    Rs1.Index = "ITMREC"
                    Rs1.MoveLast()
                    II = Rs1.RecordCount
                    While Rs1.BOF = False
                        Rs1("ITMREC").Value = II
                        Rs1.Update()
                        II = II - 1
                        Rs1.MovePrevious()
                    End While
                    Rs1.Requery()
                    Rs1.Index = "ITMREC"
                    ' After renumbering, the window start is taken from the row that now carries
                    ' PKREC, and clearing Para3 ends insert mode.
                    Rs1.Seek(PKREC, ADODB.SeekEnum.adSeekFirstEQ)
                    BgnItemRs1 = Rs1("ITMREC").Value
                    Para3 = ""
                End If
            Else
                If Para3 = "IN" Then
                    Rs1.Requery()
                    Rs1.Index = "ITMREC"
                    Rs1.MoveLast()
                    ' Rows above PKREC move up one, starting from the last, so each row takes its
                    ' new number before the row below it gives up the old one. ITMREC 5 becomes 6
                    ' and CTNIDX becomes 6.
                    While Rs1("ITMREC").Value > PKREC
                        Rs1("ITMREC").Value = Rs1("ITMREC").Value + 1
                        Rs1("CTNIDX").Value = Rs1("ITMREC").Value
                        Rs1.Update()
                        Rs1.MovePrevious()
                    End While
                End If
                ' Every field of the new row is first set to "" for adVarWChar columns and 0 for
                ' all others, so any column not written below still holds a defined value.
                Rs1.AddNew()
                For jj As Integer = 0 To Rs1.Fields.Count - 1
                    If Rs1.Fields(jj).Type = ADODB.DataTypeEnum.adVarWChar Then
                        Rs1.Fields(jj).Value = ""
                    Else
                        Rs1.Fields(jj).Value = 0
                    End If
                Next
                '-----------------------------------------------------------------
                If Not CDbl(Text10.Text) = 0 Then
                    Rs1("PK1").Value = Text10.Text
                    Rs1("S1").Value = "NO."
                    If CDbl(Text11.Text) = 0 Then
                        LASTPKG = Text10.Text
                    End If
                Else
                    Rs1("PK1").Value = 0
                    Rs1("S1").Value = ""
                End If
                '-----------------------------------------------
                If Not CDbl(Text11.Text) = 0 Then
                    Rs1("PK2").Value = Text11.Text
                    Rs1("S2").Value = "-"
                    Rs1("A1").Value = "@"
                    ' A range with only an end number is treated as a single carton: Text10 is set
                    ' to Text11, so the count computed below comes out as 1.
                    If CDbl(Text10.Text) = 0 Then
                        Rs1("PK1").Value = Text11.Text
                        Text10.Text = Text11.Text
                    End If
                    Rs1("CTN1").Value = CDbl(Text11.Text) - CDbl(Text10.Text) + 1
                    TTPKG = TTPKG + CDbl(Text11.Text) - CDbl(Text10.Text) + 1
                    LASTPKG = Text11.Text
                Else
                    Rs1("PK2").Value = 0
                    Rs1("S2").Value = ""
                    Rs1("A1").Value = ""
                    ' A start number alone counts as one carton. With neither number, CTN1 stays 0
                    ' from the initialising loop and TTPKG is unchanged.
                    If Not CDbl(Text10.Text) = 0 Then
                        Rs1("CTN1").Value = 1
                        TTPKG = TTPKG + 1
                    End If
                End If
                '----------------------------------------------
                Rs1("CTN").Value = "5PDES"
                Rs1("Q").Value = 0
                Rs1("SQ").Value = 0
                ' NW is the per-carton net weight, and TNW multiplies it by the carton count, so 5
                ' cartons at 2.5 give 12.5. With no end number the count is 1. Net weight has no
                ' running total here, unlike gross weight and measurement.
                If Not CDbl(Text13.Text) = 0 Then
                    Rs1("NW").Value = Text13.Text
                    If Not CDbl(Text11.Text) = 0 Then
                        Rs1("TNW").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text13.Text)
                    Else
                        Rs1("TNW").Value = Text13.Text
                    End If
                Else
                    Rs1("NW").Value = 0
                    Rs1("TNW").Value = 0
                End If
                ' Gross weight follows the same carton-count rule and also adds to TTGW.
                If Not CDbl(Text14.Text) = 0 Then
                    Rs1("GW").Value = Text14.Text
                    If Not CDbl(Text11.Text) = 0 Then
                        TTGW = TTGW + ((CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text14.Text))
                        Rs1("TGW").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text14.Text)
                    Else
                        TTGW = TTGW + CDbl(Text14.Text)
                        Rs1("TGW").Value = Text14.Text
                    End If
                Else
                    Rs1("GW").Value = 0
                    Rs1("TGW").Value = 0
                End If
                ' FRTCAC "2" keeps four decimals of the per-carton measurement; any other value
                ' keeps two. Rounding happens before multiplying, so 0.12345 over 5 cartons gives
                ' 5 * 0.1235 = 0.6175, or 5 * 0.12 = 0.6.
                If Not CDbl(Text15.Text) = 0 Then
                    If FRTCAC = "2" Then
                        Rs1("MEA").Value = Math.Round(CDbl(Text15.Text), 4)
                        If Not CDbl(Text11.Text) = 0 Then
                            Rs1("TMEA").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Math.Round(CDbl(Text15.Text), 4)
                            TTMEA = TTMEA + ((CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Math.Round(CDbl(Text15.Text), 4))
                        Else
                            Rs1("TMEA").Value = Math.Round(CDbl(Text15.Text), 4)
                            TTMEA = TTMEA + Math.Round(CDbl(Text15.Text), 4)
                        End If
                    Else
                        Rs1("MEA").Value = Math.Round(CDbl(Text15.Text), 2)
                        If Not CDbl(Text11.Text) = 0 Then
                            Rs1("TMEA").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Math.Round(CDbl(Text15.Text), 2)
                            TTMEA = TTMEA + ((CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Math.Round(CDbl(Text15.Text), 2))
                        Else
                            Rs1("TMEA").Value = Math.Round(CDbl(Text15.Text), 2)
                            TTMEA = TTMEA + Math.Round(CDbl(Text15.Text), 2)
                        End If
                    End If
                Else
                    Rs1("MEA").Value = 0
                    Rs1("TMEA").Value = 0
                End If
                '-------------------------------------------------------
                If Not Trim(Text16.Text) = "" Then
                    Rs1("PKTL").Value = Text16.Text
                Else
                    Rs1("PKTL").Value = ""
                End If
                ' PkTailChr takes the tail text even when it is blank.
                PkTailChr = Text16.Text
                ' HSCODE is written only for CaseType "RT"; otherwise it keeps the value the
                ' initialising loop gave it.
                If CaseType = "RT" Then
                    Rs1("HSCODE").Value = Text17.Text
                End If
                ' The same ten description lines are copied into the DES, DESP, DESC and DESE
                ' column sets.
                Rs1("DES1").Value = Text18.Text
                Rs1("DES2").Value = Text19.Text
                Rs1("DES3").Value = Text110.Text
                Rs1("DES4").Value = Text111.Text
                Rs1("DES5").Value = Text112.Text
                Rs1("DES6").Value = Text113.Text
                Rs1("DES7").Value = Text114.Text
                Rs1("DES8").Value = Text115.Text
                Rs1("DES9").Value = Text116.Text
                Rs1("DES10").Value = Text117.Text
                Rs1("DESP1").Value = Text18.Text
                Rs1("DESP2").Value = Text19.Text
                Rs1("DESP3").Value = Text110.Text
                Rs1("DESP4").Value = Text111.Text
                Rs1("DESP5").Value = Text112.Text
                Rs1("DESP6").Value = Text113.Text
                Rs1("DESP7").Value = Text114.Text
                Rs1("DESP8").Value = Text115.Text
                Rs1("DESP9").Value = Text116.Text
                Rs1("DESP10").Value = Text117.Text
                Rs1("DESC1").Value = Text18.Text
                Rs1("DESC2").Value = Text19.Text
                Rs1("DESC3").Value = Text110.Text
                Rs1("DESC4").Value = Text111.Text
                Rs1("DESC5").Value = Text112.Text
                Rs1("DESC6").Value = Text113.Text
                Rs1("DESC7").Value = Text114.Text
                Rs1("DESC8").Value = Text115.Text
                Rs1("DESC9").Value = Text116.Text
                Rs1("DESC10").Value = Text117.Text
                Rs1("DESE1").Value = Text18.Text
                Rs1("DESE2").Value = Text19.Text
                Rs1("DESE3").Value = Text110.Text
                Rs1("DESE4").Value = Text111.Text
                Rs1("DESE5").Value = Text112.Text
                Rs1("DESE6").Value = Text113.Text
                Rs1("DESE7").Value = Text114.Text
                Rs1("DESE8").Value = Text115.Text
                Rs1("DESE9").Value = Text116.Text
                Rs1("DESE10").Value = Text117.Text
                If OptItem8.Checked = True Then
                    Rs1("NMK").Value = "Y"
                Else
                    Rs1("NMK").Value = "L"
                End If
                ' In insert mode the new row takes PKREC + 1, the number freed by the shift above.
                ' Otherwise its ITMREC and CTNIDX are derived from RecordCount, placing it after
                ' the existing rows.
                If Para3 = "IN" Then
                    Rs1("ITMREC").Value = PKREC + 1
                    Rs1("CTNIDX").Value = PKREC + 1
                Else
                    Rs1("ITMREC").Value = Rs1.RecordCount + 1
                    Rs1("CTNIDX").Value = Rs1.RecordCount + 1
                End If
                IL = IL + 1
                Rs1.Update()
                ' Advancing PKREC makes a following insert land after this new row, so several
                ' inserted items keep their entry order.
                If Para3 = "IN" Then
                    PKREC = PKREC + 1
                End If
                If NETORSIN = "BIG" And TutorStatus = "Y" Then
                End If
                '---------------------------------------------------
                Rs1.Requery()
                Rs1.Index = "ITMREC"
                If Rs1.RecordCount > 5 Then
                    Rs1.MoveLast()
                    Rs1.MovePrevious()
                    Rs1.MovePrevious()
                    Rs1.MovePrevious()
                    Rs1.MovePrevious()
                    Rs1.MovePrevious()
                    BeginShowRs1 = "N"
                    BgnItemRs1 = Rs1("ITMREC").Value
                Else
                    If Rs1.RecordCount > 2 And Rs1.RecordCount <= 5 Then
                        Rs1.MoveLast()
                        Rs1.MovePrevious()
                        Rs1.MovePrevious()
                        BeginShowRs1 = "N"
                        BgnItemRs1 = Rs1("ITMREC").Value
                    Else
                        BeginShowRs1 = "Y"
                    End If
                End If
                ' NowRs1Size, the window fields and the stored row are all set before PkItemChoose
                ' and then PkPartsDesAdd are called, in that order.
                NowRs1Size = "SMALL"
                Call PkItemChoose()
                Call PkPartsDesAdd()
            End If
        End If
    End Sub
End Class
