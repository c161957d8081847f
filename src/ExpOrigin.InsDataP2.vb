' Draws the lower part of a ruled, bilingual insurance application table onto Printer, one row at
' a time. Every row is positioned from CY, and after each row the code raises CY by the row height
' and lowers PAGEREST by the same amount, so both are read on entry and left updated for whatever
' prints next. Column rules and text positions come from the FldPnt values and row heights from
' LINH, which must be set before the call. Most cells get fixed labels, some get the form's text
' boxes, and one gets InsuAmt, computed here from the invoice value and a percentage.
Imports ADODB

Partial Public Class ExpOrigin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no arguments and returns nothing: input is the form's text boxes plus the shared
    ''' layout values, and output is ink on Printer plus updated CY, PAGEREST and InsuAmt. CY moves
    ''' down by 24 LINH in total: two rows of 1.5 LINH and twenty-one of LINH. With LINH = 300, CY
    ''' grows by 7200 and PAGEREST shrinks by 7200. No page break is tested here, so the caller must
    ''' leave at least that much room.
    ''' </summary>
    Public Sub InsDataP2()
        ' The frame edges at FldPnt11 and FldPnt2 are drawn at width 4, then the width drops to 1
        ' for the top rule and inner column lines. If the reset were skipped or moved later, every
        ' inner line would come out thick too.
        Printer.DrawWidth = 4
        ' This first row is 1.5 LINH tall, so its vertical lines reach CY + LINH * 1.5 and its
        ' text sits 150 below CY instead of the 20 used in single-height rows.
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH * 1.5, -1, False, False)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH * 1.5, -1, False, False)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt2, CY, FldPnt11, CY, -1, False, False)
        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH * 1.5, -1, False, False)
        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH * 1.5, -1, False, False)
        Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH * 1.5, -1, False, False)
        ' Font name and size are set again before every Print, even when unchanged, and
        ' CurrentX/CurrentY are set each time too, because Print moves the current position after
        ' output. This keeps every cell independent of the one before it, so cells can be added or
        ' reordered without carrying over a font or position.
        Printer.FontName = "TIMES NEW ROMAN"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt2 + 300
        Printer.CurrentY = CY + 150
        Printer.Print("L/C NO.")
        Printer.FontName = "TIMES NEW ROMAN"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt3 + 100
        Printer.CurrentY = CY + 150
        ' Text811 is printed exactly as typed, starting 100 right of FldPnt3; text wider than the
        ' cell is not cut at the next column line.
        Printer.Print(Text811.Text)
        Printer.FontName = "TIMES NEW ROMAN"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt4 + 300
        Printer.CurrentY = CY + 150
        Printer.Print("I/L NO.")
        Printer.FontName = "TIMES NEW ROMAN"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt7 + 100
        Printer.CurrentY = CY + 150
        Printer.Print(Text812.Text)
        '插入第四行的資料
        CY = CY + LINH * 1.5
        ' PAGEREST falls by exactly the amount CY rose, keeping the two in step. Any change to a
        ' row's height has to be made in both lines.
        PAGEREST = PAGEREST - LINH * 1.5
        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH, -1, False, False)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH, -1, False, False)
        Printer.DrawWidth = 1
        ' A thin top rule spans the full width from FldPnt2 to FldPnt11. The next row draws no top
        ' rule, so these two rows read as one cell holding a label and its second line.
        Printer.Line(FldPnt2, CY, FldPnt11, CY, -1, False, False)
        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, -1, False, False)
        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH, -1, False, False)
        Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH, -1, False, False)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        Printer.Print("發 票 金 額")
        Printer.FontName = "TIMES NEW ROMAN"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt3 + 100
        Printer.CurrentY = CY + 20
        ' The invoice value is printed raw after "USD", unlike the insured amount below: an entry
        ' of 1234.5 appears as "USD 1234.5", without grouping or padding.
        Printer.Print("USD " & Text813.Text)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt4 + 10
        Printer.CurrentY = CY + 20
        Printer.Print("保       額")
        Printer.FontName = "TIMES NEW ROMAN"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt7 + 100
        Printer.CurrentY = CY + 20
        ' The empty Print leaves the insured-amount cell blank on this line; the figure itself is
        ' printed in the same column one row down.
        Printer.Print("")
        '插入第五行的資料
        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        ' No horizontal rule in this row, only verticals, which joins it visually to the row
        ' above.
        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH, -1, False, False)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH, -1, False, False)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, -1, False, False)
        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH, -1, False, False)
        Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH, -1, False, False)
        Printer.FontName = "TIMES NEW ROMAN"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        Printer.Print("Invoice Value")
        Printer.FontName = "TIMES NEW ROMAN"
        Printer.FontSize = 10
        ' FldPnt4 - 1500 places the text to the left of the FldPnt4 line, inside the preceding
        ' cell. The same offset positions the clause labels in rows 8 to 12.
        Printer.CurrentX = FldPnt4 - 1500
        Printer.CurrentY = CY + 20
        ' Trim strips surrounding spaces from the percentage; an empty box still prints, as "Plus
        ' %".
        Printer.Print("Plus " & Trim(Text814.Text) & " %")
        Printer.FontName = "TIMES NEW ROMAN"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt4 + 10
        Printer.CurrentY = CY + 20
        Printer.Print("Insured Amount")
        Printer.FontName = "TIMES NEW ROMAN"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt7 + 100
        Printer.CurrentY = CY + 20
        ' Both boxes must pass IsNumeric, or InsuAmt is set to 0 and prints as "USD 0.00"; an
        ' empty box fails the test. Otherwise InsuAmt is the invoice value plus that percentage of
        ' it, with the added part rounded to 3 decimals. For example, 10000 and 10 give 10000 +
        ' 1000 = 11000, and 333.33 and 10 give 333.33 + 33.333 = 366.663.
        If IsNumeric((Text814.Text)) = True And IsNumeric((Text813.Text)) = True Then
            InsuAmt = CDbl((Text813.Text)) + Math.Round(CDbl((Text813.Text)) * CDbl(Text814.Text) / 100, 3)
        Else
            InsuAmt = 0
        End If

        ' The format shows two decimals with group separators, so 11000 prints as "USD 11,000.00"
        ' and 366.663 as "USD 366.66", while InsuAmt keeps its three-decimal value.
        Printer.Print("USD " & Format(InsuAmt, "##,###,##0.00"))
        '插入第六行的資料
        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH, -1, False, False)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH, -1, False, False)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt2, CY, FldPnt11, CY, -1, False, False)
        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH, -1, False, False)
        ' From this row the inner columns change from FldPnt3/FldPnt7 to FldPnt4, FldPnt6, FldPnt8
        ' and FldPnt10. This gives the right side separate cells, headed here in Chinese and on
        ' the next row in English.
        Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, -1, False, False)
        Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH, -1, False, False)
        Printer.Line(FldPnt10, CY, FldPnt10, CY + LINH, -1, False, False)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        Printer.Print("保險條件: CIF 出口, 務請依照 L/C 開列條件原樣抄錄以")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt6 + 50
        Printer.CurrentY = CY + 20
        Printer.Print("費    率")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt8 + 50
        Printer.CurrentY = CY + 20
        Printer.Print("保     費")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt10 + 50
        Printer.CurrentY = CY + 20
        Printer.Print("外 匯 比 率")
        '插入第七行的資料
        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        Printer.DrawWidth = 4
        ' Row 7 is 1.5 LINH tall like the first row, but its text still starts only 20 below CY,
        ' leaving the extra space under the text.
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH * 1.5, -1, False, False)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH * 1.5, -1, False, False)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH * 1.5, -1, False, False)
        Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH * 1.5, -1, False, False)
        Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH * 1.5, -1, False, False)
        Printer.Line(FldPnt10, CY, FldPnt10, CY + LINH * 1.5, -1, False, False)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        ' Continues the previous row's left-cell sentence; the leading spaces line the text up
        ' under the line above.
        Printer.Print("        : 符銀行要求.")
        Printer.FontName = "TIMES NEW ROMAN"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt6 + 50
        Printer.CurrentY = CY + 20
        Printer.Print("Rate    %")
        Printer.FontName = "TIMES NEW ROMAN"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt8 + 50
        Printer.CurrentY = CY + 20
        Printer.Print("  Premium")
        Printer.FontName = "TIMES NEW ROMAN"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt10 + 50
        Printer.CurrentY = CY + 20
        Printer.Print("  Exch. @")

        '插入第八行的資料
        CY = CY + LINH * 1.5
        PAGEREST = PAGEREST - LINH * 1.5
        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH, -1, False, False)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH, -1, False, False)
        Printer.DrawWidth = 1
        ' The top rule starts at FldPnt4, not FldPnt2, so the left block stays open while the
        ' right side is closed off. Rows 11, 14, 17 and 20 repeat this, splitting the right side
        ' into groups of three rows.
        Printer.Line(FldPnt4, CY, FldPnt11, CY, -1, False, False)
        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH, -1, False, False)
        Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, -1, False, False)
        Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH, -1, False, False)
        Printer.Line(FldPnt10, CY, FldPnt10, CY + LINH, -1, False, False)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        Printer.Print("Conditions:")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        ' Clause labels use FldPnt3 + 300 only as an x-position; no FldPnt3 line is drawn in these
        ' rows.
        Printer.CurrentX = FldPnt3 + 300
        Printer.CurrentY = CY + 20
        Printer.Print("Clauses(A)")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt4 - 1500
        Printer.CurrentY = CY + 20
        Printer.Print("All  Risks")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt4 + 50
        Printer.CurrentY = CY + 20
        ' Labels at FldPnt4 + 50 name what the right-hand group of rows covers; several are
        ' printed with leading spaces for alignment within the cell.
        Printer.Print(" 水    險")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt10 + 50
        Printer.CurrentY = CY + 20
        Printer.Print("折合新台幣")
        '插入第九行的資料
        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH, -1, False, False)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH, -1, False, False)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH, -1, False, False)
        Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, -1, False, False)
        Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH, -1, False, False)
        Printer.Line(FldPnt10, CY, FldPnt10, CY + LINH, -1, False, False)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        ' An empty Print leaves the left column blank on this row while still moving the print
        ' position; the visible cells follow.
        Printer.Print("")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt3 + 300
        Printer.CurrentY = CY + 20
        Printer.Print("Clauses(B)")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt4 - 1500
        Printer.CurrentY = CY + 20
        Printer.Print("W. A.")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt10 + 50
        Printer.CurrentY = CY + 20
        ' The NT$ label sits under the FldPnt10 heading from row 8; the converted amount is not
        ' filled in by this method.
        Printer.Print("NT$")
        '插入第十行的資料
        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH, -1, False, False)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH, -1, False, False)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH, -1, False, False)
        Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, -1, False, False)
        Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH, -1, False, False)
        Printer.Line(FldPnt10, CY, FldPnt10, CY + LINH, -1, False, False)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        Printer.Print("")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt3 + 300
        Printer.CurrentY = CY + 20
        Printer.Print("Clauses(C)")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt4 - 1500
        Printer.CurrentY = CY + 20
        Printer.Print("F.P.A")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt4 + 50
        Printer.CurrentY = CY + 20
        Printer.Print("  Marine")
        '插入第11行的資料
        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH, -1, False, False)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH, -1, False, False)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt4, CY, FldPnt11, CY, -1, False, False)
        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH, -1, False, False)
        Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, -1, False, False)
        Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH, -1, False, False)
        Printer.Line(FldPnt10, CY, FldPnt10, CY + LINH, -1, False, False)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        Printer.Print("")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt3 + 300
        Printer.CurrentY = CY + 20
        Printer.Print("WAR")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt4 - 1500
        Printer.CurrentY = CY + 20
        Printer.Print("S.R.C.C.")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt4 + 50
        Printer.CurrentY = CY + 20
        Printer.Print(" 超齡加費")
        '插入第12行的資料
        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH, -1, False, False)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH, -1, False, False)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH, -1, False, False)
        Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, -1, False, False)
        Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH, -1, False, False)
        Printer.Line(FldPnt10, CY, FldPnt10, CY + LINH, -1, False, False)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        Printer.Print("")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt3 + 300
        Printer.CurrentY = CY + 20
        Printer.Print("Strikes")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt4 - 1500
        Printer.CurrentY = CY + 20
        ' The spelling "Caluses(Air)" is printed as it stands.
        Printer.Print("Caluses(Air)")
        '插入第13行的資料
        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH, -1, False, False)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH, -1, False, False)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH, -1, False, False)
        Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, -1, False, False)
        Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH, -1, False, False)
        Printer.Line(FldPnt10, CY, FldPnt10, CY + LINH, -1, False, False)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt4 + 50
        Printer.CurrentY = CY + 20
        Printer.Print("Surcharge")
        '插入第14行的資料
        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH, -1, False, False)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH, -1, False, False)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt4, CY, FldPnt11, CY, -1, False, False)
        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH, -1, False, False)
        Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, -1, False, False)
        Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH, -1, False, False)
        Printer.Line(FldPnt10, CY, FldPnt10, CY + LINH, -1, False, False)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        ' From row 14 to row 23 the left cell of each row is filled from one text box, Text832
        ' through Text841 in order. Reordering these rows changes which box prints where.
        Printer.Print(Text832.Text)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt4 + 50
        Printer.CurrentY = CY + 20
        Printer.Print(" 兵    險")
        '插入第15行的資料
        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH, -1, False, False)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH, -1, False, False)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH, -1, False, False)
        Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, -1, False, False)
        Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH, -1, False, False)
        Printer.Line(FldPnt10, CY, FldPnt10, CY + LINH, -1, False, False)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        Printer.Print(Text833.Text)
        '插入第16行的資料
        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH, -1, False, False)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH, -1, False, False)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH, -1, False, False)
        Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, -1, False, False)
        Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH, -1, False, False)
        Printer.Line(FldPnt10, CY, FldPnt10, CY + LINH, -1, False, False)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        Printer.Print(Text834.Text)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt4 + 50
        Printer.CurrentY = CY + 20
        Printer.Print("   WAR")
        '插入第17行的資料
        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH, -1, False, False)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH, -1, False, False)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt4, CY, FldPnt11, CY, -1, False, False)
        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH, -1, False, False)
        Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, -1, False, False)
        Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH, -1, False, False)
        Printer.Line(FldPnt10, CY, FldPnt10, CY + LINH, -1, False, False)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        ' Each of these text boxes is printed as a single Print at a fixed position; long entries
        ' are not wrapped or clipped to the left block.
        Printer.Print(Text835.Text)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt4 + 50
        Printer.CurrentY = CY + 20
        Printer.Print(" 合    計")
        '插入第18行的資料
        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH, -1, False, False)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH, -1, False, False)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH, -1, False, False)
        Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, -1, False, False)
        Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH, -1, False, False)
        Printer.Line(FldPnt10, CY, FldPnt10, CY + LINH, -1, False, False)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        Printer.Print(Text836.Text)
        '插入第19行的資料
        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH, -1, False, False)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH, -1, False, False)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH, -1, False, False)
        Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, -1, False, False)
        Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH, -1, False, False)
        Printer.Line(FldPnt10, CY, FldPnt10, CY + LINH, -1, False, False)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        Printer.Print(Text837.Text)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt4 + 50
        Printer.CurrentY = CY + 20
        Printer.Print("  Total")
        '插入第20行的資料
        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH, -1, False, False)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH, -1, False, False)
        Printer.DrawWidth = 1
        ' From row 20 the FldPnt6, FldPnt8 and FldPnt10 lines stop, so the right side becomes one
        ' wide cell for the applicant, signature, address and telephone labels.
        Printer.Line(FldPnt4, CY, FldPnt11, CY, -1, False, False)
        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH, -1, False, False)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        Printer.Print(Text838.Text)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt4 + 50
        Printer.CurrentY = CY + 20
        Printer.Print("要保人 Applicant:")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt10 + 50
        Printer.CurrentY = CY + 20
        ' The signature label still uses FldPnt10 + 50 as its x-position, even though no FldPnt10
        ' line is drawn in this row.
        Printer.Print("簽 名 蓋 章")
        '插入第21行的資料
        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH, -1, False, False)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH, -1, False, False)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH, -1, False, False)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        Printer.Print(Text839.Text)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt10 + 50
        Printer.CurrentY = CY + 20
        Printer.Print(" Signature")
        '插入第22行的資料
        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH, -1, False, False)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH, -1, False, False)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH, -1, False, False)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        Printer.Print(Text840.Text)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt4 + 50
        Printer.CurrentY = CY + 20
        Printer.Print("地  址 Address:")
        '插入第23行的資料
        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH, -1, False, False)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH, -1, False, False)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH, -1, False, False)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        Printer.Print(Text841.Text)
        '插入第24行的資料
        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH, -1, False, False)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH, -1, False, False)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH, -1, False, False)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        Printer.Print("")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt2 + 250
        Printer.CurrentY = CY + 20
        ' Sits 250 right of the empty Print at FldPnt2 + 10 on the same row; the empty Print
        ' before it has no visible effect, so this text is the only thing in the left cell.
        Printer.Print("[  ] 請速出單     [  ] 請先掛保")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt4 + 50
        Printer.CurrentY = CY + 20
        Printer.Print("電話號碼 Telephone No.")
        '插入第25行的資料
        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        Printer.DrawWidth = 4
        ' A width-4 rule across the full width closes the bottom of the frame. Rows 25 and 26 draw
        ' no vertical lines, so their text sits below the table. DrawWidth is left at 4 on return,
        ' so later drawing code must set its own width.
        Printer.Line(FldPnt2, CY, FldPnt11, CY, -1, False, False)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt2
        ' The text starts 40 below CY, further than the 20 used inside the table, leaving space
        ' under the thick bottom rule.
        Printer.CurrentY = CY + 40
        Printer.Print("覆核              校對              承辦人")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        ' The right-hand group of sign-off labels starts at FldPnt4 + 250, lining it up with the
        ' table's right block above.
        Printer.CurrentX = FldPnt4 + 250
        Printer.CurrentY = CY + 40
        Printer.Print("初    核              經手人")
        '插入第26行的資料
        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        ' CY is not advanced after this last row, so on return CY holds the top of this row rather
        ' than the position below it.
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt2
        Printer.CurrentY = CY + 40
        Printer.Print("簽單")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt4 + 250
        Printer.CurrentY = CY + 40
        Printer.Print("接受要保")
    End Sub
End Class
