' Builds an Excel report, one row block per record of Rs1 taken in the FCTY index, showing what is
' still unshipped. It runs in two passes. The first pass measures every record's column texts in
' Times New Roman and shrinks the font by 0.5 until the columns leave enough spare width, then
' turns those widths into Excel column widths for A to J. The second pass walks the records again,
' totals the remaining quantities and amounts, and writes rows through ExcelTitle, ExcelClmTle and
' ExcelFldKindNoShipFcty. Those routines share RowTrn, PAGEREST, Pag, MTIT and xxi with this
' method, and this method inserts a page footer whenever PAGEREST runs out.
Imports System.Deployment.Application
Imports adodb
Imports Microsoft.Office.Interop
Partial Public Class ExpBackOdr
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Does nothing unless Rs1 reports at least one record; the sheet, workbook and Excel objects
    ''' are kept in fields not declared here, so they outlive the call.
    ''' </summary>
    Public Sub ExcelNoShipFcty()
        Dim e As Integer
        Dim f As Integer

        OptDes0.Checked = True
        If (Rs1.RecordCount > 0) Then
            ' Requery reloads current data before the FCTY index is chosen for both traversals
            ' below.
            Rs1.Requery()
            Rs1.Index = "FCTY"
            ' Starting DifLen at 0 forces at least one measuring pass at font size 11.
            FONTSZ = 11 : DifLen = 0

            Rs1.MoveFirst()
            ' The loop ends only when a pass leaves DifLen at 15 or more. Since a failing pass
            ' resets DifLen to 0, it exits once slack is at least 240 with one number column, or
            ' at least 280 with two.
            Do While DifLen < 15
                ' Maxima are reset each pass because every pass measures with a new font size.
                FldLen1 = 0 : FldLen2 = 0 : FldLen3 = 0 : FldLen4 = 0 : FldLen5 = 0 : FldLen6 = 0 : FldLen7 = 0 : FldLen8 = 0 : FldLen9 = 0
                FldChr1 = 0 : FldChr5 = 0 : FldChr7 = 0 : FldChr8 = 0
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                ' Only sizes 10.5, 10 and 9.5 fall in this range. Size 10 gives 10/9*1.1, about
                ' 1.222. Size 11 and sizes of 9 or less use 1.02.
                If FONTSZ < 11 And FONTSZ > 9 Then
                    LENPCNT = (FONTSZ / 9) * 1.1
                Else
                    LENPCNT = 1.02
                End If
                MDLR = "NT$"
                Rs1.MoveFirst()
                Do Until Rs1.EOF
                    ' Every null field is written back to the database as an empty string for type
                    ' 202 (adVarWChar) or as 0 otherwise. This keeps later arithmetic and
                    ' MeasureString calls away from DBNull.
                    For f = 0 To Rs1.Fields.Count - 1
                        If IsDBNull(rs1.fields(f).value) Then
                            If rs1.fields(f).type = 202 Then
                                rs1.fields(f).value = ""
                            Else
                                rs1.fields(f).value = 0
                            End If
                            rs1.update()
                        End If
                    Next
                    ' Measured widths are multiplied by 15 and by LENPCNT to reach the 11400-unit
                    ' line used below. The text boxes only carry the value, which CDbl reads back.
                    ' The appended period is counted in the item width.
                    Text61.Text = (g.MeasureString(Rs1.Fields("ITMREC").value & ".", XFont).Width * 15) * LENPCNT
                    If CDbl(Text61.Text) > Fldlen1 Then
                        FldLen1 = CDbl(Text61.Text)
                    End If

                    ' The OptNbr choices decide the number columns. OptNbr10 gives none, OptNbr0
                    ' to OptNbr4 give one column (FldLen2), and OptNbr5 to OptNbr9 give two
                    ' (FldLen2 and FldLen3).
                    If OptNbr10.Checked = True Then
                        FldLen2 = 0
                        FldLen3 = 0
                    End If
                    If OptNbr0.Checked = True Then
                        Text62.Text = (g.MeasureString(Rs1.Fields("NBR").value, XFont).Width * 15) * LENPCNT
                        If CDbl(Text62.Text) > Fldlen2 Then
                            FldLen2 = CDbl(Text62.Text)
                        End If
                        FldLen3 = 0
                    End If
                    If OptNbr1.Checked = True Then
                        Text62.Text = g.MeasureString(Rs1.Fields("OURNBR").value, XFont).Width * 15 * LENPCNT
                        If CDbl(Text62.Text) > Fldlen2 Then
                            FldLen2 = CDbl(Text62.Text)
                        End If
                        FldLen3 = 0
                    End If
                    If OptNbr2.Checked = True Then
                        Text62.Text = g.MeasureString(Rs1.Fields("FCTYNBR").value, XFont).Width * 15 * LENPCNT
                        If CDbl(Text62.Text) > Fldlen2 Then
                            FldLen2 = CDbl(Text62.Text)
                        End If
                        FldLen3 = 0
                    End If
                    If OptNbr3.Checked = True Then
                        Text62.Text = g.MeasureString(Rs1.Fields("NBR").value, XFont).Width * 15 * LENPCNT
                        If CDbl(Text62.Text) > Fldlen2 Then
                            FldLen2 = CDbl(Text62.Text)
                        End If
                        FldLen3 = 0
                    End If
                    If OptNbr4.Checked = True Then
                        Text62.Text = g.MeasureString(Rs1.Fields("PINBR").value, XFont).Width * 15 * LENPCNT
                        If CDbl(Text62.Text) > Fldlen2 Then
                            FldLen2 = CDbl(Text62.Text)
                        End If
                        FldLen3 = 0
                    End If
                    If OptNbr5.Checked = True Then
                        Text62.Text = g.MeasureString(Rs1.Fields("NBR").value, XFont).Width * 15 * LENPCNT
                        If CDbl(Text62.Text) > Fldlen2 Then
                            FldLen2 = CDbl(Text62.Text)
                        End If
                        Text63.Text = g.MeasureString(Rs1.Fields("OURNBR").value, XFont).Width * 15 * LENPCNT
                        If CDbl(Text63.Text) > Fldlen3 Then
                            FldLen3 = CDbl(Text63.Text)
                        End If
                    End If
                    If OptNbr6.Checked = True Then
                        Text62.Text = g.MeasureString(Rs1.Fields("NBR").value, XFont).Width * 15 * LENPCNT
                        If CDbl(Text62.Text) > Fldlen2 Then
                            FldLen2 = CDbl(Text62.Text)
                        End If
                        Text63.Text = g.MeasureString(Rs1.Fields("FCTYNBR").value, XFont).Width * 15 * LENPCNT
                        If CDbl(Text63.Text) > Fldlen3 Then
                            FldLen3 = CDbl(Text63.Text)
                        End If
                    End If
                    If OptNbr7.Checked = True Then
                        Text62.Text = g.MeasureString(Rs1.Fields("NBR").value, XFont).Width * 15 * LENPCNT
                        If CDbl(Text62.Text) > Fldlen2 Then
                            FldLen2 = CDbl(Text62.Text)
                        End If
                        Text63.Text = g.MeasureString(Rs1.Fields("PINBR").value, XFont).Width * 15 * LENPCNT
                        If CDbl(Text63.Text) > Fldlen3 Then
                            FldLen3 = CDbl(Text63.Text)
                        End If
                    End If
                    If OptNbr8.Checked = True Then
                        Text62.Text = g.MeasureString(Rs1.Fields("NBR").value, XFont).Width * 15 * LENPCNT
                        If CDbl(Text62.Text) > Fldlen2 Then
                            FldLen2 = CDbl(Text62.Text)
                        End If
                        Text63.Text = g.MeasureString(Rs1.Fields("PINBR").value, XFont).Width * 15 * LENPCNT
                        If CDbl(Text63.Text) > Fldlen3 Then
                            FldLen3 = CDbl(Text63.Text)
                        End If
                    End If
                    If OptNbr9.Checked = True Then
                        Text62.Text = g.MeasureString(Rs1.Fields("PINBR").value, XFont).Width * 15 * LENPCNT
                        If CDbl(Text62.Text) > Fldlen2 Then
                            FldLen2 = CDbl(Text62.Text)
                        End If
                        Text63.Text = g.MeasureString(Rs1.Fields("FCTYNBR").value, XFont).Width * 15 * LENPCNT
                        If CDbl(Text63.Text) > Fldlen3 Then
                            FldLen3 = CDbl(Text63.Text)
                        End If
                    End If

                    ' Format(e, "##") yields 1 to 10, so the names are DES1..DES10, or
                    ' DESP1..DESP10 when Optdes1 is set. FldLen4 becomes the widest single
                    ' description line over all records.
                    For e = 1 To 10
                        If Optdes1.Checked = True Then
                            DESVAR1 = "DESP" & Format(e, "##")
                        Else
                            DESVAR1 = "DES" & Format(e, "##")
                        End If
                        If Not IsDBNull(Rs1.Fields(DESVAR1).value) Then
                            Text64.Text = (g.MeasureString(Rs1.Fields(DESVAR1).value, XFont).Width * 15) * LENPCNT
                        Else
                            Text64.Text = 0
                        End If
                        If CDbl(Text64.Text) > Fldlen4 Then
                            FldLen4 = CDbl(Text64.Text)
                        End If
                    Next e

                    BndLin = 0
                    ' Quantity and cost widths get 30 extra units. Cost is measured as it will
                    ' print, with two decimals, e.g. 12.5 becomes "12.50".
                    Text65.Text = ((g.MeasureString(Rs1.Fields("QTY").value, XFont).Width * 15) * LENPCNT) + 30
                    If CDbl(Text65.Text) > Fldlen5 Then
                        FldLen5 = CDbl(Text65.Text)
                    End If
                    Text66.Text = (g.MeasureString(Rs1.Fields("UNIT").value, XFont).Width * 15) * LENPCNT
                    If CDbl(Text66.Text) > Fldlen6 Then
                        FldLen6 = CDbl(Text66.Text)
                    End If
                    Text67.Text = ((g.MeasureString(Format(rs1.fields("CST").value, "######0.00"), XFont).Width * 15) * LENPCNT) + 30
                    If CDbl(Text67.Text) > Fldlen7 Then
                        FldLen7 = CDbl(Text67.Text)
                    End If
                    Text68.Text = (g.MeasureString(Rs1.Fields("FCTY").value, XFont).Width * 15) * LENPCNT
                    If CDbl(Text68.Text) > Fldlen8 Then
                        FldLen8 = CDbl(Text68.Text)
                    End If
                    ' The currency text is constant but measured on every record. It is counted
                    ' twice in the total because it heads two columns.
                    Text69.Text = (g.MeasureString(MDLR, XFont).Width * 15) * LENPCNT
                    If CDbl(Text69.Text) > Fldlen9 Then
                        FldLen9 = CDbl(Text69.Text)
                    End If
                    Rs1.MoveNext()
                Loop
                TtlWidth = FldLen1 + Fldlen2 + Fldlen3 + Fldlen4 + Fldlen5 + Fldlen6 + Fldlen7 + Fldlen8 + (FldLen9 * 2)
                ' Example: TtlWidth 11000 leaves DifLen 382. In two-number mode this gives EaMLen
                ' Int(382/7/2) = 27, which passes. In other modes it gives Int(382/6/2) = 31.
                DifLen = 11400 - TtlWidth - 18
                If DifLen >= 14 Then
                    ' True only when one of OptNbr5 to OptNbr9 is chosen; the extra number column
                    ' then shares the slack seven ways instead of six.
                    If Not OptNbr10.Checked = True And Not OptNbr0.Checked = True And Not OptNbr1.Checked = True And Not OptNbr2.Checked = True And Not OptNbr3.Checked = True And Not OptNbr4.Checked = True Then
                        EaMLen = Int(DifLen / 7 / 2)
                    Else
                        EaMLen = Int(DifLen / 6 / 2)
                    End If
                    ' Padding below 20 units per column side is too tight, so the pass is redone
                    ' with a smaller font.
                    If EaMLen < 20 Then
                        DifLen = 0
                        FONTSZ = FONTSZ - 0.5
                    Else
                        EaMLen = EaMLen
                    End If
                Else
                    DifLen = 0
                    FONTSZ = FONTSZ - 0.5
                End If
            Loop

            ' Widths become Excel character widths by dividing by 129.17118. Text columns get the
            ' full EaMLen padding; quantity, unit, currency and cost columns get half. For
            ' example, FldLen1 of 1000 with EaMLen 27 gives about 7.95.
            FldChr1 = (FldLen1 + EaMLen) / 129.17118
            FldChr2 = (Fldlen2 + EaMLen) / 129.17118
            ' Column C keeps width 0 unless a two-number option is chosen.
            If Not OptNbr10.Checked = True And Not OptNbr0.Checked = True And Not OptNbr1.Checked = True And Not OptNbr2.Checked = True And Not OptNbr3.Checked = True And Not OptNbr4.Checked = True Then
                FldChr3 = (Fldlen3 + EaMLen) / 129.17118
            Else
                FldChr3 = 0
            End If
            FldChr4 = (Fldlen4 + EaMLen) / 129.17118
            FldChr5 = (Fldlen5 + (EaMLen / 2)) / 129.17118
            FldChr6 = (Fldlen6 + (EaMLen / 2)) / 129.17118
            FldChr7 = (FldLen9 + (EaMLen / 2)) / 129.17118
            FldChr8 = (FldLen7 + (EaMLen / 2)) / 129.17118
            FldChr9 = (FldLen9 + (EaMLen / 2)) / 129.17118
            FldChr10 = (FldLen8 + (EaMLen / 2)) / 129.17118

            ' PAGEHIGH is the usable page height, in the same units as LINH, from which PAGEREST
            ' counts down.
            If version = "CN" Then
                PAGEHIGH = 734.855
            Else
                PAGEHIGH = 805
            End If
            LINH = 16.5

            PAGEREST = PAGEHIGH
            ' A new Excel instance is started on every call, with a fresh workbook whose first
            ' sheet receives the report.
            SignHeight = 0 : oXL = New Excel.Application
            oBook = oXL.Workbooks.Add : oSheet = oBook.Worksheets(1)
            With oSheet
                .Range("A1").ColumnWidth = FldChr1 : .Range("B1").ColumnWidth = FldChr2 : .Range("C1").ColumnWidth = FldChr3 : .Range("D1").ColumnWidth = FldChr4 : .Range("E1").ColumnWidth = FldChr5
                .Range("F1").ColumnWidth = FldChr6 : .Range("G1").ColumnWidth = FldChr7 : .Range("H1").ColumnWidth = FldChr8 : .Range("I1").ColumnWidth = FldChr9 : .Range("J1").ColumnWidth = FldChr10
            End With

            ' Remaining quantities are summed per unit kind across the whole report.
            QtyPc = 0 : QtySet = 0 : QtyUnit = 0 : QtyKit = 0 : QtyDozen = 0 : QtyGross = 0 : QtyPair = 0 : QtyBag = 0

            TMEA = 0 : TAMT = 0 : Rect = 1 : Pag = 1
            e = 1
            Rs1.MoveFirst()
            Do Until Rs1.EOF
                ' The form caption shows the total record count and the current position as
                ' progress.
                Me.Text = " 資料庫共有 " & Rs1.RecordCount & " 筆資料,  目前轉到第  " & Rs1.AbsolutePosition & " 筆 !!"
                If optbnd1.Checked = True Then
                    If (Rs1.Fields("QTY").value - Rs1.Fields("TSHQTY").value) > 0 Then
                        QtyAll0 = "N"
                    Else
                        QtyAll0 = "Y"
                    End If
                Else
                    QtyAll0 = "N"
                End If

                If QtyAll0 = "N" Then
                    ' Unit matching is on trimmed, case-sensitive text, so "sets" or "PCS" falls
                    ' through to the pieces total.
                    If Trim(Rs1.Fields("UNIT").value) = "SET" Or Trim(Rs1.Fields("UNIT").value) = "SETS" Then
                        QtySet = QtySet + (Rs1.Fields("QTY").value - Rs1.Fields("TSHQTY").value)
                    Else
                        If Trim(Rs1.Fields("UNIT").value) = "UNIT" Or Trim(Rs1.Fields("UNIT").value) = "UNITS" Then
                            QtyUnit = QtyUnit + (Rs1.Fields("QTY").value - Rs1.Fields("TSHQTY").value)
                        Else
                            If Trim(Rs1.Fields("UNIT").value) = "KIT" Or Trim(Rs1.Fields("UNIT").value) = "KITS" Then
                                QtyKit = QtyKit + (Rs1.Fields("QTY").value - Rs1.Fields("TSHQTY").value)
                            Else
                                If Trim(Rs1.Fields("UNIT").value) = "DOZEN" Or Trim(Rs1.Fields("UNIT").value) = "DZNS" Or Trim(Rs1.Fields("UNIT").value) = "DZN" Then
                                    QtyDozen = QtyDozen + (Rs1.Fields("QTY").value - Rs1.Fields("TSHQTY").value)
                                Else
                                    If Trim(Rs1.Fields("UNIT").value) = "GROSS" Or Trim(Rs1.Fields("UNIT").value) = "GRS" Or Trim(Rs1.Fields("UNIT").value) = "GROS" Then
                                        QtyGross = QtyGross + (Rs1.Fields("QTY").value - Rs1.Fields("TSHQTY").value)
                                    Else
                                        If Trim(Rs1.Fields("UNIT").value) = "BAG" Or Trim(Rs1.Fields("UNIT").value) = "BAGS" Then
                                            QtyBag = QtyBag + (Rs1.Fields("QTY").value - Rs1.Fields("TSHQTY").value)
                                        Else
                                            QtyPc = QtyPc + (Rs1.Fields("QTY").value - Rs1.Fields("TSHQTY").value)
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                    ' Both totals use the unshipped quantity, QTY minus TSHQTY. TAMT is printed on
                    ' the final line.
                    TMEA = TMEA + ((Rs1.Fields("QTY").value - Rs1.Fields("TSHQTY").value) * Rs1.Fields("MEA").value)
                    TAMT = TAMT + ((Rs1.Fields("QTY").value - Rs1.Fields("TSHQTY").value) * Rs1.Fields("CST").value)
                    ' A record needs one line for its first row plus one for each non-blank
                    ' description from the second to the tenth. DES1 does not add a line.
                    TtlLin = 1
                    For f = 1 To 10
                        If Optdes1.Checked = True Then
                            DESVAR1 = "DESP" & Format(f, "##")
                        Else
                            DESVAR1 = "DES" & Format(f, "##")
                        End If

                        If f > 1 Then
                            If Not IsDBNull(rs1.Fields(DESVAR1).value) And Trim(Rs1.Fields(DESVAR1).value) <> "" Then
                                TtlLin = TtlLin + 1
                            End If
                        End If
                    Next f
                    BndLin = 0
                    TtlLin = TtlLin + BndLin
                    If Rect = 1 Then
                        If Pag = 1 Then
                            MTIT = "3" : ExcelTitle()
                        Else
                            MTIT = "3" : ExcelTitle()
                        End If
                        ExcelClmTle()
                        e = 1
                        xxi = e : MTIT = "1" : ExcelFldKindNoShipFcty()
                        Rs1.MoveNext()
                    Else
                        ' Each line index is passed to ExcelFldKindNoShipFcty through xxi with
                        ' MTIT "2", as long as a full LINH still fits in PAGEREST.
                        For e = 1 To TtlLin
                            xxi = e
                            If PAGEREST >= LINH Then
                                MTIT = "2" : ExcelFldKindNoShipFcty()
                            Else
                                ' Stepping e back makes the For loop write the same line again on
                                ' the new page.
                                e = e - 1 : xxi = e
                                ' The footer row spans A to J with a top border. Its height is the
                                ' leftover PAGEREST plus the footer line, so the next row starts a
                                ' new printed page.
                                RowTrn = RowTrn + 1 : Range1 = "A" & rowtrn : Range2 = "J" & RowTrn
                                XFont = New Font("TIMES NEW ROMAN", 10)
                                oXL.Range(Range1, Range2).Merge()
                                oXL.Range(Range1).HorizontalAlignment = 4 'right
                                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN" : oXL.Range(Range1).Font.Size = 10
                                oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                                oXL.Range(Range1).RowHeight = 15.2851 + PAGEREST
                                oXL.Range(Range1).value = ("PAGE   " & Format(Pag, "####") & "     ") 'PAGE
                                ' Resetting PAGEREST starts the count for the new page. MTIT "1"
                                ' and PAGTRN "Y" tell the title routines this is a continuation
                                ' page.
                                Pag = Pag + 1 : PAGEREST = PAGEHIGH
                                MTIT = "1" : ExcelTitle() : PAGTRN = "Y" : ExcelClmTle()
                            End If
                        Next e
                        Rs1.MoveNext()
                    End If
                Else
                    rs1.MoveNext()
                End If
            Loop
            ' After the last record, a blank row 8 high with a top border closes the table.
            RowTrn = RowTrn + 1 : Range1 = "A" & rowtrn : Range2 = "J" & RowTrn
            XFont = New Font("TIMES NEW ROMAN", 12)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2 'left
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN" : oXL.Range(Range1).Font.Size = 12
            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            oXL.Range(Range1).RowHeight = 8 : oXL.Range(Range1).value = ("")
            RowTrn = RowTrn + 1 : Range1 = "A" & rowtrn : Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge() : oXL.Range(Range1).HorizontalAlignment = 2 'left
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN" : oXL.Range(Range1).Font.Size = 14
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = LINH
            ' The label reads "unshipped amount". For example, TAMT 12345.6 prints as
            ' NT$12,345.60.
            oXL.Range(Range1).value = ("未出貨金額: " & MDLR & Format(TAMT, "##,###,##0.00")) 'total amount
            ' Page setup is A4 with margins in points. The caption tells the user that Excel is
            ' talking to the printer.
            Me.text = "EXCEL 現正與印表機溝通 !!   " : oSheet.PageSetup.PaperSize = Excel.XlPaperSize.xlPaperA4
            oSheet.DisplayPageBreaks = True
            oSheet.PageSetup.LeftMargin = 40 : oSheet.PageSetup.RightMargin = 1
            oSheet.PageSetup.TopMargin = 28.8 : oSheet.PageSetup.BottomMargin = 23.2
            ' XlsOpen marks that an Excel session is open. Making Excel visible and
            ' user-controlled leaves the workbook open for the user after this method returns.
            XlsOpen = "Y" : oXL.Visible = True : oXL.UserControl = True
            ControlHide()
            ' After ControlHide, CmdEnd is the visible button, labelled "done, click here". Its
            ' position and size are scaled by scrrate.
            CmdEnd.Visible = True : CmdEnd.Text = "轉好了, 請點一下這裏 !!" '結束執行
            CmdEnd.Top = (1750 * scrrate) : CmdEnd.Left = (1500 * scrrate)
            CmdEnd.Height = (500 * scrrate) : CmdEnd.Width = (2000 * scrrate)
        End If
    End Sub
End Class
