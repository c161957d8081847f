' Prints one table row for the current Rs1 record when MTIT is "1" or "2": it draws vertical cell
' borders at the FldPnt positions and prints eight field values at the FldChr positions,
' right-aligning four of the columns. It then moves CY down by the row height, reduces PAGEREST by
' the same amount and increments Rect.
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility

Partial Public Class FrmMegaMaStm
    Inherits Form

    Sub MAodrFldKind()
        If XFont IsNot Nothing Then XFont.Dispose()
        ' XFont is rebuilt on each call so that MeasureString uses the same face and size as the
        ' printer, and the previous instance is disposed first.
        XFont = New Font("TIMES NEW ROMAN", CSng(FONTSZ))
        Printer.FontName = "TIMES NEW ROMAN"
        ' Any other MTIT value prints nothing and leaves CY, PAGEREST and Rect unchanged.
        If MTIT = "1" Or MTIT = "2" Then
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            CY = Printer.CurrentY
            LINH = 300
            Printer.FontSize = FONTSZ
            Printer.FontBold = False
            ' The outer borders are drawn at width 4, thicker than the inner dividers at width 2.
            Printer.DrawWidth = 4
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
            Printer.Line(FldPnt9, CY, FldPnt9, CY + LINH)

            Printer.DrawWidth = 2
            Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
            Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
            Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
            Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH)
            Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH)
            Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)

            FLD1 = Rs1.Fields("MATNBR").Value
            FLD2 = Rs1.Fields("MATNME01").Value
            FLD3 = Rs1.Fields("PUNIT").Value
            FLD4 = Rs1.Fields("ACQ").Value
            FLD5 = Rs1.Fields("STKQ").Value
            FLD6 = Rs1.Fields("ODRQ").Value
            FLD7 = Rs1.Fields("AVSTKQ").Value
            FLD8 = Rs1.Fields("SFCTY").Value

            Printer.CurrentX = FldChr1
            Printer.CurrentY = CY + 10
            Printer.Print(FLD1)
            Printer.CurrentX = FldChr2
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD2)
            Printer.CurrentX = FldChr3
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD3)

            ' Right-aligns within the column using the column start plus the column width, minus
            ' the text width, minus a margin of 25. For example, 1000 + 800 - 200 - 25 = 1575.
            Printer.CurrentX = FldChr4 + FldLen4 - g.MeasureString(FLD4, XFont).Width - 25 : Printer.CurrentY = CY + 10 : Printer.FontSize = FONTSZ : Printer.Print(FLD4)
            Printer.CurrentX = FldChr5 + FldLen5 - g.MeasureString(FLD5, XFont).Width - 25 : Printer.CurrentY = CY + 10 : Printer.FontSize = FONTSZ : Printer.Print(FLD5)
            Printer.CurrentX = FldChr6 + FldLen6 - g.MeasureString(FLD6, XFont).Width - 25 : Printer.CurrentY = CY + 10 : Printer.FontSize = FONTSZ : Printer.Print(FLD6)
            Printer.CurrentX = FldChr7 + FldLen7 - g.MeasureString(FLD7, XFont).Width - 25 : Printer.CurrentY = CY + 10 : Printer.FontSize = FONTSZ : Printer.Print(FLD7)

            Printer.CurrentX = FldChr8
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD8)
            ' With LINH at 300, the next row starts 300 units lower.
            Rect = Rect + 1
            PAGEREST = PAGEREST - LINH
            CY = CY + LINH
        End If
    End Sub

End Class
