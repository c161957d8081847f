' Builds a marine cargo insurance application as an Excel worksheet through Office interop, then
' saves it to a fixed folder on drive C. The Excel application, workbook and sheet (oXL, oBook,
' oSheet), the row counter RowTrn and the page budget PAGEREST are fields shared with the six
' InsDataPToExcel helper routines called near the end. The order of work is fixed: create the
' folder, size columns A to W, write header rows 1 to 6, run the helpers, save, close Excel, and
' show CmdEnd as the way back.
Imports PELNEREX.ProSinMdl01
Imports PELNEREX.ExpTableStru
Imports System.Drawing.Printing
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop.Excel.Constants
Imports Microsoft.Office.Interop.Excel.XlBordersIndex
Imports PELNEREX.PublicQty

Partial Public Class ExpOrigin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes rows top to bottom, one row per RowTrn increment, and leaves RowTrn at the next free
    ''' row (7) before handing off to the helpers. When it finishes, Excel has been quit and only
    ''' CmdEnd is left shown for the user to continue.
    ''' </summary>
    Sub InsDataPToExcel()
        FSTPRT = "Y"
        ' Dir returns an empty string when the folder does not exist, so the folder is created
        ' here. Every SaveAs path below points into this folder.
        If Dir(Trim("C:\EXCEL-INSU"), vbDirectory) = "" Then
            MkDir("C:\EXCEL-INSU")
        End If

        ' This branch releases the recordset and connection, marks RsOp20 as "N", and shows CmdEnd
        ' with a cancel message. It leaves the sub before any Excel object is created, so nothing
        ' needs closing on that side.
        If FSTPRT = "STOP" Then
            Rs20.Close()
            Conn20.Close()
            RsOp20 = "N"
            ControlHide()
            CmdEnd.Visible = True
            CmdEnd.Text = "你選了取消, 請點一下這裏回主畫面 !!"
            CmdEnd.Top = ScrRate * 2500
            CmdEnd.Left = ScrRate2 * 2000
            CmdEnd.Height = ScrRate * 600
            CmdEnd.Width = ScrRate2 * 5600
            Exit Sub
        End If

        ' PAGEHIGH sets the starting page budget. PAGEREST is then reduced per row in the same
        ' units as the (n + LINH) / 19.627 expressions below.
        HAVEPRT = "N"
        PAGEHIGH = 805
        PAGEREST = PAGEHIGH
        FONTSZ = 11
        ' XFont is used only for measuring text with g.MeasureString, not for cell formatting.
        ' That is why row heights track Times New Roman 11 even where a cell is set to a different
        ' font.
        XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
        TtlWidth = 620
        ' LINH is the measured height of one sample line that includes Text831's trimmed text. It
        ' feeds every PAGEREST reduction, so a taller font or longer sample changes the page
        ' budget for all later rows.
        LINH = g.MeasureString("致:                 公司              先生/小姐                    S/O NO.:" & Trim(Text831.Text), XFont).Height
        ' These are Excel column widths, in character units, applied to columns A through W in
        ' order. A and B are set almost to zero width, and the merged ranges below are laid out
        ' against this grid, so changing a width shifts how the printed form lines up.
        FldLen1 = 0.0774166497511287
        FldLen2 = 0.0774166497511287
        FldLen3 = 2.322499492533861
        FldLen4 = 9.289997970135444
        FldLen5 = 28.64416040791762
        FldLen5 = 5.419165482579009
        FldLen6 = 4.644998985067722
        FldLen7 = 4.644998985067722
        FldLen8 = 4.644998985067722
        FldLen9 = 4.644998985067722
        FldLen10 = 4.644998985067722
        FldLen11 = 3.096665990045148
        FldLen12 = 6.193331980090296
        FldLen13 = 1.548332995022574
        FldLen14 = 6.193331980090296
        FldLen15 = 3.2514992895474055
        FldLen16 = 1.664457969649267
        FldLen17 = 1.664457969649267
        FldLen18 = 1.664457969649267
        FldLen19 = 1.664457969649267
        FldLen20 = 1.664457969649267
        FldLen21 = 1.664457969649267
        FldLen22 = 1.664457969649267
        FldLen23 = 1.664457969649267

        PAGEREST = PAGEHIGH
        RowTrn = 0
        ' Starting a new Excel instance and adding a workbook gives a single active sheet. oSheet
        ' takes that first worksheet.
        oXL = New Excel.Application
        ExcelVer = 16
        oBook = oXL.Workbooks.Add
        ' The formatting below goes through oXL.Range, which addresses the active sheet. In a
        ' freshly added workbook that is Worksheets(1), the same sheet oSheet points to and later
        ' saves.
        oSheet = oBook.Worksheets(1)
        MTIT = "0"
        ' 150 units are taken off the budget up front before any row is counted. Starting from
        ' 805, that leaves 655 for the per-row subtractions.
        PAGEREST = PAGEREST - 150
        ' Setting ColumnWidth on a row-1 cell sizes the whole column, so each line sizes one
        ' column for the entire sheet.
        oSheet.Range("A1").ColumnWidth = FldLen1
        oSheet.Range("B1").ColumnWidth = FldLen2
        oSheet.Range("C1").ColumnWidth = FldLen3
        oSheet.Range("D1").ColumnWidth = FldLen4
        oSheet.Range("E1").ColumnWidth = FldLen5
        oSheet.Range("F1").ColumnWidth = FldLen6
        oSheet.Range("G1").ColumnWidth = FldLen7
        oSheet.Range("H1").ColumnWidth = FldLen8
        oSheet.Range("I1").ColumnWidth = FldLen9
        oSheet.Range("J1").ColumnWidth = FldLen10
        oSheet.Range("K1").ColumnWidth = FldLen11
        oSheet.Range("L1").ColumnWidth = FldLen12
        oSheet.Range("M1").ColumnWidth = FldLen13
        oSheet.Range("N1").ColumnWidth = FldLen14
        oSheet.Range("O1").ColumnWidth = FldLen15
        oSheet.Range("P1").ColumnWidth = FldLen16
        oSheet.Range("Q1").ColumnWidth = FldLen17
        oSheet.Range("R1").ColumnWidth = FldLen18
        oSheet.Range("S1").ColumnWidth = FldLen19
        oSheet.Range("T1").ColumnWidth = FldLen20
        oSheet.Range("U1").ColumnWidth = FldLen21
        oSheet.Range("V1").ColumnWidth = FldLen22
        oSheet.Range("W1").ColumnWidth = FldLen23

        ' Row 1 puts the "保單" label in column C only. The cell gets left, right and bottom borders
        ' but no top, forming a small open-topped box.
        RowTrn = RowTrn + 1
        Range1 = "C" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1).Cells.Borders(xlEdgeTop).LineStyle = xlNone
        oXL.Range(Range1).Cells.Borders(xlEdgeLeft).LineStyle = xlContinuous
        oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = xlContinuous
        oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = xlContinuous
        ' RowHeight applies to the whole row. The padding constant plus the measured height of
        ' "保單" in XFont gives the height, so the row grows if XFont is enlarged.
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = "保單"

        ' Each ordinary row costs (20 + LINH) / 19.627 from PAGEREST. For example, if LINH
        ' measured 17, one row would subtract 37 / 19.627, about 1.885.
        RowTrn = RowTrn + 1
        PAGEREST = PAGEREST - ((20 + LINH) / 19.627)
        Range1 = "B" & RowTrn
        Range2 = "N" & RowTrn
        ' The title spans B to N as one merged cell, with every border of the merged range
        ' cleared. The leading spaces in the value are what push the text rightward inside that
        ' span.
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 16
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(xlEdgeTop).LineStyle = xlNone
        oXL.Range(Range1, Range2).Cells.Borders(xlEdgeLeft).LineStyle = xlNone
        oXL.Range(Range1, Range2).Cells.Borders(xlEdgeRight).LineStyle = xlNone
        oXL.Range(Range1, Range2).Cells.Borders(xlEdgeBottom).LineStyle = xlNone
        oXL.Range(Range1).RowHeight = 5.095022163346411 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = "          貨物海上運輸保險要保書"

        ' Column O is left empty in this row, so the date label in P:W stands apart from the
        ' title. Its row height matches the title cell's, so the last write to this row's height
        ' does not change it.
        Range1 = "P" & RowTrn
        Range2 = "W" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(xlEdgeTop).LineStyle = xlNone
        oXL.Range(Range1, Range2).Cells.Borders(xlEdgeLeft).LineStyle = xlNone
        oXL.Range(Range1, Range2).Cells.Borders(xlEdgeRight).LineStyle = xlNone
        oXL.Range(Range1, Range2).Cells.Borders(xlEdgeBottom).LineStyle = xlNone
        oXL.Range(Range1).RowHeight = 5.095022163346411 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = "要保日期"

        ' This row is charged 100 instead of 20, so with LINH of 17 it subtracts 117 / 19.627,
        ' about 5.961, roughly three ordinary rows' worth of budget.
        RowTrn = RowTrn + 1
        PAGEREST = PAGEREST - ((100 + LINH) / 19.627)
        Range1 = "C" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1).Cells.Borders(xlEdgeTop).LineStyle = xlNone
        oXL.Range(Range1).Cells.Borders(xlEdgeLeft).LineStyle = xlNone
        oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = xlNone
        oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = xlNone
        ' Row 3 uses a larger padding constant than rows 1 and 4 to 6. All three cells in the row
        ' set the same value, so the row's final height is the same whichever cell set it last.
        oXL.Range(Range1).RowHeight = 1.3247057624700669 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = "正本"
        Range1 = "E" & RowTrn
        Range2 = "N" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = True
        oXL.Range(Range1, Range2).Cells.Borders(xlEdgeTop).LineStyle = xlNone
        oXL.Range(Range1, Range2).Cells.Borders(xlEdgeLeft).LineStyle = xlNone
        oXL.Range(Range1, Range2).Cells.Borders(xlEdgeRight).LineStyle = xlNone
        oXL.Range(Range1, Range2).Cells.Borders(xlEdgeBottom).LineStyle = xlNone
        oXL.Range(Range1).RowHeight = 1.3247057624700669 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = "MARIN CARGO INSURANCE APPLICATION"
        Range1 = "P" & RowTrn
        Range2 = "W" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(xlEdgeTop).LineStyle = xlNone
        oXL.Range(Range1, Range2).Cells.Borders(xlEdgeLeft).LineStyle = xlNone
        oXL.Range(Range1, Range2).Cells.Borders(xlEdgeRight).LineStyle = xlNone
        oXL.Range(Range1, Range2).Cells.Borders(xlEdgeBottom).LineStyle = xlNone
        oXL.Range(Range1).RowHeight = 1.3247057624700669 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = "Date"

        ' Row 4 holds the Chinese deck-stowage statement in F:N. Row 5 repeats it in English in
        ' E:N, so the two lines start one column apart.
        RowTrn = RowTrn + 1
        PAGEREST = PAGEREST - ((20 + LINH) / 19.627)
        Range1 = "C" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1).Cells.Borders(xlEdgeTop).LineStyle = xlNone
        oXL.Range(Range1).Cells.Borders(xlEdgeLeft).LineStyle = xlNone
        oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = xlNone
        oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = xlNone
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = "副本"
        Range1 = "F" & RowTrn
        Range2 = "N" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(xlEdgeTop).LineStyle = xlNone
        oXL.Range(Range1, Range2).Cells.Borders(xlEdgeLeft).LineStyle = xlNone
        oXL.Range(Range1, Range2).Cells.Borders(xlEdgeRight).LineStyle = xlNone
        oXL.Range(Range1, Range2).Cells.Borders(xlEdgeBottom).LineStyle = xlNone
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = "茲經約定要保貨物均委裝艙內, 如裝艙面, 必須特別聲明."
        Range1 = "P" & RowTrn
        Range2 = "W" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(xlEdgeTop).LineStyle = xlNone
        oXL.Range(Range1, Range2).Cells.Borders(xlEdgeLeft).LineStyle = xlNone
        oXL.Range(Range1, Range2).Cells.Borders(xlEdgeRight).LineStyle = xlNone
        oXL.Range(Range1, Range2).Cells.Borders(xlEdgeBottom).LineStyle = xlNone
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = "保單號碼"

        ' Row 5 is where the English under-deck line and the "Policy No." label sit. Both get a
        ' bottom border style that differs from the xlContinuous used elsewhere, setting row 5
        ' apart from the grid starting at row 6.
        RowTrn = RowTrn + 1
        PAGEREST = PAGEREST - ((20 + LINH) / 19.627)
        Range1 = "E" & RowTrn
        Range2 = "N" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(xlEdgeTop).LineStyle = xlNone
        oXL.Range(Range1, Range2).Cells.Borders(xlEdgeLeft).LineStyle = xlNone
        oXL.Range(Range1, Range2).Cells.Borders(xlEdgeRight).LineStyle = xlNone
        oXL.Range(Range1, Range2).Cells.Borders(xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = "Warranted shipped under deck unless otherwise specified"
        Range1 = "P" & RowTrn
        Range2 = "W" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(xlEdgeTop).LineStyle = xlNone
        oXL.Range(Range1, Range2).Cells.Borders(xlEdgeLeft).LineStyle = xlNone
        oXL.Range(Range1, Range2).Cells.Borders(xlEdgeRight).LineStyle = xlNone
        oXL.Range(Range1, Range2).Cells.Borders(xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = "Policy No."

        ' Row 6 opens the bordered grid. Every cell gets a top border in the same style used for
        ' the row 5 bottom lines, so the two edges meet along the same line.
        RowTrn = RowTrn + 1
        PAGEREST = PAGEREST - ((20 + LINH) / 19.627)
        Range1 = "C" & RowTrn
        Range2 = "D" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        ' The label block C:D takes that style on its left edge and xlContinuous on its right,
        ' which separates it from the value block E:N.
        oXL.Range(Range1, Range2).Cells.Borders(xlEdgeTop).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(xlEdgeLeft).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(xlEdgeRight).LineStyle = xlContinuous
        oXL.Range(Range1, Range2).Cells.Borders(xlEdgeBottom).LineStyle = xlNone
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = "被 保 險 人"
        Range1 = "E" & RowTrn
        Range2 = "N" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(xlEdgeTop).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(xlEdgeLeft).LineStyle = xlContinuous
        oXL.Range(Range1, Range2).Cells.Borders(xlEdgeRight).LineStyle = xlContinuous
        oXL.Range(Range1, Range2).Cells.Borders(xlEdgeBottom).LineStyle = xlNone
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        ' ENNAM is written as is into the merged E:N block. Only the first cell of a merged range
        ' holds a value, which is why Value is always set through Range1.
        oXL.Range(Range1).Value = ENNAM
        Range1 = "O" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1).Cells.Borders(xlEdgeTop).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(xlEdgeLeft).LineStyle = xlContinuous
        oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = xlContinuous
        oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = xlNone
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = "統一"
        ' Columns P through W each take one character of MUNI, so the value is shown digit by
        ' digit in eight separate bordered boxes.
        Range1 = "P" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1).Cells.Borders(xlEdgeTop).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(xlEdgeLeft).LineStyle = xlContinuous
        oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = xlContinuous
        oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = xlNone
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        ' Mid returns an empty string when the start position is past the end of the text. For
        ' example, a six-character MUNI leaves V and W blank, and any characters after the eighth
        ' are not shown.
        oXL.Range(Range1).Value = Mid(MUNI, 1, 1)
        Range1 = "Q" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1).Cells.Borders(xlEdgeTop).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(xlEdgeLeft).LineStyle = xlContinuous
        oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = xlContinuous
        oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = xlNone
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = Mid(MUNI, 2, 1)
        Range1 = "R" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1).Cells.Borders(xlEdgeTop).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(xlEdgeLeft).LineStyle = xlContinuous
        oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = xlContinuous
        oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = xlNone
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = Mid(MUNI, 3, 1)
        Range1 = "S" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1).Cells.Borders(xlEdgeTop).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(xlEdgeLeft).LineStyle = xlContinuous
        oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = xlContinuous
        oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = xlNone
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = Mid(MUNI, 4, 1)
        Range1 = "T" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1).Cells.Borders(xlEdgeTop).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(xlEdgeLeft).LineStyle = xlContinuous
        oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = xlContinuous
        oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = xlNone
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = Mid(MUNI, 5, 1)
        Range1 = "U" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1).Cells.Borders(xlEdgeTop).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(xlEdgeLeft).LineStyle = xlContinuous
        oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = xlContinuous
        oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = xlNone
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = Mid(MUNI, 6, 1)
        Range1 = "V" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1).Cells.Borders(xlEdgeTop).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(xlEdgeLeft).LineStyle = xlContinuous
        oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = xlContinuous
        oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = xlNone
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = Mid(MUNI, 7, 1)
        ' W is the last of the eight boxes. Its right edge uses the same style as the grid's outer
        ' edges rather than xlContinuous, which closes the row on that side.
        Range1 = "W" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1).Cells.Borders(xlEdgeTop).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(xlEdgeLeft).LineStyle = xlContinuous
        oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = xlNone
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = Mid(MUNI, 8, 1)

        ' RowTrn moves to 7 and PAGEREST is charged once more, so RowTrn points at the first row
        ' not yet written when the helpers start. If rows are added or removed above, both values
        ' shift for every later call.
        RowTrn = RowTrn + 1
        PAGEREST = PAGEREST - ((20 + LINH) / 19.627)

        ' These six calls run in this fixed order before the save, sharing RowTrn, PAGEREST, oXL
        ' and oSheet as they stand at this point. Whatever they write is part of the saved file.
        InsDataPToExcel4()
        InsDataPToExcel5()
        InsDataPToExcel3()
        InsDataPToExcel20()
        InsDataPToExcel205()
        InsDataPToExcel21()

        ' ExcelVer was set to 16 earlier in this sub, so the .XLSX branch is the one taken. The
        ' .XLS branch is selected only when ExcelVer is 10 or less.
        If ExcelVer > 10 Then
            If Para = "CMB" Then
                ' The file name is the trimmed PPINO, a dash, PKTRN, then "CMB" when Para is
                ' "CMB". For example, PPINO " A12 " with PKTRN "3" gives C:\EXCEL-INSU\A12-3.XLSX,
                ' or A12-3CMB.XLSX in the "CMB" case.
                If Dir(Trim("C:\EXCEL-INSU\" & Trim(PPINO) & "-" & PKTRN & "CMB.XLSX"), vbNormal) <> "" Then
                    Kill("C:\EXCEL-INSU\" & Trim(PPINO) & "-" & PKTRN & "CMB.XLSX")
                End If
                ' Any earlier file of the same name has already been deleted, so SaveAs writes to
                ' a path where no file exists and each run replaces the previous output.
                oSheet.SaveAs("C:\EXCEL-INSU\" & Trim(PPINO) & "-" & PKTRN & "CMB.XLSX")
            Else
                If Dir(Trim("C:\EXCEL-INSU\" & Trim(PPINO) & "-" & PKTRN & ".XLSX"), vbNormal) <> "" Then
                    Kill("C:\EXCEL-INSU\" & Trim(PPINO) & "-" & PKTRN & ".XLSX")
                End If
                oSheet.SaveAs("C:\EXCEL-INSU\" & Trim(PPINO) & "-" & PKTRN & ".XLSX")
            End If
        Else
            If Para = "CMB" Then
                If Dir(Trim("C:\EXCEL-INSU\" & Trim(PPINO) & "-" & PKTRN & "CMB.XLS"), vbNormal) <> "" Then
                    Kill("C:\EXCEL-INSU\" & Trim(PPINO) & "-" & PKTRN & "CMB.XLS")
                End If
                oSheet.SaveAs("C:\EXCEL-INSU\" & Trim(PPINO) & "-" & PKTRN & "CMB.XLS")
            Else
                If Dir(Trim("C:\EXCEL-INSU\" & Trim(PPINO) & "-" & PKTRN & ".XLS"), vbNormal) <> "" Then
                    Kill("C:\EXCEL-INSU\" & Trim(PPINO) & "-" & PKTRN & ".XLS")
                End If
                oSheet.SaveAs("C:\EXCEL-INSU\" & Trim(PPINO) & "-" & PKTRN & ".XLS")
            End If
        End If
        ' The workbook is closed after SaveAs and before Quit, and the reference is cleared last.
        ' A new Excel instance is created on each run, so skipping these steps would leave that
        ' instance running after the sub ends.
        oBook.Close()
        oXL.Quit()
        oXL = Nothing
        ' CmdEnd is positioned and sized with ScrRate for vertical values and ScrRate2 for
        ' horizontal ones. For example, with ScrRate at 1, its Top is 1750.
        ControlHide()
        CmdEnd.Visible = True
        CmdEnd.Text = "EXCEL轉好了, 請點一下這裏 !!"
        ' These coordinates differ from the cancel branch's (2500, 2000, 600, 5600), so the
        ' success and cancel buttons appear in different places with different sizes.
        CmdEnd.Top = ScrRate * 1750
        CmdEnd.Left = ScrRate2 * 1500
        CmdEnd.Height = ScrRate * 500
        CmdEnd.Width = ScrRate2 * 2000
    End Sub

End Class
