' Prints the heading block of a per-shipment payment detail report through the form's shared
' Printer object. It prints a title naming the order and batch with an underline, then a
' right-aligned page number. It then draws a bordered header row with a column heading centered
' between each pair of FldPnt positions. After each band, the shared vertical cursor CY moves down
' and PAGEREST drops by the same amount, so later printing can continue below the header and check
' the space left on the page. Text sizes come from g.MeasureString with XFont, so XFont is reset
' to match the Printer font before anything is measured.
Imports ADODB
Imports System.Math

Partial Public Class ExpAcnt1Rt
    Inherits System.Windows.Forms.Form

    Public Sub ClmTle()
        ' LINH is the height of the page-number band here; it is raised to 300 further down for
        ' the header row.
        LINH = 250
        XFont = New Font("標楷體", 17.0!)
        Printer.FontName = "標楷體" : Printer.FontSize = 17.0! : Printer.FontBold = False
        Printer.CurrentX = 400 : Printer.CurrentY = 400
        Printer.Print("訂單 " & Trim(PPINO) & " 第 " & ExpTableStru.PKTRN & " 批船貨款明細表")
        ' The underline sits 30 units below the title's measured height. MeasureString sizes are
        ' multiplied by 15 to bring them into Printer coordinates, and every measurement below
        ' uses the same factor.
        Printer.DrawWidth = 4 : Printer.CurrentY = 400 + g.MeasureString("訂單 " & Trim(PPINO) & " 第 " & ExpTableStru.PKTRN & " 批船貨款明細表", XFont).Height * 15 + 30
        Printer.Line(400, Printer.CurrentY, 400 + g.MeasureString("訂單 " & Trim(PPINO) & " 第 " & ExpTableStru.PKTRN & " 批船貨款明細表", XFont).Width * 15, Printer.CurrentY)
        ' PAGEREST and CY move by exactly the underline offset, so the space left and the cursor
        ' stay in step.
        PAGEREST = PAGEREST - g.MeasureString("訂單 " & Trim(PPINO) & " 第 " & ExpTableStru.PKTRN & " 批船貨款明細表", XFont).Height * 15 - 30
        CY = CY + g.MeasureString("訂單 " & Trim(PPINO) & " 第 " & ExpTableStru.PKTRN & " 批船貨款明細表", XFont).Height * 15 + 30
        XFont = New Font("標楷體", 11.0!)
        Printer.FontName = "標楷體" : Printer.FontSize = 11.0! : Printer.FontBold = False
        ' Right-aligns the page number so its text ends 150 units left of FldPnt9, the right
        ' border of the table.
        Printer.CurrentX = FldPnt9 - g.MeasureString("第 " & Pag & " 頁", XFont).Width * 15 - 150
        Printer.CurrentY = CY
        Printer.Print("第 " & Pag & " 頁")
        PAGEREST = PAGEREST - LINH
        CY = CY + LINH
        ' The header row is 300 units tall. Every border line and label below is placed relative
        ' to CY and CY + LINH.
        Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY : LINH = 300
        XFont = New Font("TIMES NEW ROMAN", FONTSZ)
        Printer.FontSize = FONTSZ : Printer.FontBold = False : Printer.DrawWidth = 4
        ' The outer frame is drawn with width 4 and the inner column separators with width 2. Each
        ' line spans the full row height.
        Printer.Line(FldPnt1, CY, FldPnt9, CY) : Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
        Printer.Line(FldPnt9, CY, FldPnt9, CY + LINH)
        Printer.Line(FldPnt1, CY + LINH, FldPnt9, CY + LINH) : Printer.DrawWidth = 2
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH) : Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH) : Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
        Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH) : Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH)
        Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)
        ' The measuring font is set back to the 11-point label font, so the widths below match
        ' what the Printer will actually print.
        XFont = New Font("標楷體", 11.0!)
        Printer.FontName = "標楷體" : Printer.FontSize = 11.0! : Printer.FontBold = False : Printer.CurrentY = CY + 30
        ' Centers the widest label variant if it fits in the column width plus two EaMLen margins.
        ' For example, with FldLen1 = 1000, EaMLen = 100 and a label 40 pixels wide (600 units), X
        ' = FldPnt1 + Int((1200 - 600) / 2) = FldPnt1 + 300. Otherwise a narrower spacing is
        ' tried.
        If FldLen1 + EaMLen * 2 >= g.MeasureString("工  廠", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt1 + Int((FldLen1 + 2 * EaMLen - g.MeasureString("工  廠", XFont).Width * 15) / 2)
            Printer.Print("工  廠")
        Else
            If FldLen1 + EaMLen * 2 >= g.MeasureString("工 廠", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt1 + Int((FldLen1 + 2 * EaMLen - g.MeasureString("工 廠", XFont).Width * 15) / 2)
                Printer.Print("工 廠")
            Else
                ' If no spaced variant fits, the shortest label is printed at the column's left
                ' edge without centering.
                Printer.CurrentX = FldPnt1
                Printer.Print("工廠")
            End If
        End If
        ' CurrentY is reset before each heading because Printer.Print moves the cursor. This keeps
        ' all headings on the same baseline 30 units below the row top.
        Printer.CurrentY = CY + 30
        If FldLen2 + EaMLen * 2 >= g.MeasureString("出何單之貨", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt2 + Int((FldLen2 + 2 * EaMLen - g.MeasureString("出何單之貨", XFont).Width * 15) / 2)
            Printer.Print("出何單之貨")
        Else
            If FldLen2 + EaMLen * 2 >= g.MeasureString("何單之貨", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt2 + Int((FldLen2 + 2 * EaMLen - g.MeasureString("何單之貨", XFont).Width * 15) / 2)
                Printer.Print("何單之貨")
            Else
                Printer.CurrentX = FldPnt2
                Printer.Print("訂單")
            End If
        End If
        Printer.CurrentY = CY + 30
        ' Both branches try the same labels and differ only in the one-character fallback used
        ' when neither label fits.
        If ProSinMdl01.CaseType = "RT" Then
            If FldLen3 + EaMLen * 2 >= g.MeasureString("第幾筆", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt3 + Int((FldLen3 + 2 * EaMLen - g.MeasureString("第幾筆", XFont).Width * 15) / 2)
                Printer.Print("第幾筆")
            Else
                If FldLen3 + EaMLen * 2 >= g.MeasureString("筆號", XFont).Width * 15 Then
                    Printer.CurrentX = FldPnt3 + Int((FldLen3 + 2 * EaMLen - g.MeasureString("筆號", XFont).Width * 15) / 2)
                    Printer.Print("筆號")
                Else
                    Printer.CurrentX = FldPnt3
                    Printer.Print("S")
                End If
            End If
        Else
            If FldLen3 + EaMLen * 2 >= g.MeasureString("第幾筆", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt3 + Int((FldLen3 + 2 * EaMLen - g.MeasureString("第幾筆", XFont).Width * 15) / 2)
                Printer.Print("第幾筆")
            Else
                If FldLen3 + EaMLen * 2 >= g.MeasureString("筆號", XFont).Width * 15 Then
                    Printer.CurrentX = FldPnt3 + Int((FldLen3 + 2 * EaMLen - g.MeasureString("筆號", XFont).Width * 15) / 2)
                    Printer.Print("筆號")
                Else
                    Printer.CurrentX = FldPnt3
                    Printer.Print("#")
                End If
            End If
        End If
        Printer.CurrentY = CY + 30
        If FldLen4 + EaMLen * 2 >= g.MeasureString("產 品 編 號", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt4 + Int((FldLen4 + 2 * EaMLen - g.MeasureString("產 品 編 號", XFont).Width * 15) / 2)
            Printer.Print("產 品 編 號")
        Else
            If FldLen4 + EaMLen * 2 >= g.MeasureString("產品編號", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt4 + Int((FldLen4 + 2 * EaMLen - g.MeasureString("產品編號", XFont).Width * 15) / 2)
                Printer.Print("產品編號")
            Else
                Printer.CurrentX = FldPnt4
                Printer.Print("品號")
            End If
        End If
        Printer.CurrentY = CY + 30
        ' This heading spans two field widths, FldLen5 + FldLen6, starting at FldPnt5, so it is
        ' centered over both.
        If FldLen5 + FldLen6 + EaMLen * 2 >= g.MeasureString("出貨數量", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt5 + Int((FldLen5 + FldLen6 + 2 * EaMLen - g.MeasureString("出貨數量", XFont).Width * 15) / 2)
            Printer.Print("出貨數量")
        Else
            If FldLen5 + FldLen6 + EaMLen * 2 >= g.MeasureString("出貨量", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt5 + Int((FldLen5 + FldLen6 + 2 * EaMLen - g.MeasureString("出貨量", XFont).Width * 15) / 2)
                Printer.Print("出貨量")
            Else
                Printer.CurrentX = FldPnt5
                Printer.Print("數量")
            End If
        End If
        Printer.CurrentY = CY + 30
        ' The unit-price heading is centered over FldLen7 + FldLen8 starting at FldPnt6. Its last
        ' two branches print the same text, one centered and one at the left edge.
        If FldLen7 + FldLen8 + EaMLen * 2 >= g.MeasureString("單  價", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt6 + Int((FldLen7 + FldLen8 + 2 * EaMLen - g.MeasureString("單  價", XFont).Width * 15) / 2)
            Printer.Print("單  價")
        Else
            If FldLen7 + FldLen8 + EaMLen * 2 >= g.MeasureString("單 價", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt6 + Int((FldLen7 + FldLen8 + 2 * EaMLen - g.MeasureString("單 價", XFont).Width * 15) / 2)
                Printer.Print("單 價")
            Else
                If FldLen7 + FldLen8 + EaMLen * 2 >= g.MeasureString("單價", XFont).Width * 15 Then
                    Printer.CurrentX = FldPnt6 + Int((FldLen7 + FldLen8 + 2 * EaMLen - g.MeasureString("單價", XFont).Width * 15) / 2)
                    Printer.Print("單價")
                Else
                    Printer.CurrentX = FldPnt6
                    Printer.Print("單價")
                End If
            End If
        End If
        Printer.CurrentY = CY + 30
        ' The subtotal heading tries the full label first, then the same two characters with four,
        ' three, two and one spaces between them, so it keeps the widest spacing that still fits.
        If FldLen9 + FldLen10 + EaMLen * 2 >= g.MeasureString("分項小計", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt7 + Int((FldLen9 + FldLen10 + 2 * EaMLen - g.MeasureString("分項小計", XFont).Width * 15) / 2)
            Printer.Print("分項小計")
        Else
            If FldLen9 + FldLen10 + EaMLen * 2 >= g.MeasureString("小    計", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt7 + Int((FldLen9 + FldLen10 + 2 * EaMLen - g.MeasureString("小    計", XFont).Width * 15) / 2)
                Printer.Print("小    計")
            Else
                If FldLen9 + FldLen10 + EaMLen * 2 >= g.MeasureString("小   計", XFont).Width * 15 Then
                    Printer.CurrentX = FldPnt7 + Int((FldLen9 + FldLen10 + 2 * EaMLen - g.MeasureString("小   計", XFont).Width * 15) / 2)
                    Printer.Print("小   計")
                Else
                    If FldLen9 + FldLen10 + EaMLen * 2 >= g.MeasureString("小  計", XFont).Width * 15 Then
                        Printer.CurrentX = FldPnt7 + Int((FldLen9 + FldLen10 + 2 * EaMLen - g.MeasureString("小  計", XFont).Width * 15) / 2)
                        Printer.Print("小  計")
                    Else
                        If FldLen9 + FldLen10 + EaMLen * 2 >= g.MeasureString("小 計", XFont).Width * 15 Then
                            Printer.CurrentX = FldPnt7 + Int((FldLen9 + FldLen10 + 2 * EaMLen - g.MeasureString("小 計", XFont).Width * 15) / 2)
                            Printer.Print("小 計")
                        Else
                            Printer.CurrentX = FldPnt7
                            Printer.Print("小計")
                        End If
                    End If
                End If
            End If
        End If
        Printer.CurrentY = CY + 30
        ' This heading is centered over FldLen11 + FldLen12 from FldPnt8. Each step falls back to
        ' a shorter label, ending with the two-character form at the left edge.
        If FldLen11 + FldLen12 + EaMLen * 2 >= g.MeasureString("副報單筆號", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt8 + Int((FldLen11 + FldLen12 + 2 * EaMLen - g.MeasureString("副報單筆號", XFont).Width * 15) / 2)
            Printer.Print("副報單筆號")
        Else
            If FldLen11 + FldLen12 + EaMLen * 2 >= g.MeasureString("報單筆號", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt8 + Int((FldLen11 + FldLen12 + 2 * EaMLen - g.MeasureString("報單筆號", XFont).Width * 15) / 2)
                Printer.Print("報單筆號")
            Else
                If FldLen11 + FldLen12 + EaMLen * 2 >= g.MeasureString("副筆號", XFont).Width * 15 Then
                    Printer.CurrentX = FldPnt8 + Int((FldLen11 + FldLen12 + 2 * EaMLen - g.MeasureString("副筆號", XFont).Width * 15) / 2)
                    Printer.Print("副筆號")
                Else
                    If FldLen11 + FldLen12 + EaMLen * 2 >= g.MeasureString("副筆", XFont).Width * 15 Then
                        Printer.CurrentX = FldPnt8 + Int((FldLen11 + FldLen12 + 2 * EaMLen - g.MeasureString("副筆", XFont).Width * 15) / 2)
                        Printer.Print("副筆")
                    Else
                        Printer.CurrentX = FldPnt8
                        Printer.Print("副筆")
                    End If
                End If
            End If
        End If
        ' Moves past the header row, so the caller's first data row starts directly beneath it and
        ' PAGEREST reflects the space used.
        PAGEREST = PAGEREST - LINH
        CY = CY + LINH
    End Sub
End Class
