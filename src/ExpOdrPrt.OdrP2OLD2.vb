' Prints the closing part of an order on the VB6-compatible Printer object: the amount summary,
' the grand total, shipping marks, remark clauses and a signature area. OdrP2OLD2 first reads the
' signature image row from Rs29 and looks for the matching image file. It then writes each summary
' row, breaking pages whenever PAGEREST runs short. Layout state is shared with the rest of the
' form: CY, PAGEREST, Pag, LINH and the FldPnt/FldChr column positions must already be set by
' earlier printing. ChineseTitle is called after every page break.
Imports System.Drawing.Printing
Imports ADODB
Imports Microsoft.VisualBasic.CompilerServices
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6
Imports VB = Microsoft.VisualBasic

Partial Public Class ExpOdrPrt
    Inherits Form

    ''' <summary>
    ''' Runs in a fixed order: resolve the signature image, print the amount rows, the grand total,
    ''' the shipping marks, the remark clauses, then the signature area. Every row follows one
    ''' paging rule. If PAGEREST is too small, it prints the page footer, starts a new page, resets
    ''' CX, CY and PAGEREST, calls ChineseTitle and prints the row on the fresh page. Rs29 and
    ''' Conn29 must be open on entry, because Rs29.Requery runs first. Non-numeric text in any
    ''' amount box makes CDbl raise an error partway through printing.
    ''' </summary>
    Sub OdrP2OLD2()
        ' Within this method TTL1 and TTL2 hold the label and value text of the current row. Their
        ' alignment settings do not move anything on paper, because the text is sent to
        ' Printer.Print at explicit CurrentX positions.
        TTL1 = New TextBox
        TTL2 = New TextBox

        TTL1.Text = ""
        TTL2.Text = ""
        TTL1.TextAlign = HorizontalAlignment.Left
        TTL2.TextAlign = HorizontalAlignment.Right

        ' HavePic must start blank so that a failed lookup below falls through to the drawn
        ' sign-off grid at the end, instead of reusing a file found by an earlier print.
        ProSinMdl01.HavePic = "" '先清除
        CallSignFile() '先把圖檔複製到C:\TOPEXP
        ' English orders use the fixed ORDENSIGN row and the fixed ODRENSIGN file names. Other
        ' languages first choose ORDERSAMPLE or ORDERSIGN and use that name both for the Seek and
        ' as the file stem under C:\TOPEXP.
        If ProSinMdl01.PrintLang = "EN" Then
            ' Requery refreshes Rs29 before the lookup. ADO Seek needs the Index property set,
            ' here to PICNAME. With adSeekFirstEQ it lands on the first matching key, or leaves
            ' EOF true when nothing matches.
            Rs29.Requery()
            Rs29.Index = "PICNAME"
            Rs29.Seek("ORDENSIGN", SeekEnum.adSeekFirstEQ)
            If Not Rs29.EOF Then
                ' The row supplies the scale factors and the left offset used by the final
                ' PaintPicture call. PicLeft is later multiplied by 15 in place, so it has to be
                ' re-read here for each print.
                ProSinMdl01.LogoName = Trim(CStr(Rs29.Fields("PICNAME").Value))
                ProSinMdl01.PicRateW = Rs29.Fields("PICPRATEWIDTH").Value
                ProSinMdl01.PicRateH = Rs29.Fields("PICPRATEHEIGHT").Value
                ProSinMdl01.PicLeft = Rs29.Fields("PICPLEFT").Value
                ProSinMdl01.PicTop = Rs29.Fields("PICPTOP").Value
                ' Dir returns an empty string when no file matches, so the first existing
                ' extension wins, in the order BMP, PNG, JPG. If none exists, HavePic stays blank
                ' even though the database row was found.
                If Trim(Dir("C:\TOPEXP\ODRENSIGN.BMP")) <> "" Then
                    ProSinMdl01.PicFileName = "C:\TOPEXP\ODRENSIGN.BMP"
                    ProSinMdl01.HavePic = "Y"
                Else
                    If Trim(Dir("C:\TOPEXP\ODRENSIGN.PNG")) <> "" Then
                        ProSinMdl01.PicFileName = "C:\TOPEXP\ODRENSIGN.PNG"
                        ProSinMdl01.HavePic = "Y"
                    Else
                        If Trim(Dir("C:\TOPEXP\ODRENSIGN.JPG")) <> "" Then
                            ProSinMdl01.PicFileName = "C:\TOPEXP\ODRENSIGN.JPG"
                            ProSinMdl01.HavePic = "Y"
                        End If
                    End If

                End If
            End If
            ' Runs whether or not the Seek matched. RsOp29 = "N" records that Rs29 is now closed,
            ' so it has to be reopened before this method can run again.
            Rs29.Close() : Conn29.Close() : ProSinMdl01.RsOp29 = "N"
        Else
            ' TutorStatus "Y" or "X" selects the sample image name; any other value selects the
            ' normal signature name.
            If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
                ProSinMdl01.LogoName = "ORDERSAMPLE"
                ProSinMdl01.PicName2 = "C:\TOPEXP\ORDERSAMPLE"
            Else
                ProSinMdl01.LogoName = "ORDERSIGN"
                ProSinMdl01.PicName2 = "C:\TOPEXP\ORDERSIGN"
            End If
            Rs29.Requery()
            Rs29.Index = "PICNAME"
            ' When the row is found, LogoName is replaced by the trimmed PICNAME from it. When it
            ' is not found, LogoName keeps the chosen name and HavePic stays blank.
            Rs29.Seek(ProSinMdl01.LogoName, SeekEnum.adSeekFirstEQ)
            If Not Rs29.EOF Then
                ProSinMdl01.LogoName = Trim(CStr(Rs29.Fields("PICNAME").Value))
                ProSinMdl01.PicRateW = Rs29.Fields("PICPRATEWIDTH").Value
                ProSinMdl01.PicRateH = Rs29.Fields("PICPRATEHEIGHT").Value
                ProSinMdl01.PicLeft = Rs29.Fields("PICPLEFT").Value
                ProSinMdl01.PicTop = Rs29.Fields("PICPTOP").Value
                ' Same BMP, PNG, JPG order as the English branch, but built from PicName2. For
                ' example, C:\TOPEXP\ORDERSIGN.PNG is chosen when only the PNG exists.
                If Trim(Dir(ProSinMdl01.PicName2 & ".BMP")) <> "" Then
                    ProSinMdl01.PicFileName = ProSinMdl01.PicName2 & ".BMP"
                    ProSinMdl01.HavePic = "Y"
                Else
                    If Trim(Dir(ProSinMdl01.PicName2 & ".PNG")) <> "" Then
                        ProSinMdl01.PicFileName = ProSinMdl01.PicName2 & ".PNG"
                        ProSinMdl01.HavePic = "Y"
                    Else
                        If Trim(Dir(ProSinMdl01.PicName2 & ".JPG")) <> "" Then
                            ProSinMdl01.PicFileName = ProSinMdl01.PicName2 & ".JPG"
                            ProSinMdl01.HavePic = "Y"
                        End If
                    End If

                End If


                '**********************************************************

            End If
            ' This path also closes Rs29 and Conn29, so both language paths leave the recordset
            ' closed.
            Rs29.Close() : Conn29.Close() : ProSinMdl01.RsOp29 = "N"
        End If

        '**********************************************************
        Dim aa, bb As Object
        Dim ODRTTLMOV As Object

        ' ODRTTLMOV is a rightward nudge, in printer units, applied only to the grand-total value:
        ' 60 when FONTSZ is 11 and 45 for any other size.
        ODRTTLMOV = If(FONTSZ = 11, 60, 45)


        ' Text70 and Text71 are refreshed only for the CHOITEMPRT form with a non-zero ZZD.
        ' Otherwise they keep their earlier contents, and Text70 is still used as the discount
        ' label further down.
        If ExpTableStru.PRTFORM = "CHOITEMPRT" Then
            If ZZD <> 0 Then ' 有折扣時
                ' Left-pads the percentage to five characters before adding "%". Example: ZZD =
                ' 12.5 formats as "12.5", which is four characters, so one space is prefixed and
                ' the text becomes " 12.5%".
                Text70.Text = Space(5 - Len(Trim(Format(ZZD, "##.##")))) + Trim(Format(ZZD, "##.##")) + "%"
                ' Pads the discount amount the same way, to 13 characters. Example: TAMT = 10,000
                ' and ZZD = 5 give 500, formatted as "500.00", which is six characters, so seven
                ' spaces precede it.
                Text71.Text = Space(13 - Len(Trim(Format(TAMT * ZZD / 100, "##,###,##0.00")))) + Trim(Format(TAMT * ZZD / 100, "##,###,##0.00"))
            End If

        End If
        '********************************************************
        If PAGEREST > LINH + 20 Then
            ' This row, like each amount row below, needs more than LINH + 20 left on the page and
            ' consumes exactly LINH + 20. Example: with LINH = 250, PAGEREST 271 prints here,
            ' while 270 takes the page-break branch.
            XFont = New Font("標楷體", 11)
            ' The order-amount row always prints, whatever the discount, tax and adjustment boxes
            ' hold.
            TTL1.Text = "訂單金額 :............... "

            ' XFont is switched to the amount font so that the g.MeasureString calls below measure
            ' the same face and size that Printer uses. The 標楷體 font assigned just above is not
            ' the one measured.
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)

            ' FLD9 is the currency text MDLR, with two spaces where the other rows carry a sign.
            ' FLD10 is TAMT with thousands separators and two decimals; for example, 12345.6
            ' becomes "12,345.60".
            FLD9 = "  " & ExpTableStru.MDLR
            FLD10 = Trim(Format(TAMT, "##,###,##0.00"))

            ' The label starts at FldPnt5 and is printed 20 below CY, level with the amounts that
            ' follow.
            Printer.CurrentX = FldPnt5
            Printer.CurrentY = CY + 20
            Printer.FontName = "標楷體"
            Printer.FontSize = 11
            Printer.Print(TTL1.Text)

            Printer.FontName = "TIMES NEW ROMAN"
            ' Moves the currency text left of FldChr9 by the measured width of "+ ", multiplied by
            ' 15 to match the Printer units. Every amount row uses this rule, so the currency
            ' codes line up in one column.
            Printer.CurrentX = FldChr9 - (g.MeasureString("+ ", XFont).Width * 15)
            Printer.CurrentY = CY + 20
            Printer.FontSize = FONTSZ
            Printer.Print(FLD9)

            ' Right-aligns the amount so it ends at FldChr10 + FldLen8. Example: FldChr10 = 8000,
            ' FldLen8 = 1500 and a measured width of 60 give 60 × 15 = 900. Printing then starts
            ' at 8600 and ends at 9500.
            Printer.CurrentX = FldChr10 + FldLen8 - (g.MeasureString(FLD10, XFont).Width * 15)
            Printer.CurrentY = CY + 20
            Printer.FontSize = FONTSZ
            Printer.Print(FLD10)

            ' CY and PAGEREST move together, so CY stays the next free Y and PAGEREST the room
            ' left. Every later paging test depends on this pair staying in step.
            PAGEREST = PAGEREST - LINH - 20
            CY = CY + LINH + 20
        Else  ' 換頁
            ' The page-break sequence used throughout: the page number at FldPnt1 and the
            ' continued-on-next-page note at X = 3000, both 10 below CY, then a new page.
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY + 10
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = 10
            Printer.Print("PAGE  " & Format(Pag, "####"))

            Printer.CurrentX = 3000
            Printer.CurrentY = CY + 10
            Printer.FontName = "標楷體"
            Printer.FontSize = 10
            Printer.Print("接 下 頁")

            '+++++
            Printer.NewPage()
            ' Resets the layout for the new page: CX to 300, CY to 400 and PAGEREST to the full
            ' PAGEHIGH. MTIT is set to "2" before ChineseTitle is called, so the value is already
            ' in place when it runs.
            Pag = Pag + 1  '下頁加 1
            CX = 300
            CY = 400
            PAGEREST = PAGEHIGH
            MTIT = "2"
            ChineseTitle()
            '+++++

            XFont = New Font("標楷體", 11)
            ' Prints the order-amount row on the fresh page, at the same positions as the branch
            ' above.
            TTL1.Text = "訂單金額 :............... "

            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            FLD9 = "  " & ExpTableStru.MDLR
            FLD10 = Trim(Format(TAMT, "##,###,##0.00"))

            Printer.CurrentX = FldPnt5
            Printer.CurrentY = CY + 20
            Printer.FontName = "標楷體"
            Printer.FontSize = 11
            Printer.Print(TTL1.Text)

            Printer.FontName = "TIMES NEW ROMAN"
            Printer.CurrentX = FldChr9 - (g.MeasureString("+ ", XFont).Width * 15)
            Printer.CurrentY = CY + 20
            Printer.FontSize = FONTSZ
            Printer.Print(FLD9)

            Printer.CurrentX = FldChr10 + FldLen8 - (g.MeasureString(FLD10, XFont).Width * 15)
            Printer.CurrentY = CY + 20
            Printer.FontSize = FONTSZ
            Printer.Print(FLD10)

            PAGEREST = PAGEREST - LINH - 20
            CY = CY + LINH + 20
        End If

        '***********************************
        '*********折扣金額  **********
        '***********************************

        OTAMT = Math.Round((TAMT) * (ZZD / 100), 0)

        ' OTAMT, computed just above, is TAMT × ZZD / 100 rounded to whole units. Math.Round by
        ' default rounds half to even, so 2.5 becomes 2, and 10,000 at 5% gives 500. OTAMT is
        ' computed for every print form, unlike Text70. The discount row appears only when OTAMT
        ' is positive, so a zero or negative ZZD prints nothing here.
        If OTAMT > 0 Then
            If PAGEREST > LINH + 20 Then

                XFont = New Font("標楷體", 11)
                ' The label appends Text70, the padded percentage built above. Trim only strips
                ' the outer ends, so the padding spaces from Text70 remain between the colon and
                ' the percentage.
                TTL1.Text = Trim("折扣 : " + Text70.Text)

                XFont = New Font("TIMES NEW ROMAN", FONTSZ)

                ' A minus sign marks amounts subtracted from the order total. The currency offset
                ' below is measured on this sign's width.
                FLD9 = "- " & ExpTableStru.MDLR
                FLD10 = Format(OTAMT, "##,###,##0.00")
                Printer.CurrentX = FldPnt5
                ' The discount label prints at CY while its amounts print at CY + 20; the
                ' order-amount row uses CY + 20 for all three. The later rows follow the discount
                ' pattern.
                Printer.CurrentY = CY
                Printer.FontName = "標楷體"
                Printer.FontSize = 11
                Printer.Print(TTL1.Text)

                Printer.FontName = "TIMES NEW ROMAN"
                ' Same currency-column and right-alignment rules as the order-amount row, measured
                ' on "- ".
                Printer.CurrentX = FldChr9 - (g.MeasureString("- ", XFont).Width * 15)
                Printer.CurrentY = CY + 20
                Printer.FontSize = FONTSZ
                Printer.Print(FLD9)

                Printer.CurrentX = FldChr10 + FldLen8 - (g.MeasureString(FLD10, XFont).Width * 15)
                Printer.CurrentY = CY + 20
                Printer.FontSize = FONTSZ
                Printer.Print(FLD10)

                PAGEREST = PAGEREST - LINH - 20
                CY = CY + LINH + 20

            Else  ' 換頁

                ' On this break and the later ones the page number uses FONTSZ; the order-amount
                ' break above used size 10.
                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY + 10
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                Printer.Print("PAGE  " & Format(Pag, "####"))

                Printer.CurrentX = 3000
                Printer.CurrentY = CY + 10
                Printer.FontName = "標楷體"
                Printer.FontSize = 10
                Printer.Print("接 下 頁")

                '+++++
                Printer.NewPage()
                Pag = Pag + 1  '下頁加 1
                CX = 300
                CY = 400
                PAGEREST = PAGEHIGH
                MTIT = "2"
                ChineseTitle()
                '+++++

                XFont = New Font("標楷體", 11)
                ' Prints the discount row again on the new page.
                TTL1.Text = Trim("折扣 : " + Text70.Text)

                XFont = New Font("TIMES NEW ROMAN", FONTSZ)

                FLD9 = "- " & ExpTableStru.MDLR
                FLD10 = Format(OTAMT, "##,###,##0.00")
                Printer.CurrentX = FldPnt5
                Printer.CurrentY = CY
                Printer.FontName = "標楷體"
                Printer.FontSize = 11
                Printer.Print(TTL1.Text)

                Printer.FontName = "TIMES NEW ROMAN"
                Printer.CurrentX = FldChr9 - (g.MeasureString("- ", XFont).Width * 15)
                Printer.CurrentY = CY + 20
                Printer.FontSize = FONTSZ
                Printer.Print(FLD9)

                Printer.CurrentX = FldChr10 + FldLen8 - (g.MeasureString(FLD10, XFont).Width * 15)
                Printer.CurrentY = CY + 20
                Printer.FontSize = FONTSZ
                Printer.Print(FLD10)

                PAGEREST = PAGEREST - LINH - 20
                CY = CY + LINH + 20
            End If
        End If
        '*********************************

        If ProSinMdl01.CaseType <> "ELLEVAN" Then  ' 自定單
            ' Tax is charged on the amount after discount, times the Text431 percentage and the
            ' Text432 factor, then rounded to whole units. Example: (10,000 - 500) × 5 / 100 × 1 =
            ' 475. Both boxes must hold numbers or CDbl raises an error. CaseType ELLEVAN never
            ' gets a tax row.
            TaxAmt = Math.Round(((TAMT - OTAMT) * (CDbl(Text431.Text) / 100)) * CDbl(Text432.Text), 0)
        Else
            TaxAmt = 0  ' 自定單
        End If

        ' TaxAmt is zero for ELLEVAN orders and whenever Text431 or Text432 is zero, and then no
        ' tax row prints.
        If TaxAmt > 0 Then
            If PAGEREST > LINH + 20 Then
                XFont = New Font("標楷體", 11)
                ' The label takes its invoice and rate text from Text831 and Text832. The amount
                ' itself was computed from Text431 and Text432.
                TTL1.Text = Trim("應稅: 發票" + Text831.Text + " 稅率:" + Text832.Text)


                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                ' Tax is added to the order, so this row carries a plus sign.
                FLD9 = "+ " & ExpTableStru.MDLR
                FLD10 = Format(TaxAmt, "##,###,##0.00")
                Printer.CurrentX = FldPnt5
                Printer.CurrentY = CY
                Printer.FontName = "標楷體"
                Printer.FontSize = 11
                Printer.Print(TTL1.Text)

                Printer.FontName = "TIMES NEW ROMAN"
                Printer.CurrentX = FldChr9 - (g.MeasureString("+ ", XFont).Width * 15)
                Printer.CurrentY = CY + 20
                Printer.FontSize = FONTSZ
                Printer.Print(FLD9)

                Printer.CurrentX = FldChr10 + FldLen8 - (g.MeasureString(FLD10, XFont).Width * 15)
                Printer.CurrentY = CY + 20
                Printer.FontSize = FONTSZ
                Printer.Print(FLD10)

                PAGEREST = PAGEREST - LINH - 20
                CY = CY + LINH + 20
            Else  ' 換頁
                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY + 10
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                Printer.Print("PAGE  " & Format(Pag, "####"))

                Printer.CurrentX = 3000
                Printer.CurrentY = CY + 10
                Printer.FontName = "標楷體"
                Printer.FontSize = 10
                Printer.Print("接 下 頁")

                '+++++
                Printer.NewPage()
                Pag = Pag + 1  '下頁加 1
                CX = 300
                CY = 400
                PAGEREST = PAGEHIGH
                MTIT = "2"
                ChineseTitle()
                '+++++

                XFont = New Font("標楷體", 11)
                TTL1.Text = Trim("應稅: 發票" + Text831.Text + " 稅率:" + Text832.Text)


                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                FLD9 = "+ " & ExpTableStru.MDLR
                FLD10 = Format(TaxAmt, "##,###,##0.00")
                Printer.CurrentX = FldPnt5
                Printer.CurrentY = CY
                Printer.FontName = "標楷體"
                Printer.FontSize = 11
                Printer.Print(TTL1.Text)

                Printer.FontName = "TIMES NEW ROMAN"
                Printer.CurrentX = FldChr9 - (g.MeasureString("+ ", XFont).Width * 15)
                Printer.CurrentY = CY + 20
                Printer.FontSize = FONTSZ
                Printer.Print(FLD9)

                Printer.CurrentX = FldChr10 + FldLen8 - (g.MeasureString(FLD10, XFont).Width * 15)
                Printer.CurrentY = CY + 20
                Printer.FontSize = FONTSZ
                Printer.Print(FLD10)

                PAGEREST = PAGEREST - LINH - 20
                CY = CY + LINH + 20
            End If
        End If
        '*********************************

        '****** 扣除1 ***********
        If Trim(Text833.Text) <> "" Or CDbl(Text834.Text) <> 0 Then
            ' Deduction row 1 prints when Text833 has a description or Text834 has a non-zero
            ' amount. VB's Or evaluates both sides, so Text834 must hold a number even when
            ' Text833 is filled; otherwise CDbl raises an error before anything prints.
            If PAGEREST > LINH + 20 Then

                XFont = New Font("標楷體", 11)
                TTL1.Text = Trim("扣除: " + Text833.Text)


                XFont = New Font("TIMES NEW ROMAN", FONTSZ)

                FLD9 = "- " & ExpTableStru.MDLR
                ' The printed amount is Text834 as entered, not a computed value; for example,
                ' "1500" prints as "1,500.00".
                FLD10 = Format(CDbl(Text834.Text), "##,###,##0.00")
                Printer.CurrentX = FldPnt5
                Printer.CurrentY = CY
                Printer.FontName = "標楷體"
                Printer.FontSize = 11
                Printer.Print(TTL1.Text)

                Printer.FontName = "TIMES NEW ROMAN"
                Printer.CurrentX = FldChr9 - (g.MeasureString("- ", XFont).Width * 15)
                Printer.CurrentY = CY + 20
                Printer.FontSize = FONTSZ
                Printer.Print(FLD9)

                Printer.CurrentX = FldChr10 + FldLen8 - (g.MeasureString(FLD10, XFont).Width * 15)
                Printer.CurrentY = CY + 20
                Printer.FontSize = FONTSZ
                Printer.Print(FLD10)

                PAGEREST = PAGEREST - LINH - 20
                CY = CY + LINH + 20
            Else  ' 換頁
                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY + 10
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                Printer.Print("PAGE  " & Format(Pag, "####"))

                Printer.CurrentX = 3000
                Printer.CurrentY = CY + 10
                Printer.FontName = "標楷體"
                Printer.FontSize = 10
                Printer.Print("接 下 頁")

                '+++++
                Printer.NewPage()
                Pag = Pag + 1  '下頁加 1
                CX = 300
                CY = 400
                PAGEREST = PAGEHIGH
                MTIT = "2"
                ChineseTitle()
                '+++++

                XFont = New Font("標楷體", 11)
                TTL1.Text = Trim("扣除: " + Text833.Text)

                XFont = New Font("TIMES NEW ROMAN", FONTSZ)

                FLD9 = "- " & ExpTableStru.MDLR
                FLD10 = Format(CDbl(Text834.Text), "##,###,##0.00")
                Printer.CurrentX = FldPnt5
                Printer.CurrentY = CY
                Printer.FontName = "標楷體"
                Printer.FontSize = 11
                Printer.Print(TTL1.Text)

                Printer.FontName = "TIMES NEW ROMAN"
                Printer.CurrentX = FldChr9 - (g.MeasureString("- ", XFont).Width * 15)
                Printer.CurrentY = CY + 20
                Printer.FontSize = FONTSZ
                Printer.Print(FLD9)

                Printer.CurrentX = FldChr10 + FldLen8 - (g.MeasureString(FLD10, XFont).Width * 15)
                Printer.CurrentY = CY + 20
                Printer.FontSize = FONTSZ
                Printer.Print(FLD10)

                PAGEREST = PAGEREST - LINH - 20
                CY = CY + LINH + 20
            End If
        End If
        '*********************************

        '****** 扣除2 ***********
        If Trim(Text835.Text) <> "" Or CDbl(Text836.Text) <> 0 Then
            ' Deduction row 2 follows the same rules, with Text835 for the description and Text836
            ' for the amount.
            If PAGEREST > LINH + 20 Then
                XFont = New Font("標楷體", 11)
                TTL1.Text = Trim("扣除: " + Text835.Text)


                XFont = New Font("TIMES NEW ROMAN", FONTSZ)

                FLD9 = "- " & ExpTableStru.MDLR
                FLD10 = Format(CDbl(Text836.Text), "##,###,##0.00")
                Printer.CurrentX = FldPnt5
                Printer.CurrentY = CY
                Printer.FontName = "標楷體"
                Printer.FontSize = 11
                Printer.Print(TTL1.Text)

                Printer.FontName = "TIMES NEW ROMAN"
                Printer.CurrentX = FldChr9 - (g.MeasureString("- ", XFont).Width * 15)
                Printer.CurrentY = CY + 20
                Printer.FontSize = FONTSZ
                Printer.Print(FLD9)

                Printer.CurrentX = FldChr10 + FldLen8 - (g.MeasureString(FLD10, XFont).Width * 15)
                Printer.CurrentY = CY + 20
                Printer.FontSize = FONTSZ
                Printer.Print(FLD10)

                PAGEREST = PAGEREST - LINH - 20
                CY = CY + LINH + 20
            Else  ' 換頁
                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY + 10
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                Printer.Print("PAGE  " & Format(Pag, "####"))

                Printer.CurrentX = 3000
                Printer.CurrentY = CY + 10
                Printer.FontName = "標楷體"
                Printer.FontSize = 10
                Printer.Print("接 下 頁")

                '+++++
                Printer.NewPage()
                Pag = Pag + 1  '下頁加 1
                CX = 300
                CY = 400
                PAGEREST = PAGEHIGH
                MTIT = "2"
                ChineseTitle()
                '+++++

                XFont = New Font("標楷體", 11)
                TTL1.Text = Trim("扣除: " + Text835.Text)


                XFont = New Font("TIMES NEW ROMAN", FONTSZ)

                FLD9 = "- " & ExpTableStru.MDLR
                FLD10 = Format(CDbl(Text836.Text), "##,###,##0.00")
                Printer.CurrentX = FldPnt5
                Printer.CurrentY = CY
                Printer.FontName = "標楷體"
                Printer.FontSize = 11
                Printer.Print(TTL1.Text)

                Printer.FontName = "TIMES NEW ROMAN"
                Printer.CurrentX = FldChr9 - (g.MeasureString("- ", XFont).Width * 15)
                Printer.CurrentY = CY + 20
                Printer.FontSize = FONTSZ
                Printer.Print(FLD9)

                Printer.CurrentX = FldChr10 + FldLen8 - (g.MeasureString(FLD10, XFont).Width * 15)
                Printer.CurrentY = CY + 20
                Printer.FontSize = FONTSZ
                Printer.Print(FLD10)

                PAGEREST = PAGEREST - LINH - 20
                CY = CY + LINH + 20
            End If
        End If
        '*********************************

        '****** 增加1 ***********
        If Trim(Text837.Text) <> "" Or CDbl(Text838.Text) <> 0 Then
            ' Addition row 1 uses Text837 and Text838 and a plus sign. As with the deductions,
            ' Text838 must be numeric whenever this test runs.
            If PAGEREST > LINH + 20 Then

                XFont = New Font("標楷體", 11)
                TTL1.Text = Trim("增加: " + Text837.Text)


                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                bb = g.MeasureString(ExpTableStru.MDLR & Text838.Text, XFont).Width * 15
                FLD9 = "+ " & ExpTableStru.MDLR
                FLD10 = Format(CDbl(Text838.Text), "##,###,##0.00")
                Printer.CurrentX = FldPnt5
                Printer.CurrentY = CY
                Printer.FontName = "標楷體"
                Printer.FontSize = 11
                Printer.Print(TTL1.Text)

                Printer.FontName = "TIMES NEW ROMAN"
                Printer.CurrentX = FldChr9 - (g.MeasureString("+ ", XFont).Width * 15)
                Printer.CurrentY = CY + 20
                Printer.FontSize = FONTSZ
                Printer.Print(FLD9)

                Printer.CurrentX = FldChr10 + FldLen8 - (g.MeasureString(FLD10, XFont).Width * 15)
                Printer.CurrentY = CY + 20
                Printer.FontSize = FONTSZ
                Printer.Print(FLD10)

                PAGEREST = PAGEREST - LINH - 20
                CY = CY + LINH + 20
            Else  ' 換頁
                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY + 10
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                Printer.Print("PAGE  " & Format(Pag, "####"))

                Printer.CurrentX = 3000
                Printer.CurrentY = CY + 10
                Printer.FontName = "標楷體"
                Printer.FontSize = 10
                Printer.Print("接 下 頁")

                '+++++
                Printer.NewPage()
                Pag = Pag + 1  '下頁加 1
                CX = 300
                CY = 400
                PAGEREST = PAGEHIGH
                MTIT = "2"
                ChineseTitle()
                '+++++

                XFont = New Font("標楷體", 11)
                TTL1.Text = Trim("增加: " + Text837.Text)


                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                bb = g.MeasureString(ExpTableStru.MDLR & Text838.Text, XFont).Width * 15
                FLD9 = "+ " & ExpTableStru.MDLR
                FLD10 = Format(CDbl(Text838.Text), "##,###,##0.00")
                Printer.CurrentX = FldPnt5
                Printer.CurrentY = CY
                Printer.FontName = "標楷體"
                Printer.FontSize = 11
                Printer.Print(TTL1.Text)

                Printer.FontName = "TIMES NEW ROMAN"
                Printer.CurrentX = FldChr9 - (g.MeasureString("+ ", XFont).Width * 15)
                Printer.CurrentY = CY + 20
                Printer.FontSize = FONTSZ
                Printer.Print(FLD9)

                Printer.CurrentX = FldChr10 + FldLen8 - (g.MeasureString(FLD10, XFont).Width * 15)
                Printer.CurrentY = CY + 20
                Printer.FontSize = FONTSZ
                Printer.Print(FLD10)

                PAGEREST = PAGEREST - LINH - 20
                CY = CY + LINH + 20
            End If
        End If
        '*********************************

        '****** 增加2 ***********
        If Trim(Text839.Text) <> "" Or CDbl(Text840.Text) <> 0 Then
            ' Addition row 2 uses Text839 for the description and Text840 for the amount, under
            ' the same rules.
            If PAGEREST > LINH + 20 Then

                XFont = New Font("標楷體", 11)
                TTL1.Text = Trim("增加: " + Text839.Text)


                XFont = New Font("TIMES NEW ROMAN", FONTSZ)

                FLD9 = "+ " & ExpTableStru.MDLR
                FLD10 = Format(CDbl(Text840.Text), "##,###,##0.00")
                Printer.CurrentX = FldPnt5
                Printer.CurrentY = CY
                Printer.FontName = "標楷體"
                Printer.FontSize = 11
                Printer.Print(TTL1.Text)

                Printer.FontName = "TIMES NEW ROMAN"
                Printer.CurrentX = FldChr9 - (g.MeasureString("+ ", XFont).Width * 15)
                Printer.CurrentY = CY + 20
                Printer.FontSize = FONTSZ
                Printer.Print(FLD9)

                Printer.CurrentX = FldChr10 + FldLen8 - (g.MeasureString(FLD10, XFont).Width * 15)
                Printer.CurrentY = CY + 20
                Printer.FontSize = FONTSZ
                Printer.Print(FLD10)

                PAGEREST = PAGEREST - LINH - 20
                CY = CY + LINH + 20
            Else  ' 換頁
                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY + 10
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                Printer.Print("PAGE  " & Format(Pag, "####"))

                Printer.CurrentX = 3000
                Printer.CurrentY = CY + 10
                Printer.FontName = "標楷體"
                Printer.FontSize = 10
                Printer.Print("接 下 頁")

                '+++++
                Printer.NewPage()
                Pag = Pag + 1  '下頁加 1
                CX = 300
                CY = 400
                PAGEREST = PAGEHIGH
                MTIT = "2"
                ChineseTitle()
                '+++++

                XFont = New Font("標楷體", 11)
                TTL1.Text = Trim("增加: " + Text839.Text)


                XFont = New Font("TIMES NEW ROMAN", FONTSZ)

                FLD9 = "+ " & ExpTableStru.MDLR
                FLD10 = Format(CDbl(Text840.Text), "##,###,##0.00")
                Printer.CurrentX = FldPnt5
                Printer.CurrentY = CY
                Printer.FontName = "標楷體"
                Printer.FontSize = 11
                Printer.Print(TTL1.Text)

                Printer.FontName = "TIMES NEW ROMAN"
                Printer.CurrentX = FldChr9 - (g.MeasureString("+ ", XFont).Width * 15)
                Printer.CurrentY = CY + 20
                Printer.FontSize = FONTSZ
                Printer.Print(FLD9)

                Printer.CurrentX = FldChr10 + FldLen8 - (g.MeasureString(FLD10, XFont).Width * 15)
                Printer.CurrentY = CY + 20
                Printer.FontSize = FONTSZ
                Printer.Print(FLD10)

                PAGEREST = PAGEREST - LINH - 20
                CY = CY + LINH + 20
            End If
        End If
        '*********************************

        '****** 預付貨款 ***********
        If CDbl(Text841.Text) <> 0 Then
            ' The prepayment row depends only on Text841 being non-zero. It has no description
            ' box, so its label is fixed.
            If PAGEREST > LINH + 20 Then

                XFont = New Font("標楷體", 11)
                TTL1.Text = Trim("預付貨款 :............... ")

                XFont = New Font("TIMES NEW ROMAN", FONTSZ)

                FLD9 = "- " & ExpTableStru.MDLR
                FLD10 = Format(CDbl(Text841.Text), "##,###,##0.00")
                TTL2.Text = FLD9 + FLD10
                Printer.CurrentX = FldPnt5
                Printer.CurrentY = CY
                Printer.FontName = "標楷體"
                Printer.FontSize = 11
                Printer.Print(TTL1.Text)

                Printer.FontName = "TIMES NEW ROMAN"
                ' The currency offset here is measured on "+ ", while the minus sign itself is
                ' part of FLD9.
                Printer.CurrentX = FldChr9 - (g.MeasureString("+ ", XFont).Width * 15)
                Printer.CurrentY = CY + 20
                Printer.FontSize = FONTSZ
                Printer.Print(FLD9)

                Printer.CurrentX = FldChr10 + FldLen8 - (g.MeasureString(FLD10, XFont).Width * 15)
                Printer.CurrentY = CY + 20
                Printer.FontSize = FONTSZ
                Printer.Print(FLD10)

                PAGEREST = PAGEREST - LINH - 20
                CY = CY + LINH + 20
            Else  ' 換頁

                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY + 10
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                Printer.Print("PAGE  " & Format(Pag, "####"))

                Printer.CurrentX = 3000
                Printer.CurrentY = CY + 10
                Printer.FontName = "標楷體"
                Printer.FontSize = 10
                Printer.Print("接 下 頁")

                '+++++
                Printer.NewPage()
                Pag = Pag + 1  '下頁加 1
                CX = 300
                CY = 400
                PAGEREST = PAGEHIGH
                MTIT = "2"
                ChineseTitle()
                '+++++
                XFont = New Font("標楷體", 11)
                TTL1.Text = Trim("預付貨款 :............... ")

                XFont = New Font("TIMES NEW ROMAN", FONTSZ)

                FLD9 = "- " & ExpTableStru.MDLR
                FLD10 = Format(CDbl(Text841.Text), "##,###,##0.00")
                TTL2.Text = FLD9 + FLD10
                Printer.CurrentX = FldPnt5
                Printer.CurrentY = CY
                Printer.FontName = "標楷體"
                Printer.FontSize = 11
                Printer.Print(TTL1.Text)

                Printer.FontName = "TIMES NEW ROMAN"
                Printer.CurrentX = FldChr9 - (g.MeasureString("+ ", XFont).Width * 15)
                Printer.CurrentY = CY + 20
                Printer.FontSize = FONTSZ
                Printer.Print(FLD9)

                Printer.CurrentX = FldChr10 + FldLen8 - (g.MeasureString(FLD10, XFont).Width * 15)
                Printer.CurrentY = CY + 20
                Printer.FontSize = FONTSZ
                Printer.Print(FLD10)

                PAGEREST = PAGEREST - LINH - 20
                CY = CY + LINH + 20
            End If
        End If
        '*********************************

        If CDbl(Text434.Text) <> 0 Or CDbl(Text436.Text) <> 0 Or CDbl(Text438.Text) <> 0 Or CDbl(Text440.Text) <> 0 Or CDbl(Text841.Text) <> 0 Then
            ' The rule line and grand total appear only when Text434, Text436, Text438, Text440 or
            ' Text841 is non-zero. A discount or tax alone leaves the order without a total row.
            ' The deduction and addition rows above print Text834 to Text840, while the total
            ' below reads Text434 to Text440.
            CX = Printer.CurrentX - 100
            TX = FldPnt8
            Printer.FontBold = True
            Printer.DrawWidth = 2   '線的寬度

            ' The separating rule runs from 100 left of the printer's current X to FldPnt8, 30
            ' below CY, at width 2. It takes 30 units of page room.
            Printer.Line(CX, CY + 30, TX, CY + 30, -1, False, False)
            PAGEREST = PAGEREST - 30
            CY = CY + 30
            '****************
            LastOdrAmt = TAMT - OTAMT + TaxAmt - CDbl(Text434.Text) - CDbl(Text436.Text) + CDbl(Text438.Text) + CDbl(Text440.Text) - CDbl(Text841.Text)
            ' LastOdrAmt, set just above, is TAMT − OTAMT + TaxAmt − Text434 − Text436 + Text438 +
            ' Text440 − Text841. Example: 10,000 − 500 + 475 − 200 − 0 + 100 + 0 − 1,000 = 8,875.
            ' The total row needs only more than LINH of room, not LINH + 20.
            If PAGEREST > LINH Then
                XFont = New Font("標楷體", 11)
                ' aa is the label width and bb the width of the dotted leader, currency and
                ' amount, both multiplied by 15 into printer units. Each is measured in the font
                ' it is printed with.
                aa = g.MeasureString("總金額", XFont).Width * 15
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                bb = g.MeasureString(" :............... " & ExpTableStru.MDLR & Format(LastOdrAmt, "##,###,##0.00"), XFont).Width * 15

                TTL1.Text = "總金額"
                TTL2.Text = " :............... " & ExpTableStru.MDLR & Format(LastOdrAmt, "##,###,##0.00")


                '*總金額 *******
                '*********************************
                Printer.CurrentX = FldPnt8 - EaMLen - aa - bb
                ' The label starts at FldPnt8 − EaMLen − aa − bb, so label plus value end at
                ' FldPnt8 − EaMLen. Example: FldPnt8 = 10,000, EaMLen = 500, aa = 900 and bb =
                ' 3,000 put the label at 5,600.
                Printer.CurrentY = CY + 10
                Printer.FontName = "標楷體"
                Printer.FontSize = 11
                Printer.Print(TTL1.Text)

                ' The value starts right after the label, at FldPnt8 − EaMLen − bb, shifted right
                ' by ODRTTLMOV. In the example above, with FONTSZ 11, it starts at 6,500 + 60 =
                ' 6,560.
                Printer.CurrentX = FldPnt8 - EaMLen - bb + ODRTTLMOV
                Printer.CurrentY = CY + 10
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                Printer.Print(TTL2.Text)

                PAGEREST = PAGEREST - LINH
                CY = CY + LINH
            Else  ' 換頁

                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY + 10
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                Printer.Print("PAGE  " & Format(Pag, "####"))

                Printer.CurrentX = 3000
                Printer.CurrentY = CY + 10
                Printer.FontName = "標楷體"
                Printer.FontSize = 10
                Printer.Print("接 下 頁")

                '+++++
                Printer.NewPage()
                Pag = Pag + 1  '下頁加 1
                CX = 300
                CY = 400
                PAGEREST = PAGEHIGH
                MTIT = "2"
                ChineseTitle()
                '+++++
                XFont = New Font("標楷體", 11)
                ' On the new page the total is measured and placed exactly as above.
                aa = g.MeasureString("總金額", XFont).Width * 15
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                bb = g.MeasureString(" :............... " & ExpTableStru.MDLR & Format(LastOdrAmt, "##,###,##0.00"), XFont).Width * 15

                TTL1.Text = "總金額"
                TTL2.Text = " :............... " & ExpTableStru.MDLR & Format(LastOdrAmt, "##,###,##0.00")


                '*總金額 *******
                '*********************************
                Printer.CurrentX = FldPnt8 - EaMLen - aa - bb
                Printer.CurrentY = CY + 10
                Printer.FontName = "標楷體"
                Printer.FontSize = 11
                Printer.Print(TTL1.Text)

                Printer.CurrentX = FldPnt8 - EaMLen - bb + ODRTTLMOV
                Printer.CurrentY = CY + 10
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                Printer.Print(TTL2.Text)

                PAGEREST = PAGEREST - LINH
                CY = CY + LINH
            End If
            '************************************************************
            '************** 雙括號
            '************************************************************
            If PAGEREST > LINH Then
                XFont = New Font("標楷體", 11)
                aa = g.MeasureString("總金額", XFont).Width * 15
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                bb = g.MeasureString(" :............... " & ExpTableStru.MDLR & Format(LastOdrAmt, "##,###,##0.00"), XFont).Width * 15


                ' This branch starts 2 units further left than the page-break branch below, which
                ' leaves out the − 2.
                Printer.CurrentX = FldPnt8 - EaMLen - 2 - aa - bb
                Printer.CurrentY = CY

                CX = Printer.CurrentX - 100
                TX = FldPnt8

                Printer.FontBold = True
                Printer.DrawWidth = 4   '線的寬度
                Printer.Line(CX, CY + 30, TX, CY + 30, -1, False, False)

                Printer.Line(CX, CY + 100, TX, CY + 100, -1, False, False)
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH
            Else  ' 換頁
                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY + 10
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                Printer.Print("PAGE  " & Format(Pag, "####"))

                Printer.CurrentX = 3000
                Printer.CurrentY = CY + 10
                Printer.FontName = "標楷體"
                Printer.FontSize = 10
                Printer.Print("接 下 頁")

                '+++++
                Printer.NewPage()
                Pag = Pag + 1  '下頁加 1
                CX = 300
                CY = 400
                PAGEREST = PAGEHIGH
                MTIT = "2"
                ChineseTitle()
                '+++++
                XFont = New Font("標楷體", 11)
                aa = g.MeasureString("總金額", XFont).Width * 15
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                bb = g.MeasureString(" :............... " & ExpTableStru.MDLR & Format(LastOdrAmt, "##,###,##0.00"), XFont).Width * 15


                Printer.CurrentX = FldPnt8 - EaMLen - aa - bb
                Printer.CurrentY = CY

                CX = Printer.CurrentX - 100
                TX = FldPnt8

                Printer.FontBold = True
                Printer.DrawWidth = 4   '線的寬度
                Printer.Line(CX, CY + 30, TX, CY + 30, -1, False, False)

                Printer.Line(CX, CY + 100, TX, CY + 100, -1, False, False)
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH
            End If
            ' One more LINH of space follows the total block, on top of the row the underline
            ' used.
            PAGEREST = PAGEREST - LINH
            CY = CY + LINH
        End If
        '*********************************
        '備註條款
        Dim MTLin1 As Double
        Dim MaxLen As Object
        ' The shipping-mark block is skipped entirely for ELLEVAN orders. The remark clauses below
        ' print for every case type.
        If ProSinMdl01.CaseType <> "ELLEVAN" Then
            MaxLen = 0  ' 自定單
            ' MaxLen becomes the widest right-hand shipping-mark text, Text812 to Text821,
            ' measured with XFont. At this point XFont is the Times New Roman amount font set by
            ' the last amount row. Me.Controls looks each box up by name among the form's direct
            ' child controls, so a missing name yields Nothing and reading its Text fails.
            For MTLin1 = 2 To 11
                If g.MeasureString(Me.Controls("Text8" & (CStr(MTLin1 + 10))).Text, XFont).Width * 15 > MaxLen Then
                    MaxLen = g.MeasureString(Me.Controls("Text8" & (CStr(MTLin1 + 10))).Text, XFont).Width * 15
                End If

            Next
            ' bb now holds a fixed 900 offset for the right column. The right-hand texts start at
            ' FldPnt8 − MaxLen − 900, so the widest one ends 900 short of FldPnt8.
            bb = 900
            For MTLin1 = 2 To 11
                ' Any remark box from Text73 to Text712 that still shows the default text
                ' "TextBox1" is cleared. Those boxes then count as empty here and in the clause
                ' loop below.
                If Trim(Me.Controls("Text7" & (CStr(MTLin1 + 1))).Text) = "TextBox1" Then
                    Me.Controls("Text7" & (CStr(MTLin1 + 1))).Text = ""
                End If
                ' Pair MTLin1 uses Text8 + MTLin1 on the left (Text82 to Text811) and Text8 +
                ' (MTLin1 + 10) on the right (Text812 to Text821). A pair prints when either side
                ' has text.
                If Trim(Me.Controls("Text8" & (CStr(MTLin1))).Text) <> "" Or Trim(Me.Controls("Text8" & (CStr(MTLin1 + 10))).Text) <> "" Then
                    ' The headings print only together with the first pair. If Text82 and Text812
                    ' are both blank, the later pairs print without headings.
                    If MTLin1 = 2 Then
                        '*********************************************************************************************
                        If PAGEREST > LINH Then
                            Printer.CurrentX = FldPnt1
                            Printer.CurrentY = CY

                            Printer.FontName = "標楷體"
                            Printer.FontSize = 11
                            Printer.Print("裝船嘜頭:")

                            Printer.DrawWidth = 3  ' 寬度

                            ' The side-mark heading sits at FldPnt8 − MaxLen − bb / 5, which is
                            ' 720 to the right of where the right-hand texts start. Example:
                            ' FldPnt8 = 10,000 and MaxLen = 2,400 put the heading at 7,420 and the
                            ' texts at 6,700.
                            Printer.CurrentX = FldPnt8 - MaxLen - (bb / 5)
                            Printer.CurrentY = CY

                            Printer.Print(" 側嘜:")

                            ' The heading row takes LINH plus an extra 100 of space before the
                            ' first pair.
                            PAGEREST = PAGEREST - LINH - 100
                            CY = CY + LINH + 100
                        Else        ' 換版
                            Printer.CurrentX = FldPnt1
                            Printer.CurrentY = CY + 10
                            Printer.FontName = "TIMES NEW ROMAN"
                            Printer.FontSize = FONTSZ
                            Printer.Print("PAGE  " & Format(Pag, "####"))

                            Printer.CurrentX = 3000
                            Printer.CurrentY = CY + 10
                            Printer.FontName = "標楷體"
                            Printer.FontSize = 10
                            Printer.Print("接 下 頁")

                            '+++++
                            Printer.NewPage()
                            Pag = Pag + 1  '下頁加 1
                            CX = 300
                            CY = 400
                            PAGEREST = PAGEHIGH
                            MTIT = "2"
                            ChineseTitle()
                            '+++++

                            Printer.CurrentX = FldPnt1
                            Printer.CurrentY = CY

                            Printer.FontName = "標楷體"
                            Printer.FontSize = 11
                            Printer.Print("裝船嘜頭:")

                            Printer.DrawWidth = 3  ' 寬度

                            Printer.CurrentX = FldPnt8 - MaxLen - (bb / 5)
                            Printer.CurrentY = CY + 10
                            Printer.FontName = "標楷體"
                            Printer.FontSize = 11
                            Printer.Print(" 側嘜:")

                            PAGEREST = PAGEREST - LINH - 100
                            CY = CY + LINH + 100
                        End If
                        '*********************
                    End If
                    '******************************************************************************
                    If PAGEREST > LINH Then
                        ' The left text prints in size 10. The right text uses Times New Roman at
                        ' FONTSZ, the font MaxLen was measured with, so the widest right-hand
                        ' entry ends exactly 900 before FldPnt8.
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY
                        Printer.FontName = "TIMES NEW ROMAN"
                        Printer.FontSize = 10
                        Printer.Print(Me.Controls("Text8" & (CStr(MTLin1))).Text)

                        '*右邊
                        Printer.CurrentX = FldPnt8 - MaxLen - (bb)
                        Printer.CurrentY = CY
                        Printer.FontName = "TIMES NEW ROMAN"
                        Printer.FontSize = FONTSZ
                        Printer.Print(Me.Controls("Text8" & (CStr(MTLin1 + 10))).Text)


                        PAGEREST = PAGEREST - LINH
                        CY = CY + LINH
                    Else  '換頁
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY + 10
                        Printer.FontName = "TIMES NEW ROMAN"
                        Printer.FontSize = FONTSZ
                        Printer.Print("PAGE  " & Format(Pag, "####"))

                        Printer.CurrentX = 3000
                        Printer.CurrentY = CY + 10
                        Printer.FontName = "標楷體"
                        Printer.FontSize = 10
                        Printer.Print("接 下 頁")

                        '+++++
                        Printer.NewPage()
                        Pag = Pag + 1  '下頁加 1
                        CX = 300
                        CY = 400
                        PAGEREST = PAGEHIGH
                        MTIT = "2"
                        ChineseTitle()
                        '+++++

                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY
                        Printer.FontName = "TIMES NEW ROMAN"
                        Printer.FontSize = 10
                        Printer.Print(Me.Controls("Text8" & (CStr(MTLin1))).Text)

                        '*右邊
                        Printer.CurrentX = FldPnt8 - MaxLen - (bb)
                        Printer.CurrentY = CY
                        Printer.FontName = "TIMES NEW ROMAN"
                        Printer.FontSize = FONTSZ
                        Printer.Print(Me.Controls("Text8" & (CStr(MTLin1 + 10))).Text)
                        '+++++
                        PAGEREST = PAGEREST - LINH
                        CY = CY + LINH
                    End If
                End If
            Next
        End If
        ' The clause loop runs for every case type over Text73 to Text730. Each non-blank box
        ' prints on its own line in list order, and blank boxes leave no gap.
        For MTLin1 = 2 To 29
            If Trim(Me.Controls("Text7" & (CStr(MTLin1 + 1))).Text) = "TextBox1" Then
                Me.Controls("Text7" & (CStr(MTLin1 + 1))).Text = ""
            End If
            If Trim(Me.Controls("Text7" & (CStr(MTLin1 + 1))).Text) <> "" And Trim(Me.Controls("Text7" & (CStr(MTLin1 + 1))).Text) <> "TextBox1" Then
                ' The 附註條款 heading and its underline appear only when Text73, the first clause, is
                ' filled.
                If MTLin1 = 2 Then
                    '*********************************************************************************************
                    If PAGEREST > LINH Then
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY

                        Printer.FontName = "標楷體"
                        Printer.FontSize = 11
                        Printer.Print("附註條款:")

                        Printer.DrawWidth = 3  ' 寬度
                        ' The heading underline is 2,000 wide from FldPnt1, drawn LINH + 10 below
                        ' CY. It falls inside the LINH + 100 that the heading row consumes.
                        Printer.Line(FldPnt1, CY + LINH + 10, FldPnt1 + 2000, CY + LINH + 10, -1, False, False)
                        PAGEREST = PAGEREST - LINH - 100
                        CY = CY + LINH + 100
                    Else        ' 換版
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY + 10
                        Printer.FontName = "TIMES NEW ROMAN"
                        Printer.FontSize = FONTSZ
                        Printer.Print("PAGE  " & Format(Pag, "####"))

                        Printer.CurrentX = 3000
                        Printer.CurrentY = CY + 10
                        Printer.FontName = "標楷體"
                        Printer.FontSize = 10
                        Printer.Print("接 下 頁")

                        '+++++
                        Printer.NewPage()
                        Pag = Pag + 1  '下頁加 1
                        CX = 300
                        CY = 400
                        PAGEREST = PAGEHIGH
                        MTIT = "2"
                        ChineseTitle()
                        '+++++

                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY

                        Printer.FontName = "標楷體"
                        Printer.FontSize = 11
                        Printer.Print("附註條款:")

                        Printer.DrawWidth = 3  ' 寬度
                        Printer.Line(FldPnt1, CY + LINH + 10, FldPnt1 + 2000, CY + LINH + 10, -1, False, False)
                        PAGEREST = PAGEREST - LINH - 100
                        CY = CY + LINH + 100

                    End If
                    '*********************
                End If
                '******************************************************************************
                If PAGEREST > LINH Then
                    ' Clauses print in 標楷體 at FONTSZ here, but at size 10 after a page break.
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY
                    Printer.FontName = "標楷體"
                    Printer.FontSize = FONTSZ
                    Printer.Print(Me.Controls("Text7" & CStr(MTLin1 + 1)).Text)
                    PAGEREST = PAGEREST - LINH
                    CY = CY + LINH
                Else  '換頁
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY + 10
                    Printer.FontName = "TIMES NEW ROMAN"
                    Printer.FontSize = FONTSZ
                    Printer.Print("PAGE  " & Format(Pag, "####"))

                    Printer.CurrentX = 3000
                    Printer.CurrentY = CY + 10
                    Printer.FontName = "標楷體"
                    Printer.FontSize = 10
                    Printer.Print("接 下 頁")

                    '+++++
                    Printer.NewPage()
                    Pag = Pag + 1  '下頁加 1
                    CX = 300
                    CY = 400
                    PAGEREST = PAGEHIGH
                    MTIT = "2"
                    ChineseTitle()
                    '+++++

                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY
                    Printer.FontName = "標楷體"
                    Printer.FontSize = 10
                    Printer.Print(Me.Controls("Text7" & CStr(MTLin1 + 1)).Text)

                    PAGEREST = PAGEREST - LINH
                    CY = CY + LINH
                End If
            End If
        Next

        ' One more blank line separates the clauses from the signature area.
        PAGEREST = PAGEREST - LINH
        CY = CY + LINH
        '****************************************************************
        If ProSinMdl01.HavePic = "Y" Then
            ' When an image file was found, it takes the place of the drawn sign-off grid. The
            ' Bitmap constructor raises an error if the file cannot be read as an image. No room
            ' check is made: the image is drawn 400 below CY on the current page.
            Dim PicYYX As New Bitmap(ProSinMdl01.PicFileName)
            Printer.ScaleMode = 1  ' twips
            ' Pixel sizes and PicLeft are turned into printer units by multiplying by 15, and
            ' PicRateW and PicRateH then scale the drawn size. Example: a 200 × 100 pixel image
            ' with rates 1.5 and 1 is drawn 4,500 wide and 1,500 high. PicLeft is overwritten with
            ' its scaled value.
            ProSinMdl01.PicHeight = PicYYX.Height * 15
            ProSinMdl01.PicWidth = PicYYX.Width * 15
            ProSinMdl01.PicLeft = ProSinMdl01.PicLeft * 15

            Printer.CurrentX = 300
            Printer.CurrentY = CY + 400
            Printer.FontBold = True

            ' The image is placed at X = 300 + PicLeft and Y = CY + 400, with the scaled width and
            ' height computed above.
            Printer.PaintPicture(PicYYX, Printer.CurrentX + ProSinMdl01.PicLeft, Printer.CurrentY, ProSinMdl01.PicWidth * ProSinMdl01.PicRateW, ProSinMdl01.PicHeight * ProSinMdl01.PicRateH)

        ElseIf ProSinMdl01.CaseType = "RT" Then
            ' The RT layout splits FldPnt8 − FldPnt1 into sevenths and adds 400 to each inner
            ' edge. Example: FldPnt1 = 400 and FldPnt8 = 11,300 give a width of 10,900, so FLD2 ≈
            ' 2,082, FLD3 ≈ 3,763, FLD4 ≈ 5,445, FLD5 ≈ 5,959, FLD6 ≈ 7,641 and FLD7 ≈ 9,478. The
            ' gap between FLD4 and FLD5 separates the two boxes.
            FLD1 = FldPnt1
            FLD2 = ((FldPnt8 - FldPnt1) / 7 * 1.08) + 400
            FLD3 = ((FldPnt8 - FldPnt1) / 7 * 2.16) + 400
            FLD4 = ((FldPnt8 - FldPnt1) / 7 * 3.24) + 400
            FLD5 = ((FldPnt8 - FldPnt1) / 7 * 3.57) + 400
            FLD6 = ((FldPnt8 - FldPnt1) / 7 * 4.65) + 400
            FLD7 = ((FldPnt8 - FldPnt1) / 7 * 5.83) + 400
            FLD8 = FldPnt8
            ' LINH is set to 275 in the shared field, so any printing done after this method uses
            ' that line height.
            LINH = 275

            Printer.FontName = "標楷體"
            Printer.FontSize = 12

            ' Needs seven rows of room: 7 × 275 = 1,925. The box is then pinned near the page
            ' bottom at PAGEHIGH + 400 − 1,925, rather than placed at CY, and it is six rows
            ' (1,650) tall.
            If PAGEREST >= LINH * 7 Then
                Printer.CurrentX = FLD1
                Printer.CurrentY = PAGEHIGH + 400 - (LINH * 7)
                CY = Printer.CurrentY


                ' Each box gets a heavy outline, thin lines under the heading row and above the
                ' role row, and two inner verticals that split the middle rows into three cells.
                Printer.DrawWidth = 4   '線的寬度
                Printer.Line(FLD1, CY, FLD4, CY, -1, False, False)
                Printer.Line(FLD1, CY + (LINH * 6), FLD4, CY + (LINH * 6), -1, False, False)
                Printer.Line(FLD1, CY, FLD1, CY + (LINH * 6), -1, False, False)
                Printer.Line(FLD4, CY, FLD4, CY + (LINH * 6), -1, False, False)

                Printer.Line(FLD5, CY, FLD8, CY, -1, False, False)
                Printer.Line(FLD5, CY + (LINH * 6), FLD8, CY + (LINH * 6), -1, False, False)
                Printer.Line(FLD5, CY, FLD5, CY + (LINH * 6), -1, False, False)
                Printer.Line(FLD8, CY, FLD8, CY + (LINH * 6), -1, False, False)

                Printer.DrawWidth = 2   '線的寬度
                Printer.Line(FLD1, CY + LINH, FLD4, CY + LINH, -1, False, False)
                Printer.Line(FLD1, CY + (LINH * 5), FLD4, CY + (LINH * 5), -1, False, False)

                Printer.Line(FLD5, CY + LINH, FLD8, CY + LINH, -1, False, False)
                Printer.Line(FLD5, CY + (LINH * 5), FLD8, CY + (LINH * 5), -1, False, False)

                Printer.Line(FLD2, CY + LINH, FLD2, CY + (LINH * 6), -1, False, False)
                Printer.Line(FLD3, CY + LINH, FLD3, CY + (LINH * 6), -1, False, False)

                Printer.Line(FLD6, CY + LINH, FLD6, CY + (LINH * 6), -1, False, False)
                Printer.Line(FLD7, CY + LINH, FLD7, CY + (LINH * 6), -1, False, False)

                ' The seller box is on the left and the buyer box on the right. Headings go in the
                ' top row and the three role names in the bottom row, each 50 right of its cell
                ' edge and 10 below the row top.
                Printer.CurrentX = FLD1 + 50
                Printer.CurrentY = CY + 10
                Printer.Print("  賣  方  簽  印")
                Printer.CurrentX = FLD5 + 50
                Printer.CurrentY = CY + 10
                Printer.Print("  買  方  簽  印")

                Printer.CurrentX = FLD1 + 50
                Printer.CurrentY = CY + (LINH * 5) + 10
                Printer.Print(" 主  管")
                Printer.CurrentX = FLD2 + 50
                Printer.CurrentY = CY + (LINH * 5) + 10
                Printer.Print(" 業  務")
                Printer.CurrentX = FLD3 + 50
                Printer.CurrentY = CY + (LINH * 5) + 10
                Printer.Print(" 出  貨")

                Printer.CurrentX = FLD5 + 50
                Printer.CurrentY = CY + (LINH * 5) + 10
                Printer.Print(" 主  管")
                Printer.CurrentX = FLD6 + 50
                Printer.CurrentY = CY + (LINH * 5) + 10
                Printer.Print(" 業  務")
                Printer.CurrentX = FLD7 + 50
                Printer.CurrentY = CY + (LINH * 5) + 10
                Printer.Print(" 出  貨")
            Else
                ' Without enough room, the footer and a new page come first. The boxes are then
                ' drawn from CY as it stands after ChineseTitle, not pinned to the bottom. Each
                ' line and label sets its own coordinates, so the CurrentY of CY + 500 set below
                ' does not place them.
                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY + 10
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = 10
                Printer.Print("PAGE  " & Format(Pag, "####"))

                Printer.CurrentX = 3000
                Printer.CurrentY = CY + 10
                Printer.FontName = "標楷體"
                Printer.FontSize = 10
                Printer.Print("接 下 頁")

                '+++++
                Printer.NewPage()
                Pag = Pag + 1  '下頁加 1
                CX = 300
                CY = 400
                PAGEREST = PAGEHIGH
                MTIT = "2"
                ChineseTitle()
                Printer.CurrentX = FLD1
                Printer.CurrentY = CY + 500
                Printer.DrawWidth = 4   '線的寬度
                Printer.Line(FLD1, CY, FLD4, CY, -1, False, False)
                Printer.Line(FLD1, CY + (LINH * 6), FLD4, CY + (LINH * 6), -1, False, False)
                Printer.Line(FLD1, CY, FLD1, CY + (LINH * 6), -1, False, False)
                Printer.Line(FLD4, CY, FLD4, CY + (LINH * 6), -1, False, False)

                Printer.Line(FLD5, CY, FLD8, CY, -1, False, False)
                Printer.Line(FLD5, CY + (LINH * 6), FLD8, CY + (LINH * 6), -1, False, False)
                Printer.Line(FLD5, CY, FLD5, CY + (LINH * 6), -1, False, False)
                Printer.Line(FLD8, CY, FLD8, CY + (LINH * 6), -1, False, False)

                Printer.DrawWidth = 2   '線的寬度
                Printer.Line(FLD1, CY + LINH, FLD4, CY + LINH, -1, False, False)
                Printer.Line(FLD1, CY + (LINH * 5), FLD4, CY + (LINH * 5), -1, False, False)

                Printer.Line(FLD5, CY + LINH, FLD8, CY + LINH, -1, False, False)
                Printer.Line(FLD5, CY + (LINH * 5), FLD8, CY + (LINH * 5), -1, False, False)

                Printer.Line(FLD2, CY + LINH, FLD2, CY + (LINH * 6), -1, False, False)
                Printer.Line(FLD3, CY + LINH, FLD3, CY + (LINH * 6), -1, False, False)

                Printer.Line(FLD6, CY + LINH, FLD6, CY + (LINH * 6), -1, False, False)
                Printer.Line(FLD7, CY + LINH, FLD7, CY + (LINH * 6), -1, False, False)

                Printer.CurrentX = FLD1 + 50
                Printer.CurrentY = CY + 10
                Printer.Print("  賣  方  簽  印")
                Printer.CurrentX = FLD5 + 50
                Printer.CurrentY = CY + 10
                Printer.Print("  買  方  簽  印")

                Printer.CurrentX = FLD1 + 50
                Printer.CurrentY = CY + (LINH * 5) + 10
                Printer.Print(" 主  管")
                Printer.CurrentX = FLD2 + 50
                Printer.CurrentY = CY + (LINH * 5) + 10
                Printer.Print(" 業  務")
                Printer.CurrentX = FLD3 + 50
                Printer.CurrentY = CY + (LINH * 5) + 10
                Printer.Print(" 出  貨")

                Printer.CurrentX = FLD5 + 50
                Printer.CurrentY = CY + (LINH * 5) + 10
                Printer.Print(" 主  管")
                Printer.CurrentX = FLD6 + 50
                Printer.CurrentY = CY + (LINH * 5) + 10
                Printer.Print(" 業  務")
                Printer.CurrentX = FLD7 + 50
                Printer.CurrentY = CY + (LINH * 5) + 10
                Printer.Print(" 出  貨")
            End If

        Else
            ' The default layout splits the width into ninths, with the same + 400 offset. The
            ' buyer box spans FLD1 to FLD5 and the seller box FLD6 to FLD10, each with four cells;
            ' FLD9 and FLD10 are reused here as X coordinates. Example: a width of 10,900 gives
            ' ninths of about 1,211, so FLD2 ≈ 1,611, FLD5 ≈ 5,244, FLD6 ≈ 6,456 and FLD9 ≈
            ' 10,089.
            FLD1 = FldPnt1
            FLD2 = ((FldPnt8 - FldPnt1) / 9 * 1) + 400
            FLD3 = ((FldPnt8 - FldPnt1) / 9 * 2) + 400
            FLD4 = ((FldPnt8 - FldPnt1) / 9 * 3) + 400
            FLD5 = ((FldPnt8 - FldPnt1) / 9 * 4) + 400
            FLD6 = ((FldPnt8 - FldPnt1) / 9 * 5) + 400
            FLD7 = ((FldPnt8 - FldPnt1) / 9 * 6) + 400
            FLD8 = ((FldPnt8 - FldPnt1) / 9 * 7) + 400
            FLD9 = ((FldPnt8 - FldPnt1) / 9 * 8) + 400
            FLD10 = FldPnt8
            LINH = 275

            Printer.FontName = "標楷體"
            Printer.FontSize = 12
            ' LAUREL needs only four rows of room (4 × 275 = 1,100), while the box is still six
            ' rows (1,650) tall. Pinned at PAGEHIGH + 400 − 1,100, it therefore reaches 550 below
            ' PAGEHIGH + 400. Every other case type reserves seven rows, as in the RT layout.
            If ProSinMdl01.CaseType = "LAUREL" Then
                SignSpaceLin = 4
            Else
                SignSpaceLin = 7
            End If

            If PAGEREST >= LINH * SignSpaceLin Then
                Printer.CurrentX = FLD1
                ' Both branches compute the same Y; only SignSpaceLin differs between case types.
                If ProSinMdl01.CaseType = "LAUREL" Then
                    Printer.CurrentY = PAGEHIGH + 400 - (LINH * SignSpaceLin)
                Else
                    Printer.CurrentY = PAGEHIGH + 400 - (LINH * SignSpaceLin)
                End If
                CY = Printer.CurrentY


                Printer.DrawWidth = 4   '線的寬度
                Printer.Line(FLD1, CY, FLD5, CY, -1, False, False)
                Printer.Line(FLD1, CY + (LINH * 6), FLD5, CY + (LINH * 6), -1, False, False)
                Printer.Line(FLD1, CY, FLD1, CY + (LINH * 6), -1, False, False)
                Printer.Line(FLD5, CY, FLD5, CY + (LINH * 6), -1, False, False)

                Printer.Line(FLD6, CY, FLD10, CY, -1, False, False)
                Printer.Line(FLD6, CY + (LINH * 6), FLD10, CY + (LINH * 6), -1, False, False)
                Printer.Line(FLD6, CY, FLD6, CY + (LINH * 6), -1, False, False)
                Printer.Line(FLD10, CY, FLD10, CY + (LINH * 6), -1, False, False)

                Printer.DrawWidth = 2   '線的寬度
                Printer.Line(FLD1, CY + LINH, FLD5, CY + LINH, -1, False, False)
                Printer.Line(FLD1, CY + (LINH * 5), FLD5, CY + (LINH * 5), -1, False, False)

                Printer.Line(FLD6, CY + LINH, FLD10, CY + LINH, -1, False, False)
                Printer.Line(FLD6, CY + (LINH * 5), FLD10, CY + (LINH * 5), -1, False, False)

                Printer.Line(FLD2, CY + LINH, FLD2, CY + (LINH * 6), -1, False, False)
                Printer.Line(FLD3, CY + LINH, FLD3, CY + (LINH * 6), -1, False, False)
                Printer.Line(FLD4, CY + LINH, FLD4, CY + (LINH * 6), -1, False, False)

                Printer.Line(FLD7, CY + LINH, FLD7, CY + (LINH * 6), -1, False, False)
                Printer.Line(FLD8, CY + LINH, FLD8, CY + (LINH * 6), -1, False, False)
                Printer.Line(FLD9, CY + LINH, FLD9, CY + (LINH * 6), -1, False, False)

                ' Here the buyer box is on the left and the seller box on the right, the reverse
                ' of the RT layout. Each box has four role names in its bottom row, placed 50
                ' right of the cell edges FLD1 to FLD4 and FLD6 to FLD9.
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
            Else
                ' As in the RT layout, after a page break the boxes are drawn from CY as left by
                ' ChineseTitle, and CurrentY does not affect their placement.
                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY + 10
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = 10
                Printer.Print("PAGE  " & Format(Pag, "####"))


                Printer.CurrentX = 3000
                Printer.CurrentY = CY + 10
                Printer.FontName = "標楷體"
                Printer.FontSize = 10
                Printer.Print("接 下 頁")

                '+++++
                Printer.NewPage()
                Pag = Pag + 1  '下頁加 1
                CX = 300
                CY = 400
                PAGEREST = PAGEHIGH
                MTIT = "2"
                ChineseTitle()
                Printer.CurrentX = FLD1
                Printer.CurrentY = CY + 500
                Printer.DrawWidth = 4   '線的寬度
                Printer.Line(FLD1, CY, FLD5, CY, -1, False, False)
                Printer.Line(FLD1, CY + (LINH * 6), FLD5, CY + (LINH * 6), -1, False, False)
                Printer.Line(FLD1, CY, FLD1, CY + (LINH * 6), -1, False, False)
                Printer.Line(FLD5, CY, FLD5, CY + (LINH * 6), -1, False, False)

                Printer.Line(FLD6, CY, FLD10, CY, -1, False, False)
                Printer.Line(FLD6, CY + (LINH * 6), FLD10, CY + (LINH * 6), -1, False, False)
                Printer.Line(FLD6, CY, FLD6, CY + (LINH * 6), -1, False, False)
                Printer.Line(FLD10, CY, FLD10, CY + (LINH * 6), -1, False, False)

                Printer.DrawWidth = 2   '線的寬度
                Printer.Line(FLD1, CY + LINH, FLD5, CY + LINH, -1, False, False)
                Printer.Line(FLD1, CY + (LINH * 5), FLD5, CY + (LINH * 5), -1, False, False)

                Printer.Line(FLD6, CY + LINH, FLD10, CY + LINH, -1, False, False)
                Printer.Line(FLD6, CY + (LINH * 5), FLD10, CY + (LINH * 5), -1, False, False)

                Printer.Line(FLD2, CY + LINH, FLD2, CY + (LINH * 6), -1, False, False)
                Printer.Line(FLD3, CY + LINH, FLD3, CY + (LINH * 6), -1, False, False)
                Printer.Line(FLD4, CY + LINH, FLD4, CY + (LINH * 6), -1, False, False)

                Printer.Line(FLD7, CY + LINH, FLD7, CY + (LINH * 6), -1, False, False)
                Printer.Line(FLD8, CY + LINH, FLD8, CY + (LINH * 6), -1, False, False)
                Printer.Line(FLD9, CY + LINH, FLD9, CY + (LINH * 6), -1, False, False)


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

        End If

    End Sub
End Class
