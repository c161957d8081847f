' Prints one row of column headings for an item table through the Printer object. The headings are
' serial number, one or two item-number columns picked by the OptNbr option buttons, description,
' quantity, price and packaging. EnqClmTle reads layout state that must be set before it runs: CY
' for the row, FldPntN for column starts, FldLenN and EaMLen for widths, and g for measuring text.
' Each heading tries its longest label first and centres the first one whose measured width fits
' the column span, falling back to shorter labels. After the row is printed, PAGEREST is reduced
' by one line height LINH so later page-break checks see the space the headings used.
Partial Public Class ExpPiQtPrt
    Inherits System.Windows.Forms.Form

    Sub EnqClmTle()
        ' XFont is the font passed to g.MeasureString, and the Printer is set to the same face and
        ' size, so measured widths match what is printed.
        XFont = New Drawing.Font("標楷體", FONTSZ)
        Printer.FontName = "標楷體"
        Printer.FontSize = FONTSZ
        Printer.FontBold = False
        ' Every heading shares the row CY + 30. CurrentY is reset before each heading because each
        ' Print call moves the print position down a line.
        Printer.CurrentY = CY + 30
        ' The column span is FldLen1 plus an EaMLen margin on each side, and the measured width is
        ' multiplied by 15 before the comparison. For example, FldLen1 = 600 and EaMLen = 100 give
        ' a span of 800, and a label measuring 400 after scaling is placed at FldPnt1 + 200.
        If (FldLen1 + (EaMLen * 2)) >= (g.MeasureString("序號", XFont).Width * 15) Then
            Printer.CurrentX = FldPnt1 + Int((FldLen1 + (2 * EaMLen) - (g.MeasureString("序號", XFont).Width * 15)) / 2)
            Printer.Print("序號")
        Else
            If (FldLen1 + (EaMLen * 2)) >= (g.MeasureString("Rec.", XFont).Width * 15) Then
                Printer.CurrentX = FldPnt1 + Int((FldLen1 + (2 * EaMLen) - (g.MeasureString("Rec.", XFont).Width * 15)) / 2)
                Printer.Print("Rec.")
            Else
                ' This is the last resort: "#" is printed at the column's left edge without being
                ' measured or centred.
                Printer.CurrentX = FldPnt1
                Printer.Print("#")
            End If
        End If
        Printer.CurrentY = CY + 30
        ' The first checked option wins. OptNbr0–3 choose one number column, OptNbr10 clears its
        ' heading text, and OptNbr4–9 choose two columns.
        If OptNbr0.Checked = True Then
            NBRATLE1 = "參考編號"
            NBRATLE2 = "REF. NUMBER"
            NBRATLE3 = "Ref. No."
        ElseIf OptNbr1.Checked = True Then
            NBRATLE1 = "原廠編號"
            NBRATLE2 = "OEM Number"
            NBRATLE3 = "Oem No."
        ElseIf OptNbr2.Checked = True Then
            NBRATLE1 = "公司編號"
            NBRATLE2 = "Our Number"
            NBRATLE3 = "Our No."
        ElseIf OptNbr3.Checked = True Then
            NBRATLE1 = "工廠編號"
            NBRATLE2 = "Maker Number"
            NBRATLE3 = "Maker No."
        ElseIf OptNbr10.Checked = True Then
            ' With OptNbr10 the A titles are empty and no B titles are assigned, so the number
            ' column heading prints no text.
            NBRATLE1 = ""
            NBRATLE2 = ""
            NBRATLE3 = ""
        ElseIf OptNbr4.Checked = True Then
            ' Two-column options also fill the NBRBTLE set, which is printed in the third field at
            ' FldPnt3.
            NBRATLE1 = "參考編號"
            NBRATLE2 = "REF. NUMBER"
            NBRATLE3 = "Ref. No."
            NBRBTLE1 = "原廠編號"
            NBRBTLE2 = "OEM Number"
            NBRBTLE3 = "Oem No."
        ElseIf OptNbr5.Checked = True Then
            NBRATLE1 = "參考編號"
            NBRATLE2 = "REF. NUMBER"
            NBRATLE3 = "Ref. No."
            NBRBTLE1 = "公司編號"
            NBRBTLE2 = "Our Number"
            NBRBTLE3 = "Our No."
        ElseIf OptNbr6.Checked = True Then
            NBRATLE1 = "參考編號"
            NBRATLE2 = "REF. NUMBER"
            NBRATLE3 = "Ref. No."
            NBRBTLE1 = "工廠編號"
            NBRBTLE2 = "Maker Number"
            NBRBTLE3 = "Maker No."
        ElseIf OptNbr7.Checked = True Then
            NBRATLE1 = "原廠編號"
            NBRATLE2 = "OEM Number"
            NBRATLE3 = "Oem No."
            NBRBTLE1 = "公司編號"
            NBRBTLE2 = "Our Number"
            NBRBTLE3 = "Our No."
        ElseIf OptNbr8.Checked = True Then
            NBRATLE1 = "原廠編號"
            NBRATLE2 = "OEM Number"
            NBRATLE3 = "Oem No."
            NBRBTLE1 = "工廠編號"
            NBRBTLE2 = "Maker Number"
            NBRBTLE3 = "Maker No."
        ElseIf OptNbr9.Checked = True Then
            NBRATLE1 = "公司編號"
            NBRATLE2 = "Our Number"
            NBRATLE3 = "Our No."
            NBRBTLE1 = "工廠編號"
            NBRBTLE2 = "Maker Number"
            NBRBTLE3 = "Maker No."
        End If
        ' The same font is applied again before the number headings, so the measurements for
        ' NBRATLE and NBRBTLE use the same XFont as the serial heading.
        XFont = New Drawing.Font("標楷體", FONTSZ)
        Printer.FontName = "標楷體"
        Printer.FontSize = FONTSZ
        Printer.FontBold = False
        Printer.CurrentY = CY + 30
        ' NBRATLE1 is the longest label, NBRATLE2 the middle one and NBRATLE3 the shortest. The
        ' shortest label is printed flush left without a width check.
        If (FldLen2 + (EaMLen * 2)) >= (g.MeasureString(NBRATLE1, XFont).Width * 15) Then
            Printer.CurrentX = FldPnt2 + Int((FldLen2 + (2 * EaMLen) - (g.MeasureString(NBRATLE1, XFont).Width * 15)) / 2)
            Printer.Print(NBRATLE1)
        Else
            If (FldLen2 + (EaMLen * 2)) >= (g.MeasureString(NBRATLE2, XFont).Width * 15) Then
                Printer.CurrentX = FldPnt2 + Int((FldLen2 + (2 * EaMLen) - (g.MeasureString(NBRATLE2, XFont).Width * 15)) / 2)
                Printer.Print(NBRATLE2)
            Else
                Printer.CurrentX = FldPnt2
                Printer.Print(NBRATLE3)
            End If
        End If
        ' The B heading is skipped for the single-column options and OptNbr10, so it prints only
        ' when one of OptNbr4–9 is checked or when no option is checked. In the no-option case
        ' NBRBTLE keeps whatever values it already holds.
        If Not (OptNbr10.Checked = True Or OptNbr0.Checked = True Or OptNbr1.Checked = True Or OptNbr2.Checked = True Or OptNbr3.Checked = True) Then
            Printer.CurrentY = CY + 30
            If (FldLen3 + (EaMLen * 2)) >= (g.MeasureString(NBRBTLE1, XFont).Width * 15) Then
                Printer.CurrentX = FldPnt3 + Int((FldLen3 + (2 * EaMLen) - (g.MeasureString(NBRBTLE1, XFont).Width * 15)) / 2)
                Printer.Print(NBRBTLE1)
            Else
                If (FldLen3 + (EaMLen * 2)) >= (g.MeasureString(NBRBTLE2, XFont).Width * 15) Then
                    Printer.CurrentX = FldPnt3 + Int((FldLen3 + (2 * EaMLen) - (g.MeasureString(NBRBTLE2, XFont).Width * 15)) / 2)
                    Printer.Print(NBRBTLE2)
                Else
                    Printer.CurrentX = FldPnt3
                    Printer.Print(NBRBTLE3)
                End If
            End If
        End If
        Printer.CurrentY = CY + 30
        ' The description heading falls back to "Description" whether or not it fits. Only the
        ' centring differs: it is centred when it fits and left-aligned when it does not.
        If (FldLen4 + (EaMLen * 2)) >= (g.MeasureString("產品說明", XFont).Width * 15) Then
            Printer.CurrentX = FldPnt4 + Int((FldLen4 + (2 * EaMLen) - (g.MeasureString("產品說明", XFont).Width * 15)) / 2)
            Printer.Print("產品說明")
        Else
            If (FldLen4 + (EaMLen * 2)) >= (g.MeasureString("Description", XFont).Width * 15) Then
                Printer.CurrentX = FldPnt4 + Int((FldLen4 + (2 * EaMLen) - (g.MeasureString("Description", XFont).Width * 15)) / 2)
                Printer.Print("Description")
            Else
                Printer.CurrentX = FldPnt4
                Printer.Print("Description")
            End If
        End If
        Printer.CurrentY = CY + 30
        ' The quantity heading is centred across fields 5 and 6 together, starting at FldPnt5. The
        ' labels run from widest spacing to none, so a narrower span still gets the Chinese text
        ' before any fallback.
        If (FldLen5 + FldLen6 + (EaMLen * 2)) >= (g.MeasureString("數    量", XFont).Width * 15) Then
            Printer.CurrentX = FldPnt5 + Int((FldLen5 + FldLen6 + (2 * EaMLen) - (g.MeasureString("數    量", XFont).Width * 15)) / 2)
            Printer.Print("數    量")
        Else
            If (FldLen5 + FldLen6 + (EaMLen * 2)) >= (g.MeasureString("數  量", XFont).Width * 15) Then
                Printer.CurrentX = FldPnt5 + Int((FldLen5 + FldLen6 + (2 * EaMLen) - (g.MeasureString("數  量", XFont).Width * 15)) / 2)
                Printer.Print("數  量")
            Else
                Printer.CurrentX = FldPnt5
                Printer.Print("數量")
            End If
        End If
        Printer.CurrentY = CY + 30
        ' The price heading's span is FldLen7 plus FldLen9 and is anchored at FldPnt6. The
        ' fallback order goes from spaced Chinese to unspaced Chinese, then "U/Price", "PRICE",
        ' and finally "Price" at the left edge.
        If (FldLen7 + FldLen9 + (EaMLen * 2)) >= (g.MeasureString("單    價", XFont).Width * 15) Then
            Printer.CurrentX = FldPnt6 + Int((FldLen7 + FldLen9 + (2 * EaMLen) - (g.MeasureString("單    價", XFont).Width * 15)) / 2)
            Printer.Print("單    價")
        Else
            If (FldLen7 + FldLen9 + (EaMLen * 2)) >= (g.MeasureString("單  價", XFont).Width * 15) Then
                Printer.CurrentX = FldPnt6 + Int((FldLen7 + FldLen9 + (2 * EaMLen) - (g.MeasureString("單  價", XFont).Width * 15)) / 2)
                Printer.Print("單  價")
            Else
                If (FldLen7 + FldLen9 + (EaMLen * 2)) >= (g.MeasureString("單價", XFont).Width * 15) Then
                    Printer.CurrentX = FldPnt6 + Int((FldLen7 + FldLen9 + (2 * EaMLen) - (g.MeasureString("單價", XFont).Width * 15)) / 2)
                    Printer.Print("單價")
                Else
                    If (FldLen7 + FldLen9 + (EaMLen * 2)) >= (g.MeasureString("U/Price", XFont).Width * 15) Then
                        Printer.CurrentX = FldPnt6 + Int((FldLen7 + FldLen9 + (2 * EaMLen) - (g.MeasureString("U/Price", XFont).Width * 15)) / 2)
                        Printer.Print("U/Price")
                    Else
                        If (FldLen7 + FldLen9 + (EaMLen * 2)) >= (g.MeasureString("PRICE", XFont).Width * 15) Then
                            Printer.CurrentX = FldPnt6 + Int((FldLen7 + FldLen9 + (2 * EaMLen) - (g.MeasureString("PRICE", XFont).Width * 15)) / 2)
                            Printer.Print("PRICE")
                        Else
                            Printer.CurrentX = FldPnt6
                            Printer.Print("Price")
                        End If
                    End If
                End If
            End If
        End If
        Printer.CurrentY = CY + 30
        ' The packaging heading's span is FldLen8 plus FldLen9 from FldPnt7. The chain runs
        ' through the Chinese forms, the CTN/CFT forms and "PKG.", ending with "Pk'g" at the left
        ' edge.
        If (FldLen8 + FldLen9 + (EaMLen * 2)) >= (g.MeasureString("包裝/材積", XFont).Width * 15) Then
            Printer.CurrentX = FldPnt7 + Int((FldLen8 + FldLen9 + (2 * EaMLen) - (g.MeasureString("包裝/材積", XFont).Width * 15)) / 2)
            Printer.Print("包裝/材積")
        Else
            If (FldLen8 + FldLen9 + (EaMLen * 2)) >= (g.MeasureString("包裝材積", XFont).Width * 15) Then
                Printer.CurrentX = FldPnt7 + Int((FldLen8 + FldLen9 + (2 * EaMLen) - (g.MeasureString("包裝材積", XFont).Width * 15)) / 2)
                Printer.Print("包裝材積")
            Else
                ' The string that is measured lacks the space that appears in the printed text, so
                ' the centring offset is based on the shorter string.
                If (FldLen8 + FldLen9 + (EaMLen * 2)) >= (g.MeasureString("CTN/CFT'", XFont).Width * 15) Then
                    Printer.CurrentX = FldPnt7 + Int((FldLen8 + FldLen9 + (2 * EaMLen) - (g.MeasureString("CTN/CFT'", XFont).Width * 15)) / 2)
                    Printer.Print("CTN/CFT '")
                Else
                    If (FldLen8 + FldLen9 + (EaMLen * 2)) >= (g.MeasureString("Ctn/Cft'", XFont).Width * 15) Then
                        Printer.CurrentX = FldPnt7 + Int((FldLen8 + FldLen9 + (2 * EaMLen) - (g.MeasureString("Ctn/Cft'", XFont).Width * 15)) / 2)
                        Printer.Print("Ctn/Cft '")
                    Else
                        If (FldLen8 + FldLen9 + (EaMLen * 2)) >= (g.MeasureString("PKG.", XFont).Width * 15) Then
                            Printer.CurrentX = FldPnt7 + Int((FldLen8 + FldLen9 + (2 * EaMLen) - (g.MeasureString("PKG.", XFont).Width * 15)) / 2)
                            Printer.Print("PKG.")
                        Else
                            Printer.CurrentX = FldPnt7
                            Printer.Print("Pk'g")
                        End If
                    End If
                End If
            End If
        End If
        ' One line height is charged against the space left on the page for the whole heading row,
        ' because all headings were printed at the same CurrentY.
        PAGEREST = PAGEREST - LINH
    End Sub
End Class
