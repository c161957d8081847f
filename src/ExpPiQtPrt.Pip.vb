' Prints the PI item table held in recordset Rs1 through the VB6-compatibility Printer, in two
' phases that share many form-level fields. A sizing phase walks every record, replaces nulls,
' measures each column's widest text with g and XFont, and lowers the font until the columns fit a
' fixed total width, leaving padding EaMLen on each column side. Rule positions FldPnt* and text
' positions FldChr* are then derived, and the printer is chosen once when FSTPRT is "Y". A
' printing phase walks the records again, breaks pages by PAGEREST, and leaves titles, column
' headings and cell text to EngTitle, ClmTle and FldKind, steered by the MTIT and xxi flags. After
' PIP2 and EndDoc, a history entry for the document is recorded unless MPUMK is S or X.
#Region "Imports 區數"
Imports ADODB
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.VisualBasic.Strings
#End Region
Partial Class ExpPiQtPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads form options (OptNbr*, OptDci*, OptKind2, OptBnd*, OptPage*, OptWord1), PRTFORM,
    ''' CaseType and the text boxes Text55, Text57 and Text59. It writes its layout into shared
    ''' fields that EngTitle, ClmTle, FldKind and PIP2 read. Text61 to Text611 are used here as
    ''' holders for measured widths, which are read back with CDbl.
    ''' </summary>
    Sub Pip() '列印PI表格
        Dim I, II As Double
#Region "清除"
        ' Hides the controls named Label1 or Text1 followed by 0 to 30, such as Label10 and
        ' Text130.
        For II = 0 To 30
            Controls("Label1" & II).Visible = False
            Controls("Text1" & II).Visible = False
        Next
