' Writes a fixed nine-row bordered block onto the Excel worksheet held in oXL, starting at the
' shared row counter RowTrn. The block holds the L/C NO. and I/L NO. line, then invoice value with
' a percentage mark-up and the insured amount computed from it, then a grid of cover clauses with
' premium, rate and exchange headings. Every cell follows one sequence: merge a column span of row
' RowTrn, set font, alignment and four edge borders, size the row from a text measurement made
' with g and XFont, then write a literal or a form TextBox value. After each row RowTrn moves down
' one and PAGEREST shrinks by an amount derived from LINH, so callers can track how much page
' space remains.
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class ExpOrigin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no arguments and returns nothing. All input comes from the form's Text811 to Text814
    ''' boxes and from shared fields. All output is side effects on oXL, RowTrn, PAGEREST, XFont,
    ''' Range1, Range2 and InsuAmt. oXL, g, RowTrn and LINH must be set before the call, and RowTrn
    ''' ends on the row just below the block. The rows are written top to bottom in a fixed order,
    ''' and each row's top edges are written after the previous row's bottom edges. Because those
    ''' are the same lines, reordering rows changes which lines actually show between them.
    ''' </summary>
    Public Sub InsDataPToExcel20()


        ' XFont is a shared field, so this assignment also replaces the font that any later code
        ' sees. Here it serves only as the measuring font for row heights. The fonts shown in
        ' cells are set by name for each span below. The measured height stays that of 10-point
        ' Times New Roman even where a span displays 標楷體.
        XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10) 'W3003-W3008
        'W3009-W3008

        Range1 = "C" & RowTrn
        ' First row of the block. Every span below repeats one recipe. Range1 and Range2 name the
        ' left and right cells of a column span on row RowTrn; with RowTrn = 40 this one is
        ' C40:D40. The span is merged, font and alignment go on Range1, the four outer edges go on
        ' the whole span, the row height is set, and the value is written to Range1. On this row
        ' the spans tile C through W without gaps.
        Range2 = "D" & RowTrn
        ' Merging first makes C:D one cell whose contents and display format belong to its
        ' top-left cell. That is why the font settings and the value below address Range1 alone,
        ' while the borders address the whole span.
        oXL.Range(Range1, Range2).Merge()
        ' 1 is Excel's general alignment, under which text is left-aligned and numbers
        ' right-aligned.
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        ' Border codes used throughout are 1 for a continuous line and -4142 for no line. Style 9
        ' appears only on the left edge of column C and the right edge of column W, giving the
        ' block's outer sides a style distinct from the interior lines. Edges between neighbouring
        ' cells are shared, so whichever span sets a shared edge last decides how it looks.
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        ' RowHeight belongs to the whole worksheet row, so every span on a row writes the same
        ' property and only the last assignment in that row counts. The height is the measured
        ' height of the sample text 保單 in XFont plus a fixed offset. g must already reference a
        ' drawing surface or MeasureString cannot run.
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = "L/C NO."

        'W3009
        Range1 = "E" & RowTrn
        ' E:J is the widest value slot on this row and holds the Text811 entry beside the L/C NO.
        ' label.
        Range2 = "J" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        ' The TextBox text is written as it stands, without trimming or checks. An empty box
        ' leaves the merged cell empty while its borders are still drawn.
        oXL.Range(Range1).Value = Text811.Text
        'W3010
        Range1 = "K" & RowTrn
        ' K:M carries the label for the second number on this row. Later rows divide the K to W
        ' stretch differently (K:L, M:N, O:Q, R:W), so vertical lines inside it do not run
        ' straight down the whole block.
        Range2 = "M" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        ' Fixed label; the matching value comes from Text812 in the N:W span.
        oXL.Range(Range1).Value = "I/L NO."
        'W3011
        Range1 = "N" & RowTrn
        ' N:W is the row's last span, so its right edge takes style 9 to finish the outer frame.
        Range2 = "W" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        ' The 1.5 factor makes this row taller than the others. Because this is the last RowHeight
        ' assignment on the row, it overrides the normal height set by the three spans before it.
        ' The PAGEREST step after the row uses the matching 1.5 factor, so the two should be
        ' changed together.
        oXL.Range(Range1).RowHeight = (1.0190044326692822 + g.MeasureString("保單", XFont).Height) * 1.5
        ' Text812 is copied verbatim, the same way as Text811 above.
        oXL.Range(Range1).Value = Text812.Text


        ' Every row ends by moving RowTrn down one, so the next group of spans lands on the
        ' following sheet row. The method advances it nine times in all.
        RowTrn = RowTrn + 1
        ' PAGEREST falls by (20 + LINH) / 19.627 for a normal row and by 1.5 times that for a tall
        ' row like this one. With LINH = 5, a normal row costs 25 / 19.627 ≈ 1.274 and this row
        ' costs 37.5 / 19.627 ≈ 1.911. The deduction is computed from LINH, not from the height
        ' measured with g. Nothing here checks whether PAGEREST has dropped below zero.
        PAGEREST = PAGEREST - (((20.0F + LINH) * 1.5) / 19.627)

        '20150511
        'W3012-W3018
        Range1 = "C" & RowTrn
        ' Second row, holding the Chinese labels for invoice value and insured amount. Every span
        ' here sets its bottom edge to none, and the next row sets its top edges to none as well.
        ' Together the two rows read as one two-line box per column, with the Chinese text above
        ' its English counterpart.
        Range2 = "D" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        ' 標楷體 is used on spans that hold Chinese text. The row height is still measured with the
        ' Times New Roman XFont.
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        ' The spaces between characters are part of the literal and spread the label across the
        ' span.
        oXL.Range(Range1).Value = "發 票 金 額"
        'W3019-W3022
        Range1 = "E" & RowTrn
        Range2 = "J" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        ' Text813 is shown here exactly as typed, with a USD prefix. The same text is parsed as a
        ' number further down to compute InsuAmt. A value that displays fine here but is not
        ' numeric therefore yields an insured amount of zero.
        oXL.Range(Range1).Value = "USD " & Text813.Text
        'W3023-W3024
        Range1 = "K" & RowTrn
        Range2 = "M" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        ' Chinese label above the Insured Amount cell of the next row.
        oXL.Range(Range1).Value = "保       額"
        'W3025-W3027
        Range1 = "N" & RowTrn
        Range2 = "W" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        ' An empty string clears any earlier content of this cell. The borders still give the span
        ' its place in the grid, and the amount itself appears in N:W on the next row.
        oXL.Range(Range1).Value = ""

        RowTrn = RowTrn + 1
        ' Normal-height row, so the deduction carries no 1.5 factor.
        PAGEREST = PAGEREST - ((20.0F + LINH) / 19.627)

        '20150511
        'W3028-W3034
        Range1 = "C" & RowTrn
        ' Third row, with the English counterparts of the row above. Its top edges are all none,
        ' matching the bottom edges the previous row set. Its bottom edges are continuous, closing
        ' each two-line box.
        Range2 = "D" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = "Invoice Value"
        'W3035-W3040
        Range1 = "E" & RowTrn
        ' The E:J slot used above is split here into E:G and H:J. E:G sets its right edge to none
        ' and H:J its left edge to none, so no line divides them and the two texts read as one
        ' phrase under the USD amount.
        Range2 = "G" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        ' The E:G text repeats the C:D label word for word; the mark-up percentage follows it in
        ' H:J.
        oXL.Range(Range1).Value = "Invoice Value"
        'W3041-3042
        Range1 = "H" & RowTrn
        Range2 = "J" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        ' Trim strips spaces around Text814 before it is framed as "Plus … %". A blank box gives
        ' "Plus  %", with two spaces and no number, while InsuAmt below falls back to zero for it.
        oXL.Range(Range1).Value = "Plus " & Trim(Text814.Text) & " %"
        'W3043-W3046
        Range1 = "K" & RowTrn
        Range2 = "M" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        ' English label under 保額, paired with the computed amount in N:W.
        oXL.Range(Range1).Value = "Insured Amount"
        'W3047-W3051
        Range1 = "N" & RowTrn
        ' N:W receives the computed insured amount rather than text from the form.
        Range2 = "W" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        ' Both texts must pass IsNumeric for the amount to be computed. VB's And does not
        ' short-circuit, so both tests always run, and IsNumeric simply returns False for text it
        ' cannot read. IsNumeric and CDbl both follow the current culture's number format, so that
        ' culture governs what counts as valid input here.
        If IsNumeric(Text814.Text) And IsNumeric(Text813.Text) Then
            ' The insured amount is the invoice value plus the mark-up percentage of it, with the
            ' mark-up rounded to three decimals. For example, Text813 = 1234.56 and Text814 = 10
            ' give 1234.56 × 10 / 100 = 123.456, so InsuAmt = 1358.016. InsuAmt is a shared field,
            ' so the value stays set after the method returns.
            InsuAmt = CDbl(Text813.Text) + System.Math.Round(CDbl(Text813.Text) * CDbl(Text814.Text) / 100, 3)
        Else
            ' Any non-numeric input, including an empty box, leads to 0, which prints as USD 0.00
            ' instead of raising an error.
            InsuAmt = 0
        End If
        ' The format groups thousands and shows exactly two decimals, rounding the three-decimal
        ' InsuAmt again for display. So 1358.016 prints as USD 1,358.02 and 11000 as USD
        ' 11,000.00. Because of the USD prefix the cell holds text, not a number Excel can total.
        oXL.Range(Range1).Value = "USD " & Format(InsuAmt, "##,###,##0.00")

        RowTrn = RowTrn + 1
        PAGEREST = PAGEREST - ((20.0F + LINH) / 19.627)
        '20150511
        'W3052-W3055
        Range1 = "C" & RowTrn
        ' Fourth row starts the lower grid. C:J is one wide span for the Chinese conditions note.
        ' The right-hand part is cut into K:L, M:N, O:Q and R:W, a different division from the K:M
        ' and N:W spans above. Top edges are continuous and bottom edges none, so each span opens
        ' a box that the next row continues.
        Range2 = "J" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        ' The note is split across two rows. This literal ends mid-sentence and the C:J span on
        ' the next row supplies the rest, so changing the wording means changing both literals
        ' together.
        oXL.Range(Range1).Value = "保險條件: CIF 出口, 務請依照 L/C 開列條件原樣抄錄以"
        'W3056-W3057
        Range1 = "K" & RowTrn
        ' K:L has no text on this row; writing it still gives this stretch its top and side lines.
        Range2 = "L" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = ""
        'W3058-W3059
        Range1 = "M" & RowTrn
        Range2 = "N" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        ' M:N, O:Q and R:W carry the Chinese headings whose English forms appear on the next row.
        oXL.Range(Range1).Value = "費    率"
        'W3060-W3062
        Range1 = "O" & RowTrn
        Range2 = "Q" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = "保     費"
        'W3063-W3803
        Range1 = "R" & RowTrn
        ' R:W ends the row and carries the style 9 right edge of the frame.
        Range2 = "W" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = "外 匯 比 率"

        RowTrn = RowTrn + 1
        PAGEREST = PAGEREST - ((20.0F + LINH) / 19.627)

        '20150511
        'W3064-W3068
        Range1 = "C" & RowTrn
        ' Fifth row, continuing the boxes opened above, with top edges set to none. No span is
        ' written in K:L on this row, so those two cells keep whatever content and format they
        ' already had. They are bounded on the left by the right edge of C:J and on the right by
        ' the left edge of M:N.
        Range2 = "J" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        ' The leading spaces indent the second half of the note so it sits under the text of the
        ' row above.
        oXL.Range(Range1).Value = "        : 符銀行要求."
        'W3069-W3070
        Range1 = "M" & RowTrn
        Range2 = "N" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        ' M:N leaves its bottom edge at none here. The next row, however, sets the top edge of its
        ' own M:N span to a continuous line. That shared edge is written later, so a line does end
        ' up beneath this cell.
        oXL.Range(Range1).Value = "Rate    %"
        'W3071-W3073
        Range1 = "O" & RowTrn
        Range2 = "Q" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        ' O:Q sets a continuous bottom edge, closing the Premium box on this row.
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = "  Premium"
        'W3074-W3803
        Range1 = "R" & RowTrn
        Range2 = "W" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        ' Another tall row. As the last height assignment on the row, the 1.5 factor overrides the
        ' normal heights set by the spans before it, and the PAGEREST step after the row carries
        ' the matching factor.
        oXL.Range(Range1).RowHeight = (1.0190044326692822 + g.MeasureString("保單", XFont).Height) * 1.5
        oXL.Range(Range1).Value = "  Exch. @"

        RowTrn = RowTrn + 1
        ' With LINH = 0, this row takes 30 / 19.627 ≈ 1.529 from PAGEREST, against ≈ 1.019 for a
        ' normal row.
        PAGEREST = PAGEREST - (((20.0F + LINH) * 1.5) / 19.627)

        '20150511
        'W3075-W3079'W3081-W3085：Clauses(A)、All  Risks
        Range1 = "C" & RowTrn
        ' Sixth row begins the clause list, which fills the C:J side of this row and the next
        ' three with three spans each: C:D, E:G and H:J. Inside C:J the interior edges are none,
        ' and only H:J draws a right edge. The clause names therefore sit in one open area framed
        ' by the style 9 left side and the line after column J.
        Range2 = "D" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = "Conditions:"
        'W3080-W3080
        Range1 = "E" & RowTrn
        Range2 = "G" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        ' Clause names on rows six to nine are fixed literals; no form value chooses among them.
        oXL.Range(Range1).Value = "Clauses(A)"
        'W3081-W3083
        Range1 = "H" & RowTrn
        Range2 = "J" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = "All  Risks"

        '20150511
        'W3084-W3084
        Range1 = "K" & RowTrn
        ' From here the right-hand spans set continuous top edges again, opening a second set of
        ' boxes below the rate and premium headings.
        Range2 = "L" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        ' The leading space offsets the label inside K:L; the paired M:N and O:Q spans on this row
        ' are left empty.
        oXL.Range(Range1).Value = " 水    險"
        'W3085-W3085
        Range1 = "M" & RowTrn
        Range2 = "N" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = ""
        'W3086-W3088
        Range1 = "O" & RowTrn
        Range2 = "Q" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = ""
        'W3089-W3093
        Range1 = "R" & RowTrn
        Range2 = "W" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        ' R:W again keeps the style 9 right edge that closes the frame on this row.
        oXL.Range(Range1).Value = "折合新台幣"

        RowTrn = RowTrn + 1
        PAGEREST = PAGEREST - ((20.0F + LINH) / 19.627)

        '20150511
        'W3094-W3102
        Range1 = "C" & RowTrn
        ' Seventh row, using the same three-span clause layout on the left. On the right only K:L,
        ' O:Q and R:W are written. M:N is skipped on this row, so cells M and N keep their earlier
        ' content and format between the edges drawn by K:L and O:Q.
        Range2 = "D" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = ""
        'W3095-W3096
        Range1 = "E" & RowTrn
        Range2 = "G" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        ' Second clause option, stacked under Clauses(A) in the same E:G column.
        oXL.Range(Range1).Value = "Clauses(B)"

        '20150511
        'W3097-W3099
        Range1 = "H" & RowTrn
        Range2 = "J" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = "W. A."
        'W3100-W3101
        Range1 = "K" & RowTrn
        Range2 = "L" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = ""
        'W3102-W3104
        Range1 = "O" & RowTrn
        Range2 = "Q" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = ""
        'W3105-W3109
        Range1 = "R" & RowTrn
        Range2 = "W" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        ' NT$ sits in the box opened by 折合新台幣 on the row above; this method fills in no amount
        ' after it.
        oXL.Range(Range1).Value = "NT$"

        RowTrn = RowTrn + 1
        PAGEREST = PAGEREST - ((20.0F + LINH) / 19.627)

        '20150511
        'W3110-W3118
        Range1 = "C" & RowTrn
        ' Eighth row. The left clause area still has no top or bottom lines. K:L through R:W set
        ' continuous bottom edges, closing the boxes opened two rows up.
        Range2 = "D" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = ""
        'W3111-W3112
        Range1 = "E" & RowTrn
        Range2 = "G" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        ' Third clause option, completing the A, B, C stack in E:G.
        oXL.Range(Range1).Value = "Clauses(C)"
        'W3113-W3115
        Range1 = "H" & RowTrn
        Range2 = "J" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = "F.P.A"
        'W3116-W3117
        Range1 = "K" & RowTrn
        Range2 = "L" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        ' The leading spaces offset the label inside K:L, as with the other short English labels.
        oXL.Range(Range1).Value = "  Marine"
        'W3118-W3119
        Range1 = "M" & RowTrn
        Range2 = "N" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = ""
        'W3120-W3122
        Range1 = "O" & RowTrn
        Range2 = "Q" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = ""
        'W3123-3127
        Range1 = "R" & RowTrn
        Range2 = "W" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = ""



        RowTrn = RowTrn + 1
        ' Normal-height deduction for the eighth row.
        PAGEREST = PAGEREST - ((20.0F + LINH) / 19.627)

        'w3128-w3136
        Range1 = "C" & RowTrn
        ' Ninth and last row of the block. Every bottom edge is none, so whatever the caller
        ' writes on the next row decides the line under it. K:L to R:W open new boxes with
        ' continuous top edges.
        Range2 = "D" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = ""
        'W3137-W3138
        Range1 = "E" & RowTrn
        ' E:G sets its right edge to a continuous line. The H:J span written next sets its left
        ' edge, which is the same shared edge, to none, and that later setting is the one that
        ' remains.
        Range2 = "G" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = "WAR"

        '20150511
        'W3139-3978
        Range1 = "H" & RowTrn
        Range2 = "J" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        ' H:J keeps a continuous right edge, so the clause area is still closed after column J on
        ' this row.
        oXL.Range(Range1).Value = "S.R.C.C."
        '3142-W3143
        Range1 = "K" & RowTrn
        Range2 = "L" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        ' 超齡加費 fills K:L; its M:N, O:Q and R:W neighbours are written empty but bordered.
        oXL.Range(Range1).Value = " 超齡加費"
        'W3144-W3145
        Range1 = "M" & RowTrn
        Range2 = "N" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = ""
        'W3146-W3148
        Range1 = "O" & RowTrn
        Range2 = "Q" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = ""
        'W3149-3153
        Range1 = "R" & RowTrn
        Range2 = "W" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = ""


        '20150511
        RowTrn = RowTrn + 1
        ' Final deduction, for the ninth row. In total PAGEREST is reduced nine times, two of them
        ' with the 1.5 factor. With LINH = 0 that is 7 × 20 / 19.627 + 2 × 30 / 19.627 = 200 /
        ' 19.627 ≈ 10.19 in all.
        PAGEREST = PAGEREST - ((20.0F + LINH) / 19.627)

    End Sub

End Class
