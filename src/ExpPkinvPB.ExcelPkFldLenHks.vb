' Measures the widest value of each printed column across all item records in Rs1 and lowers the
' font until the columns fit a fixed total width. Each pass of the outer loop resets the FldLen
' maximums and walks Rs1 in ITMREC order. For each record it fills FANM from a lookup of FCTY in
' Rs13, replaces null fields, then measures text with g.MeasureString and keeps the largest width
' per column. Radio options choose which fields feed the number, description, unit and price
' columns, and a PRTFORM of "ADVFA" leaves columns 13 to 21 unmeasured. Results stay in fields
' such as FldLen1–FldLen21, EaMLen, TAMT and FONTSZ rather than being returned.
Imports ADODB
Partial Public Class ExpPkinvPB
    Inherits System.Windows.Forms.Form

    ''計算每一欄位長度, 顯示於螢幕上
    Public Sub ExcelPkFldLenHks()
        ' Runs first, ahead of every use of Rs1 and Rs13 below.
        OpenFalist()
        ' Measuring starts at 11 points and each failed pass lowers it by 0.5, so FONTSZ holds the
        ' size that fit when the loop ends.
        FONTSZ = 11
        DifLen = 0
        ' DifLen starts at 0 so at least one measuring pass runs. The loop ends once the
        ' spare width gives each column a share of at least 1, or through Exit Do when the font drops below 8.
        Do While DifLen < 25
            ' A new font is built on every pass because FONTSZ may have dropped since the last
            ' one, and every width below is taken with this font.
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            ' All maximums restart at zero each pass so widths measured at a larger font do not
            ' carry over. FldLen22–25 are cleared but never filled here, so they stay 0.
            FldLen1 = 0
            FldLen2 = 0
            FldLen3 = 0
            FldLen4 = 0
            FldLen5 = 0
            FldLen6 = 0
            FldLen7 = 0
            FldLen8 = 0
            FldLen9 = 0
            FldLen10 = 0
            FldLen11 = 0
            FldLen12 = 0
            FldLen13 = 0
            FldLen14 = 0
            FldLen15 = 0
            FldLen16 = 0
            FldLen17 = 0
            FldLen18 = 0
            FldLen19 = 0
            FldLen20 = 0
            FldLen21 = 0
            FldLen22 = 0
            FldLen23 = 0
            FldLen24 = 0
            FldLen25 = 0
            ' LENPCNT adds a 2% margin. Each width is MeasureString's width times 15 times 1.02,
            ' so a string 100 units wide counts as 1530.
            LENPCNT = 1.02
            ' TAMT restarts each pass so the total of line amounts reflects only the final pass,
            ' not a sum over every font size tried.
            TAMT = 0
            PIRECNO = 1
            ' Requery and MoveFirst rewind Rs1 so each pass reads every record again from the
            ' start of the ITMREC order.
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            Rs1.MoveFirst()
            Do While Not Rs1.EOF
                ' A blank FCTY leaves FANM as stored. Otherwise FANM is rewritten on every pass
                ' before it is measured for column 21.
                If Trim(Rs1.Fields("FCTY").Value) <> "" Then
                    Rs13.Requery()
                    Rs13.Index = "CODE"
                    ' Seek with adSeekFirstEQ relies on the CODE index set just above. When
                    ' nothing matches, the cursor ends at EOF, which the next test reads as not
                    ' found.
                    Rs13.Seek(New Object() {Rs1.Fields("FCTY").Value}, SeekEnum.adSeekFirstEQ)
                    If Not Rs13.EOF Then
                        If Trim(Rs13.Fields("SNME").Value) <> "" Then
                            ' A non-blank SNME from the matched Rs13 row is preferred. FCTY itself
                            ' is the fallback both when SNME is blank and when no row matches.
                            Rs1.Fields("FANM").Value = Rs13.Fields("SNME").Value
                            Rs1.Update()
                        Else
                            Rs1.Fields("FANM").Value = Rs1.Fields("FCTY").Value
                            Rs1.Update()
                        End If
                    Else
                        Rs1.Fields("FANM").Value = Rs1.Fields("FCTY").Value
                        Rs1.Update()
                    End If
                End If
                ' Null fields are replaced before any measuring so MeasureString and Format never
                ' get DBNull. Type 202 (adVarWChar) gets an empty string and every other type gets
                ' 0.
                For I As Integer = 0 To Rs1.Fields.Count - 1
                    If IsDBNull(Rs1.Fields(I).Value) Then
                        If Rs1.Fields(I).Type = 202 Then
                            Rs1.Fields(I).Value = ""
                        Else
                            Rs1.Fields(I).Value = 0
                        End If
                    End If
                Next
                ' OptOmk2 swaps which of PKTL and PK1 lands in column 1 and which in column 2. The
                ' same swap with PK2 is applied to columns 4 and 5 below.
                If OptOmk2.Checked Then
                    Text61.Text = g.MeasureString(Rs1.Fields("PKTL").Value, XFont).Width * 15 * LENPCNT
                    Text62.Text = g.MeasureString(Rs1.Fields("PK1").Value, XFont).Width * 15 * LENPCNT
                Else
                    Text61.Text = g.MeasureString(Rs1.Fields("PK1").Value, XFont).Width * 15 * LENPCNT
                    Text62.Text = g.MeasureString(Rs1.Fields("PKTL").Value, XFont).Width * 15 * LENPCNT
                End If
                ' Each column keeps only the largest width seen so far. The TextBox holds the
                ' measured number only until the CDbl read that follows.
                If CDbl(Text61.Text) > FldLen1 Then FldLen1 = CDbl(Text61.Text)
                If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                Text63.Text = g.MeasureString(Rs1.Fields("S2").Value, XFont).Width * 15 * LENPCNT
                If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                If OptOmk2.Checked Then
                    Text64.Text = g.MeasureString(Rs1.Fields("PKTL").Value, XFont).Width * 15 * LENPCNT
                    Text65.Text = g.MeasureString(Rs1.Fields("PK2").Value, XFont).Width * 15 * LENPCNT
                Else
                    Text64.Text = g.MeasureString(Rs1.Fields("PK2").Value, XFont).Width * 15 * LENPCNT
                    Text65.Text = g.MeasureString(Rs1.Fields("PKTL").Value, XFont).Width * 15 * LENPCNT
                End If
                If CDbl(Text64.Text) > FldLen4 Then FldLen4 = CDbl(Text64.Text)
                If CDbl(Text65.Text) > FldLen5 Then FldLen5 = CDbl(Text65.Text)
                ' Column 6 is forced to 0 on every record, so it adds nothing to the total width.
                FldLen6 = 0
                ' In a single-line If both assignments are conditional, so OptNbr20 zeroes both
                ' number columns. With OptNbr0 to OptNbr5 below, one number field goes to column 7
                ' and column 8 stays 0.
                If OptNbr20.Checked = True Then FldLen7 = 0 : FldLen8 = 0
                If OptNbr0.Checked = True Then
                    Text67.Text = g.MeasureString(Rs1.Fields("CODENBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                    FldLen8 = 0
                End If
                If OptNbr1.Checked = True Then
                    Text67.Text = g.MeasureString(Rs1.Fields("CBCNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                    FldLen8 = 0
                End If
                If OptNbr2.Checked = True Then
                    Text67.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                    FldLen8 = 0
                End If
                If OptNbr3.Checked = True Then
                    Text67.Text = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                    FldLen8 = 0
                End If
                If OptNbr4.Checked = True Then
                    Text67.Text = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                    FldLen8 = 0
                End If
                If OptNbr5.Checked = True Then
                    Text67.Text = g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                    FldLen8 = 0
                End If
                ' OptNbr6 to OptNbr19 each name a pair of number fields: the first is measured
                ' into column 7 and the second into column 8. For example, OptNbr9 pairs CODENBR
                ' with PINBR.
                If OptNbr6.Checked = True Then
                    Text67.Text = g.MeasureString(Rs1.Fields("CODENBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                    Text68.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                End If
                If OptNbr7.Checked = True Then
                    Text67.Text = g.MeasureString(Rs1.Fields("CODENBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                    Text68.Text = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                End If
                If OptNbr8.Checked = True Then
                    Text67.Text = g.MeasureString(Rs1.Fields("CODENBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                    Text68.Text = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                End If
                If OptNbr9.Checked = True Then
                    Text67.Text = g.MeasureString(Rs1.Fields("CODENBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                    Text68.Text = g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                End If
                If OptNbr10.Checked = True Then
                    Text67.Text = g.MeasureString(Rs1.Fields("CBCNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                    Text68.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                End If
                If OptNbr11.Checked = True Then
                    Text67.Text = g.MeasureString(Rs1.Fields("CBCNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                    Text68.Text = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                End If
                If OptNbr12.Checked = True Then
                    Text67.Text = g.MeasureString(Rs1.Fields("CBCNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                    Text68.Text = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                End If
                If OptNbr13.Checked = True Then
                    Text67.Text = g.MeasureString(Rs1.Fields("CBCNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                    Text68.Text = g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                End If
                If OptNbr14.Checked = True Then
                    Text67.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                    Text68.Text = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                End If
                If OptNbr15.Checked = True Then
                    Text67.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                    Text68.Text = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                End If
                If OptNbr16.Checked = True Then
                    Text67.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                    Text68.Text = g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                End If
                If OptNbr17.Checked = True Then
                    Text67.Text = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                    Text68.Text = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                End If
                If OptNbr18.Checked = True Then
                    Text67.Text = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                    Text68.Text = g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                End If
                If OptNbr19.Checked = True Then
                    Text67.Text = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                    Text68.Text = g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                End If
                ' Ten description fields per record all feed one maximum, column 9, so the widest
                ' of them sets the column.
                For FN As Integer = 1 To 10
                    If OptDes0.Checked Then
                        ' Format(FN, "##") has no leading zero, so names run DESP1 to DESP10.
                        ' OptDes1 and OptDes2 switch the prefix to DESE or DESC, and no selection
                        ' falls back to DES.
                        DESVAR1 = "DESP" & Format(FN, "##")
                    Else
                        If OptDes1.Checked Then
                            DESVAR1 = "DESE" & Format(FN, "##")
                        Else
                            If OptDes2.Checked Then
                                DESVAR1 = "DESC" & Format(FN, "##")
                            Else
                                DESVAR1 = "DES" & Format(FN, "##")
                            End If
                        End If
                    End If
                    ' Only the first 22 characters are measured, so longer description text does
                    ' not widen column 9 beyond what 22 characters need.
                    If Not IsDBNull(Mid(Rs1.Fields(DESVAR1).Value, 1, 22)) Then
                        Text69.Text = g.MeasureString(Mid(Rs1.Fields(DESVAR1).Value, 1, 22), XFont).Width * 15 * LENPCNT
                    Else
                        Text69.Text = 0
                    End If
                    If CDbl(Text69.Text) > FldLen9 Then FldLen9 = CDbl(Text69.Text)
                Next
                BndLin = 0
                ' A1 is measured here for column 10 and, when PRTFORM is not "ADVFA", again for
                ' columns 13, 15 and 17, so those columns get the same width.
                Text610.Text = g.MeasureString(Rs1.Fields("A1").Value, XFont).Width * 15 * LENPCNT
                If CDbl(Text610.Text) > FldLen10 Then FldLen10 = CDbl(Text610.Text)
                Text611.Text = g.MeasureString(Rs1.Fields("Q").Value, XFont).Width * 15 * LENPCNT
                If CDbl(Text611.Text) > FldLen11 Then FldLen11 = CDbl(Text611.Text)
                'CUNIT,UNIT
                If OptDes2.Checked Then
                    ' The unit column follows the description choice: CUNIT with OptDes2, UNIT
                    ' otherwise.
                    Text612.Text = g.MeasureString(Rs1.Fields("CUNIT").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text612.Text) > FldLen12 Then FldLen12 = CDbl(Text612.Text)
                Else
                    Text612.Text = g.MeasureString(Rs1.Fields("UNIT").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text612.Text) > FldLen12 Then FldLen12 = CDbl(Text612.Text)
                End If
                ' When PRTFORM is "ADVFA" this block is skipped, so columns 13 to 21 stay 0 and
                ' TAMT stays 0.
                If ExpTableStru.PRTFORM <> "ADVFA" Then
                    Text613.Text = g.MeasureString(Rs1.Fields("A1").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text613.Text) > FldLen13 Then FldLen13 = CDbl(Text613.Text)
                    ' Weights and TMEA are measured as formatted strings with two decimals, such
                    ' as "12.50" for 12.5, not as raw stored values.
                    Text614.Text = g.MeasureString(Format(Rs1.Fields("TNW").Value, "###0.00"), XFont).Width * 15 * LENPCNT
                    If CDbl(Text614.Text) > FldLen14 Then FldLen14 = CDbl(Text614.Text)
                    Text615.Text = g.MeasureString(Rs1.Fields("A1").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text615.Text) > FldLen15 Then FldLen15 = CDbl(Text615.Text)
                    Text616.Text = g.MeasureString(Format(Rs1.Fields("TGW").Value, "###0.00"), XFont).Width * 15 * LENPCNT
                    If CDbl(Text616.Text) > FldLen16 Then FldLen16 = CDbl(Text616.Text)
                    Text617.Text = g.MeasureString(Rs1.Fields("A1").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text617.Text) > FldLen17 Then FldLen17 = CDbl(Text617.Text)
                    Text618.Text = g.MeasureString(Format(Rs1.Fields("TMEA").Value, "####0.00"), XFont).Width * 15 * LENPCNT
                    If CDbl(Text618.Text) > FldLen18 Then FldLen18 = CDbl(Text618.Text)
                    ' The unit price follows the same option as the description: QUP for OptDes0
                    ' or no selection, UPINV for OptDes1, UPCBC for OptDes2. It is kept in
                    ' ExpTableStru.MQUP.
                    If OptDes0.Checked Then
                        ExpTableStru.MQUP = Rs1.Fields("QUP").Value
                    Else
                        If OptDes1.Checked Then
                            ExpTableStru.MQUP = Rs1.Fields("UPINV").Value
                        Else
                            If OptDes2.Checked Then
                                ExpTableStru.MQUP = Rs1.Fields("UPCBC").Value
                            Else
                                ExpTableStru.MQUP = Rs1.Fields("QUP").Value
                            End If
                        End If
                    End If
                    ' MDCI sets the price decimals: "1" gives one, "3" three, "4" four, and any
                    ' other value two. The extra 200 widens the price column beyond its text.
                    If ExpTableStru.MDCI = "1" Then
                        Text619.Text = g.MeasureString(Format(ExpTableStru.MQUP, "#####0.0"), XFont).Width * 15 * LENPCNT + 200
                        ' The line amount uses the price rounded to the shown decimals, not the
                        ' stored price. With MQUP 1.26, MDCI "1" and Q 10, the format gives "1.3"
                        ' and SAMT is 13, not 12.6.
                        SAMT = CDbl(Format(ExpTableStru.MQUP, "#####0.0")) * Rs1.Fields("Q").Value
                    ElseIf ExpTableStru.MDCI = "3" Then
                        Text619.Text = g.MeasureString(Format(ExpTableStru.MQUP, "#####0.000"), XFont).Width * 15 * LENPCNT + 200
                        SAMT = CDbl(Format(ExpTableStru.MQUP, "#####0.000")) * Rs1.Fields("Q").Value
                    ElseIf ExpTableStru.MDCI = "4" Then
                        Text619.Text = g.MeasureString(Format(ExpTableStru.MQUP, "#####0.0000"), XFont).Width * 15 * LENPCNT + 200
                        SAMT = CDbl(Format(ExpTableStru.MQUP, "#####0.0000")) * Rs1.Fields("Q").Value
                    Else
                        Text619.Text = g.MeasureString(Format(ExpTableStru.MQUP, "#####0.00"), XFont).Width * 15 * LENPCNT + 200
                        SAMT = CDbl(Format(ExpTableStru.MQUP, "#####0.00")) * Rs1.Fields("Q").Value
                    End If
                    If CDbl(Text619.Text) > FldLen19 Then FldLen19 = CDbl(Text619.Text)
                    TAMT = TAMT + SAMT
                    ' Amounts are always formatted with two decimals, whatever MDCI is, and get
                    ' 250 added to their width.
                    Text620.Text = g.MeasureString(Format(SAMT, "######0.00"), XFont).Width * 15 * LENPCNT + 250
                    If CDbl(Text620.Text) > FldLen20 Then FldLen20 = CDbl(Text620.Text)
                    ' Column 21 measures FANM as filled at the top of this record by the FCTY
                    ' lookup.
                    Text621.Text = g.MeasureString(Rs1.Fields("FANM").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text621.Text) > FldLen21 Then FldLen21 = CDbl(Text621.Text)
                End If
                Rs1.MoveNext()
            Loop
            ' The two added 10s are fixed gaps after column 1 and column 4. Columns 22 to 25 are
            ' not part of the sum.
            TtlWidth = FldLen1 + 10 + FldLen2 + FldLen3 + FldLen4 + 10 + FldLen5 + FldLen6 + FldLen7 + FldLen8 + FldLen9 + FldLen10 + FldLen11 + FldLen12 + FldLen13 + FldLen14 + FldLen15 + FldLen16 + FldLen17 + FldLen18 + FldLen19 + FldLen20 + FldLen21
            ' The spare width is 12300 minus the total minus 24. With a total of 11000, it is
            ' 1276.
            DifLen = ((12300 - TtlWidth) - 24)
            ' A spare width under 10, including a negative one when the columns overflow, goes to
            ' the font reduction branch below.
            If DifLen >= 10 Then
                If ExpTableStru.PRTFORM <> "ADVFA" Then
                    ' The divisor counts the columns that share the spare width. It is 20 when
                    ' none of OptNbr20 and OptNbr0–5 is checked, which covers the two-number
                    ' choices, and 19 otherwise. With 1276 spare and a single-number choice,
                    ' EaMLen = Int(1276 / 19) = 67.
                    If Not OptNbr20.Checked And Not OptNbr0.Checked And Not OptNbr1.Checked And Not OptNbr2.Checked And Not OptNbr3.Checked And Not OptNbr4.Checked And Not OptNbr5.Checked Then
                        EaMLen = Int(DifLen / 20)
                    Else
                        EaMLen = Int(DifLen / 19)
                    End If
                    ' A share below 1 (a spare of 10 to 19 with divisor 20, or 10 to 18 with
                    ' divisor 19) lowers the font by 0.5. The pass then repeats, since DifLen is
                    ' still under 25.
                    If EaMLen < 1 Then
                        FONTSZ = FONTSZ - 0.5
                    Else
                        EaMLen = EaMLen
                        ' Exit Do keeps FONTSZ, XFont, the FldLen maximums and EaMLen as measured
                        ' in this pass.
                        Exit Do
                    End If
                Else
                    ' With "ADVFA" fewer columns are measured, so the spare width is shared by 7
                    ' or 6 using the same OptNbr test. With divisor 7, any spare of 10 or more
                    ' gives a share of at least 1.
                    If Not OptNbr20.Checked And Not OptNbr0.Checked And Not OptNbr1.Checked And Not OptNbr2.Checked And Not OptNbr3.Checked And Not OptNbr4.Checked And Not OptNbr5.Checked Then
                        EaMLen = Int(DifLen / 7)
                    Else
                        EaMLen = Int(DifLen / 6)
                    End If
                    If EaMLen < 1 Then
                        FONTSZ = FONTSZ - 0.5
                    Else
                        EaMLen = EaMLen
                        Exit Do
                    End If
                End If
            Else
                ' Reached when the spare width is under 10. The next pass remeasures everything at
                ' the smaller font.
                FONTSZ = FONTSZ - 0.5
                ' Below 8 points the layout gives up. The message says the columns are too many or
                ' too long to print, and TOOLONG carries that outcome to the check after the loop.
                If FONTSZ < 8 Then
                    MsgBox("欄位太多或太長了 !! 無法印表 !!!")
                    TOOLONG = "Y"
                    Exit Do
                End If
            End If
        Loop
        ' Rs13 and Conn13 are closed whether or not the columns fit.
        Rs13.Close()
        Conn13.Close()
        RsOp13 = "N"
        ' TOOLONG "Y" and AUTOOPEN "X" each lead to CloseRsConn and then CallPiRcReturnToPkstm. In
        ' the other cases the method returns with the measurements in place.
        If TOOLONG = "Y" Then CloseRsConn() : CallPiRcReturnToPkstm()
        If ExpTableStru.AUTOOPEN = "X" Then
            CloseRsConn()
            CallPiRcReturnToPkstm()
        End If
    End Sub

End Class
