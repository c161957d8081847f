' Writes the heading rows of an invoice worksheet through Excel interop. ExcelTitle lays down the
' company title block and the document title. Depending on the layout, it then adds a
' buyer/shipment box or a reference line. ExcelClmTle adds the two-row column-header band for the
' goods table. Both methods share form state: they advance RowTrn before each row they write,
' reuse Range1 and Range2 as the current cell addresses, format through oXL and subtract every row
' height from PAGEREST, so whichever runs second starts on the row after the other's last row.
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class OldOrigin
    Inherits Form

    Public Sub ExcelClmTle()
        XFont = New Font("TIMES NEW ROMAN", FONTSZ)
        RowTrn = RowTrn + 1
        Range1 = "A" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        ' Column A is a single cell, so its right edge is set on Range1 itself.
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        ' The outer edges of the band (the top, column A's left and H:I's right) use style 9,
        ' while the dividers between blocks use style 1.
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL.Range(Range1).RowHeight = 15.2851
        oXL.Range(Range1).Value = ""
        Range1 = "B" & RowTrn
        Range2 = "C" & RowTrn
        ' After the merge, writes to Range1 (B) land in the merged cell; the right edge is set on
        ' Range2 because C is the block's right side.
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1).RowHeight = 15.2851
        oXL.Range(Range1).Value = "DESCRIPTION OF GOODS & SPECIFICATION"
        Range1 = "D" & RowTrn
        Range2 = "E" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1).RowHeight = 15.2851
        oXL.Range(Range1).Value = ""
        Range1 = "F" & RowTrn
        Range2 = "G" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1).RowHeight = 15.2851
        oXL.Range(Range1).Value = ""
        Range1 = "H" & RowTrn
        Range2 = "I" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1).RowHeight = 15.2851
        oXL.Range(Range1).Value = ""
        ' The fixed row height is charged to PAGEREST once per row, not once per block.
        PAGEREST = PAGEREST - 15.2851
        XFont = New Font("TIMES NEW ROMAN", FONTSZ)
        RowTrn = RowTrn + 1
        Range1 = "A" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        ' The second row closes the band with a bottom edge where the first row had a top edge;
        ' its labels sit under the same block boundaries.
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL.Range(Range1).RowHeight = 15.2851
        oXL.Range(Range1).Value = "ITEM"
        Range1 = "B" & RowTrn
        Range2 = "C" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1).RowHeight = 15.2851
        oXL.Range(Range1).Value = "BRAND / C.C.C. CODE"
        Range1 = "D" & RowTrn
        Range2 = "E" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1).RowHeight = 15.2851
        oXL.Range(Range1).Value = "QUANTITY/UNIT"
        Range1 = "F" & RowTrn
        Range2 = "G" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1).RowHeight = 15.2851
        oXL.Range(Range1).Value = "UNIT PRICE"
        Range1 = "H" & RowTrn
        Range2 = "I" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1).RowHeight = 15.2851
        oXL.Range(Range1).Value = "AMOUNT"
        PAGEREST = PAGEREST - 15.2851
    End Sub

    ''' <summary>
    ''' Excel counterpart of EngTitle for the invoice sheet: writes the heading rows after RowTrn in
    ''' the layout MTIT picks ("0" company, address, contact line, title and the buyer/shipment box;
    ''' "1" company and title; "2" company, title, our reference and date) and leaves RowTrn on the
    ''' last row written. Each row's height is taken off PAGEREST.
    ''' </summary>
    Public Sub ExcelTitle()
        Dim TleTxt As New List(Of String)
        Dim TleSz As New List(Of Integer)
        Dim LeftTxt() As String = {}
        Dim RightTxt() As String = {}
        Dim k As Integer
        Dim RowH As Double

        ' Any other layout code writes nothing and leaves RowTrn and PAGEREST untouched.
        If MTIT <> "0" And MTIT <> "1" And MTIT <> "2" Then Exit Sub
        ' The company name is the first title row at size 20. Layout "0" appends three size-12
        ' rows, so the loop below writes four rows for "0" and one row for "1" or "2".
        TleTxt.Add(OURCO) : TleSz.Add(20)
        If MTIT = "0" Then
            ' NoTitleHigh is reset only in layout "0", where it collects the heights of these
            ' title rows; other layouts read whatever the last layout "0" call left.
            NoTitleHigh = 0
            TleTxt.Add(OURADD1) : TleSz.Add(12)
            TleTxt.Add(OURADD2) : TleSz.Add(12)
            TleTxt.Add(OURTEL & "   " & OURFAX & "   " & OUREMAIL) : TleSz.Add(12)
            ' This has to run before the title row below, which writes PIQTTLE.
            If ExpTableStru.PRTFORM = "JALRINEX" Or ExpTableStru.PRTFORM = "XLSCBC" Then PIQTTLE = "INVOICE"
        End If
        For k = 0 To TleTxt.Count - 1
            XFont = New Font("TIMES NEW ROMAN", TleSz(k))
            ' Height is a fixed sample string measured in the current font plus a small constant,
            ' so a size-20 row comes out taller than a size-12 row.
            RowH = 1.0190044326692822 + g.MeasureString("INVOICEPKGT", XFont).Height
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn : Range2 = "I" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = TleSz(k)
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = RowH
            ' TOPRINT gates only the text. Merging, font, height and the PAGEREST charge still
            ' happen, so the same rows are reserved whether or not text is written.
            If TOPRINT = "Y" Then oXL.Range(Range1).Value = TleTxt(k)
            PAGEREST = PAGEREST - RowH
            If MTIT = "0" Then NoTitleHigh = NoTitleHigh + RowH
        Next k
        ' Pages after the first leave the room of the address block when Text50 is blank, as
        ' EngTitle does.
        If MTIT <> "0" And Trim(Text50.Text) = "" And NoTitleHigh > 0 Then
            ' The spacer is one row whose height equals the whole stored block: title rows of 25,
            ' 18, 18 and 18 give a single row 79 high.
            RowTrn = RowTrn + 1
            oXL.Range("A" & RowTrn).RowHeight = NoTitleHigh
            PAGEREST = PAGEREST - NoTitleHigh
        End If

        XFont = New Font("TIMES NEW ROMAN", 15)
        RowH = 1.0190044326692822 + g.MeasureString("INVOICEPKGT", XFont).Height
        RowTrn = RowTrn + 1
        Range1 = "A" & RowTrn : Range2 = "I" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 15
        oXL.Range(Range1).Font.Bold = False
        ' Only layout "2" underlines the document title.
        oXL.Range(Range1).Font.Underline = (MTIT = "2")
        oXL.Range(Range1).RowHeight = RowH
        If TOPRINT = "Y" Then oXL.Range(Range1).Value = PIQTTLE
        PAGEREST = PAGEREST - RowH

        If MTIT = "0" Then
            ' Layout "0" pairs twenty left entries with twenty right entries. The loop indexes
            ' RightTxt by LeftTxt's length, so both arrays must keep the same count when entries
            ' are added or removed.
            LeftTxt = New String() {"BUYER'S NAME & ADDRESS  : ", Text827.Text, "", Text828.Text, "", Text829.Text, "", "",
                "PORT OF DEPARTURE & DESTINATION :", "", "FROM " & Text825.Text, "", "TO " & Text826.Text, "",
                "TERMS OF DELIVERY & PAYMENT :", "", Text830.Text, "", Text831.Text, Text832.Text}
            RightTxt = New String() {"INVOICE DATE : " & Text822.Text, "INVOICE NUMBER : " & ExpTableStru.PINO & " [" & ExpTableStru.PKTRN & "]",
                "L/C NO. : " & Text823.Text, "CONTRACT NO. : ", "MARKS & NOS  : ", Text80.Text, Text81.Text, Text82.Text,
                Text83.Text, Text84.Text, Text85.Text, Text86.Text, Text87.Text, Text88.Text,
                Text89.Text, Text810.Text, "TOTAL PACKAGES :", "", Text824.Text, ""}
        End If
        If MTIT = "2" Then
            ' Layout "2" writes one row, with the reference on the left and the date on the right.
            ' Layout "1" leaves both arrays empty, so it writes no box rows.
            LeftTxt = New String() {"OUR REF: " & PPINO & " [" & ExpTableStru.PKTRN & "] "}
            RightTxt = New String() {"DATE: " & Text822.Text}
        End If
        ' The box: buyer side in A:D, invoice side in E:I. Border index 7 is the left edge, 8 the
        ' top, 9 the bottom and 10 the right; style 9 is the outer frame, 1 a thin line.
        XFont = New Font("TIMES NEW ROMAN", 11)
        ' Each k writes one row: left text in A:D, right text in E:I. Each row is charged LINH to
        ' PAGEREST, so layout "0" uses 20 rows and 20 × LINH.
        For k = 0 To LeftTxt.Length - 1
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn : Range2 = "D" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 1
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = LINH
            If TOPRINT = "Y" Then oXL.Range(Range1).Value = LeftTxt(k)
            Range1 = "E" & RowTrn : Range2 = "I" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            ' Layout "2" gives the date cell alignment value 4, where the left side and layout "0"
            ' use 1.
            oXL.Range(Range1).HorizontalAlignment = IIf(MTIT = "2", 4, 1)
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            If TOPRINT = "Y" Then oXL.Range(Range1).Value = RightTxt(k)
            ' Layout "0" draws the box. Each row gets the outer left edge on A, a divider on E and
            ' the outer right edge on I. The first row adds the outer top, and the last row's
            ' outer bottom replaces the thin line set just before it.
            If MTIT = "0" Then
                oXL.Range("A" & RowTrn).Cells.Borders(7).LineStyle = 9
                oXL.Range("E" & RowTrn).Cells.Borders(7).LineStyle = 1
                oXL.Range("I" & RowTrn).Cells.Borders(10).LineStyle = 9
                If k = 0 Then oXL.Range("A" & RowTrn, "I" & RowTrn).Cells.Borders(8).LineStyle = 9
                ' Only the invoice side is ruled between rows, so the buyer side reads as one block.
                oXL.Range(Range1, Range2).Cells.Borders(9).LineStyle = 1
                If k = LeftTxt.Length - 1 Then oXL.Range("A" & RowTrn, "I" & RowTrn).Cells.Borders(9).LineStyle = 9
            Else
                ' Outside layout "0", each box row gets a bottom edge of style -4119 across A:I.
                oXL.Range("A" & RowTrn, "I" & RowTrn).Cells.Borders(9).LineStyle = -4119
            End If
            PAGEREST = PAGEREST - LINH
        Next k
    End Sub
End Class
