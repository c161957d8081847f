' Exports the shipping-order data on the OldOrigin form to a new Excel workbook as a framed A4
' sheet, built one row at a time. SoDataPtoEXCEL resets the shared export state, creates the Excel
' objects and calls ChtTitleTOExcel. It then writes the addressee, party, vessel, goods and marks
' rows and passes the row counter to SoDataptoExcel36to54 for the Text8(36) to Text8(54) block
' before adding the notes. Both methods share RowTrn as the last row written and PAGEREST as the
' height left: each row claims RowTrn + 1 and subtracts its height. The block method therefore
' needs oXL to exist and RowTrn to point at the row above it. Every cell is reached through
' oXL.Range, which acts on the active sheet, here the new workbook's first sheet.
#Region "Imports statements"

Imports Microsoft.Office.Interop
Imports ADODB
#End Region

Partial Public Class OldOrigin
    Inherits System.Windows.Forms.Form

#Region "SUB EXCEL"
    ''' <summary>
    ''' Excel counterpart of SoDataP: writes the shipping-order sheet from the form fields into a new
    ''' workbook, row by row in SoDataP's order (title, addressee, shipper, consignee, notify party,
    ''' vessel and ports, goods, marks with the totals, then the notes through SoDataptoExcel36to54
    ''' and Text855 to Text866), and leaves Excel open for the user as ExcelJalrinexInvP does.
    ''' Column A holds the labels, B:C the values, D and E the total labels and values.
    ''' </summary>
    Public Sub SoDataPtoEXCEL()
        ' Lbl, Vlu and Must are parallel arrays. The loop indexes all three by the position in
        ' Lbl, so they must always be extended together and keep equal lengths.
        Dim Lbl() As String
        Dim Vlu() As String
        Dim Must() As Boolean
        Dim k As Integer
        ' RowH is the standard row height for this export, in the same units Excel uses for
        ' RowHeight. It is computed once and reused for every ordinary row.
        Dim RowH As Double

        ' These shared fields are reset on each call. RowTrn starts at 0 so the row counter and
        ' remaining height from an earlier export do not carry over into this sheet.
        FSTPRT = "N" : HAVEPRT = "Y"
        ' PAGEREST starts equal to PAGEHIGH, 805, and every row written below subtracts its own
        ' height from it.
        PAGEHIGH = 805 : PAGEREST = PAGEHIGH : RowTrn = 0 : Pag = 1
        XFont = New Font("TIMES NEW ROMAN", 11)
        ' LINH is the height returned for "致" in the 11-point Times New Roman XFont. Both RowH and
        ' the deductions in SoDataptoExcel36to54 are built from it.
        LINH = g.MeasureString("致", XFont).Height
        ' This simplifies to LINH + 70/19.627, which is LINH + about 3.567. For example, LINH 18
        ' gives RowH 21.567.
        RowH = (70 + LINH * 19.627) / 19.627
        ' A new Excel instance and workbook are created on every call, and oXL, oBook and oSheet
        ' are replaced, so each export opens its own workbook.
        oXL = New Microsoft.Office.Interop.Excel.Application
        oBook = oXL.Workbooks.Add
        ' The new workbook's first sheet is also its active sheet. That is why the later oXL.Range
        ' calls, which act on the active sheet, land on oSheet.
        oSheet = oBook.Worksheets(1)
        ' Setting ColumnWidth on one cell sets it for the whole column. The widths of A to E
        ' together fix how wide the framed sheet prints.
        oSheet.Range("A1").ColumnWidth = 21.7
        oSheet.Range("B1").ColumnWidth = 14.6
        oSheet.Range("C1").ColumnWidth = 14.6
        oSheet.Range("D1").ColumnWidth = 7
        oSheet.Range("E1").ColumnWidth = 24
        ' MTIT is set just before ChtTitleTOExcel is called. Any change to this value should be
        ' checked against that method.
        MTIT = "0"
        ChtTitleTOExcel()

        ' The two addressee rows span A:E in 標楷體, as SoDataP prints them.
        For k = 0 To 1
            ' Each addressee row claims the next row number, so these rows follow whatever rows
            ' ChtTitleTOExcel left in RowTrn.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn : Range2 = "E" & RowTrn
            ' After the merge, the formatting and text are applied to the top-left cell A, which
            ' is the cell the merged A:E area displays.
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 1
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            ' Border index 7 is the left edge, 10 the right edge and 8 the top edge. Together they
            ' frame the row.
            oXL.Range(Range1, Range2).Cells.Borders(7).LineStyle = 9
            oXL.Range(Range1, Range2).Cells.Borders(10).LineStyle = 9
            ' The first addressee row gets a top edge in style 9. The second gets a continuous top
            ' edge (style 1), which draws a rule between the two rows.
            oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = IIf(k = 0, 9, 1)
            ' Addressee rows are taller than RowH by 150/19.627, about 7.643. For example, RowH
            ' 21.567 gives 29.21.
            oXL.Range(Range1).RowHeight = RowH + 150 / 19.627
            If k = 0 Then
                ' The S/O number is trimmed and appended after the fixed header text. A blank
                ' Text831 leaves the header ending in "S/O NO.:".
                oXL.Range(Range1).Value = "致:                 公司              先生/小姐                    S/O NO.:" & Trim(Text831.Text)
            Else
                oXL.Range(Range1).Value = "茲傳上敝公司 B/L 做件明細, 請速回 FAX 或 E-MAIL"
            End If
            ' The same taller height is deducted, so PAGEREST stays in step with the heights
            ' actually set on the sheet.
            PAGEREST = PAGEREST - (RowH + 150 / 19.627)
        Next k

        ' Label, value, and whether the row is written even when the value is blank. A label starts
        ' a new section, which gets a rule above it.
        Lbl = New String() {"SHIPPER:", "", "", "CONSIGNEE:", "", "", "", "", "", "NOTIFY PARTY:", "", "", "", "",
            "船名, 行次:", "裝貨港:", "PLACE OF DELIVERY:", "PORT OF DISCHARGE:", "貨品明細:", "", "", ""}
        ' The values are read raw here. They are trimmed both in the blank test and when written,
        ' so leading and trailing spaces never reach the sheet.
        Vlu = New String() {Text80.Text, Text81.Text, Text82.Text, Text83.Text, Text84.Text, Text85.Text, Text86.Text,
            Text87.Text, Text88.Text, Text89.Text, Text810.Text, Text811.Text, Text812.Text, Text813.Text,
            Text814.Text, Text815.Text, Text816.Text, Text817.Text, Text818.Text, Text819.Text, Text820.Text, Text821.Text}
        ' False entries mark optional continuation lines, namely Text86 to Text88 under CONSIGNEE
        ' and Text811 to Text813 under NOTIFY PARTY. They are skipped when blank, so those
        ' sections shrink with no empty rows. Every other row is written even when blank, which
        ' keeps the layout fixed.
        Must = New Boolean() {True, True, True, True, True, True, False, False, False, True, True, False, False, False,
            True, True, True, True, True, True, True, True}
        ' The loop runs over the length of Lbl. If Vlu or Must were shorter, indexing them would
        ' fail, and extra entries in them would be ignored.
        For k = 0 To Lbl.Length - 1
            ' Or evaluates both sides. That is harmless here because Trim on a string from a text
            ' box has no side effects.
            If Must(k) Or Trim(Vlu(k)) <> "" Then
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                ' Only the label cell in column A gets this alignment. The value area below uses
                ' the general alignment, 1.
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Cells.Borders(7).LineStyle = 9
                oXL.Range(Range1).RowHeight = RowH
                oXL.Range(Range1).Value = Lbl(k)
                ' The value occupies the merged B:E area. Its top-left cell B carries the font,
                ' alignment and text.
                Range1 = "B" & RowTrn : Range2 = "E" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 1
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1, Range2).Cells.Borders(10).LineStyle = 9
                ' A blank required row still gets a merged, framed value area, so the section
                ' keeps its fixed number of rows.
                oXL.Range(Range1).Value = Trim(Vlu(k))
                ' The rule runs from A through E, over both the label and the value area, so a
                ' section divider crosses the full width of the frame.
                If Lbl(k) <> "" Then oXL.Range("A" & RowTrn, Range2).Cells.Borders(8).LineStyle = 1
                ' Each written row deducts RowH. A skipped optional row deducts nothing.
                PAGEREST = PAGEREST - RowH
            End If
        Next k

        ' Marks in A:C with the totals beside them in D and E.
        Lbl = New String() {"總件數:", "總毛重:", "總材積:", "運費:"}
        ' Each total is a quantity and its unit joined by one space; for example, "10" and "CTNS"
        ' give "10 CTNS". The joined string itself is not trimmed again, so two blank fields still
        ' write a single space.
        Vlu = New String() {Trim(Text823.Text) & " " & Trim(Text824.Text), Trim(Text825.Text) & " " & Trim(Text826.Text),
            Trim(Text827.Text) & " " & Trim(Text828.Text), Trim(Text829.Text)}
        ' The four marks lines pair by index with the four total labels, so row k shows Mrk(k) in
        ' B:C beside Lbl(k) and Vlu(k) in D and E.
        Dim Mrk() As String = {Text832.Text, Text833.Text, Text834.Text, Text835.Text}
        ' Exactly four rows are always written here, even when every mark and total is blank, and
        ' each deducts RowH.
        For k = 0 To 3
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Cells.Borders(7).LineStyle = 9
            oXL.Range(Range1).RowHeight = RowH
            ' Only the first row carries the "嘜頭:" label. The three rows below it leave column A
            ' empty under it.
            oXL.Range(Range1).Value = IIf(k = 0, "嘜頭:", "")
            Range1 = "B" & RowTrn : Range2 = "C" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            ' The continuous right edge on C separates the marks from the totals columns D and E.
            oXL.Range(Range2).Cells.Borders(10).LineStyle = 1
            oXL.Range(Range1).Value = Trim(Mrk(k))
            oXL.Range("D" & RowTrn).Font.Name = "TIMES NEW ROMAN"
            oXL.Range("D" & RowTrn).Font.Size = 11
            oXL.Range("D" & RowTrn).Value = Lbl(k)
            oXL.Range("E" & RowTrn).Font.Name = "TIMES NEW ROMAN"
            oXL.Range("E" & RowTrn).Font.Size = 11
            ' Column E takes the outer right frame edge for these rows, in style 9 like the other
            ' right edges.
            oXL.Range("E" & RowTrn).Cells.Borders(10).LineStyle = 9
            oXL.Range("E" & RowTrn).Value = Vlu(k)
            ' A continuous top edge across A:E on the first marks row separates this section from
            ' the goods rows above.
            If k = 0 Then oXL.Range("A" & RowTrn, "E" & RowTrn).Cells.Borders(8).LineStyle = 1
            ' A continuous bottom edge under D:E only closes the totals box after the freight row.
            ' The marks area in A:C stays open to the block below.
            If k = 3 Then oXL.Range("D" & RowTrn, "E" & RowTrn).Cells.Borders(9).LineStyle = 1
            PAGEREST = PAGEREST - RowH
        Next k

        ' At this point RowTrn is the last marks row, so the block starts on the next row. This
        ' call must come after the marks loop and before the notes loop, because all three share
        ' RowTrn and PAGEREST.
        SoDataptoExcel36to54()

        ' k runs from 55 to 66, so the control names built below range from "Text855" to
        ' "Text866".
        For k = 55 To 66
            ' The control is looked up by name in the form's own Controls collection, so each note
            ' box must sit directly on the form under exactly this name. Blank notes are skipped
            ' without using a row.
            If Trim(Me.Controls("Text8" & k).Text) <> "" Then
                RowTrn = RowTrn + 1
                ' Note rows use a continuous left edge and, below, a continuous right edge on B:E,
                ' which continues the frame of the block above.
                oXL.Range("A" & RowTrn).Cells.Borders(7).LineStyle = 1
                oXL.Range("A" & RowTrn).RowHeight = RowH
                Range1 = "B" & RowTrn : Range2 = "E" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 1
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                ' On a multi-cell range, Borders(10) draws only the outer right edge at column E.
                oXL.Range(Range1, Range2).Cells.Borders(10).LineStyle = 1
                oXL.Range(Range1).Value = Trim(Me.Controls("Text8" & k).Text)
                PAGEREST = PAGEREST - RowH
            End If
        Next k
        ' This bottom edge goes on whatever row RowTrn ends on. If no note was written, that is
        ' still the last row of the SoDataptoExcel36to54 block, and this style replaces that row's
        ' bottom edge.
        oXL.Range("A" & RowTrn, "E" & RowTrn).Cells.Borders(9).LineStyle = 9

        ' The page setup is applied after all rows are written. Margins are in points, so 28.8 is
        ' a top margin of 0.4 inch.
        oSheet.PageSetup.PaperSize = Microsoft.Office.Interop.Excel.XlPaperSize.xlPaperA4
        oSheet.PageSetup.LeftMargin = 40
        oSheet.PageSetup.RightMargin = 1
        oSheet.PageSetup.TopMargin = 28.8
        oSheet.PageSetup.BottomMargin = 23.2
        ' Excel is left open under the user's control, as for the JALRINEX invoice.
        XlsOpen = "Y" : oXL.UserControl = True : oXL.Visible = True
        ' The form's other controls are hidden and CmdEnd is shown alone with a "done, please
        ' click here" message, which the user clicks to continue.
        Call ControlHide() : CmdEnd.Visible = True
        CmdEnd.Text = "轉 好 了  !!!  請 點 一 下 這 裏 !!"
        ' Top and height are scaled by ScrRate and left and width by ScrRate2. For example, with
        ' both at 1 the button sits at 1500, 1750 with size 2000 by 500.
        CmdEnd.Top = ScrRate * 1750
        CmdEnd.Left = ScrRate2 * 1500
        CmdEnd.Height = ScrRate * 500
        CmdEnd.Width = ScrRate2 * 2000
    End Sub

    ''' <summary>
    ''' Writes Text8(36) through Text8(54) as one framed block, one sheet row each, starting at the
    ''' row after RowTrn and leaving RowTrn on the last row written. The first seven lines are
    ''' always written, even when blank, so the block has at least seven rows. The other twelve are
    ''' written only when they hold non-blank text. Each written row lowers PAGEREST by the same
    ''' fixed amount.
    ''' </summary>
    Public Sub SoDataptoExcel36to54()


        ' This 標楷體 font is never measured. XFont is replaced with Times New Roman before the first
        ' row height is computed, so only the Times New Roman measurement matters.
        XFont = New Drawing.Font("標楷體", 11)
        ' RowTrn is advanced before any cell is touched, so on entry it must point at the row just
        ' above the block.
        RowTrn += 1 '2
        ' Range1 and Range2 are shared fields reused for every row. Each row sets them again
        ' before use, so their earlier values never matter.
        Range1 = "A" & RowTrn
        ' Column A carries only the left frame line. It is emptied so no earlier content shows
        ' inside the frame.
        oXL.Range(Range1).Merge()
        ' The named XlBordersIndex and XlLineStyle constants here are the same edge and style that
        ' SoDataPtoEXCEL writes as 7 and 1.
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1).Value = ""

        ' XFont must match the cell font set below, because the row height is measured with XFont.
        ' Changing the sheet font without changing XFont leaves rows sized for the wrong font.
        XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
        ' The value area spans B:E, the same columns the caller merges for its value and note
        ' rows, so the block lines up with the rows around it.
        Range1 = "B" & RowTrn
        Range2 = "E" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        ' Font and alignment are set on B alone, the top-left cell, whose formatting the merged
        ' B:E area displays.
        oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        ' xlEdgeRight on the whole B:E range draws only its outer right edge, at column E, closing
        ' the frame opposite the left line in column A.
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
        ' The height is one measured line of "致" plus a fixed 70/19.627, about 3.567. For example,
        ' a measured height of 18 gives 18 + 3.567 = 21.567. It does not depend on the text
        ' written into the row, so every row in the block gets the same height.
        oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627
        ' The text is written after the merge, so it fills the merged B:E area.
        oXL.Range(Range1).Value = Text8(36).Text 'TextBox36
        ' The deduction uses LINH rather than the height just measured. It equals the row height
        ' only when LINH is the measured height times 19.627. For example, LINH 353.286 with a
        ' measured height of 18 gives 18 + 3.567 = 21.567 in both places.
        PAGEREST -= ((LINH + 70) / 19.627)

        ' XFont is rebuilt with the same name and size for every row, so each measured height and
        ' each row height in the block comes out the same.
        XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
        ' Each mandatory row advances RowTrn unconditionally. Seven mandatory rows therefore move
        ' RowTrn by seven; for example, entry at 30 leaves it at 37.
        RowTrn += 1 '3
        Range1 = "A" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1).Value = ""

        ' This second assignment gives the same font as just above, so the measurement below is
        ' unchanged by it.
        XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
        Range1 = "B" & RowTrn
        Range2 = "E" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627
        ' The text is written untrimmed, so leading spaces typed into a mandatory line appear in
        ' the cell. A blank line writes an empty framed row.
        oXL.Range(Range1).Value = Text8(37).Text 'TextBox37
        ' The deduction is the same for every row, whatever the length of the text written.
        PAGEREST -= ((LINH + 70) / 19.627)

        XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
        RowTrn += 1 '4
        Range1 = "A" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1).Value = ""

        XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
        Range1 = "B" & RowTrn
        Range2 = "E" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627
        oXL.Range(Range1).Value = Text8(38).Text 'TextBox38
        PAGEREST -= ((LINH + 70) / 19.627)

        XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
        RowTrn += 1 '5
        Range1 = "A" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1).Value = ""

        XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
        Range1 = "B" & RowTrn
        Range2 = "E" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627
        oXL.Range(Range1).Value = Text8(39).Text 'TextBox39
        PAGEREST -= ((LINH + 70) / 19.627)

        XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
        RowTrn += 1 '6
        Range1 = "A" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1).Value = ""

        XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
        Range1 = "B" & RowTrn
        Range2 = "E" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627
        oXL.Range(Range1).Value = Text8(40).Text 'TextBox40
        PAGEREST -= ((LINH + 70) / 19.627)

        XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
        RowTrn += 1 '7
        Range1 = "A" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1).Value = ""

        XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
        Range1 = "B" & RowTrn
        Range2 = "E" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627
        oXL.Range(Range1).Value = Text8(41).Text 'TextBox41
        PAGEREST -= ((LINH + 70) / 19.627)

        XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
        RowTrn += 1 '8
        Range1 = "A" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1).Value = ""

        XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
        Range1 = "B" & RowTrn
        Range2 = "E" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627
        oXL.Range(Range1).Value = Text8(42).Text 'TextBox42
        PAGEREST -= ((LINH + 70) / 19.627)

        ' Trim makes a line of only spaces count as empty. A skipped line neither advances RowTrn
        ' nor lowers PAGEREST, so later lines move up and no blank rows are left in the block.
        If Trim(Text8(43).Text) <> "" Then 'TextBox43
            ' The test trims, but the value written below does not. A line that holds text still
            ' keeps its leading spaces on the sheet.
            XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
            ' The row numbers trailing the RowTrn lines hold only when every earlier optional line
            ' was filled.
            RowTrn += 1 '9
            Range1 = "A" & RowTrn
            oXL.Range(Range1).Merge()
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlContinuous
            oXL.Range(Range1).Value = ""

            XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
            Range1 = "B" & RowTrn
            Range2 = "E" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
            oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627
            ' This writes the same raw text the caller sees in Text8(43), with only the blank case
            ' filtered out above.
            oXL.Range(Range1).Value = Text8(43).Text 'TextBox43
            ' Only a written optional row lowers PAGEREST. The total deduction for the block is
            ' therefore the fixed per-row amount times seven plus the number of filled optional
            ' lines.
            PAGEREST -= ((LINH + 70) / 19.627)
        End If

        If Trim(Text8(44).Text) <> "" Then 'TextBox44
            XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
            ' The row a line lands on depends on how many earlier optional lines were filled. A
            ' change that assumes fixed rows for these lines would misplace text.
            RowTrn += 1 '10
            Range1 = "A" & RowTrn
            oXL.Range(Range1).Merge()
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlContinuous
            oXL.Range(Range1).Value = ""

            XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
            Range1 = "B" & RowTrn
            Range2 = "E" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
            oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627
            ' Like the other optional lines, this writes the untrimmed text into the merged B:E
            ' area of the row just claimed.
            oXL.Range(Range1).Value = Text8(44).Text 'TextBox44
            PAGEREST -= ((LINH + 70) / 19.627)
        End If

        If Trim(Text8(45).Text) <> "" Then 'TextBox45
            XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
            RowTrn += 1 '11
            Range1 = "A" & RowTrn
            oXL.Range(Range1).Merge()
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlContinuous
            oXL.Range(Range1).Value = ""

            XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
            Range1 = "B" & RowTrn
            Range2 = "E" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
            oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627
            oXL.Range(Range1).Value = Text8(45).Text 'TextBox45
            PAGEREST -= ((LINH + 70) / 19.627)
        End If

        If Trim(Text8(46).Text) <> "" Then 'TextBox46
            XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
            RowTrn += 1 '12
            Range1 = "A" & RowTrn
            oXL.Range(Range1).Merge()
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlContinuous
            oXL.Range(Range1).Value = ""

            XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
            Range1 = "B" & RowTrn
            Range2 = "E" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
            oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627
            oXL.Range(Range1).Value = Text8(46).Text 'TextBox46
            PAGEREST -= ((LINH + 70) / 19.627)
        End If

        If Trim(Text8(47).Text) <> "" Then 'TextBox47
            XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
            RowTrn += 1 '13
            Range1 = "A" & RowTrn
            oXL.Range(Range1).Merge()
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlContinuous
            oXL.Range(Range1).Value = ""

            XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
            Range1 = "B" & RowTrn
            Range2 = "E" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
            oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627
            oXL.Range(Range1).Value = Text8(47).Text 'TextBox47
            PAGEREST -= ((LINH + 70) / 19.627)
        End If

        If Trim(Text8(48).Text) <> "" Then 'TextBox48
            XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
            RowTrn += 1 '14
            Range1 = "A" & RowTrn
            oXL.Range(Range1).Merge()
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlContinuous
            oXL.Range(Range1).Value = ""

            XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
            Range1 = "B" & RowTrn
            Range2 = "E" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
            oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627
            oXL.Range(Range1).Value = Text8(48).Text 'TextBox48
            PAGEREST -= ((LINH + 70) / 19.627)
        End If

        If Trim(Text8(49).Text) <> "" Then 'TextBox49
            XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
            RowTrn += 1 '15
            Range1 = "A" & RowTrn
            oXL.Range(Range1).Merge()
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlContinuous
            oXL.Range(Range1).Value = ""

            XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
            Range1 = "B" & RowTrn
            Range2 = "E" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
            oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627
            oXL.Range(Range1).Value = Text8(49).Text 'TextBox49
            PAGEREST -= ((LINH + 70) / 19.627)
        End If

        If Trim(Text8(50).Text) <> "" Then 'TextBox50
            XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
            RowTrn += 1 '16
            Range1 = "A" & RowTrn
            oXL.Range(Range1).Merge()
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlContinuous
            oXL.Range(Range1).Value = ""

            XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
            Range1 = "B" & RowTrn
            Range2 = "E" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
            oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627
            oXL.Range(Range1).Value = Text8(50).Text 'TextBox50
            PAGEREST -= ((LINH + 70) / 19.627)
        End If

        If Trim(Text8(51).Text) <> "" Then 'TextBox51
            XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
            RowTrn += 1 '17
            Range1 = "A" & RowTrn
            oXL.Range(Range1).Merge()
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlContinuous
            oXL.Range(Range1).Value = ""

            XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
            Range1 = "B" & RowTrn
            Range2 = "E" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
            oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627
            oXL.Range(Range1).Value = Text8(51).Text 'TextBox51
            PAGEREST -= ((LINH + 70) / 19.627)
        End If

        If Trim(Text8(52).Text) <> "" Then 'TextBox52
            XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
            RowTrn += 1 '18
            Range1 = "A" & RowTrn
            oXL.Range(Range1).Merge()
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlContinuous
            oXL.Range(Range1).Value = ""

            XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
            Range1 = "B" & RowTrn
            Range2 = "E" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
            oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627
            oXL.Range(Range1).Value = Text8(52).Text 'TextBox52
            PAGEREST -= ((LINH + 70) / 19.627)
        End If

        If Trim(Text8(53).Text) <> "" Then 'TextBox53
            XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
            RowTrn += 1 '19
            Range1 = "A" & RowTrn
            oXL.Range(Range1).Merge()
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlContinuous
            oXL.Range(Range1).Value = ""

            XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
            Range1 = "B" & RowTrn
            Range2 = "E" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
            oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627
            oXL.Range(Range1).Value = Text8(53).Text 'TextBox53
            PAGEREST -= ((LINH + 70) / 19.627)
        End If

        ' Text8(54) is the only optional line that also closes the frame. For example, entry at 30
        ' with only 44 and 54 filled writes 44 on row 38 and 54, with its bottom edge, on row 39.
        If Trim(Text8(54).Text) <> "" Then 'TextBox54
            XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
            ' When this row is written it becomes the last row of the block, and RowTrn is left on
            ' it for the caller's notes.
            RowTrn += 1 '20
            Range1 = "A" & RowTrn
            oXL.Range(Range1).Merge()
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlContinuous
            ' The bottom frame line is drawn only on this row, so it appears only when Text8(54)
            ' is non-blank. When it is blank, this method draws no bottom edge for the block.
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
            oXL.Range(Range1).Value = ""

            XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
            Range1 = "B" & RowTrn
            Range2 = "E" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
            ' This bottom edge on B:E joins the one on column A, so the closing line runs across A
            ' to E.
            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
            oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627
            ' The bottom edges are set before the text, but order does not matter here because the
            ' value does not change the borders.
            oXL.Range(Range1).Value = Text8(54).Text 'TextBox54
            ' After this row, RowTrn and PAGEREST return to the caller in their updated state, and
            ' the note rows continue from RowTrn + 1.
            PAGEREST -= ((LINH + 70) / 19.627)
        End If

    End Sub
#End Region

End Class
