' Picks the largest font size, from 11 downward, at which the printed columns of every record fit
' the page width, and records how wide each column must be. Each pass of the outer loop builds the
' font for the current size and walks all rows of Rs1. For each of up to nineteen columns it keeps
' the widest measured value in FldLen1 to FldLen19. It then subtracts the total from the page
' width to get the slack in DifLen and either accepts the size or drops it by one and measures
' again. Results are left in class fields for later steps. The method expects Rs1 and Conn1 to be
' open and Trec to hold the row count shown by the progress display.
Partial Public Class ExpPkinvPB
    Inherits Form

    ''' <summary>
    ''' When the method ends, FldLen1 to FldLen19 hold the column maxima for the last size measured,
    ''' FONTSZ and XFont hold that size and its font, DifLen holds the slack, EaMLen holds the slack
    ''' share per column and CacalWidth holds the page width used; if nothing fits, TOOLONG becomes
    ''' "Y" and RsOp1 becomes "N".
    ''' </summary>
    Sub ExcelPkFldLen()
        'ExcelPkFldLen 
        '找出每個欄位最大長度, 來設定 FieldX

        ShowProgressBar()   '顯示進度把

        FONTSZ = 11
        DifLen = 0
        ' The loop repeats while the slack is under 26, and DifLen = 0 above forces at least one
        ' pass. The sizes tried are 11, 10, 9, 8, 7 and 6.
        Do While DifLen < 26
            ' XFont is built again below according to the size, and that second font is the one
            ' every measurement in this pass uses.
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            ' The maxima are cleared at the start of each pass, so widths measured at a larger
            ' size never carry over into the pass at the next smaller size.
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

            ' LENPCNT scales every measured width, but both branches set it to 1.0, so widths are
            ' used unscaled at every size.
            If FONTSZ < 11 And FONTSZ > 9 Then
                LENPCNT = 1.0      '13 確允多 !
            Else
                LENPCNT = 1.0
            End If

            ' Sizes 8 and up use Times New Roman, while the two smallest sizes tried, 7 and 6,
            ' switch to the "Small Fonts" face.
            If FONTSZ >= 8 Then
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            Else
                XFont = New Font("Small Fonts", FONTSZ)
            End If
            TAMT = 0
            PIRECNO = 1
            ' Each pass re-reads the rows, orders them by the ITMREC index and starts from the
            ' first row, so every font size measures the full set in the same order.
            Rs1.Requery()            '重新去下載資料
            Rs1.Index = "ITMREC"            '設定檔案排序是用系統檔號編號排序好 !
            Rs1.MoveFirst()
            NowRec = 1

            Do While Not Rs1.EOF
                ' The percentage comes from the running row counter; with Trec = 200 and NowRec =
                ' 50 the bar shows 25, and the label repeats that value.
                ProgressBar1.Value = (NowRec / Trec) * 100
                LabelBar.Text = "步驟 (3) 資料庫共有 " & Trec & " 筆資料, " & vbCrLf & "做到 第 " & NowRec & " 筆. 完成 " _
                 & ProgressBar1.Value & "%"

                ' Null fields are filled in before measuring: type 202 fields get an empty string
                ' and all other types get 0, so the measurements and Format calls below read a
                ' value instead of DBNull.
                For T As Integer = 0 To Rs1.Fields.Count - 1
                    If IsDBNull(Rs1.Fields(T).Value) Then
                        If Rs1.Fields(T).Type = 202 Then
                            Rs1.Fields(T).Value = ""
                        Else
                            Rs1.Fields(T).Value = 0
                        End If
                    End If
                Next

                '組合以下欄位的長度 看一下是不是合乎一行 ! 
                If OptOmk2.Checked Then
                    ' With OptOmk2 checked, PKTL goes to column 1 and PK1 to column 2; otherwise
                    ' the two are swapped. TtlWidth gets the same sum either way, and only which
                    ' FldLen holds which maximum changes.
                    Text61.Text = g.MeasureString(Rs1.Fields("PKTL").Value, XFont).Width * 15 * LENPCNT
                    Text62.Text = g.MeasureString(Rs1.Fields("PK1").Value, XFont).Width * 15 * LENPCNT
                Else
                    Text61.Text = g.MeasureString(Rs1.Fields("PK1").Value, XFont).Width * 15 * LENPCNT
                    Text62.Text = g.MeasureString(Rs1.Fields("PKTL").Value, XFont).Width * 15 * LENPCNT
                End If

                ' Each width is written to a text box and read back with CDbl before the
                ' comparison, so the text box has to be set first; a column maximum can only grow
                ' during a pass.
                If CDbl(Text61.Text) > FldLen1 Then FldLen1 = CDbl(Text61.Text)
                If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)

                ' S2 has a column of its own, column 3, whatever options are set.
                Text63.Text = g.MeasureString(Rs1.Fields("S2").Value, XFont).Width * 15 * LENPCNT

                If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)

                If OptOmk2.Checked Then
                    ' This is the same swap as for columns 1 and 2, now between PKTL and PK2 for
                    ' columns 4 and 5.
                    Text64.Text = g.MeasureString(Rs1.Fields("PKTL").Value, XFont).Width * 15 * LENPCNT
                    Text65.Text = g.MeasureString(Rs1.Fields("PK2").Value, XFont).Width * 15 * LENPCNT
                Else
                    Text64.Text = g.MeasureString(Rs1.Fields("PK2").Value, XFont).Width * 15 * LENPCNT
                    Text65.Text = g.MeasureString(Rs1.Fields("PKTL").Value, XFont).Width * 15 * LENPCNT
                End If

                If CDbl(Text64.Text) > FldLen4 Then FldLen4 = CDbl(Text64.Text)
                If CDbl(Text65.Text) > FldLen5 Then FldLen5 = CDbl(Text65.Text)

                ' A "W" is appended to RCN, so column 6 is always wider than the bare value by
                ' about one capital letter.
                Text66.Text = g.MeasureString(Rs1.Fields("RCN").Value & "W", XFont).Width * 15 * LENPCNT

                If CDbl(Text66.Text) > FldLen6 Then FldLen6 = CDbl(Text66.Text)

                ' FldLen7 and FldLen8 were cleared at the top of the pass, and OptNbr21 keeps them
                ' at 0, so no number column counts toward the total width.
                If OptNbr21.Checked Then        '不要有項次欄
                    FldLen7 = 0
                    FldLen8 = 0
                End If

                ' Options 0 to 5 each measure a single number field into column 7 and keep FldLen8
                ' at 0.
                If OptNbr0.Checked Then    '含項次 - SASONBR 係單號 + 項次
                    ' The SASOPK form measures SASONBR, and every other form measures CODENBR for
                    ' this option.
                    If ExpTableStru.PRTFORM = "SASOPK" Then        '如果是嘜頭印法是 SASOPK, 則取真正的單號 SASONBR, 否則會是 999999+項次 
                        Text67.Text = g.MeasureString(Rs1.Fields("SASONBR").Value, XFont).Width * 15 * LENPCNT
                    Else
                        Text67.Text = g.MeasureString(Rs1.Fields("CODENBR").Value, XFont).Width * 15 * LENPCNT
                    End If
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                    FldLen8 = 0
                End If

                If OptNbr1.Checked Then      ' 含單號, 不含項次
                    Text67.Text = g.MeasureString(Rs1.Fields("CBCNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                    FldLen8 = 0
                End If

                If OptNbr2.Checked Then      ' 不含單號, 含項次
                    Text67.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                    FldLen8 = 0
                End If

                If OptNbr3.Checked Then    '含項次 - SASOURNBR 係單號 + 項次
                    Text67.Text = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                    FldLen8 = 0
                End If

                If OptNbr4.Checked Then    '含項次 - SASOFCTYNBR 係單號 + 項次
                    Text67.Text = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                    FldLen8 = 0
                End If

                If OptNbr5.Checked Then    '含項次 - SASOPINBR 係單號 + 項次
                    Text67.Text = g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                    FldLen8 = 0
                End If

                ' Options 6 to 20 each measure two number fields, the first through Text67 into
                ' column 7 and the second through Text68 into column 8. Each If is tested on its
                ' own, so every checked option feeds the same two maxima.
                If OptNbr6.Checked Then    '含項次 係 CODENBR + NBR
                    Text67.Text = g.MeasureString(Rs1.Fields("CODENBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                    Text68.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                End If

                If OptNbr7.Checked Then    '含項次 係 CODENBR + OURNBR
                    Text67.Text = g.MeasureString(Rs1.Fields("CODENBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                    Text68.Text = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                End If

                If OptNbr8.Checked Then    '含項次 係 CODENBR + FCTYNBR
                    Text67.Text = g.MeasureString(Rs1.Fields("CODENBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                    Text68.Text = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                End If

                If OptNbr9.Checked Then    '含項次 係 CODENBR + PINBR
                    Text67.Text = g.MeasureString(Rs1.Fields("CODENBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                    Text68.Text = g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                End If

                If OptNbr10.Checked Then    '不含項次 係 CBCNBR + NBR
                    Text67.Text = g.MeasureString(Rs1.Fields("CBCNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                    Text68.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                End If

                If OptNbr11.Checked Then    '不含項次 係 CBCNBR + OURNBR
                    Text67.Text = g.MeasureString(Rs1.Fields("CBCNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                    Text68.Text = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                End If

                If OptNbr12.Checked Then    '不含項次 係 CBCNBR + FCTYNBR
                    Text67.Text = g.MeasureString(Rs1.Fields("CBCNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                    Text68.Text = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                End If

                If OptNbr13.Checked Then    '不含項次 係 CBCNBR + PINBR
                    Text67.Text = g.MeasureString(Rs1.Fields("CBCNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                    Text68.Text = g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                End If

                If OptNbr14.Checked Then    '不含項次 係 NBR + OURNBR
                    Text67.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                    Text68.Text = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                End If

                If OptNbr15.Checked Then    '不含項次 係 NBR + FCTYNBR
                    Text67.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                    Text68.Text = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                End If

                If OptNbr16.Checked Then    '不含項次 係 NBR + PINBR
                    Text67.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                    Text68.Text = g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                End If

                If OptNbr17.Checked Then    '不含項次 係 OURNBR + FCTYNBR
                    Text67.Text = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                    Text68.Text = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                End If

                If OptNbr18.Checked Then    '不含項次 係 OURNBR + PINBR
                    Text67.Text = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                    Text68.Text = g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                End If

                If OptNbr19.Checked Then    '不含項次 係 FCTYNBR + PINBR
                    Text67.Text = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                    Text68.Text = g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                End If

                If OptNbr20.Checked Then    '不含項次 係 CODENBR + CBCNBR
                    Text67.Text = g.MeasureString(Rs1.Fields("CODENBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                    Text68.Text = g.MeasureString(Rs1.Fields("CBCNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                End If

                ' 品名規格欄位的 字體大小要設定為 FIELD2 的 字體大小, 因為要造型 多兩個 EOL 符號
                If ExpTableStru.PRTFORM = "SASOPK" Then           '如果是 SASOPK 版面 !
                    ' The SASOPK form has two description lines. The field prefix is DESP, SDES or
                    ' DESC by option, and DES otherwise. Format(fs, "##") gives "1" and "2", so
                    ' the names read like DESP1 and DESP2.
                    For fs As Integer = 1 To 2
                        If OptDes0.Checked Then
                            DESVAR1 = "DESP" & Format(fs, "##")
                        Else
                            If OptDes1.Checked Then
                                DESVAR1 = "SDES" & Format(fs, "##")
                            Else
                                If OptDes2.Checked Then        '中文 
                                    DESVAR1 = "DESC" & Format(fs, "##")
                                Else
                                    DESVAR1 = "DES" & Format(fs, "##")
                                End If
                            End If
                        End If

                        ' A non-null line adds 90 to its width, and a null line counts as 0.
                        ' FldLen9 keeps the widest single line across all lines of all records.
                        If Not IsDBNull(Rs1.Fields(DESVAR1).Value) Then
                            Text69.Text = (g.MeasureString(Rs1.Fields(DESVAR1).Value, XFont).Width * 15 * LENPCNT) + 90
                            '因為有 EOL 符號 *2 等於要再加上 一個符號 ! 所以要加 90
                        Else
                            Text69.Text = 0
                        End If

                        If CDbl(Text69.Text) > FldLen9 Then FldLen9 = CDbl(Text69.Text)
                    Next
                Else         '不是 SASOPK 版面 !
                    ' Other forms check ten description lines and use DESE where SASOPK uses SDES.
                    ' Format(10, "##") gives "10", so the last name is, for example, DESP10.
                    For fy As Integer = 1 To 10

                        If OptDes0.Checked Then
                            DESVAR1 = "DESP" & Format(fy, "##")
                        Else
                            If OptDes1.Checked Then
                                DESVAR1 = "DESE" & Format(fy, "##")
                            Else
                                If OptDes2.Checked Then        '中文 
                                    DESVAR1 = "DESC" & Format(fy, "##")
                                Else
                                    DESVAR1 = "DES" & Format(fy, "##")
                                End If
                            End If
                        End If

                        If Not IsDBNull(Rs1.Fields(DESVAR1).Value) Then
                            Text69.Text = (g.MeasureString(Rs1.Fields(DESVAR1).Value, XFont).Width * 15 * LENPCNT) + 90
                            '因為有 EOL 符號 *2 等於要再加上 一個符號 ! 所以要加 90
                        Else
                            Text69.Text = 0
                        End If

                        If CDbl(Text69.Text) > FldLen9 Then FldLen9 = CDbl(Text69.Text)
                    Next
                End If

                '呎吋欄以最長的一行算 !!!
                If OptBnd1.Checked Then
                    ' The brand text is measured when any of BRAND, MODELA or MODELB is not null.
                    ' Three widths are taken, each plus 90: the whole line, BRAND with MODELA, and
                    ' MODELB with YEA.
                    If Not IsDBNull(Rs1.Fields("BRAND").Value) Or Not IsDBNull(Rs1.Fields("MODELA").Value) _
                    Or Not IsDBNull(Rs1.Fields("MODELB").Value) Then
                        Text69.Text = (g.MeasureString(Trim(Rs1.Fields("BRAND").Value) & " " & Trim(Rs1.Fields("MODELA").Value) & " " & _
                            Trim(Rs1.Fields("MODELB").Value) & " " & Trim(Rs1.Fields("YEA").Value), XFont).Width * 15 * LENPCNT) + 90

                        Text620.Text = (g.MeasureString(Trim(Rs1.Fields("BRAND").Value) & " " & Trim(Rs1.Fields("MODELA").Value), XFont).Width * 15 * LENPCNT) + 90

                        Text621.Text = (g.MeasureString(Trim(Rs1.Fields("MODELB").Value) & " " & Trim(Rs1.Fields("YEA").Value), XFont).Width * 15 * LENPCNT) + 90
                    Else
                        Text69.Text = 0
                        Text620.Text = 0
                        Text621.Text = 0
                    End If
                    ' The brand text shares FldLen9 with the description. If the whole line is
                    ' wider than FldLen9 and under 3600, it is used as one line. Otherwise it is
                    ' split in two, and only the wider half counts. For example, a whole line of
                    ' 4200 with halves of 2100 and 2300 raises FldLen9 to 2300 if it was lower.
                    If CDbl(Text69.Text) > FldLen9 Then
                        If CDbl(Text69.Text) < 3600 Then '如果只有一行比較短的話 
                            FldLen9 = CDbl(Text69.Text)
                            BndLin = 1
                        Else '如果已經有換到下面了, 再算真正要取得長度 
                            BndLin = 2
                            If CDbl(Text620.Text) > FldLen9 Then FldLen9 = CDbl(Text620.Text)
                            If CDbl(Text621.Text) > FldLen9 Then FldLen9 = CDbl(Text621.Text)
                        End If
                    End If
                Else
                    ' BndLin changes only when a brand line raises FldLen9, so after the loop it
                    ' holds the choice made for the last record that did. It is 0 whenever OptBnd1
                    ' is not checked.
                    BndLin = 0
                End If

                ' A1 is measured here for column 10 and again for columns 13, 15 and 17, so those
                ' four maxima are always equal within a pass, or 0 for 13, 15 and 17 on the ADVFA
                ' form.
                Text610.Text = (g.MeasureString(Rs1.Fields("A1").Value, XFont).Width * 15 * LENPCNT)
                If CDbl(Text610.Text) > FldLen10 Then FldLen10 = CDbl(Text610.Text)

                ' Q is measured on its own for column 11.
                Text611.Text = (g.MeasureString(Rs1.Fields("Q").Value, XFont).Width * 15 * LENPCNT)

                If CDbl(Text611.Text) > FldLen11 Then FldLen11 = CDbl(Text611.Text)

                ' Column 12 takes CUNIT when OptDes2 is checked and UNIT otherwise.
                If OptDes2.Checked Then      '中文 SASOLOC
                    Text612.Text = g.MeasureString(Rs1.Fields("CUNIT").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text612.Text) > FldLen12 Then FldLen12 = CDbl(Text612.Text)
                Else       '英文 SASOUNIT
                    Text612.Text = g.MeasureString(Rs1.Fields("UNIT").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text612.Text) > FldLen12 Then FldLen12 = CDbl(Text612.Text)
                End If

                ' 單價,總價與重量欄位
                If ExpTableStru.PRTFORM <> "ADVFA" Then

                    ' Columns 13 to 19 are measured only for forms other than ADVFA. For ADVFA
                    ' they stay at the 0 set at the top of the pass, so TtlWidth covers columns 1
                    ' to 12 only.
                    Text613.Text = (g.MeasureString(Rs1.Fields("A1").Value, XFont).Width * 15 * LENPCNT)
                    If CDbl(Text613.Text) > FldLen13 Then FldLen13 = CDbl(Text613.Text)

                    ' Weights are measured as formatted text; "###0.00" turns 1234.5 into
                    ' "1234.50" and 0 into "0.00", so the two decimals are always counted.
                    Text614.Text = (g.MeasureString(Format(Rs1.Fields("TNW").Value, "###0.00"), XFont).Width * 15 * LENPCNT)
                    If CDbl(Text614.Text) > FldLen14 Then FldLen14 = CDbl(Text614.Text)

                    Text615.Text = (g.MeasureString(Rs1.Fields("A1").Value, XFont).Width * 15 * LENPCNT)
                    If CDbl(Text615.Text) > FldLen15 Then FldLen15 = CDbl(Text615.Text)

                    Text616.Text = (g.MeasureString(Format(Rs1.Fields("TGW").Value, "###0.00"), XFont).Width * 15 * LENPCNT)
                    If CDbl(Text616.Text) > FldLen16 Then FldLen16 = CDbl(Text616.Text)

                    Text617.Text = (g.MeasureString(Rs1.Fields("A1").Value, XFont).Width * 15 * LENPCNT)
                    If CDbl(Text617.Text) > FldLen17 Then FldLen17 = CDbl(Text617.Text)

                    ' Column 18 shows HSCODE when CaseType is "RT" and OptRmk0 is checked.
                    ' Otherwise it shows TMEA formatted as "####0.00", for example 12.3 as
                    ' "12.30".
                    If CaseType = "RT" And OptRmk0.Checked Then
                        Text618.Text = (g.MeasureString(Rs1.Fields("HSCODE").Value, XFont).Width * 15 * LENPCNT)
                        If CDbl(Text618.Text) > FldLen18 Then FldLen18 = CDbl(Text618.Text)
                    Else
                        Text618.Text = (g.MeasureString(Format(Rs1.Fields("TMEA").Value, "####0.00"), XFont).Width * 15 * LENPCNT)
                        If CDbl(Text618.Text) > FldLen18 Then FldLen18 = CDbl(Text618.Text)
                    End If

                    ' The ELLEVAN case for customer R001 measures CSREC2[OTR5], or PIODNB[OTR5]
                    ' when CSREC2 is blank.
                    If CaseType = "ELLEVAN" And Trim(UCase(ExpTableStru.MCSTM)) = "R001" Then
                        If Trim(Rs1.Fields("CSREC2").Value) <> "" Then       ' 現在塞 CSREC2 + OTR5 的資料進去 !!!
                            ' The width is the sum of four separate measurements, for CSREC2, "[",
                            ' OTR5 and "]", rather than one measurement of the joined text.
                            Text619.Text = g.MeasureString(Rs1.Fields("CSREC2").Value, XFont).Width * 15 + _
                                g.MeasureString("[", XFont).Width * 15 + _
                                g.MeasureString(Rs1.Fields("OTR5").Value, XFont).Width * 15 + _
                                g.MeasureString("]", XFont).Width * 15 * LENPCNT
                        Else
                            Text619.Text = g.MeasureString(Rs1.Fields("PIODNB").Value, XFont).Width * 15 + _
                                g.MeasureString("[", XFont).Width * 15 + _
                                g.MeasureString(Rs1.Fields("OTR5").Value, XFont).Width * 15 + _
                                g.MeasureString("]", XFont).Width * 15 * LENPCNT
                        End If

                    Else      ' SASO 印法 PIODNB+OTR5
                        ' Other cases use PIODNB. When NETORSIN is neither "SIN" nor "NET1", the
                        ' width is that of PIODNB[OTR5], or 0 if OTR5 is null. For SIN and NET1 it
                        ' is PIODNB alone. A null PIODNB gives 0 in every case.
                        If Not IsDBNull(Rs1.Fields("PIODNB").Value) Then
                            If NETORSIN <> "SIN" And NETORSIN <> "NET1" Then
                                If Not IsDBNull(Rs1.Fields("OTR5").Value) Then
                                    Text619.Text = g.MeasureString(Rs1.Fields("PIODNB").Value, XFont).Width * 15 + _
                                        g.MeasureString("[", XFont).Width * 15 + _
                                        g.MeasureString(Rs1.Fields("OTR5").Value, XFont).Width * 15 + _
                                        g.MeasureString("]", XFont).Width * 15 * LENPCNT
                                Else
                                    Text619.Text = 0
                                End If
                            Else
                                Text619.Text = (g.MeasureString(Rs1.Fields("PIODNB").Value, XFont).Width * 15 * LENPCNT)
                            End If
                        Else
                            Text619.Text = 0
                        End If
                    End If

                    ' Column 19 keeps the widest value, whichever of the branches above produced
                    ' Text619.
                    If CDbl(Text619.Text) > FldLen19 Then FldLen19 = CDbl(Text619.Text)
                End If

                ' Moving to the next row and adding 1 to NowRec keep the progress display in step
                ' with the rows measured.
                Rs1.MoveNext()
                NowRec += 1
            Loop

            ' The total is the sum of all nineteen maxima. Columns that were not used in this pass
            ' add 0.
            TtlWidth = FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + FldLen6 + _
            FldLen7 + FldLen8 + FldLen9 + FldLen10 + FldLen11 + FldLen12 + FldLen13 + _
            FldLen14 + FldLen15 + FldLen16 + FldLen17 + FldLen18 + FldLen19

            ' The slack is the page width minus the total minus 24. With "CN" the page width is
            ' 11000, and otherwise it is 11740. For example, a total of 10500 on the wider page
            ' gives 11740 - 10500 - 24 = 1216.
            If ProSinMdl01.Version = "CN" Then                                  '中文、英文、SIN 的長度不同 !
                DifLen = ((11000 - (TtlWidth) - 24))
                CacalWidth = 11000
            Else
                DifLen = ((11740 - (TtlWidth) - 24))
                CacalWidth = 11740
            End If

            ' Reaching this branch means the total fits with at least 26 to spare. Because DifLen
            ' stays at least 26, the outer loop ends after this pass unless DifLen is reset to 0
            ' below.
            If DifLen >= 26 Then       ' 因為選 ADVFA這一種格式, 雖有 14 欄但很長 ! 
                If ExpTableStru.PRTFORM <> "ADVFA" Then
                    ' The slack is shared by 11 when none of OptNbr21 or OptNbr0 to OptNbr5 is
                    ' checked, and by 10 when one of them is. For example, 1216 / 11 gives
                    ' Int(110.5) = 110.
                    If OptNbr21.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And _
                    OptNbr2.Checked = False And OptNbr3.Checked = False And OptNbr4.Checked = False _
                    And OptNbr5.Checked = False Then     '不要有項次欄
                        EaMLen = Int(DifLen / 11)
                    Else
                        EaMLen = Int(DifLen / 10)
                    End If

                    ' A share under 10 drops the font one size, and the rows are measured again.
                    If EaMLen < 10 Then
                        FONTSZ = FONTSZ - 1
                        ' Resetting DifLen to 0 makes the outer loop run another pass at the
                        ' smaller size.
                        DifLen = 0
                        ' Below size 6 nothing is left to try. The user is told, Rs1 and Conn1 are
                        ' closed, RsOp1 and TOOLONG are flagged, and the loop stops.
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
                Else
                    If OptNbr21.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And _
                    OptNbr2.Checked = False And OptNbr3.Checked = False And OptNbr4.Checked = False _
                    And OptNbr5.Checked = False Then     '不要有項次欄
                        ' The ADVFA form shares the slack by 7 or by 6 under the same option test.
                        ' DifLen is not reset here, so this is always the last pass.
                        EaMLen = Int(DifLen / 7)
                    Else
                        EaMLen = Int(DifLen / 6)
                    End If

                    If EaMLen < 1 Then
                        FONTSZ = FONTSZ - 1
                    Else
                        EaMLen = EaMLen
                    End If
                End If
            Else
                ' The total does not fit with 26 to spare, so the size drops by one. DifLen is
                ' still under 26, so the loop measures again, and below 6 it stops with the same
                ' flags as above.
                FONTSZ = FONTSZ - 1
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

        ' The progress panel is hidden once the loop ends, whether a size fitted or not.
        PanelBar.Visible = False

        ' When no size fitted, the recordset and connection are closed and control goes back
        ' through CallPiRcReturnToPkstm.
        If TOOLONG = "Y" Then
            CloseRsConn()
            CallPiRcReturnToPkstm()
        End If

        ' When AUTOOPEN is "X", the same close and return follow. If TOOLONG is also "Y", both
        ' blocks run.
        If ExpTableStru.AUTOOPEN = "X" Then
            CloseRsConn()
            CallPiRcReturnToPkstm()
        End If
    End Sub
End Class
