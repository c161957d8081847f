' Prints one table row of four field values between five vertical rules, then moves the shared CY
' position down and reduces PAGEREST by one row height.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6
Imports ADODB


Partial Public Class FrmExpBom01
	Inherits System.Windows.Forms.Form
	
	Public Sub MatListPrtDetail()
		Printer.FontSize = 10
		Printer.CurrentX = FldPnt1
		Printer.CurrentY = CY
		' The fifth rule closes the right edge, since no field prints at FldPnt5.
		Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, , , False)
		Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH, , , False)
		Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, , , False)
		Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH, , , False)
		Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH, , , False)
		Printer.CurrentX = FldPnt1
		Printer.CurrentY = CY + 30
		Printer.Print(FLD1)
		Printer.CurrentX = FldPnt2
		Printer.CurrentY = CY + 30
		Printer.Print(FLD2)
		Printer.CurrentX = FldPnt3
		Printer.CurrentY = CY + 30
		Printer.Print(FLD3)
		Printer.CurrentX = FldPnt4
		Printer.CurrentY = CY + 30
		Printer.Print(FLD4)
		' With CY 1000 and LINH 300, the next row starts at 1300.
		CY = CY + LINH
		PAGEREST = PAGEREST - LINH
	End Sub
	Public Sub MatDesPrintA()
		
	End Sub
End Class
