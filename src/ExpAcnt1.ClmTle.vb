Partial Public Class ExpAcnt1
    Inherits Form

    ''' <summary>
    ''' Prints the page heading: a title underlined to its own width, a right-aligned page number,
    ''' then a boxed header row with one caption per column. CY is the running vertical position and
    ''' PAGEREST the space left on the page; each step that moves CY down reduces PAGEREST by the
    ''' same amount, so the two stay in step for the rows printed after this call.
    ''' </summary>
    Public Sub ClmTle()
        ' LINH is the row height for the page-number line; it is reset to 300 before the boxed
        ' header row.
        LINH = 250
        ' XFont is only used to measure text with g.MeasureString and mirrors the Printer font
        ' settings. The old font is disposed before each replacement so no font handles are left
        ' open.
        If XFont IsNot Nothing Then XFont.Dispose()
        XFont = New System.Drawing.Font("標楷體", 17)
        Printer.FontName = "標楷體"
        Printer.FontSize = 17
        Printer.FontBold = False
        ' The title always starts at a fixed 400,400 position, not at CY. CY is then advanced by
        ' the title's height, so the caller is expected to have set CY to match that position.
        Printer.CurrentX = 400
        Printer.CurrentY = 400
        Printer.Print("訂單 " & Trim(PPINO) & " 第 " & ExpTableStru.PKTRN & " 批船貨款明細表")
        Printer.DrawWidth = 4
        ' Measured heights and widths are multiplied by 15 to put them in the same units as
        ' Printer coordinates. Adding 30 leaves a gap between the title text and the underline
        ' drawn below it.
        Printer.CurrentY = 400 + g.MeasureString("訂單 " & Trim(PPINO) & " 第 " & ExpTableStru.PKTRN & " 批船貨款明細表", XFont).Height * 15 + 30
        Printer.Line(400, Printer.CurrentY, 400 + g.MeasureString("訂單 " & Trim(PPINO) & " 第 " & ExpTableStru.PKTRN & " 批船貨款明細表", XFont).Width * 15, Printer.CurrentY, , , False)
        ' The title block uses up its measured height plus the 30 gap. For example, a measured
        ' height of 25 gives 25*15+30 = 405, which is taken from PAGEREST and added to CY.
        PAGEREST = PAGEREST - g.MeasureString("訂單 " & Trim(PPINO) & " 第 " & ExpTableStru.PKTRN & " 批船貨款明細表", XFont).Height * 15 - 30
        CY = CY + g.MeasureString("訂單 " & Trim(PPINO) & " 第 " & ExpTableStru.PKTRN & " 批船貨款明細表", XFont).Height * 15 + 30
        XFont.Dispose()
        XFont = New System.Drawing.Font("標楷體", 11)
        Printer.FontName = "標楷體"
        Printer.FontSize = 11
        Printer.FontBold = False
        ' Right-aligns the page number so it ends 150 units inside the right border at FldPnt9.
        ' The text width is measured in the 11-point font that was just created, so the alignment
        ' matches what is printed.
        Printer.CurrentX = FldPnt9 - g.MeasureString("第 " & Pag & " 頁", XFont).Width * 15 - 150
        Printer.CurrentY = CY
        Printer.Print("第 " & Pag & " 頁")
        ' The page-number line takes one LINH (250) of vertical space.
        PAGEREST = PAGEREST - LINH
        CY = CY + LINH
        Printer.CurrentX = FldPnt1
        Printer.CurrentY = CY
        ' The header row box is LINH = 300 high. Every border and divider below is drawn from CY
        ' to CY+LINH.
        LINH = 300
        XFont.Dispose()
        XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
        Printer.FontSize = FONTSZ
        Printer.FontBold = False
        Printer.DrawWidth = 4
        ' Draws the outer box of the header row with the thicker pen (width 4): top, left, right
        ' and bottom edges.
        Printer.Line(FldPnt1, CY, FldPnt9, CY, , , False)
        Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, , , False)
        Printer.Line(FldPnt9, CY, FldPnt9, CY + LINH, , , False)
        Printer.Line(FldPnt1, CY + LINH, FldPnt9, CY + LINH, , , False)
        ' Inner column dividers use a thinner pen at FldPnt2 through FldPnt8, which splits the row
        ' into eight cells.
        Printer.DrawWidth = 2
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH, , , False)
        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, , , False)
        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH, , , False)
        Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH, , , False)
        Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, , , False)
        Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH, , , False)
        Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH, , , False)
        XFont.Dispose()
        XFont = New System.Drawing.Font("標楷體", 11)
        Printer.FontName = "標楷體"
        Printer.FontSize = 11
        Printer.FontBold = False
        ' Each caption is printed 30 units below the top border. CurrentY is set again before
        ' every caption because each Print call moves the print position.
        Printer.CurrentY = CY + 30
        ' Each caption has a fallback chain: try the widest form first, then shorter or
        ' less-spaced forms, and use the first one that fits. A cell's usable width is its field
        ' length plus an EaMLen margin on each side.
        If FldLen1 + EaMLen * 2 >= g.MeasureString("工  廠", XFont).Width * 15 Then
            ' Centers the caption in the cell. For example, with FldLen1=1200, EaMLen=60 and a
            ' caption measured at 50 (750 after scaling), the offset is Int((1200+120-750)/2) =
            ' 285 from FldPnt1.
            Printer.CurrentX = FldPnt1 + Int((FldLen1 + 2 * EaMLen - g.MeasureString("工  廠", XFont).Width * 15) / 2)
            Printer.Print("工  廠")
        Else
            If FldLen1 + EaMLen * 2 >= g.MeasureString("工 廠", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt1 + Int((FldLen1 + 2 * EaMLen - g.MeasureString("工 廠", XFont).Width * 15) / 2)
                Printer.Print("工 廠")
            Else
                ' If no form fits, the shortest caption is printed flush with the cell's left
                ' edge, without checking that it fits.
                Printer.CurrentX = FldPnt1
                Printer.Print("工廠")
            End If
        End If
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
        ' The "RT" case type only changes the last fallback character for this column; the two
        ' longer captions are the same in both branches.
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
                    ' The single-character fallback is used only when even the two-character
                    ' caption is wider than the cell.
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
        ' This header cell covers two data fields (FldLen5 and FldLen6) and starts at FldPnt5, so
        ' the header row has fewer cells than there are fields.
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
        ' The header at FldPnt6 is centered over FldLen7 plus FldLen8. Header cells and field
        ' indexes do not line up one-to-one from here on.
        If FldLen7 + FldLen8 + EaMLen * 2 >= g.MeasureString("單  價", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt6 + Int((FldLen7 + FldLen8 + 2 * EaMLen - g.MeasureString("單  價", XFont).Width * 15) / 2)
            Printer.Print("單  價")
        Else
            If FldLen7 + FldLen8 + EaMLen * 2 >= g.MeasureString("單 價", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt6 + Int((FldLen7 + FldLen8 + 2 * EaMLen - g.MeasureString("單 價", XFont).Width * 15) / 2)
                Printer.Print("單 價")
            Else
                ' The last fitting check and its fallback print the same caption; the only
                ' difference is centered versus left-aligned placement.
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
        ' Tries the full four-character caption first, then the two characters of the shorter
        ' caption with four, three, two, one and zero spaces between them, which shrinks the width
        ' step by step.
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
        ' The last cell spans FldLen11 plus FldLen12 and starts at FldPnt8. Its right edge is the
        ' outer border at FldPnt9.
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
                        ' The final fallback reuses the two-character caption but places it at the
                        ' left edge instead of centering it.
                        Printer.CurrentX = FldPnt8
                        Printer.Print("副筆")
                    End If
                End If
            End If
        End If
        ' Moves CY past the header row and reduces PAGEREST by the same amount, so the caller's
        ' next row starts directly below the box.
        PAGEREST = PAGEREST - LINH
        CY = CY + LINH
    End Sub
End Class
