' Writes one formatted detail row into an Excel sheet through oXL. It draws on shared form state
' for the row counter, font size, row height and the field values FLD1 to FLD19. When MTIT is "1"
' or "2" it first calls ExcelPkFldKind2Hks, then advances RowTrn and fills columns A to K of the
' new row, giving each cell the same font, vertical alignment, top border and row height. Column D
' depends on the OptNbr option buttons, and columns H to K depend on ExpTableStru.PRTFORM. Option
' Strict Off lets the oXL.Range calls bind late.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Excel = Microsoft.Office.Interop.Excel
Partial Public Class ExpPkStmA
	Inherits System.Windows.Forms.Form
	
	Public Sub ExcelPkFldKindAHks()
		' ExcelPkFldKind2Hks runs before RowTrn is incremented, so it sees the current row
		' counter. With no Exit Sub, the detail row below is still written afterwards.
		If MTIT = "1" Or MTIT = "2" Then
			ExcelPkFldKind2Hks()
		End If
		' RowTrn is advanced first so this row lands just below the previous one; for example,
		' RowTrn 7 becomes 8 and every cell address below ends in 8.
		RowTrn = RowTrn + 1
		'Print file detail
		Range1 = "A" & RowTrn
		oXL.Range(Range1).HorizontalAlignment = 3
		oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
		oXL.Range(Range1).Font.Size = FONTSZ
		oXL.Range(Range1).Font.Bold = False
		oXL.Range(Range1).VerticalAlignment = 3
		oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 3
		' Only column A gets a left edge and only column K a right edge, which frames the row at
		' both ends. When PRTFORM is ADVFA, column K is skipped and the row has no right edge.
		oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
		oXL.Range(Range1).RowHeight = LINH
		
		' The leading apostrophe makes Excel store the joined FLD1 to FLD5 string as text, so
		' digit strings with leading zeros are not turned into numbers.
		oXL.Range(Range1).Value = "'" & FLD1 & FLD2 & FLD3 & FLD4 & FLD5
		
		Range1 = "B" & RowTrn
		oXL.Range(Range1).HorizontalAlignment = 4
		oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
		oXL.Range(Range1).Font.Size = FONTSZ
		oXL.Range(Range1).Font.Bold = False
		oXL.Range(Range1).VerticalAlignment = 3
		oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 3
		oXL.Range(Range1).RowHeight = LINH
		
		oXL.Range(Range1).Value = FLD6
		
		Range1 = "C" & RowTrn
		oXL.Range(Range1).HorizontalAlignment = 2
		oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
		oXL.Range(Range1).Font.Size = FONTSZ
		oXL.Range(Range1).Font.Bold = False
		oXL.Range(Range1).VerticalAlignment = 3
		oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 3
		oXL.Range(Range1).RowHeight = LINH
		
		oXL.Range(Range1).Value = FLD7
		
		' Column D is filled only when none of OptNbr0 to OptNbr4 is checked; otherwise that cell
		' is left as it was.
		If ((OptNbr0.Checked = False) And (OptNbr1.Checked = False) And (OptNbr2.Checked = False) And (OptNbr3.Checked = False) And (OptNbr4.Checked = False)) Then
			Range1 = "D" & RowTrn
			oXL.Range(Range1).HorizontalAlignment = 2
			oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
			oXL.Range(Range1).Font.Size = FONTSZ
			oXL.Range(Range1).Font.Bold = False
			oXL.Range(Range1).VerticalAlignment = 3
			oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 3
			oXL.Range(Range1).RowHeight = LINH
			
			oXL.Range(Range1).Value = FLD8
		End If
		
		Range1 = "E" & RowTrn
		oXL.Range(Range1).HorizontalAlignment = 2
		oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
		oXL.Range(Range1).Font.Size = FONTSZ
		oXL.Range(Range1).Font.Bold = False
		oXL.Range(Range1).VerticalAlignment = 3
		oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 3
		oXL.Range(Range1).RowHeight = LINH
		
		oXL.Range(Range1).Value = FLD9
		
		Range1 = "F" & RowTrn
		oXL.Range(Range1).HorizontalAlignment = 4
		oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
		oXL.Range(Range1).Font.Size = FONTSZ
		oXL.Range(Range1).Font.Bold = False
		oXL.Range(Range1).VerticalAlignment = 3
		oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 3
		oXL.Range(Range1).RowHeight = LINH
		
		' With Option Strict Off, + adds numeric operands but concatenates two strings, so what
		' lands here depends on the runtime types of the fields.
		oXL.Range(Range1).Value = FLD10 + FLD11
		
		Range1 = "G" & RowTrn
		oXL.Range(Range1).HorizontalAlignment = 2
		oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
		oXL.Range(Range1).Font.Size = FONTSZ
		oXL.Range(Range1).Font.Bold = False
		oXL.Range(Range1).VerticalAlignment = 3
		oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 3
		oXL.Range(Range1).RowHeight = LINH
		
		oXL.Range(Range1).Value = FLD12
		
		If ExpTableStru.PRTFORM <> "ADVFA" Then
			Range1 = "H" & RowTrn
			oXL.Range(Range1).HorizontalAlignment = 4
			oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
			oXL.Range(Range1).Font.Size = FONTSZ
			oXL.Range(Range1).Font.Bold = False
			oXL.Range(Range1).VerticalAlignment = 3
			oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 3
			oXL.Range(Range1).RowHeight = LINH
			
			oXL.Range(Range1).Value = FLD13 + FLD14
			
			Range1 = "I" & RowTrn
			oXL.Range(Range1).HorizontalAlignment = 4
			oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
			oXL.Range(Range1).Font.Size = FONTSZ
			oXL.Range(Range1).Font.Bold = False
			oXL.Range(Range1).VerticalAlignment = 3
			oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 3
			oXL.Range(Range1).RowHeight = LINH
			
			oXL.Range(Range1).Value = FLD15 + FLD16
			
			Range1 = "J" & RowTrn
			oXL.Range(Range1).HorizontalAlignment = 4
			oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
			oXL.Range(Range1).Font.Size = FONTSZ
			oXL.Range(Range1).Font.Bold = False
			oXL.Range(Range1).VerticalAlignment = 3
			oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 3
			oXL.Range(Range1).RowHeight = LINH
			
			oXL.Range(Range1).Value = FLD17 + FLD18
			
			Range1 = "K" & RowTrn
			oXL.Range(Range1).HorizontalAlignment = 4
			oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
			oXL.Range(Range1).Font.Size = FONTSZ
			oXL.Range(Range1).Font.Bold = False
			oXL.Range(Range1).VerticalAlignment = 3
			oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
			oXL.Range(Range1).RowHeight = LINH
			
			oXL.Range(Range1).Value = FLD19
		End If
		
		' PAGEREST drops by one LINH per detail row; for example, 200 with LINH 15 becomes 185.
		PAGEREST = PAGEREST - LINH
		
	End Sub
End Class