#End Region

        ' Rs1 has to be open here, because each sizing pass below requeries it and writes cleaned
        ' values back.
        OpenRs1() '開啟PI假資料表

        ' FONTSZ sizes the table text and is lowered by the fitting loop. FONTSZ2 sizes the
        ' BTL1/BTL2 banner lines and is tuned separately after the loop. DifLen starts at 0 so the
        ' loop body runs at least once.
        FONTSZ = 11
        FONTSZ2 = 11
        FONTNME = "TIMES NEW ROMAN"
        DifLen = 0
        ' Each pass re-measures every record at the current FONTSZ and FONTNME and ends by setting
        ' DifLen to the spare width. The font is lowered when DifLen is under 16, or when the
        ' per-side padding EaMLen would be under 1.3333; in that second case DifLen is forced to
        ' 14, which causes another pass.
        Do While DifLen < 15  '使欄位剛剛好 (可容納空間調整)
            XFont = New Font(FONTNME, FONTSZ)
            ' All width maxima, the banner width and the running total restart from zero on every
            ' pass, so a smaller font is measured from scratch. PIRECNO restarts at 1, so
            ' renumbering gives the same sequence on each pass.
            BTL1WIDTH = 0
            FldLen1 = 0
            FldLen2 = 0
            FldLen3 = 0
            FldLen4 = 0
            FldLen5 = 0
            FldLen6 = 0
            FldLen7 = 0
            FldLen8 = 0
            FldLen9 = 0
            FldChr1 = 0
            FldChr5 = 0
            FldChr7 = 0
            FldChr8 = 0
            TAMT = 0
            PIRECNO = 1
            ' Requery rereads the rows, including values this method wrote earlier. The ITMREC
            ' index makes both phases visit items in sequence order.
            Rs1.Requery() '重開始
            Rs1.Index = "ITMREC"
            Rs1.MoveFirst()
            Do While Not Rs1.EOF

                ' Replaces nulls in place: fields of ADO type 202 (adVarWChar) become an empty
                ' string and any other type becomes 0. Later string and numeric use of these
                ' fields then does not meet DBNull.
                For I = 0 To Rs1.Fields.Count - 1
                    If IsDBNull(Rs1.Fields(I).Value) Then  '未輸入值之欄位, 為數字者設為零, 其他設為""
                        If Rs1.Fields(I).Type = 202 Then
                            Rs1.Fields(I).Value = ""
                        Else
                            Rs1.Fields(I).Value = 0
                        End If
                    End If
                Next

                ' Writes the cleaned row back, so later passes and the printing phase read the
                ' same stored values.
                Rs1.Update()

                ' For the PIPRNT and PIFBND forms in OptKind2 mode, UPUDR is recomputed from QUP
                ' and the PCNT percentage; for example, QUP 12.5 with PCNT 80 gives 10. When PCNT
                ' is 0, UPUDR keeps its stored value.
                If PRTFORM = "PIPRNT" Or PRTFORM = "PIFBND" Then
                    If OptKind2.Checked = True Then '用部數
                        If PCNT <> 0 Then   '有乘 %DOM
                            Rs1.Fields("UPUDR").Value = Rs1.Fields("QUP").Value * PCNT / 100    '金額轉台幣
                            Rs1.Update()
                        End If
                    End If
                End If

                ' When MPUMK is blank, ITMREC is rewritten as 1, 2, 3 and so on in the current
                ' visiting order, so printed sequence numbers have no gaps. Otherwise the stored
                ' numbers are kept.
                If IsDBNull(MPUMK) Or Trim(MPUMK) = "" Then
                    Rs1.Fields("ITMREC").Value = PIRECNO  '只有空白項目才填序號 201205
                    Rs1.Update()
                    PIRECNO = PIRECNO + 1 '201205
                End If

                ' BTL1WIDTH keeps the widest BTL1 text, measured at the table font. After the loop
                ' it decides whether the banner font FONTSZ2 must shrink.
                If PRTFORM = "PIPRNT" Or PRTFORM = "PIFBND" Then
                    If IsDBNull(Rs1.Fields("BTL1").Value) = False And Trim(Rs1.Fields("BTL1").Value) <> "" Then
                        ' Widths from g.MeasureString are multiplied by 15 throughout, so they are
                        ' in the same units as printer positions such as FldPnt1 = 300.
                        Xsz = g.MeasureString(Trim(Rs1.Fields("BTL1").Value), XFont)
                        BTLLEN = Xsz.Width * 15
                    Else
                        BTLLEN = 0
                    End If
                    If BTLLEN > BTL1WIDTH Then BTL1WIDTH = BTLLEN
                End If

                ' FldLen1 is the width of the sequence column. For R001 under ELLEVAN it measures
                ' "(ITMREC)" plus CSREC2. Otherwise it measures CSREC (with OptIndex1) or ITMREC,
                ' each followed by a dot, and pads with extra spaces when the recordset has at
                ' most 9 rows.
                If CaseType = "ELLEVAN" And UCase(MCSTM) = "R001" Then   'R001
                    Text61.Text = g.MeasureString("(" & Rs1.Fields("ITMREC").Value & ")", XFont).Width * 15 + g.MeasureString(Rs1.Fields("CSREC2").Value & "", XFont).Width * 15
                Else
                    If OptIndex1.Checked = True Then '用次項目  #############
                        If Rs1.RecordCount > 9 Then  ' 201205
                            Text61.Text = g.MeasureString(Rs1.Fields("CSREC").Value & ".", XFont).Width * 15
                        Else
                            Text61.Text = g.MeasureString(Rs1.Fields("CSREC").Value & ". ", XFont).Width * 15
                        End If
                    Else
                        If Rs1.RecordCount > 9 Then  ' 201205
                            Text61.Text = g.MeasureString(Rs1.Fields("ITMREC").Value & ".", XFont).Width * 15
                        Else
                            Text61.Text = g.MeasureString(Rs1.Fields("ITMREC").Value & ".  ", XFont).Width * 15
                        End If
                    End If
                End If
                If CDbl(Text61.Text) > FldLen1 Then FldLen1 = CDbl(Text61.Text)

                ' The OptNbr choices decide which number fields fill the two number columns.
                ' OptNbr10 shows none. OptNbr0 to OptNbr3 show one field, sized in FldLen2, with
                ' FldLen3 forced to 0. OptNbr4 to OptNbr9 show a pair, the first sized in FldLen2
                ' and the second in FldLen3.
                If OptNbr10.Checked Then
                    FldLen2 = 0
                    FldLen3 = 0
                End If

                If OptNbr0.Checked Then
                    Xsz = g.MeasureString(Rs1.Fields("PINBR").Value, XFont)
                    Text62.Text = Xsz.Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    FldLen3 = 0
                End If
                If OptNbr1.Checked Then
                    Xsz = g.MeasureString(Rs1.Fields("NBR").Value, XFont)
                    Text62.Text = Xsz.Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    FldLen3 = 0
                End If
                If OptNbr2.Checked Then
                    Xsz = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont)
                    Text62.Text = Xsz.Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    FldLen3 = 0
                End If
                If OptNbr3.Checked Then
                    Xsz = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont)
                    Text62.Text = Xsz.Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    FldLen3 = 0
                End If
                If OptNbr4.Checked Then
                    Xsz = g.MeasureString(Rs1.Fields("PINBR").Value, XFont)
                    Text62.Text = Xsz.Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Xsz = g.MeasureString(Rs1.Fields("NBR").Value, XFont)
                    Text63.Text = Xsz.Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr5.Checked Then
                    Xsz = g.MeasureString(Rs1.Fields("PINBR").Value, XFont)
                    Text62.Text = Xsz.Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Xsz = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont)
                    Text63.Text = Xsz.Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr6.Checked Then
                    Xsz = g.MeasureString(Rs1.Fields("PINBR").Value, XFont)
                    Text62.Text = Xsz.Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Xsz = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont)
                    Text63.Text = Xsz.Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr7.Checked Then
                    Xsz = g.MeasureString(Rs1.Fields("NBR").Value, XFont)
                    Text62.Text = Xsz.Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Xsz = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont)
                    Text63.Text = Xsz.Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr8.Checked Then
                    Xsz = g.MeasureString(Rs1.Fields("NBR").Value, XFont)
                    Text62.Text = Xsz.Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Xsz = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont)
                    Text63.Text = Xsz.Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr9.Checked Then
                    Xsz = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont)
                    Text62.Text = Xsz.Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Xsz = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont)
                    Text63.Text = Xsz.Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If

                ' FldLen4, the description column, takes the widest of the ten description lines.
                ' These come from DES1..DES10 when OptWord1 is checked and from DESP1..DESP10
                ' otherwise. Format(I, "##") yields 1 to 10 without padding, and a null line
                ' counts as width 0.
                For I = 1 To 10
                    If OptWord1.Checked Then
                        DESVAR1 = "DES" & Format(I, "##")
                    Else
                        DESVAR1 = "DESP" & Format(I, "##")
                    End If


                    If IsDBNull(Rs1.Fields(DESVAR1).Value) = False Then
                        Xsz = g.MeasureString(Trim(Rs1.Fields(DESVAR1).Value), XFont)
                        Text64.Text = Xsz.Width * 15
                    Else
                        Text64.Text = 0
                    End If
                    If CDbl(Text64.Text) > FldLen4 Then FldLen4 = CDbl(Text64.Text)
                Next

                ' For ELBEFEN on the PIFBND form, the brand prints as one extra description line
                ' from FBND.
                If CaseType = "ELBEFEN" And PRTFORM = "PIFBND" Then
                    ' In the sizing phase, OptBnd2 governs the brand line. BndLin becomes 1
                    ' whenever it is checked, and the description column widens if "FBND" followed
                    ' by "BRAND: " is wider.
                    If OptBnd2.Checked Then
                        If IsDBNull(Rs1.Fields("FBND").Value) = False Then
                            Xsz = g.MeasureString(Trim(Rs1.Fields("FBND").Value) & "BRAND: ", XFont)
                            Text64.Text = Xsz.Width * 15
                        Else
                            Text64.Text = 0
                        End If
                        If CDbl(Text64.Text) > FldLen4 Then
                            FldLen4 = CDbl(Text64.Text)
                            BndLin = 1
                        Else
                            BndLin = 1
                        End If
                    Else
                        BndLin = 0
                    End If
                Else
                    ' For other cases the brand text is BRAND, MODELA, MODELB and YEA joined
                    ' together. Text610 and Text611 hold the two halves used when that text is
                    ' split over two lines.
                    If OptBnd2.Checked Then
                        If IsDBNull(Rs1.Fields("BRAND").Value) = False Or IsDBNull(Rs1.Fields("MODELA").Value) = False Then
                            Xsz = g.MeasureString(Trim(Rs1.Fields("BRAND").Value) & Trim(Rs1.Fields("MODELA").Value) & Trim(Rs1.Fields("MODELB").Value) & Trim(Rs1.Fields("YEA").Value), XFont)
                            Text64.Text = Xsz.Width * 15
                            Xsz = g.MeasureString(Trim(Rs1.Fields("BRAND").Value) & Trim(Rs1.Fields("MODELA").Value), XFont)
                            Text610.Text = Xsz.Width * 15
                            Xsz = g.MeasureString(Trim(Rs1.Fields("MODELB").Value) & Trim(Rs1.Fields("YEA").Value), XFont)
                            Text611.Text = Xsz.Width * 15
                        Else
                            Text64.Text = 0
                            Text610.Text = 0
                            Text611.Text = 0
                        End If
                        ' The brand sets the description width only when it is wider than the
                        ' descriptions need. Under 3600 it stays on one line. At 3600 or more it
                        ' is split, and the column takes the wider half; for example, a 4000-wide
                        ' brand whose halves measure 2100 and 1900 makes FldLen4 at least 2100.
                        If CDbl(Text64.Text) > FldLen4 Then
                            If Text64.Text < 3600 Then
                                FldLen4 = CDbl(Text64.Text)
                                BndLin = 1
                            Else
                                BndLin = 2
                                If CDbl(Text610.Text) > FldLen4 Then FldLen4 = CDbl(Text610.Text)
                                If CDbl(Text611.Text) > FldLen4 Then FldLen4 = CDbl(Text611.Text)
                            End If
                        End If
                    Else
                        BndLin = 0
                    End If
                End If


                ' FldLen5 is the quantity column, with 30 units of extra space. On forms other
                ' than CNPIEXCEL, PIPRNT and PIFBND, OptKind2 drops the column by forcing its
                ' width to 0.
                If PRTFORM = "CNPIEXCEL" Or PRTFORM = "PIPRNT" Or PRTFORM = "PIFBND" Then
                    Xsz = g.MeasureString(Rs1.Fields("QTY").Value, XFont)
                    Text65.Text = Xsz.Width * 15 + 30
                    If CDbl(Text65.Text) > FldLen5 Then FldLen5 = CDbl(Text65.Text)
                Else
                    If OptKind2.Checked = True Then 'ZERO
                        FldLen5 = 0
                    Else
                        Xsz = g.MeasureString(Rs1.Fields("QTY").Value, XFont)
                        Text65.Text = Xsz.Width * 15 + 30
                        If CDbl(Text65.Text) > FldLen5 Then FldLen5 = CDbl(Text65.Text)
                    End If
                End If
                ' FldLen6 is the widest UNIT text, which prints beside the quantity in the same
                ' ruled column.
                Xsz = g.MeasureString(Rs1.Fields("UNIT").Value, XFont)
                Text66.Text = Xsz.Width * 15
                If CDbl(Text66.Text) > FldLen6 Then FldLen6 = CDbl(Text66.Text)

                ' FldLen7 is the unit-price width, measured in the format the printout will use:
                ' no decimals for OptDci0, one for OptDci1, three for OptDci3, four for OptDci4
                ' and two otherwise. The price field is UPBRANCH for CNPIPRT, UPUDR for
                ' PIPRNT/PIFBND in OptKind2 mode, and QUP in all other cases.
                If PRTFORM = "CNPIPRT" Or PRTFORM = "PIPRNT" Or PRTFORM = "PIFBND" Then
                    If PRTFORM = "CNPIPRT" Then
                        If OptDci0.Checked Then
                            Xsz = g.MeasureString(Format(Rs1.Fields("UPBRANCH").Value, "##########"), XFont)
                            Text67.Text = Xsz.Width * 15
                        ElseIf OptDci1.Checked Then
                            Xsz = g.MeasureString(Format(Rs1.Fields("UPBRANCH").Value, "#######0.0"), XFont)
                            Text67.Text = Xsz.Width * 15
                        ElseIf OptDci3.Checked Then
                            Xsz = g.MeasureString(Format(Rs1.Fields("UPBRANCH").Value, "#####0.000"), XFont)
                            Text67.Text = Xsz.Width * 15
                        ElseIf OptDci4.Checked Then
                            Xsz = g.MeasureString(Format(Rs1.Fields("UPBRANCH").Value, "####0.0000"), XFont)
                            Text67.Text = Xsz.Width * 15
                        Else
                            Xsz = g.MeasureString(Format(Rs1.Fields("UPBRANCH").Value, "######0.00"), XFont)
                            Text67.Text = Xsz.Width * 15
                        End If
                    Else
                        If OptKind2.Checked = True Then    '用部數份
                            If OptDci0.Checked Then
                                Xsz = g.MeasureString(Format(Rs1.Fields("UPUDR").Value, "##########"), XFont)
                                Text67.Text = Xsz.Width * 15
                            ElseIf OptDci1.Checked Then
                                Xsz = g.MeasureString(Format(Rs1.Fields("UPUDR").Value, "#######0.0"), XFont)
                                Text67.Text = Xsz.Width * 15
                            ElseIf OptDci3.Checked Then
                                Xsz = g.MeasureString(Format(Rs1.Fields("UPUDR").Value, "#####0.000"), XFont)
                                Text67.Text = Xsz.Width * 15
                            ElseIf OptDci4.Checked Then
                                Xsz = g.MeasureString(Format(Rs1.Fields("UPUDR").Value, "####0.0000"), XFont)
                                Text67.Text = Xsz.Width * 15
                            Else
                                Xsz = g.MeasureString(Format(Rs1.Fields("UPUDR").Value, "######0.00"), XFont)
                                Text67.Text = Xsz.Width * 15
                            End If
                        Else
                            If OptDci0.Checked Then
                                Xsz = g.MeasureString(Format(Rs1.Fields("QUP").Value, "##########"), XFont)
                                Text67.Text = Xsz.Width * 15
                            ElseIf OptDci1.Checked Then
                                Xsz = g.MeasureString(Format(Rs1.Fields("QUP").Value, "#######0.0"), XFont)
                                Text67.Text = Xsz.Width * 15
                            ElseIf OptDci3.Checked Then
                                Xsz = g.MeasureString(Format(Rs1.Fields("QUP").Value, "#####0.000"), XFont)
                                Text67.Text = Xsz.Width * 15
                            ElseIf OptDci4.Checked Then
                                Xsz = g.MeasureString(Format(Rs1.Fields("QUP").Value, "####0.0000"), XFont)
                                Text67.Text = Xsz.Width * 15
                            Else
                                Xsz = g.MeasureString(Format(Rs1.Fields("QUP").Value, "######0.00"), XFont)
                                Text67.Text = Xsz.Width * 15
                            End If
                        End If
                    End If
                Else
                    If OptDci0.Checked Then
                        Xsz = g.MeasureString(Format(Rs1.Fields("QUP").Value, "##########"), XFont)
                        Text67.Text = Xsz.Width * 15
                    ElseIf OptDci1.Checked Then
                        Xsz = g.MeasureString(Format(Rs1.Fields("QUP").Value, "#######0.0"), XFont)
                        Text67.Text = Xsz.Width * 15
                    ElseIf OptDci3.Checked Then
                        Xsz = g.MeasureString(Format(Rs1.Fields("QUP").Value, "#####0.000"), XFont)
                        Text67.Text = Xsz.Width * 15
                    ElseIf OptDci4.Checked Then
                        Xsz = g.MeasureString(Format(Rs1.Fields("QUP").Value, "####0.0000"), XFont)
                        Text67.Text = Xsz.Width * 15
                    Else
                        Xsz = g.MeasureString(Format(Rs1.Fields("QUP").Value, "######0.00"), XFont)
                        Text67.Text = Xsz.Width * 15
                    End If
                End If
                If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)

                ' TAMT sums the line amounts. Each price is first rounded to the chosen decimals,
                ' multiplied by QTY, and the product rounded to 2 places; for example, 3.456 with
                ' two decimals and QTY 10 adds 34.6. A null price is stored as 0 and adds nothing.
                If PRTFORM = "CNPIPRT" Or PRTFORM = "PIPRNT" Or PRTFORM = "PIFBND" Then
                    If PRTFORM = "CNPIPRT" Then
                        If IsDBNull(Rs1.Fields("UPBRANCH").Value) = False Then
                            If OptDci0.Checked Then
                                TAMT = TAMT + Math.Round(Math.Round(Rs1.Fields("UPBRANCH").Value, 0) * Rs1.Fields("QTY").Value, 2)
                            ElseIf OptDci1.Checked Then
                                TAMT = TAMT + Math.Round(Math.Round(Rs1.Fields("UPBRANCH").Value, 1) * Rs1.Fields("QTY").Value, 2)
                            ElseIf OptDci3.Checked Then
                                TAMT = TAMT + Math.Round(Math.Round(Rs1.Fields("UPBRANCH").Value, 3) * Rs1.Fields("QTY").Value, 2)
                            ElseIf OptDci4.Checked Then
                                TAMT = TAMT + Math.Round(Math.Round(Rs1.Fields("UPBRANCH").Value, 4) * Rs1.Fields("QTY").Value, 2)
                            Else
                                TAMT = TAMT + Math.Round(Math.Round(Rs1.Fields("UPBRANCH").Value, 2) * Rs1.Fields("QTY").Value, 2)
                            End If
                        Else
                            Rs1.Fields("UPBRANCH").Value = 0
                            Rs1.Update()
                            TAMT = TAMT + 0
                        End If
                        ' For CNPIPRT the amount width uses the unrounded QTY × UPBRANCH without
                        ' thousands separators. The other two forms below measure a grouped
                        ' format.
                        Xsz = g.MeasureString(Format((Rs1.Fields("QTY").Value * Rs1.Fields("UPBRANCH").Value), "######0.00"), XFont)  '201101 取消"#,###,##0.00"
                        Text68.Text = Xsz.Width * 15
                        If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                    Else

                        If OptKind2.Checked = True Then

                            If IsDBNull(Rs1.Fields("UPUDR").Value) = False Then

                                If OptDci0.Checked Then
                                    TAMT = TAMT + Math.Round(Math.Round(Rs1.Fields("UPUDR").Value, 0) * Rs1.Fields("QTY").Value, 2)
                                ElseIf OptDci1.Checked Then
                                    TAMT = TAMT + Math.Round(Math.Round(Rs1.Fields("UPUDR").Value, 1) * Rs1.Fields("QTY").Value, 2)
                                ElseIf OptDci3.Checked Then
                                    TAMT = TAMT + Math.Round(Math.Round(Rs1.Fields("UPUDR").Value, 3) * Rs1.Fields("QTY").Value, 2)
                                ElseIf OptDci4.Checked Then
                                    TAMT = TAMT + Math.Round(Math.Round(Rs1.Fields("UPUDR").Value, 4) * Rs1.Fields("QTY").Value, 2)
                                Else
                                    TAMT = TAMT + Math.Round(Math.Round(Rs1.Fields("UPUDR").Value, 2) * Rs1.Fields("QTY").Value, 2)
                                End If
                            Else
                                Rs1.Fields("UPUDR").Value = 0
                                Rs1.Update()
                                TAMT = TAMT + 0
                            End If
                        Else
                            If OptDci0.Checked Then
                                TAMT = TAMT + Math.Round(Math.Round(Rs1.Fields("QUP").Value, 0) * Rs1.Fields("QTY").Value, 2)
                            ElseIf OptDci1.Checked Then
                                TAMT = TAMT + Math.Round(Math.Round(Rs1.Fields("QUP").Value, 1) * Rs1.Fields("QTY").Value, 2)
                            ElseIf OptDci3.Checked Then
                                TAMT = TAMT + Math.Round(Math.Round(Rs1.Fields("QUP").Value, 3) * Rs1.Fields("QTY").Value, 2)
                            ElseIf OptDci4.Checked Then
                                TAMT = TAMT + Math.Round(Math.Round(Rs1.Fields("QUP").Value, 4) * Rs1.Fields("QTY").Value, 2)
                            Else
                                TAMT = TAMT + Math.Round(Math.Round(Rs1.Fields("QUP").Value, 2) * Rs1.Fields("QTY").Value, 2)
                            End If
                        End If
                        If OptKind2.Checked = True Then
                            Xsz = g.MeasureString(Format((Rs1.Fields("QTY").Value * Rs1.Fields("UPUDR").Value), "#,###,##0.00"), XFont)
                            Text68.Text = Xsz.Width * 15
                        Else
                            Xsz = g.MeasureString(Format((Rs1.Fields("QTY").Value * Rs1.Fields("QUP").Value), "#,###,##0.00"), XFont)
                            Text68.Text = Xsz.Width * 15
                        End If
                        If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                    End If
                Else
                    ' Forms outside the three print forms use column 8 for QNTY/PACK; for example,
                    ' QNTY 20 and PACK 1.5 measure "20/1.500". Rows where either value is null or
                    ' zero leave FldLen8 unchanged.
                    If (IsDBNull(Rs1.Fields("QNTY").Value) = False And IsDBNull(Rs1.Fields("PACK").Value) = False) And Rs1.Fields("QNTY").Value <> 0 And Rs1.Fields("PACK").Value <> 0 Then
                        Xsz = g.MeasureString(Format(Rs1.Fields("QNTY").Value, "#####") & "/" & Format(Rs1.Fields("PACK").Value, "#0.000"), XFont)
                        Text68.Text = Xsz.Width * 15
                        If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                    End If
                End If

                ' MDLR is the same for every record. Its width FldLen9 is counted twice in the
                ' total because it is placed before both the unit price and the amount.
                Xsz = g.MeasureString(MDLR, XFont)
                Text69.Text = Xsz.Width * 15
                If CDbl(Text69.Text) > FldLen9 Then FldLen9 = CDbl(Text69.Text)

                Rs1.MoveNext()
            Loop

            ' TtlWidth is the sum of all column widths. The spare room DifLen is 10773 minus that
            ' sum minus 18, so a TtlWidth of 10000 leaves 755.
            If PRTFORM = "CNPIPRT" Or PRTFORM = "PIPRNT" Or PRTFORM = "PIFBND" Then
                TtlWidth = FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + FldLen6 + FldLen7 + FldLen8 + FldLen9 * 2
            Else
                TtlWidth = FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + FldLen6 + FldLen7 + FldLen8 + FldLen9 * 2
            End If
            CacalWidth = 10773 '102
            DifLen = (10773 - TtlWidth - 18)
            ' With room to spare, the padding EaMLen is the spare width split over both sides of
            ' each column. The split uses 7 columns when two number columns are shown and 6
            ' otherwise, so 755 over 7 columns gives about 53.9 per side.
            If DifLen >= 16 Then
                If OptNbr10.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False Then
                    EaMLen = DifLen / 7 / 2
                Else
                    EaMLen = DifLen / 6 / 2
                End If
                ' Padding below 1.3333 per side is treated as too tight. The font drops one point
                ' and DifLen is set to 14, so the loop runs again and rebuilds XFont from FONTNME
                ' and FONTSZ.
                If EaMLen < 1.3333333333333333 Then
                    FONTSZ = FONTSZ - 1
                    XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                    DifLen = 14
                Else
                    EaMLen = EaMLen
                End If
            Else
                ' When the table is too wide, the font drops one point per pass. At 8 points or
                ' less the font name changes to SMALL FONTS, which the next pass then uses.
                If FONTSZ <= 8 Then
                    FONTSZ = FONTSZ - 1
                    FONTNME = "SMALL FONTS"
                    XFont = New Font(FONTNME, FONTSZ)
                Else
                    FONTSZ = FONTSZ - 1
                    XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                End If
            End If

        Loop
        ' The banner font keeps FONTSZ2 while the widest BTL1 fits in 10750. Otherwise, if FONTSZ2
        ' is above 8, it drops by 0.5 and every BTL1 is re-measured at that size until the widest
        ' fits. If FONTSZ2 is 8 or below, it is set to 8.
        If BTL1WIDTH <= 10750 Then
            FONTSZ2 = FONTSZ2 '有可能改小
        Else
            If FONTSZ2 > 8 Then
                FONTSZ2 = FONTSZ2 - 0.5 '有可能改小
                BTLOK = 0
                Do While BTLOK <= 0
                    BTL1WIDTH = 0
                    BTLLEN = 0
                    ' A fresh BtlFont is built on each try, so each measurement uses the current
                    ' FONTSZ2, and BTL1WIDTH restarts at 0 each time.
                    Dim BtlFont As New Font("TIMES NEW ROMAN", CSng(FONTSZ2))
                    Rs1.MoveFirst()
                    Do While Not Rs1.EOF
                        If IsDBNull(Rs1.Fields("BTL1").Value) = False And Trim(Rs1.Fields("BTL1").Value) <> "" Then
                            Xsz = g.MeasureString(Rs1.Fields("BTL1").Value, BtlFont)
                            BTLLEN = Xsz.Width * 15
                        Else
                            BTLLEN = 0
                        End If
                        If BTLLEN > BTL1WIDTH Then BTL1WIDTH = BTLLEN
                        Rs1.MoveNext()
                    Loop
                    If BTL1WIDTH > 10750 Then
                        FONTSZ2 = FONTSZ2 - 0.5 '有可能改小
                    Else
                        BTLOK = 1
                    End If
                Loop
            Else
                FONTSZ2 = 8
            End If
        End If
        ' Column geometry: FldPnt values are the x positions of vertical rules, and FldChr values
        ' are where text starts. Text begins about 2 plus EaMLen after its left rule, spans its
        ' FldLen, and gets EaMLen more before the next rule; for example, EaMLen 50 and FldLen1
        ' 400 give FldChr1 353 and FldPnt2 803.
        FldPnt1 = 300    'SEQ NO
        FldChr1 = FldPnt1 + 3 + EaMLen '### NBR SIZE
        FldPnt2 = FldChr1 + FldLen1 + EaMLen '&&&&&&& NBR
        FldChr2 = FldPnt2 + 2 + EaMLen '### UNIT SIZE
        ' With two number columns, the second gets its own rule at FldPnt3. With one number column
        ' or none, FldPnt3 equals FldPnt2 so the two rules coincide, FldLen3 is cleared, and only
        ' FldLen2 is spanned.
        If OptNbr10.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False Then
            FldPnt3 = FldChr2 + FldLen2 + EaMLen '111-11-1111 FCTYNO
            FldChr3 = FldPnt3 + 2 + EaMLen '### UNIT SIZE
            FldPnt4 = FldChr3 + FldLen3 + EaMLen '!!!!!!!!!   PINBR
        Else
            FldPnt3 = FldPnt2
            FldChr3 = FldPnt3 + 2 + EaMLen '### UNIT SIZE
            FldLen3 = 0
            FldPnt4 = FldChr3 + FldLen2 + EaMLen '!!!!!!!!!   PINBR
        End If
        FldChr4 = FldPnt4 + 2 + EaMLen '### uNIT sIZE
        FldPnt5 = FldChr4 + FldLen4 + EaMLen 'DESCRIPTION
        ' Quantity and unit share one ruled column: quantity text starts at FldChr5 and unit text
        ' at FldChr6, 2 units past the quantity width. MDLR and the unit price share the next
        ' column in the same way, at FldChr7 and FldChr8.
        FldChr5 = FldPnt5 + 2 + EaMLen - 2 '### uNIT sIZE
        FldChr6 = FldChr5 + FldLen5 + 2 '###    qUANTITY
        FldPnt6 = FldChr6 + FldLen6 + EaMLen '%%%     UNIT
        FldChr7 = FldPnt6 + 2 + EaMLen - 2 '############ uNIT sIZE
        FldChr8 = FldChr7 + FldLen9 + 2 '############ uNIT sIZE
        FldPnt7 = FldChr8 + FldLen7 + EaMLen '@@@@@@@@@@@@   uNIT pRICE
        ' On the three print forms the amount column repeats that pairing, with MDLR at FldChr9
        ' and the amount at FldChr10, closing at FldPnt8. On other forms FldChr9 sits on the
        ' FldPnt7 rule, and FldPnt8 leaves room for both widths plus padding.
        If PRTFORM = "CNPIPRT" Or PRTFORM = "PIPRNT" Or PRTFORM = "PIFBND" Then
            FldChr9 = FldPnt7 + 2 + EaMLen - 2 '############ uNIT sIZE
            FldChr10 = FldChr9 + FldLen9 + 2 '############ uNIT sIZE
            FldPnt8 = FldChr10 + FldLen8 + EaMLen '$$$$$$$$$$$$$$ AMOUNT
        Else
            FldChr9 = FldPnt7 '############ uNIT sIZE
            FldChr10 = FldChr9 + 2 '############ uNIT sIZE
            FldPnt8 = FldChr10 + FldLen9 + FldLen8 + (2 * EaMLen) - 2 '$$$$$$$$$$$$$$ AMOUNT
        End If
        ' The printer is asked for only while FSTPRT is "Y". On OK, the chosen printer becomes the
        ' Windows default and a new compatibility Printer is created afterwards, so it starts on
        ' that printer. On cancel, FSTPRT becomes "STOP".
        If FSTPRT = "Y" Then
            AA = PDialog1.ShowDialog
            If AA <> DialogResult.OK Then
                FSTPRT = "STOP"
            Else
                FSTPRT = "N"
                ChoPrinter = PDialog1.PrinterSettings.PrinterName
                ' PrintUIEntry /y makes the chosen printer the Windows default. Shell waits for it
                ' to finish.
                Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", ChoPrinter), AppWinStyle.MinimizedFocus, True)
                Printer = New Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6.Printer
            End If
        End If

        ' After a cancel, the end button shows a message, scaled by ScrRate and ScrRate2, and the
        ' method returns before anything is printed.
        If FSTPRT = "STOP" Then
            CmdEnd.Visible = True
            CmdEnd.Text = "你選了取消, 請點一下這裏回主畫面 !!"
            CmdEnd.Top = 2500 * ScrRate
            CmdEnd.Left = 2000 * ScrRate2
            CmdEnd.Height = 600 * ScrRate
            CmdEnd.Width = 5600 * ScrRate2
            Return
        End If

        ' Printing-phase state: PAGEHIGH is the page height taken from Text55, and PAGEREST is
        ' what remains on the current page. CX and CY are the cursor and Pag is the page number.
        ' While Rect is 1, a record is sent through the page-heading block below.
        Printer.DrawStyle = 0
        Printer.DrawWidth = 1
        HAVEPRT = "N"
        PAGEHIGH = Text55.Text
        PAGEREST = PAGEHIGH
        CX = 300
        CY = 400
        Printer.FontName = "TIMES NEW ROMAN"
        Printer.DrawWidth = 1
        Rect = 1
        Pag = 1
        TTGW = 0
        TTMEA = 0
        Rs1.MoveFirst()

        ' Walks the records again in the same order. ZEROP is "N" only for zero-quantity rows on
        ' the three print forms when OptPSRec0 is checked, and those rows are skipped.
        Do While Not Rs1.EOF

            If PRTFORM = "CNPIPRT" Or PRTFORM = "PIPRNT" Or PRTFORM = "PIFBND" Then
                If OptPSRec0.Checked = True Then
                    If Rs1.Fields("QTY").Value <> 0 Then
                        ZEROP = "Y"
                    Else
                        ZEROP = "N"
                    End If
                Else
                    ZEROP = "Y"
                End If
            Else
                ZEROP = "Y"
            End If

            If ZEROP = "Y" Then
                TtlLin = 1
                If PRTFORM = "CNPIPRT" Or PRTFORM = "PIPRNT" Or PRTFORM = "PIFBND" Then
                    ' The banner lines OMK and OMK2 come from BTL1 and BTL2, cut to their first 90
                    ' characters. They are set only for the ST case types on the three print
                    ' forms.
                    If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Or CaseType = "STB" Then
                        If IsDBNull(Rs1.Fields("BTL1").Value) = False And Trim(Rs1.Fields("BTL1").Value) <> "" Then
                            OMK = Mid(Rs1.Fields("BTL1").Value, 1, 90)
                        Else
                            OMK = ""
                        End If
                        If IsDBNull(Rs1.Fields("BTL2").Value) = False And Trim(Rs1.Fields("BTL2").Value) <> "" Then
                            OMK2 = Mid(Rs1.Fields("BTL2").Value, 1, 90)
                        Else
                            OMK2 = ""
                        End If
                    Else
                        OMK = ""
                        OMK2 = ""
                    End If
                Else
                    OMK = ""
                    OMK2 = ""
                End If

                For I = 1 To 10
                    If OptWord1.Checked Then
                        DESVAR1 = "DES" & Format(I, "##")
                    Else
                        DESVAR1 = "DESP" & Format(I, "##")
                    End If

                    If I > 1 Then
                        If IsDBNull(Rs1.Fields(DESVAR1)) = False And Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                            TtlLin = TtlLin + 1
                        End If
                    End If
                Next
                ' In the printing phase, brand lines follow OptBnd1 and are compared against the
                ' final FldLen4. A brand narrower than the column takes one line, otherwise two,
                ' and a zero width means none. For ELBEFEN on PIFBND, the FBND brand is one line
                ' whenever OptBnd1 is checked.
                If CaseType = "ELBEFEN" And PRTFORM = "PIFBND" Then
                    If OptBnd1.Checked Then
                        If IsDBNull(Rs1.Fields("FBND")) = False Then
                            Xsz = g.MeasureString(Rs1.Fields("FBND").Value & "BRAND: ", XFont)
                            Text64.Text = Xsz.Width * 15
                        Else
                            Text64.Text = 0
                        End If
                        If CDbl(Text64.Text) > FldLen4 Then
                            FldLen4 = CDbl(Text64.Text)
                            BndLin = 1
                        Else
                            BndLin = 1
                        End If
                    Else
                        BndLin = 0
                    End If
                Else
                    If OptBnd1.Checked Then
                        If IsDBNull(Rs1.Fields("BRAND")) = False Then
                            Xsz = g.MeasureString(Trim(Rs1.Fields("BRAND").Value) & Trim(Rs1.Fields("MODELA").Value) & Trim(Rs1.Fields("MODELB").Value) & Trim(Rs1.Fields("YEA").Value), XFont)
                            Text64.Text = Xsz.Width * 15
                            Xsz = g.MeasureString(Trim(Rs1.Fields("BRAND").Value) & Trim(Rs1.Fields("MODELA").Value), XFont)
                            Text610.Text = Xsz.Width * 15
                            Xsz = g.MeasureString(Trim(Rs1.Fields("MODELB").Value) & Trim(Rs1.Fields("YEA").Value), XFont)
                            Text611.Text = Xsz.Width * 15
                        Else
                            Text64.Text = 0
                            Text610.Text = 0
                            Text611.Text = 0
                        End If
                        If Text64.Text > 0 Then
                            If CDbl(Text64.Text) < FldLen4 Then
                                BndLin = 1
                            Else
                                BndLin = 2
                            End If
                        Else
                            BndLin = 0
                        End If
                    Else
                        BndLin = 0
                    End If
                End If
                TtlLin = TtlLin + BndLin
                NcmLin = 0
                ' An NCM line is added when CaseType is RT or ELLEVAN, Text59 holds Y, and NCMNBR
                ' is not blank.
                If CaseType = "RT" And Trim(Text59.Text) = "Y" Then
                    If Trim(Rs1.Fields("NCMNBR").Value) <> "" Then
                        NcmLin = 1
                    Else
                        NcmLin = 0
                    End If
                ElseIf CaseType = "ELLEVAN" And Trim(Text59.Text) = "Y" Then
                    If Trim(Rs1.Fields("NCMNBR").Value) <> "" Then
                        NcmLin = 1
                    Else
                        NcmLin = 0
                    End If
                Else
                    NcmLin = 0
                End If
                TtlLin = TtlLin + NcmLin
                ' TOPRINT decides whether this page is drawn: OptPage1 prints from page Text57
                ' onward, OptPage2 prints only page Text57, and otherwise every page prints. Pages
                ' with TOPRINT "N" are still laid out, so breaks and page numbers match a full
                ' print. HAVEPRT records that something was drawn.
                If OptPage1.Checked Then
                    If Pag >= Text57.Text Then
                        TOPRINT = "Y"
                        HAVEPRT = "Y"
                    Else
                        TOPRINT = "N"
                    End If
                Else
                    If OptPage2.Checked Then
                        If Pag = Text57.Text Then
                            TOPRINT = "Y"
                            HAVEPRT = "Y"
                        Else
                            TOPRINT = "N"
                        End If
                    Else
                        TOPRINT = "Y"
                        HAVEPRT = "Y"
                    End If
                End If
                ' Heading block: EngTitle draws the title, with MTIT "0" on page 1 and "1" after.
                ' A 300-high heading row is then boxed with every column rule, and ClmTle fills
                ' it.
                If Rect = 1 Then
                    Printer.CurrentX = CX
                    Printer.CurrentY = CY

                    If Pag = 1 Then
                        MTIT = "0"
                        EngTitle()
                    Else
                        MTIT = "1"
                        EngTitle()
                    End If
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY + 300
                    LINH = 300
                    CY = Printer.CurrentY + 100
                    If TOPRINT = "Y" Then
                        Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, , False, False)
                        Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH, , False, False)
                        Printer.Line(FldPnt1, CY, FldPnt8, CY, , False, False)
                        Printer.Line(FldPnt1, CY + LINH, FldPnt8, CY + LINH, , False, False)
                        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH, , False, False)
                        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, , False, False)
                        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH, , False, False)
                        Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH, , False, False)
                        Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, , False, False)
                        Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH, , False, False)
                    End If
                    ClmTle()

                    ' Banner lines sit under the heading row between the outer rules. A rule under
                    ' OMK is drawn only when no OMK2 follows, and each banner line takes 300 from
                    ' PAGEREST.
                    If OMK <> "" Then
                        CY = CY + LINH
                        LINH = 300
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY
                        Printer.DrawWidth = 4
                        If TOPRINT = "Y" Then
                            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, , False, False)
                            Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH, , False, False)
                        End If
                        Printer.CurrentX = FldPnt1 + 150
                        Printer.CurrentY = CY
                        Printer.FontSize = FONTSZ2
                        If TOPRINT = "Y" Then Printer.Print(OMK)
                        If TOPRINT = "Y" And Trim(OMK2) = "" Then Printer.Line(FldPnt1, CY + LINH, FldPnt8, CY + LINH, , False, False)
                        PAGEREST = PAGEREST - LINH
                    End If
                    If OMK2 <> "" Then
                        CY = CY + LINH
                        LINH = 300
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY
                        If TOPRINT = "Y" Then
                            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, , False, False)
                            Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH, , False, False)
                        End If
                        Printer.CurrentX = FldPnt1 + 150
                        Printer.CurrentY = CY
                        Printer.FontSize = FONTSZ2
                        If TOPRINT = "Y" Then Printer.Print(OMK2)
                        If TOPRINT = "Y" Then Printer.Line(FldPnt1, CY + LINH, FldPnt8, CY + LINH, , False, False)
                        PAGEREST = PAGEREST - LINH
                    End If
                    ' The record itself is printed by FldKind with MTIT "1" and xxi 1, and a rule
                    ' is drawn at the current CY. Continue Do then moves to the next record
                    ' without entering the per-line loop below.
                    MTIT = "1"
                    II = 1
                    xxi = II
                    FldKind()
                    If TOPRINT = "Y" Then Printer.Line(FldPnt1, CY, FldPnt8, CY, , False, False)
                    Rs1.MoveNext()
                    Continue Do
                End If
                For II = 1 To TtlLin
                    xxi = II
                    If PAGEREST >= LINH Then
                        If II = 1 Then
                            If OMK <> "" Then
                                LINH = 300
                                Printer.CurrentX = FldPnt1
                                Printer.CurrentY = CY
                                If TOPRINT = "Y" Then
                                    Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, , False, False)
                                    Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH, , False, False)
                                End If
                                Printer.CurrentX = FldPnt2
                                Printer.CurrentY = CY
                                Printer.FontSize = FONTSZ2
                                If TOPRINT = "Y" Then Printer.Print(OMK)
                                If TOPRINT = "Y" And Trim(OMK2) = "" Then Printer.Line(FldPnt1, CY + LINH, FldPnt8, CY + LINH, , False, False)
                                CY = CY + LINH
                                PAGEREST = PAGEREST - LINH
                            End If
                        End If
                        If II = 1 And OMK2 <> "" Then
                            CY = CY
                            LINH = 300
                            Printer.CurrentX = FldPnt1
                            Printer.CurrentY = CY
                            If TOPRINT = "Y" Then
                                Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, , False, False)
                                Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH, , False, False)
                            End If
                            Printer.CurrentX = FldPnt1 + 150
                            Printer.CurrentY = CY
                            Printer.FontSize = FONTSZ2
                            If TOPRINT = "Y" Then Printer.Print(OMK2)
                            If TOPRINT = "Y" Then Printer.Line(FldPnt1, CY + LINH, FldPnt8, CY + LINH, , False, False)
                            CY = CY + LINH
                            PAGEREST = PAGEREST - LINH
                        End If
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY
                        CY = Printer.CurrentY
                        LINH = 300
                        MTIT = "2" : FldKind()
                    Else
                        ' Page break: II is decreased so the For loop retries the same line on the
                        ' next page. The table is closed with a rule, and "PAGE n" is printed in
                        ' bold, right-aligned 300 before FldPnt8; a 900-wide label starts at
                        ' FldPnt8 − 1200. The cursor and PAGEREST are then reset.
                        II = II - 1
                        xxi = II
                        Printer.FontBold = True
                        If TOPRINT = "Y" Then Printer.Line(FldPnt1, CY, FldPnt8, CY, , False, False)
                        CY = CY + 10
                        Printer.CurrentY = CY
                        Printer.FontSize = FONTSZ
                        Printer.FontBold = True
                        XFont = New Font("TIMES NEW ROMAN", FONTSZ, FontStyle.Bold)
                        Printer.CurrentX = FldPnt8 - g.MeasureString("PAGE   " & Format(Pag, "####"), XFont).Width * 15 - 300
                        If TOPRINT = "Y" Then Printer.Print("PAGE   " & Format(Pag, "####"))
                        Printer.FontBold = False
                        ' XFont returns to the regular style, so later measurements match the
                        ' table text.
                        XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                        Pag = Pag + 1
                        CX = 300
                        CY = 400
                        PAGEREST = PAGEHIGH
                        ' NewPage is issued only for drawn pages, so skipped pages produce no
                        ' sheets. TOPRINT is then re-evaluated for the new page number.
                        If TOPRINT = "Y" Then Printer.NewPage()
                        If OptPage1.Checked Then
                            If Pag >= Text57.Text Then
                                TOPRINT = "Y"
                            Else
                                TOPRINT = "N"
                            End If
                        Else
                            If OptPage2.Checked Then
                                If Pag = Text57.Text Then
                                    TOPRINT = "Y"
                                Else
                                    TOPRINT = "N"
                                End If
                            Else
                                TOPRINT = "Y"
                            End If
                        End If
                        ' The continuation page repeats the title with MTIT "1" and the boxed
                        ' heading row, and CY moves below them before the retried line. PAGTRN
                        ' marks that a page turn happened.
                        MTIT = "1"
                        EngTitle()
                        PAGTRN = "Y"
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY + 300
                        LINH = 300
                        CY = Printer.CurrentY + 100
                        If TOPRINT = "Y" Then
                            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, , False, False)
                            Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH, , False, False)
                            Printer.Line(FldPnt1, CY, FldPnt8, CY, , False, False)
                            Printer.Line(FldPnt1, CY + LINH, FldPnt8, CY + LINH, , False, False)
                            Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH, , False, False)
                            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, , False, False)
                            Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH, , False, False)
                            Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH, , False, False)
                            Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, , False, False)
                            Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH, , False, False)
                        End If
                        ClmTle()
                        CY = CY + LINH
                    End If
                Next
                Rs1.MoveNext()
            Else
                Rs1.MoveNext()
            End If
        Loop
        ' Closes the last table with a bottom rule. PIP2 runs before EndDoc, so its output belongs
        ' to the same print job.
        If TOPRINT = "Y" Then Printer.Line(FldPnt1, CY, FldPnt8, CY, , False, False)
        PIP2()
        Printer.EndDoc()

        ' Records the document in history unless MPUMK is S or X. Non-LOCAL builds call
        ' PiQtToHistory. LOCAL builds add a PiHisRs row keyed by PINO and the type QT or PI when
        ' no such row exists.
        If MPUMK <> "S" And MPUMK <> "X" Then
            If GoVer <> "LOCAL" Then
                PiQtToHistory()
            Else
                If GoVer = "LOCAL" Then
                    If PIQT = "QT" Then
                        HisDocType = "QT"
                    Else
                        HisDocType = "PI"
                    End If
                    ' An empty history recordset skips the lookup and adds a row directly.
                    ' Otherwise Seek on PINOTYPE with (PINO, type) leaves EOF true when there is
                    ' no match, and only then is a row added with today's date and blank STATUS
                    ' and CHOS.
                    If PiHisRs.RecordCount > 0 Then
                        PiHisRs.Requery()
                        PiHisRs.Index = "PINOTYPE"
                        PiHisRs.Seek(New Object() {PINO, HisDocType})
                        If PiHisRs.EOF = True Then
                            PiHisRs.AddNew()
                            PiHisRs.Fields("COMEINDATE").Value = Today()
                            PiHisRs.Fields("DOCTYPE").Value = HisDocType
                            PiHisRs.Fields("PINUMBER").Value = PINO
                            PiHisRs.Fields("STATUS").Value = ""
                            PiHisRs.Fields("CHOS").Value = ""
                            PiHisRs.Update()
                        End If
                    Else
                        PiHisRs.AddNew()
                        PiHisRs.Fields("COMEINDATE").Value = Today()
                        PiHisRs.Fields("DOCTYPE").Value = HisDocType
                        PiHisRs.Fields("PINUMBER").Value = PINO
                        PiHisRs.Fields("STATUS").Value = ""
                        PiHisRs.Fields("CHOS").Value = ""
                        PiHisRs.Update()
                    End If
                End If
            End If
        End If
        ' Shows the end button with a finished message, sized for the screen with ScrRate and
        ' ScrRate2.
        CmdEnd.Visible = True
        CmdEnd.Text = "印好了, 請點一下這裏 !!"
        CmdEnd.Top = 1750 * ScrRate
        CmdEnd.Left = 1500 * ScrRate2
        CmdEnd.Height = 500 * ScrRate
        CmdEnd.Width = 2000 * ScrRate2

    End Sub

End Class
