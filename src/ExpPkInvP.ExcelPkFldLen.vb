' Picks a font size and column widths for a column layout by measuring every record's text with
' the form's Graphics object g. Starting at size 11, each pass rewinds recordset Rs1 and measures
' the fields that the form's option buttons select. It keeps the widest value for each column in
' FldLen1 through FldLen19, then checks the total against a fixed width budget. If too little room
' remains, the font shrinks by one point and the records are measured again, giving up below size
' 6. The results stay in shared form fields (FONTSZ, XFont, FldLen1–19, DifLen, CacalWidth,
' EaMLen, BndLin) for later steps, and TOOLONG = "Y" marks failure.
Partial Public Class ExpPkInvP
    Inherits System.Windows.Forms.Form

    Sub ExcelPkFldLen() ' 決定欄位長 !!!

        ' The progress panel opened here is updated for each record during every pass and is
        ' hidden again after the sizing loop ends.
        Call ShowProgressBar()

        ' DifLen starts at 0 so the loop condition holds and at least one measuring pass runs at
        ' size 11.
        FONTSZ = 11
        DifLen = 0
        ' Each pass that does not end the loop lowers FONTSZ by one. The sizes tried are therefore
        ' 11 down to 6, at most six passes, before the abort branch stops the loop.
        Do While DifLen < 26 ' 有可能小於 26 一般是小於 0 (負數) 才是 !! -152(會印5個品名)

            XFont = New Font("TIMES NEW ROMAN", FONTSZ)

            ' All nineteen column maxima are cleared at the start of each pass because every pass
            ' measures with a different font. Widths from a larger size must not carry over into
            ' the total.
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

            ' LENPCNT multiplies every width measured below, so changing it here widens or narrows
            ' all columns together.
            If FONTSZ < 11 And FONTSZ > 9 Then
                LENPCNT = 1.0 ' 英文版不用寬鬆一點 !!
            Else
                LENPCNT = 1.0
            End If

            ' Sizes 6 and 7 switch to the Small Fonts face. Sizes below 6 are never reached
            ' because the loop aborts first.
            If FONTSZ >= 8 Then  ' 小於 八號 會閃退 !!!
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            Else
                XFont = New Font("Small Fonts", FONTSZ)
            End If

            ' TAMT and PIRECNO are reset on each pass, alongside the rewind of the recordset.
            TAMT = 0
            PIRECNO = 1
            ' Requery, the ITMREC index and MoveFirst rewind Rs1 so every pass walks all records
            ' from the first one in the same order.
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            Rs1.MoveFirst()
            ' NowRec counts records within this pass and only feeds the progress display.
            NowRec = 1
            Do While Not Rs1.EOF

                ' Percentage done is NowRec / Trec * 100; for example, record 3 of 12 shows 25.
                ProgressBar1.Value = NowRec / Trec * 100
                LabelBar.Text = "步驟 (3) 資料庫共有 " & Trec & " 筆資料, " & vbCrLf & "做到 第 " & NowRec & " 筆. 完成 " & ProgressBar1.Value & "%"

                ' Null fields are filled in before measuring so MeasureString and Format receive a
                ' value. Fields of type 202 get an empty string and all others get 0.
                For I As Integer = 0 To Rs1.Fields.Count - 1
                    If IsDBNull(Rs1.Fields(I).Value) Then
                        If Rs1.Fields(I).Type = 202 Then
                            Rs1.Fields(I).Value = ""
                        Else
                            Rs1.Fields(I).Value = 0
                        End If
                    End If
                Next
                ' OptOmk2 swaps which source feeds columns 1 and 2: PKTL goes to column 1 and PK1
                ' to column 2, otherwise the reverse. Each width is the measured text width times
                ' 15 times LENPCNT.
                If OptOmk2.Checked Then ' 輸出文件品名與記號比例要寬鬆一些 !!
                    Text61.Text = g.MeasureString(Rs1.Fields("PKTL").Value, XFont).Width * 15 * LENPCNT
                    Text62.Text = g.MeasureString(Rs1.Fields("PK1").Value, XFont).Width * 15 * LENPCNT
                Else
                    Text61.Text = g.MeasureString(Rs1.Fields("PK1").Value, XFont).Width * 15 * LENPCNT
                    Text62.Text = g.MeasureString(Rs1.Fields("PKTL").Value, XFont).Width * 15 * LENPCNT
                End If
                ' The width goes through the text box as a string and is read back with CDbl. The
                ' column keeps the largest value seen over all records in this pass.
                If CDbl(Text61.Text) > FldLen1 Then
                    FldLen1 = CDbl(Text61.Text)
                End If
                If CDbl(Text62.Text) > FldLen2 Then
                    FldLen2 = CDbl(Text62.Text)
                End If
                ' Column 3 holds the S2 text.
                Text63.Text = g.MeasureString(Rs1.Fields("S2").Value, XFont).Width * 15 * LENPCNT
                If CDbl(Text63.Text) > FldLen3 Then
                    FldLen3 = CDbl(Text63.Text)
                End If
                ' Columns 4 and 5 repeat the swap for PK2 and PKTL under the same OptOmk2 rule.
                If OptOmk2.Checked Then ' 輸出文件品名與記號比例要寬鬆一些 !!
                    Text64.Text = g.MeasureString(Rs1.Fields("PKTL").Value, XFont).Width * 15 * LENPCNT
                    Text65.Text = g.MeasureString(Rs1.Fields("PK2").Value, XFont).Width * 15 * LENPCNT
                Else
                    Text64.Text = g.MeasureString(Rs1.Fields("PK2").Value, XFont).Width * 15 * LENPCNT
                    Text65.Text = g.MeasureString(Rs1.Fields("PKTL").Value, XFont).Width * 15 * LENPCNT
                End If
                If CDbl(Text64.Text) > FldLen4 Then
                    FldLen4 = CDbl(Text64.Text)
                End If
                If CDbl(Text65.Text) > FldLen5 Then
                    FldLen5 = CDbl(Text65.Text)
                End If
                ' RCN is measured with an extra "W" appended, which reserves room for one wide
                ' character beyond the value itself.
                Text66.Text = g.MeasureString(Rs1.Fields("RCN").Value & "W", XFont).Width * 15 * LENPCNT
                If CDbl(Text66.Text) > FldLen6 Then
                    FldLen6 = CDbl(Text66.Text)
                End If
                ' Columns 7 and 8 depend on which number option is checked. OptNbr21 leaves both
                ' at zero, and OptNbr0 through OptNbr5 fill only column 7 and zero column 8.
                ' OptNbr6 through OptNbr20 each measure a pair of number fields into columns 7 and
                ' 8.
                If OptNbr21.Checked Then
                    FldLen7 = 0
                    FldLen8 = 0
                End If
                If OptNbr0.Checked Then
                    ' For the SASOPK form the single number comes from SASONBR, and for every
                    ' other form from CODENBR.
                    If ExpTableStru.PRTFORM = "SASOPK" Then
                        Text67.Text = g.MeasureString(Rs1.Fields("SASONBR").Value, XFont).Width * 15 * LENPCNT
                    Else
                        Text67.Text = g.MeasureString(Rs1.Fields("CODENBR").Value, XFont).Width * 15 * LENPCNT
                    End If
                    If CDbl(Text67.Text) > FldLen7 Then
                        FldLen7 = CDbl(Text67.Text)
                    End If
                    FldLen8 = 0
                End If
                If OptNbr1.Checked Then ' CBCNBR
                    Text67.Text = g.MeasureString(Rs1.Fields("CBCNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then
                        FldLen7 = CDbl(Text67.Text)
                    End If
                    FldLen8 = 0
                End If
                If OptNbr2.Checked Then
                    Text67.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then
                        FldLen7 = CDbl(Text67.Text)
                    End If
                    FldLen8 = 0
                End If
                If OptNbr3.Checked Then
                    Text67.Text = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then
                        FldLen7 = CDbl(Text67.Text)
                    End If
                    FldLen8 = 0
                End If
                If OptNbr4.Checked Then
                    Text67.Text = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then
                        FldLen7 = CDbl(Text67.Text)
                    End If
                    FldLen8 = 0
                End If
                If OptNbr5.Checked Then
                    Text67.Text = g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then
                        FldLen7 = CDbl(Text67.Text)
                    End If
                    FldLen8 = 0
                End If
                ' From here on each option measures two fields, the first into column 7 and the
                ' second into column 8, each keeping its own maximum.
                If OptNbr6.Checked Then
                    Text67.Text = g.MeasureString(Rs1.Fields("CODENBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then
                        FldLen7 = CDbl(Text67.Text)
                    End If
                    Text68.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text68.Text) > FldLen8 Then
                        FldLen8 = CDbl(Text68.Text)
                    End If
                End If
                If OptNbr7.Checked Then
                    Text67.Text = g.MeasureString(Rs1.Fields("CODENBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then
                        FldLen7 = CDbl(Text67.Text)
                    End If
                    Text68.Text = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text68.Text) > FldLen8 Then
                        FldLen8 = CDbl(Text68.Text)
                    End If
                End If
                If OptNbr8.Checked Then
                    Text67.Text = g.MeasureString(Rs1.Fields("CODENBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then
                        FldLen7 = CDbl(Text67.Text)
                    End If
                    Text68.Text = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text68.Text) > FldLen8 Then
                        FldLen8 = CDbl(Text68.Text)
                    End If
                End If
                If OptNbr9.Checked Then
                    Text67.Text = g.MeasureString(Rs1.Fields("CODENBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then
                        FldLen7 = CDbl(Text67.Text)
                    End If
                    Text68.Text = g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text68.Text) > FldLen8 Then
                        FldLen8 = CDbl(Text68.Text)
                    End If
                End If
                If OptNbr10.Checked Then
                    Text67.Text = g.MeasureString(Rs1.Fields("CBCNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then
                        FldLen7 = CDbl(Text67.Text)
                    End If
                    Text68.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text68.Text) > FldLen8 Then
                        FldLen8 = CDbl(Text68.Text)
                    End If
                End If
                If OptNbr11.Checked Then
                    Text67.Text = g.MeasureString(Rs1.Fields("CBCNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then
                        FldLen7 = CDbl(Text67.Text)
                    End If
                    Text68.Text = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text68.Text) > FldLen8 Then
                        FldLen8 = CDbl(Text68.Text)
                    End If
                End If
                If OptNbr12.Checked Then
                    Text67.Text = g.MeasureString(Rs1.Fields("CBCNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then
                        FldLen7 = CDbl(Text67.Text)
                    End If
                    Text68.Text = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text68.Text) > FldLen8 Then
                        FldLen8 = CDbl(Text68.Text)
                    End If
                End If
                If OptNbr13.Checked Then
                    Text67.Text = g.MeasureString(Rs1.Fields("CBCNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then
                        FldLen7 = CDbl(Text67.Text)
                    End If
                    Text68.Text = g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text68.Text) > FldLen8 Then
                        FldLen8 = CDbl(Text68.Text)
                    End If
                End If
                If OptNbr14.Checked Then
                    Text67.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then
                        FldLen7 = CDbl(Text67.Text)
                    End If
                    Text68.Text = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text68.Text) > FldLen8 Then
                        FldLen8 = CDbl(Text68.Text)
                    End If
                End If
                If OptNbr15.Checked Then
                    Text67.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then
                        FldLen7 = CDbl(Text67.Text)
                    End If
                    Text68.Text = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text68.Text) > FldLen8 Then
                        FldLen8 = CDbl(Text68.Text)
                    End If
                End If
                If OptNbr16.Checked Then
                    Text67.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then
                        FldLen7 = CDbl(Text67.Text)
                    End If
                    Text68.Text = g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text68.Text) > FldLen8 Then
                        FldLen8 = CDbl(Text68.Text)
                    End If
                End If
                If OptNbr17.Checked Then
                    Text67.Text = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then
                        FldLen7 = CDbl(Text67.Text)
                    End If
                    Text68.Text = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text68.Text) > FldLen8 Then
                        FldLen8 = CDbl(Text68.Text)
                    End If
                End If
                If OptNbr18.Checked Then
                    Text67.Text = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then
                        FldLen7 = CDbl(Text67.Text)
                    End If
                    Text68.Text = g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text68.Text) > FldLen8 Then
                        FldLen8 = CDbl(Text68.Text)
                    End If
                End If
                If OptNbr19.Checked Then
                    Text67.Text = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then
                        FldLen7 = CDbl(Text67.Text)
                    End If
                    Text68.Text = g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text68.Text) > FldLen8 Then
                        FldLen8 = CDbl(Text68.Text)
                    End If
                End If
                If OptNbr20.Checked Then
                    Text67.Text = g.MeasureString(Rs1.Fields("CODENBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then
                        FldLen7 = CDbl(Text67.Text)
                    End If
                    Text68.Text = g.MeasureString(Rs1.Fields("CBCNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text68.Text) > FldLen8 Then
                        FldLen8 = CDbl(Text68.Text)
                    End If
                End If
                If ExpTableStru.PRTFORM = "SASOPK" Then
                    For z As Integer = 1 To 2
                        '------------------------------------------------ <<< 品		名 >>>       
                        If OptDes0.Checked Then
                            ' The field name is a prefix chosen by the OptDes options plus
                            ' Format(z, "##"), giving names such as DESP1 or DES10. For SASOPK,
                            ' OptDes1 uses the SDES prefix.
                            DESVAR1 = "DESP" & Format(z, "##")
                        ElseIf OptDes1.Checked Then
                            DESVAR1 = "SDES" & Format(z, "##")
                        ElseIf OptDes2.Checked Then
                            DESVAR1 = "DESC" & Format(z, "##")
                        Else
                            DESVAR1 = "DES" & Format(z, "##")
                        End If
                        ' A null description line counts as width 0. A present line gets 90 added
                        ' to its measured width before it competes for the column 9 maximum.
                        If Not IsDBNull(Rs1.Fields(DESVAR1).Value) Then
                            Text69.Text = g.MeasureString(Rs1.Fields(DESVAR1).Value, XFont).Width * 15 * LENPCNT + 90
                        Else
                            Text69.Text = 0
                        End If
                        If CDbl(Text69.Text) > FldLen9 Then
                            FldLen9 = CDbl(Text69.Text)
                        End If
                    Next z
                Else
                    For z As Integer = 1 To 10 ' PDFHTML 變成 10 行 !!
                        ' 特別注意 !! 是 DESC1 ~ DESC10
                        '------------------------------------------------ <<< 品		名 >>>       
                        If OptDes0.Checked Then
                            DESVAR1 = "DESP" & Format(z, "##")
                        ElseIf OptDes1.Checked Then
                            ' Outside SASOPK, OptDes1 uses the DESE prefix instead of SDES.
                            DESVAR1 = "DESE" & Format(z, "##")
                        ElseIf OptDes2.Checked Then
                            DESVAR1 = "DESC" & Format(z, "##")
                        Else
                            DESVAR1 = "DES" & Format(z, "##")
                        End If
                        If Not IsDBNull(Rs1.Fields(DESVAR1).Value) Then
                            Text69.Text = g.MeasureString(Rs1.Fields(DESVAR1).Value, XFont).Width * 15 * LENPCNT + 90
                        Else
                            Text69.Text = 0
                        End If
                        If CDbl(Text69.Text) > FldLen9 Then
                            FldLen9 = CDbl(Text69.Text)
                        End If
                    Next z
                End If
                ' BRAND + 商標 + 型號
                If OptBnd1.Checked Then
                    ' With OptBnd1 the brand and model text also competes for column 9. The
                    ' combined BRAND, MODELA, MODELB and YEA string is measured, along with the
                    ' two halves it could be split into. All three are 0 when BRAND, MODELA and
                    ' MODELB are all null.
                    If Not (IsDBNull(Rs1.Fields("BRAND").Value)) Or Not (IsDBNull(Rs1.Fields("MODELA").Value)) Or Not (IsDBNull(Rs1.Fields("MODELB").Value)) Then
                        Text69.Text = g.MeasureString( _
                                        Trim(Rs1.Fields("BRAND").Value) & " " & Trim(Rs1.Fields("MODELA").Value) & " " & _
                                        Trim(Rs1.Fields("MODELB").Value) & " " & Trim(Rs1.Fields("YEA").Value), XFont).Width * 15 * LENPCNT + 90
                        Text620.Text = g.MeasureString(Trim(Rs1.Fields("BRAND").Value) & " " & _
                                        Trim(Rs1.Fields("MODELA").Value), XFont).Width * 15 * LENPCNT + 90
                        Text621.Text = g.MeasureString(Trim(Rs1.Fields("MODELB").Value) & " " & _
                                        Trim(Rs1.Fields("YEA").Value), XFont).Width * 15 * LENPCNT + 90
                    Else
                        Text69.Text = 0
                        Text620.Text = 0
                        Text621.Text = 0
                    End If
                    ' A combined width that beats column 9 and stays under 3600 widens the column
                    ' and sets BndLin to 1. At 3600 or more, BndLin becomes 2 and the column grows
                    ' only to the wider half. For example, combined 4000 against FldLen9 2500 with
                    ' halves 2100 and 1900 sets BndLin 2 and leaves FldLen9 at 2500.
                    If CDbl(Text69.Text) > FldLen9 Then
                        If Text69.Text < 3600 Then
                            FldLen9 = CDbl(Text69.Text)
                            BndLin = 1
                        Else
                            BndLin = 2
                            If CDbl(Text620.Text) > FldLen9 Then
                                FldLen9 = CDbl(Text620.Text)
                            End If
                            If CDbl(Text621.Text) > FldLen9 Then
                                FldLen9 = CDbl(Text621.Text)
                            End If
                        End If
                    End If
                Else
                    ' Without OptBnd1, BndLin is 0. With it, BndLin holds the value from the last
                    ' record whose combined width beat column 9.
                    BndLin = 0
                End If
                ' Columns 10, 13, 15 and 17 are all sized from the same A1 text. Column 11 is
                ' sized from Q.
                Text610.Text = g.MeasureString(Rs1.Fields("A1").Value, XFont).Width * 15 * LENPCNT
                If CDbl(Text610.Text) > FldLen10 Then
                    FldLen10 = CDbl(Text610.Text)
                End If
                Text611.Text = g.MeasureString(Rs1.Fields("Q").Value, XFont).Width * 15 * LENPCNT
                If CDbl(Text611.Text) > FldLen11 Then
                    FldLen11 = CDbl(Text611.Text)
                End If
                ' The unit column uses CUNIT when OptDes2 is checked and UNIT otherwise.
                If OptDes2.Checked Then
                    Text612.Text = g.MeasureString(Rs1.Fields("CUNIT").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text612.Text) > FldLen12 Then
                        FldLen12 = CDbl(Text612.Text)
                    End If
                Else
                    Text612.Text = g.MeasureString(Rs1.Fields("UNIT").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text612.Text) > FldLen12 Then
                        FldLen12 = CDbl(Text612.Text)
                    End If
                End If
                ' For ADVFA, columns 13 through 19 keep the zero set at the start of the pass, so
                ' they add nothing to the total width.
                If ExpTableStru.PRTFORM <> "ADVFA" Then ' ADVFA 不印毛、淨重 !!!!
                    Text613.Text = g.MeasureString(Rs1.Fields("A1").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text613.Text) > FldLen13 Then
                        FldLen13 = CDbl(Text613.Text)
                    End If
                    ' Weights are measured in the form they print, with two decimals. For example,
                    ' a TNW of 1234.5 is measured as "1234.50".
                    Text614.Text = g.MeasureString(Format(Rs1.Fields("TNW").Value, "###0.00"), XFont).Width * 15 * LENPCNT
                    If CDbl(Text614.Text) > FldLen14 Then
                        FldLen14 = CDbl(Text614.Text)
                    End If
                    Text615.Text = g.MeasureString(Rs1.Fields("A1").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text615.Text) > FldLen15 Then
                        FldLen15 = CDbl(Text615.Text)
                    End If
                    Text616.Text = g.MeasureString(Format(Rs1.Fields("TGW").Value, "###0.00"), XFont).Width * 15 * LENPCNT
                    If CDbl(Text616.Text) > FldLen16 Then
                        FldLen16 = CDbl(Text616.Text)
                    End If
                    Text617.Text = g.MeasureString(Rs1.Fields("A1").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text617.Text) > FldLen17 Then
                        FldLen17 = CDbl(Text617.Text)
                    End If

                    ' For RT with OptRmk0, column 18 takes HSCODE instead of the formatted TMEA
                    ' value.
                    If CaseType = "RT" And OptRmk0.Checked Then ' 4.5.0.001 TMEA -> HSCODE
                        Text618.Text = g.MeasureString(Rs1.Fields("HSCODE").Value, XFont).Width * 15 * LENPCNT
                        If CDbl(Text618.Text) > FldLen18 Then
                            FldLen18 = CDbl(Text618.Text)
                        End If
                    Else
                        ' TMEA is measured through the "####0.00" pattern, so 3 becomes "3.00".
                        Text618.Text = g.MeasureString(Format(Rs1.Fields("TMEA").Value, "####0.00"), XFont).Width * 15 * LENPCNT
                        If CDbl(Text618.Text) > FldLen18 Then
                            FldLen18 = CDbl(Text618.Text)
                        End If
                    End If

                    ' The order column is measured as the number, then "[", OTR5 and "]" as
                    ' separate pieces. For ELLEVAN with customer R001 the number is CSREC2 when
                    ' it is non-blank, otherwise PIODNB.
                    If CaseType = "ELLEVAN" And Trim(UCase(ExpTableStru.MCSTM)) = "R001" Then
                        If Trim(Rs1.Fields("CSREC2").Value) <> "" Then
                            Text619.Text = g.MeasureString(Rs1.Fields("CSREC2").Value, XFont).Width * 15 + g.MeasureString("[", XFont).Width * 15 + g.MeasureString(Rs1.Fields("OTR5").Value, XFont).Width * 15 + g.MeasureString("]", XFont).Width * 15 * LENPCNT
                        Else
                            Text619.Text = g.MeasureString(Rs1.Fields("PIODNB").Value, XFont).Width * 15 + g.MeasureString("[", XFont).Width * 15 + g.MeasureString(Rs1.Fields("OTR5").Value, XFont).Width * 15 + g.MeasureString("]", XFont).Width * 15 * LENPCNT
                        End If
                    Else
                        ' Outside the ELLEVAN/R001 case, a null PIODNB gives column 19 a width of
                        ' 0.
                        If Not IsDBNull(Rs1.Fields("PIODNB").Value) Then
                            ' Unless NETORSIN is "SIN" or "NET1", the order is measured with OTR5
                            ' in brackets, and it counts as 0 when OTR5 is null. Under SIN or NET1
                            ' only PIODNB is measured.
                            If NETORSIN <> "SIN" And NETORSIN <> "NET1" Then
                                If Not IsDBNull(Rs1.Fields("OTR5").Value) Then
                                    Text619.Text = g.MeasureString(Rs1.Fields("PIODNB").Value, XFont).Width * 15 + g.MeasureString("[", XFont).Width * 15 + g.MeasureString(Rs1.Fields("OTR5").Value, XFont).Width * 15 + g.MeasureString("]", XFont).Width * 15 * LENPCNT
                                Else
                                    Text619.Text = 0
                                End If
                            Else ' SIN
                                Text619.Text = g.MeasureString(Rs1.Fields("PIODNB").Value, XFont).Width * 15 * LENPCNT
                            End If
                        Else
                            Text619.Text = 0
                        End If
                    End If

                    ' Column 19 keeps the widest order text of all records, as the other columns
                    ' do.
                    If CDbl(Text619.Text) > FldLen19 Then
                        FldLen19 = CDbl(Text619.Text)
                    End If
                End If

                Rs1.MoveNext()
                NowRec = NowRec + 1

            Loop


            ' The total row width is the sum of all nineteen column maxima from this pass; unused
            ' columns contribute 0.
            TtlWidth = FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + FldLen6 + _
                       FldLen7 + FldLen8 + FldLen9 + FldLen10 + FldLen11 + FldLen12 + _
                       FldLen13 + FldLen14 + FldLen15 + FldLen16 + FldLen17 + _
                       FldLen18 + FldLen19

            ' The budget is 11000 when ProSinMdl01.Version is "CN" and 11740 otherwise, and 24
            ' more is kept back. For example, CN with TtlWidth 10800 gives DifLen = 11000 - 10800
            ' - 24 = 176. CacalWidth records which budget was used.
            If ProSinMdl01.Version = "CN" Then
                DifLen = (11000 - TtlWidth) - 24
                CacalWidth = 11000
            Else
                DifLen = (11740 - TtlWidth) - 24
                CacalWidth = 11740
            End If
            ' Room left at 26 or more ends the loop on this pass unless the EaMLen check below
            ' forces a smaller font. With less room the font shrinks.
            If DifLen >= 26 Then ' 每行至少 26 字元
                If ExpTableStru.PRTFORM <> "ADVFA" Then ' ADVFA 不印毛、淨重 !!!!

                    ' The leftover room is split by 11 when a two-number option (or none) is in
                    ' use, and by 10 when OptNbr21 or OptNbr0 through OptNbr5 is checked. Int
                    ' truncates, so DifLen 176 gives 16 or 17.
                    If Not OptNbr21.Checked And Not OptNbr0.Checked And Not OptNbr1.Checked And Not OptNbr2.Checked _
                        And Not OptNbr3.Checked And Not OptNbr4.Checked And Not OptNbr5.Checked Then
                        EaMLen = Int(DifLen / 11)
                    Else
                        EaMLen = Int(DifLen / 10)
                    End If
                    ' With divisor 11, a DifLen of 100 gives EaMLen 9, which triggers another pass
                    ' at a smaller size.
                    If EaMLen < 10 Then ' 如果長度太小會閃退 !!
                        ' DifLen is reset to 0 so the While condition stays true and the records
                        ' are measured again with the smaller font.
                        FONTSZ = FONTSZ - 1
                        DifLen = 0
                        ' Below size 6 the process is abandoned. The user is told, Rs1 and Conn1
                        ' are closed, RsOp1 is set to "N", and TOOLONG is set to "Y" for the check
                        ' after the loop.
                        If FONTSZ < 6 Then
                            MsgBox("欄位太多或太長了 !! 無法印表 !!! [你可能選了印兩種編號, 品名又有一行到 30 個字元 ! ]")
                            Rs1.Close()
                            Conn1.Close()
                            RsOp1 = "N"
                            TOOLONG = "Y"
                            Exit Do
                        End If
                    Else
                        EaMLen = EaMLen
                    End If
                Else ' 一七欄 -------> 全英文 ! 欄位又多又長 !!
                    ' For ADVFA the leftover room is divided by 7 or 6 instead, using the same
                    ' option test as above.
                    If Not OptNbr21.Checked And Not OptNbr0.Checked And Not OptNbr1.Checked And Not OptNbr2.Checked _
                        And Not OptNbr3.Checked And Not OptNbr4.Checked And Not OptNbr5.Checked Then
                        EaMLen = Int(DifLen / 7)
                    Else
                        EaMLen = Int(DifLen / 6)
                    End If
                    If EaMLen < 1 Then ' 如果長度太小會閃退 !!
                        FONTSZ = FONTSZ - 1
                    Else
                        EaMLen = EaMLen
                    End If
                End If
            Else
                ' The remaining room is under 26, so the next pass tries one size smaller.
                FONTSZ = FONTSZ - 1
                ' This is the same abort as in the EaMLen branch, with the same closing of Rs1 and
                ' Conn1 and the same flags.
                If FONTSZ < 6 Then
                    MsgBox("欄位太多或太長了 !! 無法印表 !!! [你可能選了印兩種編號, 品名又有一行到 30 個字元 ! ]")
                    Rs1.Close()
                    Conn1.Close()
                    RsOp1 = "N"
                    TOOLONG = "Y"
                    Exit Do
                End If
            End If

        Loop

        ' The progress panel is hidden once sizing finishes or is abandoned.
        PanelBar.Visible = False
        ' A failed sizing closes the record set and connection through CloseRsConn and hands
        ' control to CallPiRcReturnToPkstm.
        If TOOLONG = "Y" Then
            Call CloseRsConn()
            Call CallPiRcReturnToPkstm() ' 4.5.0.088 -> 在 VB 16, ee.exe 會馬上關閉 !!!!?
        End If
        ' An AUTOOPEN value of "X" triggers the same close-and-return sequence whether or not
        ' sizing succeeded.
        If ExpTableStru.AUTOOPEN = "X" Then ' 4.2.9.41 -> 自動程式要求主程式要關閉 !!
            Call CloseRsConn()
            Call CallPiRcReturnToPkstm() ' 4.5.0.088 -> 在 VB 16, ee.exe 會馬上關閉 !!!!?
        End If

    End Sub

End Class
