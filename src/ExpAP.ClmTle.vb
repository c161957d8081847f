' Prints the page header of a per-order, per-batch detail report onto the Printer object. The
' header has a title built from PPINO and PKTRN with an underline, a right-aligned page number
' from Pag, and a one-row box of column labels. Each text width is measured with the shared
' Graphics g against XFont, which is kept set to the same face and size as the Printer font so the
' measurements match the printed text. CY and PAGEREST are moved forward by the height of each
' band drawn, so the caller can continue printing below the header and keep track of the space
' left on the page. The column geometry comes from the FldPnt (edge positions), FldLen (widths)
' and EaMLen (margin) values, which must be set before this runs.
Partial Public Class ExpAP
    Inherits System.Windows.Forms.Form

    Public Sub ClmTle()
        LINH = 250
        ' Any earlier font is disposed before it is replaced. Every later font swap in this
        ' routine does the same.
        If XFont IsNot Nothing Then XFont.Dispose()
        XFont = New Font("標楷體", 17)
        Printer.FontName = "標楷體"
        Printer.FontSize = 17
        Printer.FontBold = False
        Printer.CurrentX = 400
        Printer.CurrentY = 400
        Printer.Print("訂單 " & Trim(PPINO) & " 第 " & PKTRN & " 批船貨款明細表")
        Printer.DrawWidth = 4
        ' MeasureString sizes are multiplied by 15 to put them in the Printer's coordinate units.
        ' The underline sits 30 units below the bottom of the title, which always starts at the
        ' fixed position (400, 400).
        Printer.CurrentY = 400 + g.MeasureString("訂單 " & Trim(PPINO) & " 第 " & PKTRN & " 批船貨款明細表", XFont).Height * 15 + 30
        Printer.Line(400, Printer.CurrentY, 400 + g.MeasureString("訂單 " & Trim(PPINO) & " 第 " & PKTRN & " 批船貨款明細表", XFont).Width * 15, _
           Printer.CurrentY, , False, False)
        ' PAGEREST and CY are both moved by the title height plus the 30-unit gap, so they stay
        ' consistent with each other.
        PAGEREST = PAGEREST - g.MeasureString("訂單 " & Trim(PPINO) & " 第 " & PKTRN & " 批船貨款明細表", XFont).Height * 15 - 30
        CY = CY + g.MeasureString("訂單 " & Trim(PPINO) & " 第 " & PKTRN & " 批船貨款明細表", XFont).Height * 15 + 30

        XFont.Dispose()
        XFont = New Font("標楷體", 11)
        Printer.FontName = "標楷體"
        Printer.FontSize = 11
        Printer.FontBold = False
        ' Right-aligns the page number so that it ends 150 units short of the table's right edge
        ' FldPnt9.
        Printer.CurrentX = FldPnt9 - g.MeasureString("第 " & Pag & " 頁", XFont).Width * 15 - 150
        Printer.CurrentY = CY
        Printer.Print("第 " & Pag & " 頁")
        PAGEREST = PAGEREST - LINH
        CY = CY + LINH
        Printer.CurrentX = FldPnt1
        Printer.CurrentY = CY
        ' LINH is now the height of the label row. The page-number band used the 250 set at the
        ' start.
        LINH = 300
        XFont.Dispose()
        XFont = New Font("TIMES NEW ROMAN", FONTSZ)
        Printer.FontSize = FONTSZ
        Printer.FontBold = False
        Printer.DrawWidth = 4
        ' The outer border of the row is drawn at width 4 from FldPnt1 to FldPnt9. The inner
        ' column separators at FldPnt2 through FldPnt8 follow at width 2.
        Printer.Line(FldPnt1, CY, FldPnt9, CY, , False, False)
        Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, , False, False)
        Printer.Line(FldPnt9, CY, FldPnt9, CY + LINH, , False, False)
        Printer.Line(FldPnt1, CY + LINH, FldPnt9, CY + LINH, , False, False)
        Printer.DrawWidth = 2
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH, , False, False)
        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, , False, False)
        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH, , False, False)
        Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH, , False, False)
        Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, , False, False)
        Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH, , False, False)
        Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH, , False, False)
        XFont.Dispose()
        XFont = New Font("標楷體", 11)
        Printer.FontName = "標楷體"
        Printer.FontSize = 11
        Printer.FontBold = False
        ' CurrentY is reset before every label because Print moves the cursor down to the next
        ' line.
        Printer.CurrentY = CY + 30
        ' Each column tries its label variants from longest to shortest and centres the first one
        ' that fits its width plus two margins. For example, with FldLen1=600, EaMLen=50 and a
        ' label 20 pixels wide (300 units), the space is 700 and the label starts at
        ' FldPnt1+Int((700-300)/2)=FldPnt1+200. If no variant fits, the shortest one is printed at
        ' the left edge without a width check.
        If FldLen1 + EaMLen * 2 >= g.MeasureString("工  廠", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt1 + Int(((FldLen1 + 2 * EaMLen) - (g.MeasureString("工  廠", XFont).Width * 15)) / 2)
            Printer.Print("工  廠")
        ElseIf FldLen1 + EaMLen * 2 >= g.MeasureString("工 廠", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt1 + Int(((FldLen1 + 2 * EaMLen) - (g.MeasureString("工 廠", XFont).Width * 15)) / 2)
            Printer.Print("工 廠")
        Else
            Printer.CurrentX = FldPnt1
            Printer.Print("工廠")
        End If
        Printer.CurrentY = CY + 30
        If FldLen2 + EaMLen * 2 >= g.MeasureString("出何單之貨", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt2 + Int(((FldLen2 + 2 * EaMLen) - (g.MeasureString("出何單之貨", XFont).Width * 15)) / 2)
            Printer.Print("出何單之貨")
        ElseIf FldLen2 + EaMLen * 2 >= g.MeasureString("何單之貨", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt2 + Int(((FldLen2 + 2 * EaMLen) - (g.MeasureString("何單之貨", XFont).Width * 15)) / 2)
            Printer.Print("何單之貨")
        Else
            Printer.CurrentX = FldPnt2
            Printer.Print("訂單")
        End If
        Printer.CurrentY = CY + 30
        If FldLen3 + EaMLen * 2 >= g.MeasureString("第幾筆", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt3 + Int(((FldLen3 + 2 * EaMLen) - (g.MeasureString("第幾筆", XFont).Width * 15)) / 2)
            Printer.Print("第幾筆")
        ElseIf FldLen3 + EaMLen * 2 >= g.MeasureString("筆號", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt3 + Int(((FldLen3 + 2 * EaMLen) - (g.MeasureString("筆號", XFont).Width * 15)) / 2)
            Printer.Print("筆號")
        Else
            Printer.CurrentX = FldPnt3
            Printer.Print("#")
        End If
        Printer.CurrentY = CY + 30
        If FldLen4 + EaMLen * 2 >= g.MeasureString("產 品 編 號", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt4 + Int(((FldLen4 + 2 * EaMLen) - (g.MeasureString("產 品 編 號", XFont).Width * 15)) / 2)
            Printer.Print("產 品 編 號")
        ElseIf FldLen4 + EaMLen * 2 >= g.MeasureString("產品編號", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt4 + Int(((FldLen4 + 2 * EaMLen) - (g.MeasureString("產品編號", XFont).Width * 15)) / 2)
            Printer.Print("產品編號")
        Else
            Printer.CurrentX = FldPnt4
            Printer.Print("品號")
        End If
        Printer.CurrentY = CY + 30
        ' The quantity label covers two widths, FldLen5 plus FldLen6, starting at FldPnt5. The
        ' later labels pair FldLen7/8, 9/10 and 11/12 with FldPnt6, FldPnt7 and FldPnt8 in the
        ' same way.
        If FldLen5 + FldLen6 + EaMLen * 2 >= g.MeasureString("出貨數量", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt5 + Int(((FldLen5 + FldLen6 + 2 * EaMLen) - (g.MeasureString("出貨數量", XFont).Width * 15)) / 2)
            Printer.Print("出貨數量")
        ElseIf FldLen5 + FldLen6 + EaMLen * 2 >= g.MeasureString("出貨量", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt5 + Int(((FldLen5 + FldLen6 + 2 * EaMLen) - (g.MeasureString("出貨量", XFont).Width * 15)) / 2)
            Printer.Print("出貨量")
        Else
            Printer.CurrentX = FldPnt5
            Printer.Print("數量")
        End If
        Printer.CurrentY = CY + 30
        ' Unlike the other columns, if not even the shortest unit-price label fits, the empty Else
        ' branch prints nothing and the column is left without a label.
        If FldLen7 + FldLen8 + EaMLen * 2 >= g.MeasureString("單  價", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt6 + Int(((FldLen7 + FldLen8 + 2 * EaMLen) - (g.MeasureString("單  價", XFont).Width * 15)) / 2)
            Printer.Print("單  價")
        ElseIf FldLen7 + FldLen8 + EaMLen * 2 >= g.MeasureString("單 價", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt6 + Int(((FldLen7 + FldLen8 + 2 * EaMLen) - (g.MeasureString("單 價", XFont).Width * 15)) / 2)
            Printer.Print("單 價")
        ElseIf FldLen7 + FldLen8 + EaMLen * 2 >= g.MeasureString("單價", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt6 + Int(((FldLen7 + FldLen8 + 2 * EaMLen) - (g.MeasureString("單價", XFont).Width * 15)) / 2)
            Printer.Print("單價")
        Else
        End If
        Printer.CurrentY = CY + 30
        ' The subtotal label is tried first as a four-character form, then as a two-character form
        ' with four, three, two and one spaces between the characters. This takes the widest
        ' spacing that still fits.
        If FldLen9 + FldLen10 + EaMLen * 2 >= g.MeasureString("分項小計", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt7 + Int(((FldLen9 + FldLen10 + 2 * EaMLen) - (g.MeasureString("分項小計", XFont).Width * 15)) / 2)
            Printer.Print("分項小計")
        ElseIf FldLen9 + FldLen10 + EaMLen * 2 >= g.MeasureString("小    計", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt7 + Int(((FldLen9 + FldLen10 + 2 * EaMLen) - (g.MeasureString("小    計", XFont).Width * 15)) / 2)
            Printer.Print("小    計")
        ElseIf FldLen9 + FldLen10 + EaMLen * 2 >= g.MeasureString("小   計", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt7 + Int(((FldLen9 + FldLen10 + 2 * EaMLen) - (g.MeasureString("小   計", XFont).Width * 15)) / 2)
            Printer.Print("小   計")
        ElseIf FldLen9 + FldLen10 + EaMLen * 2 >= g.MeasureString("小  計", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt7 + Int(((FldLen9 + FldLen10 + 2 * EaMLen) - (g.MeasureString("小  計", XFont).Width * 15)) / 2)
            Printer.Print("小  計")
        ElseIf FldLen9 + FldLen10 + EaMLen * 2 >= g.MeasureString("小 計", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt7 + Int(((FldLen9 + FldLen10 + 2 * EaMLen) - (g.MeasureString("小 計", XFont).Width * 15)) / 2)
            Printer.Print("小 計")
        Else
            Printer.CurrentX = FldPnt7
            Printer.Print("小計")
        End If
        Printer.CurrentY = CY + 30
        If FldLen11 + FldLen12 + EaMLen * 2 >= g.MeasureString("副報單筆號", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt8 + Int(((FldLen11 + FldLen12 + 2 * EaMLen) - (g.MeasureString("副報單筆號", XFont).Width * 15)) / 2)
            Printer.Print("副報單筆號")
        ElseIf FldLen11 + FldLen12 + EaMLen * 2 >= g.MeasureString("報單筆號", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt8 + Int(((FldLen11 + FldLen12 + 2 * EaMLen) - (g.MeasureString("報單筆號", XFont).Width * 15)) / 2)
            Printer.Print("報單筆號")
        ElseIf FldLen11 + FldLen12 + EaMLen * 2 >= g.MeasureString("副筆號", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt8 + Int(((FldLen11 + FldLen12 + 2 * EaMLen) - (g.MeasureString("副筆號", XFont).Width * 15)) / 2)
            Printer.Print("副筆號")
        Else
            ' Whether or not the shortest label fits, the same text is printed. The only
            ' difference is that it is centred when it fits and placed at the left edge when it
            ' does not.
            If FldLen11 + FldLen12 + EaMLen * 2 >= g.MeasureString("副筆", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt8 + Int(((FldLen11 + FldLen12 + 2 * EaMLen) - (g.MeasureString("副筆", XFont).Width * 15)) / 2)
                Printer.Print("副筆")
            Else
                Printer.CurrentX = FldPnt8
                Printer.Print("副筆")
            End If
        End If

        ' Moves past the label row by its height, so that later rows start below the header box.
        PAGEREST = PAGEREST - LINH
        CY = CY + LINH
    End Sub

End Class
