' Prints the heading block of a material purchase order (物 料 採 購 單) through the Printer object,
' with the layout chosen by the MTIT field. For MTIT "0" it prints the full heading: company name,
' address and a telephone/fax/e-mail row, the underlined title, then a two-column block. That
' block has order, date, payment, supplier and delivery details on the left and the shipping marks
' taken from Text8 on the right. For MTIT "1" or "2" it prints a short heading of company name,
' title and order number, and "2" adds a double rule. Each text item is sized with
' g.MeasureString, scaled by 15 onto the printer's coordinates and checked against a 10773-wide
' area that starts at 567. Items that don't fit are tried again at smaller sizes. CY and PAGEREST
' are class fields moved together, so the caller sets them before the call and reads them
' afterwards to place what follows.
Partial Public Class FrmNoMrpMatOdrPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads MTIT, the OUR* company and term fields, PPINO, WAREHOUSE, ExpTableStru and the Text8
    ''' boxes. It writes CY, PAGEREST, CX, TX, PIQTTLE, LINH and XFont, and leaves the Printer font
    ''' and DrawWidth as the last branch set them. Any MTIT other than "0", "1" or "2" prints
    ''' nothing and leaves CY and PAGEREST unchanged. g must already be a usable Graphics, because
    ''' every width and height comes from it.
    ''' </summary>
    Public Sub EngTitle()
        ' Full heading: company name, address and contact row, then the title, then the two-column
        ' detail block.
        If MTIT = "0" Then
            Printer.FontName = "標楷體" : Printer.FontSize = 20 : Printer.FontBold = False
            ' Centres the company name when its scaled width fits 10773. Each nested Else lowers
            ' Printer.FontSize (20, 18, 16, 14) and repeats the fit test. If no tier passes, the
            ' name is not printed and CY does not move. Example: a measured width of 400 gives
            ' 6000, so CurrentX = 567 + (10773 - 6000) / 2 = 2953.5.
            If g.MeasureString(OURCO, XFont).Width * 15 <= 10773 Then
                Printer.CurrentX = 567 + (10773 - g.MeasureString(OURCO, XFont).Width * 15) / 2
                Printer.CurrentY = CY
                Printer.FontSize = 20 : Printer.Print(OURCO)
                ' The row height is measured from a fixed sample string, so the advance depends
                ' only on XFont and not on the name's content. PAGEREST drops by the same
                ' 10-plus-height that CY gains, which keeps the two counters in step.
                PAGEREST = PAGEREST - 10 - (g.MeasureString("OURCO", XFont).Height * 15)
                CY = 10 + CY + (g.MeasureString("OURCO", XFont).Height * 15)
            Else : Printer.FontSize = 18
                If g.MeasureString(OURCO, XFont).Width * 15 <= 10773 Then
                    Printer.CurrentX = 567 + (10773 - g.MeasureString(OURCO, XFont).Width * 15) / 2
                    Printer.CurrentY = CY
                    Printer.FontSize = 18 : Printer.Print(OURCO)
                    PAGEREST = PAGEREST - 10 - (g.MeasureString("OURCO", XFont).Height * 15)
                    CY = 10 + CY + (g.MeasureString("OURCO", XFont).Height * 15)
                Else : Printer.FontSize = 16
                    If g.MeasureString(OURCO, XFont).Width * 15 <= 10773 Then
                        Printer.CurrentX = 567 + (10773 - g.MeasureString(OURCO, XFont).Width * 15) / 2
                        Printer.CurrentY = CY
                        Printer.FontSize = 16 : Printer.Print(OURCO)
                        PAGEREST = PAGEREST - 10 - (g.MeasureString("OURCO", XFont).Height * 15)
                        CY = 10 + CY + (g.MeasureString("OURCO", XFont).Height * 15)
                    Else : Printer.FontSize = 14
                        If g.MeasureString(OURCO, XFont).Width * 15 <= 10773 Then
                            Printer.CurrentX = 567 + (10773 - g.MeasureString(OURCO, XFont).Width * 15) / 2
                            Printer.CurrentY = CY
                            Printer.FontSize = 14 : Printer.Print(OURCO)
                            PAGEREST = PAGEREST - 10 - (g.MeasureString("OURCO", XFont).Height * 15)
                            CY = 10 + CY + (g.MeasureString("OURCO", XFont).Height * 15)
                        End If
                    End If
                End If
            End If

            ' The address line repeats the centre-and-shrink pattern with sizes 14 down to 11. An
            ' address too wide at every size is skipped without advancing CY.
            Printer.FontSize = 14
            If g.MeasureString(OURADD1, XFont).Width * 15 <= 10773 Then
                Printer.CurrentX = 567 + (10773 - g.MeasureString(OURADD1, XFont).Width * 15) / 2
                Printer.CurrentY = CY
                Printer.FontSize = 14 : Printer.Print(OURADD1)
                PAGEREST = PAGEREST - 10 - (g.MeasureString("OURADD1", XFont).Height * 15)
                CY = 10 + CY + (g.MeasureString("OURADD1", XFont).Height * 15)
            Else : Printer.FontSize = 13
                If g.MeasureString(OURADD1, XFont).Width * 15 <= 10773 Then
                    Printer.CurrentX = 567 + (10773 - g.MeasureString(OURADD1, XFont).Width * 15) / 2
                    Printer.CurrentY = CY
                    Printer.FontSize = 13 : Printer.Print(OURADD1)
                    PAGEREST = PAGEREST - 10 - (g.MeasureString("OURADD1", XFont).Height * 15)
                    CY = 10 + CY + (g.MeasureString("OURADD1", XFont).Height * 15)
                Else : Printer.FontSize = 12
                    If g.MeasureString(OURADD1, XFont).Width * 15 <= 10773 Then
                        Printer.CurrentX = 567 + (10773 - g.MeasureString(OURADD1, XFont).Width * 15) / 2
                        Printer.CurrentY = CY
                        Printer.FontSize = 12 : Printer.Print(OURADD1)
                        PAGEREST = PAGEREST - 10 - (g.MeasureString("OURADD1", XFont).Height * 15)
                        CY = 10 + CY + (g.MeasureString("OURADD1", XFont).Height * 15)
                    Else : Printer.FontSize = 11
                        If g.MeasureString(OURADD1, XFont).Width * 15 <= 10773 Then
                            Printer.CurrentX = 567 + (10773 - g.MeasureString(OURADD1, XFont).Width * 15) / 2
                            Printer.CurrentY = CY
                            Printer.FontSize = 11 : Printer.Print(OURADD1)
                            PAGEREST = PAGEREST - 10 - (g.MeasureString("OURADD1", XFont).Height * 15)
                            CY = 10 + CY + (g.MeasureString("OURADD1", XFont).Height * 15)
                        End If
                    End If
                End If
            End If

            ' The contact row is printed in Times New Roman, and the three values share one line,
            ' so the fit test uses their joined width.
            Printer.FontName = "TIMES NEW ROMAN" : Printer.FontSize = 12 : Printer.FontBold = False
            If g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15 <= 10773 Then
                ' Telephone starts at the left edge 567. Fax and e-mail are placed after it using
                ' a third of the leftover width as each gap.
                Printer.CurrentX = 567
                Printer.CurrentY = CY
                Printer.FontSize = 12 : Printer.Print(OURTEL)
                ' Example: if the joined width scales to 7773, the leftover is 3000 and each gap
                ' is 1000. Fax then starts at 567 + telWidth + 1000, and e-mail at 567 + (tel+fax
                ' width) + 2000. The last third stays unused at the right.
                Printer.CurrentX = 567 + (g.MeasureString(OURTEL, XFont).Width * 15) + ((10773 - (g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15)) / 3)
                Printer.CurrentY = CY
                Printer.FontSize = 12 : Printer.Print(OURFAX)
                Printer.CurrentX = 567 + ((g.MeasureString(OURTEL & OURFAX, XFont).Width * 15) + ((10773 - (g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15)) / 3 * 2))
                Printer.CurrentY = CY
                Printer.FontSize = 12 : Printer.Print(OUREMAIL)
                PAGEREST = PAGEREST - 10 - (g.MeasureString("OURTEL", XFont).Height * 15)
                CY = 10 + CY + (g.MeasureString("OURTEL", XFont).Height * 15)
            Else : Printer.FontSize = 11
                If g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15 <= 10773 Then
                    Printer.CurrentX = 567
                    Printer.CurrentY = CY
                    Printer.FontSize = 11 : Printer.Print(OURTEL)
                    Printer.CurrentX = 567 + (g.MeasureString(OURTEL, XFont).Width * 15) + ((10773 - (g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15)) / 3)
                    Printer.CurrentY = CY
                    Printer.FontSize = 11 : Printer.Print(OURFAX)
                    Printer.CurrentX = 567 + ((g.MeasureString(OURTEL & OURFAX, XFont).Width * 15) + ((10773 - (g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15)) / 3 * 2))
                    Printer.CurrentY = CY
                    Printer.FontSize = 11 : Printer.Print(OUREMAIL)
                    PAGEREST = PAGEREST - 10 - (g.MeasureString("OURTEL", XFont).Height * 15)
                    CY = 10 + CY + (g.MeasureString("OURTEL", XFont).Height * 15)
                Else : Printer.FontSize = 10 : XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
                    If g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15 <= 10773 Then
                        Printer.CurrentX = 567
                        Printer.CurrentY = CY
                        Printer.FontSize = 10 : Printer.Print(OURTEL)
                        Printer.CurrentX = 567 + (g.MeasureString(OURTEL, XFont).Width * 15) + ((10773 - (g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15)) / 3)
                        Printer.CurrentY = CY
                        Printer.FontSize = 10 : Printer.Print(OURFAX)
                        Printer.CurrentX = 567 + ((g.MeasureString(OURTEL & OURFAX, XFont).Width * 15) + ((10773 - (g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15)) / 3 * 2))
                        Printer.CurrentY = CY
                        Printer.FontSize = 10 : Printer.Print(OUREMAIL)
                        PAGEREST = PAGEREST - 10 - (g.MeasureString("OURTEL", XFont).Height * 15)
                        CY = 10 + CY + (g.MeasureString("OURTEL", XFont).Height * 15)
                    Else : Printer.FontSize = 9 : XFont = New System.Drawing.Font("TIMES NEW ROMAN", 9)
                        If g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15 <= 10773 Then
                            Printer.CurrentX = 567
                            Printer.CurrentY = CY
                            Printer.FontSize = 9 : Printer.Print(OURTEL)
                            Printer.CurrentX = 567 + (g.MeasureString(OURTEL, XFont).Width * 15) + ((10773 - (g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15)) / 3)
                            Printer.CurrentY = CY
                            Printer.FontSize = 9 : Printer.Print(OURFAX)
                            Printer.CurrentX = 567 + ((g.MeasureString(OURTEL & OURFAX, XFont).Width * 15) + ((10773 - (g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15)) / 3 * 2))
                            Printer.CurrentY = CY
                            Printer.FontSize = 9 : Printer.Print(OUREMAIL)
                            PAGEREST = PAGEREST - 10 - (g.MeasureString("OURTEL", XFont).Height * 15)
                            CY = 10 + CY + (g.MeasureString("OURTEL", XFont).Height * 15)
                        End If
                    End If
                End If
            End If

            ' Leaves a 150 gap between the contact row and the title, and charges it to PAGEREST
            ' as well.
            CY = CY + 150 : PAGEREST = PAGEREST - 150
            ' PIQTTLE is a class field, so the title text stays visible to other code after this
            ' call.
            PIQTTLE = "物 料 採 購 單"
            Printer.FontName = "標楷體"
            If g.MeasureString(PIQTTLE, XFont).Width * 15 <= 10773 Then
                Printer.CurrentX = 567 + (10773 - g.MeasureString(PIQTTLE, XFont).Width * 15) / 2
                Printer.CurrentY = CY
                Printer.FontSize = 17 : Printer.Print(PIQTTLE)
                PAGEREST = PAGEREST - 10 - (g.MeasureString(PIQTTLE, XFont).Height * 15)
                ' The advance is measured from a two-character sample in the same XFont. It gives
                ' the title's line height without depending on the spaced-out title text.
                CY = 10 + CY + (g.MeasureString("採購", XFont).Height * 15)
                ' The underline goes just below the title. CurrentX is recomputed because printing
                ' the title moves the printer cursor.
                Printer.CurrentX = 567 + (10773 - g.MeasureString(PIQTTLE, XFont).Width * 15) / 2
                Printer.CurrentY = CY
                Printer.DrawWidth = 8
                ' CX starts 80 left of the title, and TX = CX + width + 80 lands on the title's
                ' right edge. Example: title at 3000 with scaled width 2400 gives a rule from 2920
                ' to 5400.
                CX = Printer.CurrentX - 80
                TX = CX + (g.MeasureString(PIQTTLE, XFont).Width * 15) + 80
                Printer.Line(CX, CY, TX, CY, -1)
                ' The rule's DrawWidth of 8 is charged to the vertical budget, so the next row
                ' starts below the line.
                PAGEREST = PAGEREST - 8
                CY = 8 + CY
            End If

            ' LINH is the fixed row pitch of the detail block. It is a class field, and the MTIT
            ' "2" rule below reuses it.
            LINH = 300

            ' Left-column texts are measured in 標楷體 11 because they are printed in that font. The
            ' right column is measured later in Times New Roman.
            Printer.FontBold = False : Printer.FontName = "標楷體" : Printer.FontSize = 11 : XFont = New System.Drawing.Font("標楷體", 11)
            ' DEFLEN ends as the widest left-column estimate and SLEN1 as the widest right-column
            ' estimate. Each DLENn holds one measured line, compared against the running maximum.
            Dim DEFLEN As Object = 0, DLEN1 As Object = 0, DLEN2 As Object = 0, DLEN3 As Object = 0, DLEN4 As Object = 0, DLEN5 As Object = 0, _
            DLEN6 As Object = 0, DLEN7 As Object = 0, DLEN8 As Object = 0, DLEN9 As Object = 0, DLEN10 As Object = 0, DLEN11 As Object = 0, _
            DLEN12 As Object = 0, DLEN13 As Object = 0, DLEN14 As Object = 0, DLEN15 As Object = 0, DLEN16 As Object = 0, DLEN17 As Object = 0, _
            DLEN18 As Object = 0, DLEN19 As Object = 0, DLEN20 As Object = 0, DLEN21 As Object = 0, DLEN22 As Object = 0, DLEN23 As Object = 0, _
            SLEN1 As Object = 0, SLEN2 As Object = 0, SLEN3 As Object = 0
            ' The printed line adds two spaces after each label and Space(10) between the pairs,
            ' which the measured string omits. The fixed +300 (and +360+300 below) pads the
            ' estimate to cover that.
            DLEN1 = g.MeasureString("訂單號碼:" & PPINO & "訂貨日期:" & Text8(0).Text, XFont).Width * 15 + 300
            If DLEN1 > DEFLEN Then DEFLEN = DLEN1
            DLEN4 = g.MeasureString("交貨日期:" & Text8(1).Text & "付款條件:" & OURPTERM, XFont).Width * 15 + 360 + 300
            If DLEN4 > DEFLEN Then DEFLEN = DLEN4
            ' The supplier name and the address are measured with the same label prefix, because
            ' the address prints indented by that label's width.
            DLEN5 = g.MeasureString("供應廠商:,," & Trim(ExpTableStru.CSTMNAME), XFont).Width * 15
            If DLEN5 > DEFLEN Then DEFLEN = DLEN5
            DLEN6 = g.MeasureString("供應廠商:,," & Trim(ExpTableStru.MADDA), XFont).Width * 15
            If DLEN6 > DEFLEN Then DEFLEN = DLEN6
            ' The delivery-place text and the warehouse line are fixed-layout rows, so they are
            ' measured too in case they are the widest left entry.
            DLEN14 = g.MeasureString("交貨地點:[,,],,碼頭/貨櫃場,,,,[,,],,待通知,,,,", XFont).Width * 15
            If DLEN14 > DEFLEN Then DEFLEN = DLEN14
            DLEN15 = g.MeasureString("交貨:[,,],," & WAREHOUSE, XFont).Width * 15
            If DLEN15 > DEFLEN Then DEFLEN = DLEN15

            ' The shipping-marks column is printed in Times New Roman, so XFont is switched before
            ' those widths are measured.
            Printer.FontBold = False : Printer.FontName = "TIMES NEW ROMAN" : Printer.FontSize = 11 : XFont = New System.Drawing.Font("TIMES NEW ROMAN", 11)
            SLEN1 = 0
            ' The heading 交貨地點 sets the floor of SLEN1. Each Text8 line from index 2 to 11 then
            ' adds 360 of slack to its measured width.
            DLEN7 = g.MeasureString("裝船嘜頭:", XFont).Width * 15
            If DLEN7 > SLEN1 Then SLEN1 = DLEN7
            DLEN8 = g.MeasureString(Text8(2).Text, XFont).Width * 15 + 360
            If DLEN8 > SLEN1 Then SLEN1 = DLEN8
            DLEN9 = g.MeasureString(Text8(3).Text, XFont).Width * 15 + 360
            If DLEN9 > SLEN1 Then SLEN1 = DLEN9
            DLEN10 = g.MeasureString(Text8(4).Text, XFont).Width * 15 + 360
            If DLEN10 > SLEN1 Then SLEN1 = DLEN10
            DLEN11 = g.MeasureString(Text8(5).Text, XFont).Width * 15 + 360
            If DLEN11 > SLEN1 Then SLEN1 = DLEN11
            DLEN12 = g.MeasureString(Text8(6).Text, XFont).Width * 15 + 360
            If DLEN12 > SLEN1 Then SLEN1 = DLEN12
            DLEN13 = g.MeasureString(Text8(7).Text, XFont).Width * 15 + 360
            If DLEN13 > SLEN1 Then SLEN1 = DLEN13
            DLEN16 = g.MeasureString(Text8(8).Text, XFont).Width * 15 + 360
            If DLEN16 > SLEN1 Then SLEN1 = DLEN16
            DLEN17 = g.MeasureString(Text8(9).Text, XFont).Width * 15 + 360
            If DLEN17 > SLEN1 Then SLEN1 = DLEN17
            DLEN18 = g.MeasureString(Text8(10).Text, XFont).Width * 15 + 360
            If DLEN18 > SLEN1 Then SLEN1 = DLEN18
            DLEN19 = g.MeasureString(Text8(11).Text, XFont).Width * 15 + 360
            If DLEN19 > SLEN1 Then SLEN1 = DLEN19

            ' Both columns fit side by side only when the widest left text plus the widest marks
            ' line is at most 10773. Otherwise the whole block is measured again in a smaller
            ' font.
            If DEFLEN + SLEN1 <= 10773 Then
                Dim XX As Object = 400
                ' X right-aligns the marks column so its widest padded line ends at 10773 + 400.
                ' Example: SLEN1 = 2500 gives X = 8673. The left column always starts at XX = 400.
                Dim X As Object = 10773 - SLEN1 + 400
                Printer.CurrentX = 400 : Printer.CurrentY = CY
                Printer.FontName = "TIMES NEW ROMAN" : Printer.FontSize = 11 : Printer.FontBold = True
                ' MFA is printed bold at 400 and the MRP number at the fixed 1400, so MFA has 1000
                ' units before the two overlap.
                Printer.Print(ExpTableStru.MFA)
                Printer.CurrentX = 1400 : Printer.CurrentY = CY
                Printer.FontName = "TIMES NEW ROMAN" : Printer.FontSize = 11 : Printer.FontBold = False
                Printer.Print("MRP NO. " & ExpTableStru.PINO)
                Printer.CurrentX = X : Printer.CurrentY = CY
                Printer.FontName = "標楷體" : Printer.FontSize = 11 : Printer.FontBold = False
                ' Only the right-column prints advance CY by LINH. Each left-column text is
                ' printed first at the same CY, so it shares the row with the marks line that
                ' follows.
                Printer.Print("裝船嘜頭:") : PAGEREST = PAGEREST - LINH : CY = CY + LINH
                Printer.CurrentX = X : Printer.CurrentY = CY
                Printer.FontName = "TIMES NEW ROMAN" : Printer.FontSize = 11 : Printer.FontBold = False
                Printer.Print(Text8(2).Text) : PAGEREST = PAGEREST - LINH : CY = CY + LINH
                Printer.CurrentX = XX : Printer.CurrentY = CY
                Printer.FontName = "標楷體" : Printer.FontSize = 11 : Printer.FontBold = False
                ' Row pairing: the order number and order date go with Text8(3), the delivery date
                ' and payment terms with Text8(5), the supplier with Text8(7), the address with
                ' Text8(8), the delivery place with Text8(10) and the warehouse with Text8(11).
                Printer.Print("訂單號碼:  " & PPINO & Space(10) & "訂貨日期:  " & Text8(0).Text)
                Printer.CurrentX = X : Printer.CurrentY = CY
                Printer.FontName = "TIMES NEW ROMAN" : Printer.FontSize = 11 : Printer.FontBold = False
                Printer.Print(Text8(3).Text) : PAGEREST = PAGEREST - LINH : CY = CY + LINH
                Printer.CurrentX = X : Printer.CurrentY = CY
                Printer.FontName = "TIMES NEW ROMAN" : Printer.FontSize = 11 : Printer.FontBold = False
                Printer.Print(Text8(4).Text) : PAGEREST = PAGEREST - LINH : CY = CY + LINH
                Printer.CurrentX = XX : Printer.CurrentY = CY
                Printer.FontName = "標楷體" : Printer.FontSize = 11 : Printer.FontBold = False
                Printer.Print("交貨日期:  " & Text8(1).Text & Space(10) & "付款條件:  " & OURPTERM)
                Printer.CurrentX = X : Printer.CurrentY = CY
                Printer.FontName = "TIMES NEW ROMAN" : Printer.FontSize = 11 : Printer.FontBold = False
                Printer.Print(Text8(5).Text) : PAGEREST = PAGEREST - LINH : CY = CY + LINH
                Printer.CurrentX = X : Printer.CurrentY = CY
                Printer.FontName = "TIMES NEW ROMAN" : Printer.FontSize = 11 : Printer.FontBold = False
                Printer.Print(Text8(6).Text) : PAGEREST = PAGEREST - LINH : CY = CY + LINH
                Printer.CurrentX = XX : Printer.CurrentY = CY
                Printer.FontName = "標楷體" : Printer.FontSize = 11 : Printer.FontBold = False
                Printer.Print("供應廠商:  " & ExpTableStru.CSTMNAME)
                Printer.CurrentX = X : Printer.CurrentY = CY
                Printer.FontName = "TIMES NEW ROMAN" : Printer.FontSize = 11 : Printer.FontBold = False
                Printer.Print(Text8(7).Text) : PAGEREST = PAGEREST - LINH : CY = CY + LINH
                ' The address starts after the width of the supplier label, so it lines up under
                ' the supplier name on the row above.
                Printer.CurrentX = XX + g.MeasureString("供應廠商:  ", XFont).Width * 15 : Printer.CurrentY = CY
                Printer.FontName = "標楷體" : Printer.FontSize = 11 : Printer.FontBold = False
                Printer.Print(ExpTableStru.MADDA)
                Printer.CurrentX = X : Printer.CurrentY = CY
                Printer.FontName = "TIMES NEW ROMAN" : Printer.FontSize = 11 : Printer.FontBold = False
                Printer.Print(Text8(8).Text) : PAGEREST = PAGEREST - LINH : CY = CY + LINH
                Printer.CurrentX = X : Printer.CurrentY = CY
                Printer.FontName = "TIMES NEW ROMAN" : Printer.FontSize = 11 : Printer.FontBold = False
                Printer.Print(Text8(9).Text) : PAGEREST = PAGEREST - LINH : CY = CY + LINH
                Printer.CurrentX = XX : Printer.CurrentY = CY
                Printer.FontName = "標楷體" : Printer.FontSize = 11 : Printer.FontBold = False
                Printer.Print("交貨地點: [    ]  碼頭/貨櫃場    [    ]    待通知")
                Printer.CurrentX = X : Printer.CurrentY = CY
                Printer.FontName = "TIMES NEW ROMAN" : Printer.FontSize = 11 : Printer.FontBold = False
                Printer.Print(Text8(10).Text) : PAGEREST = PAGEREST - LINH : CY = CY + LINH
                Printer.CurrentX = XX : Printer.CurrentY = CY
                Printer.FontName = "標楷體" : Printer.FontSize = 11 : Printer.FontBold = False
                ' The warehouse row is indented with leading spaces so its checkbox sits under the
                ' first box of the delivery-place row.
                Printer.Print("   [    ] " & WAREHOUSE)
                Printer.CurrentX = X : Printer.CurrentY = CY
                Printer.FontName = "TIMES NEW ROMAN" : Printer.FontSize = 11 : Printer.FontBold = False
                ' The last marks line does not advance CY, so the following output starts at this
                ' row's Y unless the caller moves CY on.
                Printer.Print(Text8(11).Text)
            Else

                ' Fallback: the same layout is measured again with the left column in 標楷體 10 and
                ' the marks column in Times New Roman 10.
                Printer.FontBold = False
                Printer.FontName = "標楷體" : Printer.FontSize = 10 : XFont = New System.Drawing.Font("標楷體", 10)
                ' The maxima must be cleared, because the size-11 widths are larger. Keeping them
                ' through the ">" comparisons would make the size-10 fit test use stale values.
                DEFLEN = 0 : DLEN1 = 0 : DLEN2 = 0 : DLEN3 = 0 : DLEN4 = 0 : DLEN5 = 0 : DLEN6 = 0 : DLEN7 = 0 : _
                DLEN8 = 0 : DLEN9 = 0 : DLEN10 = 0 : DLEN11 = 0 : DLEN12 = 0 : DLEN13 = 0 : DLEN14 = 0 : DLEN15 = 0 : _
                DLEN16 = 0 : DLEN17 = 0 : DLEN18 = 0 : DLEN19 = 0 : DLEN20 = 0 : DLEN21 = 0 : DLEN22 = 0 : DLEN23 = 0
                DLEN1 = g.MeasureString("訂單號碼:" & PPINO & "訂貨日期:" & Text8(0).Text, XFont).Width * 15 + 300
                If DLEN1 > DEFLEN Then DEFLEN = DLEN1
                DLEN4 = g.MeasureString("交貨日期:" & Text8(1).Text & "付款條件:" & OURPTERM, XFont).Width * 15 + 360 + 300
                If DLEN4 > DEFLEN Then DEFLEN = DLEN4
                DLEN5 = g.MeasureString("供應廠商:,," & ExpTableStru.CSTMNAME, XFont).Width * 15
                If DLEN5 > DEFLEN Then DEFLEN = DLEN5
                DLEN6 = g.MeasureString("供應廠商:,," & ExpTableStru.MADDA, XFont).Width * 15
                If DLEN6 > DEFLEN Then DEFLEN = DLEN6
                DLEN14 = g.MeasureString("交貨地點:[,,],,碼頭/貨櫃場,,,,[,,],,待通知,,,,", XFont).Width * 15
                If DLEN14 > DEFLEN Then DEFLEN = DLEN14
                DLEN15 = g.MeasureString("交貨:[,,],," & WAREHOUSE, XFont).Width * 15
                If DLEN15 > DEFLEN Then DEFLEN = DLEN15
                ' SLEN1 is reset separately below for the same reason before the marks lines are
                ' measured again.
                Printer.FontBold = False : Printer.FontName = "TIMES NEW ROMAN" : Printer.FontSize = 10 : XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
                SLEN1 = 0
                DLEN7 = g.MeasureString("裝船嘜頭:", XFont).Width * 15
                If DLEN7 > SLEN1 Then SLEN1 = DLEN7
                DLEN8 = g.MeasureString(Text8(2).Text, XFont).Width * 15 + 360
                If DLEN8 > SLEN1 Then SLEN1 = DLEN8
                DLEN9 = g.MeasureString(Text8(3).Text, XFont).Width * 15 + 360
                If DLEN9 > SLEN1 Then SLEN1 = DLEN9
                DLEN10 = g.MeasureString(Text8(4).Text, XFont).Width * 15 + 360
                If DLEN10 > SLEN1 Then SLEN1 = DLEN10
                DLEN11 = g.MeasureString(Text8(5).Text, XFont).Width * 15 + 360
                If DLEN11 > SLEN1 Then SLEN1 = DLEN11
                DLEN12 = g.MeasureString(Text8(6).Text, XFont).Width * 15 + 360
                If DLEN12 > SLEN1 Then SLEN1 = DLEN12
                DLEN13 = g.MeasureString(Text8(7).Text, XFont).Width * 15 + 360
                If DLEN13 > SLEN1 Then SLEN1 = DLEN13
                DLEN16 = g.MeasureString(Text8(8).Text, XFont).Width * 15 + 360
                If DLEN16 > SLEN1 Then SLEN1 = DLEN16
                DLEN17 = g.MeasureString(Text8(9).Text, XFont).Width * 15 + 360
                If DLEN17 > SLEN1 Then SLEN1 = DLEN17
                DLEN18 = g.MeasureString(Text8(10).Text, XFont).Width * 15 + 360
                If DLEN18 > SLEN1 Then SLEN1 = DLEN18
                DLEN19 = g.MeasureString(Text8(11).Text, XFont).Width * 15 + 360
                If DLEN19 > SLEN1 Then SLEN1 = DLEN19
                ' Same placement rules as the size-11 block. Printer.FontSize stays at 10 from the
                ' line above, so only the font name and bold change per row.
                If DEFLEN + SLEN1 <= 10773 Then
                    Dim XX As Object = 400
                    Dim X As Object = 10773 - SLEN1 + 400
                    Printer.CurrentX = 400 : Printer.CurrentY = CY
                    Printer.FontName = "TIMES NEW ROMAN" : Printer.FontBold = True
                    Printer.Print(ExpTableStru.MFA)
                    Printer.CurrentX = 1400 : Printer.CurrentY = CY
                    Printer.FontName = "TIMES NEW ROMAN" : Printer.FontSize = 10 : Printer.FontBold = False
                    Printer.Print("MRP NO. " & ExpTableStru.PINO)
                    Printer.CurrentX = X : Printer.CurrentY = CY
                    Printer.FontName = "標楷體" : Printer.FontBold = False
                    Printer.Print("裝船嘜頭:") : PAGEREST = PAGEREST - LINH : CY = CY + LINH
                    Printer.CurrentX = X : Printer.CurrentY = CY
                    Printer.FontName = "TIMES NEW ROMAN" : Printer.FontBold = False
                    Printer.Print(Text8(2).Text) : PAGEREST = PAGEREST - LINH : CY = CY + LINH
                    Printer.CurrentX = XX : Printer.CurrentY = CY
                    Printer.FontName = "標楷體" : Printer.FontBold = False
                    Printer.Print("訂單號碼:  " & PPINO & Space(10) & "訂貨日期:  " & Text8(0).Text)
                    Printer.CurrentX = X : Printer.CurrentY = CY
                    Printer.FontName = "TIMES NEW ROMAN" : Printer.FontBold = False
                    Printer.Print(Text8(3).Text) : PAGEREST = PAGEREST - LINH : CY = CY + LINH
                    Printer.CurrentX = X : Printer.CurrentY = CY
                    Printer.FontName = "TIMES NEW ROMAN" : Printer.FontBold = False
                    Printer.Print(Text8(4).Text) : PAGEREST = PAGEREST - LINH : CY = CY + LINH
                    Printer.CurrentX = XX : Printer.CurrentY = CY
                    Printer.FontName = "標楷體" : Printer.FontBold = False
                    Printer.Print("交貨日期:  " & Text8(1).Text & Space(10) & "付款條件:  " & OURPTERM)
                    Printer.CurrentX = X : Printer.CurrentY = CY
                    Printer.FontName = "TIMES NEW ROMAN" : Printer.FontBold = False
                    Printer.Print(Text8(5).Text) : PAGEREST = PAGEREST - LINH : CY = CY + LINH
                    Printer.CurrentX = X : Printer.CurrentY = CY
                    Printer.FontName = "TIMES NEW ROMAN" : Printer.FontBold = False
                    Printer.Print(Text8(6).Text) : PAGEREST = PAGEREST - LINH : CY = CY + LINH
                    Printer.CurrentX = XX : Printer.CurrentY = CY
                    Printer.FontName = "標楷體" : Printer.FontBold = False
                    Printer.Print("供應廠商:  " & ExpTableStru.CSTMNAME)
                    Printer.CurrentX = X : Printer.CurrentY = CY
                    Printer.FontName = "TIMES NEW ROMAN" : Printer.FontBold = False
                    Printer.Print(Text8(7).Text) : PAGEREST = PAGEREST - LINH : CY = CY + LINH
                    Printer.CurrentX = XX + g.MeasureString("供應廠商:  ", XFont).Width * 15 : Printer.CurrentY = CY
                    Printer.FontName = "標楷體" : Printer.FontBold = False
                    Printer.Print(ExpTableStru.MADDA)
                    Printer.CurrentX = X : Printer.CurrentY = CY
                    Printer.FontName = "TIMES NEW ROMAN" : Printer.FontBold = False
                    Printer.Print(Text8(8).Text) : PAGEREST = PAGEREST - LINH : CY = CY + LINH
                    Printer.CurrentX = X : Printer.CurrentY = CY
                    Printer.FontName = "TIMES NEW ROMAN" : Printer.FontBold = False
                    Printer.Print(Text8(9).Text) : PAGEREST = PAGEREST - LINH : CY = CY + LINH
                    Printer.CurrentX = XX : Printer.CurrentY = CY
                    Printer.FontName = "標楷體" : Printer.FontBold = False
                    Printer.Print("交貨地點: [    ]  碼頭/貨櫃場    [    ]    待通知")
                    Printer.CurrentX = X : Printer.CurrentY = CY
                    Printer.FontName = "TIMES NEW ROMAN" : Printer.FontBold = False
                    Printer.Print(Text8(10).Text) : PAGEREST = PAGEREST - LINH : CY = CY + LINH
                    Printer.CurrentX = XX : Printer.CurrentY = CY
                    Printer.FontName = "標楷體" : Printer.FontBold = False
                    Printer.Print("   [    ] " & WAREHOUSE)
                    Printer.CurrentX = X : Printer.CurrentY = CY
                    Printer.FontName = "TIMES NEW ROMAN" : Printer.FontBold = False
                    Printer.Print(Text8(11).Text)
                Else
                    ' Last fallback: the left column is measured at size 9 and the marks column in
                    ' Times New Roman at FONTSZ, a class field whose value is set elsewhere.
                    Printer.FontBold = False
                    Printer.FontName = "標楷體" : Printer.FontSize = 9 : XFont = New System.Drawing.Font("標楷體", 9)
                    DEFLEN = 0 : DLEN1 = 0 : DLEN2 = 0 : DLEN3 = 0 : DLEN4 = 0 : DLEN5 = 0 : DLEN6 = 0 : DLEN7 = 0 : _
                    DLEN8 = 0 : DLEN9 = 0 : DLEN10 = 0 : DLEN11 = 0 : DLEN12 = 0 : DLEN13 = 0 : DLEN14 = 0 : DLEN15 = 0 : _
                    DLEN16 = 0 : DLEN17 = 0 : DLEN18 = 0 : DLEN19 = 0 : DLEN20 = 0 : DLEN21 = 0 : DLEN22 = 0 : DLEN23 = 0
                    DLEN1 = g.MeasureString("訂單號碼:" & PPINO & "訂貨日期:" & Text8(0).Text, XFont).Width * 15 + 300
                    If DLEN1 > DEFLEN Then DEFLEN = DLEN1
                    DLEN4 = g.MeasureString("交貨日期:" & Text8(1).Text & "付款條件:" & OURPTERM, XFont).Width * 15 + 360 + 300
                    If DLEN4 > DEFLEN Then DEFLEN = DLEN4
                    DLEN5 = g.MeasureString("供應廠商:,," & ExpTableStru.CSTMNAME, XFont).Width * 15
                    If DLEN5 > DEFLEN Then DEFLEN = DLEN5
                    DLEN6 = g.MeasureString("供應廠商:,," & ExpTableStru.MADDA, XFont).Width * 15
                    If DLEN6 > DEFLEN Then DEFLEN = DLEN6
                    DLEN14 = g.MeasureString("交貨地點:[,,],,碼頭/貨櫃場,,,,[,,],,待通知,,,,", XFont).Width * 15
                    If DLEN14 > DEFLEN Then DEFLEN = DLEN14
                    DLEN15 = g.MeasureString("交貨:[,,],," & WAREHOUSE, XFont).Width * 15
                    If DLEN15 > DEFLEN Then DEFLEN = DLEN15
                    Printer.FontBold = False : Printer.FontName = "TIMES NEW ROMAN" : Printer.FontSize = FONTSZ : XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                    SLEN1 = 0
                    DLEN7 = g.MeasureString("裝船嘜頭:", XFont).Width * 15
                    If DLEN7 > SLEN1 Then SLEN1 = DLEN7
                    DLEN8 = g.MeasureString(Text8(2).Text, XFont).Width * 15 + 360
                    If DLEN8 > SLEN1 Then SLEN1 = DLEN8
                    DLEN9 = g.MeasureString(Text8(3).Text, XFont).Width * 15 + 360
                    If DLEN9 > SLEN1 Then SLEN1 = DLEN9
                    DLEN10 = g.MeasureString(Text8(4).Text, XFont).Width * 15 + 360
                    If DLEN10 > SLEN1 Then SLEN1 = DLEN10
                    DLEN11 = g.MeasureString(Text8(5).Text, XFont).Width * 15 + 360
                    If DLEN11 > SLEN1 Then SLEN1 = DLEN11
                    DLEN12 = g.MeasureString(Text8(6).Text, XFont).Width * 15 + 360
                    If DLEN12 > SLEN1 Then SLEN1 = DLEN12
                    DLEN13 = g.MeasureString(Text8(7).Text, XFont).Width * 15 + 360
                    If DLEN13 > SLEN1 Then SLEN1 = DLEN13
                    DLEN16 = g.MeasureString(Text8(8).Text, XFont).Width * 15 + 360
                    If DLEN16 > SLEN1 Then SLEN1 = DLEN16
                    DLEN17 = g.MeasureString(Text8(9).Text, XFont).Width * 15 + 360
                    If DLEN17 > SLEN1 Then SLEN1 = DLEN17
                    DLEN18 = g.MeasureString(Text8(10).Text, XFont).Width * 15 + 360
                    If DLEN18 > SLEN1 Then SLEN1 = DLEN18
                    DLEN19 = g.MeasureString(Text8(11).Text, XFont).Width * 15 + 360
                    If DLEN19 > SLEN1 Then SLEN1 = DLEN19
                    ' If even this size fails the fit test, the whole detail block is left out and
                    ' CY and PAGEREST keep their values from after the title.
                    If DEFLEN + SLEN1 <= 10773 Then
                        Dim XX As Object = 400
                        Dim X As Object = 10773 - SLEN1 + 400
                        Printer.CurrentX = 400 : Printer.CurrentY = CY
                        ' MFA prints at the FONTSZ size set above. From the MRP number on, the
                        ' Printer font size is 9 for both columns.
                        Printer.FontName = "TIMES NEW ROMAN" : Printer.FontBold = True
                        Printer.Print(ExpTableStru.MFA)
                        Printer.CurrentX = 1400 : Printer.CurrentY = CY
                        Printer.FontName = "TIMES NEW ROMAN" : Printer.FontSize = 9 : Printer.FontBold = False
                        Printer.Print("MRP NO. " & ExpTableStru.PINO)
                        Printer.CurrentX = X : Printer.CurrentY = CY
                        Printer.FontName = "標楷體" : Printer.FontBold = False
                        Printer.Print("裝船嘜頭:") : PAGEREST = PAGEREST - LINH : CY = CY + LINH
                        Printer.CurrentX = X : Printer.CurrentY = CY
                        Printer.FontName = "TIMES NEW ROMAN" : Printer.FontBold = False
                        Printer.Print(Text8(2).Text) : PAGEREST = PAGEREST - LINH : CY = CY + LINH
                        Printer.CurrentX = XX : Printer.CurrentY = CY
                        Printer.FontName = "標楷體" : Printer.FontBold = False
                        Printer.Print("訂單號碼:  " & PPINO & Space(10) & "訂貨日期:  " & Text8(0).Text)
                        Printer.CurrentX = X : Printer.CurrentY = CY
                        Printer.FontName = "TIMES NEW ROMAN" : Printer.FontBold = False
                        Printer.Print(Text8(3).Text) : PAGEREST = PAGEREST - LINH : CY = CY + LINH
                        Printer.CurrentX = X : Printer.CurrentY = CY
                        Printer.FontName = "TIMES NEW ROMAN" : Printer.FontBold = False
                        Printer.Print(Text8(4).Text) : PAGEREST = PAGEREST - LINH : CY = CY + LINH
                        Printer.CurrentX = XX : Printer.CurrentY = CY
                        Printer.FontName = "標楷體" : Printer.FontBold = False
                        Printer.Print("交貨日期:  " & Text8(1).Text & Space(10) & "付款條件:  " & OURPTERM)
                        Printer.CurrentX = X : Printer.CurrentY = CY
                        Printer.FontName = "TIMES NEW ROMAN" : Printer.FontBold = False
                        Printer.Print(Text8(5).Text) : PAGEREST = PAGEREST - LINH : CY = CY + LINH
                        Printer.CurrentX = X : Printer.CurrentY = CY
                        Printer.FontName = "TIMES NEW ROMAN" : Printer.FontBold = False
                        Printer.Print(Text8(6).Text) : PAGEREST = PAGEREST - LINH : CY = CY + LINH
                        Printer.CurrentX = XX : Printer.CurrentY = CY
                        Printer.FontName = "標楷體" : Printer.FontBold = False
                        Printer.Print("供應廠商:  " & ExpTableStru.CSTMNAME)
                        Printer.CurrentX = X : Printer.CurrentY = CY
                        Printer.FontName = "TIMES NEW ROMAN" : Printer.FontBold = False
                        Printer.Print(Text8(7).Text) : PAGEREST = PAGEREST - LINH : CY = CY + LINH
                        Printer.CurrentX = XX + g.MeasureString("供應廠商:  ", XFont).Width * 15 : Printer.CurrentY = CY
                        Printer.FontName = "標楷體" : Printer.FontBold = False
                        Printer.Print(ExpTableStru.MADDA)
                        Printer.CurrentX = X : Printer.CurrentY = CY
                        Printer.FontName = "TIMES NEW ROMAN" : Printer.FontBold = False
                        Printer.Print(Text8(8).Text) : PAGEREST = PAGEREST - LINH : CY = CY + LINH
                        Printer.CurrentX = X : Printer.CurrentY = CY
                        Printer.FontName = "TIMES NEW ROMAN" : Printer.FontBold = False
                        Printer.Print(Text8(9).Text) : PAGEREST = PAGEREST - LINH : CY = CY + LINH
                        Printer.CurrentX = XX : Printer.CurrentY = CY
                        Printer.FontName = "標楷體" : Printer.FontBold = False
                        Printer.Print("交貨地點: [    ]  碼頭/貨櫃場    [    ]    待通知")
                        Printer.CurrentX = X : Printer.CurrentY = CY
                        Printer.FontName = "TIMES NEW ROMAN" : Printer.FontBold = False
                        Printer.Print(Text8(10).Text) : PAGEREST = PAGEREST - LINH : CY = CY + LINH
                        Printer.CurrentX = XX : Printer.CurrentY = CY
                        Printer.FontName = "標楷體" : Printer.FontBold = False
                        Printer.Print("   [    ] " & WAREHOUSE)
                        Printer.CurrentX = X : Printer.CurrentY = CY
                        Printer.FontName = "TIMES NEW ROMAN" : Printer.FontBold = False
                        Printer.Print(Text8(11).Text)
                    End If
                End If
            End If
        End If

        ' Short heading for MTIT "1" and "2": company name, title and order number, with no
        ' address, contact row or detail block.
        If MTIT = "1" Or MTIT = "2" Then
            Printer.FontName = "標楷體" : Printer.FontSize = 20 : Printer.FontBold = False
            ' Unlike the MTIT "0" path, these tiers set the font size only inside the printing
            ' branch. If no branch passes, the name is skipped and CY does not move.
            If g.MeasureString(OURCO, XFont).Width * 15 <= 10773 Then
                Printer.CurrentX = 567 + (10773 - g.MeasureString(OURCO, XFont).Width * 15) / 2
                Printer.CurrentY = CY
                Printer.FontSize = 20 : Printer.Print(OURCO)
                PAGEREST = PAGEREST - 10 - (g.MeasureString("OURCO", XFont).Height * 15)
                CY = 10 + CY + (g.MeasureString("OURCO", XFont).Height * 15)
            Else
                If g.MeasureString(OURCO, XFont).Width * 15 <= 10773 Then
                    Printer.CurrentX = 567 + (10773 - g.MeasureString(OURCO, XFont).Width * 15) / 2
                    Printer.CurrentY = CY
                    Printer.FontSize = 18 : Printer.Print(OURCO)
                    PAGEREST = PAGEREST - 10 - (g.MeasureString("OURCO", XFont).Height * 15)
                    CY = 10 + CY + (g.MeasureString("OURCO", XFont).Height * 15)
                Else
                    If g.MeasureString(OURCO, XFont).Width * 15 <= 10773 Then
                        Printer.CurrentX = 567 + (10773 - g.MeasureString(OURCO, XFont).Width * 15) / 2
                        Printer.CurrentY = CY
                        Printer.FontSize = 16 : Printer.Print(OURCO)
                        PAGEREST = PAGEREST - 10 - (g.MeasureString("OURCO", XFont).Height * 15)
                        CY = 10 + CY + (g.MeasureString("OURCO", XFont).Height * 15)
                    ElseIf g.MeasureString(OURCO, XFont).Width * 15 <= 10773 Then
                        Printer.CurrentX = 567 + (10773 - g.MeasureString(OURCO, XFont).Width * 15) / 2
                        Printer.CurrentY = CY
                        Printer.FontSize = 14 : Printer.Print(OURCO)
                        PAGEREST = PAGEREST - 10 - (g.MeasureString("OURCO", XFont).Height * 15)
                        CY = 10 + CY + (g.MeasureString("OURCO", XFont).Height * 15)
                    End If
                End If
            End If
            ' Leaves a 100 gap before the title, narrower than the 150 used in the full heading.
            CY = CY + 100 : PAGEREST = PAGEREST - 100

            PIQTTLE = "物 料 採 購 單"
            ' The title centring and underline follow the same steps as in the full heading. The
            ' rule runs from 80 left of the title to its right edge.
            If g.MeasureString(PIQTTLE, XFont).Width * 15 <= 10773 Then
                Printer.CurrentX = 567 + (10773 - g.MeasureString(PIQTTLE, XFont).Width * 15) / 2
                Printer.CurrentY = CY
                Printer.FontSize = 17 : Printer.Print(PIQTTLE)
                PAGEREST = PAGEREST - 10 - (g.MeasureString(PIQTTLE, XFont).Height * 15)
                CY = 10 + CY + (g.MeasureString("採購", XFont).Height * 15)
                Printer.CurrentX = 567 + (10773 - g.MeasureString(PIQTTLE, XFont).Width * 15) / 2
                Printer.CurrentY = CY
                Printer.DrawWidth = 8
                CX = Printer.CurrentX - 80
                TX = CX + (g.MeasureString(PIQTTLE, XFont).Width * 15) + 80
                Printer.Line(CX, CY, TX, CY, -1)
                PAGEREST = PAGEREST - 8
                CY = 8 + CY
            End If
            ' Leaves a further 100 gap between the underline and the order-number row.
            PAGEREST = PAGEREST - 100 : CY = CY + 100
            Printer.FontName = "標楷體" : Printer.FontSize = 11
            ' The order number is placed relative to FldPnt1, a class field, so it shifts with
            ' that column origin instead of the fixed 400 margin.
            Printer.CurrentX = FldPnt1 + 400 : Printer.CurrentY = CY
            Printer.Print("訂單號碼:  " & PPINO)
            ' Only "2" moves past the order-number row. For "1", CY stays on that row, so the
            ' caller's next output shares its Y.
            If MTIT = "2" Then
                PAGEREST = PAGEREST - LINH : CY = CY + LINH
                Printer.DrawWidth = 3
                ' Draws a double rule from FldPnt1 to FldPnt8, 10 and 30 below the new CY, then
                ' leaves 100 below it for whatever follows.
                Printer.Line(FldPnt1, CY + 10, FldPnt8, CY + 10, -1)
                Printer.Line(FldPnt1, CY + 30, FldPnt8, CY + 30, -1)
                PAGEREST = PAGEREST - 100 : CY = CY + 100
            End If
        End If

    End Sub

End Class
