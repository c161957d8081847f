' Builds a shipping-order sheet in a new Excel workbook from the form's text boxes, writing one
' row at a time down the sheet. RowTrn is the shared row cursor: each writer raises it before
' addressing a row, so the notes written by SoDataptoExcel36to54 land directly after the marks
' block. PAGEREST starts at PAGEHIGH and loses each row's height as the row is written. LINH is
' measured once in SoDataPtoEXCEL and feeds the height arithmetic in both methods. When the sheet
' is done, Excel is made visible and the form shows CmdEnd.
Partial Public Class ExpOrigin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Excel counterpart of SoDataP: writes the shipping-order sheet from the form fields into a new
    ''' workbook, row by row in SoDataP's order (title, addressee, shipper, consignee, notify party,
    ''' vessel and ports, goods, marks with the totals, then the notes through SoDataptoExcel36to54
    ''' and Text855 to Text866), and leaves Excel open for the user as ExcelJalrinexInvP does.
    ''' Column A holds the labels, B:C the values, D and E the total labels and values.
    ''' </summary>
    Public Sub SoDataPtoEXCEL()
        ' Lbl, Vlu and Must are parallel arrays read with the same k. The first table loops to
        ' Lbl.Length - 1 and reads Vlu and Must at each k, so all three must have the same length.
        ' Lbl and Vlu are then reused for the totals block.
        Dim Lbl() As String
        Dim Vlu() As String
        Dim Must() As Boolean
        Dim k As Integer
        Dim RowH As Double

        FSTPRT = "N" : HAVEPRT = "Y"
        ' PAGEREST is the height still free on the page. It starts at PAGEHIGH, 805, and every row
        ' written here or in SoDataptoExcel36to54 subtracts from it. RowTrn starts at 0 and is
        ' raised before each row is addressed.
        PAGEHIGH = 805 : PAGEREST = PAGEHIGH : RowTrn = 0 : Pag = 1
        XFont = New Font("TIMES NEW ROMAN", 11)
        ' LINH is the height of one character in Times New Roman 11 as measured through g.
        ' SoDataptoExcel36to54 reads it later for its deductions, so it must be set before that
        ' call.
        LINH = g.MeasureString("致", XFont).Height
        ' This is LINH + 70 / 19.627, about LINH + 3.57. With LINH at 17, RowH is about 20.57.
        ' Each label row and marks row uses RowH both as its row height and as its deduction from
        ' PAGEREST.
        RowH = (70 + LINH * 19.627) / 19.627
        ' A new Excel instance is started on each call, with one new workbook whose first sheet
        ' receives every row below.
        oXL = New Microsoft.Office.Interop.Excel.Application
        oBook = oXL.Workbooks.Add
        oSheet = oBook.Worksheets(1)
        ' The widths are set through row-1 cells but apply to whole columns, in Excel's
        ' character-width units. A holds the labels, B and C the values, D the total labels and E
        ' the total values.
        oSheet.Range("A1").ColumnWidth = 21.7
        oSheet.Range("B1").ColumnWidth = 14.6
        oSheet.Range("C1").ColumnWidth = 14.6
        oSheet.Range("D1").ColumnWidth = 7
        oSheet.Range("E1").ColumnWidth = 24
        MTIT = "0"
        ' Every later row is written at RowTrn + 1, so the rows start right after whatever RowTrn
        ' holds when ChtTitleTOExcel returns.
        ChtTitleTOExcel()

        ' The two addressee rows span A:E in 標楷體, as SoDataP prints them.
        For k = 0 To 1
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn : Range2 = "E" & RowTrn
            ' Merging A:E puts each addressee line in one cell spanning the full sheet width, and
            ' the value is written to its first cell, A.
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 1
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            ' Both rows get line style 9 on the left and right edges of A:E. The top edge gets
            ' style 9 on the first row and a continuous line on the second, which separates the
            ' two lines.
            oXL.Range(Range1, Range2).Cells.Borders(7).LineStyle = 9
            oXL.Range(Range1, Range2).Cells.Borders(10).LineStyle = 9
            oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = IIf(k = 0, 9, 1)
            ' These rows are 150 / 19.627 taller than RowH, about 7.64, and PAGEREST loses the
            ' same amount. With RowH at 20.57, each row is about 28.21.
            oXL.Range(Range1).RowHeight = RowH + 150 / 19.627
            If k = 0 Then
                ' Only the S/O number from Text831 is filled in. The gaps for the name and company
                ' are literal spaces in the text.
                oXL.Range(Range1).Value = "致:                 公司              先生/小姐                    S/O NO.:" & Trim(Text831.Text)
            Else
                oXL.Range(Range1).Value = "茲傳上敝公司 B/L 做件明細, 請速回 FAX 或 E-MAIL"
            End If
            PAGEREST = PAGEREST - (RowH + 150 / 19.627)
        Next k

        ' Label, value, and whether the row is written even when the value is blank. A label starts
        ' a new section, which gets a rule above it.
        Lbl = New String() {"SHIPPER:", "", "", "CONSIGNEE:", "", "", "", "", "", "NOTIFY PARTY:", "", "", "", "",
            "船名, 行次:", "裝貨港:", "PLACE OF DELIVERY:", "PORT OF DISCHARGE:", "貨品明細:", "", "", ""}
        Vlu = New String() {Text80.Text, Text81.Text, Text82.Text, Text83.Text, Text84.Text, Text85.Text, Text86.Text,
            Text87.Text, Text88.Text, Text89.Text, Text810.Text, Text811.Text, Text812.Text, Text813.Text,
            Text814.Text, Text815.Text, Text816.Text, Text817.Text, Text818.Text, Text819.Text, Text820.Text, Text821.Text}
        Must = New Boolean() {True, True, True, True, True, True, False, False, False, True, True, False, False, False,
            True, True, True, True, True, True, True, True}
        For k = 0 To Lbl.Length - 1
            ' A row is written when Must is True or when the value holds more than spaces. Blank
            ' optional lines are skipped, and the later rows move up with no gap: with Text86
            ' blank and Text87 filled, Text87 takes the row Text86 would have had. Indexes 0 to 5,
            ' 9, 10 and 14 to 21 are always written.
            If Must(k) Or Trim(Vlu(k)) <> "" Then
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                ' Column A carries a left edge and B:E a right edge, both in style 9, so these
                ' rows form one box down the sheet.
                oXL.Range(Range1).Cells.Borders(7).LineStyle = 9
                oXL.Range(Range1).RowHeight = RowH
                oXL.Range(Range1).Value = Lbl(k)
                Range1 = "B" & RowTrn : Range2 = "E" & RowTrn
                ' Each value spans the merged B:E, so a long line uses the full width. The value
                ' is trimmed before it is written.
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 1
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1, Range2).Cells.Borders(10).LineStyle = 9
                oXL.Range(Range1).Value = Trim(Vlu(k))
                ' Only rows with a label get a continuous top edge across A:E. That rule divides
                ' the sheet into shipper, consignee, notify party and the single-line sections.
                ' Continuation rows with an empty label get no rule.
                If Lbl(k) <> "" Then oXL.Range("A" & RowTrn, Range2).Cells.Borders(8).LineStyle = 1
                PAGEREST = PAGEREST - RowH
            End If
        Next k

        ' Marks in A:C with the totals beside them in D and E.
        Lbl = New String() {"總件數:", "總毛重:", "總材積:", "運費:"}
        ' Each total joins two trimmed boxes with a space, so 120 and CTNS give "120 CTNS". When
        ' both boxes are blank, the value is a single space. Freight uses Text829 alone.
        Vlu = New String() {Trim(Text823.Text) & " " & Trim(Text824.Text), Trim(Text825.Text) & " " & Trim(Text826.Text),
            Trim(Text827.Text) & " " & Trim(Text828.Text), Trim(Text829.Text)}
        ' Mrk holds the four marks lines. Row k pairs mark k with total label k and total value k,
        ' so the three arrays must stay aligned by index.
        Dim Mrk() As String = {Text832.Text, Text833.Text, Text834.Text, Text835.Text}
        ' All four rows are always written, even when a mark or a total is blank.
        For k = 0 To 3
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Cells.Borders(7).LineStyle = 9
            oXL.Range(Range1).RowHeight = RowH
            ' Only the first row carries the 嘜頭: label in column A.
            oXL.Range(Range1).Value = IIf(k = 0, "嘜頭:", "")
            Range1 = "B" & RowTrn : Range2 = "C" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            ' Range2 is the C cell here, so the continuous right edge falls on the marks cell and
            ' separates the marks from the totals columns.
            oXL.Range(Range2).Cells.Borders(10).LineStyle = 1
            oXL.Range(Range1).Value = Trim(Mrk(k))
            oXL.Range("D" & RowTrn).Font.Name = "TIMES NEW ROMAN"
            oXL.Range("D" & RowTrn).Font.Size = 11
            oXL.Range("D" & RowTrn).Value = Lbl(k)
            oXL.Range("E" & RowTrn).Font.Name = "TIMES NEW ROMAN"
            oXL.Range("E" & RowTrn).Font.Size = 11
            ' Column E gets the outer right edge in style 9, matching the right edge drawn on B:E
            ' in the rows above.
            oXL.Range("E" & RowTrn).Cells.Borders(10).LineStyle = 9
            oXL.Range("E" & RowTrn).Value = Vlu(k)
            ' The first row gets a continuous rule across A:E to open the block. The last row gets
            ' a continuous bottom edge under D:E only, closing the totals.
            If k = 0 Then oXL.Range("A" & RowTrn, "E" & RowTrn).Cells.Borders(8).LineStyle = 1
            If k = 3 Then oXL.Range("D" & RowTrn, "E" & RowTrn).Cells.Borders(9).LineStyle = 1
            PAGEREST = PAGEREST - RowH
        Next k

        ' The notes continue from RowTrn, which now points at the last marks row. This call raises
        ' RowTrn once per note row it writes, and it reads the LINH set above.
        SoDataptoExcel36to54()

        ' Text855 to Text866 are found by name, so k = 55 looks up Text855, and each of these
        ' names must exist in the form's own Controls collection. Only lines that hold more than
        ' spaces get a row.
        For k = 55 To 66
            If Trim(Me.Controls("Text8" & k).Text) <> "" Then
                RowTrn = RowTrn + 1
                ' Column A gets a continuous left edge and B:E a continuous right edge. These are
                ' the same box sides SoDataptoExcel36to54 draws, so these lines extend that box.
                oXL.Range("A" & RowTrn).Cells.Borders(7).LineStyle = 1
                oXL.Range("A" & RowTrn).RowHeight = RowH
                Range1 = "B" & RowTrn : Range2 = "E" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 1
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1, Range2).Cells.Borders(10).LineStyle = 1
                oXL.Range(Range1).Value = Trim(Me.Controls("Text8" & k).Text)
                PAGEREST = PAGEREST - RowH
            End If
        Next k
        ' The row written last gets a style 9 bottom edge across A:E, whether it came from this
        ' loop or from SoDataptoExcel36to54. If that row already had a bottom edge, this one
        ' replaces it.
        oXL.Range("A" & RowTrn, "E" & RowTrn).Cells.Borders(9).LineStyle = 9

        ' The sheet prints on A4 paper. The margins are in points, as Excel's PageSetup takes
        ' them, and the right margin is 1 point so the five columns keep the most width.
        oSheet.PageSetup.PaperSize = Microsoft.Office.Interop.Excel.XlPaperSize.xlPaperA4
        oSheet.PageSetup.LeftMargin = 40
        oSheet.PageSetup.RightMargin = 1
        oSheet.PageSetup.TopMargin = 28.8
        oSheet.PageSetup.BottomMargin = 23.2
        ' Excel is left open under the user's control, as for the JALRINEX invoice.
        XlsOpen = "Y" : oXL.UserControl = True : oXL.Visible = True
        ' ControlHide runs before CmdEnd is shown. CmdEnd is then made visible with its message
        ' and placed by the numbers below.
        Call ControlHide() : CmdEnd.Visible = True
        CmdEnd.Text = "轉 好 了  !!!  請 點 一 下 這 裏 !!"
        ' Position and size are fixed base numbers scaled by ScrRate vertically and by ScrRate2
        ' horizontally. With ScrRate2 at 0.5, Left is 750 and Width is 1000.
        CmdEnd.Top = ScrRate * 1750
        CmdEnd.Left = ScrRate2 * 1500
        CmdEnd.Height = ScrRate * 500
        CmdEnd.Width = ScrRate2 * 2000
    End Sub

    ''' <summary>
    ''' Writes note lines Text836 to Text854 into rows below RowTrn, one row per line, with column A
    ''' and the merged B:E forming a bordered box. Text836 to Text842 always get a row, even when
    ''' blank. Text843 to Text854 get a row only when they hold more than spaces. The order of the
    ''' blocks fixes the order of the rows on the sheet. On return, RowTrn is the last row written
    ''' and PAGEREST has been reduced once per row.
    ''' </summary>
    Sub SoDataptoExcel36to54()
        ' XFont is replaced with Times New Roman 11 before any measurement. The 標楷體 font set here
        ' is never measured in this method, so the first row's height also comes from Times New
        ' Roman.
        XFont = New Font("標楷體", 11)
        ' RowTrn is raised before the address is built, so each row lands just below the last one
        ' written. It is never reset here, so the starting row comes from the caller.
        RowTrn += 1 : Range1 = "A" & RowTrn
        oXL.Range(Range1).Merge()
        ' Border index 7 is the left edge and line style 1 is a continuous line. Together with the
        ' right edge drawn on B:E, this gives the box its two sides.
        oXL.Range(Range1).Cells.Borders(7).LineStyle = 1
        ' Clears column A so anything left in that cell from an earlier fill does not show beside
        ' the note.
        oXL.Range(Range1).Value = ""
        XFont = New Font("TIMES NEW ROMAN", 11)
        Range1 = "B" & RowTrn : Range2 = "E" & RowTrn
        ' The note spans B to E so one line of text has the full box width.
        oXL.Range(Range1, Range2).Merge()
        ' An alignment of 1 is general alignment, so the cell uses its default placement for the
        ' value type.
        oXL.Range(Range1).HorizontalAlignment = 1
        ' Bold and underline are switched off on every note row, so each line is written as plain
        ' text in those cells.
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        ' Border index 10 is the right edge of B:E, which closes the right side of the box on this
        ' row.
        oXL.Range(Range1, Range2).Cells.Borders(10).LineStyle = 1
        ' This works out to the measured height plus 70/19.627, which is about 3.57 added to one
        ' line of text. For example, a measured height of 17 gives a row height of about 20.57.
        ' Only a single character is measured, so the row always fits one line, whatever the
        ' length of the note.
        oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627 '基本行高
        ' The value is written untrimmed, so any leading spaces in the box stay on the sheet,
        ' unlike the trimmed values in SoDataPtoEXCEL.
        oXL.Range(Range1).Value = Text836.Text
        ' LINH is read here but never set in this method. The deduction does not use the height
        ' measured above. For example, with LINH at 330, each row takes (330 + 70) / 19.627, about
        ' 20.38, off PAGEREST. Every written row deducts the same amount, including rows that hold
        ' a blank note.
        PAGEREST = PAGEREST - ((LINH + 70) / 19.627)
        '--
        XFont = New Font("TIMES NEW ROMAN", 11)
        ' Each block from here through Text842 repeats the first block's steps for the next box. A
        ' change to a row's borders, font or height has to be made in every block to keep the rows
        ' alike.
        RowTrn += 1 : Range1 = "A" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).Cells.Borders(7).LineStyle = 1
        oXL.Range(Range1).Value = ""
        XFont = New Font("TIMES NEW ROMAN", 11)
        Range1 = "B" & RowTrn : Range2 = "E" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(10).LineStyle = 1
        oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627 '基本行高
        oXL.Range(Range1).Value = Text837.Text
        PAGEREST = PAGEREST - ((LINH + 70) / 19.627)
        '--
        XFont = New Font("TIMES NEW ROMAN", 11)
        RowTrn += 1 : Range1 = "A" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).Cells.Borders(7).LineStyle = 1
        oXL.Range(Range1).Value = ""
        XFont = New Font("TIMES NEW ROMAN", 11)
        Range1 = "B" & RowTrn : Range2 = "E" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(10).LineStyle = 1
        oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627 '基本行高
        oXL.Range(Range1).Value = Text838.Text
        PAGEREST = PAGEREST - ((LINH + 70) / 19.627)
        '--
        XFont = New Font("TIMES NEW ROMAN", 11)
        RowTrn += 1 : Range1 = "A" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).Cells.Borders(7).LineStyle = 1
        oXL.Range(Range1).Value = ""
        XFont = New Font("TIMES NEW ROMAN", 11)
        Range1 = "B" & RowTrn : Range2 = "E" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(10).LineStyle = 1
        oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627 '基本行高
        oXL.Range(Range1).Value = Text839.Text
        PAGEREST = PAGEREST - ((LINH + 70) / 19.627)
        '--
        XFont = New Font("TIMES NEW ROMAN", 11)
        RowTrn += 1 : Range1 = "A" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).Cells.Borders(7).LineStyle = 1
        oXL.Range(Range1).Value = ""
        XFont = New Font("TIMES NEW ROMAN", 11)
        Range1 = "B" & RowTrn : Range2 = "E" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(10).LineStyle = 1
        oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627 '基本行高
        oXL.Range(Range1).Value = Text840.Text
        PAGEREST = PAGEREST - ((LINH + 70) / 19.627)
        '--
        XFont = New Font("TIMES NEW ROMAN", 11)
        RowTrn += 1 : Range1 = "A" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).Cells.Borders(7).LineStyle = 1
        oXL.Range(Range1).Value = ""
        XFont = New Font("TIMES NEW ROMAN", 11)
        Range1 = "B" & RowTrn : Range2 = "E" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(10).LineStyle = 1
        oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627 '基本行高
        oXL.Range(Range1).Value = Text841.Text
        PAGEREST = PAGEREST - ((LINH + 70) / 19.627)
        '--
        XFont = New Font("TIMES NEW ROMAN", 11)
        RowTrn += 1 : Range1 = "A" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).Cells.Borders(7).LineStyle = 1
        oXL.Range(Range1).Value = ""
        XFont = New Font("TIMES NEW ROMAN", 11)
        Range1 = "B" & RowTrn : Range2 = "E" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(10).LineStyle = 1
        oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627 '基本行高
        oXL.Range(Range1).Value = Text842.Text
        PAGEREST = PAGEREST - ((LINH + 70) / 19.627)
        '--
        If Trim(Text843.Text) <> "" Then
            XFont = New Font("TIMES NEW ROMAN", 11)
            RowTrn += 1 : Range1 = "A" & RowTrn
            oXL.Range(Range1).Merge()
            oXL.Range(Range1).Cells.Borders(7).LineStyle = 1
            oXL.Range(Range1).Value = ""
            XFont = New Font("TIMES NEW ROMAN", 11)
            Range1 = "B" & RowTrn : Range2 = "E" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 1
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1, Range2).Cells.Borders(10).LineStyle = 1
            oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627 '基本行高
            oXL.Range(Range1).Value = Text843.Text
            ' A row deducts from PAGEREST only when it is written, so the total taken is the
            ' number of rows produced times (LINH + 70) / 19.627. With the 7 fixed rows, 3 filled
            ' optional rows and LINH at 17, that is 10 times about 4.43, about 44.3.
            PAGEREST = PAGEREST - ((LINH + 70) / 19.627)
        End If
        '--
        If Trim(Text844.Text) <> "" Then
            XFont = New Font("TIMES NEW ROMAN", 11)
            RowTrn += 1 : Range1 = "A" & RowTrn
            oXL.Range(Range1).Merge()
            oXL.Range(Range1).Cells.Borders(7).LineStyle = 1
            oXL.Range(Range1).Value = ""
            XFont = New Font("TIMES NEW ROMAN", 11)
            Range1 = "B" & RowTrn : Range2 = "E" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 1
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1, Range2).Cells.Borders(10).LineStyle = 1
            oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627 '基本行高
            oXL.Range(Range1).Value = Text844.Text
            PAGEREST = PAGEREST - ((LINH + 70) / 19.627)
        End If
        '--
        If Trim(Text845.Text) <> "" Then
            XFont = New Font("TIMES NEW ROMAN", 11)
            RowTrn += 1 : Range1 = "A" & RowTrn
            oXL.Range(Range1).Merge()
            oXL.Range(Range1).Cells.Borders(7).LineStyle = 1
            oXL.Range(Range1).Value = ""
            XFont = New Font("TIMES NEW ROMAN", 11)
            Range1 = "B" & RowTrn : Range2 = "E" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 1
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1, Range2).Cells.Borders(10).LineStyle = 1
            oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627 '基本行高
            oXL.Range(Range1).Value = Text845.Text
            PAGEREST = PAGEREST - ((LINH + 70) / 19.627)
        End If
        '--
        If Trim(Text846.Text) <> "" Then
            XFont = New Font("TIMES NEW ROMAN", 11)
            RowTrn += 1 : Range1 = "A" & RowTrn
            oXL.Range(Range1).Merge()
            oXL.Range(Range1).Cells.Borders(7).LineStyle = 1
            oXL.Range(Range1).Value = ""
            XFont = New Font("TIMES NEW ROMAN", 11)
            Range1 = "B" & RowTrn : Range2 = "E" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 1
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1, Range2).Cells.Borders(10).LineStyle = 1
            oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627 '基本行高
            oXL.Range(Range1).Value = Text846.Text
            PAGEREST = PAGEREST - ((LINH + 70) / 19.627)
        End If
        '--
        If Trim(Text847.Text) <> "" Then
            XFont = New Font("TIMES NEW ROMAN", 11)
            RowTrn += 1 : Range1 = "A" & RowTrn
            oXL.Range(Range1).Merge()
            oXL.Range(Range1).Cells.Borders(7).LineStyle = 1
            oXL.Range(Range1).Value = ""
            XFont = New Font("TIMES NEW ROMAN", 11)
            Range1 = "B" & RowTrn : Range2 = "E" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 1
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1, Range2).Cells.Borders(10).LineStyle = 1
            oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627 '基本行高
            oXL.Range(Range1).Value = Text847.Text
            PAGEREST = PAGEREST - ((LINH + 70) / 19.627)
        End If
        '--
        If Trim(Text848.Text) <> "" Then
            XFont = New Font("TIMES NEW ROMAN", 11)
            RowTrn += 1 : Range1 = "A" & RowTrn
            oXL.Range(Range1).Merge()
            oXL.Range(Range1).Cells.Borders(7).LineStyle = 1
            oXL.Range(Range1).Value = ""
            XFont = New Font("TIMES NEW ROMAN", 11)
            Range1 = "B" & RowTrn : Range2 = "E" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 1
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1, Range2).Cells.Borders(10).LineStyle = 1
            oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627 '基本行高
            oXL.Range(Range1).Value = Text848.Text
            PAGEREST = PAGEREST - ((LINH + 70) / 19.627)
        End If
        '--
        If Trim(Text849.Text) <> "" Then
            XFont = New Font("TIMES NEW ROMAN", 11)
            RowTrn += 1 : Range1 = "A" & RowTrn
            oXL.Range(Range1).Merge()
            oXL.Range(Range1).Cells.Borders(7).LineStyle = 1
            oXL.Range(Range1).Value = ""
            XFont = New Font("TIMES NEW ROMAN", 11)
            Range1 = "B" & RowTrn : Range2 = "E" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 1
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1, Range2).Cells.Borders(10).LineStyle = 1
            oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627 '基本行高
            oXL.Range(Range1).Value = Text849.Text
            PAGEREST = PAGEREST - ((LINH + 70) / 19.627)
        End If
        '--
        If Trim(Text850.Text) <> "" Then
            XFont = New Font("TIMES NEW ROMAN", 11)
            RowTrn += 1 : Range1 = "A" & RowTrn
            oXL.Range(Range1).Merge()
            oXL.Range(Range1).Cells.Borders(7).LineStyle = 1
            oXL.Range(Range1).Value = ""
            XFont = New Font("TIMES NEW ROMAN", 11)
            Range1 = "B" & RowTrn : Range2 = "E" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 1
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1, Range2).Cells.Borders(10).LineStyle = 1
            oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627 '基本行高
            oXL.Range(Range1).Value = Text850.Text
            PAGEREST = PAGEREST - ((LINH + 70) / 19.627)
        End If
        '--
        If Trim(Text851.Text) <> "" Then
            XFont = New Font("TIMES NEW ROMAN", 11)
            RowTrn += 1 : Range1 = "A" & RowTrn
            oXL.Range(Range1).Merge()
            oXL.Range(Range1).Cells.Borders(7).LineStyle = 1
            oXL.Range(Range1).Value = ""
            XFont = New Font("TIMES NEW ROMAN", 11)
            Range1 = "B" & RowTrn : Range2 = "E" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 1
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1, Range2).Cells.Borders(10).LineStyle = 1
            oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627 '基本行高
            oXL.Range(Range1).Value = Text851.Text
            PAGEREST = PAGEREST - ((LINH + 70) / 19.627)
        End If
        '--
        If Trim(Text852.Text) <> "" Then
            XFont = New Font("TIMES NEW ROMAN", 11)
            RowTrn += 1 : Range1 = "A" & RowTrn
            oXL.Range(Range1).Merge()
            oXL.Range(Range1).Cells.Borders(7).LineStyle = 1
            oXL.Range(Range1).Value = ""
            XFont = New Font("TIMES NEW ROMAN", 11)
            Range1 = "B" & RowTrn : Range2 = "E" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 1
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1, Range2).Cells.Borders(10).LineStyle = 1
            oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627 '基本行高
            oXL.Range(Range1).Value = Text852.Text
            PAGEREST = PAGEREST - ((LINH + 70) / 19.627)
        End If
        '--
        If Trim(Text853.Text) <> "" Then
            XFont = New Font("TIMES NEW ROMAN", 11)
            RowTrn += 1 : Range1 = "A" & RowTrn
            oXL.Range(Range1).Merge()
            oXL.Range(Range1).Cells.Borders(7).LineStyle = 1
            oXL.Range(Range1).Value = ""
            XFont = New Font("TIMES NEW ROMAN", 11)
            Range1 = "B" & RowTrn : Range2 = "E" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 1
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1, Range2).Cells.Borders(10).LineStyle = 1
            oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627 '基本行高
            oXL.Range(Range1).Value = Text853.Text
            PAGEREST = PAGEREST - ((LINH + 70) / 19.627)
        End If
        '--
        If Trim(Text854.Text) <> "" Then
            ' Only this last block draws bottom edges. When Text854 is blank, the last note row
            ' written by this method gets no bottom line here.
            XFont = New Font("TIMES NEW ROMAN", 11)
            RowTrn += 1 : Range1 = "A" & RowTrn
            oXL.Range(Range1).Merge()
            oXL.Range(Range1).Cells.Borders(7).LineStyle = 1
            ' The bottom edge on column A closes the box under the left cell of the final row.
            oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
            oXL.Range(Range1).Value = ""
            XFont = New Font("TIMES NEW ROMAN", 11)
            Range1 = "B" & RowTrn : Range2 = "E" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 1
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1, Range2).Cells.Borders(10).LineStyle = 1
            ' The bottom edge across B:E finishes the bottom line of the box, in step with the
            ' edge drawn on column A just above.
            oXL.Range(Range1, Range2).Cells.Borders(9).LineStyle = 1
            oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627 '基本行高
            oXL.Range(Range1).Value = Text854.Text
            PAGEREST = PAGEREST - ((LINH + 70) / 19.627)
        End If
    End Sub

End Class
