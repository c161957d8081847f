' Builds a printable invoice as a new Excel worksheet from the rows of Rs4. For STA, STB and STM
' cases it first lets the user stop when the recalculated total differs. It then measures every
' column's text again and again, one font size smaller each pass, until the nine columns fit the
' page width with spare margin, and turns the result into Excel column widths. A second pass over
' Rs4 writes titles, order headings and item lines through ExcelTitle, ExcelClmTle and
' ExcelFldKind, and tracks the remaining page height in PAGEREST to place page footers and
' repeated headings. Layout lives in form-level variables set here before each call, and
' ExcelJalrinexInvP3 runs after the last row, before the recordset is closed and Excel is shown.
Imports PELNEREX.ProSinMdl11
Imports PELNEREX.ProSinMdl01
Imports Excel = Microsoft.Office.Interop.Excel
Imports XlBordersIndex = Microsoft.Office.Interop.Excel.XlBordersIndex

Partial Public Class ExpOrigin
    Inherits System.Windows.Forms.Form

    Public Sub ExcelJalrinexInvP()
        ' ToPrt starts as Y, so every case other than STA, STB and STM goes straight to building
        ' the sheet; only a No answer below stops the run.
        ToPrt = "Y"
        If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then
            Call Rs4ChangeToRs7ThenToRs4()
            ' After Rs4ChangeToRs7ThenToRs4, a NewDci that no longer equals ExpTableStru.MDCI
            ' shows the three totals held in TAMTINV, TAMTCBC and TAMT in the title bar and asks
            ' whether to go on.
            If NewDci <> ExpTableStru.MDCI Then
                Me.Text = " 總金額[押匯價]: " & Format(TAMTINV, "#,###,###,##0.##") & " [JALRINEX 價]: " & TAMTCBC & "  [成交價]: " & TAMT
                MsgResponse = MsgBox("此張 INVOICE 重算後金額如最上面所示 ! [1. 不管, 繼續作業者請點 YES]. [2. 要停止作業者, 點 NO ]. ", MsgBoxStyle.YesNo)
                If MsgResponse = MsgBoxResult.Yes Then
                    ToPrt = "Y"
                Else
                    ToPrt = "N"
                End If
            End If
        End If

        ' Declining ends the run without building anything: the connections are closed and this
        ' form is replaced by EXPALL.
        If ToPrt <> "Y" Then
            Call CloseRsConn()
            Me.Close() : EXPALL.Show()
        Else
            ' Font-fitting loop: starts at 11 points, and each pass that leaves too little spare
            ' width lowers FONTSZ by one and measures everything again; DifLen starts at 0 so the
            ' first pass always runs.
            FONTSZ = 11
            DifLen = 0
            Dim e As Integer
            ' The loop ends only after a pass with DifLen >= 14 and EaMLen >= 20, which needs
            ' DifLen of at least 200; a remainder from 14 to 199 is reset to 0 below, and anything
            ' under 14 stays under 15, so both keep looping.
            While DifLen < 15
                ' Every FldLen is a running maximum, so all of them are zeroed on each pass before
                ' measuring at the new font size.
                FldLen1 = 0 : FldLen2 = 0 : FldLen3 = 0 : FldLen4 = 0 : FldLen5 = 0 : FldLen6 = 0
                FldLen7 = 0 : FldLen8 = 0 : FldLen9 = 0 : FldLen10 = 0 : FldLen11 = 0
                FldChr1 = 0 : FldChr5 = 0 : FldChr7 = 0 : FldChr8 = 0
                Frest1 = 0 : Frest2 = 0 : Frest3 = 0 : Frest4 = 0
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                ' TAMT is rebuilt from rounded line amounts on every pass, and PIRECNO restarts at
                ' 1.
                TAMT = 0 : PIRECNO = 1
                If Rs4.RecordCount > 0 Then
                    If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then
                        ' ST cases keep their existing ITMREC order; Requery and MoveFirst also
                        ' rewind the recordset, which the previous pass left at EOF.
                        Rs4.Requery() : Rs4.Index = "ITMREC" : Rs4.MoveFirst() : OPINO = Rs4!PINO
                    Else
                        ' Other cases renumber ITMREC 1, 2, 3... in FCTYPINO index order, saving
                        ' each row, then rewind and write the first order heading into the first
                        ' row's OTL1.
                        Rs4.Requery() : Rs4.Index = "FCTYPINO" : Rs4.MoveFirst()
                        Do While Not Rs4.EOF
                            Rs4!ITMREC = PIRECNO
                            Rs4.Update() : Rs4.MoveNext() : PIRECNO = PIRECNO + 1
                        Loop
                        Rs4.MoveFirst() : OPINO = Rs4!PINO
                        ' A null or zero BATCH leaves the bracketed batch number out of the
                        ' heading.
                        If IsDBNull(Rs4!BATCH) OrElse Rs4!BATCH = 0 Then
                            Rs4!OTL1 = ">>>>> ORDER [PEDIDO] NO. " & OPINO & " <<<<<"
                        Else
                            Rs4!OTL1 = ">>>>> ORDER [PEDIDO] NO. " & OPINO & "[" & Rs4!BATCH & "] <<<<<"
                        End If
                        Rs4.Update() : Rs4.MoveFirst()
                    End If
                End If

                ' Column titles set the minimum widths. Each measured width passes through a text
                ' box and is read back with CDbl, and is scaled by 15 like every width here, so
                ' all of them compare with the 11740 budget below.
                Text61.Text = g.MeasureString("ITEM", XFont).Width * 15
                FldLen1 = CDbl(Text61.Text)

                Text610.Text = g.MeasureString("DESCRIPTION OF GOODS & SPECIFICATION", XFont).Width * 15
                FldLen10 = CDbl(Text610.Text)
                Text69.Text = g.MeasureString("QUANTITY/UNIT", XFont).Width * 15
                FldLen9 = CDbl(Text69.Text)
                Text611.Text = g.MeasureString("UNIT PRICE", XFont).Width * 15
                FldLen11 = CDbl(Text611.Text)
                ' A row can only widen a column: each measurement replaces its FldLen only when
                ' larger. With no records this loop does nothing and only the title widths count.
                Do While Not Rs4.EOF
                    Call InvUnit()
                    Text61.Text = g.MeasureString(Rs4!ITMREC & ".", XFont).Width * 15
                    If CDbl(Text61.Text) > FldLen1 Then FldLen1 = CDbl(Text61.Text)
                    ' The OptNbr buttons choose which number field sizes column B; under OptNbr6
                    ' that column gets no measured width.
                    If OptNbr6.Checked = True Then FldLen2 = 0
                    If OptNbr0.Checked = True Then
                        Text62.Text = g.MeasureString(Rs4!CODENBR, XFont).Width * 15
                        If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    End If
                    If OptNbr1.Checked = True Then
                        Text62.Text = g.MeasureString(Rs4!CBCNBR, XFont).Width * 15
                        If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    End If
                    If OptNbr2.Checked = True Then
                        Text62.Text = g.MeasureString(Rs4!NBR, XFont).Width * 15
                        If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    End If
                    If OptNbr3.Checked = True Then
                        Text62.Text = g.MeasureString(Rs4!OURNBR, XFont).Width * 15
                        If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    End If
                    If OptNbr4.Checked = True Then
                        Text62.Text = g.MeasureString(Rs4!FCTYNBR, XFont).Width * 15
                        If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    End If
                    If OptNbr5.Checked = True Then
                        Text62.Text = g.MeasureString(Rs4!PINBR, XFont).Width * 15
                        If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    End If

                    '算產品說明總長度
                    For e = 1 To 10
                        ' The OptDes choice gives the prefix and e gives the suffix, so the fields
                        ' read are, for example, DESE1 to DESE10 (10 with "##" formats as "10").
                        ' The widest non-null line plus 240 of padding sizes column C.
                        If OptDes0.Checked = True Then
                            DESVAR1 = "DESP" + Format(e, "##")
                        ElseIf OptDes1.Checked = True Then
                            DESVAR1 = "DESE" + Format(e, "##")
                        ElseIf OptDes2.Checked = True Then
                            DESVAR1 = "DESC" + Format(e, "##")
                        Else
                            DESVAR1 = "DES" + Format(e, "##")
                        End If
                        If IsDBNull(Rs4.Fields(DESVAR1).Value) = False Then
                            Text63.Text = (g.MeasureString(Rs4.Fields(DESVAR1).Value, XFont).Width * 15) + 240
                        Else
                            Text63.Text = 0
                        End If
                        If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                    Next e
                    BndLin = 0
                    ' Quantity width gets 30 extra. Quantity and unit share the QUANTITY/UNIT
                    ' title through Frest2 below.
                    Text64.Text = (g.MeasureString(Rs4!PSHQTY, XFont).Width * 15) + 30
                    If CDbl(Text64.Text) > FldLen4 Then FldLen4 = CDbl(Text64.Text)
                    ' Both branches measure CUNIT in the same way.
                    If OptKind1.Checked = True Then
                        Text65.Text = g.MeasureString(Rs4!CUNIT, XFont).Width * 15
                        If CDbl(Text65.Text) > FldLen5 Then FldLen5 = CDbl(Text65.Text)
                    Else
                        Text65.Text = g.MeasureString(Rs4!CUNIT, XFont).Width * 15
                        If CDbl(Text65.Text) > FldLen5 Then FldLen5 = CDbl(Text65.Text)
                    End If

                    ' Price source: OptKind1 uses UPCBC, OptKind3 uses QUP, otherwise UPINV.
                    ' OptDci0, 1, 3 and 4 round to 0, 1, 3 or 4 decimals, and any other choice
                    ' rounds to 2. MQUP keeps the rounded price, so TAMT sums printed values: QUP
                    ' 1.23456 at 2 decimals gives MQUP 1.23, and 100 units add 123.00.
                    If OptKind1.Checked = True Then
                        If OptDci0.Checked = True Then
                            Text66.Text = g.MeasureString(Format(Rs4!UPCBC, "##########"), XFont).Width * 15
                            ExpTableStru.MQUP = CDbl(Format(Rs4!UPCBC, "#########0"))
                        ElseIf OptDci1.Checked = True Then
                            Text66.Text = g.MeasureString(Format(Rs4!UPCBC, "#######0.0"), XFont).Width * 15
                            ExpTableStru.MQUP = CDbl(Format(Rs4!UPCBC, "#######0.0"))
                        ElseIf OptDci3.Checked = True Then
                            Text66.Text = g.MeasureString(Format(Rs4!UPCBC, "#####0.000"), XFont).Width * 15
                            ExpTableStru.MQUP = CDbl(Format(Rs4!UPCBC, "#####0.000"))
                        ElseIf OptDci4.Checked = True Then
                            Text66.Text = g.MeasureString(Format(Rs4!UPCBC, "####0.0000"), XFont).Width * 15
                            ExpTableStru.MQUP = CDbl(Format(Rs4!UPCBC, "####0.0000"))
                        Else
                            Text66.Text = g.MeasureString(Format(Rs4!UPCBC, "######0.00"), XFont).Width * 15
                            ExpTableStru.MQUP = CDbl(Format(Rs4!UPCBC, "######0.00"))
                        End If
                    ElseIf OptKind3.Checked = True Then
                        If OptDci0.Checked = True Then
                            Text66.Text = g.MeasureString(Format(Rs4!QUP, "##########"), XFont).Width * 15
                            ExpTableStru.MQUP = CDbl(Format(Rs4!QUP, "#########0"))
                        ElseIf OptDci1.Checked = True Then
                            Text66.Text = g.MeasureString(Format(Rs4!QUP, "#######0.0"), XFont).Width * 15
                            ExpTableStru.MQUP = CDbl(Format(Rs4!QUP, "#######0.0"))
                        ElseIf OptDci3.Checked = True Then
                            Text66.Text = g.MeasureString(Format(Rs4!QUP, "#####0.000"), XFont).Width * 15
                            ExpTableStru.MQUP = CDbl(Format(Rs4!QUP, "#####0.000"))
                        ElseIf OptDci4.Checked = True Then
                            Text66.Text = g.MeasureString(Format(Rs4!QUP, "####0.0000"), XFont).Width * 15
                            ExpTableStru.MQUP = CDbl(Format(Rs4!QUP, "####0.0000"))
                        Else
                            Text66.Text = g.MeasureString(Format(Rs4!QUP, "######0.00"), XFont).Width * 15
                            ExpTableStru.MQUP = CDbl(Format(Rs4!QUP, "######0.00"))
                        End If
                    Else
                        ' With 0 decimals the measured text uses "##########", which gives an
                        ' empty string for a zero price, while MQUP still becomes 0 through
                        ' "#########0".
                        If OptDci0.Checked = True Then
                            Text66.Text = g.MeasureString(Format(Rs4!UPINV, "##########"), XFont).Width * 15
                            ExpTableStru.MQUP = CDbl(Format(Rs4!UPINV, "#########0"))
                        ElseIf OptDci1.Checked = True Then
                            Text66.Text = g.MeasureString(Format(Rs4!UPINV, "#######0.0"), XFont).Width * 15
                            ExpTableStru.MQUP = CDbl(Format(Rs4!UPINV, "#######0.0"))
                        ElseIf OptDci3.Checked = True Then
                            Text66.Text = g.MeasureString(Format(Rs4!UPINV, "#####0.000"), XFont).Width * 15
                            ExpTableStru.MQUP = CDbl(Format(Rs4!UPINV, "#####0.000"))
                        ElseIf OptDci4.Checked = True Then
                            Text66.Text = g.MeasureString(Format(Rs4!UPINV, "####0.0000"), XFont).Width * 15
                            ExpTableStru.MQUP = CDbl(Format(Rs4!UPINV, "####0.0000"))
                        Else
                            Text66.Text = g.MeasureString(Format(Rs4!UPINV, "######0.00"), XFont).Width * 15
                            ExpTableStru.MQUP = CDbl(Format(Rs4!UPINV, "######0.00"))
                        End If
                    End If
                    If CDbl(Text66.Text) > FldLen6 Then FldLen6 = CDbl(Text66.Text)
                    ' Under OptKind1 a row with null UPCBC adds nothing to TAMT, and the
                    ' amount-width check after this block compares whatever Text67 already held.
                    If OptKind1.Checked = True Then
                        If IsDBNull(Rs4!UPCBC) = False Then
                            Text67.Text = g.MeasureString(Format(Rs4!PSHQTY * ExpTableStru.MQUP, "######0.00"), XFont).Width * 15
                            TAMT = TAMT + CDbl(Format(ExpTableStru.MQUP * Rs4!PSHQTY, "#######0.00"))
                        End If
                    ElseIf OptKind3.Checked = True Then
                        Text67.Text = g.MeasureString(Format(Rs4!PSHQTY * ExpTableStru.MQUP, "######0.00"), XFont).Width * 15
                        TAMT = TAMT + CDbl(Format(ExpTableStru.MQUP * Rs4!PSHQTY, "#######0.00"))
                    Else
                        Text67.Text = g.MeasureString(Format(Rs4!PSHQTY * ExpTableStru.MQUP, "######0.00"), XFont).Width * 15
                        TAMT = TAMT + CDbl(Format(ExpTableStru.MQUP * Rs4!PSHQTY, "#######0.00"))
                    End If
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                    ' MDLR is the same for every row; its width sizes two columns, F and H, which
                    ' is why TtlWidth counts FldLen8 twice.
                    Text68.Text = g.MeasureString(ExpTableStru.MDLR, XFont).Width * 15
                    If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                    PIRECNO = PIRECNO + 1
                    ' For any CaseType other than exactly ST, reaching a row whose PINO differs
                    ' from the previous row's writes an order heading into that row's OTL1. Each
                    ' order group then starts with a heading that the print pass shows as OMK.
                    If CaseType <> "ST" Then
                        ExpTableStru.PINO = Rs4!PINO : Rs4.MoveNext()
                        If Not Rs4.EOF Then
                            If Rs4!PINO <> OPINO Then
                                OPINO = Rs4!PINO : ExpTableStru.PINO = Rs4!PINO
                                If IsDBNull(Rs4!BATCH) OrElse Rs4!BATCH = 0 Then
                                    Rs4!OTL1 = ">>>>> ORDER [PEDIDO] NO. " & OPINO & " <<<<<"
                                Else
                                    Rs4!OTL1 = ">>>>> ORDER [PEDIDO] NO. " & OPINO & "[" & Rs4!BATCH & "] <<<<<"
                                End If
                                Rs4.Update()
                            End If
                        End If
                    Else
                        Rs4.MoveNext()
                    End If
                Loop
                ' When a column title is wider than the two data columns under it, the surplus
                ' goes to Frest and is later split one third to the first column and two thirds to
                ' the second. Example: FldLen10 4000, FldLen2 1000 and FldLen3 2500 give Frest1
                ' 500, so B gets about 166.7 and C about 333.3.
                If FldLen2 + FldLen3 < FldLen10 Then
                    Frest1 = (FldLen10 - FldLen2 - FldLen3)
                Else
                    Frest1 = 0
                End If
                If FldLen4 + FldLen5 < FldLen9 Then
                    Frest2 = (FldLen9 - FldLen4 - FldLen5)
                Else
                    Frest2 = 0
                End If
                If FldLen6 + FldLen8 < FldLen11 Then
                    Frest3 = (FldLen11 - FldLen6 - FldLen8)
                Else
                    Frest3 = 0
                End If
                TtlWidth = FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + FldLen6 + FldLen7 + (FldLen8 * 2) + Frest1 + Frest2 + Frest3
                ' Spare width left after the columns: a TtlWidth of 11000 gives DifLen 11740 -
                ' 11000 - 12 = 728.
                DifLen = (11740) - TtlWidth - 12
                If DifLen >= 14 Then
                    ' The spare width is split into ten equal margins, two for column A and one
                    ' for each of B to I: DifLen 728 gives EaMLen Int(72.8) = 72, which ends the
                    ' loop. DifLen 128 gives 12, below 20, so the font shrinks and the loop
                    ' measures again.
                    EaMLen = Int(DifLen / 5 / 2)
                    If EaMLen < 20 Then
                        FONTSZ = FONTSZ - 1
                        DifLen = 0
                    Else
                        EaMLen = EaMLen
                    End If
                Else
                    FONTSZ = FONTSZ - 1
                End If
            End While

            ' Each column's width is its measured width plus its margin and Frest share, divided
            ' by the common 129.17118 factor to get a ColumnWidth value. F takes the MDLR width
            ' with a third of Frest3, G the unit price width with two thirds, and H the MDLR width
            ' again with no share.
            FldChr1 = (FldLen1 + (EaMLen * 2)) / 129.17118
            FldChr2 = (FldLen2 + EaMLen + (Frest1 / 3)) / 129.17118
            FldChr3 = (FldLen3 + EaMLen + (Frest1 / 3 * 2)) / 129.17118
            FldChr4 = (FldLen4 + EaMLen + (Frest2 / 3)) / 129.17118
            FldChr5 = (FldLen5 + EaMLen + (Frest2 / 3 * 2)) / 129.17118
            FldChr6 = (FldLen8 + EaMLen + (Frest3 / 3)) / 129.17118
            FldChr7 = (FldLen6 + EaMLen + (Frest3 / 3 * 2)) / 129.17118
            FldChr8 = (FldLen8 + EaMLen) / 129.17118
            FldChr9 = (FldLen7 + EaMLen) / 129.17118

            ' Page height budget: the rows written here subtract their height from PAGEREST, and
            ' LINH is the standard row height.
            PAGEHIGH = 805 : LINH = 15.2851 : PAGEREST = PAGEHIGH
            RowTrn = 0

            ' A new Excel instance and workbook. The column widths are set once on the first sheet
            ' and serve every printed page.
            oXL = New Microsoft.Office.Interop.Excel.Application
            oBook = oXL.Workbooks.Add
            oSheet = CType(oBook.Worksheets(1), Microsoft.Office.Interop.Excel.Worksheet)
            oSheet.Range("A1").ColumnWidth = FldChr1
            oSheet.Range("B1").ColumnWidth = FldChr2
            oSheet.Range("C1").ColumnWidth = FldChr3
            oSheet.Range("D1").ColumnWidth = FldChr4
            oSheet.Range("E1").ColumnWidth = FldChr5
            oSheet.Range("F1").ColumnWidth = FldChr6
            oSheet.Range("G1").ColumnWidth = FldChr7
            oSheet.Range("H1").ColumnWidth = FldChr8
            oSheet.Range("I1").ColumnWidth = FldChr9

            ' Rewinds Rs4, which the fitting loop left at EOF; Pag numbers the pages for the
            ' footers.
            Rect = 1 : Pag = 1 : If Rs4.RecordCount > 0 Then Rs4.MoveFirst()
            While Rs4.EOF = False
                Me.Text = " 資料庫共有 " + CStr(Rs4.RecordCount) + " 筆資料,  目前轉到第  " +
                CStr(Rs4.AbsolutePosition) + " 筆 !!      " & PAGTRN

                TtlLin = 2
                If (Not IsDBNull(Rs4!OTL1)) AndAlso Rs4!OTL1 <> "" Then
                    ' The order heading is cut to its first 70 characters.
                    OMK = Mid(Rs4!OTL1, 1, 70)
                Else
                    OMK = ""
                End If

                For e = 1 To 10
                    If OptDes0.Checked = True Then
                        DESVAR1 = "DESP" + Format(e, "##")
                    Else
                        If OptDes1.Checked = True Then
                            DESVAR1 = "DESE" + Format(e, "##")
                        Else
                            If OptDes2.Checked = True Then
                                DESVAR1 = "DESC" + Format(e, "##")
                            Else
                                DESVAR1 = "DES" + Format(e, "##")
                            End If
                        End If
                    End If
                    If e > 1 Then
                        If IsDBNull(Rs4.Fields(DESVAR1).Value) = True Then
                            Rs4.Fields(DESVAR1).Value = "" : Rs4.Update()
                        End If
                        If (IsDBNull(Rs4.Fields(DESVAR1).Value) = False) AndAlso Trim(Rs4.Fields(DESVAR1).Value) <> "" Then
                            TtlLin = TtlLin + 1
                        End If
                    End If
                Next e
                BndLin = 0
                TtlLin = TtlLin + BndLin
                TOPRINT = "Y" : HAVEPRT = "Y"
                ' In the Rect = 1 branch ExcelTitle runs with MTIT 0 on page 1 and 1 otherwise,
                ' followed by the column titles.
                If Rect = 1 Then
                    If Pag = 1 Then
                        MTIT = "0"
                        Call ExcelTitle()
                    Else
                        MTIT = "1"
                        Call ExcelTitle()
                    End If
                    Call ExcelClmTle()
                    If Pag = 1 Then
                        If Trim(Text820.Text) <> "" Then
                            RowTrn = RowTrn + 1
                            Range1 = "A" + CStr(RowTrn)
                            Range2 = "I" + CStr(RowTrn)
                            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = FONTSZ
                            oXL.Range(Range1).Font.Bold = False
                            oXL.Range(Range1).VerticalAlignment = 3
                            oXL.Range(Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 9
                            oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
                            If Trim(Text821.Text) = "" Then
                                oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 1
                            End If
                            oXL.Range(Range1).RowHeight = LINH
                            oXL.Range(Range1).Value = Text820.Text
                            PAGEREST = PAGEREST - LINH
                        End If

                        If Trim(Text821.Text) <> "" Then
                            RowTrn = RowTrn + 1
                            Range1 = "A" + CStr(RowTrn)
                            Range2 = "I" + CStr(RowTrn)
                            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = FONTSZ
                            oXL.Range(Range1).Font.Bold = False
                            oXL.Range(Range1).VerticalAlignment = 3
                            oXL.Range(Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 9
                            oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
                            oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 1
                            oXL.Range(Range1).RowHeight = LINH
                            oXL.Range(Range1).Value = Text821.Text
                            PAGEREST = PAGEREST - LINH
                        End If
                    End If
                    ' The order heading is a bold merged row with rules above and below, and it
                    ' uses up one LINH of the page.
                    If Trim(OMK) <> "" Then
                        RowTrn = RowTrn + 1
                        Range1 = "A" + CStr(RowTrn)
                        Range2 = "I" + CStr(RowTrn)
                        XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 1
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = FONTSZ
                        oXL.Range(Range1).Font.Bold = True
                        oXL.Range(Range1).VerticalAlignment = 3
                        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 1
                        oXL.Range(Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 9
                        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
                        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 1
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Value = OMK
                        PAGEREST = PAGEREST - LINH
                    End If
                    ' In this branch ExcelFldKind is called once, with xxi = 1 and MTIT 1, and
                    ' then the record is passed.
                    MTIT = "1"
                    e = 1
                    xxi = e
                    Call ExcelFldKind()
                    Rs4.MoveNext()

                Else
                    For e = 1 To TtlLin
                        xxi = e
                        If PAGEREST >= (LINH * 1.5) Then
                            If e = 1 Then
                                If OMK <> "" Then
                                    RowTrn = RowTrn + 1
                                    Range1 = "A" + CStr(RowTrn)
                                    Range2 = "I" + CStr(RowTrn)
                                    oXL.Range(Range1, Range2).Merge()
                                    oXL.Range(Range1).HorizontalAlignment = 1
                                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                                    oXL.Range(Range1).Font.Size = FONTSZ
                                    oXL.Range(Range1).Font.Bold = True
                                    oXL.Range(Range1).VerticalAlignment = 3
                                    oXL.Range(Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 9
                                    oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
                                    oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 1
                                    oXL.Range(Range1).RowHeight = LINH
                                    oXL.Range(Range1).Value = OMK
                                    PAGEREST = PAGEREST - LINH
                                End If
                            End If
                            MTIT = "2"
                            Call ExcelFldKind()
                        Else
                            e = e - 1 : RowTrn = RowTrn + 1
                            Range1 = "A" + CStr(RowTrn)
                            Range2 = "I" + CStr(RowTrn)
                            XFont = New Font("TIMES NEW ROMAN", 10)
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 4
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 10
                            oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
                            ' The footer row's height is LINH plus everything left in PAGEREST,
                            ' which fills out the page. For example, 20 left (less than 22.93)
                            ' gives a footer 35.2851 high, and PAGEREST then resets to 805.
                            oXL.Range(Range1).RowHeight = LINH + PAGEREST
                            oXL.Range(Range1).Value = "PAGE   " + Format(Pag, "####") + "     "
                            Pag = Pag + 1
                            PAGEREST = PAGEHIGH
                            TOPRINT = "Y"
                            MTIT = "1"
                            Call ExcelTitle()
                            ' PAGTRN is set to Y before the column titles are repeated; it also
                            ' appears in the progress text in the title bar.
                            PAGTRN = "Y" : Call ExcelClmTle()

                        End If
                    Next e
                    Rs4.MoveNext()
                End If
            End While
            Call ExcelJalrinexInvP3()
            ' Rs4 and Conn4 are closed only after ExcelJalrinexInvP3 has run.
            Rs4.Close() : Conn4.Close() : RsOp4 = "N"
            Me.Text = "EXCEL 現正與印表機溝通 !!   "

            ' A4 paper with margins in points; DisplayPageBreaks shows where Excel places its own
            ' page breaks.
            oSheet.PageSetup.PaperSize = Excel.XlPaperSize.xlPaperA4
            oSheet.DisplayPageBreaks = True
            oSheet.PageSetup.LeftMargin = 40
            oSheet.PageSetup.RightMargin = 1
            oSheet.PageSetup.TopMargin = 28.8
            oSheet.PageSetup.BottomMargin = 23.2

            ' Excel is handed to the user, visible and under user control. The form's controls are
            ' hidden except CmdEnd, which is sized and placed with ScrRate for vertical values and
            ' ScrRate2 for horizontal ones.
            XlsOpen = "Y" : oXL.UserControl = True : oXL.Visible = True
            Call ControlHide() : CmdEnd.Visible = True
            CmdEnd.Text = "轉 好 了  !!!  請 點 一 下 這 裏 !!"
            CmdEnd.Top = ScrRate * 1750
            CmdEnd.Left = ScrRate2 * 1500
            CmdEnd.Height = ScrRate * 500
            CmdEnd.Width = ScrRate2 * 2000
        End If
    End Sub

End Class
