' Prints the top of one page of an order's per-batch payment detail table: an underlined title, a
' right-aligned page number, and a boxed header row with one label per column. The layout depends
' on form-level state shared with the code that prints rows. CY is the running vertical position,
' PAGEREST the space left on the page, and LINH the current line height. FldPnt1 to FldPnt9 are
' the column boundaries, and FldLen and EaMLen give the cell widths. Every text width is measured
' with g and XFont, so XFont is kept on the same face and size as the printer font before each
' measurement. On exit, CY and PAGEREST point just below the header row.
Imports ADODB, Microsoft.VisualBasic.PowerPacks
Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports Microsoft.Office.Interop

Partial Public Class ExpAR
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every text size is measured with g.MeasureString and multiplied by 15. This brings it into
    ''' the printer's coordinate units, the same scale as CurrentX, CurrentY and the FldPnt
    ''' positions it is added to.
    ''' </summary>
    Sub ClmTle()

        LINH = 250

        XFont = New Drawing.Font("標楷體", 17)
        '===============================
        Printer.FontName = "標楷體"
        Printer.FontSize = 17
        Printer.FontBold = False
        '-----------------------------------------
        Printer.CurrentX = 400
        Printer.CurrentY = 400

        ' The title is printed at a fixed 400,400 whatever CY holds. CY and PAGEREST are then
        ' moved by the same amount, the title's measured height plus 30, so the two stay in step.
        Printer.Print("訂單 " & Trim(PPINO) & " 第 " & PKTRN & " 批船貨款明細表")
        Printer.DrawWidth = 4
        ' The underline sits 30 units below the title's measured bottom. It starts at x 400 and
        ' runs for the title's measured width, so it ends where the text ends.
        Printer.CurrentY = 400 + g.MeasureString("訂單 " & Trim(PPINO) & " 第 " & PKTRN & " 批船貨款明細表", XFont).Height * 15 + 30
        Printer.Line(400, Printer.CurrentY, 400 + g.MeasureString("訂單 " & Trim(PPINO) & " 第 " & PKTRN & " 批船貨款明細表", XFont).Width * 15, Printer.CurrentY, -1, 0, 0)
        PAGEREST = PAGEREST - g.MeasureString("訂單 " & Trim(PPINO) & " 第 " & PKTRN & " 批船貨款明細表", XFont).Height * 15 - 30
        CY = CY + g.MeasureString("訂單 " & Trim(PPINO) & " 第 " & PKTRN & " 批船貨款明細表", XFont).Height * 15 + 30

        XFont = New Drawing.Font("標楷體", 11)

        '===============================
        Printer.FontName = "標楷體"
        Printer.FontSize = 11
        Printer.FontBold = False
        '-----------------------------------------

        Printer.CurrentX = FldPnt9 - g.MeasureString("第 " & Pag & " 頁", XFont).Width * 15 - 150

        Printer.CurrentY = CY

        Printer.Print("第 " & Pag & " 頁")


        ' The page-number line uses the LINH of 250 set at the top before LINH changes for the
        ' header row.
        PAGEREST = PAGEREST - LINH
        CY = CY + LINH

        Printer.CurrentX = FldPnt1

        Printer.CurrentY = CY
        ' Height of the header row. Both the box drawn below and the final advance of CY use this
        ' 300.
        LINH = 300
        XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
        '===============================
        Printer.FontSize = FONTSZ
        Printer.FontBold = False
        Printer.DrawWidth = 4
        ' The outer border of the header row is drawn at width 4 from FldPnt1 to FldPnt9 and LINH
        ' tall. The inner separators at FldPnt2 to FldPnt8 use width 2, giving eight cells.
        Printer.Line(FldPnt1, CY, FldPnt9, CY, -1, 0, 0)
        Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, -1, 0, 0)
        Printer.Line(FldPnt9, CY, FldPnt9, CY + LINH, -1, 0, 0)
        Printer.Line(FldPnt1, CY + LINH, FldPnt9, CY + LINH, -1, 0, 0)
        Printer.DrawWidth = 2
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH, -1, 0, 0)
        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, -1, 0, 0)
        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH, -1, 0, 0)
        Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH, -1, 0, 0)
        Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, -1, 0, 0)
        Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH, -1, 0, 0)
        Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH, -1, 0, 0)

        ' The labels are measured with this font, so it must match the 11-point printer font set
        ' next, or the centering math would not match the printed text.
        XFont = New Drawing.Font("標楷體", 11)
        '===============================
        Printer.FontName = "標楷體"
        Printer.FontSize = 11
        Printer.FontBold = False
        '-----------------------------------------
        Printer.CurrentY = CY + 30

        ' Each cell is taken as its field length plus EaMLen on both sides. The longest label that
        ' fits is centered in it. For example, FldLen1 = 1000, EaMLen = 50 and a label 600 wide
        ' give an offset of Int((1000 + 100 - 600) / 2) = 250. When no label fits, the shortest is
        ' printed flush at the cell's left edge even if it runs past it.
        If FldLen1 + EaMLen * 2 >= g.MeasureString("工  廠", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt1 + Int((FldLen1 + 2 * EaMLen - g.MeasureString("工  廠", XFont).Width * 15) / 2)
            Printer.Print("工  廠")
        ElseIf FldLen1 + EaMLen * 2 >= g.MeasureString("工 廠", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt1 + Int((FldLen1 + 2 * EaMLen - g.MeasureString("工 廠", XFont).Width * 15) / 2)
            Printer.Print("工 廠")
        Else
            Printer.CurrentX = FldPnt1
            Printer.Print("工廠")
        End If

        Printer.CurrentY = CY + 30

        If FldLen2 + EaMLen * 2 >= g.MeasureString("出何單之貨", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt2 + Int((FldLen2 + 2 * EaMLen - g.MeasureString("出何單之貨", XFont).Width * 15) / 2)
            Printer.Print("出何單之貨")
        ElseIf FldLen2 + EaMLen * 2 >= g.MeasureString("何單之貨", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt2 + Int((FldLen2 + 2 * EaMLen - g.MeasureString("何單之貨", XFont).Width * 15) / 2)
            Printer.Print("何單之貨")
        Else
            Printer.CurrentX = FldPnt2
            Printer.Print("訂單")
        End If

        Printer.CurrentY = CY + 30

        If FldLen3 + EaMLen * 2 >= g.MeasureString("第幾筆", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt3 + Int((FldLen3 + 2 * EaMLen - g.MeasureString("第幾筆", XFont).Width * 15) / 2)
            Printer.Print("第幾筆")
        ElseIf FldLen3 + EaMLen * 2 >= g.MeasureString("筆號", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt3 + Int((FldLen3 + 2 * EaMLen - g.MeasureString("筆號", XFont).Width * 15) / 2)
            Printer.Print("筆號")
        Else
            Printer.CurrentX = FldPnt3
            Printer.Print("#")
        End If
        Printer.CurrentY = CY + 30
        If FldLen4 + EaMLen * 2 >= g.MeasureString("產 品 編 號", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt4 + Int((FldLen4 + 2 * EaMLen - g.MeasureString("產 品 編 號", XFont).Width * 15) / 2)
            Printer.Print("產 品 編 號")
        ElseIf FldLen4 + EaMLen * 2 >= g.MeasureString("產品編號", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt4 + Int((FldLen4 + 2 * EaMLen - g.MeasureString("產品編號", XFont).Width * 15) / 2)
            Printer.Print("產品編號")
        Else
            Printer.CurrentX = FldPnt4
            Printer.Print("品號")
        End If

        Printer.CurrentY = CY + 30
        ' From the quantity column on, each cell spans two field lengths. FldLen5 plus FldLen6
        ' starts at FldPnt5, and likewise 7 and 8 at FldPnt6, 9 and 10 at FldPnt7, and 11 and 12
        ' at FldPnt8.
        If FldLen5 + FldLen6 + EaMLen * 2 >= g.MeasureString("出貨數量", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt5 + Int((FldLen5 + FldLen6 + 2 * EaMLen - g.MeasureString("出貨數量", XFont).Width * 15) / 2)
            Printer.Print("出貨數量")
        ElseIf FldLen5 + FldLen6 + EaMLen * 2 >= g.MeasureString("出貨量", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt5 + Int((FldLen5 + FldLen6 + 2 * EaMLen - g.MeasureString("出貨量", XFont).Width * 15) / 2)
            Printer.Print("出貨量")
        Else
            Printer.CurrentX = FldPnt5
            Printer.Print("數量")
        End If

        Printer.CurrentY = CY + 30
        If FldLen7 + FldLen8 + EaMLen * 2 >= g.MeasureString("單  價", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt6 + Int((FldLen7 + FldLen8 + 2 * EaMLen - g.MeasureString("單  價", XFont).Width * 15) / 2)
            Printer.Print("單  價")
        ElseIf FldLen7 + FldLen8 + EaMLen * 2 >= g.MeasureString("單 價", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt6 + Int((FldLen7 + FldLen8 + 2 * EaMLen - g.MeasureString("單 價", XFont).Width * 15) / 2)
            Printer.Print("單 價")
        ElseIf FldLen7 + FldLen8 + EaMLen * 2 >= g.MeasureString("單價", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt6 + Int((FldLen7 + FldLen8 + 2 * EaMLen - g.MeasureString("單價", XFont).Width * 15) / 2)
            Printer.Print("單價")
        Else
            Printer.CurrentX = FldPnt6
            Printer.Print("單價")
        End If

        Printer.CurrentY = CY + 30
        ' Tries the widest spacing between the two characters first, then fewer spaces, so the
        ' label spreads to fill as much of the cell as fits.
        If FldLen9 + FldLen10 + EaMLen * 2 >= g.MeasureString("分項小計", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt7 + Int((FldLen9 + FldLen10 + 2 * EaMLen - g.MeasureString("分項小計", XFont).Width * 15) / 2)
            Printer.Print("分項小計")
        ElseIf FldLen9 + FldLen10 + EaMLen * 2 >= g.MeasureString("小    計", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt7 + Int((FldLen9 + FldLen10 + 2 * EaMLen - g.MeasureString("小    計", XFont).Width * 15) / 2)
            Printer.Print("小    計")
        ElseIf FldLen9 + FldLen10 + EaMLen * 2 >= g.MeasureString("小   計", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt7 + Int((FldLen9 + FldLen10 + 2 * EaMLen - g.MeasureString("小   計", XFont).Width * 15) / 2)
            Printer.Print("小   計")
        ElseIf FldLen9 + FldLen10 + EaMLen * 2 >= g.MeasureString("小  計", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt7 + Int((FldLen9 + FldLen10 + 2 * EaMLen - g.MeasureString("小  計", XFont).Width * 15) / 2)
            Printer.Print("小  計")
        ElseIf FldLen9 + FldLen10 + EaMLen * 2 >= g.MeasureString("小 計", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt7 + Int((FldLen9 + FldLen10 + 2 * EaMLen - g.MeasureString("小 計", XFont).Width * 15) / 2)
            Printer.Print("小 計")
        Else
            Printer.CurrentX = FldPnt7
            Printer.Print("小計")
        End If


        Printer.CurrentY = CY + 30
        If FldLen11 + FldLen12 + EaMLen * 2 >= g.MeasureString("副報單筆號", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt8 + Int((FldLen11 + FldLen12 + 2 * EaMLen - g.MeasureString("副報單筆號", XFont).Width * 15) / 2)
            Printer.Print("副報單筆號")

        ElseIf FldLen11 + FldLen12 + EaMLen * 2 >= g.MeasureString("報單筆號", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt8 + Int((FldLen11 + FldLen12 + 2 * EaMLen - g.MeasureString("報單筆號", XFont).Width * 15) / 2)
            Printer.Print("報單筆號")
        ElseIf FldLen11 + FldLen12 + EaMLen * 2 >= g.MeasureString("副筆號", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt8 + Int((FldLen11 + FldLen12 + 2 * EaMLen - g.MeasureString("副筆號", XFont).Width * 15) / 2)
            Printer.Print("副筆號")
        Else
            ' The last label is printed even when it is too wide. It is centered only when it
            ' fits; otherwise it is placed at FldPnt8.
            If FldLen11 + FldLen12 + EaMLen * 2 >= g.MeasureString("副筆", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt8 + Int((FldLen11 + FldLen12 + 2 * EaMLen - g.MeasureString("副筆", XFont).Width * 15) / 2)
                Printer.Print("副筆")
            Else
                Printer.CurrentX = FldPnt8
                Printer.Print("副筆")
            End If

        End If
        ' Moves CY past the header row so the caller's first data row starts directly below the
        ' box, and takes the row's height off PAGEREST.
        PAGEREST = PAGEREST - LINH
        CY = CY + LINH

    End Sub

End Class
