' Exports the bill of materials of each flagged product to its own Excel workbook. The outer loop
' walks Rs1 and handles only rows whose MEMK is "*": it fills their nulls, clears the flag and
' saves the row, then rebuilds the item set Rs5. Rs5 is walked to write a title block, column
' headings and a five-row block per item, with a picture for the item that opens each page. Page
' fitting is done by hand: PAGEREST tracks the height left on the page, and when an item will not
' fit, a filler footer row closes the page and the item is written again under fresh headings.
' Each workbook is saved under C:\EXCEL-PIC and Excel is quit before the next product.
Imports PELNEREX.ProSinMdl01
Imports Excel = Microsoft.Office.Interop.Excel
Partial Public Class FrmExpBom01
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole export in one pass and ends by closing this form and showing CMBALL. Rs1 must
    ''' already be open, because it is rewound and walked here, and PictDir must be set, because
    ''' picture lookups use it. RowTrn, Rect, Pag, PAGEREST and SignHeight are reset for each
    ''' product, not on entry.
    ''' </summary>
    Public Sub BomPartsPrintExcel()
        ' Controls are hidden for the duration of the export; the form is closed at the end rather
        ' than restored.
        Call ControlHide()
        CmdPrtA.Visible = False
        ' HdrFont holds the font used for the header measurements; it is disposed and recreated
        ' each time a page header is written, so only one instance made here is live at a time.
        Dim HdrFont As Font = Nothing
        ' Dir with the Directory attribute returns an empty name when C:\EXCEL-PIC is absent, so
        ' the folder is created before any workbook is saved into it.
        If Trim(Dir("C:\EXCEL-PIC", FileAttribute.Directory)) = "" Then MkDir("C:\EXCEL-PIC")
        EE = "N"  '換紙
        ' The outer loop starts from the first row, whatever position Rs1 was left in; rows
        ' without the MEMK flag are passed over untouched.
        Rs1.MoveFirst()
        Do While Not Rs1.EOF
            ' MPRN receives the product number of every row visited, flagged or not, so after the
            ' loop it holds the last row's value.
            MPRN = Rs1.Fields("PRONBR").Value
            ' Only rows marked with "*" are exported; AndAlso keeps the string comparison from
            ' running on a DBNull value.
            If Not IsDBNull(Rs1.Fields("MEMK").Value) AndAlso Rs1.Fields("MEMK").Value = "*" Then
