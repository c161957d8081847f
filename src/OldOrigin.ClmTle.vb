' Prints the column-heading band of the goods table: a title line, then a second row outlined by
' vertical dividers and a bottom rule, holding labels for item, brand, quantity, unit price and
' amount. Each label is centred in its column when its measured width fits. Otherwise a shorter
' label is tried, down to a last one placed at the column's left edge. The routine reads and
' advances the shared cursor CY and remaining page height PAGEREST, and keeps that bookkeeping
' even when TOPRINT is not "Y", so later rows land at the same positions either way.
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility
Partial Public Class OldOrigin
    Inherits System.Windows.Forms.Form
    Dim NBRATLE1, NBRATLE2, NBRATLE3 As Object
    Dim FldLen5 As Object
    ''' <summary>
    ''' FldLen8 is added to both FldLen6 and FldLen7 below, so it widens the unit price and amount
    ''' columns by the same amount.
    ''' </summary>
    Dim FldLen8 As Object
    Sub ClmTle()
        If TOPRINT = "Y" Then
            ' XFont is only used with g to measure label widths; the printer's size is set to
            ' FONTSZ so the printed text is the same size as the measured text.
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            Printer.FontSize = FONTSZ
            Printer.FontBold = False
            NBRATLE1 = "DESCRIPTION OF GOODS & SPECIFICATION"
            ' The title sits 30 units below the cursor, then CY moves down one line height so the
            ' label row follows beneath it.
            Printer.CurrentY = CY + 30
            Printer.CurrentX = (FldPnt2 + Int((EaMLen / 2)))
            Printer.Print(NBRATLE1)
            CY = CY + LINH
            PAGEREST = (PAGEREST - LINH)
            If TOPRINT = "Y" Then
                ' The outer edges at FldPnt1 and FldPnt6 and the rule under the label row are
                ' drawn thicker than the inner dividers at FldPnt2 to FldPnt5.
                Printer.DrawWidth = 4
                Printer.Line(FldPnt1, CY, FldPnt1, (CY + LINH), -1, False, False)
                Printer.Line(FldPnt6, CY, FldPnt6, (CY + LINH), -1, False, False)
                Printer.Line(FldPnt1, (CY + LINH), FldPnt6, (CY + LINH), -1, False, False)

                Printer.DrawWidth = 2
                Printer.Line(FldPnt2, CY, FldPnt2, (CY + LINH), -1, False, False)
                Printer.Line(FldPnt3, CY, FldPnt3, (CY + LINH), -1, False, False)
                Printer.Line(FldPnt4, CY, FldPnt4, (CY + LINH), -1, False, False)
                Printer.Line(FldPnt5, CY, FldPnt5, (CY + LINH), -1, False, False)
            End If

            Printer.CurrentY = (CY + 30)
            ' Column width is the field length plus an EaMLen margin on each side. The label's
            ' measured width is multiplied by 15 before comparing, and half the spare width goes
            ' before the label. For example, a width of 1200 and a scaled label of 600 give
            ' CurrentX = FldPnt1 + 300.
            If (FldLen1 + (EaMLen * 2)) >= (g.MeasureString("ITEM", XFont).Width * 15) Then
                Printer.CurrentX = (FldPnt1 + Int(((((FldLen1 + (2 * EaMLen)) - (g.MeasureString("ITEM", XFont).Width * 15)) / 2))))
                Printer.Print("ITEM")
            Else
                If (FldLen1 + (EaMLen * 2)) >= (g.MeasureString("item", XFont).Width * 15) Then
                    Printer.CurrentX = (FldPnt1 + Int(((((FldLen1 + (2 * EaMLen)) - (g.MeasureString("Item", XFont).Width * 15)) / 2))))
                    Printer.Print("Item")
                Else
                    ' When no variant fits, the fallback is printed flush with the column's left
                    ' edge instead of centred.
                    Printer.CurrentX = FldPnt1
                    Printer.Print("#")
                End If
            End If
            NBRATLE1 = "DESCRIPTION OF GOODS & SPECIFICATION"
            NBRATLE2 = "      BRAND / C.C.C. CODE"
            NBRATLE3 = ""
            Printer.CurrentY = (CY + 30)
            Printer.CurrentX = (FldPnt2 + Int((EaMLen / 2)))
            Printer.Print(NBRATLE2)
            Printer.CurrentY = (CY + 30)
            ' The quantity/unit column spans two fields, FldLen4 and FldLen5, starting at FldPnt3.
            If (((FldLen4 + FldLen5) + (EaMLen * 2)) >= (g.MeasureString("QUANTITY/UNIT", XFont).Width * 15)) Then
                Printer.CurrentX = (FldPnt3 + Int(((((((FldLen4 + FldLen5) + (2 * EaMLen)) - (g.MeasureString("QUANTITY/UNIT", XFont).Width * 15)) / 2)))))
                Printer.Print("QUANTITY/UNIT")
            Else
                If (((FldLen4 + FldLen5) + (EaMLen * 2)) >= (g.MeasureString("Quantity/Unit", XFont).Width * 15)) Then
                    Printer.CurrentX = (FldPnt3 + Int(((((((FldLen4 + FldLen5) + (2 * EaMLen)) - (g.MeasureString("Quantity/Unit", XFont).Width * 15)) / 2)))))
                    Printer.Print("Quantity/Unit")
                Else
                    Printer.CurrentX = FldPnt3
                    Printer.Print("QT'Y/Unit")
                End If
            End If
            Printer.CurrentY = (CY + 30)
            ' Five labels are tried from longest to shortest. The last fallback, "Price", is
            ' placed at the left edge of FldPnt4.
            If (((FldLen8 + FldLen6) + (EaMLen * 2)) >= (g.MeasureString("UNIT PRICE", XFont).Width * 15)) Then
                Printer.CurrentX = (FldPnt4 + Int(((((((FldLen8 + FldLen6) + (2 * EaMLen)) - (g.MeasureString("UNIT PRICE", XFont).Width * 15)) / 2)))))
                Printer.Print("UNIT PRICE")
            Else
                If (((FldLen8 + FldLen6) + (EaMLen * 2)) >= (g.MeasureString("Unit Price", XFont).Width * 15)) Then
                    Printer.CurrentX = (FldPnt4 + Int(((((((FldLen8 + FldLen6) + (2 * EaMLen)) - (g.MeasureString("Unit Price", XFont).Width * 15)) / 2)))))
                    Printer.Print("Unit Price")
                Else
                    If (((FldLen8 + FldLen6) + (EaMLen * 2)) >= (g.MeasureString("U/PRICE", XFont).Width * 15)) Then
                        Printer.CurrentX = (FldPnt4 + Int(((((((FldLen8 + FldLen6) + (2 * EaMLen)) - (g.MeasureString("U/PRICE", XFont).Width * 15)) / 2)))))
                        Printer.Print("U/PRICE")
                    Else
                        If (((FldLen8 + FldLen6) + (EaMLen * 2)) >= (g.MeasureString("U/Price", XFont).Width * 15)) Then
                            Printer.CurrentX = (FldPnt4 + Int(((((((FldLen8 + FldLen6) + (2 * EaMLen)) - (g.MeasureString("U/Price", XFont).Width * 15)) / 2)))))
                            Printer.Print("U/Price")
                        Else
                            If ((FldLen8 + FldLen6) + (EaMLen * 2)) >= (g.MeasureString("PRICE", XFont).Width * 15) Then
                                Printer.CurrentX = (FldPnt4 + Int(((((((FldLen8 + FldLen6) + (2 * EaMLen)) - (g.MeasureString("PRICE", XFont).Width * 15)) / 2)))))
                                Printer.Print("PRICE")
                            Else
                                Printer.CurrentX = FldPnt4
                                Printer.Print("Price")
                            End If
                        End If
                    End If

                End If
            End If
            Printer.CurrentY = (CY + 30)
            ' The amount column starts at FldPnt5 and uses FldLen8 plus FldLen7 for its width.
            If ((FldLen8 + FldLen7) + (EaMLen * 2)) >= (g.MeasureString("AMOUNT", XFont).Width * 15) Then
                Printer.CurrentX = (FldPnt5 + Int(((((((FldLen8 + FldLen7) + (2 * EaMLen)) - (g.MeasureString("AMOUNT", XFont).Width * 15)) / 2)))))
                Printer.Print("AMOUNT")
            Else
                Printer.CurrentX = FldPnt5
                Printer.Print("Amount")
            End If
            ' This second decrement accounts for the label row. CY is not advanced here, so it
            ' still points at the top of the label row on return.
            PAGEREST = (PAGEREST - LINH)
        Else
            ' This matches the printing path's net effect: PAGEREST drops by two line heights and
            ' CY rises by one.
            PAGEREST = (PAGEREST - LINH)
            CY = CY + LINH
            PAGEREST = PAGEREST - LINH
        End If
    End Sub

End Class
