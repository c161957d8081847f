' Draws one part of a ruled printed report on the Printer object, picking the part by MTIT: an
' itemised detail row ("1"), a single amount row ("1-0"), a block of adjustment and payable rows
' ("2"), or a closing grand-total block ("3"). Every row is drawn at the shared vertical cursor CY
' with height LINH, and CY and PAGEREST then move together, so the remaining-page figure always
' matches the cursor. Detail values come from the current row of Rs4 and the grand-total currency
' from Rs5. Amounts are right-aligned by measuring them with XFont through g, so XFont must be set
' to the same face and size as the Printer font before each measurement.
Partial Public Class ExpAcnt1Rt
    Inherits System.Windows.Forms.Form

    ' PRINT OUT DETAILS
    Public Sub FldKind()
        ' MTIT is compared with distinct string constants in four separate If blocks, so at most
        ' one block runs per call.
        If MTIT = "1" Then
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            ' Row height for a detail row. Each printed row subtracts this from PAGEREST and adds
            ' it to CY, keeping the two in step.
            LINH = 250
            ' XFont is used only for g.MeasureString. It is disposed and rebuilt on each face
            ' change so that widths are measured in the face the Printer is about to use.
            If XFont IsNot Nothing Then XFont.Dispose()
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            Printer.FontBold = False
            ' The outer borders at FldPnt1 and FldPnt9 are drawn at width 4. The inner column
            ' separators, FldPnt2 to FldPnt8, are drawn at width 2.
            Printer.DrawWidth = 4
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, -1, False, False)     '--縱
            Printer.Line(FldPnt9, CY, FldPnt9, CY + LINH, -1, False, False)     '--縱
            Printer.DrawWidth = 2
            Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH, -1, False, False)     '--縱
            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, -1, False, False)     '--縱
            Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH, -1, False, False)     '--縱
            Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH, -1, False, False)     '--縱
            Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, -1, False, False)     '--縱
            Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH, -1, False, False)     '--縱
            Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH, -1, False, False)     '--縱
            ' Only while Rect equals 2 does the row carry the "NT$" marker and a currency code.
            ' Rect is then incremented at the end of this branch, so later calls fall into the
            ' Else branch, where those two cells are blank, unless Rect is set back to 2
            ' elsewhere.
            If Rect = 2 Then
                FLD1 = MSNM
                FLD2 = PKPI
                If CaseType = "RT" Then
                    ' The sequence number is formatted with no padding and a trailing dot; for
                    ' example, 7 becomes "7.". RT cases take it from CSREC, and all other cases
                    ' from SRCN.
                    FLD3 = Format(Rs4.Fields("CSREC").Value, "###0") + "."
                Else
                    FLD3 = Format(Rs4.Fields("SRCN").Value, "###0") + "."
                End If
                ' The trimmed text of Text56 chooses which number column fills the fourth cell:
                ' "2" gives OURNBR, "3" gives PINBR, "4" gives FCTYNBR, and any other value,
                ' including empty, gives NBR.
                If Trim(Text56.Text) = "2" Then
                    FLD4 = Rs4.Fields("OURNBR").Value
                ElseIf Trim(Text56.Text) = "3" Then
                    FLD4 = Rs4.Fields("PINBR").Value
                ElseIf Trim(Text56.Text) = "4" Then
                    FLD4 = Rs4.Fields("FCTYNBR").Value
                Else
                    FLD4 = Rs4.Fields("NBR").Value
                End If
                ' For RT cases the quantity, the amount and the note in FLD12 depend on whether
                ' PSTKQ and STK are positive. The amount is always CST times the chosen quantity,
                ' formatted with one decimal and then regrouped with thousands separators.
                If CaseType = "RT" Then
                    ' Both PSTKQ and STK are positive: the quantity is PSTKQ, and the note shows
                    ' both figures after the two direction markers.
                    If Rs4.Fields("PSTKQ").Value > 0 And Rs4.Fields("STK").Value > 0 Then
                        FLD5 = Rs4.Fields("PSTKQ").Value
                        NISAM = Format(Rs4.Fields("CST").Value * Rs4.Fields("PSTKQ").Value, "#######0.0")
                        FLD10 = Format(NISAM, "###,###,##0.0")
                        FLD11 = ""
                        FLD12 = "入" + Format(Rs4.Fields("PSTKQ").Value, "######") + " 出" + Format(Rs4.Fields("STK").Value, "######")
                    ElseIf Rs4.Fields("PSTKQ").Value > 0 And Rs4.Fields("STK").Value = 0 Then
                        FLD5 = Rs4.Fields("PSTKQ").Value
                        NISAM = Format(Rs4.Fields("CST").Value * Rs4.Fields("PSTKQ").Value, "#######0.0")
                        FLD10 = Format(NISAM, "###,###,##0.0")
                        FLD11 = ""
                        FLD12 = "入庫" + Format(Rs4.Fields("PSTKQ").Value, "######")
                    ElseIf Rs4.Fields("PSTKQ").Value = 0 And Rs4.Fields("STK").Value > 0 Then
                        FLD5 = Rs4.Fields("PSHQTY").Value - Rs4.Fields("STK").Value
                        NISAM = Format(Rs4.Fields("CST").Value * (Rs4.Fields("PSHQTY").Value - Rs4.Fields("STK").Value), "#######0.0")
                        FLD10 = Format(NISAM, "###,###,##0.0")
                        FLD11 = ""
                        FLD12 = "出庫" + Format(Rs4.Fields("STK").Value, "######")
                    Else
                        FLD5 = Rs4.Fields("PSHQTY").Value
                        NISAM = Format(Rs4.Fields("CST").Value * Rs4.Fields("PSHQTY").Value, "#######0.0")
                        FLD10 = Format(NISAM, "###,###,##0.0")
                        FLD11 = ""
                        FLD12 = ""
                    End If
                Else
                    FLD5 = Rs4.Fields("PSHQTY").Value
                    NISAM = Format(Rs4.Fields("CST").Value * Rs4.Fields("PSHQTY").Value, "#######0.0")
                    FLD10 = Format(NISAM, "###,###,##0.0")
                    FLD11 = ""
                    FLD12 = Format(MoreRec, "####")
                End If
                FLD6 = Rs4.Fields("UNIT").Value
                FLD7 = "NT$"
                FLD8 = Format(Rs4.Fields("CST").Value, "#####0.000")
                '幣別
                If Trim(Rs4.Fields("CSTDLR").Value) <> "" Then
                    FLD9 = Rs4.Fields("CSTDLR").Value
                Else
                    FLD9 = LocUseDolr
                End If
                Rect = Rect + 1
            Else
                FLD1 = MSNM
                FLD2 = PKPI
                If CaseType = "RT" Then
                    FLD3 = Format(Rs4.Fields("CSREC").Value, "###0") + "."
                Else
                    FLD3 = Format(Rs4.Fields("SRCN").Value, "###0") + "."
                End If
                If Trim(Text56.Text) = "2" Then
                    FLD4 = Rs4.Fields("OURNBR").Value
                ElseIf Trim(Text56.Text) = "3" Then
                    FLD4 = Rs4.Fields("PINBR").Value
                ElseIf Trim(Text56.Text) = "4" Then
                    FLD4 = Rs4.Fields("FCTYNBR").Value
                Else
                    FLD4 = Rs4.Fields("NBR").Value
                End If
                If CaseType = "RT" Then
                    If Rs4.Fields("PSTKQ").Value > 0 And Rs4.Fields("STK").Value > 0 Then
                        FLD5 = Rs4.Fields("PSTKQ").Value
                        NISAM = Format(Rs4.Fields("CST").Value * Rs4.Fields("PSTKQ").Value, "#######0.0")
                        FLD10 = Format(NISAM, "###,###,##0.0")
                        FLD11 = ""
                        FLD12 = "入" + Format(Rs4.Fields("PSTKQ").Value, "######") + " 出" + Format(Rs4.Fields("STK").Value, "######")
                    ElseIf Rs4.Fields("PSTKQ").Value > 0 And Rs4.Fields("STK").Value = 0 Then
                        FLD5 = Rs4.Fields("PSTKQ").Value
                        NISAM = Format(Rs4.Fields("CST").Value * Rs4.Fields("PSTKQ").Value, "#######0.0")
                        FLD10 = Format(NISAM, "###,###,##0.0")
                        FLD11 = ""
                        FLD12 = "入庫" + Format(Rs4.Fields("PSTKQ").Value, "######")
                    ElseIf Rs4.Fields("PSTKQ").Value = 0 And Rs4.Fields("STK").Value > 0 Then
                        FLD5 = Rs4.Fields("PSHQTY").Value - Rs4.Fields("STK").Value
                        NISAM = Format(Rs4.Fields("CST").Value * (Rs4.Fields("PSHQTY").Value - Rs4.Fields("STK").Value), "#######0.0")
                        FLD10 = Format(NISAM, "###,###,##0.0")
                        FLD11 = ""
                        FLD12 = "出庫" + Format(Rs4.Fields("STK").Value, "######")
                    Else
                        FLD5 = Rs4.Fields("PSHQTY").Value
                        NISAM = Format(Rs4.Fields("CST").Value * Rs4.Fields("PSHQTY").Value, "#######0.0")
                        FLD10 = Format(NISAM, "###,###,##0.0")
                        FLD11 = ""
                        FLD12 = ""
                    End If
                Else
                    FLD5 = Rs4.Fields("PSHQTY").Value
                    NISAM = Format(Rs4.Fields("CST").Value * Rs4.Fields("PSHQTY").Value, "#######0.0")
                    FLD10 = Format(NISAM, "###,###,##0.0")
                    FLD11 = ""
                    FLD12 = Format(MoreRec, "####")
                End If
                FLD6 = Rs4.Fields("UNIT").Value
                FLD7 = ""
                FLD8 = Format(Rs4.Fields("CST").Value, "#####0.000")
                FLD9 = ""
            End If
            If XFont IsNot Nothing Then XFont.Dispose()
            ' The first cell is printed in the 標楷體 face; every cell after it switches back to
            ' Times New Roman.
            XFont = New System.Drawing.Font("標楷體", FONTSZ)
            Printer.CurrentX = FldChr1
            Printer.CurrentY = CY + 10
            Printer.FontName = "標楷體"
            Printer.FontSize = FONTSZ
            Printer.Print(FLD1)
            If XFont IsNot Nothing Then XFont.Dispose()
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            Printer.CurrentX = FldChr2
            Printer.CurrentY = CY + 10
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            Printer.Print(FLD2)
            ' Right-aligns FLD3 so that its right edge sits at FldChr3 + FldLen3; the measured
            ' width is scaled by 15 into printer units. For example, with FldChr3 1000, FldLen3
            ' 600 and a measured width of 20, X = 1600 − 300 = 1300. Cells 5, 8 and 10 use the
            ' same rule.
            Printer.CurrentX = FldChr3 + FldLen3 - g.MeasureString(FLD3, XFont).Width * 15
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD3)
            ' Cells 2, 4, 6, 7, 9, 11 and 12 are left-aligned at their FldChr start. Text sits 10
            ' units below the row's top line.
            Printer.CurrentX = FldChr4
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD4)
            Printer.CurrentX = FldChr5 + FldLen5 - g.MeasureString(FLD5, XFont).Width * 15
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD5)
            Printer.CurrentX = FldChr6
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD6)
            Printer.CurrentX = FldChr7
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD7)
            Printer.CurrentX = FldChr8 + FldLen8 - g.MeasureString(FLD8, XFont).Width * 15
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD8)
            Printer.CurrentX = FldChr9
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD9)
            Printer.CurrentX = FldChr10 + FldLen10 - g.MeasureString(FLD10, XFont).Width * 15
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD10)
            Printer.CurrentX = FldChr11
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD11)
            Printer.CurrentX = FldChr12
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD12)
            ' Uses up one row of page space after all cells are printed.
            PAGEREST = PAGEREST - LINH
            CY = CY + LINH
        End If
        ' Single summary row: only the first cell, the package number, the currency and the amount
        ' CSAMT are filled. The other cells are set to empty strings, so they print nothing and
        ' the right-aligned blanks measure to zero width.
        If MTIT = "1-0" Then
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            LINH = 250
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            Printer.FontBold = False
            Printer.DrawWidth = 4
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, -1, False, False)     '--縱
            Printer.Line(FldPnt9, CY, FldPnt9, CY + LINH, -1, False, False)     '--縱
            Printer.DrawWidth = 2
            Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH, -1, False, False)     '--縱
            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, -1, False, False)     '--縱
            Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH, -1, False, False)     '--縱
            Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH, -1, False, False)     '--縱
            Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, -1, False, False)     '--縱
            Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH, -1, False, False)     '--縱
            Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH, -1, False, False)     '--縱

            FLD1 = MSNM
            ' Here the second cell comes from ExpTableStru.PKNO, not from PKPI as in detail rows.
            FLD2 = ExpTableStru.PKNO
            FLD3 = ""
            FLD4 = ""
            FLD5 = ""

            FLD6 = ""
            FLD7 = ""
            FLD8 = ""
            If Trim(Rs4.Fields("CSTDLR").Value) <> "" Then
                FLD9 = Rs4.Fields("CSTDLR").Value
            Else
                FLD9 = LocUseDolr
            End If
            ' CSAMT is printed in the amount column, right-aligned against FldChr10 + FldLen10.
            FLD10 = CSAMT
            FLD11 = ""
            FLD12 = ""
            XFont = New System.Drawing.Font("標楷體", FONTSZ)
            Printer.CurrentX = FldChr1
            Printer.CurrentY = CY + 10
            Printer.FontName = "標楷體"
            Printer.FontSize = FONTSZ
            Printer.Print(FLD1)

            XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            Printer.CurrentX = FldChr2
            Printer.CurrentY = CY + 10
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            Printer.Print(FLD2)

            Printer.CurrentX = FldChr3 + FldLen3 - g.MeasureString(FLD3, XFont).Width * 15
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD3)

            Printer.CurrentX = FldChr4
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD4)

            Printer.CurrentX = FldChr5 + FldLen5 - g.MeasureString(FLD5, XFont).Width * 15
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD5)

            Printer.CurrentX = FldChr6
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD6)

            Printer.CurrentX = FldChr7
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD7)

            Printer.CurrentX = FldChr8 + FldLen8 - g.MeasureString(FLD8, XFont).Width * 15
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD8)

            Printer.CurrentX = FldChr9
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD9)

            Printer.CurrentX = FldChr10 + FldLen10 - g.MeasureString(FLD10, XFont).Width * 15
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD10)

            Printer.CurrentX = FldChr11
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD11)

            Printer.CurrentX = FldChr12
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD12)
            PAGEREST = PAGEREST - LINH
            CY = CY + LINH
        End If
        ' Totals block of three or four rows, drawn in three sections. Labels start just right of
        ' a left edge, and each figure is right-aligned 50 units left of the divider that follows
        ' it.
        If MTIT = "2" Then
            '上加
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            LINH = 250
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            Printer.FontBold = False
            Printer.DrawWidth = 4
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, -1, False, False)     '--縱
            Printer.Line(FldPnt9, CY, FldPnt9, CY + LINH, -1, False, False)     '--縱
            Printer.DrawWidth = 2
            ' Divider positions are fractions of FldPnt8 − FldPnt1. For example, with FldPnt1 500
            ' and FldPnt8 9500, the span/3 is 3000, which places the dividers at 3600 (×1.2) and
            ' 6600 (×2.2).
            Printer.Line(((FldPnt8 - FldPnt1) / 3) * 1.2, CY, ((FldPnt8 - FldPnt1) / 3) * 1.2, CY + LINH, -1, False, False)     '--縱
            Printer.Line(((FldPnt8 - FldPnt1) / 3) * 2.2, CY, ((FldPnt8 - FldPnt1) / 3) * 2.2, CY + LINH, -1, False, False)     '--縱

            Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH, -1, False, False)     '--縱
            XFont = New System.Drawing.Font("標楷體", FONTSZ)
            Printer.FontName = "標楷體"
            Printer.FontSize = FONTSZ
            ' The label is indented from FldPnt1 by the measured width of " + ", so that labels
            ' with and without a leading sign line up.
            Printer.CurrentX = FldPnt1 + (g.MeasureString(" + ", XFont).Width * 15)
            Printer.CurrentY = CY + 10
            Printer.Print("   出貨金額")
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            ' Right-aligns CSAMT so that it ends 50 units left of the first divider.
            Printer.CurrentX = (((FldPnt8 - FldPnt1) / 3) * 1.2) - (g.MeasureString(CSAMT, XFont).Width * 15) - 50
            Printer.CurrentY = CY + 10
            Printer.Print(CSAMT)
            XFont = New System.Drawing.Font("標楷體", FONTSZ)
            Printer.FontName = "標楷體"
            Printer.FontSize = FONTSZ
            ' The second-section label starts just past the first divider, offset by the width of
            ' " - " plus 3.
            Printer.CurrentX = (((FldPnt8 - FldPnt1) / 3) * 1.2) + (g.MeasureString(" - ", XFont).Width * 15) + 3
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(" - 折扣[" + CDCNT + "%]")
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            Printer.CurrentX = (((FldPnt8 - FldPnt1) / 3) * 2.2) - (g.MeasureString(CSDNTAM, XFont).Width * 15) - 50
            Printer.CurrentY = CY + 10
            Printer.Print(CSDNTAM)
            PAGEREST = PAGEREST - LINH
            CY = CY + LINH

            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            LINH = 250
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            Printer.FontBold = False
            Printer.DrawWidth = 4
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, -1, False, False)     '--縱
            Printer.Line(FldPnt9, CY, FldPnt9, CY + LINH, -1, False, False)     '--縱
            Printer.DrawWidth = 2
            Printer.Line(((FldPnt8 - FldPnt1) / 3) * 1.2, CY, ((FldPnt8 - FldPnt1) / 3) * 1.2, CY + LINH, -1, False, False)     '--縱
            Printer.Line(((FldPnt8 - FldPnt1) / 3) * 2.2, CY, ((FldPnt8 - FldPnt1) / 3) * 2.2, CY + LINH, -1, False, False)     '--縱

            Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH, -1, False, False)     '--縱
            XFont = New System.Drawing.Font("標楷體", FONTSZ)
            Printer.FontName = "標楷體"
            Printer.FontSize = FONTSZ
            Printer.CurrentX = FldPnt1 + (g.MeasureString(" + ", XFont).Width * 15)
            Printer.CurrentY = CY + 10
            Printer.Print(" + 應稅[" + CTXPT + "%]")
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            Printer.CurrentX = (((FldPnt8 - FldPnt1) / 3) * 1.2) - (g.MeasureString(CTAXA, XFont).Width * 15) - 50
            Printer.CurrentY = CY + 10
            Printer.Print(CTAXA)
            XFont = New System.Drawing.Font("標楷體", FONTSZ)
            Printer.FontName = "標楷體"
            Printer.FontSize = FONTSZ
            Printer.CurrentX = (((FldPnt8 - FldPnt1) / 3) * 1.2) + (g.MeasureString(" - ", XFont).Width * 15) + 3
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(" - 已付貨款")
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            Printer.CurrentX = (((FldPnt8 - FldPnt1) / 3) * 2.2) - (g.MeasureString(CPPAYA, XFont).Width * 15) - 50
            Printer.CurrentY = CY + 10
            Printer.Print(CPPAYA)
            ' The prepayment-balance label and CAVRS are printed in the third section only when
            ' NAVRS is positive; otherwise that section stays empty on this row.
            If NAVRS > 0 Then
                XFont = New System.Drawing.Font("標楷體", FONTSZ)
                Printer.FontName = "標楷體"
                Printer.FontSize = FONTSZ
                Printer.CurrentX = (((FldPnt8 - FldPnt1) / 3) * 2.2) + (g.MeasureString(" ", XFont).Width * 15) + 3
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(" 預付款餘額")
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                ' CAVRS is right-aligned to end 50 units left of FldPnt8, inside the third
                ' section.
                Printer.CurrentX = (FldPnt8 - (g.MeasureString(CAVRS, XFont).Width * 15)) - 50
                Printer.CurrentY = CY + 10
                Printer.Print(CAVRS)
            End If
            PAGEREST = PAGEREST - LINH
            CY = CY + LINH

            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            LINH = 250
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            Printer.FontBold = False
            Printer.DrawWidth = 4
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, -1, False, False)     '--縱
            Printer.Line(FldPnt9, CY, FldPnt9, CY + LINH, -1, False, False)     '--縱
            Printer.DrawWidth = 2
            Printer.Line(((FldPnt8 - FldPnt1) / 3) * 1.2, CY, ((FldPnt8 - FldPnt1) / 3) * 1.2, CY + LINH, -1, False, False)     '--縱
            Printer.Line(((FldPnt8 - FldPnt1) / 3) * 2.2, CY, ((FldPnt8 - FldPnt1) / 3) * 2.2, CY + LINH, -1, False, False)     '--縱

            Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH, -1, False, False)     '--縱
            XFont = New System.Drawing.Font("標楷體", FONTSZ)
            Printer.FontName = "標楷體"
            Printer.FontSize = FONTSZ
            Printer.CurrentX = FldPnt1 + (g.MeasureString(" + ", XFont).Width * 15)
            Printer.CurrentY = CY + 10
            ' The third row's labels are built from MOURA and MINRA, each prefixed with a plus or
            ' minus sign, and paired with COUAA and CINAA.
            Printer.Print(" + " + MOURA)

            XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            Printer.CurrentX = (((FldPnt8 - FldPnt1) / 3) * 1.2) - (g.MeasureString(COUAA, XFont).Width * 15) - 50
            Printer.CurrentY = CY + 10
            Printer.Print(COUAA)
            XFont = New System.Drawing.Font("標楷體", FONTSZ)
            Printer.FontName = "標楷體"
            Printer.FontSize = FONTSZ
            Printer.CurrentX = (((FldPnt8 - FldPnt1) / 3) * 1.2) + (g.MeasureString(" - ", XFont).Width * 15) + 3
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(" - " + MINRA)
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            Printer.CurrentX = (((FldPnt8 - FldPnt1) / 3) * 2.2) - (g.MeasureString(CINAA, XFont).Width * 15) - 50
            Printer.CurrentY = CY + 10
            Printer.Print(CINAA)

            ' 若 MINAB、MOUAB 皆為0，才印此單應付金額
            If MINAB = 0 And MOUAB = 0 Then
                XFont = New System.Drawing.Font("標楷體", FONTSZ)
                Printer.FontName = "標楷體"
                Printer.FontSize = FONTSZ
                ' The payable label ends 50 units left of FldPnt8, and CBEPAY ends 50 units left
                ' of FldPnt9, so the figure sits in the last column between the two borders.
                Printer.CurrentX = FldPnt8 - (g.MeasureString("此單應付金額:", XFont).Width * 15) - 50
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print("此單應付金額:")
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                Printer.CurrentX = FldPnt9 - (g.MeasureString(CBEPAY, XFont).Width * 15) - 50
                Printer.CurrentY = CY + 10
                Printer.Print(CBEPAY)
            End If


            ' Advances past the third row whether or not the payable total was printed on it.
            PAGEREST = PAGEREST - LINH
            CY = CY + LINH

            ' PROGRESSING MODE: Y MINBAL To Print 3rd LINE
            If MINAB = 0 And MOUAB = 0 Then
            Else
                ' A fourth row is drawn when MINAB or MOUAB is non-zero. It pairs MOURB/COUAB and
                ' MINRB/CINAB and carries the payable total, so CBEPAY is printed exactly once, on
                ' the last row of the block.
                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY
                LINH = 250
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                Printer.FontBold = False
                Printer.DrawWidth = 4
                Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, -1, False, False)     '--縱
                Printer.Line(FldPnt9, CY, FldPnt9, CY + LINH, -1, False, False)     '--縱
                Printer.DrawWidth = 2
                Printer.Line(((FldPnt8 - FldPnt1) / 3) * 1.2, CY, ((FldPnt8 - FldPnt1) / 3) * 1.2, CY + LINH, -1, False, False)     '--縱
                Printer.Line(((FldPnt8 - FldPnt1) / 3) * 2.2, CY, ((FldPnt8 - FldPnt1) / 3) * 2.2, CY + LINH, -1, False, False)     '--縱

                Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH, -1, False, False)     '--縱
                XFont = New System.Drawing.Font("標楷體", FONTSZ)
                Printer.FontName = "標楷體"
                Printer.FontSize = FONTSZ
                Printer.CurrentX = FldPnt1 + (g.MeasureString(" + ", XFont).Width * 15)
                Printer.CurrentY = CY + 10
                Printer.Print(" + " + MOURB)

                XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                Printer.CurrentX = (((FldPnt8 - FldPnt1) / 3) * 1.2) - (g.MeasureString(COUAB, XFont).Width * 15) - 50
                Printer.CurrentY = CY + 10
                Printer.Print(COUAB)
                XFont = New System.Drawing.Font("標楷體", FONTSZ)
                Printer.FontName = "標楷體"
                Printer.FontSize = FONTSZ
                Printer.CurrentX = (((FldPnt8 - FldPnt1) / 3) * 1.2) + (g.MeasureString(" - ", XFont).Width * 15) + 3
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(" - " + MINRB)
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                Printer.CurrentX = (((FldPnt8 - FldPnt1) / 3) * 2.2) - (g.MeasureString(CINAB, XFont).Width * 15) - 50
                Printer.CurrentY = CY + 10
                Printer.Print(CINAB)

                XFont = New System.Drawing.Font("標楷體", FONTSZ)
                Printer.FontName = "標楷體"
                Printer.FontSize = FONTSZ
                Printer.CurrentX = FldPnt8 - (g.MeasureString("此單應付金額:", XFont).Width * 15) - 50
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print("此單應付金額:")
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                Printer.CurrentX = FldPnt9 - (g.MeasureString(CBEPAY, XFont).Width * 15) - 50
                Printer.CurrentY = CY + 10
                Printer.Print(CBEPAY)

                PAGEREST = PAGEREST - LINH
                CY = CY + LINH
            End If

            ' When MFT is not "Y" the block ends with a blank row of spacing. Otherwise a
            ' horizontal rule is drawn at the current CY and the cursor is not moved.
            If MFT <> "Y" Then
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH
            Else


                Printer.DrawWidth = 2

                ' The rule is drawn at the top edge of the next row position and closes the block
                ' across the full width.
                Printer.Line(FldPnt1, CY, FldPnt9, CY, -1, False, False) '--橫


            End If

        End If
        ' Grand-total block: two rows drawn with width-4 lines, opened by a top rule and closed by
        ' a bottom rule.
        If MTIT = "3" Then
            ' Moves the cursor back by whatever LINH held from the previous row before it is reset
            ' to 250, and returns that space to PAGEREST. For example, CY 5000 becomes 4750, so
            ' this block starts on the row just used.
            PAGEREST = PAGEREST + LINH
            CY = CY - LINH

            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            LINH = 250
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            Printer.FontBold = False
            Printer.DrawWidth = 4
            Printer.Line(FldPnt1, CY, FldPnt9, CY, -1, False, False)     '--橫
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, -1, False, False)     '--縱
            Printer.Line(FldPnt9, CY, FldPnt9, CY + LINH, -1, False, False)     '--縱

            XFont = New System.Drawing.Font("標楷體", FONTSZ)
            Printer.FontName = "標楷體"
            Printer.FontSize = FONTSZ
            Printer.CurrentX = FldChr1 + (g.MeasureString(" + ", XFont).Width * 15)
            ' Text sits 150 units below this block's top line, not 10, which places it lower in
            ' the row.
            Printer.CurrentY = CY + 150
            Printer.Print("發票總淨額")

            XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            ' Column edges here are fifths of FldPnt9 − FldPnt1. For example, a span of 10000
            ' right-aligns CTNETA at 3000 − 50, starts the tax label at 3600, and right-aligns
            ' CTXAMT at 6000 − 50.
            Printer.CurrentX = (((FldPnt9 - FldPnt1) / 5) * 1.5) - (g.MeasureString(CTNETA, XFont).Width * 15) - 50
            Printer.CurrentY = CY + 150
            Printer.Print(CTNETA)

            XFont = New System.Drawing.Font("標楷體", FONTSZ)
            Printer.FontName = "標楷體"
            Printer.FontSize = FONTSZ
            Printer.CurrentX = ((FldPnt9 - FldPnt1) / 5) * 1.8
            Printer.CurrentY = CY + 150
            Printer.FontSize = FONTSZ
            Printer.Print("  應  稅")

            XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            Printer.CurrentX = ((((FldPnt9 - FldPnt1) / 5) * 3) - (g.MeasureString(CTXAMT, XFont).Width * 15)) - 50
            Printer.CurrentY = CY + 150
            Printer.Print(CTXAMT)


            XFont = New System.Drawing.Font("標楷體", FONTSZ)
            Printer.FontName = "標楷體"
            Printer.FontSize = FONTSZ
            ' The payable label is placed so that the measured width of the label text ends at
            ' FldPnt8, leaving the last column for the currency and the amount.
            Printer.CurrentX = FldPnt8 - (g.MeasureString("= 此批應付款總額 ... ", XFont).Width * 15)
            Printer.CurrentY = CY + 150
            Printer.FontSize = FONTSZ
            Printer.Print(" 此批應付款總額 ... ")

            XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            Printer.CurrentX = FldPnt8
            Printer.CurrentY = CY + 150
            ' The currency comes from Rs5's CDLR, falling back to LocUseDolr when it is blank, and
            ' is left-aligned at FldPnt8.
            If Trim(Rs5.Fields("CDLR").Value) <> "" Then
                Printer.Print(Rs5.Fields("CDLR").Value)
            Else
                Printer.Print(LocUseDolr)
            End If
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            ' CTBEPAY is right-aligned 50 units left of FldPnt9 and shares the last column with
            ' the currency code.
            Printer.CurrentX = (FldPnt9 - (g.MeasureString(CTBEPAY, XFont).Width * 15)) - 50
            Printer.CurrentY = CY + 150
            Printer.Print(CTBEPAY)
            ' Starts the second row of the block, which carries only the side borders and the
            ' underline.
            PAGEREST = PAGEREST - LINH
            CY = CY + LINH
            Printer.DrawWidth = 4

            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, -1, False, False)     '--縱
            Printer.Line(FldPnt9, CY, FldPnt9, CY + LINH, -1, False, False)     '--縱

            ' A short rule 170 units into the second row, spanning only the last column between
            ' FldPnt8 and FldPnt9, underlines the total.
            Printer.Line(FldPnt8, CY + 170, FldPnt9, CY + 170, -1, False, False)        '--橫
            PAGEREST = PAGEREST - LINH
            CY = CY + LINH
            ' The bottom rule across the full width closes the block after the second row has been
            ' advanced past.
            Printer.Line(FldPnt1, CY, FldPnt9, CY, -1, False, False)            '--橫

        End If
    End Sub

End Class
