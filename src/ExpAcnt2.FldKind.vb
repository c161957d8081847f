' Prints one block of a ruled, column-based account form on the shared Printer object, choosing
' the block by MTIT: "1" prints one item row from the current Rs4 record, "1-0" a single amount
' row, "2" the summary rows (discount, tax, paid amounts, amount payable), and "3" the closing
' total block. The block position comes from CY, with vertical rules at FldPnt1 to FldPnt9 and
' text placed from FldChr/FldLen offsets. Every row moves CY down by LINH and takes the same
' amount off PAGEREST, so both must be set before each call and are carried on to the next.
' Right-aligned numbers are placed by measuring the text with g.MeasureString in XFont, so XFont
' is always rebuilt to match the Printer font before it is measured.
Imports System.Drawing.Printing
Imports System.Drawing.Font

Partial Public Class ExpAcnt2
    Inherits Form

    ''' <summary>
    ''' Draws one row group at CY. The MTIT tests are separate If blocks, but they compare against
    ''' different literals, so at most one block runs per call. With any other MTIT value nothing is
    ''' printed and CY and PAGEREST stay the same.
    ''' </summary>
    Sub FldKind()
        '-----------------依格式別開始印單頭資料--11-23------------
        If MTIT = "1" Then
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            ' Each row is 250 units high. The same LINH value moves CY and reduces PAGEREST at the
            ' end of the row, and the MTIT "3" block later reads it again.
            LINH = 250
            ' XFont is the font used only to measure text with g.MeasureString. It has to name the
            ' same face and size as the Printer font, or the right-aligned columns below end up in
            ' the wrong place.
            XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            Printer.FontBold = False
            ' The outer borders at FldPnt1 and FldPnt9 are drawn at width 4 and the inner column
            ' rules at width 2. Every block in this method uses the same convention, so the rows
            ' line up into one framed table.
            Printer.DrawWidth = 4
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
            Printer.Line(FldPnt9, CY, FldPnt9, CY + LINH)
            Printer.DrawWidth = 2
            Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
            Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
            Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
            Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH)
            Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH)
            Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)

            ' The currency labels (FLD7/FLD9 = "NT$") print only on the row drawn while Rect is
            ' exactly 2. Rect is then incremented, so every later row takes the Else branch and
            ' leaves those columns blank. Apart from that, both branches fill the same fields.
            If Rect = 2 Then                             '第一張發票指定筆數的當頁
                FLD1 = MSNM                         '(TEXT)品名
                FLD2 = PKPI                         '(TEXT)E品號
                ' The transaction number is printed without a fractional part and with a trailing
                ' period, e.g. 1234 becomes "1234.".
                FLD3 = Format(Rs4.Fields!SRCN.Value, "###0") + "."             '(TEXT)交易單號
                ' Text5(6) chooses which number column fills FLD4. "2" gives OURNBR, "3" gives
                ' PINBR, "4" gives FCTYNBR, and any other value, including blank, falls back to
                ' NBR. Trim means surrounding spaces in the box do not change the choice.
                If Trim(Text5(6).Text) = "2" Then
                    FLD4 = Rs4.Fields!OURNBR.Value     '(TEXT)對內編號
                ElseIf Trim(Text5(6).Text) = "3" Then
                    FLD4 = Rs4.Fields!PINBR.Value      '(TEXT)對外編號
                ElseIf Trim(Text5(6).Text) = "4" Then
                    FLD4 = Rs4.Fields!FCTYNBR.Value    '(TEXT)廠編號
                Else
                    FLD4 = Rs4.Fields!NBR.Value        '(TEXT)編號
                End If
                ' The format string is all '#' digits, so the quantity prints as a whole number,
                ' and a quantity of 0 prints as an empty string instead of "0".
                FLD5 = Format(Rs4.Fields!PSHQTY.Value, "#######")                ' (TEXT)出貨數量
                FLD6 = Rs4.Fields!UNIT.Value                  '(TEXT)單位
                FLD7 = "NT$"                                    '(TEXT)幣別(T表預設為台幣)
                FLD8 = Format(Rs4.Fields!CST.Value, "#####0.000")
                FLD9 = "NT$"                                   '(TEXT)幣別
                ' The amount is the unit cost times the quantity. It is first formatted to one
                ' decimal place and then formatted again with thousands grouping in FLD10, e.g.
                ' 12.345 × 100 = 1234.5 prints as "1,234.5".
                NISAM = Format(Rs4.Fields!CST.Value * Rs4.Fields!PSHQTY.Value, "#######0.0")
                FLD10 = Format(NISAM, "###,###,##0.0")  '(TEXT)進貨金額
                FLD11 = ""                                  '(TEXT)件數
                ' MoreRec is printed in the last column, in the same way on every item row.
                FLD12 = Format(MoreRec, "####")            '(TEXT)頁次
                ' The increment moves Rect past 2, so the "NT$" labels appear on only one row.
                Rect = Rect + 1
            Else
                ' Same field mapping as the Rect = 2 branch, except that the currency columns FLD7
                ' and FLD9 are left blank.
                FLD1 = MSNM
                FLD2 = PKPI
                FLD3 = Format(Rs4.Fields!SRCN.Value, "###0") + "."             '(TEXT)交易單號
                If Trim(Text5(6).Text) = "2" Then
                    FLD4 = Rs4.Fields!OURNBR.Value     '(TEXT)對內編號
                ElseIf Trim(Text5(6).Text) = "3" Then
                    FLD4 = Rs4.Fields!PINBR.Value      '(TEXT)對外編號
                ElseIf Trim(Text5(6).Text) = "4" Then
                    FLD4 = Rs4.Fields!FCTYNBR.Value    '(TEXT)廠編號
                Else
                    FLD4 = Rs4.Fields!NBR.Value        '(TEXT)編號
                End If
                FLD5 = Format(Rs4.Fields!PSHQTY.Value, "#######")                ' (TEXT)出貨數量
                FLD6 = Rs4.Fields!UNIT.Value                  '(TEXT)單位
                FLD7 = ""                                    '(TEXT)幣別(T表預設為台幣)
                FLD8 = Format(Rs4.Fields!CST.Value, "#####0.000")
                FLD9 = ""                                   '(TEXT)幣別
                NISAM = Format(Rs4.Fields!CST.Value * Rs4.Fields!PSHQTY.Value, "#######0.0")
                FLD10 = Format(NISAM, "###,###,##0.0")  '(TEXT)進貨金額
                FLD11 = ""                                  '(TEXT)件數
                FLD12 = Format(MoreRec, "####")            '(TEXT)頁次
            End If
            ' The name column is printed in the 標楷體 face, and XFont is switched with it. The font
            ' is then set back to Times New Roman for the numeric columns that follow.
            XFont = New Drawing.Font("標楷體", FONTSZ)
            Printer.CurrentX = FldChr1
            Printer.CurrentY = CY + 10
            Printer.FontName = "標楷體"
            Printer.FontSize = FONTSZ
            Printer.Print(FLD1)                                                '(TEXT)品名
            XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            Printer.CurrentX = FldChr2
            Printer.CurrentY = CY + 10
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            Printer.Print(FLD2)                                                '(TEXT)E品號
            ' Right-aligns FLD3 inside its column: start X = column start + column width −
            ' measured text width × 15. For example, with FldChr3 = 3000, FldLen3 = 600 and a
            ' measured width of 20, the text starts at 3300 and ends at 3600.
            Printer.CurrentX = FldChr3 + FldLen3 - (g.MeasureString(FLD3, XFont).Width * 15)
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD3)                                                '(TEXT)交易單號
            Printer.CurrentX = FldChr4
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD4)                                                '(TEXT)編號
            ' The quantity, unit price and amount columns are right-aligned with the same formula.
            ' The left-aligned columns start directly at their FldChr value.
            Printer.CurrentX = FldChr5 + FldLen5 - (g.MeasureString(FLD5, XFont).Width * 15)
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD5)                                                '(TEXT)出貨數量
            Printer.CurrentX = FldChr6
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD6)                                                '(TEXT)單位
            Printer.CurrentX = FldChr7
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD7)                                                '(TEXT)幣別
            Printer.CurrentX = FldChr8 + FldLen8 - (g.MeasureString(FLD8, XFont).Width * 15)
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD8)                                                '(TEXT)單價
            Printer.CurrentX = FldChr9
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD9)                                                '(TEXT)幣別
            Printer.CurrentX = FldChr10 + FldLen10 - (g.MeasureString(FLD10, XFont).Width * 15)
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD10)                                                '(TEXT)進貨金額
            Printer.CurrentX = FldChr11
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD11)                                                '(TEXT)件數
            Printer.CurrentX = FldChr12
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD12)                                                '(TEXT)項次

            ' Ends the row: space left on the page shrinks by one row height and the print
            ' position moves down by the same amount.
            PAGEREST = PAGEREST - LINH
            CY = CY + LINH
        End If
        '------------------單頭資料印完----------
        '------------------依格式別開始印單身資料---------
        If MTIT = "1-0" Then
            Printer.CurrentX = FldPnt1                       '折扣單資料
            Printer.CurrentY = CY
            LINH = 250
            XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            Printer.FontBold = False
            Printer.DrawWidth = 4
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
            Printer.Line(FldPnt9, CY, FldPnt9, CY + LINH)
            Printer.DrawWidth = 2
            Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
            Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
            Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
            Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH)
            Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH)
            Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)
            FLD1 = MSNM                                     '(TEXT)品名
            FLD2 = ExpTableStru.PKNO
            FLD3 = "" + ""                                  '(TEXT)交易單號
            FLD4 = ""                                       '(TEXT)編號
            FLD5 = ""                                    '(TEXT)數量
            FLD6 = ""                                    '(TEXT)單位
            FLD7 = ""                                   '(TEXT)幣別(T表預設為台幣)
            FLD8 = ""                                    '(TEXT)單價
            FLD9 = "NT$"                                   '(TEXT)幣
            ' CSAMT is used as it stands, with no Format call, so it must already be the display
            ' string. It is right-aligned in the amount column like FLD10 on item rows.
            FLD10 = CSAMT '金額
            FLD11 = ""                                   '(TEXT)件數
            FLD12 = ""                                   '(TEXT)頁次
            XFont = New Drawing.Font("標楷體", FONTSZ)
            Printer.CurrentX = FldChr1
            Printer.CurrentY = CY + 10
            Printer.FontName = "標楷體"
            Printer.FontSize = FONTSZ
            Printer.Print(FLD1)                                                '(TEXT)品名
            XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            Printer.CurrentX = FldChr2
            Printer.CurrentY = CY + 10
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            Printer.Print(FLD2)                                                '(TEXT)E品號
            Printer.CurrentX = FldChr3 + FldLen3 - (g.MeasureString(FLD3, XFont).Width * 15)
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD3)                                                '(TEXT)交易單號
            Printer.CurrentX = FldChr4
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD4)                                                '(TEXT)編號
            Printer.CurrentX = FldChr5 + FldLen5 - (g.MeasureString(FLD5, XFont).Width * 15)
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD5)                                                '(TEXT)出貨數量
            Printer.CurrentX = FldChr6
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD6)                                                '(TEXT)單位
            Printer.CurrentX = FldChr7
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD7)                                                '(TEXT)幣別
            Printer.CurrentX = FldChr8 + FldLen8 - (g.MeasureString(FLD8, XFont).Width * 15)
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD8)                                                '(TEXT)單價
            Printer.CurrentX = FldChr9
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD9)                                                '(TEXT)幣別
            Printer.CurrentX = FldChr10 + FldLen10 - (g.MeasureString(FLD10, XFont).Width * 15)
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD10)                                                '(TEXT)進貨金額
            Printer.CurrentX = FldChr11
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD11)                                                '(TEXT)件數
            Printer.CurrentX = FldChr12
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD12)                                                '(TEXT)項次

            PAGEREST = PAGEREST - LINH
            CY = CY + LINH
        End If  '----------單頭00、單身1-0折扣單資料結束------
        '------------依格式別開始印單身資料---------
        If MTIT = "2" Then
            Printer.CurrentX = FldPnt1                       '折扣單資料
            Printer.CurrentY = CY
            LINH = 250
            XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            Printer.FontBold = False
            Printer.DrawWidth = 4
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
            Printer.Line(FldPnt9, CY, FldPnt9, CY + LINH)
            Printer.DrawWidth = 2
            ' These divider positions are measured from X = 0, not from FldPnt1. For example, with
            ' FldPnt1 = 500 and FldPnt8 = 9500 the span is 9000, so the rules fall at 3600 and
            ' 6600.
            Printer.Line((FldPnt8 - FldPnt1) / 3 * 1.2, CY, (FldPnt8 - FldPnt1) / 3 * 1.2, CY + LINH)
            Printer.Line((FldPnt8 - FldPnt1) / 3 * 2.2, CY, (FldPnt8 - FldPnt1) / 3 * 2.2, CY + LINH)
            Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)

            XFont = New Drawing.Font("標楷體", FONTSZ)
            Printer.FontName = "標楷體"
            Printer.FontSize = FONTSZ
            ' The label starts one " + " width to the right of the left border, so it lines up
            ' with the "+"/"−" labels on the rows below.
            Printer.CurrentX = FldPnt1 + (g.MeasureString(" + ", XFont).Width * 15)
            Printer.CurrentY = CY + 10
            Printer.Print("   出貨金額")
            XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ

            ' Each amount is right-aligned so that it ends 50 units before the divider on its
            ' right. With the divider at 3600 and a measured width of 30, it starts at 3600 − 450
            ' − 50 = 3100.
            Printer.CurrentX = (FldPnt8 - FldPnt1) / 3 * 1.2 - (g.MeasureString(CSAMT, XFont).Width * 15) - 50
            Printer.CurrentY = CY + 10
            Printer.Print(CSAMT)
            XFont = New Drawing.Font("標楷體", FONTSZ)
            Printer.FontName = "標楷體"
            Printer.FontSize = FONTSZ
            Printer.CurrentX = (FldPnt8 - FldPnt1) / 3 * 1.2 + (g.MeasureString(" - ", XFont).Width * 15) + 3
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            ' The discount percentage CDCNT is put straight into the label text, so it must
            ' already be a string without the "%" sign.
            Printer.Print(" - 折扣[" + CDCNT + "%]")

            XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            ' The discount amount ends 50 units before the second divider at × 2.2.
            Printer.CurrentX = (FldPnt8 - FldPnt1) / 3 * 2.2 - (g.MeasureString(CSDNTAM, XFont).Width * 15) - 50
            Printer.CurrentY = CY + 10
            Printer.Print(CSDNTAM)                                                '(TEXT)折扣金額
            PAGEREST = PAGEREST - LINH
            CY = CY + LINH
            ' Second summary row: the tax percentage and tax amount in the first area, the amount
            ' already paid in the second.
            Printer.CurrentX = FldPnt1                       '稅額資料
            Printer.CurrentY = CY
            LINH = 250
            XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            Printer.FontBold = False
            Printer.DrawWidth = 4
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
            Printer.Line(FldPnt9, CY, FldPnt9, CY + LINH)
            Printer.DrawWidth = 2
            Printer.Line((FldPnt8 - FldPnt1) / 3 * 1.2, CY, (FldPnt8 - FldPnt1) / 3 * 1.2, CY + LINH)
            Printer.Line((FldPnt8 - FldPnt1) / 3 * 2.2, CY, (FldPnt8 - FldPnt1) / 3 * 2.2, CY + LINH)
            Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)


            XFont = New Drawing.Font("標楷體", FONTSZ)
            Printer.FontName = "標楷體"
            Printer.FontSize = FONTSZ
            Printer.CurrentX = FldPnt1 + (g.MeasureString(" + ", XFont).Width * 15)
            Printer.CurrentY = CY + 10
            Printer.Print(" + 應稅[" + CTXPT + "%]")

            XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            Printer.CurrentX = (FldPnt8 - FldPnt1) / 3 * 1.2 - (g.MeasureString(CTAXA, XFont).Width * 15) - 50
            Printer.CurrentY = CY + 10
            Printer.Print(CTAXA)

            XFont = New Drawing.Font("標楷體", FONTSZ)
            Printer.FontName = "標楷體"
            Printer.FontSize = FONTSZ
            Printer.CurrentX = (FldPnt8 - FldPnt1) / 3 * 1.2 + (g.MeasureString(" - ", XFont).Width * 15) + 3
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(" - 已付貨款")

            XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            Printer.CurrentX = (FldPnt8 - FldPnt1) / 3 * 2.2 - (g.MeasureString(CPPAYA, XFont).Width * 15) - 50
            Printer.CurrentY = CY + 10
            Printer.Print(CPPAYA)                                                '(TEXT)已付一般貨款
            ' The prepaid-balance label and amount are added only when NAVRS is positive. The
            ' label uses the area after the second divider, and CAVRS is right-aligned to end 50
            ' units before FldPnt8.
            If NAVRS > 0 Then           '判斷有無預付款餘額
                XFont = New Drawing.Font("標楷體", FONTSZ)
                Printer.FontName = "標楷體"
                Printer.FontSize = FONTSZ
                Printer.CurrentX = (FldPnt8 - FldPnt1) / 3 * 2.2 + (g.MeasureString(" ", XFont).Width * 15) + 3
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(" 預付款餘額")
                XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                Printer.CurrentX = FldPnt8 - (g.MeasureString(CAVRS, XFont).Width * 15) - 50
                Printer.CurrentY = CY + 10
                Printer.Print(CAVRS)                                                '(TEXT)預付款餘額
            End If
            PAGEREST = PAGEREST - LINH
            CY = CY + LINH

            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            LINH = 250
            XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            Printer.FontBold = False
            Printer.DrawWidth = 4
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
            Printer.Line(FldPnt9, CY, FldPnt9, CY + LINH)
            Printer.DrawWidth = 2
            Printer.Line((FldPnt8 - FldPnt1) / 3 * 1.2, CY, (FldPnt8 - FldPnt1) / 3 * 1.2, CY + LINH)
            Printer.Line((FldPnt8 - FldPnt1) / 3 * 2.2, CY, (FldPnt8 - FldPnt1) / 3 * 2.2, CY + LINH)
            Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)


            XFont = New Drawing.Font("標楷體", FONTSZ)
            Printer.FontName = "標楷體"
            Printer.FontSize = FONTSZ
            Printer.CurrentX = FldPnt1 + (g.MeasureString(" + ", XFont).Width * 15)
            Printer.CurrentY = CY + 10
            ' Third summary row: the labels are taken from MOURA and MINRA with "+"/"−" prefixes,
            ' and the amounts from COUAA and CINAA.
            Printer.Print(" + " + MOURA)

            XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            Printer.CurrentX = (FldPnt8 - FldPnt1) / 3 * 1.2 - (g.MeasureString(COUAA, XFont).Width * 15) - 50
            Printer.CurrentY = CY + 10
            Printer.Print(COUAA)

            XFont = New Drawing.Font("標楷體", FONTSZ)
            Printer.FontName = "標楷體"
            Printer.FontSize = FONTSZ
            Printer.CurrentX = (FldPnt8 - FldPnt1) / 3 * 1.2 + (g.MeasureString(" - ", XFont).Width * 15) + 3
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(" - " + MINRA)

            XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            Printer.CurrentX = (FldPnt8 - FldPnt1) / 3 * 2.2 - (g.MeasureString(CINAA, XFont).Width * 15) - 50
            Printer.CurrentY = CY + 10
            Printer.Print(CINAA)
            ' When MINAB and MOUAB are both zero, the payable total CBEPAY goes on this third row.
            ' Otherwise the fourth row below is drawn and the total goes there. The two conditions
            ' are exact opposites, so the payable total is printed exactly once.
            If MINAB = 0 And MOUAB = 0 Then
                XFont = New Drawing.Font("標楷體", FONTSZ)
                Printer.FontName = "標楷體"
                Printer.FontSize = FONTSZ
                ' The "payable amount" label is right-aligned to end just before FldPnt8, and
                ' CBEPAY to end 50 units before the right border FldPnt9, so the label sits right
                ' next to its value.
                Printer.CurrentX = FldPnt8 - (g.MeasureString("此單應付金額:", XFont).Width * 15) - 50
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print("此單應付金額:")

                XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                Printer.CurrentX = FldPnt9 - (g.MeasureString(CBEPAY, XFont).Width * 15) - 50
                Printer.CurrentY = CY + 10
                Printer.Print(CBEPAY)                                                '(TEXT)應付貨款總額
            End If  '依單別是否要印應付貨款
            PAGEREST = PAGEREST - LINH
            CY = CY + LINH
            ' Fourth summary row, drawn only when MINAB or MOUAB is non-zero. It repeats the third
            ' row's layout with the MOURB/COUAB and MINRB/CINAB values and then prints the payable
            ' total.
            If Not MINAB = 0 Or Not MOUAB = 0 Then
                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY
                LINH = 250
                XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                Printer.FontBold = False
                Printer.DrawWidth = 4
                Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                Printer.Line(FldPnt9, CY, FldPnt9, CY + LINH)
                Printer.DrawWidth = 2
                Printer.Line((FldPnt8 - FldPnt1) / 3 * 1.2, CY, (FldPnt8 - FldPnt1) / 3 * 1.2, CY + LINH)
                Printer.Line((FldPnt8 - FldPnt1) / 3 * 2.2, CY, (FldPnt8 - FldPnt1) / 3 * 2.2, CY + LINH)
                Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)


                XFont = New Drawing.Font("標楷體", FONTSZ)
                Printer.FontName = "標楷體"
                Printer.FontSize = FONTSZ
                Printer.CurrentX = FldPnt1 + (g.MeasureString(" + ", XFont).Width * 15)
                Printer.CurrentY = CY + 10
                Printer.Print(" + " + MOURB)

                XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                Printer.CurrentX = (FldPnt8 - FldPnt1) / 3 * 1.2 - (g.MeasureString(COUAB, XFont).Width * 15) - 50
                Printer.CurrentY = CY + 10
                Printer.Print(COUAB)

                XFont = New Drawing.Font("標楷體", FONTSZ)
                Printer.FontName = "標楷體"
                Printer.FontSize = FONTSZ
                Printer.CurrentX = (FldPnt8 - FldPnt1) / 3 * 1.2 + (g.MeasureString(" - ", XFont).Width * 15) + 3
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(" - " + MINRB)

                XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                Printer.CurrentX = (FldPnt8 - FldPnt1) / 3 * 2.2 - (g.MeasureString(CINAB, XFont).Width * 15) - 50
                Printer.CurrentY = CY + 10
                Printer.Print(CINAB)
                XFont = New Drawing.Font("標楷體", FONTSZ)
                Printer.FontName = "標楷體"
                Printer.FontSize = FONTSZ
                Printer.CurrentX = FldPnt8 - (g.MeasureString("此單應付金額:", XFont).Width * 15) - 50
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print("此單應付金額:")

                XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                Printer.CurrentX = FldPnt9 - (g.MeasureString(CBEPAY, XFont).Width * 15) - 50
                Printer.CurrentY = CY + 10
                Printer.Print(CBEPAY)                                                '(TEXT)應付貨款總額
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH
            End If  '依單別是否要印應付貨款
            ' When MFT is not "Y", an empty row height is skipped with nothing drawn. When it is
            ' "Y", a horizontal rule closes the table at the current CY, and CY does not move.
            If Not MFT = "Y" Then        '依單別是否要印網註欄?
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH
            Else
                Printer.DrawWidth = 2
                Printer.Line(FldPnt1, CY, FldPnt9, CY)
            End If  '依單別是否要印網註欄
        End If  '依單別結束單身最後一列
        '------------依格式別開始印單身資料---------
        If MTIT = "3" Then
            ' Moves CY and PAGEREST back by the LINH left over from the previous row, before LINH
            ' is reset below, so the total block begins one row higher and overlaps that space.
            PAGEREST = PAGEREST + LINH
            CY = CY - LINH
            Printer.CurrentX = FldPnt1                       '發票資料
            Printer.CurrentY = CY
            LINH = 250
            XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            Printer.FontBold = False
            Printer.DrawWidth = 4
            ' The thick top rule across the full width starts the total block. Only the outer
            ' borders are drawn here, with no column dividers.
            Printer.Line(FldPnt1, CY, FldPnt9, CY)
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
            Printer.Line(FldPnt9, CY, FldPnt9, CY + LINH)
            XFont = New Drawing.Font("標楷體", FONTSZ)
            Printer.FontName = "標楷體"
            Printer.FontSize = FONTSZ
            Printer.CurrentX = FldChr1 + (g.MeasureString(" + ", XFont).Width * 15)
            ' The text is printed 150 units below the block top instead of 10, so the totals line
            ' is lower and partly inside the second of the two rows this block reserves.
            Printer.CurrentY = CY + 150
            Printer.Print("發票總淨額")
            XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            ' The total net amount is right-aligned to end 50 units before (FldPnt9 − FldPnt1)/5 ×
            ' 1.5. For example, with a span of 10000 it ends at 3000 − 50 = 2950.
            Printer.CurrentX = (FldPnt9 - FldPnt1) / 5 * 1.5 - (g.MeasureString(CTNETA, XFont).Width * 15) - 50
            Printer.CurrentY = CY + 150
            Printer.Print(CTNETA)                                                '(TEXT)小計
            XFont = New Drawing.Font("標楷體", FONTSZ)
            Printer.FontName = "標楷體"
            Printer.FontSize = FONTSZ
            ' The tax label starts at one fifth × 1.8 of the span, and the tax amount CTXAMT is
            ' right-aligned to end 50 units before three fifths of the span.
            Printer.CurrentX = (FldPnt9 - FldPnt1) / 5 * 1.8
            Printer.CurrentY = CY + 150
            Printer.FontSize = FONTSZ
            Printer.Print("  應  稅")
            XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            Printer.CurrentX = (FldPnt9 - FldPnt1) / 5 * 3 - (g.MeasureString(CTXAMT, XFont).Width * 15) - 50 '稅額
            Printer.CurrentY = CY + 150
            Printer.Print(CTXAMT)                                                '(TEXT)稅額
            XFont = New Drawing.Font("標楷體", FONTSZ)
            Printer.FontName = "標楷體"
            Printer.FontSize = FONTSZ
            ' The batch-total label is right-aligned to end exactly at FldPnt8. "NT$" then starts
            ' at FldPnt8, and CTBEPAY is right-aligned against the right border, so all three read
            ' as one line.
            Printer.CurrentX = (FldPnt8) - (g.MeasureString(" 此批應付款總額 ... ", XFont).Width * 15)
            Printer.CurrentY = CY + 150
            Printer.FontSize = FONTSZ
            Printer.Print(" 此批應付款總額 ... ")
            XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            Printer.CurrentX = (FldPnt8)
            Printer.CurrentY = CY + 150
            Printer.Print("NT$")
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            Printer.CurrentX = FldPnt9 - (g.MeasureString(CTBEPAY, XFont).Width * 15) - 50 '發票金額
            Printer.CurrentY = CY + 150
            Printer.Print(CTBEPAY)                                                '(TEXT)2:小計 3:總計
            ' The block takes two row heights. The first advance comes after the text and the
            ' second after the borders, so PAGEREST drops by 2 × 250 after the first LINH was
            ' given back.
            PAGEREST = PAGEREST - LINH
            CY = CY + LINH
            Printer.DrawWidth = 4
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
            Printer.Line(FldPnt9, CY, FldPnt9, CY + LINH)
            ' A short rule from FldPnt8 to FldPnt9, 170 units into the second row, underlines the
            ' "NT$" total. It is drawn at the width of 4 still in effect.
            Printer.Line(FldPnt8, CY + 170, FldPnt9, CY + 170)
            PAGEREST = PAGEREST - LINH
            CY = CY + LINH
            ' The bottom rule across the full width closes the form at the final CY.
            Printer.Line(FldPnt1, CY, FldPnt9, CY)
        End If  '單身3結束

    End Sub

End Class