CAID_COST_GO:
                ' Before the flag is cleared, every null field in the row is filled in, so the
                ' Update below writes back a row with no nulls: columns of type adVarWChar become
                ' an empty string and every other type becomes 0.
                For I As Integer = 0 To Rs1.Fields.Count - 1
                    If IsDBNull(Rs1.Fields(I).Value) Then
                        If Rs1.Fields(I).Type = ADODB.DataTypeEnum.adVarWChar Then Rs1.Fields(I).Value = "" Else Rs1.Fields(I).Value = 0
                    End If
                Next
                ' Clearing MEMK and calling Update persists the change, so a product is exported
                ' once per flagging and a later run skips it unless it is marked again.
                Rs1.Fields("MEMK").Value = ""
                Rs1.Update()
                ' The calls run in this order: CallRs5 first, then Rs1ToRs5 and Rs4ToRs5, and Rs5
                ' is only walked after the Requery below.
                Call CallRs5()
                Call Rs1ToRs5()
                ' An empty item set skips the workbook entirely but still lands on the cleanup
                ' label, so Rs5 and Conn5 are closed either way. ADO reports -1 when it cannot
                ' determine a count, and that value also takes this jump.
                If Rs5.RecordCount <= 0 Then GoTo NEXTPARTS_COSTCAID
                Call Rs4ToRs5()
                ' Requery reloads Rs5 after the last fill, and the PNO index is then put in
                ' effect, so the items are walked in PNO order.
                Rs5.Requery()
                Rs5.Index = "PNO"

                ' Page geometry uses the same units as the row heights set below: each page holds
                ' 805 of them and each ordinary item row takes LINH, so an empty page holds 805 /
                ' 15.2851, about 52.7 rows.
                PAGEHIGH = 805
                LINH = 15.2851F
                ' PAGEREST counts down the height still free on the current page; SignHeight
                ' counts up the total height laid out so far for this product.
                PAGEREST = PAGEHIGH
                SignHeight = 0
                ' A new Excel instance and workbook are created for each product and quit after
                ' saving, so no Excel object is shared between products; oSheet is the first
                ' worksheet of the new book.
                oXL = New Microsoft.Office.Interop.Excel.Application
                oBook = oXL.Workbooks.Add
                oSheet = oBook.Worksheets(1)
                ' The four column widths are fixed here. FldChr1 is also used below to choose the
                ' text of the first heading, so changing the first width can change that heading.
                FldChr1 = 2.7095827412895046
                FldChr2 = 19.354162437782175
                FldChr3 = 26.32166091538376
                FldChr4 = 34.83749238800792
                oSheet.Range("A1").ColumnWidth = FldChr1
                oSheet.Range("B1").ColumnWidth = FldChr2
                oSheet.Range("C1").ColumnWidth = FldChr3
                oSheet.Range("D1").ColumnWidth = FldChr4
                ' RowTrn is the last sheet row used and is incremented before each row, so the
                ' first row written is 1. Pag numbers the pages for the footer text, and Rect is 1
                ' whenever the next item must start a page with headings.
                RowTrn = 0
                Pag = 1
                Rect = 1

                ' Each item is visited once, unless a page break steps the cursor back so that the
                ' same item is written again on the next page.
                Rs5.MoveFirst()
                Do While Not Rs5.EOF
                    ' Rect is 1 only for the first item of a page; it becomes 2 after the page
                    ' header is written and stays there until a page break resets it. This branch
                    ' writes the headings and the first item without checking PAGEREST, so every
                    ' page receives at least one item.
                    If Rect = 1 Then
                        RowTrn = RowTrn + 1
                        Range1 = "A" & RowTrn
                        Range2 = "D" & RowTrn
                        ' The previous page's font is disposed before a new one is made; XFont
                        ' refers to the same object and is what every header height below is
                        ' measured with.
                        If HdrFont IsNot Nothing Then HdrFont.Dispose()
                        HdrFont = New Font("標楷體", 16)
                        XFont = HdrFont
                        ' The title row is merged across columns A to D and its height is set to
                        ' the measured height of the title text. That same height is taken off
                        ' PAGEREST and added to SignHeight, keeping the countdown in step with the
                        ' rows laid out.
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 2
                        oXL.Range(Range1).Font.Name = "標楷體"
                        oXL.Range(Range1).Font.Size = 16
                        oXL.Range(Range1).RowHeight = g.MeasureString("產品結構明細", XFont).Height
                        oXL.Range(Range1).Value = "產品結構明細"
                        PAGEREST = PAGEREST - g.MeasureString("產品結構明細", XFont).Height
                        SignHeight = SignHeight + g.MeasureString("產品結構明細", XFont).Height
                        ' The second heading row carries the product number and description from
                        ' the current Rs1 row, so every page of the product repeats them.
                        RowTrn = RowTrn + 1
                        Range1 = "A" & RowTrn
                        Range2 = "D" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 2
                        oXL.Range(Range1).Font.Name = "標楷體"
                        oXL.Range(Range1).Font.Size = 12
                        ' The row height is measured from the label text alone, while the value
                        ' written also includes the number and the description.
                        oXL.Range(Range1).RowHeight = g.MeasureString("成品編號", XFont).Height
                        oXL.Range(Range1).Value = "成品編號: " & Rs1.Fields("PRONBR").Value & "   品名: " & Rs1.Fields("PRODES").Value
                        PAGEREST = PAGEREST - g.MeasureString("成品編號", XFont).Height
                        SignHeight = SignHeight + g.MeasureString("成品編號", XFont).Height

                        ' The third row holds the four column headings, each cell boxed
                        ' separately: the outer edges (top, bottom, A's left and D's right) take
                        ' one line style and the inner dividers between columns take another.
                        RowTrn = RowTrn + 1
                        Range1 = "A" & RowTrn
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "標楷體"
                        oXL.Range(Range1).Font.Size = 11
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).VerticalAlignment = 3
                        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
                        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                        ' The first heading text is chosen by what fits in column A: the measured
                        ' width of each candidate is scaled by 15 / 129.17118 and compared with
                        ' FldChr1. For example, a measured width of 40 gives 40 × 15 / 129.17118 ≈
                        ' 4.64, which exceeds 2.7096, so that candidate is rejected and the next
                        ' one is tried; "#" is written when neither fits.
                        If FldChr1 >= g.MeasureString("筆號", XFont).Width * 15 / 129.17118 Then
                            oXL.Range(Range1).RowHeight = g.MeasureString("筆號", XFont).Height
                            oXL.Range(Range1).Value = "筆號"
                        ElseIf FldChr1 >= g.MeasureString("Rec.", XFont).Width * 15 / 129.17118 Then
                            oXL.Range(Range1).RowHeight = g.MeasureString("Rec", XFont).Height
                            oXL.Range(Range1).Value = "Rec."
                        Else
                            oXL.Range(Range1).RowHeight = g.MeasureString("Rec", XFont).Height
                            oXL.Range(Range1).Value = "#"
                        End If
                        Range1 = "B" & RowTrn
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "標楷體"
                        oXL.Range(Range1).Font.Size = 11
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).VerticalAlignment = 3
                        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
                        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                        ' RowHeight applies to the whole sheet row, so each heading cell resets it
                        ' from its own text and the height measured in column D is the one that
                        ' remains.
                        oXL.Range(Range1).RowHeight = g.MeasureString("物 料 編 號", XFont).Height
                        oXL.Range(Range1).Value = "物 料 編 號"
                        Range1 = "C" & RowTrn
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "標楷體"
                        oXL.Range(Range1).Font.Size = 11
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).VerticalAlignment = 3
                        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
                        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                        oXL.Range(Range1).RowHeight = g.MeasureString("物料名稱", XFont).Height
                        oXL.Range(Range1).Value = "物 料 名 稱"
                        Range1 = "D" & RowTrn
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "標楷體"
                        oXL.Range(Range1).Font.Size = 11
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).VerticalAlignment = 3
                        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
                        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                        oXL.Range(Range1).RowHeight = g.MeasureString("物料圖片", XFont).Height
                        oXL.Range(Range1).Value = "物 料 圖 片"
                        ' The heading row is charged against the page once, using the height of a
                        ' longer sample string, rather than the heights set on its four cells.
                        PAGEREST = PAGEREST - g.MeasureString("W物料圖片編號", XFont).Height
                        SignHeight = SignHeight + g.MeasureString("W物料圖片編號", XFont).Height
                        ' From here the first item of the page is written as five LINH-high rows:
                        ' number, material code and first name line; quantity and second name
                        ' line; group value and third name line; then two rows carrying the fourth
                        ' and fifth name lines.
                        RowTrn = RowTrn + 1
                        Range1 = "A" & RowTrn
                        oXL.Range(Range1).HorizontalAlignment = 4
                        oXL.Range(Range1).Font.Name = "標楷體"
                        oXL.Range(Range1).Font.Size = 11
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).VerticalAlignment = 3
                        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                        oXL.Range(Range1).RowHeight = LINH
                        ' The item number is written with a trailing full stop, so a PNO of 3
                        ' shows as "3.".
                        oXL.Range(Range1).Value = Rs5.Fields("PNO").Value & "."

                        Range1 = "B" & RowTrn
                        oXL.Range(Range1).HorizontalAlignment = 2
                        oXL.Range(Range1).Font.Name = "標楷體"
                        oXL.Range(Range1).Font.Size = 11
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).VerticalAlignment = 3
                        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Value = Rs5.Fields("MATNBR").Value
                        Range1 = "C" & RowTrn

                        oXL.Range(Range1).HorizontalAlignment = 2
                        oXL.Range(Range1).Font.Name = "標楷體"
                        oXL.Range(Range1).Font.Size = 11
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).VerticalAlignment = 3
                        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                        oXL.Range(Range1).RowHeight = LINH
                        ' The first name line goes in column C; the other four name fields follow
                        ' down the same column on the next four rows.
                        oXL.Range(Range1).Value = Rs5.Fields("MATNME01").Value

                        ''''''''''檢查影像檔是否有JPG檔案''''''''''''''''''''''
                        If Trim(Dir(PictDir & Trim(Rs5.Fields("MATNBR").Value) & ".JPG")) <> "" Then
                            ' A picture is looked up in PictDir under the trimmed material number,
                            ' trying .JPG first and then .PNG. Only the item that opens a page
                            ' gets a picture; items written in the space-checked branch below do
                            ' not.
                            Dim imD6 As System.Drawing.Bitmap = New System.Drawing.Bitmap(PictDir & Trim(Rs5.Fields("MATNBR").Value) & ".JPG")
                            PicHeight = imD6.Height '圖片高度
                            PicWidth = imD6.Width '圖片寬度
                            ' The bitmap is opened only to read its pixel size and is disposed
                            ' before Excel is given the file path. PicRate makes the placed height
                            ' 15.2851 × (TtlLin + 1.5) × 15 / 19.627, whatever the source height.
                            ' For example, with TtlLin at 4 and a 400 × 300 image, PicRate =
                            ' (15.2851 × 5.5 / 300) × 15 / 19.627 ≈ 0.2142, so the picture is
                            ' placed at about 85.7 by 64.3.
                            PicRate = ((15.2851 * (TtlLin + 1.5)) / imD6.Height) * 15 / 19.627
                            imD6.Dispose()
                            ' The picture is linked to the file and also saved with the workbook.
                            ' It floats over the cells, so it changes neither any row height nor
                            ' PAGEREST.
                            oSheet.Shapes.AddPicture(PictDir & Trim(Rs5.Fields("MATNBR").Value) & ".JPG", Microsoft.Office.Core.MsoTriState.msoCTrue, Microsoft.Office.Core.MsoTriState.msoCTrue, (R.Left), (R.Top), (PicWidth * PicRate), (PicHeight * PicRate))

                        ElseIf Trim(Dir(PictDir & Trim(Rs5.Fields("MATNBR").Value) & ".PNG")) <> "" Then
                            ' The PNG branch repeats the JPG sizing exactly, so a JPG file wins
                            ' when both exist.
                            Dim imD6 As System.Drawing.Bitmap = New System.Drawing.Bitmap(PictDir & Trim(Rs5.Fields("MATNBR").Value) & ".PNG")
                            PicHeight = imD6.Height '圖片高度
                            PicWidth = imD6.Width '圖片寬度
                            PicRate = ((15.2851 * (TtlLin + 1.5)) / imD6.Height) * 15 / 19.627
                            imD6.Dispose()
                            oSheet.Shapes.AddPicture(PictDir & Trim(Rs5.Fields("MATNBR").Value) & ".PNG", Microsoft.Office.Core.MsoTriState.msoCTrue, Microsoft.Office.Core.MsoTriState.msoCTrue, (R.Left), (R.Top), (PicWidth * PicRate), (PicHeight * PicRate))
                        ElseIf Trim(Dir(PictDir & Trim(Rs5.Fields("MATNBR").Value) & ".BMP")) <> "" Then
                        End If
                        ' Column D gets no value in the item rows; it only receives its right
                        ' border and the row height.
                        Range1 = "D" & RowTrn
                        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                        oXL.Range(Range1).RowHeight = LINH
                        ' Every item row charges exactly LINH against the page, matching the row
                        ' height just set.
                        PAGEREST = PAGEREST - LINH
                        SignHeight = SignHeight + LINH

                        RowTrn = RowTrn + 1
                        Range1 = "A" & RowTrn
                        oXL.Range(Range1).HorizontalAlignment = 4
                        oXL.Range(Range1).Font.Name = "標楷體"
                        oXL.Range(Range1).Font.Size = 11
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).VerticalAlignment = 3
                        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Value = ""
                        Range1 = "B" & RowTrn
                        oXL.Range(Range1).HorizontalAlignment = 2
                        oXL.Range(Range1).Font.Name = "標楷體"
                        oXL.Range(Range1).Font.Size = 11
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).VerticalAlignment = 3
                        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                        oXL.Range(Range1).RowHeight = LINH
                        ' AQ is joined to its label as one string, so the cell holds text rather
                        ' than a number Excel can sum.
                        oXL.Range(Range1).Value = "需要量: " & Rs5.Fields("AQ").Value
                        Range1 = "C" & RowTrn
                        oXL.Range(Range1).HorizontalAlignment = 2
                        oXL.Range(Range1).Font.Name = "標楷體"
                        oXL.Range(Range1).Font.Size = 11
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).VerticalAlignment = 3
                        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Value = Rs5.Fields("MATNME02").Value
                        Range1 = "D" & RowTrn
                        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                        oXL.Range(Range1).RowHeight = LINH
                        PAGEREST = PAGEREST - LINH
                        SignHeight = SignHeight + LINH

                        ' The third row puts the group value in column B, under the quantity,
                        ' while the name lines continue down column C.
                        RowTrn = RowTrn + 1
                        Range1 = "A" & RowTrn
                        oXL.Range(Range1).HorizontalAlignment = 4
                        oXL.Range(Range1).Font.Name = "標楷體"
                        oXL.Range(Range1).Font.Size = 11
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).VerticalAlignment = 3
                        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Value = ""
                        Range1 = "B" & RowTrn
                        oXL.Range(Range1).HorizontalAlignment = 2
                        oXL.Range(Range1).Font.Name = "標楷體"
                        oXL.Range(Range1).Font.Size = 11
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).VerticalAlignment = 3
                        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Value = Rs5.Fields("MATGPN").Value
                        Range1 = "C" & RowTrn
                        oXL.Range(Range1).HorizontalAlignment = 2
                        oXL.Range(Range1).Font.Name = "標楷體"
                        oXL.Range(Range1).Font.Size = 11
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).VerticalAlignment = 3
                        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Value = Rs5.Fields("MATNME03").Value
                        Range1 = "D" & RowTrn
                        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                        oXL.Range(Range1).RowHeight = LINH
                        PAGEREST = PAGEREST - LINH
                        SignHeight = SignHeight + LINH

                        ' The fourth row leaves columns A and B empty and carries only the fourth
                        ' name line.
                        RowTrn = RowTrn + 1
                        Range1 = "A" & RowTrn
                        oXL.Range(Range1).HorizontalAlignment = 4
                        oXL.Range(Range1).Font.Name = "標楷體"
                        oXL.Range(Range1).Font.Size = 11
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).VerticalAlignment = 3
                        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Value = ""
                        Range1 = "B" & RowTrn
                        oXL.Range(Range1).HorizontalAlignment = 2
                        oXL.Range(Range1).Font.Name = "標楷體"
                        oXL.Range(Range1).Font.Size = 11
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).VerticalAlignment = 3
                        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Value = ""
                        Range1 = "C" & RowTrn
                        oXL.Range(Range1).HorizontalAlignment = 2
                        oXL.Range(Range1).Font.Name = "標楷體"
                        oXL.Range(Range1).Font.Size = 11
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).VerticalAlignment = 3
                        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Value = Rs5.Fields("MATNME04").Value
                        Range1 = "D" & RowTrn
                        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                        oXL.Range(Range1).RowHeight = LINH
                        PAGEREST = PAGEREST - LINH
                        SignHeight = SignHeight + LINH

                        ' The fifth row closes the block. When FF is not positive, the bottom
                        ' edges are drawn here; otherwise the bottom border is left to the extra
                        ' row that follows.
                        RowTrn = RowTrn + 1
                        Range1 = "A" & RowTrn
                        oXL.Range(Range1).HorizontalAlignment = 4
                        oXL.Range(Range1).Font.Name = "標楷體"
                        oXL.Range(Range1).Font.Size = 11
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).VerticalAlignment = 3
                        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                        If FF <= 0 Then
                            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 3
                        End If
                        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Value = ""
                        Range1 = "B" & RowTrn
                        oXL.Range(Range1).HorizontalAlignment = 2
                        oXL.Range(Range1).Font.Name = "標楷體"
                        oXL.Range(Range1).Font.Size = 11
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).VerticalAlignment = 3
                        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                        If FF <= 0 Then
                            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 3
                        End If
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Value = ""
                        Range1 = "C" & RowTrn
                        oXL.Range(Range1).HorizontalAlignment = 2
                        oXL.Range(Range1).Font.Name = "標楷體"
                        oXL.Range(Range1).Font.Size = 11
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).VerticalAlignment = 3
                        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                        If FF <= 0 Then
                            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 3
                        End If
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Value = Rs5.Fields("MATNME05").Value
                        Range1 = "D" & RowTrn
                        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                        If FF <= 0 Then
                            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 3
                        End If
                        oXL.Range(Range1).RowHeight = LINH
                        PAGEREST = PAGEREST - LINH
                        SignHeight = SignHeight + LINH
                        ' With a positive FF, one more row of height FF is added below the block
                        ' with a bottom border, and FF is charged against the page. The block then
                        ' takes 5 × LINH + FF in all, that is 76.4255 + FF.
                        If FF > 0 Then
                            RowTrn = RowTrn + 1
                            Range1 = "A" & RowTrn

                            oXL.Range(Range1).HorizontalAlignment = 4
                            oXL.Range(Range1).Font.Name = "標楷體"
                            oXL.Range(Range1).Font.Size = 11
                            oXL.Range(Range1).Font.Bold = False
                            oXL.Range(Range1).VerticalAlignment = 3
                            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 3
                            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                            oXL.Range(Range1).RowHeight = FF
                            oXL.Range(Range1).Value = ""
                            Range1 = "B" & RowTrn
                            oXL.Range(Range1).HorizontalAlignment = 2
                            oXL.Range(Range1).Font.Name = "標楷體"
                            oXL.Range(Range1).Font.Size = 11
                            oXL.Range(Range1).Font.Bold = False
                            oXL.Range(Range1).VerticalAlignment = 3
                            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 3
                            oXL.Range(Range1).RowHeight = FF
                            oXL.Range(Range1).Value = ""
                            Range1 = "C" & RowTrn
                            oXL.Range(Range1).HorizontalAlignment = 2
                            oXL.Range(Range1).Font.Name = "標楷體"
                            oXL.Range(Range1).Font.Size = 11
                            oXL.Range(Range1).Font.Bold = False
                            oXL.Range(Range1).VerticalAlignment = 3
                            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 3
                            oXL.Range(Range1).RowHeight = FF
                            oXL.Range(Range1).Value = ""
                            Range1 = "D" & RowTrn
                            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 3
                            oXL.Range(Range1).RowHeight = FF

                            PAGEREST = PAGEREST - FF
                            SignHeight = SignHeight + FF
                        End If
                        ' Setting Rect to 2 sends every later item of this page through the
                        ' space-checked branch.
                        Rect = Rect + 1
                    Else
                        'Else rect = 1 那行的結尾
                        If PAGEREST >= (LINH * BB) Then
                            ' Reached only when PAGEREST is at least LINH × BB. The rows written
                            ' here follow the same five-row layout and border rules as the first
                            ' item of a page, but without a picture.
                            RowTrn = RowTrn + 1
                            Range1 = "A" & RowTrn

                            oXL.Range(Range1).HorizontalAlignment = 4
                            oXL.Range(Range1).Font.Name = "標楷體"
                            oXL.Range(Range1).Font.Size = 11
                            oXL.Range(Range1).Font.Bold = False
                            oXL.Range(Range1).VerticalAlignment = 3
                            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                            oXL.Range(Range1).RowHeight = LINH
                            oXL.Range(Range1).Value = Rs5.Fields("PNO").Value & "."
                            Range1 = "B" & RowTrn
                            oXL.Range(Range1).HorizontalAlignment = 2
                            oXL.Range(Range1).Font.Name = "標楷體"
                            oXL.Range(Range1).Font.Size = 11
                            oXL.Range(Range1).Font.Bold = False
                            oXL.Range(Range1).VerticalAlignment = 3
                            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                            oXL.Range(Range1).RowHeight = LINH
                            oXL.Range(Range1).Value = Rs5.Fields("MATNBR").Value
                            Range1 = "C" & RowTrn
                            oXL.Range(Range1).HorizontalAlignment = 2
                            oXL.Range(Range1).Font.Name = "標楷體"
                            oXL.Range(Range1).Font.Size = 11
                            oXL.Range(Range1).Font.Bold = False
                            oXL.Range(Range1).VerticalAlignment = 3
                            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                            oXL.Range(Range1).RowHeight = LINH
                            oXL.Range(Range1).Value = Rs5.Fields("MATNME01").Value
                            If Trim(Dir(PictDir & Trim(Rs5.Fields("MATNBR").Value) & ".JPG")) <> "" Then
                            ElseIf Trim(Dir(PictDir & Trim(Rs5.Fields("MATNBR").Value) & ".GIF")) <> "" Then
                            ElseIf Trim(Dir(PictDir & Trim(Rs5.Fields("MATNBR").Value) & ".BMP")) <> "" Then
                            End If
                            Range1 = "D" & RowTrn
                            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                            oXL.Range(Range1).RowHeight = LINH
                            ' PAGEREST and SignHeight are updated row by row exactly as in the
                            ' first block, so both branches consume the page in the same way.
                            PAGEREST = PAGEREST - LINH
                            SignHeight = SignHeight + LINH

                            RowTrn = RowTrn + 1
                            Range1 = "A" & RowTrn
                            oXL.Range(Range1).HorizontalAlignment = 4
                            oXL.Range(Range1).Font.Name = "標楷體"
                            oXL.Range(Range1).Font.Size = 11
                            oXL.Range(Range1).Font.Bold = False
                            oXL.Range(Range1).VerticalAlignment = 3
                            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                            oXL.Range(Range1).RowHeight = LINH
                            oXL.Range(Range1).Value = ""
                            Range1 = "B" & RowTrn
                            oXL.Range(Range1).HorizontalAlignment = 2
                            oXL.Range(Range1).Font.Name = "標楷體"
                            oXL.Range(Range1).Font.Size = 11
                            oXL.Range(Range1).Font.Bold = False
                            oXL.Range(Range1).VerticalAlignment = 3
                            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                            oXL.Range(Range1).RowHeight = LINH
                            oXL.Range(Range1).Value = "需要量: " & Rs5.Fields("AQ").Value
                            Range1 = "C" & RowTrn
                            oXL.Range(Range1).HorizontalAlignment = 2
                            oXL.Range(Range1).Font.Name = "標楷體"
                            oXL.Range(Range1).Font.Size = 11
                            oXL.Range(Range1).Font.Bold = False
                            oXL.Range(Range1).VerticalAlignment = 3
                            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                            oXL.Range(Range1).RowHeight = LINH
                            oXL.Range(Range1).Value = Rs5.Fields("MATNME02").Value
                            Range1 = "D" & RowTrn
                            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                            oXL.Range(Range1).RowHeight = LINH
                            PAGEREST = PAGEREST - LINH
                            SignHeight = SignHeight + LINH

                            RowTrn = RowTrn + 1
                            Range1 = "A" & RowTrn
                            oXL.Range(Range1).HorizontalAlignment = 4
                            oXL.Range(Range1).Font.Name = "標楷體"
                            oXL.Range(Range1).Font.Size = 11
                            oXL.Range(Range1).Font.Bold = False
                            oXL.Range(Range1).VerticalAlignment = 3
                            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                            oXL.Range(Range1).RowHeight = LINH
                            oXL.Range(Range1).Value = ""
                            Range1 = "B" & RowTrn
                            oXL.Range(Range1).HorizontalAlignment = 2
                            oXL.Range(Range1).Font.Name = "標楷體"
                            oXL.Range(Range1).Font.Size = 11
                            oXL.Range(Range1).Font.Bold = False
                            oXL.Range(Range1).VerticalAlignment = 3
                            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                            oXL.Range(Range1).RowHeight = LINH
                            oXL.Range(Range1).Value = Rs5.Fields("MATGPN").Value
                            Range1 = "C" & RowTrn
                            oXL.Range(Range1).HorizontalAlignment = 2
                            oXL.Range(Range1).Font.Name = "標楷體"
                            oXL.Range(Range1).Font.Size = 11
                            oXL.Range(Range1).Font.Bold = False
                            oXL.Range(Range1).VerticalAlignment = 3
                            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                            oXL.Range(Range1).RowHeight = LINH
                            oXL.Range(Range1).Value = Rs5.Fields("MATNME03").Value
                            Range1 = "D" & RowTrn
                            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                            oXL.Range(Range1).RowHeight = LINH
                            PAGEREST = PAGEREST - LINH
                            SignHeight = SignHeight + LINH

                            RowTrn = RowTrn + 1
                            Range1 = "A" & RowTrn
                            oXL.Range(Range1).HorizontalAlignment = 4
                            oXL.Range(Range1).Font.Name = "標楷體"
                            oXL.Range(Range1).Font.Size = 11
                            oXL.Range(Range1).Font.Bold = False
                            oXL.Range(Range1).VerticalAlignment = 3
                            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                            oXL.Range(Range1).RowHeight = LINH
                            oXL.Range(Range1).Value = ""
                            Range1 = "B" & RowTrn
                            oXL.Range(Range1).HorizontalAlignment = 2
                            oXL.Range(Range1).Font.Name = "標楷體"
                            oXL.Range(Range1).Font.Size = 11
                            oXL.Range(Range1).Font.Bold = False
                            oXL.Range(Range1).VerticalAlignment = 3
                            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                            oXL.Range(Range1).RowHeight = LINH
                            oXL.Range(Range1).Value = ""
                            Range1 = "C" & RowTrn
                            oXL.Range(Range1).HorizontalAlignment = 2
                            oXL.Range(Range1).Font.Name = "標楷體"
                            oXL.Range(Range1).Font.Size = 11
                            oXL.Range(Range1).Font.Bold = False
                            oXL.Range(Range1).VerticalAlignment = 3
                            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                            oXL.Range(Range1).RowHeight = LINH
                            oXL.Range(Range1).Value = Rs5.Fields("MATNME04").Value
                            Range1 = "D" & RowTrn
                            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                            oXL.Range(Range1).RowHeight = LINH
                            PAGEREST = PAGEREST - LINH
                            SignHeight = SignHeight + LINH

                            ' As in the first block, the closing row takes the bottom border
                            ' itself only when FF is not positive.
                            RowTrn = RowTrn + 1
                            Range1 = "A" & RowTrn
                            oXL.Range(Range1).HorizontalAlignment = 4
                            oXL.Range(Range1).Font.Name = "標楷體"
                            oXL.Range(Range1).Font.Size = 11
                            oXL.Range(Range1).Font.Bold = False
                            oXL.Range(Range1).VerticalAlignment = 3
                            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                            If FF <= 0 Then
                                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 3
                            End If
                            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                            oXL.Range(Range1).RowHeight = LINH
                            oXL.Range(Range1).Value = ""
                            Range1 = "B" & RowTrn
                            oXL.Range(Range1).HorizontalAlignment = 2
                            oXL.Range(Range1).Font.Name = "標楷體"
                            oXL.Range(Range1).Font.Size = 11
                            oXL.Range(Range1).Font.Bold = False
                            oXL.Range(Range1).VerticalAlignment = 3
                            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                            If FF <= 0 Then
                                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 3
                            End If
                            oXL.Range(Range1).RowHeight = LINH
                            oXL.Range(Range1).Value = ""
                            Range1 = "C" & RowTrn
                            oXL.Range(Range1).HorizontalAlignment = 2
                            oXL.Range(Range1).Font.Name = "標楷體"
                            oXL.Range(Range1).Font.Size = 11
                            oXL.Range(Range1).Font.Bold = False
                            oXL.Range(Range1).VerticalAlignment = 3
                            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                            If FF <= 0 Then
                                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 3
                            End If
                            oXL.Range(Range1).RowHeight = LINH
                            oXL.Range(Range1).Value = Rs5.Fields("MATNME05").Value
                            Range1 = "D" & RowTrn
                            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                            If FF <= 0 Then
                                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 3
                            End If
                            oXL.Range(Range1).RowHeight = LINH
                            PAGEREST = PAGEREST - LINH
                            SignHeight = SignHeight + LINH
                            ' The extra FF row and its charge against the page match the first
                            ' block.
                            If FF > 0 Then
                                RowTrn = RowTrn + 1
                                Range1 = "A" & RowTrn
                                oXL.Range(Range1).HorizontalAlignment = 4
                                oXL.Range(Range1).Font.Name = "標楷體"
                                oXL.Range(Range1).Font.Size = 11
                                oXL.Range(Range1).Font.Bold = False
                                oXL.Range(Range1).VerticalAlignment = 3
                                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 3
                                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                                oXL.Range(Range1).RowHeight = FF
                                oXL.Range(Range1).Value = ""
                                Range1 = "B" & RowTrn
                                oXL.Range(Range1).HorizontalAlignment = 2
                                oXL.Range(Range1).Font.Name = "標楷體"
                                oXL.Range(Range1).Font.Size = 11
                                oXL.Range(Range1).Font.Bold = False
                                oXL.Range(Range1).VerticalAlignment = 3
                                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 3
                                oXL.Range(Range1).RowHeight = FF
                                oXL.Range(Range1).Value = ""
                                Range1 = "C" & RowTrn
                                oXL.Range(Range1).HorizontalAlignment = 2
                                oXL.Range(Range1).Font.Name = "標楷體"
                                oXL.Range(Range1).Font.Size = 11
                                oXL.Range(Range1).Font.Bold = False
                                oXL.Range(Range1).VerticalAlignment = 3
                                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 3
                                oXL.Range(Range1).RowHeight = FF
                                oXL.Range(Range1).Value = ""
                                Range1 = "D" & RowTrn
                                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 3
                                oXL.Range(Range1).RowHeight = FF

                                PAGEREST = PAGEREST - FF
                                SignHeight = SignHeight + FF
                            End If
                        Else
                            ' When the item does not fit, the cursor steps back one record. The
                            ' MoveNext at the end of the loop then returns to this same item,
                            ' which is written again as the first item of the next page, since
                            ' Rect is reset to 1.
                            Rs5.MovePrevious()
                            RowTrn = RowTrn + 1
                            Range1 = "A" & RowTrn
                            Range2 = "D" & RowTrn
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 11
                            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                            ' The footer is merged across A to D and made PAGEREST + LINH high,
                            ' which absorbs all the height left on the page plus one row, so the
                            ' next row written starts a fresh page. For example, with 40.5 left,
                            ' the footer is 55.7851 high.
                            oXL.Range(Range1).RowHeight = PAGEREST + LINH
                            ' Format with "####" prints the page number without padding, so page 2
                            ' shows as "2".
                            oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     接 下 頁"
                            Pag = Pag + 1
                            ' SignHeight also takes the footer height, so it keeps counting the
                            ' full laid-out height across pages.
                            SignHeight = SignHeight + PAGEREST + LINH
                            Rect = 1
                            ' The new page starts full again. One sheet row is then skipped,
                            ' neither written nor resized here, and one LINH is charged for it
                            ' before the next pass writes the headings; SignHeight gets LINH - 10
                            ' for that row instead of LINH.
                            PAGEREST = PAGEHIGH
                            RowTrn = RowTrn + 1
                            PAGEREST = PAGEREST - LINH
                            SignHeight = SignHeight + LINH - 10
                        End If
                    End If
                    ' MoveNext runs on both branches; after a page break it cancels the
                    ' MovePrevious above.
                    Rs5.MoveNext()
                Loop
                ' Page setup is applied whenever EE is anything but "Y"; EE is set to "N" on entry
                ' and again inside this block. Margins are given in points, and the paper size is
                ' A4.
                If EE <> "Y" Then
                    Me.Text = "EXCEL 現正與印表機溝通 !!   "
                    oSheet.PageSetup.PaperSize = Excel.XlPaperSize.xlPaperA4
                    ' DisplayPageBreaks only changes how the sheet is shown; it does not move the
                    ' breaks that the footer rows force.
                    oSheet.DisplayPageBreaks = True
                    oSheet.PageSetup.LeftMargin = 40
                    oSheet.PageSetup.RightMargin = 1
                    oSheet.PageSetup.TopMargin = 28.8
                    oSheet.PageSetup.BottomMargin = 23.2
                    EE = "N"  '<換紙
                End If
                ' One file is written per product number, trimmed; a product " A100 " is saved as
                ' C:\EXCEL-PIC\A100.XLSX.
                oSheet.SaveAs("C:\EXCEL-PIC\" & Trim(Rs1.Fields("PRONBR").Value) & ".XLSX")
                oBook.Close()
                ' The book is closed and Excel is quit here, so the next flagged product starts
                ' with a fresh instance.
                oXL.Quit()
                oXL = Nothing
' Both the normal path and the empty-item jump arrive here, so Rs5 and Conn5 are closed once per
' flagged product.
NEXTPARTS_COSTCAID:

                Rs5.Close()
                Conn5.Close()
                ' RsOp5 is set back to "N" right after the close, keeping it in step with Rs5
                ' being shut.
                RsOp5 = "N"  '<檔案已開啟
                If Trim(Dir("C:\TOPEXP\PROD\" & Mdb & ".MDB", FileAttribute.Normal)) <> "" Then
                End If
            End If
            ' MoveNext runs for every Rs1 row, flagged or not, so the outer loop ends at EOF.
            Rs1.MoveNext()
        Loop
        ' The remaining recordsets and connections are closed through CloseRsConn only after every
        ' product has been processed.
        Call CloseRsConn()
CAID_OK:
        ' The completion message is shown once for the whole run, even when no row was flagged.
        MsgBox("好了 !!!!")
        ' The form closes itself and control passes to CMBALL, so nothing on this form runs after
        ' the export.
        Me.Close()
        CMBALL.Show()
    End Sub

End Class
