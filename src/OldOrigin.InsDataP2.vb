' Draws the insurance-application section of a printed form onto the shared Printer surface. It
' continues a ruled table whose column positions (FldPnt2 through FldPnt11), row height LINH and
' vertical cursor CY belong to the OldOrigin form. The single routine works down the page one row
' at a time. Each row gets thick outer verticals and thinner inner verticals, plus a horizontal
' rule at its top where a new block begins; then fixed labels and form text-box contents are
' printed at offsets from the column positions. Each row ends by advancing CY and reducing
' PAGEREST by the same height, so the caller must set CY, LINH, PAGEREST and the FldPnt values
' before calling. Along the way it also sets the form's InsuAmt from the invoice-value and
' percentage boxes.
Imports ADODB
Imports JRO

Partial Public Class OldOrigin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The method advances CY by two rows of 1.5 times LINH and twenty-one rows of LINH, 24 times
    ''' LINH in all, and reduces PAGEREST by the same amount. For example, with LINH at 300, CY
    ''' grows by 7200 and PAGEREST shrinks by 7200. Nothing here compares PAGEREST against the
    ''' needed height, so the caller alone decides whether the section fits on the current page.
    ''' </summary>
    Sub InsDataP2()
        ' Width 4 is used only for the two outer edges at FldPnt11 and FldPnt2. It must drop back
        ' to 1 before the inner lines, or every rule on the row would come out thick. The same
        ' switch repeats on every row below.
        Printer.DrawWidth = 4
        ' This first row is 1.5 times LINH tall, so its verticals run down LINH*1.5 and its text
        ' sits at CY+150 instead of the CY+20 used by the normal rows.
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH * 1.5)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH * 1.5)
        Printer.DrawWidth = 1
        ' A horizontal rule across the full width, from FldPnt2 to FldPnt11, opens a new block.
        ' Rows that skip this rule join visually with the row above.
        Printer.Line(FldPnt2, CY, FldPnt11, CY)
        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH * 1.5)
        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH * 1.5)
        Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH * 1.5)
        ' Font name and size are set again before every Print, so each cell does not depend on the
        ' font left by the previous cell or by the caller. Removing a pair makes that cell inherit
        ' whatever was set last.
        Printer.FontName = "TIMES NEW ROMAN"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt2 + 300
        Printer.CurrentY = CY + 150
        Printer.Print("L/C NO.")
        Printer.FontName = "TIMES NEW ROMAN"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt3 + 100
        Printer.CurrentY = CY + 150
        ' Text811 is printed exactly as typed, starting 100 past FldPnt3. Its length is not
        ' checked, so long text can run over the FldPnt4 divider.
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

        ' CY and PAGEREST always move by the same amount, which keeps the caller's remaining-space
        ' count in step with the drawing cursor.
        CY = CY + LINH * 1.5
        PAGEREST = PAGEREST - LINH * 1.5
        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt2, CY, FldPnt11, CY)
        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
        Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH)
        ' The Chinese labels use the CJK font named here, and the Latin labels and values switch
        ' back to Times New Roman each time.
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        Printer.Print("發 票 金 額")
        Printer.FontName = "TIMES NEW ROMAN"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt3 + 100
        Printer.CurrentY = CY + 20
        ' The invoice value is printed as typed, with only "USD " added. Unlike the insured amount
        ' it is not reformatted, so "10000" prints as "USD 10000".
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
        ' The insured-amount cell in this Chinese-label row is printed empty; the computed figure
        ' appears in the next row, beside the English labels.
        Printer.Print("")
        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        ' No horizontal rule is drawn here, so this row and the one above read as one two-line
        ' cell: Chinese label on top, English label below.
        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
        Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH)
        Printer.FontName = "TIMES NEW ROMAN"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        Printer.Print("Invoice Value")
        Printer.FontName = "TIMES NEW ROMAN"
        Printer.FontSize = 10
        ' The percentage text starts 1500 to the left of the FldPnt4 divider, inside the
        ' invoice-value area. The conditions rows below reuse the same offset for their second
        ' clause name.
        Printer.CurrentX = FldPnt4 - 1500
        Printer.CurrentY = CY + 20
        ' Trim changes only the printed label; the calculation below reads Text814.Text directly.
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
        ' InsuAmt is set as a side effect of printing, and it is 0 unless both the percentage box
        ' and the invoice box pass IsNumeric. Because And is used rather than AndAlso, both checks
        ' always run.
        If IsNumeric(Text814.Text) And IsNumeric(Text813.Text) Then
            ' The markup is rounded to three decimals before it is added to the invoice value.
            ' Example: invoice 10000 and percentage 10 give 10000 + 1000 = 11000, printed as "USD
            ' 11,000.00". With 333.33 and 10, the markup is 33.333 and InsuAmt is 366.663; only
            ' the printout is cut to 366.66, and the field keeps three decimals.
            InsuAmt = CDbl(Text813.Text) + Math.Round(CDbl(Text813.Text) * CDbl(Text814.Text) / 100, 3)
        Else
            InsuAmt = 0
        End If
        ' The format pattern groups thousands and always shows two decimals, so a zero InsuAmt
        ' from bad input prints as "USD 0.00".
        Printer.Print("USD " & Format(InsuAmt, "##,###,##0.00"))
        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        ' This row opens the conditions block. The inner dividers move to FldPnt4, FldPnt6,
        ' FldPnt8 and FldPnt10, and FldPnt3 and FldPnt7 are no longer drawn from here down.
        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt2, CY, FldPnt11, CY)
        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
        Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH)
        Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)
        Printer.Line(FldPnt10, CY, FldPnt10, CY + LINH)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        ' The left-area text in this row and the next is printed as two separate strings in
        ' adjacent rows, so wording changes must be made to both.
        Printer.Print("保險條件: CIF 出口, 務請依照 L/C 開列條件原樣抄錄以")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt6 + 50
        Printer.CurrentY = CY + 20
        ' These are headers for the columns starting at FldPnt6, FldPnt8 and FldPnt10, with their
        ' English counterparts in the next row. This method prints no values under them.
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
        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        Printer.DrawWidth = 4
        ' This second 1.5-height row keeps its text at CY+20, so the extra height lies below the
        ' text rather than above it.
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH * 1.5)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH * 1.5)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH * 1.5)
        Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH * 1.5)
        Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH * 1.5)
        Printer.Line(FldPnt10, CY, FldPnt10, CY + LINH * 1.5)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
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

        CY = CY + LINH * 1.5
        PAGEREST = PAGEREST - LINH * 1.5
        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        ' This rule runs only from FldPnt4 to FldPnt11 and leaves the left area open, so the
        ' conditions list on the left reads as one block across the rows that follow.
        Printer.Line(FldPnt4, CY, FldPnt11, CY)
        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
        Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH)
        Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)
        Printer.Line(FldPnt10, CY, FldPnt10, CY + LINH)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        ' Conditions rows use three fixed x positions: FldPnt2+10 for the heading, and FldPnt3+300
        ' and FldPnt4-1500 for paired clause names. FldPnt3 has no vertical line in these rows and
        ' serves only as an x position.
        Printer.Print("Conditions:")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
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
        Printer.Print(" 水    險")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt10 + 50
        Printer.CurrentY = CY + 20
        ' This column gets labels on this row and the next, but no converted amount is printed.
        Printer.Print("折合新台幣")
        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
        Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH)
        Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)
        Printer.Line(FldPnt10, CY, FldPnt10, CY + LINH)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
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
        ' Each conditions row pairs one name at FldPnt3+300 with another at FldPnt4-1500, and
        ' where present a right-area label at FldPnt4+50.
        Printer.Print("W. A.")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt10 + 50
        Printer.CurrentY = CY + 20
        Printer.Print("NT$")
        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
        Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH)
        Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)
        Printer.Line(FldPnt10, CY, FldPnt10, CY + LINH)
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
        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        ' A partial rule from FldPnt4 rightward starts a new group in the right-hand grid while
        ' the clause list on the left carries on without a break. The same pattern recurs further
        ' down.
        Printer.Line(FldPnt4, CY, FldPnt11, CY)
        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
        Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH)
        Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)
        Printer.Line(FldPnt10, CY, FldPnt10, CY + LINH)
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
        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
        Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH)
        Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)
        Printer.Line(FldPnt10, CY, FldPnt10, CY + LINH)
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
        Printer.Print("Caluses(Air)")
        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
        Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH)
        Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)
        Printer.Line(FldPnt10, CY, FldPnt10, CY + LINH)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt4 + 50
        Printer.CurrentY = CY + 20
        ' Only a right-area label is printed here; the left area of this row stays empty.
        Printer.Print("Surcharge")

        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt4, CY, FldPnt11, CY)
        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
        Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH)
        Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)
        Printer.Line(FldPnt10, CY, FldPnt10, CY + LINH)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        ' From here down, Text832 through Text841 each fill one row in the left area at
        ' FldPnt2+10, in ascending order, one box per row. The text is not wrapped, so anything
        ' wider than the space up to FldPnt4 crosses the divider.
        Printer.Print(Text832.Text)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt4 + 50
        Printer.CurrentY = CY + 20
        Printer.Print(" 兵    險")

        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
        Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH)
        Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)
        Printer.Line(FldPnt10, CY, FldPnt10, CY + LINH)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        Printer.Print(Text833.Text)
        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
        Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH)
        Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)
        Printer.Line(FldPnt10, CY, FldPnt10, CY + LINH)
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

        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt4, CY, FldPnt11, CY)
        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
        Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH)
        Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)
        Printer.Line(FldPnt10, CY, FldPnt10, CY + LINH)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        Printer.Print(Text835.Text)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt4 + 50
        Printer.CurrentY = CY + 20
        ' This label opens another right-area group marked off by the partial rule above; only
        ' labels are printed here, never sums.
        Printer.Print(" 合    計")

        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
        Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH)
        Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)
        Printer.Line(FldPnt10, CY, FldPnt10, CY + LINH)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        Printer.Print(Text836.Text)

        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
        Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH)
        Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)
        Printer.Line(FldPnt10, CY, FldPnt10, CY + LINH)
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
        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        ' From this row on, the FldPnt6, FldPnt8 and FldPnt10 lines are dropped, so the right area
        ' becomes one wide cell from FldPnt4 to FldPnt11 for the applicant fields.
        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt4, CY, FldPnt11, CY)
        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        Printer.Print(Text838.Text)

        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt4 + 50
        Printer.CurrentY = CY + 20
        ' The applicant label and the signature heading share this row. The applicant fields below
        ' print labels only, and the space beside them is left empty.
        Printer.Print("要保人 Applicant:")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt10 + 50
        Printer.CurrentY = CY + 20
        Printer.Print("簽 名 蓋 章")
        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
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
        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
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
        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        Printer.Print(Text841.Text)
        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        Printer.Print("")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt2 + 250
        Printer.CurrentY = CY + 20
        ' The bracket pairs are plain printed text at FldPnt2+250, not drawn boxes.
        Printer.Print("[  ] 請速出單     [  ] 請先掛保")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt4 + 50
        Printer.CurrentY = CY + 20
        Printer.Print("電話號碼 Telephone No.")
        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        Printer.DrawWidth = 4
        ' This thick rule from FldPnt2 to FldPnt11 closes the bottom of the table. DrawWidth is
        ' still 4 here and is never reset, so the Printer keeps width 4 after this method returns.
        Printer.Line(FldPnt2, CY, FldPnt11, CY)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        ' The sign-off rows below the table start exactly at FldPnt2, without the +10 inset, and
        ' 40 below the rule so the text clears the thick line. The runs of spaces inside the
        ' strings set the gaps between the headings.
        Printer.CurrentX = FldPnt2
        Printer.CurrentY = CY + 40
        Printer.Print("覆核              校對              承辦人")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt4 + 250
        Printer.CurrentY = CY + 40
        Printer.Print("初    核              經手人")
        ' This is the last advance. The second sign-off row is printed after it with no further
        ' advance, so the final CY marks the top of that row and its height is not taken from
        ' PAGEREST.
        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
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
