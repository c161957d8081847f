Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.Globalization.CultureInfo
Imports System.Runtime.InteropServices.Marshal
Imports System.Math

Partial Public Class ExpOdrPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only the heading row is printed here. Each column uses the same ladder: try captions from
    ''' longest to shortest, centre the first that fits, and left-align a final fallback.
    ''' </summary>
    Sub ClmTle()
        '客戶編號、產品編號與說明、數量、單價、金額.
        XFont = New Drawing.Font("標楷體", 10)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.FontBold = False
        ' Headings sit 30 units below CY. CurrentY is reset to this value before every column
        ' because each Print call moves the print position down.
        Printer.CurrentY = CY + 30
        '第一欄序號
        If FldLen1 + (EaMLen * 2) >= g.MeasureString("序號", XFont).Width * 15 Then
            ' Centring adds half of the leftover space to the column start. Continuing the
            ' example, Int((720 - 450) / 2) = 135, so printing starts at FldPnt1 + 135. Int drops
            ' any half unit, which shifts odd leftovers to the left.
            Printer.CurrentX = FldPnt1 + Int((FldLen1 + (2 * EaMLen) - (g.MeasureString("序號", XFont).Width * 15)) / 2)
            Printer.Print("序號")
        Else
            If FldLen1 + (EaMLen * 2) >= g.MeasureString("Rec.", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt1 + Int((FldLen1 + (2 * EaMLen) - (g.MeasureString("Rec.", XFont).Width * 15)) / 2)
                Printer.Print("Rec.")
            Else
                ' The last fallback has no fit test. "#" is printed at the column start even if it
                ' overruns the span.
                Printer.CurrentX = FldPnt1
                Printer.Print("#")
            End If
        End If
        ' The first checked option in this chain wins. OptNbr0 to OptNbr3 set one caption triple
        ' (NBRATLE1 to 3). OptNbr10 sets them to empty strings. OptNbr4 to OptNbr9 also set a
        ' second triple (NBRBTLE1 to 3) for a third column. If no option is checked, these fields
        ' keep whatever values they held before.
        If OptNbr0.Checked Then
            NBRATLE1 = "客戶編號"   '1.客戶,2.原廠,3.公司,4.工廠
            NBRATLE2 = "REF. NUMBER"
            NBRATLE3 = "Ref. No."
        Else
            If OptNbr1.Checked Then
                NBRATLE1 = "原廠編號"   '1.客戶,2.原廠,3.公司,4.工廠
                NBRATLE2 = "OEM Number"
                NBRATLE3 = "Oem No."
            Else
                If OptNbr2.Checked Then
                    NBRATLE1 = "公司編號"   '1.客戶,2.原廠,3.公司,4.工廠
                    NBRATLE2 = "Our Number"
                    NBRATLE3 = "Our No."
                Else
                    If OptNbr3.Checked Then
                        NBRATLE1 = "工廠編號"   '1.客戶,2.原廠,3.公司,4.工廠
                        NBRATLE2 = "Maker Number"
                        NBRATLE3 = "Maker No."
                    Else
                        If OptNbr10.Checked Then
                            NBRATLE1 = ""   '1.客戶,2.原廠,3.公司,4.工廠
                            NBRATLE2 = ""
                            NBRATLE3 = ""
                        Else
                            If OptNbr4.Checked Then
                                NBRATLE1 = "客戶編號"   '1.客戶,2.原廠,3.公司,4.工廠
                                NBRATLE2 = "REF. NUMBER"
                                NBRATLE3 = "Ref. No."
                                NBRBTLE1 = "原廠編號"   '1.客戶,2.原廠,3.公司,4.工廠
                                NBRBTLE2 = "OEM Number"
                                NBRBTLE3 = "Oem No."
                            Else
                                If OptNbr5.Checked Then
                                    NBRATLE1 = "客戶編號"   '1.客戶,2.原廠,3.公司,4.工廠
                                    NBRATLE2 = "REF. NUMBER"
                                    NBRATLE3 = "Ref. No."
                                    NBRBTLE1 = "公司編號"   '1.客戶,2.原廠,3.公司,4.工廠
                                    NBRBTLE2 = "Our Number"
                                    NBRBTLE3 = "Our No."
                                Else
                                    If OptNbr6.Checked Then
                                        NBRATLE1 = "客戶編號"   '1.客戶,2.原廠,3.公司,4.工廠
                                        NBRATLE2 = "REF. NUMBER"
                                        NBRATLE3 = "Ref. No."
                                        NBRBTLE1 = "工廠編號"   '1.客戶,2.原廠,3.公司,4.工廠
                                        NBRBTLE2 = "Maker Number"
                                        NBRBTLE3 = "Maker No."
                                    Else
                                        If OptNbr7.Checked Then
                                            NBRATLE1 = "原廠編號"   '1.客戶,2.原廠,3.公司,4.工廠
                                            NBRATLE2 = "OEM Number"
                                            NBRATLE3 = "Oem No."
                                            NBRBTLE1 = "公司編號"   '1.客戶,2.原廠,3.公司,4.工廠
                                            NBRBTLE2 = "Our Number"
                                            NBRBTLE3 = "Our No."
                                        Else
                                            If OptNbr8.Checked Then
                                                NBRATLE1 = "原廠編號"   '1.客戶,2.原廠,3.公司,4.工廠
                                                NBRATLE2 = "OEM Number"
                                                NBRATLE3 = "Oem No."
                                                NBRBTLE1 = "工廠編號"   '1.客戶,2.原廠,3.公司,4.工廠
                                                NBRBTLE2 = "Maker Number"
                                                NBRBTLE3 = "Maker No."
                                            Else
                                                If OptNbr9.Checked Then
                                                    NBRATLE1 = "公司編號"   '1.客戶,2.原廠,3.公司,4.工廠
                                                    NBRATLE2 = "Our Number"
                                                    NBRATLE3 = "Our No."
                                                    NBRBTLE1 = "工廠編號"   '1.客戶,2.原廠,3.公司,4.工廠
                                                    NBRBTLE2 = "Maker Number"
                                                    NBRBTLE3 = "Maker No."
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
        ' This is the second column. Its caption triple runs from the longest caption (NBRATLE1)
        ' to the shortest (NBRATLE3), and the shortest is printed left-aligned without a fit
        ' check.
        Printer.CurrentY = CY + 30
        If FldLen2 + (EaMLen * 2) >= g.MeasureString(NBRATLE1, XFont).Width * 15 Then
            Printer.CurrentX = FldPnt2 + Int((FldLen2 + (2 * EaMLen) - (g.MeasureString(NBRATLE1, XFont).Width * 15)) / 2)
            Printer.Print(NBRATLE1)
        Else
            If FldLen2 + (EaMLen * 2) >= g.MeasureString(NBRATLE2, XFont).Width * 15 Then
                Printer.CurrentX = FldPnt2 + Int((FldLen2 + (2 * EaMLen) - (g.MeasureString(NBRATLE2, XFont).Width * 15)) / 2)
                Printer.Print(NBRATLE2)
            Else
                Printer.CurrentX = FldPnt2
                Printer.Print(NBRATLE3)
            End If
        End If
        ' The third column is headed only when none of the single-number options (OptNbr0 to
        ' OptNbr3) and not OptNbr10 are checked, so NBRBTLE values are printed only in the paired
        ' cases or when nothing is checked.
        If Not OptNbr10.Checked And Not OptNbr0.Checked And Not OptNbr1.Checked And Not OptNbr2.Checked And Not OptNbr3.Checked Then
            Printer.CurrentY = CY + 30
            ' Same ladder as the second column, using FldPnt3/FldLen3 and the second caption
            ' triple.
            If FldLen3 + (EaMLen * 2) >= g.MeasureString(NBRBTLE1, XFont).Width * 15 Then
                Printer.CurrentX = FldPnt3 + Int((FldLen3 + (2 * EaMLen) - (g.MeasureString(NBRBTLE1, XFont).Width * 15)) / 2)
                Printer.Print(NBRBTLE1)
            Else
                If FldLen3 + (EaMLen * 2) >= g.MeasureString(NBRBTLE2, XFont).Width * 15 Then
                    Printer.CurrentX = FldPnt3 + Int((FldLen3 + (2 * EaMLen) - (g.MeasureString(NBRBTLE2, XFont).Width * 15)) / 2)
                    Printer.Print(NBRBTLE2)
                Else
                    Printer.CurrentX = FldPnt3
                    Printer.Print(NBRBTLE3)
                End If
            End If
        End If
        '第四欄產品說明
        Printer.CurrentY = CY + 30
        ' Both fallbacks print "Description". It is centred when it fits and placed at FldPnt4
        ' when it does not.
        If FldLen4 + (EaMLen * 2) >= g.MeasureString("產品說明", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt4 + Int((FldLen4 + (2 * EaMLen) - (g.MeasureString("產品說明", XFont).Width * 15)) / 2)
            Printer.Print("產品說明")
        Else
            If FldLen4 + (EaMLen * 2) >= g.MeasureString("Description", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt4 + Int((FldLen4 + (2 * EaMLen) - (g.MeasureString("Description", XFont).Width * 15)) / 2)
                Printer.Print("Description")
            Else
                Printer.CurrentX = FldPnt4
                Printer.Print("Description")
            End If
        End If
        '第五欄數量
        Printer.CurrentY = CY + 30
        ' The quantity heading starts at FldPnt5 and is centred over FldLen5 + FldLen6 combined,
        ' so the two fields share one heading. Spaced-out forms of the caption are tried before
        ' the compact "數量".
        If FldLen5 + FldLen6 + (EaMLen * 2) >= g.MeasureString("數    量", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt5 + Int((FldLen5 + FldLen6 + (2 * EaMLen) - (g.MeasureString("數    量", XFont).Width * 15)) / 2)
            Printer.Print("數    量")
        Else
            If FldLen5 + FldLen6 + (EaMLen * 2) >= g.MeasureString("數  量", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt5 + Int((FldLen5 + FldLen6 + (2 * EaMLen) - (g.MeasureString("數  量", XFont).Width * 15)) / 2)
                Printer.Print("數  量")
            Else
                Printer.CurrentX = FldPnt5
                Printer.Print("數量")
            End If
        End If
        '第六欄單價
        Printer.CurrentY = CY + 30
        ' The price heading starts at FldPnt6 but spans FldLen7 + FldLen9. Six captions are tried,
        ' from widely spaced Chinese to the English "PRICE", and the fallback is "Price" at the
        ' column start.
        If FldLen7 + FldLen9 + (EaMLen * 2) >= g.MeasureString("單    價", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt6 + Int((FldLen7 + FldLen9 + (2 * EaMLen) - (g.MeasureString("單    價", XFont).Width * 15)) / 2)
            Printer.Print("單    價")
        Else
            If FldLen7 + FldLen9 + (EaMLen * 2) >= g.MeasureString("單  價", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt6 + Int((FldLen7 + FldLen9 + (2 * EaMLen) - (g.MeasureString("單  價", XFont).Width * 15)) / 2)
                Printer.Print("單  價")
            Else
                If FldLen7 + FldLen9 + (EaMLen * 2) >= g.MeasureString("單價", XFont).Width * 15 Then
                    Printer.CurrentX = FldPnt6 + Int((FldLen7 + FldLen9 + (2 * EaMLen) - (g.MeasureString("單價", XFont).Width * 15)) / 2)
                    Printer.Print("單價")
                Else
                    If FldLen7 + FldLen9 + (EaMLen * 2) >= g.MeasureString("U/Price", XFont).Width * 15 Then
                        Printer.CurrentX = FldPnt6 + Int((FldLen7 + FldLen9 + (2 * EaMLen) - (g.MeasureString("U/Price", XFont).Width * 15)) / 2)
                        Printer.Print("U/Price")
                    Else
                        If FldLen7 + FldLen9 + (EaMLen * 2) >= g.MeasureString("PRICE", XFont).Width * 15 Then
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
        ' A PRTFORM of "ODPRNT" gives the last column a total heading. Any other value gives it a
        ' packing heading.
        If ExpTableStru.PRTFORM = "ODPRNT" Then
            '第七欄金額
            Printer.CurrentY = CY + 30
            ' The total heading starts at FldPnt7 and spans FldLen8 + FldLen9. FldLen9 is also
            ' part of the price span above, so changing it widens both headings.
            If FldLen8 + FldLen9 + (EaMLen * 2) >= g.MeasureString("小    計", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt7 + Int((FldLen8 + FldLen9 + (2 * EaMLen) - (g.MeasureString("小    計", XFont).Width * 15)) / 2)
                Printer.Print("小    計")
            Else
                If FldLen8 + FldLen9 + (EaMLen * 2) >= g.MeasureString("小  計", XFont).Width * 15 Then
                    Printer.CurrentX = FldPnt7 + Int((FldLen8 + FldLen9 + (2 * EaMLen) - (g.MeasureString("小  計", XFont).Width * 15)) / 2)
                    Printer.Print("小  計")
                Else
                    If FldLen8 + FldLen9 + (EaMLen * 2) >= g.MeasureString("小計", XFont).Width * 15 Then
                        Printer.CurrentX = FldPnt7 + Int((FldLen8 + FldLen9 + (2 * EaMLen) - (g.MeasureString("小計", XFont).Width * 15)) / 2)
                        Printer.Print("小計")
                    Else
                        If FldLen8 + FldLen9 + (EaMLen * 2) >= g.MeasureString("S/Total", XFont).Width * 15 Then
                            Printer.CurrentX = FldPnt7 + Int((FldLen8 + FldLen9 + (2 * EaMLen) - (g.MeasureString("S/Total", XFont).Width * 15)) / 2)
                            Printer.Print("S/Total")
                        Else
                            If FldLen8 + FldLen9 + (EaMLen * 2) >= g.MeasureString("TOTAL", XFont).Width * 15 Then
                                Printer.CurrentX = FldPnt7 + Int((FldLen8 + FldLen9 + (2 * EaMLen) - (g.MeasureString("TOTAL", XFont).Width * 15)) / 2)
                                Printer.Print("TOTAL")
                            Else
                                Printer.CurrentX = FldPnt7
                                Printer.Print("Total")
                            End If
                        End If
                    End If
                End If
            End If
            ' The heading row uses one line height (LINH) of the page space left. Any caller that
            ' checks PAGEREST for page breaks sees the reduced value.
            PAGEREST -= LINH
        Else
            '第七欄包裝
            Printer.CurrentY = CY + 30
            ' The packing captions end in an apostrophe inside the string literal. The measurement
            ' therefore includes it, and it is printed as part of the heading.
            If FldLen8 + FldLen9 + (EaMLen * 2) >= g.MeasureString("CARTON/CFT '", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt7 + Int((FldLen8 + FldLen9 + (2 * EaMLen) - (g.MeasureString("CARTON/CFT '", XFont).Width * 15)) / 2)
                Printer.Print("CARTON/CFT '")
            Else
                If FldLen8 + FldLen9 + (EaMLen * 2) >= g.MeasureString("Carton/Cft '", XFont).Width * 15 Then
                    Printer.CurrentX = FldPnt7 + Int((FldLen8 + FldLen9 + (2 * EaMLen) - (g.MeasureString("Carton/Cft '", XFont).Width * 15)) / 2)
                    Printer.Print("Carton/Cft '")
                Else
                    If FldLen8 + FldLen9 + (EaMLen * 2) >= g.MeasureString("CTN/CFT '", XFont).Width * 15 Then
                        Printer.CurrentX = FldPnt7 + Int((FldLen8 + FldLen9 + (2 * EaMLen) - (g.MeasureString("CTN/CFT '", XFont).Width * 15)) / 2)
                        Printer.Print("CTN/CFT '")
                    Else
                        If FldLen8 + FldLen9 + (EaMLen * 2) >= g.MeasureString("Ctn/Cft '", XFont).Width * 15 Then
                            Printer.CurrentX = FldPnt7 + Int((FldLen8 + FldLen9 + (2 * EaMLen) - (g.MeasureString("Ctn/Cft '", XFont).Width * 15)) / 2)
                            Printer.Print("Ctn/Cft '")
                        Else
                            ' "PK'G" is the narrowest measured option. If even that does not fit,
                            ' "Pk'g" is printed at FldPnt7 without a check.
                            If FldLen8 + FldLen9 + (EaMLen * 2) >= g.MeasureString("PK'G", XFont).Width * 15 Then
                                Printer.CurrentX = FldPnt7 + Int((FldLen8 + FldLen9 + (2 * EaMLen) - (g.MeasureString("PK'G", XFont).Width * 15)) / 2)
                                Printer.Print("PK'G")
                            Else
                                Printer.CurrentX = FldPnt7
                                Printer.Print("Pk'g")
                            End If
                        End If
                    End If
                End If
            End If
            ' The packing branch deducts the same LINH as the total branch, so PAGEREST drops by
            ' one line whichever heading is printed.
            PAGEREST -= LINH
        End If
    End Sub
End Class
