' Prints the closing section of an order: the pre-discount or total amount line, an optional
' discount line followed by the net total, a double rule, up to ten pairs of remark and side-mark
' lines, up to eighteen more remark lines, and then a signature block. OdrP2old works only on
' shared form state. It reads TAMT, OTAMT, ZDD-style inputs such as ZZD and FONTSZ, plus FldPnt1,
' FldPnt8, EaMLen and PAGEHIGH, and it advances CY, Pagerest, Pag, CX, MTIT, LINH, XFont and the
' FLD positions as it goes. Before each block it compares Pagerest with the block's height. When
' the block does not fit, it prints the page number and the continuation mark, calls NewPage,
' resets CY to 400 and Pagerest to PAGEHIGH, sets MTIT to "2", and calls ChineseTitle before
' printing the block. The caller must already have set up Printer and the Graphics g used for
' measuring text.
Imports System.Drawing.Printing
Imports ADODB
Imports System.Runtime.CompilerServices
Partial Public Class ExpOdrPrt
    Inherits System.Windows.Forms.Form
    Public Sub OdrP2old()
        ' All five locals are late-bound Objects. CHW and ADW hold the measured label and amount
        ' widths, VIEND and PUEND hold the label and amount text, and fldo is an extra rightward
        ' shift for the amount.
        Dim VIEND, PUEND, fldo, CHW, ADW As Object
        ' fldo is 60 when FONTSZ is 11 and 45 for any other size. It is added to every amount's X
        ' position below, so the amount starts that far right of where label plus amount would end
        ' exactly at FldPnt8 - EaMLen.
        If FONTSZ = 11 Then
            fldo = 60
        Else
            fldo = 45
        End If
        ' Text70 and Text71 are filled here only for the CHOITEMPRT form with a nonzero ZZD.
        ' Otherwise they keep whatever they already hold, and a non-blank Text71 is what later
        ' switches on the discount lines.
        If ExpTableStru.PRTFORM = "CHOITEMPRT" Then
            If ZZD <> 0 Then
                ' The percentage is right-aligned in five characters before the % sign. For ZZD =
                ' 12.5 the text is "12.5", so one space is added, giving " 12.5%". A formatted
                ' value of six or more characters, such as 123.45, makes Space raise an
                ' ArgumentException.
                Text70.Text = Space(5 - Len(Trim(Format(ZZD, "##.##")))) & Trim(Format(ZZD, "##.##")) & "%"
                ' The amount is TAMT * ZZD / 100, padded to 13 characters. For example, 1234.5 becomes
                ' "1,234.50" (8 characters) with 5 leading spaces.
                Text71.Text = Space(13 - Len(Trim(Format(TAMT * ZZD / 100, "##,###,##0.00")))) & Trim(Format(TAMT * ZZD / 100, "##,###,##0.00"))
            End If
        End If

        ' Pagerest is the height still free on the page. Every step below lowers it by the same
        ' amount that it raises CY, so CY + Pagerest stays at 400 + PAGEHIGH from the reset on
        ' each new page. This first line needs LINH + 20 because it is printed 20 units below CY.
        If Pagerest > LINH + 20 Then
            ' A non-blank discount amount labels the TAMT figure as the pre-discount amount (折扣前).
            ' Without a discount, the same figure is labelled as the total (總金額).
            If Trim(Text71.Text) <> "" Then
                ' Each width is measured in the same font and size used to print it, then scaled
                ' by 15 into the units of CurrentX. This lets the label and amount be placed by
                ' subtracting from FldPnt8 - EaMLen.
                XFont = New Drawing.Font("標楷體", 11) : CHW = g.MeasureString("折扣前", XFont).Width * 15

                XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ) : ADW = g.MeasureString(" :............... " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00"), XFont).Width * 15

                VIEND = "折扣前" : PUEND = " :............... " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00")

            Else
                XFont = New Drawing.Font("標楷體", 11) : CHW = g.MeasureString("總金額", XFont).Width * 15

                XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ) : ADW = g.MeasureString(" :............... " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00"), XFont).Width * 15

                VIEND = "總金額" : PUEND = " :............... " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00")
            End If

            ' The label starts at FldPnt8 - EaMLen - CHW - ADW and the amount at FldPnt8 - EaMLen
            ' - ADW + fldo. For example, with FldPnt8 = 11000, EaMLen = 500, CHW = 600, ADW = 2400
            ' and FONTSZ = 11, the label begins at 7500 and the amount at 8160.
            Printer.CurrentX = FldPnt8 - EaMLen - CHW - ADW : Printer.CurrentY = CY + 20 : Printer.FontName = "標楷體" : Printer.FontSize = 11 : Printer.Print(VIEND)
            Printer.CurrentX = FldPnt8 - EaMLen - ADW + fldo : Printer.CurrentY = CY + 20 : Printer.FontName = "TIMES NEW ROMAN" : Printer.FontSize = FONTSZ : Printer.Print(PUEND)

            Pagerest = (Pagerest - LINH - 20) : CY = CY + LINH + 20
        Else
            ' There is not enough room, so this page is closed with its number at FldPnt1 and the
            ' continuation mark (接 下 頁) at X = 3000, both 10 below CY.
            Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY + 10 : Printer.FontName = "TIMES NEW ROMAN" : Printer.FontSize = 10 : Printer.Print("PAGE  " & Format(Pag, "####"))
            Printer.CurrentX = 300 * 10 : Printer.CurrentY = CY + 10 : Printer.FontName = "標楷體" : Printer.FontSize = 10 : Printer.Print("接 下 頁")
            Printer.NewPage()

            ' After the break, Pag goes up by one, CX and CY restart at 300 and 400, and Pagerest
            ' restarts at PAGEHIGH. MTIT is set to "2" before ChineseTitle prints the page
            ' heading, and the amount line is then printed at CY as it stands after ChineseTitle.
            Pag = Pag + 1 : CX = 3 * 100 : CY = 4 * 100 : Pagerest = PAGEHIGH : MTIT = "2" : Call ChineseTitle() : If Trim(Text71.Text) <> "" Then
                XFont = New Drawing.Font("標楷體", 11) : CHW = g.MeasureString("折扣前", XFont).Width * 15

                ' Here the amount string has no spaces around the colon, unlike the same line
                ' printed without a page break, so ADW and both X positions come out slightly
                ' different.
                XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ) : ADW = g.MeasureString(":..............." & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00"), XFont).Width * 15

                VIEND = "折扣前" : PUEND = ":..............." & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00")

            Else
                XFont = New Drawing.Font("標楷體", 11) : CHW = g.MeasureString("總金額", XFont).Width * 15

                XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ) : ADW = g.MeasureString(":..............." & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00"), XFont).Width * 15

                VIEND = "總金額" : PUEND = ":..............." & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00")
            End If
            Printer.CurrentX = FldPnt8 - EaMLen - CHW - ADW : Printer.CurrentY = CY + 20 : Printer.FontName = "標楷體" : Printer.FontSize = 11 : Printer.Print(VIEND)
            Printer.CurrentX = FldPnt8 - EaMLen - ADW + fldo : Printer.CurrentY = CY + 20 : Printer.FontName = "TIMES NEW ROMAN" : Printer.FontSize = FONTSZ : Printer.Print(PUEND)

            Pagerest = (Pagerest - LINH - 20) : CY = CY + LINH + 20
        End If

        ' The discount and net-total lines appear only when Text71 holds a discount amount, either
        ' from the CHOITEMPRT calculation above or from what the form already contained.
        If Trim(Text71.Text) <> "" Then
            If Pagerest > LINH + 20 Then
                ' The discount line prints the "折扣 : " label, then the percentage from Text70, a
                ' dash, the currency text ExpTableStru.MDLR and the amount from Text71. It is
                ' aligned the same way as the amount line above, but printed at CY with no extra
                ' offset.
                XFont = New Drawing.Font("標楷體", 11) : CHW = g.MeasureString("折扣 : ", XFont).Width * 15

                XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ) : ADW = g.MeasureString(Text70.Text & "  -  " & ExpTableStru.MDLR & Text71.Text, XFont).Width * 15

                VIEND = "折扣 : " : PUEND = Text70.Text & "  -  " & ExpTableStru.MDLR & Text71.Text

                Printer.CurrentX = FldPnt8 - EaMLen - CHW - ADW : Printer.CurrentY = CY : Printer.FontName = "標楷體" : Printer.FontSize = 11 : Printer.Print(VIEND)
                Printer.CurrentX = FldPnt8 - EaMLen - ADW + fldo : Printer.CurrentY = CY : Printer.FontName = "TIMES NEW ROMAN" : Printer.FontSize = FONTSZ : Printer.Print(PUEND)
                ' A 3-wide rule is drawn LINH + 10 below the line's top. It runs from the label's
                ' left edge to FldPnt8 and sits between the discount and the net total.
                Printer.CurrentX = FldPnt8 - EaMLen - CHW - ADW : Printer.CurrentY = CY + 10 + (LINH) : Printer.DrawWidth = 3
                Printer.Line(FldPnt8 - EaMLen - CHW - ADW, CY + 10 + (LINH), FldPnt8, CY + 10 + (LINH))

                Pagerest = (Pagerest - LINH - 20) : CY = CY + LINH + 20
            Else
                Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY + 10 : Printer.FontName = "TIMES NEW ROMAN" : Printer.FontSize = FONTSZ : Printer.Print("PAGE  " & Format(Pag, "####"))
                Printer.CurrentX = 300 * 10 : Printer.CurrentY = CY + 10 : Printer.FontName = "標楷體" : Printer.FontSize = 10 : Printer.Print("接 下 頁")
                Printer.NewPage()

                Pag = Pag + 1 : CX = 3 * 100 : CY = 4 * 100 : Pagerest = PAGEHIGH : MTIT = "2" : Call ChineseTitle() : XFont = New Drawing.Font("標楷體", 11) : CHW = g.MeasureString("折扣 : ", XFont).Width * 15

                XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ) : ADW = g.MeasureString(Text70.Text & "  -  " & ExpTableStru.MDLR & Text71.Text, XFont).Width * 15

                VIEND = "折扣 : " : PUEND = Text70.Text & "  -  " & ExpTableStru.MDLR & Text71.Text

                Printer.CurrentX = FldPnt8 - EaMLen - CHW - ADW : Printer.CurrentY = CY : Printer.FontName = "標楷體" : Printer.FontSize = 11 : Printer.Print(VIEND)
                Printer.CurrentX = FldPnt8 - EaMLen - ADW + fldo : Printer.CurrentY = CY : Printer.FontName = "TIMES NEW ROMAN" : Printer.FontSize = FONTSZ : Printer.Print(PUEND)
                Printer.CurrentX = FldPnt8 - EaMLen - CHW - ADW : Printer.CurrentY = CY + 10 + (LINH) : Printer.DrawWidth = 3
                Printer.Line(FldPnt8 - EaMLen - CHW - ADW, CY + 10 + (LINH), FldPnt8, CY + 10 + (LINH))

                Pagerest = (Pagerest - LINH - 20) : CY = CY + LINH + 20
            End If
            ' The net total is TAMT - OTAMT. It needs only LINH of space and is printed 10 units
            ' below CY.
            If Pagerest > LINH Then
                XFont = New Drawing.Font("標楷體", 11) : CHW = g.MeasureString("總金額", XFont).Width * 15

                XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ) : ADW = g.MeasureString(" :............... " & ExpTableStru.MDLR & Format(TAMT - OTAMT, "##,###,##0.00"), XFont).Width * 15

                VIEND = "總金額" : PUEND = " :............... " & ExpTableStru.MDLR & Format(TAMT - OTAMT, "##,###,##0.00")
                Printer.CurrentX = FldPnt8 - EaMLen - CHW - ADW : Printer.CurrentY = CY + 10 : Printer.FontName = "標楷體" : Printer.FontSize = 11 : Printer.Print(VIEND)
                Printer.CurrentX = FldPnt8 - EaMLen - ADW + fldo : Printer.CurrentY = CY + 10 : Printer.FontName = "TIMES NEW ROMAN" : Printer.FontSize = FONTSZ : Printer.Print(PUEND)

                Pagerest = (Pagerest - LINH) : CY = CY + LINH
            Else
                Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY + 10 : Printer.FontName = "TIMES NEW ROMAN" : Printer.FontSize = FONTSZ : Printer.Print("PAGE  " & Format(Pag, "####"))
                Printer.CurrentX = 300 * 10 : Printer.CurrentY = CY + 10 : Printer.FontName = "標楷體" : Printer.FontSize = 10 : Printer.Print("接 下 頁")
                Printer.NewPage()

                Pag = Pag + 1 : CX = 3 * 100 : CY = 4 * 100 : Pagerest = PAGEHIGH : MTIT = "2" : Call ChineseTitle() : XFont = New Drawing.Font("標楷體", 11) : CHW = g.MeasureString("總金額", XFont).Width * 15

                XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ) : ADW = g.MeasureString(" :............... " & ExpTableStru.MDLR & Format(TAMT - OTAMT, "##,###,##0.00"), XFont).Width * 15

                VIEND = "總金額" : PUEND = " :............... " & ExpTableStru.MDLR & Format(TAMT - OTAMT, "##,###,##0.00")
                Printer.CurrentX = FldPnt8 - EaMLen - CHW - ADW : Printer.CurrentY = CY + 10 : Printer.FontName = "標楷體" : Printer.FontSize = 11 : Printer.Print(VIEND)
                Printer.CurrentX = FldPnt8 - EaMLen - ADW + fldo : Printer.CurrentY = CY + 10 : Printer.FontName = "TIMES NEW ROMAN" : Printer.FontSize = FONTSZ : Printer.Print(PUEND)

                Pagerest = (Pagerest - LINH) : CY = CY + LINH
            End If
        End If

        ' Whether or not a discount was printed, a double rule fills the next line slot. Its
        ' length is sized from the width of the net-total label and amount.
        If Pagerest > LINH Then
            XFont = New Drawing.Font("標楷體", 11) : CHW = g.MeasureString("總金額", XFont).Width * 15

            XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ) : ADW = g.MeasureString(" :............... " & ExpTableStru.MDLR & Format(TAMT - OTAMT, "##,###,##0.00"), XFont).Width * 15

            ' CX is reused as the rule's left end, 100 left of the label start, and TX as its
            ' right end at FldPnt8. The two 4-wide lines at CY + 30 and CY + 100 form the double
            ' rule, and FontBold is switched on at this point.
            Printer.CurrentX = FldPnt8 - EaMLen - 2 - CHW - ADW : Printer.CurrentY = CY : CX = Printer.CurrentX - 100 : TX = FldPnt8 : Printer.FontBold = True : Printer.DrawWidth = 4
            Printer.Line(CX, CY + 30, TX, CY + 30) : Printer.Line(CX, CY + 100, TX, CY + 100)
            Pagerest = (Pagerest - LINH) : CY = CY + LINH
        Else
            Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY + 10 : Printer.FontName = "TIMES NEW ROMAN" : Printer.FontSize = FONTSZ : Printer.Print("PAGE  " & Format(Pag, "####"))
            Printer.CurrentX = 300 * 10 : Printer.CurrentY = CY + 10 : Printer.FontName = "標楷體" : Printer.FontSize = 10 : Printer.Print("接 下 頁")
            Printer.NewPage()

            Pag = Pag + 1 : CX = 3 * 100 : CY = 4 * 100 : Pagerest = PAGEHIGH : MTIT = "2" : Call ChineseTitle() : XFont = New Drawing.Font("標楷體", 11) : CHW = g.MeasureString("總金額", XFont).Width * 15

            XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ) : ADW = g.MeasureString(" :............... " & ExpTableStru.MDLR & Format(TAMT - OTAMT, "##,###,##0.00"), XFont).Width * 15

            Printer.CurrentX = FldPnt8 - EaMLen - CHW - ADW : Printer.CurrentY = CY : CX = Printer.CurrentX - 100 : TX = FldPnt8 : Printer.FontBold = True : Printer.DrawWidth = 4
            Printer.Line(CX, CY + 30, TX, CY + 30) : Printer.Line(CX, CY + 100, TX, CY + 100)
            Pagerest = (Pagerest - LINH) : CY = CY + LINH
        End If

        ' One more empty LINH gap separates the totals from the notes.
        Pagerest = (Pagerest - LINH) : CY = CY + LINH
        ' w is a Double. Concatenating it to "Text8" or "Text7" yields control names such as
        ' "Text812", because whole Double values convert to text without a decimal point.
        Dim VIMAX, RR As Object
        Dim w As Double
        VIMAX = 0

        ' VIMAX becomes the widest of the ten side-mark boxes Text812 to Text821, scaled by 15.
        ' Each is measured with XFont as last set, Times New Roman at FONTSZ. The side-mark column
        ' starts VIMAX + RR left of FldPnt8, so even the widest entry ends RR short of FldPnt8.
        For w = 2 To 11 : If g.MeasureString(Me.Controls("Text8" & w + 10).Text, XFont).Width * 15 > VIMAX Then : VIMAX = g.MeasureString(Me.Controls("Text8" & w + 10).Text, XFont).Width * 15 : End If : Next

        ' RR is a fixed 900 gap between the side-mark column and FldPnt8, beyond VIMAX. The
        ' side-mark heading uses a fifth of it, 180, so the heading sits 720 to the right of the
        ' column's start.
        RR = 9 * 100

        ' Each pass pairs a remark box with a side-mark box: w = 2 gives Text73 and Text812, and w
        ' = 11 gives Text712 and Text821. A pair prints on one line when either box is non-blank,
        ' and blank pairs take no space.
        For w = 2 To 11

            ' A box still holding the text "TextBox1" is emptied in place. It is then treated as
            ' blank here and also stays blank on the form afterwards.
            If Trim(Me.Controls("Text7" & w + 1).Text) = "TextBox1" Then : Me.Controls("Text7" & w + 1).Text = "" : End If
            If Trim(Me.Controls("Text7" & w + 1).Text) <> "" Or Trim(Me.Controls("Text8" & w + 10).Text) <> "" Then
                ' The notes (附註條款) and side-mark (側嘜) headings print only on the w = 2 pass. They
                ' therefore appear only when the first pair has content, and together they take
                ' LINH + 100 of height.
                If w = 2 Then
                    If Pagerest > LINH Then
                        Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY : Printer.FontName = "標楷體" : Printer.FontSize = 11 : Printer.Print("附註條款:")
                        ' A 3-wide, 2000-long rule underlines the notes heading, LINH + 10 below
                        ' its top.
                        Printer.DrawWidth = 3 : Printer.Line(FldPnt1, CY + LINH + 10, FldPnt1 + 2000, CY + LINH + 10)
                        Printer.CurrentX = FldPnt8 - VIMAX - RR / 5 : Printer.CurrentY = CY : Printer.Print(" 側嘜:")
                        Pagerest = (Pagerest - LINH - 100) : CY = CY + LINH + 100

                    Else
                        Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY + 10 : Printer.FontName = "TIMES NEW ROMAN" : Printer.FontSize = FONTSZ : Printer.Print("PAGE  " & Format(Pag, "####"))
                        Printer.CurrentX = 300 * 10 : Printer.CurrentY = CY + 10 : Printer.FontName = "標楷體" : Printer.FontSize = 10 : Printer.Print("接 下 頁")
                        Printer.NewPage()

                        Pag = Pag + 1 : CX = 3 * 100 : CY = 4 * 100 : Pagerest = PAGEHIGH : MTIT = "2" : Call ChineseTitle() : Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY : Printer.FontName = "標楷體" : Printer.FontSize = 11 : Printer.Print("附註條款:")
                        Printer.DrawWidth = 3 : Printer.Line(FldPnt1, CY + LINH + 10, FldPnt1 + 2000, CY + LINH + 10)
                        Printer.CurrentX = FldPnt8 - VIMAX - RR / 5 : Printer.CurrentY = CY + 10 : Printer.FontName = "標楷體" : Printer.FontSize = 11 : Printer.Print(" 側嘜:")
                        Pagerest = (Pagerest - LINH - 100) : CY = CY + LINH + 100
                    End If
                End If

                ' The remark prints at FldPnt1 in 10-point 標楷體. The side mark prints in the
                ' side-mark column in Times New Roman at FONTSZ, on the same CY.
                If Pagerest > LINH Then
                    Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY : Printer.FontName = "標楷體" : Printer.FontSize = 10 : Printer.Print(Me.Controls("Text7" & w + 1).Text)
                    Printer.CurrentX = FldPnt8 - VIMAX - RR : Printer.CurrentY = CY : Printer.FontName = "TIMES NEW ROMAN" : Printer.FontSize = FONTSZ : Printer.Print(Me.Controls("Text8" & w + 10).Text)
                    Pagerest = (Pagerest - LINH) : CY = CY + LINH
                Else
                    Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY + 10 : Printer.FontName = "TIMES NEW ROMAN" : Printer.FontSize = FONTSZ : Printer.Print("PAGE  " & Format(Pag, "####"))
                    Printer.CurrentX = 300 * 10 : Printer.CurrentY = CY + 10 : Printer.FontName = "標楷體" : Printer.FontSize = 10 : Printer.Print("接 下 頁")
                    Printer.NewPage()

                    Pag = Pag + 1 : CX = 3 * 100 : CY = 4 * 100 : Pagerest = PAGEHIGH : MTIT = "2" : Call ChineseTitle() : Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY : Printer.FontName = "標楷體" : Printer.FontSize = 10 : Printer.Print(Me.Controls("Text7" & w + 1).Text)
                    Printer.CurrentX = FldPnt8 - VIMAX - RR : Printer.CurrentY = CY : Printer.FontName = "TIMES NEW ROMAN" : Printer.FontSize = FONTSZ : Printer.Print(Me.Controls("Text8" & w + 10).Text)
                    Pagerest = (Pagerest - LINH) : CY = CY + LINH
                End If
            End If
        Next

        ' Remark boxes Text713 to Text730 hold lines with no side mark. Each non-blank one takes
        ' one LINH, with the same page-break check as the paired lines.
        For w = 12 To 29
            If Trim(Me.Controls("Text7" & w + 1).Text) = "TextBox1" Then : Me.Controls("Text7" & w + 1).Text = "" : End If
            If Trim(Me.Controls("Text7" & w + 1).Text) <> "" And Trim(Me.Controls("Text7" & w + 1).Text) <> "TextBox1" Then
                If Pagerest > LINH Then
                    Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY : Printer.FontName = "標楷體" : Printer.FontSize = 10 : Printer.Print(Me.Controls("Text7" & w + 1).Text)
                    Pagerest = (Pagerest - LINH) : CY = CY + LINH
                Else
                    Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY + 10 : Printer.FontName = "TIMES NEW ROMAN" : Printer.FontSize = FONTSZ : Printer.Print("PAGE  " & Format(Pag, "####"))
                    Printer.CurrentX = 300 * 10 : Printer.CurrentY = CY + 10 : Printer.FontName = "標楷體" : Printer.FontSize = 10 : Printer.Print("接 下 頁")
                    Printer.NewPage()

                    Pag = Pag + 1 : CX = 3 * 100 : CY = 4 * 100 : Pagerest = PAGEHIGH : MTIT = "2" : Call ChineseTitle() : Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY : Printer.FontName = "標楷體" : Printer.FontSize = 10 : Printer.Print(Me.Controls("Text7" & w + 1).Text)
                    Pagerest = (Pagerest - LINH) : CY = CY + LINH
                End If
            End If
        Next
        ' Another LINH gap comes before the signature block.
        Pagerest = (Pagerest - LINH) : CY = CY + LINH

        ' The signature block has two layouts. The RT case draws a seller box on the left and a
        ' buyer box on the right, each three columns wide. Every other case draws the buyer on the
        ' left and the seller on the right, four columns each.
        If ProSinMdl01.CaseType = "RT" Then
            ' RT column edges are fractions of the printable width plus 400, except FLD1 and FLD8.
            ' With FldPnt1 = 300 and FldPnt8 = 11000, a seventh is about 1528.6, so FLD2 ≈ 2050.9,
            ' FLD4 ≈ 5352.6 and FLD5 ≈ 5857.0, leaving about 504 between the two boxes.
            FLD1 = FldPnt1 : FLD2 = ((FldPnt8 - FldPnt1) / 7 * 1.08) + 400 : FLD3 = ((FldPnt8 - FldPnt1) / 7 * 2.16) + 400 : FLD4 = ((FldPnt8 - FldPnt1) / 7 * 3.24) + 400 : FLD5 = ((FldPnt8 - FldPnt1) / 7 * 3.57) + 400 : FLD6 = ((FldPnt8 - FldPnt1) / 7 * 4.65) + 400 : FLD7 = ((FldPnt8 - FldPnt1) / 7 * 5.83) + 400 : FLD8 = FldPnt8
            ' LINH is overwritten with 275 here, and this value stays in the shared LINH after the
            ' method ends. Each box is six rows of LINH, 1650 tall.
            LINH = 275 : Printer.FontName = "標楷體" : Printer.FontSize = 12
            ' The block needs seven rows, 1925, of remaining space. When it fits, it is anchored
            ' to the foot of the page instead of to CY, with its top at PAGEHIGH + 400 - 1925.
            ' With PAGEHIGH = 14000 the boxes span 12475 to 14125, one LINH above PAGEHIGH + 400.
            If Pagerest >= LINH * 7 Then
                ' The 4-wide outlines of both boxes are drawn first, from CY to CY + 6 × LINH.
                Printer.CurrentX = FLD1 : Printer.CurrentY = PAGEHIGH + 400 - (LINH * 7) : CY = Printer.CurrentY : Printer.DrawWidth = 4 : Printer.Line(FLD1, CY, FLD4, CY)
                Printer.Line(FLD1, CY + LINH * 6, FLD4, CY + LINH * 6) : Printer.Line(FLD1, CY, FLD1, CY + LINH * 6) : Printer.Line(FLD4, CY, FLD4, CY + LINH * 6)
                Printer.Line(FLD5, CY, FLD8, CY) : Printer.Line(FLD5, CY + LINH * 6, FLD8, CY + LINH * 6) : Printer.Line(FLD5, CY, FLD5, CY + LINH * 6) : Printer.Line(FLD8, CY, FLD8, CY + LINH * 6)
                ' 2-wide rules at LINH and 5 × LINH split off the title row and the caption row.
                ' The vertical dividers start at LINH, so the title row stays a single cell.
                Printer.DrawWidth = 2 : Printer.Line(FLD1, CY + LINH, FLD4, CY + LINH) : Printer.Line(FLD1, CY + LINH * 5, FLD4, CY + LINH * 5)
                Printer.Line(FLD5, CY + LINH, FLD8, CY + LINH) : Printer.Line(FLD5, CY + LINH * 5, FLD8, CY + LINH * 5)
                Printer.Line(FLD2, CY + LINH, FLD2, CY + LINH * 6) : Printer.Line(FLD3, CY + LINH, FLD3, CY + LINH * 6) : Printer.Line(FLD6, CY + LINH, FLD6, CY + LINH * 6) : Printer.Line(FLD7, CY + LINH, FLD7, CY + LINH * 6)
                ' Titles go in the top row and role captions (主管, 業務, 出貨) in the bottom row, each
                ' 50 right of its column edge and 10 below its row's top.
                Printer.CurrentX = FLD1 + 50 : Printer.CurrentY = CY + 10 : Printer.Print("  賣  方  簽  印")
                Printer.CurrentX = FLD5 + 50 : Printer.CurrentY = CY + 10 : Printer.Print("  買  方  簽  印")
                Printer.CurrentX = FLD1 + 50 : Printer.CurrentY = CY + (LINH * 5) + 10 : Printer.Print(" 主  管")
                Printer.CurrentX = FLD2 + 50 : Printer.CurrentY = CY + (LINH * 5) + 10 : Printer.Print(" 業  務")
                Printer.CurrentX = FLD3 + 50 : Printer.CurrentY = CY + (LINH * 5) + 10 : Printer.Print(" 出  貨")
                Printer.CurrentX = FLD5 + 50 : Printer.CurrentY = CY + (LINH * 5) + 10 : Printer.Print(" 主  管")
                Printer.CurrentX = FLD6 + 50 : Printer.CurrentY = CY + (LINH * 5) + 10 : Printer.Print(" 業  務")
                Printer.CurrentX = FLD7 + 50 : Printer.CurrentY = CY + (LINH * 5) + 10 : Printer.Print(" 出  貨")

            Else
                Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY + 10 : Printer.FontName = "TIMES NEW ROMAN" : Printer.FontSize = 10 : Printer.Print("PAGE  " & Format(Pag, "####"))
                Printer.CurrentX = 300 * 10 : Printer.CurrentY = CY + 10 : Printer.FontName = "標楷體" : Printer.FontSize = 10 : Printer.Print("接 下 頁")
                Printer.NewPage()

                Pag = Pag + 1 : CX = 3 * 100 : CY = 4 * 100 : Pagerest = PAGEHIGH : MTIT = "2" : Call ChineseTitle()
                ' On a new page, the boxes are drawn from CY as it stands after ChineseTitle
                ' instead of at the page foot. Setting CurrentY to CY + 500 does not shift them,
                ' because each Line call takes its coordinates from CY directly.
                Printer.CurrentX = FLD1 : Printer.CurrentY = CY + 500 : Printer.DrawWidth = 4 : Printer.Line(FLD1, CY, FLD4, CY)
                Printer.Line(FLD1, CY + LINH * 6, FLD4, CY + LINH * 6) : Printer.Line(FLD1, CY, FLD1, CY + LINH * 6) : Printer.Line(FLD4, CY, FLD4, CY + LINH * 6)
                Printer.Line(FLD5, CY, FLD8, CY) : Printer.Line(FLD5, CY + LINH * 6, FLD8, CY + LINH * 6) : Printer.Line(FLD5, CY, FLD5, CY + LINH * 6) : Printer.Line(FLD8, CY, FLD8, CY + LINH * 6)
                Printer.DrawWidth = 2
                Printer.Line(FLD1, CY + LINH, FLD4, CY + LINH) : Printer.Line(FLD1, CY + LINH * 5, FLD4, CY + LINH * 5)
                Printer.Line(FLD5, CY + LINH, FLD8, CY + LINH) : Printer.Line(FLD5, CY + LINH * 5, FLD8, CY + LINH * 5)
                Printer.Line(FLD2, CY + LINH, FLD2, CY + LINH * 6) : Printer.Line(FLD3, CY + LINH, FLD3, CY + LINH * 6) : Printer.Line(FLD6, CY + LINH, FLD6, CY + LINH * 6) : Printer.Line(FLD7, CY + LINH, FLD7, CY + LINH * 6)
                Printer.CurrentX = FLD1 + 50 : Printer.CurrentY = CY + 10 : Printer.Print("  賣  方  簽  印")
                Printer.CurrentX = FLD5 + 50 : Printer.CurrentY = CY + 10 : Printer.Print("  買  方  簽  印")
                Printer.CurrentX = FLD1 + 50 : Printer.CurrentY = CY + (LINH * 5) + 10 : Printer.Print(" 主  管")
                Printer.CurrentX = FLD2 + 50 : Printer.CurrentY = CY + (LINH * 5) + 10 : Printer.Print(" 業  務")
                Printer.CurrentX = FLD3 + 50 : Printer.CurrentY = CY + (LINH * 5) + 10 : Printer.Print(" 出  貨")
                Printer.CurrentX = FLD5 + 50 : Printer.CurrentY = CY + (LINH * 5) + 10 : Printer.Print(" 主  管")
                Printer.CurrentX = FLD6 + 50 : Printer.CurrentY = CY + (LINH * 5) + 10 : Printer.Print(" 業  務")
                Printer.CurrentX = FLD7 + 50 : Printer.CurrentY = CY + (LINH * 5) + 10 : Printer.Print(" 出  貨")
            End If
        Else
            ' The non-RT layout splits the width into ninths: FLDn = (FldPnt8 - FldPnt1) × (n - 1)
            ' / 9 + 400 for n = 2 to 9, with FLD1 = FldPnt1 and FLD10 = FldPnt8. With FldPnt1 =
            ' 300 and FldPnt8 = 11000, a ninth is about 1188.9, so FLD5 ≈ 5155.6 and FLD6 ≈
            ' 6344.4.
            FLD1 = FldPnt1 : FLD2 = ((FldPnt8 - FldPnt1) / 9 * 1) + 400 : FLD3 = ((FldPnt8 - FldPnt1) / 9 * 2) + 400 : FLD4 = ((FldPnt8 - FldPnt1) / 9 * 3) + 400 : FLD5 = ((FldPnt8 - FldPnt1) / 9 * 4) + 400 : FLD6 = ((FldPnt8 - FldPnt1) / 9 * 5) + 400 : FLD7 = ((FldPnt8 - FldPnt1) / 9 * 6) + 400 : FLD8 = ((FldPnt8 - FldPnt1) / 9 * 7) + 400 : FLD9 = ((FldPnt8 - FldPnt1) / 9 * 8) + 400 : FLD10 = FldPnt8
            LINH = 275 : Printer.FontName = "標楷體" : Printer.FontSize = 12

            ' SignSpaceLin sets both the space required and the anchoring height: 7 rows (1925)
            ' for most cases and 4 rows (1100) for LAUREL. The boxes are still six rows tall, so
            ' for LAUREL the top is PAGEHIGH - 700 and the bottom PAGEHIGH + 950, which is 550
            ' below PAGEHIGH + 400.
            If ProSinMdl01.CaseType = "LAUREL" Then : SignSpaceLin = 4 : Else : SignSpaceLin = 7 : End If
            If Pagerest >= LINH * SignSpaceLin Then
                Printer.CurrentX = FLD1
                If ProSinMdl01.CaseType = "LAUREL" Then
                    Printer.CurrentY = PAGEHIGH + 400 - (LINH * SignSpaceLin)
                Else : Printer.CurrentY = PAGEHIGH + 400 - (LINH * SignSpaceLin) : End If
                CY = Printer.CurrentY : Printer.DrawWidth = 4 : Printer.Line(FLD1, CY, FLD5, CY)
                Printer.Line(FLD1, CY + LINH * 6, FLD5, CY + LINH * 6) : Printer.Line(FLD1, CY, FLD1, CY + LINH * 6) : Printer.Line(FLD5, CY, FLD5, CY + LINH * 6)
                Printer.Line(FLD6, CY, FLD10, CY) : Printer.Line(FLD6, CY + LINH * 6, FLD10, CY + LINH * 6) : Printer.Line(FLD6, CY, FLD6, CY + LINH * 6) : Printer.Line(FLD10, CY, FLD10, CY + LINH * 6)
                Printer.DrawWidth = 2 : Printer.Line(FLD1, CY + LINH, FLD5, CY + LINH) : Printer.Line(FLD1, CY + LINH * 5, FLD5, CY + LINH * 5)
                Printer.Line(FLD6, CY + LINH, FLD10, CY + LINH) : Printer.Line(FLD6, CY + LINH * 5, FLD10, CY + LINH * 5)
                ' Three dividers split each box into four columns: FLD2 to FLD4 on the buyer side
                ' and FLD7 to FLD9 on the seller side.
                Printer.Line(FLD2, CY + LINH, FLD2, CY + LINH * 6) : Printer.Line(FLD3, CY + LINH, FLD3, CY + LINH * 6) : Printer.Line(FLD4, CY + LINH, FLD4, CY + LINH * 6) : Printer.Line(FLD7, CY + LINH, FLD7, CY + LINH * 6) : Printer.Line(FLD8, CY + LINH, FLD8, CY + LINH * 6) : Printer.Line(FLD9, CY + LINH, FLD9, CY + LINH * 6)
                ' The buyer title goes on the left and the seller title on the right. The captions
                ' are 經理, 業務, 經辦, 船務 under the buyer and 主管, 業務, 經辦, 出貨 under the seller.
                Printer.CurrentX = FLD1 + 50 : Printer.CurrentY = CY + 10 : Printer.Print("  買  方  簽  印")
                Printer.CurrentX = FLD6 + 50 : Printer.CurrentY = CY + 10 : Printer.Print("  賣  方  簽  印")
                Printer.CurrentX = FLD1 + 50 : Printer.CurrentY = CY + (LINH * 5) + 10 : Printer.Print(" 經  理")
                Printer.CurrentX = FLD2 + 50 : Printer.CurrentY = CY + (LINH * 5) + 10 : Printer.Print(" 業  務")
                Printer.CurrentX = FLD3 + 50 : Printer.CurrentY = CY + (LINH * 5) + 10 : Printer.Print(" 經  辦")
                Printer.CurrentX = FLD4 + 50 : Printer.CurrentY = CY + (LINH * 5) + 10 : Printer.Print(" 船  務")
                Printer.CurrentX = FLD6 + 50 : Printer.CurrentY = CY + (LINH * 5) + 10 : Printer.Print(" 主  管")
                Printer.CurrentX = FLD7 + 50 : Printer.CurrentY = CY + (LINH * 5) + 10 : Printer.Print(" 業  務")
                Printer.CurrentX = FLD8 + 50 : Printer.CurrentY = CY + (LINH * 5) + 10 : Printer.Print(" 經  辦")
                Printer.CurrentX = FLD9 + 50 : Printer.CurrentY = CY + (LINH * 5) + 10 : Printer.Print(" 出  貨")
            Else
                Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY + 10 : Printer.FontName = "TIMES NEW ROMAN" : Printer.FontSize = 10 : Printer.Print("PAGE  " & Format(Pag, "####"))
                Printer.CurrentX = 300 * 10 : Printer.CurrentY = CY + 10 : Printer.FontName = "標楷體" : Printer.FontSize = 10 : Printer.Print("接 下 頁")
                Printer.NewPage()

                Pag = Pag + 1 : CX = 3 * 100 : CY = 4 * 100 : Pagerest = PAGEHIGH : MTIT = "2" : Call ChineseTitle()
                ' As in the RT branch, on a new page the boxes start at CY after ChineseTitle
                ' instead of being anchored to the page foot.
                Printer.CurrentX = FLD1 : Printer.CurrentY = CY + 500 : Printer.DrawWidth = 4 : Printer.Line(FLD1, CY, FLD5, CY)
                Printer.Line(FLD1, CY + LINH * 6, FLD5, CY + LINH * 6) : Printer.Line(FLD1, CY, FLD1, CY + LINH * 6) : Printer.Line(FLD5, CY, FLD5, CY + LINH * 6)
                Printer.Line(FLD6, CY, FLD10, CY) : Printer.Line(FLD6, CY + LINH * 6, FLD10, CY + LINH * 6) : Printer.Line(FLD6, CY, FLD6, CY + LINH * 6) : Printer.Line(FLD10, CY, FLD10, CY + LINH * 6)
                Printer.DrawWidth = 2
                Printer.Line(FLD1, CY + LINH, FLD5, CY + LINH) : Printer.Line(FLD1, CY + LINH * 5, FLD5, CY + LINH * 5)
                Printer.Line(FLD6, CY + LINH, FLD10, CY + LINH) : Printer.Line(FLD6, CY + LINH * 5, FLD10, CY + LINH * 5)
                Printer.Line(FLD2, CY + LINH, FLD2, CY + LINH * 6) : Printer.Line(FLD3, CY + LINH, FLD3, CY + LINH * 6) : Printer.Line(FLD4, CY + LINH, FLD4, CY + LINH * 6) : Printer.Line(FLD7, CY + LINH, FLD7, CY + LINH * 6) : Printer.Line(FLD8, CY + LINH, FLD8, CY + LINH * 6) : Printer.Line(FLD9, CY + LINH, FLD9, CY + LINH * 6)
                Printer.CurrentX = FLD1 + 50 : Printer.CurrentY = CY + 10 : Printer.Print("  買  方  簽  印")
                Printer.CurrentX = FLD6 + 50 : Printer.CurrentY = CY + 10 : Printer.Print("  賣  方  簽  印")
                Printer.CurrentX = FLD1 + 50 : Printer.CurrentY = CY + (LINH * 5) + 10 : Printer.Print(" 經  理")
                Printer.CurrentX = FLD2 + 50 : Printer.CurrentY = CY + (LINH * 5) + 10 : Printer.Print(" 業  務")
                Printer.CurrentX = FLD3 + 50 : Printer.CurrentY = CY + (LINH * 5) + 10 : Printer.Print(" 經  辦")
                Printer.CurrentX = FLD4 + 50 : Printer.CurrentY = CY + (LINH * 5) + 10 : Printer.Print(" 船  務")
                Printer.CurrentX = FLD6 + 50 : Printer.CurrentY = CY + (LINH * 5) + 10 : Printer.Print(" 主  管")
                Printer.CurrentX = FLD7 + 50 : Printer.CurrentY = CY + (LINH * 5) + 10 : Printer.Print(" 業  務")
                Printer.CurrentX = FLD8 + 50 : Printer.CurrentY = CY + (LINH * 5) + 10 : Printer.Print(" 經  辦")
                Printer.CurrentX = FLD9 + 50 : Printer.CurrentY = CY + (LINH * 5) + 10 : Printer.Print(" 出  貨")
            End If
        End If
    End Sub
End Class
