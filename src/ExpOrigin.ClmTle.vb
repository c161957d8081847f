' Prints a two-line column header for a goods table on the VB6-compatible Printer, or only
' reserves its page space when TOPRINT is not "Y". First a title line is printed. Then a framed
' row of column labels follows, each centred when it fits and otherwise swapped for a shorter
' form. CY and PAGEREST carry the shared vertical position and remaining page space. The column
' edges FldPnt1 through FldPnt6, the widths FldLen*, EaMLen and LINH are read as already set.
Imports Microsoft.VisualBasic
Imports System
Imports ADODB
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6
Partial Public Class ExpOrigin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Header label texts printed by ClmTle.
    ''' </summary>
    Private NBRATLE1 As Object
    Private NBRATLE2 As Object
    Private NBRATLE3 As Object

    ''' <summary>
    ''' Extra column widths, added into the width sums for the quantity, unit price and amount
    ''' columns when fitting and centring their labels.
    ''' </summary>
    Private FldLen5 As Object
    Private FldLen8 As Object

    Public Sub ClmTle()


        If TOPRINT = "Y" Then
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            Printer.FontSize = FONTSZ
            Printer.FontBold = False
            NBRATLE1 = "DESCRIPTION OF GOODS & SPECIFICATION"
            ' The +30 offset places the text a little below the top of its line.
            Printer.CurrentY = CY + 30
            Printer.CurrentX = FldPnt2 + Int(EaMLen / 2)
            Printer.Print(NBRATLE1)
            ' Moves down one line and charges it to PAGEREST, so the framed label row is drawn at
            ' the new CY.
            CY = CY + LINH
            PAGEREST = PAGEREST - LINH
            If TOPRINT = "Y" Then
                ' The outer frame (left, right and bottom edges) is drawn at width 4, the inner
                ' separators at FldPnt2 to FldPnt5 at width 2. Every line is one LINH high.
                Printer.DrawWidth = 4
                Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, , False, False)
                Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, , False, False)
                Printer.Line(FldPnt1, CY + LINH, FldPnt6, CY + LINH, , False, False)
                Printer.DrawWidth = 2
                Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH, , False, False)
                Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, , False, False)
                Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH, , False, False)
                Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH, , False, False)
            End If

            Printer.CurrentY = CY + 30
            ' A label's measured width is scaled by 15 and compared with the column space, which
            ' is the field length plus one EaMLen on each side. If it fits, half the leftover
            ' space centres it. For example, FldLen1 = 600, EaMLen = 100 and a scaled width of 450
            ' give CurrentX = FldPnt1 + Int(350 / 2) = FldPnt1 + 175.
            If (FldLen1 + EaMLen * 2) >= g.MeasureString("ITEM", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt1 + Int((((FldLen1 + 2 * EaMLen) - (g.MeasureString("ITEM", XFont).Width * 15)) / 2))
                Printer.Print("ITEM")
            ElseIf (FldLen1 + EaMLen * 2) >= g.MeasureString("Item", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt1 + Int((((FldLen1 + 2 * EaMLen) - (g.MeasureString("Item", XFont).Width * 15)) / 2))
                Printer.Print("Item")
            Else
                ' No form fits, so a short label is placed at the column's left edge without
                ' centring.
                Printer.CurrentX = FldPnt1
                Printer.Print("#")
            End If

            NBRATLE1 = "DESCRIPTION OF GOODS & SPECIFICATION"
            NBRATLE2 = "      BRAND / C.C.C. CODE"
            NBRATLE3 = ""
            Printer.CurrentY = CY + 30
            Printer.CurrentX = FldPnt2 + Int(EaMLen / 2)
            Printer.Print(NBRATLE2)


            Printer.CurrentY = CY + 30
            If (FldLen4 + FldLen5 + EaMLen * 2) >= g.MeasureString("QUANTITY/UNIT", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt3 + Int((((FldLen4 + FldLen5 + 2 * EaMLen) - (g.MeasureString("QUANTITY/UNIT", XFont).Width * 15)) / 2))
                Printer.Print("QUANTITY/UNIT")
            ElseIf (FldLen4 + FldLen5 + EaMLen * 2) >= g.MeasureString("Quantity/Unit", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt3 + Int((((FldLen4 + FldLen5 + 2 * EaMLen) - (g.MeasureString("Quantity/Unit", XFont).Width * 15)) / 2))
                Printer.Print("Quantity/Unit")
            Else
                Printer.CurrentX = FldPnt3
                Printer.Print("QT'Y/Unit")
            End If
            Printer.CurrentY = CY + 30
            ' Candidates go widest first, upper case, then mixed case, then abbreviations, so the
            ' fullest label that fits is chosen.
            If (FldLen8 + FldLen6 + EaMLen * 2) >= g.MeasureString("UNIT PRICE", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt4 + Int((((FldLen8 + FldLen6 + 2 * EaMLen) - (g.MeasureString("UNIT PRICE", XFont).Width * 15)) / 2))
                Printer.Print("UNIT PRICE")
            ElseIf (FldLen8 + FldLen6 + EaMLen * 2) >= g.MeasureString("Unit Price", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt4 + Int((((FldLen8 + FldLen6 + 2 * EaMLen) - (g.MeasureString("Unit Price", XFont).Width * 15)) / 2))
                Printer.Print("Unit Price")
            ElseIf (FldLen8 + FldLen6 + EaMLen * 2) >= g.MeasureString("U/PRICE", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt4 + Int((((FldLen8 + FldLen6 + 2 * EaMLen) - (g.MeasureString("U/PRICE", XFont).Width * 15)) / 2))
                Printer.Print("U/PRICE")
            ElseIf (FldLen8 + FldLen6 + EaMLen * 2) >= g.MeasureString("U/Price", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt4 + Int((((FldLen8 + FldLen6 + 2 * EaMLen) - (g.MeasureString("U/Price", XFont).Width * 15)) / 2))
                Printer.Print("U/Price")
            ElseIf (FldLen8 + FldLen6 + EaMLen * 2) >= g.MeasureString("PRICE", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt4 + Int((((FldLen8 + FldLen6 + 2 * EaMLen) - (g.MeasureString("PRICE", XFont).Width * 15)) / 2))
                Printer.Print("PRICE")
            Else
                Printer.CurrentX = FldPnt4
                Printer.Print("Price")
            End If


            Printer.CurrentY = CY + 30
            ' The amount column counts FldLen8 in its width, as the unit price column does.
            If (FldLen8 + FldLen7 + EaMLen * 2) >= g.MeasureString("AMOUNT", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt5 + Int((((FldLen8 + FldLen7 + 2 * EaMLen) - (g.MeasureString("AMOUNT", XFont).Width * 15)) / 2))
                Printer.Print("AMOUNT")
            Else
                Printer.CurrentX = FldPnt5
                Printer.Print("Amount")
            End If
            ' Only page space is charged for the label row here. CY stays at the top of that row.
            PAGEREST = PAGEREST - LINH

        Else
            ' The non-printing path still moves CY one line and takes two lines from PAGEREST,
            ' matching the printed path's bookkeeping.
            PAGEREST = PAGEREST - LINH
            CY = CY + LINH
            PAGEREST = PAGEREST - LINH
        End If
    End Sub


End Class
