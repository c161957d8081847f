' Prints the closing block of an order sheet onto the shared Printer object, continuing from the
' vertical position and remaining page space left by earlier printing. Each step checks PAGEREST
' against the height it needs. When space runs out it prints a "PAGE n" footer and 接 下 頁, starts a
' new page, increments Pag, resets CX, CY and PAGEREST, sets MTIT to "2" and calls EngTitle before
' printing the row that did not fit. In order it prints the amount rows (with a discount line when
' Text7(1) holds text), a double rule, the note and side-mark lines from Text7 and Text8, and a
' buyer/seller signature grid. LINH and the FLD1–FLD10 column positions are set along the way and
' are left changed for later callers.
Partial Public Class FrmNoMrpMatOdrPrt
    Inherits System.Windows.Forms.Form

    '底副標
    Sub OdrP2()
        ' Horizontal nudge added to the value's X position so it sits slightly right of where its
        ' label ends: 60 units when FONTSZ is 11, otherwise 45.
        Dim FTNmHANGT As Object
        Dim FLDT As Object
        ' FTNo1 holds the label, Tp1 the dotted leader plus amount, f_Ftn the label's measured
        ' width and wTNo1 the value's measured width. The two widths right-align the pair against
        ' FldPnt8 - EaMLen.
        Dim FTNo1, f_Ftn, wTNo1, Tp1 As Object

        If FONTSZ = 11 Then
            FTNmHANGT = 60
        Else
            FTNmHANGT = 45
        End If
        ' First amount row; it needs LINH + 20 of remaining height because it is printed at CY +
        ' 20.
        If PAGEREST > (LINH + 20) Then
            ' Text in Text7(1) means a discount is present. The row is then labelled 折扣前 ("before
            ' discount") and followed by discount and net rows; otherwise the single row is
            ' labelled 總金額 with TAMT.
            If Trim(ExpModule1.Text7(1).Text) <> "" Then
                XFont = New System.Drawing.Font("標楷體", 11)
                ' Both widths are measured in 標楷體 11 and multiplied by 15 before being used as
                ' Printer offsets. The value width is measured with the formatted amount included,
                ' even when the MEGA case prints no amount.
                f_Ftn = g.MeasureString("折扣前", XFont).Width * 15 : wTNo1 = g.MeasureString(" :............... " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00"), XFont).Width * 15
                ' For CaseType "MEGA" only the dotted leader is printed and the amount is left
                ' off. The position still comes from the width measured with the amount, so the
                ' leader sits where it would in the full row.
                If ProSinMdl01.CaseType = "MEGA" Then
                    FTNo1 = "折扣前" : Tp1 = " :............... "
                Else
                    FTNo1 = "折扣前" : Tp1 = " :............... " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00")
                End If
            Else
                f_Ftn = g.MeasureString("總金額", XFont).Width * 15 : wTNo1 = g.MeasureString(" :............... " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00"), XFont).Width * 15
                If ProSinMdl01.CaseType = "MEGA" Then
                    FTNo1 = "總金額" : Tp1 = " :............... "
                Else
                    FTNo1 = "總金額" : Tp1 = " :............... " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00")
                End If
            End If
            ' The label starts at FldPnt8 - EaMLen - f_Ftn - wTNo1. Example: FldPnt8 9300, EaMLen
            ' 300, f_Ftn 600 and wTNo1 2400 give 6000, so label and value together end at 9000.
            Printer.CurrentX = FldPnt8 - EaMLen - f_Ftn - wTNo1
            Printer.CurrentY = CY + 20
            Printer.FontName = "標楷體"
            Printer.FontSize = 11
            Printer.Print(FTNo1)
            ' The value starts where the label ends plus FTNmHANGT. With the numbers above and
            ' FONTSZ 11 that is 6600 + 60 = 6660.
            Printer.CurrentX = FldPnt8 - EaMLen - wTNo1 + FTNmHANGT
            Printer.CurrentY = CY + 20
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            Printer.Print(Tp1)
            ' CY and PAGEREST always move by the same amount, so CY + PAGEREST stays constant
            ' within a page.
            PAGEREST = PAGEREST - LINH - 20 : CY = CY + LINH + 20
        Else
            ' No room left: footer with the page number at FldPnt1 and 接 下 頁 ("continued on next
            ' page") at X 3000, then a new page. The same break sequence recurs before each later
            ' block that does not fit.
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY + 10
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = 10
            Printer.Print("PAGE  " + Format(Pag, "####"))
            Printer.CurrentX = 3000
            Printer.CurrentY = CY + 10
            XFont = New System.Drawing.Font("標楷體", 10)
            Printer.FontName = "標楷體"
            Printer.FontSize = 10
            Printer.Print("接 下 頁")
            Printer.NewPage()
            Pag = Pag + 1
            ' After the break CY restarts at 400 with PAGEREST at PAGEHIGH. EngTitle then prints
            ' the continuation heading selected by MTIT "2" before the amount row is printed
            ' again.
            CX = 300
            CY = 400
            PAGEREST = PAGEHIGH
            MTIT = "2"
            EngTitle()
            ' This repeats the amount row on the new page. The dotted leader here has no
            ' surrounding spaces, so measured and printed widths differ slightly from the
            ' same-page branch.
            If Trim(ExpModule1.Text7(1).Text) <> "" Then
                XFont = New System.Drawing.Font("標楷體", 11)
                f_Ftn = g.MeasureString("折扣前", XFont).Width * 15 : wTNo1 = g.MeasureString(":..............." & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00"), XFont).Width * 15
                If ProSinMdl01.CaseType = "MEGA" Then
                    FTNo1 = "折扣前" : Tp1 = ":..............."
                Else
                    FTNo1 = "折扣前" : Tp1 = ":..............." & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00")
                End If
            Else
                f_Ftn = g.MeasureString("總金額", XFont).Width * 15 : wTNo1 = g.MeasureString(":..............." & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00"), XFont).Width * 15
                If ProSinMdl01.CaseType = "MEGA" Then
                    FTNo1 = "總金額" : Tp1 = ":..............."
                Else
                    FTNo1 = "總金額" : Tp1 = ":..............." & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00")
                End If
            End If

            Printer.CurrentX = FldPnt8 - EaMLen - f_Ftn - wTNo1
            Printer.CurrentY = CY + 20
            Printer.FontName = "標楷體"
            Printer.FontSize = 11
            Printer.Print(FTNo1)
            Printer.CurrentX = FldPnt8 - EaMLen - wTNo1 + FTNmHANGT
            Printer.CurrentY = CY + 20
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            Printer.Print(Tp1)
            PAGEREST = PAGEREST - LINH - 20 : CY = CY + LINH + 20
        End If
        ' The discount and net-total rows are printed only when a discount amount was entered in
        ' Text7(1).
        If Trim(ExpModule1.Text7(1).Text) <> "" Then
            If PAGEREST > (LINH + 20) Then
                XFont = New System.Drawing.Font("標楷體", 11)
                ' The discount value is built from Text7(0), a " - " separator, MDLR and Text7(1).
                ' Its width positions the 折扣 : label the same way as the amount rows.
                f_Ftn = g.MeasureString("折扣 : ", XFont).Width * 15 : wTNo1 = g.MeasureString(ExpModule1.Text7(0).Text + "  -  " & ExpTableStru.MDLR & ExpModule1.Text7(1).Text, XFont).Width * 15
                If ProSinMdl01.CaseType = "MEGA" Then
                    FTNo1 = "折扣 : " : Tp1 = ""
                Else
                    FTNo1 = "折扣 : " : Tp1 = ExpModule1.Text7(0).Text + "  -  " & ExpTableStru.MDLR & ExpModule1.Text7(1).Text
                End If
                Printer.CurrentX = FldPnt8 - EaMLen - f_Ftn - wTNo1
                Printer.CurrentY = CY
                Printer.FontName = "標楷體"
                Printer.FontSize = 11
                Printer.Print(FTNo1)
                Printer.CurrentX = FldPnt8 - EaMLen - wTNo1 + FTNmHANGT
                Printer.CurrentY = CY
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                Printer.Print(Tp1)
                ' The discount row is underlined with a 3-width rule from the label's start to
                ' FldPnt8. The rule lies LINH + 10 below CY, inside the LINH + 20 advance that
                ' follows, which sets it off as a subtraction line above the net total.
                Printer.CurrentX = FldPnt8 - EaMLen - f_Ftn - wTNo1
                Printer.CurrentY = CY + 10 + LINH
                Printer.DrawWidth = 3
                Printer.Line(FldPnt8 - EaMLen - f_Ftn - wTNo1, CY + 10 + LINH, FldPnt8, CY + 10 + LINH)
                PAGEREST = PAGEREST - LINH - 20 : CY = CY + LINH + 20
            Else
                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY + 10
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                Printer.Print("PAGE  " + Format(Pag, "####"))
                Printer.CurrentX = 3000
                Printer.CurrentY = CY + 10
                XFont = New System.Drawing.Font("標楷體", 10)
                Printer.FontName = "標楷體"
                Printer.FontSize = 10
                Printer.Print("接 下 頁")
                Printer.NewPage()
                Pag = Pag + 1
                CX = 300
                CY = 400
                PAGEREST = PAGEHIGH
                MTIT = "2"
                EngTitle()
                XFont = New System.Drawing.Font("標楷體", 11)
                f_Ftn = g.MeasureString("折扣 : ", XFont).Width * 15 : wTNo1 = g.MeasureString(ExpModule1.Text7(0).Text + "  -  " & ExpTableStru.MDLR & ExpModule1.Text7(1).Text, XFont).Width * 15
                If ProSinMdl01.CaseType = "MEGA" Then
                    FTNo1 = "折扣 : " : Tp1 = ""
                Else
                    FTNo1 = "折扣 : " : Tp1 = ExpModule1.Text7(0).Text + "  -  " & ExpTableStru.MDLR & ExpModule1.Text7(1).Text
                End If
                Printer.CurrentX = FldPnt8 - EaMLen - f_Ftn - wTNo1
                Printer.CurrentY = CY
                Printer.FontName = "標楷體"
                Printer.FontSize = 11
                Printer.Print(FTNo1)
                Printer.CurrentX = FldPnt8 - EaMLen - wTNo1 + FTNmHANGT
                Printer.CurrentY = CY
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                Printer.Print(Tp1)
                Printer.CurrentX = FldPnt8 - EaMLen - f_Ftn - wTNo1
                Printer.CurrentY = CY + 10 + LINH
                Printer.DrawWidth = 3
                Printer.Line(FldPnt8 - EaMLen - f_Ftn - wTNo1, CY + 10 + LINH, FldPnt8, CY + 10 + LINH)
                PAGEREST = PAGEREST - LINH - 20 : CY = CY + LINH + 20
            End If
            ' The net row needs only LINH, since it is printed at CY + 10 and advances by LINH.
            If PAGEREST > LINH Then
                XFont = New System.Drawing.Font("標楷體", 11)
                ' The net amount is TAMT - OTAMT. For example, TAMT 1,000.00 and OTAMT 150.00
                ' print as 850.00 under the 總金額 label.
                f_Ftn = g.MeasureString("總金額", XFont).Width * 15 : wTNo1 = g.MeasureString(" :............... " & ExpTableStru.MDLR & Format(TAMT - OTAMT, "##,###,##0.00"), XFont).Width * 15
                If ProSinMdl01.CaseType = "MEGA" Then
                    FTNo1 = "總金額" : Tp1 = " :............... "
                Else
                    FTNo1 = "總金額" : Tp1 = " :............... " & ExpTableStru.MDLR & Format(TAMT - OTAMT, "##,###,##0.00")
                End If
                Printer.CurrentX = FldPnt8 - EaMLen - f_Ftn - wTNo1
                Printer.CurrentY = CY + 10
                Printer.FontName = "標楷體"
                Printer.FontSize = 11
                Printer.Print(FTNo1)
                Printer.CurrentX = FldPnt8 - EaMLen - wTNo1 + FTNmHANGT
                Printer.CurrentY = CY + 10
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                Printer.Print(Tp1)
                PAGEREST = PAGEREST - LINH : CY = CY + LINH
            Else
                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY + 10
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                Printer.Print("PAGE  " + Format(Pag, "####"))
                Printer.CurrentX = 3000
                Printer.CurrentY = CY + 10
                XFont = New System.Drawing.Font("標楷體", 10)
                Printer.FontName = "標楷體"
                Printer.FontSize = 10
                Printer.Print("接 下 頁")
                Printer.NewPage()
                Pag = Pag + 1
                CX = 300
                CY = 400
                PAGEREST = PAGEHIGH
                MTIT = "2"
                EngTitle()
                XFont = New System.Drawing.Font("標楷體", 11)
                f_Ftn = g.MeasureString("總金額", XFont).Width * 15 : wTNo1 = g.MeasureString(" :............... " & ExpTableStru.MDLR & Format(TAMT - OTAMT, "##,###,##0.00"), XFont).Width * 15
                If ProSinMdl01.CaseType = "MEGA" Then
                    FTNo1 = "總金額" : Tp1 = " :............... "
                Else
                    FTNo1 = "總金額" : Tp1 = " :............... " & ExpTableStru.MDLR & Format(TAMT - OTAMT, "##,###,##0.00")
                End If
                Printer.CurrentX = FldPnt8 - EaMLen - f_Ftn - wTNo1
                Printer.CurrentY = CY + 10
                Printer.FontName = "標楷體"
                Printer.FontSize = 11
                Printer.Print(FTNo1)
                Printer.CurrentX = FldPnt8 - EaMLen - wTNo1 + FTNmHANGT
                Printer.CurrentY = CY + 10
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                Printer.Print(Tp1)
                PAGEREST = PAGEREST - LINH : CY = CY + LINH
            End If
        End If
        ' Closes the amounts with a double rule; nothing is printed as text here, only two lines
        ' and one LINH advance.
        If PAGEREST > LINH Then
            XFont = New System.Drawing.Font("標楷體", 11)
            ' The widths are measured again only to find where the rules start. This gives them
            ' the same left edge as the total row that uses this text.
            f_Ftn = g.MeasureString("總金額", XFont).Width * 15 : wTNo1 = g.MeasureString(" :............... " & ExpTableStru.MDLR & Format(TAMT - OTAMT, "##,###,##0.00"), XFont).Width * 15
            Printer.CurrentX = FldPnt8 - EaMLen - 2 - f_Ftn - wTNo1
            Printer.CurrentY = CY
            ' The rules start 100 units left of the label position and run to FldPnt8. They are
            ' drawn at CY + 30 and CY + 100 with width 4.
            CX = Printer.CurrentX - 100
            TX = FldPnt8
            Printer.FontBold = True
            Printer.DrawWidth = 4
            Printer.Line(CX, CY + 30, TX, CY + 30)
            Printer.Line(CX, CY + 100, TX, CY + 100)
            PAGEREST = PAGEREST - LINH : CY = CY + LINH
        Else
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY + 10
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            Printer.Print("PAGE  " + Format(Pag, "####"))
            Printer.CurrentX = 3000
            Printer.CurrentY = CY + 10
            XFont = New System.Drawing.Font("標楷體", 10)
            Printer.FontName = "標楷體"
            Printer.FontSize = 10
            Printer.Print("接 下 頁")
            Printer.NewPage()
            Pag = Pag + 1
            CX = 300
            CY = 400
            PAGEREST = PAGEHIGH
            MTIT = "2"
            EngTitle()
            XFont = New System.Drawing.Font("標楷體", 11)
            f_Ftn = g.MeasureString("總金額", XFont).Width * 15 : wTNo1 = g.MeasureString(" :............... " & ExpTableStru.MDLR & Format(TAMT - OTAMT, "##,###,##0.00"), XFont).Width * 15
            Printer.CurrentX = FldPnt8 - EaMLen - f_Ftn - wTNo1
            Printer.CurrentY = CY
            CX = Printer.CurrentX - 100
            TX = FldPnt8
            Printer.FontBold = True
            Printer.DrawWidth = 4
            Printer.Line(CX, CY + 30, TX, CY + 30)
            Printer.Line(CX, CY + 100, TX, CY + 100)
            PAGEREST = PAGEREST - LINH : CY = CY + LINH
        End If
        ' Leaves an extra blank line of height LINH between the double rule and the notes section.
        PAGEREST = PAGEREST - LINH : CY = CY + LINH
        Dim FTNmX As Object, I As Integer, TrmHd As Boolean

        ' FTNmX becomes the widest of Text8(12) to Text8(21), measured with the 標楷體 11 font set
        ' just above. It fixes one X position for the whole side-mark column.
        FTNmX = 0
        For I = 2 To 11
            If g.MeasureString(ExpModule1.Text8(I + 10).Text, XFont).Width * 15 > FTNmX Then FTNmX = g.MeasureString(ExpModule1.Text8(I + 10).Text, XFont).Width * 15
        Next I
        ' FLDT * 2 (1800) is the gap kept between the side-mark column and FldPnt8. With FTNmX
        ' 1500 and FldPnt8 9300 the column starts at 6000, so the widest side-mark line ends 1800
        ' before FldPnt8.
        FLDT = 900

        ' Ten rows pair note text Text7(3..12) on the left with side-mark text Text8(12..21) on
        ' the right. A row is printed if either side holds non-blank text, and an empty side
        ' prints as blank.
        For I = 2 To 11
            If Trim(ExpModule1.Text7(I + 1).Text) <> "" Or Trim(ExpModule1.Text8(I + 10).Text) <> "" Then
                ' TrmHd makes the 附註條款 / 側嘜 heading print once, just before the first non-empty
                ' row. If every row is blank, no heading appears.
                If Not TrmHd Then
                    TrmHd = True
                    If PAGEREST > LINH Then
                        XFont = New System.Drawing.Font("標楷體", 11)
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY
                        Printer.FontName = "標楷體"
                        Printer.FontSize = 11
                        Printer.Print("附註條款:")
                        Printer.DrawWidth = 3
                        ' The note heading is underlined for a fixed 2000 units from FldPnt1, one
                        ' LINH + 10 below the heading line.
                        Printer.Line(FldPnt1, CY + LINH + 10, FldPnt1 + 2000, CY + LINH + 10)
                        Printer.CurrentX = FldPnt8 - FTNmX - (FLDT * 2)
                        Printer.CurrentY = CY
                        Printer.Print(" 側嘜:")
                        ' The heading takes LINH + 100, leaving 100 units of space between it and
                        ' the first row beneath.
                        PAGEREST = PAGEREST - LINH - 100 : CY = CY + LINH + 100
                    Else
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY + 10
                        XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                        Printer.FontName = "TIMES NEW ROMAN"
                        Printer.FontSize = FONTSZ
                        Printer.Print("PAGE  " + Format(Pag, "####"))
                        Printer.CurrentX = 3000
                        Printer.CurrentY = CY + 10
                        XFont = New System.Drawing.Font("標楷體", 10)
                        Printer.FontName = "標楷體"
                        Printer.FontSize = 10
                        Printer.Print("接 下 頁")
                        Printer.NewPage()
                        Pag = Pag + 1
                        CX = 300
                        CY = 400
                        PAGEREST = PAGEHIGH
                        MTIT = "2"
                        EngTitle()
                        XFont = New System.Drawing.Font("標楷體", 11)
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY
                        Printer.FontName = "標楷體"
                        Printer.FontSize = 11
                        Printer.Print("附註條款:")
                        Printer.DrawWidth = 3
                        Printer.Line(FldPnt1, CY + LINH + 10, FldPnt1 + 2000, CY + LINH + 10)
                        Printer.CurrentX = FldPnt8 - FTNmX - (FLDT * 2)
                        Printer.CurrentY = CY + 10
                        Printer.FontName = "標楷體"
                        Printer.FontSize = 11
                        Printer.Print(" 側嘜:")
                        PAGEREST = PAGEREST - LINH - 100 : CY = CY + LINH + 100
                    End If
                End If
                ' Notes are printed in 標楷體 10 and side marks in Times New Roman at FONTSZ. Both
                ' use the same CY so they line up on one row.
                If PAGEREST > LINH Then
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY
                    XFont = New System.Drawing.Font("標楷體", 10)
                    Printer.FontName = "標楷體"
                    Printer.FontSize = 10
                    Printer.Print(ExpModule1.Text7(I + 1).Text)
                    Printer.CurrentX = FldPnt8 - FTNmX - (FLDT * 2)
                    Printer.CurrentY = CY
                    XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                    Printer.FontName = "TIMES NEW ROMAN"
                    Printer.FontSize = FONTSZ
                    Printer.Print(ExpModule1.Text8(I + 10).Text)
                    PAGEREST = PAGEREST - LINH : CY = CY + LINH
                Else
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY + 10
                    Printer.FontName = "TIMES NEW ROMAN"
                    Printer.FontSize = FONTSZ
                    Printer.Print("PAGE  " + Format(Pag, "####"))
                    Printer.CurrentX = 3000
                    Printer.CurrentY = CY + 10
                    XFont = New System.Drawing.Font("標楷體", 10)
                    Printer.FontName = "標楷體"
                    Printer.FontSize = 10
                    Printer.Print("接 下 頁")
                    Printer.NewPage()
                    Pag = Pag + 1
                    CX = 300
                    CY = 400
                    PAGEREST = PAGEHIGH
                    MTIT = "2"
                    EngTitle()
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY
                    XFont = New System.Drawing.Font("標楷體", 10)
                    Printer.FontName = "標楷體"
                    Printer.FontSize = 10
                    Printer.Print(ExpModule1.Text7(I + 1).Text)
                    Printer.CurrentX = FldPnt8 - FTNmX - (FLDT * 2)
                    Printer.CurrentY = CY
                    XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                    Printer.FontName = "TIMES NEW ROMAN"
                    Printer.FontSize = FONTSZ
                    Printer.Print(ExpModule1.Text8(I + 10).Text)
                    PAGEREST = PAGEREST - LINH : CY = CY + LINH
                End If
            End If
        Next I

        ' Text7(13..22) are further note lines printed only in the left column, with no heading of
        ' their own. Blank entries are skipped without using space.
        For I = 12 To 21
            If Trim(ExpModule1.Text7(I + 1).Text) <> "" Then
                If PAGEREST > LINH Then
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY
                    XFont = New System.Drawing.Font("標楷體", FONTSZ)
                    Printer.FontName = "標楷體"
                    Printer.FontSize = FONTSZ
                    Printer.Print(ExpModule1.Text7(I + 1).Text)
                    PAGEREST = PAGEREST - LINH : CY = CY + LINH
                Else
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY + 10
                    XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                    Printer.FontName = "TIMES NEW ROMAN"
                    Printer.FontSize = FONTSZ
                    Printer.Print("PAGE  " + Format(Pag, "####"))
                    Printer.CurrentX = 3000
                    Printer.CurrentY = CY + 10
                    XFont = New System.Drawing.Font("標楷體", 10)
                    Printer.FontName = "標楷體"
                    Printer.FontSize = 10
                    Printer.Print("接 下 頁")
                    Printer.NewPage()
                    Pag = Pag + 1
                    CX = 300
                    CY = 400
                    PAGEREST = PAGEHIGH
                    MTIT = "2"
                    EngTitle()
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY
                    XFont = New System.Drawing.Font("標楷體", 10)
                    Printer.FontName = "標楷體"
                    Printer.FontSize = 10
                    Printer.Print(ExpModule1.Text7(I + 1).Text)
                    PAGEREST = PAGEREST - LINH : CY = CY + LINH
                End If
            End If
        Next I
        ' The signature grid splits the width FldPnt8 - FldPnt1 into ninths offset by 400.
        ' Example: FldPnt1 300, FldPnt8 9300 give FLD2 1400, FLD5 4400, FLD6 5400, FLD9 8400 and
        ' FLD10 9300.
        FLD1 = FldPnt1
        FLD2 = (((FldPnt8 - FldPnt1) / 9) * 1) + 400
        FLD3 = (((FldPnt8 - FldPnt1) / 9) * 2) + 400
        FLD4 = (((FldPnt8 - FldPnt1) / 9) * 3) + 400
        FLD5 = (((FldPnt8 - FldPnt1) / 9) * 4) + 400
        FLD6 = (((FldPnt8 - FldPnt1) / 9) * 5) + 400
        FLD7 = (((FldPnt8 - FldPnt1) / 9) * 6) + 400
        FLD8 = (((FldPnt8 - FldPnt1) / 9) * 7) + 400
        FLD9 = (((FldPnt8 - FldPnt1) / 9) * 8) + 400
        FLD10 = FldPnt8
        ' LINH is changed to 275 for the grid, and the caller sees this new line height after the
        ' method returns.
        LINH = 275
        XFont = New System.Drawing.Font("標楷體", 12)
        Printer.FontName = "標楷體"
        Printer.FontSize = 12
        ' The grid needs LINH * 7 (1925) of remaining space. The box itself is LINH * 6 (1650)
        ' tall.
        If PAGEREST >= (LINH * 7) Then '簽收頁能容納
            Printer.CurrentX = FLD1
            ' The grid is anchored to the page bottom rather than to CY. With CY starting at 400
            ' when PAGEREST is PAGEHIGH, PAGEHIGH + 400 is the end of the tracked space. Its top
            ' is LINH * 7 above that, leaving one LINH below the box.
            Printer.CurrentY = PAGEHIGH + 400 - (LINH * 7)
            CY = Printer.CurrentY
            Printer.DrawWidth = 4
            ' Two outer boxes are drawn with width 4: the buyer's from FLD1 to FLD5 and the
            ' seller's from FLD6 to FLD10. The gap between FLD5 and FLD6 separates them.
            Printer.Line(FLD1, CY, FLD5, CY)
            Printer.Line(FLD1, CY + (LINH * 6), FLD5, CY + (LINH * 6))
            Printer.Line(FLD1, CY, FLD1, CY + (LINH * 6))
            Printer.Line(FLD5, CY, FLD5, CY + (LINH * 6))
            Printer.Line(FLD6, CY, FLD10, CY)
            Printer.Line(FLD6, CY + (LINH * 6), FLD10, CY + (LINH * 6))
            Printer.Line(FLD6, CY, FLD6, CY + (LINH * 6))
            Printer.Line(FLD10, CY, FLD10, CY + (LINH * 6))
            ' Inner rules at width 2 mark off a title band of one LINH and a caption band from
            ' LINH * 5 to LINH * 6. Vertical dividers at FLD2–FLD4 and FLD7–FLD9 split each box
            ' into four signature cells.
            Printer.DrawWidth = 2
            Printer.Line(FLD1, CY + LINH, FLD5, CY + LINH)
            Printer.Line(FLD1, CY + (LINH * 5), FLD5, CY + (LINH * 5))
            Printer.Line(FLD6, CY + LINH, FLD10, CY + LINH)
            Printer.Line(FLD6, CY + (LINH * 5), FLD10, CY + (LINH * 5))
            Printer.Line(FLD2, CY + LINH, FLD2, CY + (LINH * 6))
            Printer.Line(FLD3, CY + LINH, FLD3, CY + (LINH * 6))
            Printer.Line(FLD4, CY + LINH, FLD4, CY + (LINH * 6))
            Printer.Line(FLD7, CY + LINH, FLD7, CY + (LINH * 6))
            Printer.Line(FLD8, CY + LINH, FLD8, CY + (LINH * 6))
            Printer.Line(FLD9, CY + LINH, FLD9, CY + (LINH * 6))
            ' Box titles are 買方簽印 (buyer sign/seal) and 賣方簽印 (seller sign/seal), each 50 units
            ' inside its box's left edge.
            Printer.CurrentX = FLD1 + 50
            Printer.CurrentY = CY + 10
            Printer.Print("  買  方  簽  印")
            Printer.CurrentX = FLD6 + 50
            Printer.CurrentY = CY + 10
            Printer.Print("  賣  方  簽  印")
            ' Cell captions sit in the bottom band, one per cell. The buyer side has manager,
            ' sales, handler and shipping; the seller side has supervisor, sales, handler and
            ' shipment.
            Printer.CurrentX = FLD1 + 50
            Printer.CurrentY = CY + (LINH * 5) + 10
            Printer.Print(" 經  理")
            Printer.CurrentX = FLD2 + 50
            Printer.CurrentY = CY + (LINH * 5) + 10
            Printer.Print(" 業  務")
            Printer.CurrentX = FLD3 + 50
            Printer.CurrentY = CY + (LINH * 5) + 10
            Printer.Print(" 經  辦")
            Printer.CurrentX = FLD4 + 50
            Printer.CurrentY = CY + (LINH * 5) + 10
            Printer.Print(" 船  務")
            Printer.CurrentX = FLD6 + 50
            Printer.CurrentY = CY + (LINH * 5) + 10
            Printer.Print(" 主  管")
            Printer.CurrentX = FLD7 + 50
            Printer.CurrentY = CY + (LINH * 5) + 10
            Printer.Print(" 業  務")
            Printer.CurrentX = FLD8 + 50
            Printer.CurrentY = CY + (LINH * 5) + 10
            Printer.Print(" 經  辦")
            Printer.CurrentX = FLD9 + 50
            Printer.CurrentY = CY + (LINH * 5) + 10
            Printer.Print(" 出  貨")
        Else
            ' Not enough room: the page is closed with the usual footer, and the grid is drawn on
            ' a fresh page after EngTitle.
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY + 10
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = 10
            Printer.Print("PAGE  " + Format(Pag, "####"))
            Printer.CurrentX = 3000
            Printer.CurrentY = CY + 10
            XFont = New System.Drawing.Font("標楷體", 10)
            Printer.FontName = "標楷體"
            Printer.FontSize = 10
            Printer.Print("接 下 頁")
            Printer.NewPage()
            Pag = Pag + 1
            CX = 300
            CY = 400
            PAGEREST = PAGEHIGH
            MTIT = "2"
            EngTitle()
            ' On the new page the grid is drawn from the current CY, just below the continuation
            ' heading, rather than anchored to the page bottom.
            Printer.CurrentX = FLD1
            Printer.CurrentY = CY + 500
            Printer.DrawWidth = 4
            Printer.Line(FLD1, CY, FLD5, CY)
            Printer.Line(FLD1, CY + (LINH * 6), FLD5, CY + (LINH * 6))
            Printer.Line(FLD1, CY, FLD1, CY + (LINH * 6))
            Printer.Line(FLD5, CY, FLD5, CY + (LINH * 6))
            Printer.Line(FLD6, CY, FLD10, CY)
            Printer.Line(FLD6, CY + (LINH * 6), FLD10, CY + (LINH * 6))
            Printer.Line(FLD6, CY, FLD6, CY + (LINH * 6))
            Printer.Line(FLD10, CY, FLD10, CY + (LINH * 6))
            Printer.DrawWidth = 2
            Printer.Line(FLD1, CY + LINH, FLD5, CY + LINH)
            Printer.Line(FLD1, CY + (LINH * 5), FLD5, CY + (LINH * 5))
            Printer.Line(FLD6, CY + LINH, FLD10, CY + LINH)
            Printer.Line(FLD6, CY + (LINH * 5), FLD10, CY + (LINH * 5))
            Printer.Line(FLD2, CY + LINH, FLD2, CY + (LINH * 6))
            Printer.Line(FLD3, CY + LINH, FLD3, CY + (LINH * 6))
            Printer.Line(FLD4, CY + LINH, FLD4, CY + (LINH * 6))
            Printer.Line(FLD7, CY + LINH, FLD7, CY + (LINH * 6))
            Printer.Line(FLD8, CY + LINH, FLD8, CY + (LINH * 6))
            Printer.Line(FLD9, CY + LINH, FLD9, CY + (LINH * 6))
            Printer.CurrentX = FLD1 + 50
            Printer.CurrentY = CY + 10
            Printer.Print("  買  方  簽  印")
            Printer.CurrentX = FLD6 + 50
            Printer.CurrentY = CY + 10
            Printer.Print("  賣  方  簽  印")
            Printer.CurrentX = FLD1 + 50
            Printer.CurrentY = CY + (LINH * 5) + 10
            Printer.Print(" 經  理")
            Printer.CurrentX = FLD2 + 50
            Printer.CurrentY = CY + (LINH * 5) + 10
            Printer.Print(" 業  務")
            Printer.CurrentX = FLD3 + 50
            Printer.CurrentY = CY + (LINH * 5) + 10
            Printer.Print(" 經  辦")
            Printer.CurrentX = FLD4 + 50
            Printer.CurrentY = CY + (LINH * 5) + 10
            Printer.Print(" 船  務")
            Printer.CurrentX = FLD6 + 50
            Printer.CurrentY = CY + (LINH * 5) + 10
            Printer.Print(" 主  管")
            Printer.CurrentX = FLD7 + 50
            Printer.CurrentY = CY + (LINH * 5) + 10
            Printer.Print(" 業  務")
            Printer.CurrentX = FLD8 + 50
            Printer.CurrentY = CY + (LINH * 5) + 10
            Printer.Print(" 經  辦")
            Printer.CurrentX = FLD9 + 50
            Printer.CurrentY = CY + (LINH * 5) + 10
            Printer.Print(" 出  貨")
        End If
    End Sub

End Class
