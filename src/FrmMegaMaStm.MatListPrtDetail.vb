' Prints one material-list detail row: column rules, four field values, then advances the shared
' vertical cursor.
#Region "Imports"
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility

#End Region

Partial Public Class FrmMegaMaStm
    Inherits System.Windows.Forms.Form

#Region "Declaration"
#End Region

#Region "Function"

    Sub MatListPrtDetail()
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY
        ' Five rules frame four text columns, each spanning CY to CY + LINH.
        Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
        Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
        ' Text sits 30 units below the row top.
        Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY + 30
        Printer.Print(FLD1)
        Printer.CurrentX = FldPnt2 : Printer.CurrentY = CY + 30
        Printer.Print(FLD2)
        Printer.CurrentX = FldPnt3 : Printer.CurrentY = CY + 30
        Printer.Print(FLD3)
        Printer.CurrentX = FldPnt4 : Printer.CurrentY = CY + 30
        Printer.Print(FLD4)
        ' CY and PAGEREST move by the same LINH, keeping them in step.
        CY = CY + LINH : PAGEREST = PAGEREST - LINH
    End Sub

#End Region

End Class
