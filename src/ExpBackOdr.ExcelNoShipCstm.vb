' Exports the rows of recordset Rs1 to a new Excel worksheet laid out as an A4 report of remaining
' (unshipped) quantities and amounts. A first pass measures every displayed field with the form's
' Graphics object g, repeatedly and at a shrinking font size, until the summed widths fit a fixed
' budget. It then turns the widest values plus a share of the spare room into Excel column widths.
' A second pass writes each row through ExcelTitle, ExcelClmTle and ExcelFldKindNoShipCstm, which
' share state with this method through fields such as MTIT, xxi, RowTrn, PAGEREST, PAGTRN and Pag,
' adding a page footer whenever the remaining page height runs out. Finally it writes the total
' amount, sets up the page and hands Excel to the user.
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports Microsoft.Office.Interop


Partial Public Class ExpBackOdr
    Inherits Form

    ''' <summary>
    ''' Runs only when Rs1 has records; an empty recordset leaves the form and Excel untouched.
    ''' OptDes1 is set first, so both passes read the description text from the DESP1 to DESP10
    ''' fields.
    ''' </summary>
    Public Sub ExcelNoShipCstm()
        OptDes1.Checked = True

        If Rs1.RecordCount > 0 Then
            ' The recordset is refreshed and its ITMREC index is selected before both passes walk
            ' it from the first record.
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            ' The font starts at size 11. DifLen starts at 0, which forces at least one measuring
            ' pass.
            FONTSZ = 11
            DifLen = 0

            Rs1.MoveFirst()

            Dim Idx, Jdx As Integer

            ' Fitting loop: each pass measures all rows at the current FONTSZ. It ends as soon as
            ' the spare width DifLen reaches 15; otherwise FONTSZ drops by 0.5 and the rows are
            ' measured again.
            Do While DifLen < 15

                ' Widths are reset on every pass because each one is the maximum over all rows at
                ' the current font size.
                FldLen1 = 0         '序號
                FldLen2 = 0         '品號
                FldLen3 = 0         '客號
                FldLen4 = 0         '描述
                FldLen5 = 0         '數量 
                FldLen6 = 0         '單位 
                FldLen7 = 0         '單價  
                FldLen8 = 0         '金額
                FldLen9 = 0
                FldLen10 = 0
                FldChr1 = 0

                FldChr5 = 0
                FldChr7 = 0
                FldChr8 = 0

                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                ' Only sizes strictly between 9 and 11 get the size-based factor. For example, 10
                ' gives 10 / 9 * 1.1 ≈ 1.222, while the starting size 11 gives the fixed 1.02.
                If FONTSZ < 11 And FONTSZ > 9 Then
                    LENPCNT = (FONTSZ / 9) * 1.1
                Else
                    LENPCNT = 1.02
                End If

                ' MDLR is measured for the currency-sign columns and prefixes the final total.
                MDLR = MQDLR

                Rs1.MoveFirst()
                Do While Not Rs1.EOF
                    ' Null fields are replaced in the recordset itself and saved with Update: type
                    ' 202 (an ADO variable-length Unicode string) becomes an empty string and any
                    ' other type becomes 0. This lets the measuring and arithmetic below treat
                    ' every field as a value.
                    For Idx = 0 To Rs1.Fields.Count - 1
                        If IsDBNull(Rs1.Fields(Idx).Value) Then
                            If Rs1.Fields(Idx).Type = 202 Then
                                Rs1.Fields(Idx).Value = ""
                            Else
                                Rs1.Fields(Idx).Value = 0
                            End If
                            Rs1.Update()
                        End If
                    Next Idx

                    ' Each width is the measured string width times 15 times LENPCNT. It is
                    ' round-tripped through a text box as a string and read back with CDbl before
                    ' being compared with the running maximum.
                    Text61.Text = g.MeasureString(Rs1.Fields("ITMREC").Value & ".", XFont).Width * 15 * LENPCNT
                    If CDbl(Text61.Text) > FldLen1 Then FldLen1 = CDbl(Text61.Text)

                    ' The OptNbr options pick the number fields shown. OptNbr0 to OptNbr4 fill
                    ' column B only and keep FldLen3 at 0, OptNbr5 to OptNbr9 fill both B and C,
                    ' and OptNbr10 shows neither.
                    If OptNbr10.Checked Then
                        FldLen2 = 0
                        FldLen3 = 0
                    End If
                    If OptNbr0.Checked Then
                        Text62.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15 * LENPCNT
                        If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                        FldLen3 = 0
                    End If
                    If OptNbr1.Checked Then
                        Text62.Text = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15 * LENPCNT
                        If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                        FldLen3 = 0
                    End If
                    If OptNbr2.Checked Then
                        Text62.Text = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15 * LENPCNT
                        If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                        FldLen3 = 0
                    End If
                    If OptNbr3.Checked Then
                        Text62.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15 * LENPCNT
                        If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                        FldLen3 = 0
                    End If
                    If OptNbr4.Checked Then
                        Text62.Text = g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15 * LENPCNT
                        If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                        FldLen3 = 0
                    End If
                    If OptNbr5.Checked Then
                        Text62.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15 * LENPCNT
                        If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                        Text63.Text = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15 * LENPCNT
                        If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                    End If
                    If OptNbr6.Checked Then
                        Text62.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15 * LENPCNT
                        If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                        Text63.Text = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15 * LENPCNT
                        If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                    End If
                    If OptNbr7.Checked Then
                        Text62.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15 * LENPCNT
                        If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                        Text63.Text = g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15 * LENPCNT
                        If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                    End If
                    If OptNbr8.Checked Then
                        Text62.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15 * LENPCNT
                        If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                        Text63.Text = g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15 * LENPCNT
                        If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                    End If
                    If OptNbr9.Checked Then
                        Text62.Text = g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15 * LENPCNT
                        If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                        Text63.Text = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15 * LENPCNT
                        If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                    End If

                    ' Format(Jdx, "##") gives "1" to "10", so the widest of DESP1 to DESP10 across
                    ' all rows sets the description column. A null description counts as width 0.
                    For Jdx = 1 To 10
                        If OptDes1.Checked Then
                            DESVAR1 = "DESP" & Format(Jdx, "##")
                        Else
                            DESVAR1 = "DES" & Format(Jdx, "##")
                        End If
                        If Not IsDBNull(Rs1.Fields(DESVAR1).Value) Then
                            Text64.Text = g.MeasureString(Rs1.Fields(DESVAR1).Value, XFont).Width * 15 * LENPCNT
                        Else
                            Text64.Text = 0
                        End If
                        If CDbl(Text64.Text) > FldLen4 Then FldLen4 = CDbl(Text64.Text)
                    Next Jdx

                    ' BndLin is always 0 in this method.
                    BndLin = 0

                    ' Quantity and unit price get 30 extra units of width. The amount column is
                    ' measured on QTY * QUP formatted with two decimals, for example 12 * 3.5
                    ' gives "42.00".
                    Text65.Text = g.MeasureString(Rs1.Fields("QTY").Value, XFont).Width * 15 * LENPCNT + 30
                    If CDbl(Text65.Text) > FldLen5 Then FldLen5 = CDbl(Text65.Text)
                    Text66.Text = g.MeasureString(Rs1.Fields("UNIT").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text66.Text) > FldLen6 Then FldLen6 = CDbl(Text66.Text)
                    Text67.Text = g.MeasureString(Rs1.Fields("QUP").Value, XFont).Width * 15 * LENPCNT + 30
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                    Text68.Text = g.MeasureString(Format(Rs1.Fields("QTY").Value * Rs1.Fields("QUP").Value, "######0.00"), XFont).Width * 15 * LENPCNT
                    If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                    ' FldLen9 is the width of the currency sign. It is counted twice in TtlWidth
                    ' because two separate columns (G and I) use it, one before the unit price and
                    ' one before the amount.
                    Text69.Text = g.MeasureString(MDLR, XFont).Width * 15 * LENPCNT
                    If CDbl(Text69.Text) > FldLen9 Then FldLen9 = CDbl(Text69.Text)

                    ' The factory column gets width only when CaseType is "RT"; otherwise its
                    ' width stays 0.
                    If CaseType = "RT" Then
                        Text610.Text = g.MeasureString(Rs1.Fields("FCTY").Value, XFont).Width * 15 * LENPCNT
                        If CDbl(Text610.Text) > FldLen10 Then FldLen10 = CDbl(Text610.Text)
                    Else
                        FldLen10 = 0
                    End If

                    Rs1.MoveNext()
                Loop

                TtlWidth = FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + FldLen6 + FldLen7 + FldLen8 + FldLen9 * 2 + FldLen10
                ' DifLen is the room left in a budget of 11400 units after the measured widths and
                ' a margin of 20.
                DifLen = 11400 - TtlWidth - 20

                If DifLen >= 14 Then
                    ' The spare room is split into a per-column share, EaMLen: by 8 when none of
                    ' OptNbr10 and OptNbr0 to OptNbr4 is checked, otherwise by 7. For example,
                    ' DifLen 1400 gives 175 with the divisor of 8. A share under 20 lowers the
                    ' font for another pass.
                    If OptNbr10.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False And OptNbr4.Checked = False Then
                        EaMLen = Int(DifLen / 8)
                    Else
                        EaMLen = Int(DifLen / 7)
                    End If
                    If EaMLen < 20 Then
                        FONTSZ = FONTSZ - 0.5
                    Else
                        EaMLen = EaMLen
                    End If
                Else
                    ' A spare width below 14, including a negative one when the columns overflow,
                    ' always lowers the font by 0.5.
                    FONTSZ = FONTSZ - 0.5
                End If
            Loop

            ' Widths are converted to Excel column widths by dividing by 129.17118. Columns A to D
            ' get the full share and E to K get half. For example, FldLen1 300 with EaMLen 175
            ' gives 475 / 129.17118 ≈ 3.68.
            FldChr1 = (FldLen1 + EaMLen) / 129.17118
            FldChr2 = (FldLen2 + EaMLen) / 129.17118
            ' Column C gets a width only in the two-number modes; otherwise its width is 0.
            If OptNbr10.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False And OptNbr4.Checked = False Then
                FldChr3 = (FldLen3 + EaMLen) / 129.17118
            Else
                FldChr3 = 0
            End If

            FldChr4 = (FldLen4 + EaMLen) / 129.17118
            FldChr5 = (FldLen5 + EaMLen / 2) / 129.17118
            FldChr6 = (FldLen6 + EaMLen / 2) / 129.17118
            FldChr7 = (FldLen9 + EaMLen / 2) / 129.17118
            FldChr8 = (FldLen7 + EaMLen / 2) / 129.17118
            FldChr9 = (FldLen9 + EaMLen / 2) / 129.17118
            FldChr10 = (FldLen8 + EaMLen / 2) / 129.17118
            FldChr11 = (FldLen10 + EaMLen / 2) / 129.17118

            ' PAGEHIGH is the usable page height for the Version. PAGEREST starts at the full
            ' height and is compared with the line height LINH to decide when a page footer is
            ' needed.
            If Version = "CN" Then
                PAGEHIGH = 734.855
            Else
                PAGEHIGH = 805
            End If

            LINH = 16.5
            PAGEREST = PAGEHIGH

            SignHeight = 0

            '創建EXCEL.APPLICATION物件
            oXL = New Excel.Application
            ' A new workbook is created and the report is built on its first worksheet.
            oBook = oXL.Workbooks.Add
            oSheet = oBook.Worksheets(1)

            oSheet.Range("A1").ColumnWidth = FldChr1
            oSheet.Range("B1").ColumnWidth = FldChr2
            oSheet.Range("C1").ColumnWidth = FldChr3
            oSheet.Range("D1").ColumnWidth = FldChr4
            oSheet.Range("E1").ColumnWidth = FldChr5
            oSheet.Range("F1").ColumnWidth = FldChr6
            oSheet.Range("G1").ColumnWidth = FldChr7
            oSheet.Range("H1").ColumnWidth = FldChr8
            oSheet.Range("I1").ColumnWidth = FldChr9
            oSheet.Range("J1").ColumnWidth = FldChr10
            oSheet.Range("K1").ColumnWidth = FldChr11

            ' Remaining quantities are summed per unit kind. TMEA and TAMT accumulate the
            ' remaining quantity times MEA and times QUP.
            QtyPc = 0
            QtySet = 0
            QtyUnit = 0
            QtyKit = 0
            QtyDozen = 0
            QtyGross = 0
            QtyPair = 0
            QtyBag = 0

            TMEA = 0
            TAMT = 0

            ' Rect, Pag and Jdx start at 1, so the first written row goes through the branch that
            ' outputs the title and column header.
            Rect = 1
            Pag = 1
            Jdx = 1

            Rs1.MoveFirst()
            Do While Not Rs1.EOF
                ' The form caption shows progress as the current position out of the record count.
                Me.Text = " 資料庫共有 " & CStr(Rs1.RecordCount) & " 筆資料,  目前轉到第  " & CStr(Rs1.AbsolutePosition) & " 筆 !!"
                ' When OptBnd1 is checked, a row with nothing left to ship is skipped. For
                ' example, QTY 100 with TSHQTY 100 sets QtyAll0 to "Y". Without OptBnd1, every row
                ' is written.
                If OptBnd1.Checked = True Then
                    If Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value > 0 Then
                        QtyAll0 = "N"
                    Else
                        QtyAll0 = "Y"
                    End If
                Else
                    QtyAll0 = "N"
                End If
                If QtyAll0 = "N" Then
                    ' The trimmed unit text picks the bucket for the remaining quantity; any unit
                    ' not listed falls into QtyPc.
                    If Trim(Rs1.Fields("UNIT").Value) = "SET" Or Trim(Rs1.Fields("UNIT").Value) = "SETS" Then
                        QtySet = QtySet + (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                    Else
                        If Trim(Rs1.Fields("UNIT").Value) = "UNIT" Or Trim(Rs1.Fields("UNIT").Value) = "UNITS" Then
                            QtyUnit = QtyUnit + (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                        Else
                            If Trim(Rs1.Fields("UNIT").Value) = "KIT" Or Trim(Rs1.Fields("UNIT").Value) = "KITS" Then
                                QtyKit = QtyKit + (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                            Else
                                If Trim(Rs1.Fields("UNIT").Value) = "DOZEN" Or Trim(Rs1.Fields("UNIT").Value) = "DZNS" Or Trim(Rs1.Fields("UNIT").Value) = "DZN" Then
                                    QtyDozen = QtyDozen + (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                                Else
                                    If Trim(Rs1.Fields("UNIT").Value) = "GROSS" Or Trim(Rs1.Fields("UNIT").Value) = "GRS" Or Trim(Rs1.Fields("UNIT").Value) = "GROS" Then
                                        QtyGross = QtyGross + (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                                    Else
                                        If Trim(Rs1.Fields("UNIT").Value) = "BAG" Or Trim(Rs1.Fields("UNIT").Value) = "BAGS" Then
                                            QtyBag = QtyBag + (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                                        Else
                                            QtyPc = QtyPc + (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                    TMEA = TMEA + (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value) * Rs1.Fields("MEA").Value
                    TAMT = TAMT + (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value) * Rs1.Fields("QUP").Value

                    TtlLin = 1

                    For Idx = 1 To 10
                        If OptDes1.Checked Then
                            DESVAR1 = "DESP" & Format(Idx, "##")
                        Else
                            DESVAR1 = "DES" & Format(Idx, "##")
                        End If
                        If Idx > 1 Then
                            If Not IsDBNull(Rs1.Fields(DESVAR1).Value) And Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                                TtlLin = TtlLin + 1
                            End If
                        End If
                    Next Idx

                    BndLin = 0


                    TtlLin = TtlLin + BndLin

                    ' In the Rect = 1 branch, the title (MTIT "3") and the column header are
                    ' written. The row is then written with one call using MTIT "1" and xxi 1,
                    ' rather than by looping over TtlLin.
                    If Rect = 1 Then

                        If Pag = 1 Then
                            MTIT = "3"
                            ExcelTitle()
                        Else
                            MTIT = "3"
                            ExcelTitle()
                        End If

                        ExcelClmTle()

                        MTIT = "1"
                        Jdx = 1
                        xxi = Jdx

                        ExcelFldKindNoShipCstm()

                        Rs1.MoveNext()

                    Else

                        ' Each of the item's TtlLin lines is passed as xxi with MTIT "2" while at
                        ' least LINH of page height remains.
                        For Jdx = 1 To TtlLin
                            xxi = Jdx
                            '假如第二頁 Excel.row 就要 + +
                            If PAGEREST >= LINH Then
                                MTIT = "2"
                                ExcelFldKindNoShipCstm()
                            Else
                                Jdx = Jdx - 1
                                xxi = Jdx
                                RowTrn = RowTrn + 1
                                Range1 = "A" & RowTrn
                                Range2 = "J" & RowTrn

                                XFont = New Font("TIMES NEW ROMAN", 10)

                                ' The footer row merges A to J and shows the page number. Its
                                ' height is 15.2851 plus the unused height PAGEREST, so the
                                ' leftover space on the page is taken up by this row.
                                oXL.Range(Range1, Range2).Merge()
                                oXL.Range(Range1).HorizontalAlignment = 4
                                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                                oXL.Range(Range1).Font.Size = 10
                                oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                                oXL.Range(Range1).RowHeight = 15.2851 + PAGEREST
                                oXL.Range(Range1).Value = "PAGE   " + Format(Pag, "####") + "     "
                                Pag = Pag + 1

                                ' The page height is reset, the title is written with MTIT "1",
                                ' and PAGTRN "Y" is set before the column header is repeated on
                                ' the new page.
                                PAGEREST = PAGEHIGH
                                MTIT = "1"
                                ExcelTitle()

                                PAGTRN = "Y"
                                ExcelClmTle()
                            End If
                        Next Jdx

                        Rs1.MoveNext()

                    End If
                Else
                    Rs1.MoveNext()
                End If

            Loop

            ' After the last record, a thin 8-unit spacer row with a top border closes the item
            ' rows.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn

            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 12
            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            oXL.Range(Range1).RowHeight = 8
            oXL.Range(Range1).Value = ""

            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn

            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 14
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = LINH
            ' The total uses the currency sign followed by TAMT with thousands separators; for
            ' example, 1234567.5 shows as "1,234,567.50".
            oXL.Range(Range1).Value = "TOTAL NO SHIP AMOUNT: " & MDLR & Format(TAMT, "##,###,##0.00")

            Me.Text = "EXCEL 現正與印表機溝通 !!   "

            ' The sheet is set to A4 paper with page-break lines shown, and its margins are given
            ' in points.
            oSheet.PageSetup.PaperSize = Excel.XlPaperSize.xlPaperA4
            oSheet.DisplayPageBreaks = True  '顯示列印分頁虛線

            oSheet.PageSetup.LeftMargin = 40
            oSheet.PageSetup.RightMargin = 1
            oSheet.PageSetup.TopMargin = 28.8
            oSheet.PageSetup.BottomMargin = 23.2
            ' XlsOpen records that a workbook is open. Visible and UserControl leave Excel running
            ' under the user's control after this method returns.
            XlsOpen = "Y"
            oXL.Visible = True
            oXL.UserControl = True

            ' The form's controls are hidden and only CmdEnd is shown, with its position and size
            ' scaled by ScrRate.
            ControlHide()

            CmdEnd.Visible = True
            CmdEnd.Text = "轉好了, 請點一下這裏 !!"
            CmdEnd.Top = 1750 * ScrRate
            CmdEnd.Left = 1500 * ScrRate
            CmdEnd.Height = 500 * ScrRate
            CmdEnd.Width = 2000 * ScrRate
        End If
    End Sub

End Class
