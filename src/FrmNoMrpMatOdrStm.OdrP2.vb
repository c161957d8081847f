' Prints the closing totals block of a paginated order printout through a Printer object,
' continuing from the vertical position CY and the remaining page space PAGEREST left by earlier
' printing. OdrP2 right-aligns each label and amount against FldPnt8 minus EaMLen, first the TAMT
' amount, then, only when SSA is positive, a discount line (ZZD percent and SSA) with a rule under
' it and a net total of TAMT minus SSA. It then draws a double rule, fills ExpModule1.Text2(0) to
' (6) from the ExpTableStru unit counts and prints that summary followed by TMEA. Before each
' block it checks PAGEREST; when space is short it prints a page number and continuation mark,
' starts a new page, resets CX, CY and PAGEREST, calls EngTitle with MTIT set to "2", and draws
' the block on the new page.
Partial Public Class FrmNoMrpMatOdrStm
    Inherits Form

    Sub OdrP2()
        ' Declared without types, so these locals are Object and hold both measured widths and
        ' label strings late-bound.
        Dim DWN, XX, XX1, FT11, FT22

        ' DWN is the gap between a label's right edge and the start of its value; FONTSZ 11 gives
        ' 60, any other size gives 45.
        If FONTSZ = 11 Then
            DWN = 60
        Else
            DWN = 45
        End If

        ' The line is printed at CY + 20 and consumes LINH + 20, so more than that must remain;
        ' with LINH 200 and PAGEREST 230 it prints here and leaves 10.
        If PAGEREST > (LINH + 20) Then
            ' With SSA positive the first amount carries the pre-discount label and discount lines
            ' follow; otherwise it carries the total label and is the only amount line.
            If SSA > 0 Then
                XFont = New Font("標楷體", 11)
                ' Each measured width is multiplied by 15 before it is subtracted from printer X
                ' positions; XX is measured in the 11-point 標楷體 font and XX1 in Times New Roman at
                ' FONTSZ, the same fonts used to print them, so the alignment holds.
                XX = g.MeasureString("折扣前", XFont).Width * 15
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                XX1 = g.MeasureString(" :............... " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00"), XFont).Width * 15
                FT11 = "折扣前"
                FT22 = " :............... " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00")
            Else
                XFont = New Font("標楷體", 11)
                XX = g.MeasureString("總金額", XFont).Width * 15
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                XX1 = g.MeasureString(" : ............... " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00"), XFont).Width * 15
                FT11 = "總金額"
                FT22 = " : ............... " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00")
            End If
            ' The label starts XX + XX1 left of FldPnt8 - EaMLen and the value starts XX1 left of
            ' that edge plus DWN, so the value ends DWN past the edge.
            Printer.CurrentX = FldPnt8 - EaMLen - XX - XX1 : Printer.CurrentY = CY + 20
            Printer.FontName = "標楷體" : Printer.FontSize = 11
            Printer.Print(FT11)
            Printer.CurrentX = FldPnt8 - EaMLen - XX1 + DWN : Printer.CurrentY = CY + 20
            Printer.FontName = "TIMES NEW ROMAN" : Printer.FontSize = FONTSZ
            Printer.Print(FT22)
            ' PAGEREST and CY change by the same amount, keeping the remaining-space count in step
            ' with the pen position.
            PAGEREST = PAGEREST - LINH - 20
            CY = CY + LINH + 20
        Else
            ' Page overflow: the footer puts the page number at FldPnt1 and the continuation mark
            ' at a fixed X of 3000, both at CY + 10.
            Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY + 10 : Printer.FontName = "TIMES NEW ROMAN" : Printer.FontSize = 10
            Printer.Print("PAGE  " & Format(Pag, "####"))
            Printer.CurrentX = 3000 : Printer.CurrentY = CY + 10 : Printer.FontName = "標楷體" : Printer.FontSize = 10
            Printer.Print("接 下 頁")
            ' Resets to the top of a fresh page; the amount below is drawn after EngTitle returns,
            ' so it lands wherever the heading leaves CY.
            Printer.NewPage() : Pag = Pag + 1 : CX = 300 : CY = 400 : PAGEREST = PAGEHIGH
            MTIT = "2" : EngTitle()
            ' Same label choice as the branch above, repeated after the page break.
            If SSA > 0 Then
                XFont = New Font("標楷體", 11)
                XX = g.MeasureString("折扣前", XFont).Width * 15
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                XX1 = g.MeasureString(": ..............." & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00"), XFont).Width * 15
                FT11 = "折扣前"
                FT22 = ": ..............." & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00")
            Else
                XFont = New Font("標楷體", 11)
                XX = g.MeasureString("總金額", XFont).Width * 15
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                XX1 = g.MeasureString(":..............." & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00"), XFont).Width * 15
                FT11 = "總金額"
                FT22 = ":..............." & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00")
            End If
            Printer.CurrentX = FldPnt8 - EaMLen - XX - XX1 : Printer.CurrentY = CY + 20
            Printer.FontName = "標楷體" : Printer.FontSize = 11
            Printer.Print(FT11)
            Printer.CurrentX = FldPnt8 - EaMLen - XX1 + DWN : Printer.CurrentY = CY + 20
            Printer.FontName = "TIMES NEW ROMAN" : Printer.FontSize = FONTSZ
            Printer.Print(FT22)
            PAGEREST = PAGEREST - LINH - 20
            CY = CY + LINH + 20
        End If

        If SSA > 0 Then
            ' A failed check here breaks the page between the first amount and the discount line.
            If PAGEREST > (LINH + 20) Then
                XFont = New Font("標楷體", 11)
                XX = g.MeasureString("折扣 : ", XFont).Width * 15
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                ' ZZD shows up to two decimals and SSA gets thousands separators; ZZD 7.5 and SSA
                ' 1234.5 give "7.5%  -  ", then MDLR, then "1,234.50".
                XX1 = g.MeasureString(Format(ZZD, "#0.##") & "%  -  " & ExpTableStru.MDLR & Format(SSA, "###,##0.00"), XFont).Width * 15
                FT11 = "折扣 : "
                FT22 = Format(ZZD, "#0.##") & "%  -  " & ExpTableStru.MDLR & Format(SSA, "###,##0.00")
                Printer.CurrentX = FldPnt8 - EaMLen - XX - XX1 : Printer.CurrentY = CY
                Printer.FontName = "標楷體" : Printer.FontSize = 11
                Printer.Print(FT11)
                Printer.CurrentX = FldPnt8 - EaMLen - XX1 + DWN : Printer.CurrentY = CY
                Printer.FontName = "TIMES NEW ROMAN" : Printer.FontSize = FONTSZ
                Printer.Print(FT22)
                ' The rule under the discount line runs from the label's left edge to FldPnt8 at
                ' CY + 10 + LINH, separating it from the net total that follows; DrawWidth 3 stays
                ' in effect afterwards.
                Printer.CurrentX = FldPnt8 - EaMLen - XX - XX1 : Printer.CurrentY = CY + 10 + LINH
                Printer.DrawWidth = 3
                Printer.Line(FldPnt8 - EaMLen - XX - XX1, CY + 10 + LINH, FldPnt8, CY + 10 + LINH)
                PAGEREST = PAGEREST - LINH - 20
                CY = CY + LINH + 20
            Else
                Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY + 10 : Printer.FontName = "TIMES NEW ROMAN" : Printer.FontSize = FONTSZ
                Printer.Print("PAGE  " & Format(Pag, "####"))
                Printer.CurrentX = 3000 : Printer.CurrentY = CY + 10 : Printer.FontName = "標楷體" : Printer.FontSize = 10
                Printer.Print("接 下 頁")
                Printer.NewPage() : Pag = Pag + 1 : CX = 300 : CY = 400 : PAGEREST = PAGEHIGH
                MTIT = "2" : EngTitle()
                XFont = New Font("標楷體", 11)
                XX = g.MeasureString("折扣 : ", XFont).Width * 15
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                XX1 = g.MeasureString(Format(ZZD, "#0.##") & "%  -  " & ExpTableStru.MDLR & Format(SSA, "###,##0.00"), XFont).Width * 15
                FT11 = "折扣 : "
                FT22 = Format(ZZD, "#0.##") & "%  -  " & ExpTableStru.MDLR & Format(SSA, "###,##0.00")
                Printer.CurrentX = FldPnt8 - EaMLen - XX - XX1 : Printer.CurrentY = CY
                Printer.FontName = "標楷體" : Printer.FontSize = 11
                Printer.Print(FT11)
                Printer.CurrentX = FldPnt8 - EaMLen - XX1 + DWN : Printer.CurrentY = CY
                Printer.FontName = "TIMES NEW ROMAN" : Printer.FontSize = FONTSZ
                Printer.Print(FT22)

                Printer.CurrentX = FldPnt8 - EaMLen - XX - XX1 : Printer.CurrentY = CY + 10 + LINH
                Printer.DrawWidth = 3
                Printer.Line(FldPnt8 - EaMLen - XX - XX1, CY + 10 + LINH, FldPnt8, CY + 10 + LINH)
                PAGEREST = PAGEREST - LINH - 20
                CY = CY + LINH + 20
            End If

            ' Only LINH of space is needed because the net total is printed at CY + 10 and
            ' advances by LINH alone.
            If PAGEREST > LINH Then
                XFont = New Font("標楷體", 11)
                XX = g.MeasureString("總金額", XFont).Width * 15
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                ' Net amount is TAMT minus SSA; TAMT 10000 and SSA 500 print 9,500.00.
                XX1 = g.MeasureString(" : ............... " & ExpTableStru.MDLR & Format(TAMT - SSA, "##,###,##0.00"), XFont).Width * 15
                FT11 = "總金額"
                FT22 = " : ............... " & ExpTableStru.MDLR & Format(TAMT - SSA, "##,###,##0.00")
                Printer.CurrentX = FldPnt8 - EaMLen - XX - XX1 : Printer.CurrentY = CY + 10
                Printer.FontName = "標楷體" : Printer.FontSize = 11
                Printer.Print(FT11)
                Printer.CurrentX = FldPnt8 - EaMLen - XX1 + DWN : Printer.CurrentY = CY + 10
                Printer.FontName = "TIMES NEW ROMAN" : Printer.FontSize = FONTSZ
                Printer.Print(FT22)

                PAGEREST = PAGEREST - LINH
                CY = CY + LINH
            Else
                Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY + 10 : Printer.FontName = "TIMES NEW ROMAN" : Printer.FontSize = FONTSZ
                Printer.Print("PAGE  " & Format(Pag, "####"))
                Printer.CurrentX = 3000 : Printer.CurrentY = CY + 10 : Printer.FontName = "標楷體" : Printer.FontSize = 10
                Printer.Print("接 下 頁")
                Printer.NewPage() : Pag = Pag + 1 : CX = 300 : CY = 400 : PAGEREST = PAGEHIGH
                MTIT = "2" : EngTitle()
                XFont = New Font("標楷體", 11)
                XX = g.MeasureString("總金額", XFont).Width * 15
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                XX1 = g.MeasureString(" : ............... " & ExpTableStru.MDLR & Format(TAMT - SSA, "##,###,##0.00"), XFont).Width * 15
                FT11 = "總金額"
                FT22 = " : ............... " & ExpTableStru.MDLR & Format(TAMT - SSA, "##,###,##0.00")
                Printer.CurrentX = FldPnt8 - EaMLen - XX - XX1 : Printer.CurrentY = CY + 10
                Printer.FontName = "標楷體" : Printer.FontSize = 11
                Printer.Print(FT11)
                Printer.CurrentX = FldPnt8 - EaMLen - XX1 + DWN : Printer.CurrentY = CY + 10
                Printer.FontName = "TIMES NEW ROMAN" : Printer.FontSize = FONTSZ
                Printer.Print(FT22)

                PAGEREST = PAGEREST - LINH
                CY = CY + LINH
            End If
        End If

        ' No text is printed in this block; XX and XX1 are measured only to place the left end of
        ' the double rule.
        If PAGEREST > LINH Then
            XFont = New Font("標楷體", 11)
            XX = g.MeasureString("總金額", XFont).Width * 15
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            XX1 = g.MeasureString(" :............... " & ExpTableStru.MDLR & Format(TAMT - SSA, "##,###,##0.00"), XFont).Width * 15
            Printer.CurrentX = FldPnt8 - EaMLen - 2 - XX - XX1 : Printer.CurrentY = CY

            ' CX is reused as the rule's left end, 100 left of the computed text start, and TX is
            ' FldPnt8, so the rules span the whole amount column.
            CX = Printer.CurrentX - 100 : TX = FldPnt8
            ' FontBold is not reset in this method, so the summary lines printed below come out
            ' bold.
            Printer.FontBold = True
            Printer.DrawWidth = 4
            Printer.Line(CX, CY + 30, TX, CY + 30)
            ' The two lines at CY + 30 and CY + 100 sit 70 units apart to form the double rule.
            Printer.Line(CX, CY + 100, TX, CY + 100)

            PAGEREST = PAGEREST - LINH
            CY = CY + LINH
        Else
            Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY + 10 : Printer.FontName = "TIMES NEW ROMAN" : Printer.FontSize = FONTSZ
            Printer.Print("PAGE  " & Format(Pag, "####"))
            Printer.CurrentX = 3000 : Printer.CurrentY = CY + 10 : Printer.FontName = "標楷體" : Printer.FontSize = 10
            Printer.Print("接 下 頁")
            Printer.NewPage() : Pag = Pag + 1 : CX = 300 : CY = 400 : PAGEREST = PAGEHIGH
            MTIT = "2" : EngTitle()
            XFont = New Font("標楷體", 11)
            XX = g.MeasureString("總金額", XFont).Width * 15
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            XX1 = g.MeasureString(" :............... " & ExpTableStru.MDLR & Format(TAMT - SSA, "##,###,##0.00"), XFont).Width * 15
            Printer.CurrentX = FldPnt8 - EaMLen - XX - XX1 : Printer.CurrentY = CY

            CX = Printer.CurrentX - 100 : TX = FldPnt8
            Printer.FontBold = True
            Printer.DrawWidth = 4
            Printer.Line(CX, CY + 30, TX, CY + 30)
            Printer.Line(CX, CY + 100, TX, CY + 100)

            PAGEREST = PAGEREST - LINH
            CY = CY + LINH
        End If

        ' Adds one more blank LINH before the quantity summary, with no page check.
        PAGEREST = PAGEREST - LINH
        CY = CY + LINH

        ' Each unit count becomes count, unit name, comma and space in its Text2 slot, or an empty
        ' string when zero or negative, so absent units drop out of the summary.
        If ExpTableStru.QtyPc > 0 Then
            ExpModule1.Text2(0).Text = ExpTableStru.QtyPc & "PCS, "
        Else
            ExpModule1.Text2(0).Text = ""
        End If

        If ExpTableStru.QtySet > 0 Then
            ExpModule1.Text2(1).Text = ExpTableStru.QtySet & "SETS, "
        Else
            ExpModule1.Text2(1).Text = ""
        End If

        If ExpTableStru.QtyUnit > 0 Then
            ExpModule1.Text2(2).Text = ExpTableStru.QtyUnit & "UNITS, "
        Else
            ExpModule1.Text2(2).Text = ""
        End If

        If ExpTableStru.QtyKit > 0 Then
            ExpModule1.Text2(3).Text = ExpTableStru.QtyKit & "KITS, "
        Else
            ExpModule1.Text2(3).Text = ""
        End If

        If ExpTableStru.QtyDozen > 0 Then
            ExpModule1.Text2(4).Text = ExpTableStru.QtyDozen & "DOZENS, "
        Else
            ExpModule1.Text2(4).Text = ""
        End If

        If ExpTableStru.QtyPair > 0 Then
            ExpModule1.Text2(5).Text = ExpTableStru.QtyPair & "PAIRS, "
        Else
            ExpModule1.Text2(5).Text = ""
        End If

        If ExpTableStru.QtyBag > 0 Then
            ExpModule1.Text2(6).Text = ExpTableStru.QtyBag & "BAGS, "
        Else
            ExpModule1.Text2(6).Text = ""
        End If


        ' More than three LINH are required because the TOTAL line and the volume line are printed
        ' 2 * LINH apart.
        If PAGEREST > LINH * 3 Then
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY
            ' Trim strips each piece's trailing space, so QtyPc 5 and QtySet 2 with the other
            ' counts zero print "TOTAL: 5PCS,2SETS,".
            Printer.Print("TOTAL: " & Trim(ExpModule1.Text2(0).Text) & Trim(ExpModule1.Text2(1).Text) & Trim(ExpModule1.Text2(2).Text) & Trim(ExpModule1.Text2(3).Text) & Trim(ExpModule1.Text2(4).Text) & Trim(ExpModule1.Text2(5).Text) & Trim(ExpModule1.Text2(6).Text))

            PAGEREST = PAGEREST - LINH * 2
            CY = CY + LINH * 2

            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY
            ' TMEA is printed with two decimals; PAGEREST and CY are not advanced past this last
            ' line.
            Printer.Print("總材積: " & Format(TMEA, "###,##0.00") & " 材 ")

        Else
            ' No room for the summary: the page is broken as above and both summary lines are
            ' printed on the new page.
            Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY + 10 : Printer.FontName = "TIMES NEW ROMAN" : Printer.FontSize = FONTSZ
            Printer.Print("PAGE  " & Format(Pag, "####"))
            Printer.CurrentX = 3000 : Printer.CurrentY = CY + 10 : Printer.FontName = "標楷體" : Printer.FontSize = 10
            Printer.Print("接 下 頁")
            Printer.NewPage() : Pag = Pag + 1 : CX = 300 : CY = 400 : PAGEREST = PAGEHIGH
            MTIT = "2" : EngTitle()

            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY
            Printer.Print("TOTAL: " & Trim(ExpModule1.Text2(0).Text) & Trim(ExpModule1.Text2(1).Text) & Trim(ExpModule1.Text2(2).Text) & Trim(ExpModule1.Text2(3).Text) & Trim(ExpModule1.Text2(4).Text) & Trim(ExpModule1.Text2(5).Text) & Trim(ExpModule1.Text2(6).Text))

            PAGEREST = PAGEREST - LINH * 2
            CY = CY + LINH * 2

            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY
            Printer.Print("總材積: " & Format(TMEA, "###,##0.00") & " 材 ")
        End If

    End Sub

End Class
