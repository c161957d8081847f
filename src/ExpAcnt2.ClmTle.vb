' Prints the heading block of a shipment payment detail table on the shared Printer object. It
' prints a title line built from PPINO and ExpTableStru.PKTRN and underlines it, then prints a
' right-aligned page number from Pag, then draws a boxed header row with column dividers at
' FldPnt1 to FldPnt9. Last, it centres a caption in each column, choosing a shorter caption when
' the longer one is too wide. Every block it adds moves the shared vertical cursor CY down and
' lowers PAGEREST by the same amount, so both stay in step with the printed output.
Partial Public Class ExpAcnt2
    Inherits System.Windows.Forms.Form
    Sub ClmTle()
        ' LINH is the row height for this pass; it is set again further down for the header row.
        ' XFont must match the Printer font so that g.MeasureString returns the size the printer
        ' will actually use.
        LINH = 250 : XFont = New Font("標楷體", 17)
        With Printer
            .FontName = "標楷體" : .FontSize = 17 : .FontBold = False
            .CurrentX = 400 : .CurrentY = 400
            .Print("訂單 " & Trim(PPINO) & " 第 " & ExpTableStru.PKTRN & " 批船貨款明細表")

            .DrawWidth = 4
            ' Measured sizes are multiplied by 15 to put them in the same units as the printer
            ' coordinates. This places the underline 30 units below the bottom of the title text.
            .CurrentY = 400 + g.MeasureString("訂單 " & Trim(PPINO) & " 第 " & ExpTableStru.PKTRN & " 批船貨款明細表", XFont).Height * 15 + 30
            ' The underline starts at the title's left edge, 400, and runs for exactly the
            ' measured title width.
            .Line(400, .CurrentY, 400 + g.MeasureString("訂單 " & Trim(PPINO) & " 第 " & ExpTableStru.PKTRN & " 批船貨款明細表", XFont).Width * 15, .CurrentY, -1)
            ' The title height plus the 30-unit gap is taken from PAGEREST here, and the next line
            ' adds the same amount to CY, so the two counters stay in step.
            PAGEREST = PAGEREST - (g.MeasureString("訂單 " & Trim(PPINO) & " 第 " & ExpTableStru.PKTRN & " 批船貨款明細表", XFont).Height * 15) - 30
            CY = CY + (g.MeasureString("訂單 " & Trim(PPINO) & " 第 " & ExpTableStru.PKTRN & " 批船貨款明細表", XFont).Height * 15) + 30
        End With
        XFont = New Font("標楷體", 11)
        With Printer
            .FontName = "標楷體" : .FontSize = 11 : .FontBold = False
            ' Right-aligns the page number by ending it 150 units before the table's right edge,
            ' FldPnt9. For example, with FldPnt9 = 10000 and a text width of 600, CurrentX becomes
            ' 9250.
            .CurrentX = FldPnt9 - (g.MeasureString("第 " & Pag & " 頁", XFont).Width * 15) - 150 : .CurrentY = CY
            .Print("第 " & Pag & " 頁")
            PAGEREST = PAGEREST - LINH
            CY = CY + LINH

            .CurrentX = FldPnt1 : .CurrentY = CY
        End With
        ' The header row is 300 units tall. This height sets the size of the box drawn below and
        ' how far CY moves once the captions are printed.
        LINH = 300
        XFont = New Font("TIMES NEW ROMAN", FONTSZ)
        With Printer
            .FontSize = FONTSZ : .FontBold = False
            .DrawWidth = 4
            ' The outer frame is drawn at DrawWidth 4, which makes it heavier than the inner
            ' dividers at DrawWidth 2. The top, left, right and bottom edges all run from CY to CY
            ' + LINH.
            .Line(FldPnt1, CY, FldPnt9, CY, -1)
            .Line(FldPnt1, CY, FldPnt1, CY + LINH, -1)
            .Line(FldPnt9, CY, FldPnt9, CY + LINH, -1)
            .Line(FldPnt1, CY + LINH, FldPnt9, CY + LINH, -1)
            .DrawWidth = 2
            .Line(FldPnt2, CY, FldPnt2, CY + LINH, -1)
            .Line(FldPnt3, CY, FldPnt3, CY + LINH, -1)
            .Line(FldPnt4, CY, FldPnt4, CY + LINH, -1)
            .Line(FldPnt5, CY, FldPnt5, CY + LINH, -1)
            .Line(FldPnt6, CY, FldPnt6, CY + LINH, -1)
            .Line(FldPnt7, CY, FldPnt7, CY + LINH, -1)
            .Line(FldPnt8, CY, FldPnt8, CY + LINH, -1)
        End With

        XFont = New Font("標楷體", 11)
        With Printer
            .FontName = "標楷體" : .FontSize = 11 : .FontBold = False
            ' Each caption is printed 30 units below the top of the row so that it sits inside the
            ' frame rather than on the top line.
            .CurrentY = CY + 30
            ' The usable width is the column length plus EaMLen on each side. Each branch tries
            ' the captions from longest to shortest, and the first one that fits is centred. For
            ' example, FldLen1 = 600, EaMLen = 50 and a caption width of 400 give CurrentX =
            ' FldPnt1 + Int((700 - 400) / 2) = FldPnt1 + 150.
            If FldLen1 + EaMLen * 2 >= g.MeasureString("工  廠", XFont).Width * 15 Then
                .CurrentX = FldPnt1 + Int((FldLen1 + 2 * EaMLen - g.MeasureString("工  廠", XFont).Width * 15) / 2)
                .Print("工  廠")
            ElseIf FldLen1 + EaMLen * 2 >= g.MeasureString("工 廠", XFont).Width * 15 Then
                .CurrentX = FldPnt1 + Int((FldLen1 + 2 * EaMLen - g.MeasureString("工 廠", XFont).Width * 15) / 2)
                .Print("工 廠")
            Else
                ' When no spaced caption fits, the shortest form is printed flush with the
                ' column's left edge. It is not measured here, so it may run past the column.
                .CurrentX = FldPnt1
                .Print("工廠")
            End If

            .CurrentY = CY + 30
            ' This column uses the same fit test. Its shortest fallback is a different, shorter
            ' caption rather than a trimmed form of the first one.
            If FldLen2 + EaMLen * 2 >= g.MeasureString("出何單之貨", XFont).Width * 15 Then
                .CurrentX = FldPnt2 + Int((FldLen2 + 2 * EaMLen - g.MeasureString("出何單之貨", XFont).Width * 15) / 2)
                .Print("出何單之貨")
            ElseIf FldLen2 + EaMLen * 2 >= g.MeasureString("何單之貨", XFont).Width * 15 Then
                .CurrentX = FldPnt2 + Int((FldLen2 + 2 * EaMLen - g.MeasureString("何單之貨", XFont).Width * 15) / 2)
                .Print("何單之貨")
            Else
                .CurrentX = FldPnt2
                .Print("訂單")
            End If

            .CurrentY = CY + 30
            If FldLen3 + EaMLen * 2 >= g.MeasureString("第幾筆", XFont).Width * 15 Then
                .CurrentX = FldPnt3 + Int((FldLen3 + 2 * EaMLen - g.MeasureString("第幾筆", XFont).Width * 15) / 2)
                .Print("第幾筆")
            ElseIf FldLen3 + EaMLen * 2 >= g.MeasureString("筆號", XFont).Width * 15 Then
                .CurrentX = FldPnt3 + Int((FldLen3 + 2 * EaMLen - g.MeasureString("筆號", XFont).Width * 15) / 2)
                .Print("筆號")
            Else
                .CurrentX = FldPnt3
                .Print("#")
            End If

            .CurrentY = CY + 30
            If FldLen4 + EaMLen * 2 >= g.MeasureString("產 品 編 號", XFont).Width * 15 Then
                .CurrentX = FldPnt4 + Int((FldLen4 + 2 * EaMLen - g.MeasureString("產 品 編 號", XFont).Width * 15) / 2)
                .Print("產 品 編 號")
            ElseIf FldLen4 + EaMLen * 2 >= g.MeasureString("產品編號", XFont).Width * 15 Then
                .CurrentX = FldPnt4 + Int((FldLen4 + 2 * EaMLen - g.MeasureString("產品編號", XFont).Width * 15) / 2)
                .Print("產品編號")
            Else
                .CurrentX = FldPnt4
                .Print("品號")
            End If

            .CurrentY = CY + 30
            ' The caption width available here is the sum of two length fields, FldLen5 and
            ' FldLen6. The caption is centred across that combined span, starting at FldPnt5.
            If FldLen5 + FldLen6 + EaMLen * 2 >= g.MeasureString("出貨數量", XFont).Width * 15 Then
                .CurrentX = FldPnt5 + Int((FldLen5 + FldLen6 + 2 * EaMLen - g.MeasureString("出貨數量", XFont).Width * 15) / 2)
                .Print("出貨數量")
            ElseIf FldLen5 + FldLen6 + EaMLen * 2 >= g.MeasureString("出貨量", XFont).Width * 15 Then
                .CurrentX = FldPnt5 + Int((FldLen5 + FldLen6 + 2 * EaMLen - g.MeasureString("出貨量", XFont).Width * 15) / 2)
                .Print("出貨量")
            Else
                .CurrentX = FldPnt5
                .Print("數量")
            End If

            .CurrentY = CY + 30
            ' The unit-price caption is measured against the space given by FldLen7 plus FldLen8
            ' and is positioned from FldPnt6.
            If FldLen7 + FldLen8 + EaMLen * 2 >= g.MeasureString("單  價", XFont).Width * 15 Then
                .CurrentX = FldPnt6 + Int((FldLen7 + FldLen8 + 2 * EaMLen - g.MeasureString("單  價", XFont).Width * 15) / 2)
                .Print("單  價")
            ElseIf FldLen7 + FldLen8 + EaMLen * 2 >= g.MeasureString("單 價", XFont).Width * 15 Then
                .CurrentX = FldPnt6 + Int((FldLen7 + FldLen8 + 2 * EaMLen - g.MeasureString("單 價", XFont).Width * 15) / 2)
                .Print("單 價")
            ElseIf FldLen7 + FldLen8 + EaMLen * 2 >= g.MeasureString("單價", XFont).Width * 15 Then
                .CurrentX = FldPnt6 + Int((FldLen7 + FldLen8 + 2 * EaMLen - g.MeasureString("單價", XFont).Width * 15) / 2)
                .Print("單價")
            Else
                .CurrentX = FldPnt6
                .Print("單價")
            End If

            .CurrentY = CY + 30
            ' The subtotal caption tries several forms in turn: a four-character wording first,
            ' then the same two characters with four, three, two and one space between them, and
            ' finally the unspaced form. This lets it fill wide columns evenly.
            If FldLen9 + FldLen10 + EaMLen * 2 >= g.MeasureString("分項小計", XFont).Width * 15 Then
                .CurrentX = FldPnt7 + Int((FldLen9 + FldLen10 + 2 * EaMLen - g.MeasureString("分項小計", XFont).Width * 15) / 2)
                .Print("分項小計")
            ElseIf FldLen9 + FldLen10 + EaMLen * 2 >= g.MeasureString("小    計", XFont).Width * 15 Then
                .CurrentX = FldPnt7 + Int((FldLen9 + FldLen10 + 2 * EaMLen - g.MeasureString("小    計", XFont).Width * 15) / 2)
                .Print("小    計")
            ElseIf FldLen9 + FldLen10 + EaMLen * 2 >= g.MeasureString("小   計", XFont).Width * 15 Then
                .CurrentX = FldPnt7 + Int((FldLen9 + FldLen10 + 2 * EaMLen - g.MeasureString("小   計", XFont).Width * 15) / 2)
                .Print("小   計")
            ElseIf FldLen9 + FldLen10 + EaMLen * 2 >= g.MeasureString("小  計", XFont).Width * 15 Then
                .CurrentX = FldPnt7 + Int((FldLen9 + FldLen10 + 2 * EaMLen - g.MeasureString("小  計", XFont).Width * 15) / 2)
                .Print("小  計")
            ElseIf FldLen9 + FldLen10 + EaMLen * 2 >= g.MeasureString("小 計", XFont).Width * 15 Then
                .CurrentX = FldPnt7 + Int((FldLen9 + FldLen10 + 2 * EaMLen - g.MeasureString("小 計", XFont).Width * 15) / 2)
                .Print("小 計")
            Else
                .CurrentX = FldPnt7
                .Print("小計")
            End If

            .CurrentY = CY + 30
            ' The last column covers FldLen11 plus FldLen12 and is positioned from FldPnt8.
            If FldLen11 + FldLen12 + EaMLen * 2 >= g.MeasureString("副報單筆號", XFont).Width * 15 Then
                .CurrentX = FldPnt8 + Int((FldLen11 + FldLen12 + 2 * EaMLen - g.MeasureString("副報單筆號", XFont).Width * 15) / 2)
                .Print("副報單筆號")
            ElseIf FldLen11 + FldLen12 + EaMLen * 2 >= g.MeasureString("報單筆號", XFont).Width * 15 Then
                .CurrentX = FldPnt8 + Int((FldLen11 + FldLen12 + 2 * EaMLen - g.MeasureString("報單筆號", XFont).Width * 15) / 2)
                .Print("報單筆號")
            ElseIf FldLen11 + FldLen12 + EaMLen * 2 >= g.MeasureString("副筆號", XFont).Width * 15 Then
                .CurrentX = FldPnt8 + Int((FldLen11 + FldLen12 + 2 * EaMLen - g.MeasureString("副筆號", XFont).Width * 15) / 2)
                .Print("副筆號")
            ElseIf FldLen11 + FldLen12 + EaMLen * 2 >= g.MeasureString("副筆", XFont).Width * 15 Then
                .CurrentX = FldPnt8 + Int((FldLen11 + FldLen12 + 2 * EaMLen - g.MeasureString("副筆", XFont).Width * 15) / 2)
                .Print("副筆")
            Else
                .CurrentX = FldPnt8
                .Print("副筆")
            End If

            ' Advances CY past the header row and takes the same height from PAGEREST, so whatever
            ' is printed next starts just below the header frame.
            PAGEREST = PAGEREST - LINH
            CY = CY + LINH
        End With
    End Sub
End Class
