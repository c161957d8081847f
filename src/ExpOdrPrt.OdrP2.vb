' Prints the closing section of an order through the PowerPacks Printer: the order amount,
' discount, tax, up to two deductions and two additions, a prepayment, an underlined grand total,
' shipping marks, remark lines, and finally either a signature image or a drawn signature grid.
' Layout rests on shared fields: each row adds its height to CY, subtracts the same amount from
' PAGEREST, and PAGEREST is tested before the row prints. When a row does not fit, a repeated
' page-break sequence prints a footer, starts a new page, calls ChineseTitle and reprints the row.
' The logo record is looked up first because its outcome, HavePic, selects the final block.
Imports Microsoft.VisualBasic.PowerPacks
Imports ADODB
Imports VB = Microsoft.VisualBasic
Partial Public Class ExpOdrPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads TAMT, ZZD, FONTSZ, LINH, PAGEHIGH, PAGEREST, CY, Pag, ExpTableStru.MDLR and the column
    ''' positions FldPnt1, FldPnt5, FldPnt8, FldChr9, FldChr10, FldLen8 and EaMLen before assigning
    ''' any of them, so the caller must set them first. On return, CY, PAGEREST, Pag and LINH hold
    ''' the values left by everything printed here.
    ''' </summary>
    Sub OdrP2()
        ' TTL1 and TTL2 are recreated on each call and serve only as holders for label text. Their
        ' alignment has no effect on the printout, because every Printer.Print below sets its
        ' position explicitly through CurrentX and CurrentY.
        TTL1 = New TextBox
        TTL2 = New TextBox
        TTL1.Text = ""
        TTL2.Text = ""
        TTL1.TextAlign = HorizontalAlignment.Left
        TTL2.TextAlign = HorizontalAlignment.Right
        ' HavePic is cleared first so a picture found on an earlier call cannot carry over into
        ' this one. It becomes "Y" only when both the database record and an image file are found
        ' below.
        ProSinMdl01.HavePic = ""
        CallSignFile()
        ' English prints use the fixed key ORDENSIGN and fixed file names. Every other language
        ' picks its key and its file base from TutorStatus further down.
        If ProSinMdl01.PrintLang = "EN" Then
            ' ADO raises an error on Requery or Seek if Rs29 is not open, so Rs29 must already be
            ' open when this code runs. Seek needs Index set first; it stops on the first row
            ' whose PICNAME equals the key, or leaves the recordset at EOF when no row matches.
            Rs29.Requery()
            Rs29.Index = "PICNAME"
            Rs29.Seek("ORDENSIGN", SeekEnum.adSeekFirstEQ)
            If Not Rs29.EOF Then
                ' The record supplies the scale factors PicRateW and PicRateH and the horizontal
                ' offset PicLeft, which PaintPicture uses at the end of the method.
                ProSinMdl01.LogoName = Trim(Rs29.Fields("PICNAME").Value)
                ProSinMdl01.PicRateW = Rs29.Fields("PICPRATEWIDTH").Value
                ProSinMdl01.PicRateH = Rs29.Fields("PICPRATEHEIGHT").Value
                ProSinMdl01.PicLeft = Rs29.Fields("PICPLEFT").Value
                ProSinMdl01.PicTop = Rs29.Fields("PICPTOP").Value
                ' Dir returns an empty string for a missing file, so the first extension that
                ' exists wins, tried in the order BMP, PNG, JPG. If none exists, HavePic stays
                ' empty and the drawn signature grid is printed instead, even though the record
                ' was found.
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
            ' After this point Rs29 and Conn29 are closed and RsOp29 is set to "N". Any later code
            ' that reads Rs29 has to reopen it.
            Rs29.Close()
            Conn29.Close()
            RsOp29 = "N"
        Else
            ' A TutorStatus of "Y" or "X" selects the ORDERSAMPLE record and file base; any other
            ' value selects ORDERSIGN. PicName2 holds the path without an extension so that the
            ' three extensions can be appended below.
            If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
                ProSinMdl01.LogoName = "ORDERSAMPLE"
                ProSinMdl01.PicName2 = "C:\TOPEXP\ORDERSAMPLE"
            Else
                ProSinMdl01.LogoName = "ORDERSIGN"
                ProSinMdl01.PicName2 = "C:\TOPEXP\ORDERSIGN"
            End If
            Rs29.Requery()
            Rs29.Index = "PICNAME"
            ' This is the same lookup as the English branch, keyed by the LogoName chosen above.
            ' On a match, LogoName is replaced by the trimmed stored name.
            Rs29.Seek(ProSinMdl01.LogoName, SeekEnum.adSeekFirstEQ)
            If Not Rs29.EOF Then
                ProSinMdl01.LogoName = Trim(Rs29.Fields("PICNAME").Value)
                ProSinMdl01.PicRateW = Rs29.Fields("PICPRATEWIDTH").Value
                ProSinMdl01.PicRateH = Rs29.Fields("PICPRATEHEIGHT").Value
                ProSinMdl01.PicLeft = Rs29.Fields("PICPLEFT").Value
                ProSinMdl01.PicTop = Rs29.Fields("PICPTOP").Value
                ' Example: with PicName2 = C:\TOPEXP\ORDERSIGN and only ORDERSIGN.PNG on disk, the
                ' BMP test fails and the PNG test succeeds. PicFileName then becomes
                ' C:\TOPEXP\ORDERSIGN.PNG and HavePic becomes "Y".
                If Trim(Dir(ProSinMdl01.PicName2 + ".BMP")) <> "" Then
                    ProSinMdl01.PicFileName = ProSinMdl01.PicName2 + ".BMP"
                    ProSinMdl01.HavePic = "Y"
                Else
                    If Trim(Dir(ProSinMdl01.PicName2 + ".PNG")) <> "" Then
                        ProSinMdl01.PicFileName = ProSinMdl01.PicName2 + ".PNG"
                        ProSinMdl01.HavePic = "Y"
                    Else
                        If Trim(Dir(ProSinMdl01.PicName2 + ".JPG")) <> "" Then
                            ProSinMdl01.PicFileName = ProSinMdl01.PicName2 + ".JPG"
                            ProSinMdl01.HavePic = "Y"
                        End If
                    End If
                End If
                Rs29.Close()
                Conn29.Close()
                RsOp29 = "N"
            End If
        End If
        Dim I As Double
        Dim FontSzie As Object
        ' FontSzie is an extra shift to the right applied to the grand-total value text: 60 when
        ' FONTSZ is 11, otherwise 45.
        If FONTSZ = 11 Then
            FontSzie = 60
        Else
            FontSzie = 45
        End If
        ' Only the CHOITEMPRT form refreshes the discount texts Text70 and Text71. Other forms
        ' keep whatever those boxes already hold, and Text70 is still used in the discount label
        ' further down.
        If ExpTableStru.PRTFORM = "CHOITEMPRT" Then
            If ZZD <> 0 Then
                ' Pads the percentage to 5 characters and the amount to 13 so they right-align.
                ' Example: ZZD = 12.5 formats as "12.5", which gets one leading space plus "%".
                ' With TAMT = 10,000 the amount 1,250 formats as "1,250.00" (8 characters) and
                ' gets five leading spaces. Text longer than the width would pass a negative count
                ' to Space, which raises an error.
                Text70.Text = VB.Space(5 - VB.Len(VB.Trim(VB.Format(ZZD, "##.##")))) & VB.Trim(VB.Format(ZZD, "##.##")) & "%"
                Text71.Text = VB.Space(13 - VB.Len(VB.Trim(VB.Format(TAMT * ZZD / 100, "##,###,##0.00")))) & VB.Trim(VB.Format(TAMT * ZZD / 100, "##,###,##0.00"))
            End If
        End If
        ' Each amount row needs more than LINH + 20 of remaining height; for example, LINH = 250
        ' requires PAGEREST above 270. The Else branch is the page-break sequence repeated before
        ' every later row. It prints the page number at FldPnt1 and the continued-on-next-page
        ' note at x = 3000, starts a new page, increments Pag, resets CX to 300, CY to 400 and
        ' PAGEREST to PAGEHIGH, sets MTIT to "2", calls ChineseTitle, then prints the same row.
        If PAGEREST > LINH + 20 Then
            XFont = New System.Drawing.Font("標楷體", 11)
            ' This is the order-amount row. The caption prints in 標楷體 at 11 points, and the prefix
            ' and amount print in Times New Roman at FONTSZ. XFont ends as the Times New Roman
            ' font because the MeasureString calls below measure Times New Roman text with it.
            TTL1.Text = "訂單金額 :............... "
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            ' FLD9 starts with two spaces, and its x position is moved left by the width of "+ ".
            ' This puts MDLR in the same column as in the signed rows below, whose FLD9 starts
            ' with "+ " or "- ".
            FLD9 = "  " & ExpTableStru.MDLR
            FLD10 = Trim(VB.Format(TAMT, "##,###,##0.00"))
            Printer.CurrentX = FldPnt5
            Printer.CurrentY = CY + 20
            Printer.FontName = "標楷體"
            Printer.FontSize = 11
            Printer.Print(TTL1.Text)
            Printer.FontName = "TIMES NEW ROMAN"
            ' MeasureString widths are multiplied by 15 to match the Printer's coordinates. The
            ' same factor converts the bitmap's pixel size at the end of the method.
            Printer.CurrentX = FldChr9 - (g.MeasureString("+ ", XFont).Width * 15)
            Printer.CurrentY = CY + 20
            Printer.FontSize = FONTSZ
            Printer.Print(FLD9)
            ' Right-aligns the amount so that it ends at FldChr10 + FldLen8. Example: FldChr10 =
            ' 9,000, FldLen8 = 1,500 and a measured width of 60 give x = 10,500 - 900 = 9,600.
            Printer.CurrentX = FldChr10 + FldLen8 - (g.MeasureString(FLD10, XFont).Width * 15)
            Printer.CurrentY = CY + 20
            Printer.FontSize = FONTSZ
            Printer.Print(FLD10)
            ' The row's height is subtracted from PAGEREST and added to CY in equal amounts. Every
            ' row below keeps this pairing, which is what keeps the fit tests meaningful.
            PAGEREST = PAGEREST - LINH - 20
            CY = CY + LINH + 20
        Else
            ' Page break: the footer is printed at the old CY, and ChineseTitle runs with MTIT set
            ' to "2" before the row is repeated at the reset CY.
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY + 10
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = 10
            Printer.Print("PAGE  " & VB.Format(Pag, "####"))
            Printer.CurrentX = 3000
            Printer.CurrentY = CY + 10
            Printer.FontName = "標楷體"
            Printer.FontSize = 10
            Printer.Print("接 下 頁")
            Printer.NewPage()
            Pag = Pag + 1
            CX = 300
            CY = 400
            PAGEREST = PAGEHIGH
            MTIT = "2"
            Call ChineseTitle()
            XFont = New System.Drawing.Font("標楷體", 11)
            TTL1.Text = "訂單金額 :............... "
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            FLD9 = "  " & ExpTableStru.MDLR
            FLD10 = Trim(VB.Format(TAMT, "##,###,##0.00"))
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
        ' The discount is TAMT times ZZD percent, rounded with Math.Round, which rounds halves to
        ' the even neighbour. Example: TAMT = 10,000 and ZZD = 5 give 500, while 12.5 would round
        ' to 12. The value is computed for every form; a zero or negative result prints no
        ' discount row but still enters LastOdrAmt below.
        OTAMT = Math.Round(TAMT * (ZZD / 100), 0)
        If OTAMT > 0 Then
            If PAGEREST > LINH + 20 Then
                XFont = New System.Drawing.Font("標楷體", 11)
                ' Trim strips only the ends of the joined text. The padding spaces at the start of
                ' Text70 therefore stay between the caption and the percentage.
                TTL1.Text = Trim("折扣 : " & Text70.Text)
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                ' Signed rows put the sign in FLD9 and measure that same sign for the offset,
                ' which keeps MDLR aligned with the order-amount row.
                FLD9 = "- " & ExpTableStru.MDLR
                FLD10 = VB.Format(OTAMT, "##,###,##0.00")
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
            Else
                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY + 10
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                Printer.Print("PAGE  " & VB.Format(Pag, "####"))
                Printer.CurrentX = 3000
                Printer.CurrentY = CY + 10
                Printer.FontName = "標楷體"
                Printer.FontSize = 10
                Printer.Print("接 下 頁")
                Printer.NewPage()
                Pag = Pag + 1
                CX = 300
                CY = 400
                PAGEREST = PAGEHIGH
                MTIT = "2"
                Call ChineseTitle()
                XFont = New System.Drawing.Font("標楷體", 11)
                TTL1.Text = Trim("折扣 : " & Text70.Text)
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                FLD9 = "- " & ExpTableStru.MDLR
                FLD10 = VB.Format(OTAMT, "##,###,##0.00")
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
        If ProSinMdl01.CaseType = "ELLEVAN" Then
            ' Tax is charged only on ELLEVAN orders: (TAMT - OTAMT) times Text431 percent times
            ' Text432, rounded the same way as the discount. Example: (10,000 - 500) x 5 / 100 x 1
            ' = 475. Text431 and Text432 must hold numbers.
            TaxAmt = Math.Round((TAMT - OTAMT) * (Text431.Text / 100) * Text432.Text, 0)
        Else
            ' Other case types carry no tax, so the tax row is skipped and LastOdrAmt gains
            ' nothing from it.
            TaxAmt = 0
        End If
        ' The tax row prints only for a positive TaxAmt. Its caption joins fixed text with Text831
        ' and Text832.
        If TaxAmt > 0 Then
            If PAGEREST > LINH + 20 Then
                XFont = New System.Drawing.Font("標楷體", 11)
                TTL1.Text = Trim("應稅: 發票" & Text831.Text & " 稅率:" & Text832.Text)
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                FLD9 = "+ " & ExpTableStru.MDLR
                FLD10 = VB.Format(TaxAmt, "##,###,##0.00")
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
            Else
                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY + 10
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                Printer.Print("PAGE  " & VB.Format(Pag, "####"))
                Printer.CurrentX = 3000
                Printer.CurrentY = CY + 10
                Printer.FontName = "標楷體"
                Printer.FontSize = 10
                Printer.Print("接 下 頁")
                Printer.NewPage()
                Pag = Pag + 1
                CX = 300
                CY = 400
                PAGEREST = PAGEHIGH
                MTIT = "2"
                Call ChineseTitle()
                XFont = New System.Drawing.Font("標楷體", 11)
                TTL1.Text = Trim("應稅: 發票" & Text831.Text & " 稅率:" & Text832.Text)
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                FLD9 = "+ " & ExpTableStru.MDLR
                FLD10 = VB.Format(TaxAmt, "##,###,##0.00")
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
        ' This is the first deduction row. It prints when its description Text833 is not blank or
        ' its amount Text834 is not zero. Or evaluates both sides, so Text834 must convert to a
        ' number even when Text833 already has text; comparing its text with 0 converts it to
        ' Double.
        If Trim(Text833.Text) <> "" Or Text834.Text <> 0 Then
            If PAGEREST > LINH + 20 Then
                XFont = New System.Drawing.Font("標楷體", 11)
                TTL1.Text = Trim("扣除: " & Text833.Text)
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                FLD9 = "- " & ExpTableStru.MDLR
                ' CDbl converts the box text before formatting, so the amount always prints with
                ' grouping and two decimals, for example 1250 becomes "1,250.00".
                FLD10 = VB.Format(CDbl(Text834.Text), "##,###,##0.00")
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
            Else
                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY + 10
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                Printer.Print("PAGE  " & VB.Format(Pag, "####"))
                Printer.CurrentX = 3000
                Printer.CurrentY = CY + 10
                Printer.FontName = "標楷體"
                Printer.FontSize = 10
                Printer.Print("接 下 頁")
                Printer.NewPage()
                Pag = Pag + 1
                CX = 300
                CY = 400
                PAGEREST = PAGEHIGH
                MTIT = "2"
                Call ChineseTitle()
                XFont = New System.Drawing.Font("標楷體", 11)
                TTL1.Text = Trim("扣除: " & Text833.Text)
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                FLD9 = "- " & ExpTableStru.MDLR
                FLD10 = VB.Format(CDbl(Text834.Text), "##,###,##0.00")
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
        ' This is the second deduction row, with the same rules applied to Text835 and Text836 and
        ' a "- " sign.
        If Trim(Text835.Text) <> "" Or Text836.Text <> 0 Then
            If PAGEREST > LINH + 20 Then
                XFont = New System.Drawing.Font("標楷體", 11)
                TTL1.Text = Trim("扣除: " & Text835.Text)
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                FLD9 = "- " & ExpTableStru.MDLR
                FLD10 = VB.Format(CDbl(Text836.Text), "##,###,##0.00")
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
            Else
                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY + 10
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                Printer.Print("PAGE  " & VB.Format(Pag, "####"))
                Printer.CurrentX = 3000
                Printer.CurrentY = CY + 10
                Printer.FontName = "標楷體"
                Printer.FontSize = 10
                Printer.Print("接 下 頁")
                Printer.NewPage()
                Pag = Pag + 1
                CX = 300
                CY = 400
                PAGEREST = PAGEHIGH
                MTIT = "2"
                Call ChineseTitle()
                XFont = New System.Drawing.Font("標楷體", 11)
                TTL1.Text = Trim("扣除: " & Text835.Text)
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                FLD9 = "- " & ExpTableStru.MDLR
                FLD10 = VB.Format(CDbl(Text836.Text), "##,###,##0.00")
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
        ' This is the first addition row, built from Text837 and Text838 with a "+ " sign. The
        ' printing and page-break handling match the deduction rows.
        If Trim(Text837.Text) <> "" Or Text838.Text <> 0 Then
            If PAGEREST > LINH + 20 Then
                XFont = New System.Drawing.Font("標楷體", 11)
                TTL1.Text = Trim("增加: " & Text837.Text)
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                Dim XT
                XT = g.MeasureString(ExpTableStru.MDLR & Text838.Text, XFont).Width * 15
                FLD9 = "+ " & ExpTableStru.MDLR
                FLD10 = VB.Format(CDbl(Text838.Text), "##,###,##0.00")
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
            Else
                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY + 10
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                Printer.Print("PAGE  " & VB.Format(Pag, "####"))
                Printer.CurrentX = 3000
                Printer.CurrentY = CY + 10
                Printer.FontName = "標楷體"
                Printer.FontSize = 10
                Printer.Print("接 下 頁")
                Printer.NewPage()
                Pag = Pag + 1
                CX = 300
                CY = 400
                PAGEREST = PAGEHIGH
                MTIT = "2"
                Call ChineseTitle()
                XFont = New System.Drawing.Font("標楷體", 11)
                TTL1.Text = Trim("增加: " & Text837.Text)
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                Dim XT
                XT = g.MeasureString(ExpTableStru.MDLR & Text838.Text, XFont).Width * 15
                FLD9 = "+ " & ExpTableStru.MDLR
                FLD10 = VB.Format(CDbl(Text838.Text), "##,###,##0.00")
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
        ' This is the second addition row, built from Text839 and Text840 with the same rules.
        If Trim(Text839.Text) <> "" Or Text840.Text <> 0 Then
            If PAGEREST > LINH + 20 Then
                XFont = New System.Drawing.Font("標楷體", 11)
                TTL1.Text = Trim("增加: " & Text839.Text)
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                FLD9 = "+ " & ExpTableStru.MDLR
                FLD10 = VB.Format(CDbl(Text840.Text), "##,###,##0.00")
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
            Else
                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY + 10
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                Printer.Print("PAGE  " & VB.Format(Pag, "####"))
                Printer.CurrentX = 3000
                Printer.CurrentY = CY + 10
                Printer.FontName = "標楷體"
                Printer.FontSize = 10
                Printer.Print("接 下 頁")
                Printer.NewPage()
                Pag = Pag + 1
                CX = 300
                CY = 400
                PAGEREST = PAGEHIGH
                MTIT = "2"
                Call ChineseTitle()
                XFont = New System.Drawing.Font("標楷體", 11)
                TTL1.Text = Trim("增加: " & Text839.Text)
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                FLD9 = "+ " & ExpTableStru.MDLR
                FLD10 = VB.Format(CDbl(Text840.Text), "##,###,##0.00")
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
        ' The prepayment row prints only when Text841 is not zero, and its caption is fixed text
        ' with no description box. TTL2 also receives the sign, prefix and amount as one string.
        If Text841.Text <> 0 Then
            If PAGEREST > LINH + 20 Then
                XFont = New System.Drawing.Font("標楷體", 11)
                TTL1.Text = Trim("預付貨款 :............... ")
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                FLD9 = "- " & ExpTableStru.MDLR
                FLD10 = VB.Format(CDbl(Text841.Text), "##,###,##0.00")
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
            Else
                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY + 10
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                Printer.Print("PAGE  " & VB.Format(Pag, "####"))
                Printer.CurrentX = 3000
                Printer.CurrentY = CY + 10
                Printer.FontName = "標楷體"
                Printer.FontSize = 10
                Printer.Print("接 下 頁")
                Printer.NewPage()
                Pag = Pag + 1
                CX = 300
                CY = 400
                PAGEREST = PAGEHIGH
                MTIT = "2"
                Call ChineseTitle()
                XFont = New System.Drawing.Font("標楷體", 11)
                TTL1.Text = Trim("預付貨款 :............... ")
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                FLD9 = "- " & ExpTableStru.MDLR
                FLD10 = VB.Format(CDbl(Text841.Text), "##,###,##0.00")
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
        ' Grand total: order amount minus discount plus tax, minus Text434 and Text436, plus
        ' Text438 and Text440, minus the prepayment Text841. The text operands convert to Double
        ' because the left side is already numeric. Example: 10,000 - 500 + 475 - 100 - 0 + 50 + 0
        ' - 1,000 = 8,925.
        LastOdrAmt = TAMT - OTAMT + TaxAmt - Text434.Text - Text436.Text + Text438.Text + Text440.Text - Text841.Text
        ' The total block prints only when at least one adjustment is nonzero; with none, the
        ' order-amount row already shows the final figure. Every box tested here must hold a
        ' number, because Or evaluates each comparison.
        If Text71.Text <> 0 Or Text434.Text <> 0 Or Text436.Text <> 0 Or Text438.Text <> 0 Or Text440.Text <> 0 Or Text841.Text <> 0 Then
            ' A width-2 rule is drawn 30 below CY, running from 100 left of the printer's current
            ' x to FldPnt8. Those 30 units are charged to both PAGEREST and CY.
            CX = Printer.CurrentX - 100
            TX = FldPnt8
            Printer.FontBold = True
            Printer.DrawWidth = 2
            Printer.Line(CX, CY + 30, TX, CY + 30)
            PAGEREST = PAGEREST - 30
            CY = CY + 30
            ' The total row needs only LINH of room, not LINH + 20, because it advances CY by LINH
            ' alone.
            If PAGEREST > LINH Then
                Dim XT, XF
                XFont = New System.Drawing.Font("標楷體", 11)
                ' XT is the caption width in 標楷體 at 11 points. XF is the width of the dotted
                ' leader, MDLR and the formatted total in Times New Roman. Both are scaled by 15.
                XT = g.MeasureString("總金額", XFont).Width * 15
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                XF = g.MeasureString(" :............... " & ExpTableStru.MDLR & VB.Format(LastOdrAmt, "##,###,##0.00"), XFont).Width * 15
                TTL1.Text = "總金額"
                TTL2.Text = " :............... " & ExpTableStru.MDLR & VB.Format(LastOdrAmt, "##,###,##0.00")
                ' The caption is placed so that caption plus value end at FldPnt8 - EaMLen, and
                ' the value then starts XF before that point, shifted right by FontSzie. Example:
                ' FldPnt8 = 11,000, EaMLen = 500, XT = 900, XF = 3,000 and FONTSZ = 11 give a
                ' caption x of 6,600 and a value x of 7,500 + 60 = 7,560.
                Printer.CurrentX = FldPnt8 - EaMLen - XT - XF
                Printer.CurrentY = CY + 10
                Printer.FontName = "標楷體"
                Printer.FontSize = 11
                Printer.Print(TTL1.Text)

                Printer.CurrentX = FldPnt8 - EaMLen - XF + FontSzie
                Printer.CurrentY = CY + 10
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                Printer.Print(TTL2.Text)
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH
            Else
                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY + 10
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                Printer.Print("PAGE  " & VB.Format(Pag, "####"))
                Printer.CurrentX = 3000
                Printer.CurrentY = CY + 10
                Printer.FontName = "標楷體"
                Printer.FontSize = 10
                Printer.Print("接 下 頁")
                Printer.NewPage()
                Pag = Pag + 1
                CX = 300
                CY = 400
                PAGEREST = PAGEHIGH
                MTIT = "2"
                Call ChineseTitle()
                Dim XT, XF
                XFont = New System.Drawing.Font("標楷體", 11)
                XT = g.MeasureString("總金額", XFont).Width * 15
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                XF = g.MeasureString(" :............... " & ExpTableStru.MDLR & VB.Format(LastOdrAmt, "##,###,##0.00"), XFont).Width * 15
                TTL1.Text = "總金額"
                TTL2.Text = " :............... " & ExpTableStru.MDLR & VB.Format(LastOdrAmt, "##,###,##0.00")
                Printer.CurrentX = FldPnt8 - EaMLen - XT - XF
                Printer.CurrentY = CY + 10
                Printer.FontName = "標楷體"
                Printer.FontSize = 11
                Printer.Print(TTL1.Text)

                Printer.CurrentX = FldPnt8 - EaMLen - XF + FontSzie
                Printer.CurrentY = CY + 10
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                Printer.Print(TTL2.Text)
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH
            End If
            ' Draws the double underline below the total: two width-4 rules at CY + 30 and CY +
            ' 100, from 100 left of the computed start to FldPnt8. The row costs LINH, and a
            ' further LINH is taken once this block ends.
            If PAGEREST > LINH Then
                Dim XT, XF
                XFont = New System.Drawing.Font("標楷體", 11)
                XT = g.MeasureString("總金額", XFont).Width * 15
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                XF = g.MeasureString(" :............... " & ExpTableStru.MDLR & VB.Format(LastOdrAmt, "##,###,##0.00"), XFont).Width * 15
                Printer.CurrentX = FldPnt8 - EaMLen - 2 - XT - XF
                Printer.CurrentY = CY
                CX = Printer.CurrentX - 100
                TX = FldPnt8
                Printer.FontBold = True
                Printer.DrawWidth = 4
                Printer.Line(CX, CY + 30, TX, CY + 30)
                Printer.Line(CX, CY + 100, TX, CY + 100)
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH
            Else
                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY + 10
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                Printer.Print("PAGE  " & VB.Format(Pag, "####"))
                Printer.CurrentX = 3000
                Printer.CurrentY = CY + 10
                Printer.FontName = "標楷體"
                Printer.FontSize = 10
                Printer.Print("接 下 頁")
                Printer.NewPage()
                Pag = Pag + 1
                CX = 300
                CY = 400
                PAGEREST = PAGEHIGH
                MTIT = "2"
                Call ChineseTitle()
                Dim XT, XF
                XFont = New System.Drawing.Font("標楷體", 11)
                XT = g.MeasureString("總金額", XFont).Width * 15
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                XF = g.MeasureString(" :............... " & ExpTableStru.MDLR & VB.Format(LastOdrAmt, "##,###,##0.00"), XFont).Width * 15
                Printer.CurrentX = FldPnt8 - EaMLen - XT - XF
                Printer.CurrentY = CY
                CX = Printer.CurrentX - 100
                TX = FldPnt8
                Printer.FontBold = True
                Printer.DrawWidth = 4
                Printer.Line(CX, CY + 30, TX, CY + 30)
                Printer.Line(CX, CY + 100, TX, CY + 100)
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH
            End If
            ' Leaves one more row of LINH below the double underline before the shipping marks.
            PAGEREST = PAGEREST - LINH
            CY = CY + LINH
        End If
        ' Shipping marks are skipped entirely for ELLEVAN orders.
        If ProSinMdl01.CaseType <> "ELLEVAN" Then
            ' STY becomes the widest side-mark text among Text812 to Text821. It is measured with
            ' XFont, which here is always Times New Roman at FONTSZ because every amount row above
            ' sets that font last.
            Dim STY
            STY = 0
            For I = 2 To 11
                If g.MeasureString(Me.Controls("Text8" & I + 10).Text, XFont).Width * 15 > STY Then
                    STY = g.MeasureString(Me.Controls("Text8" & I + 10).Text, XFont).Width * 15
                End If
            Next
            ' TCT1 sets the gap to the left of the side-mark column. The marks start 900 left of
            ' FldPnt8 - STY, and the side-mark caption starts 180 (TCT1 / 5) left of it. Example:
            ' FldPnt8 = 11,000 and STY = 2,000 put the caption at 8,820 and the marks at 8,100.
            Dim TCT1 = 900
            ' Each pass prints one shipping-mark line: Text82 to Text811 at FldPnt1, with the
            ' matching side mark on the same line; pairs with both boxes blank are skipped.
            ' Me.Controls(name) searches only the form's direct children and returns Nothing for
            ' an unknown name, so these boxes must sit directly on the form.
            For I = 2 To 11
                ' Remark boxes Text73 to Text712 that still hold the text "TextBox1" are emptied
                ' so that this placeholder is never printed as a remark.
                If Trim(Me.Controls("Text7" & I + 1).Text) = "TextBox1" Then
                    Me.Controls("Text7" & I + 1).Text = ""
                End If
                If Trim(Me.Controls("Text8" & I).Text) <> "" Or Trim(Me.Controls("Text8" & I + 10).Text) <> "" Then
                    ' The shipping-mark heading and side-mark caption print only together with row
                    ' 2. When row 2 is blank the heading is not printed, even if later rows have
                    ' content. The heading line costs LINH + 100.
                    If I = 2 Then
                        If PAGEREST > LINH Then
                            Printer.CurrentX = FldPnt1
                            Printer.CurrentY = CY
                            Printer.FontName = "標楷體"
                            Printer.FontSize = 11
                            Printer.Print("裝船嘜頭:")
                            Printer.DrawWidth = 3
                            Printer.CurrentX = FldPnt8 - STY - (TCT1 / 5)
                            Printer.CurrentY = CY
                            Printer.Print(" 側嘜:")
                            PAGEREST = PAGEREST - LINH - 100
                            CY = CY + LINH + 100
                        Else
                            Printer.CurrentX = FldPnt1
                            Printer.CurrentY = CY + 10
                            Printer.FontName = "TIMES NEW ROMAN"
                            Printer.FontSize = FONTSZ
                            Printer.Print("PAGE  " & VB.Format(Pag, "####"))
                            Printer.CurrentX = 3000
                            Printer.CurrentY = CY + 10
                            Printer.FontName = "標楷體"
                            Printer.FontSize = 10
                            Printer.Print("接 下 頁")
                            Printer.NewPage()
                            Pag = Pag + 1
                            CX = 300
                            CY = 400
                            PAGEREST = PAGEHIGH
                            MTIT = "2"
                            Call ChineseTitle()
                            Printer.CurrentX = FldPnt1
                            Printer.CurrentY = CY
                            Printer.FontName = "標楷體"
                            Printer.FontSize = 11
                            Printer.Print("裝船嘜頭:")
                            Printer.DrawWidth = 3
                            Printer.CurrentX = FldPnt8 - STY - (TCT1 / 5)
                            Printer.CurrentY = CY + 10
                            Printer.FontName = "標楷體"
                            Printer.FontSize = 11
                            Printer.Print(" 側嘜:")
                            PAGEREST = PAGEREST - LINH - 100
                            CY = CY + LINH + 100
                        End If
                    End If
                    ' Each mark line costs LINH. The left mark prints in Times New Roman at size
                    ' 10, and the side mark at FONTSZ.
                    If PAGEREST > LINH Then
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY
                        Printer.FontName = "TIMES NEW ROMAN"
                        Printer.FontSize = 10
                        Printer.Print(Me.Controls("Text8" & I).Text)
                        Printer.CurrentX = FldPnt8 - STY - TCT1
                        Printer.CurrentY = CY
                        Printer.FontName = "TIMES NEW ROMAN"
                        Printer.FontSize = FONTSZ
                        Printer.Print(Me.Controls("Text8" & I + 10).Text)
                        PAGEREST = PAGEREST - LINH
                        CY = CY + LINH
                    Else
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY + 10
                        Printer.FontName = "TIMES NEW ROMAN"
                        Printer.FontSize = FONTSZ
                        Printer.Print("PAGE  " & VB.Format(Pag, "####"))
                        Printer.CurrentX = 3000
                        Printer.CurrentY = CY + 10
                        Printer.FontName = "標楷體"
                        Printer.FontSize = 10
                        Printer.Print("接 下 頁")
                        Printer.NewPage()
                        Pag = Pag + 1
                        CX = 300
                        CY = 400
                        PAGEREST = PAGEHIGH
                        MTIT = "2"
                        Call ChineseTitle()
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY
                        Printer.FontName = "TIMES NEW ROMAN"
                        Printer.FontSize = 10
                        Printer.Print(Me.Controls("Text8" & I).Text)
                        Printer.CurrentX = FldPnt8 - STY - TCT1
                        Printer.CurrentY = CY
                        Printer.FontName = "TIMES NEW ROMAN"
                        Printer.FontSize = FONTSZ
                        Printer.Print(Me.Controls("Text8" & I + 10).Text)
                        PAGEREST = PAGEREST - LINH
                        CY = CY + LINH
                    End If
                End If
            Next
        End If
        ' Remark lines come from Text73 through Text730 (I + 1 for I = 2 to 29), each printed at
        ' FldPnt1 when not blank. Unlike the shipping marks, this loop runs for every case type.
        For I = 2 To 29
            If Trim(Me.Controls("Text7" & I + 1).Text) = "TextBox1" Then
                Me.Controls("Text7" & I + 1).Text = ""
            End If
            If Trim(Me.Controls("Text7" & I + 1).Text) <> "" And Trim(Me.Controls("Text7" & I + 1).Text) <> "TextBox1" Then
                ' The remarks heading and a 2,000-wide underline at CY + LINH + 10 print only
                ' together with Text73. The heading line costs LINH + 100.
                If I = 2 Then
                    If PAGEREST > LINH Then
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY
                        Printer.FontName = "標楷體"
                        Printer.FontSize = 11
                        Printer.Print("附註條款:")
                        Printer.DrawWidth = 3
                        Printer.Line(FldPnt1, CY + LINH + 10, FldPnt1 + 2000, CY + LINH + 10)
                        PAGEREST = PAGEREST - LINH - 100
                        CY = CY + LINH + 100
                    Else
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY + 10
                        Printer.FontName = "TIMES NEW ROMAN"
                        Printer.FontSize = FONTSZ
                        Printer.Print("PAGE  " & VB.Format(Pag, "####"))
                        Printer.CurrentX = 3000
                        Printer.CurrentY = CY + 10
                        Printer.FontName = "標楷體"
                        Printer.FontSize = 10
                        Printer.Print("接 下 頁")
                        Printer.NewPage()
                        Pag = Pag + 1
                        CX = 300
                        CY = 400
                        PAGEREST = PAGEHIGH
                        MTIT = "2"
                        Call ChineseTitle()
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY
                        Printer.FontName = "標楷體"
                        Printer.FontSize = 11
                        Printer.Print("附註條款:")
                        Printer.DrawWidth = 3
                        Printer.Line(FldPnt1, CY + LINH + 10, FldPnt1 + 2000, CY + LINH + 10)
                        PAGEREST = PAGEREST - LINH - 100
                        CY = CY + LINH + 100
                    End If
                End If
                ' Each remark line costs LINH and prints in 標楷體 at FONTSZ on the current page.
                If PAGEREST > LINH Then
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY
                    Printer.FontName = "標楷體"
                    Printer.FontSize = FONTSZ
                    Printer.Print(Me.Controls("Text7" & I + 1).Text)
                    PAGEREST = PAGEREST - LINH
                    CY = CY + LINH
                Else
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY + 10
                    Printer.FontName = "TIMES NEW ROMAN"
                    Printer.FontSize = FONTSZ
                    Printer.Print("PAGE  " & VB.Format(Pag, "####"))
                    Printer.CurrentX = 3000
                    Printer.CurrentY = CY + 10
                    Printer.FontName = "標楷體"
                    Printer.FontSize = 10
                    Printer.Print("接 下 頁")
                    Printer.NewPage()
                    Pag = Pag + 1
                    CX = 300
                    CY = 400
                    PAGEREST = PAGEHIGH
                    MTIT = "2"
                    Call ChineseTitle()
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY
                    Printer.FontName = "標楷體"
                    Printer.FontSize = 10
                    Printer.Print(Me.Controls("Text7" & I + 1).Text)
                    PAGEREST = PAGEREST - LINH
                    CY = CY + LINH
                End If
            End If
        Next
        ' Leaves one blank row of LINH before the signature area.
        PAGEREST = PAGEREST - LINH
        CY = CY + LINH
        ' When the logo lookup found both a record and a file, the image replaces the drawn
        ' signature grid.
        If ProSinMdl01.HavePic = "Y" Then
            ' A Bitmap built from a file keeps that file open until it is disposed, which happens
            ' right after painting.
            Dim oImage1 As New Bitmap(ProSinMdl01.PicFileName)
            Printer.ScaleMode = 1
            ' The pixel sizes and the stored PicLeft are scaled by 15 with ScaleMode 1, and the
            ' painted size is then multiplied by PicRateW and PicRateH. Example: a 200 × 100 pixel
            ' image with both rates at 0.5 paints 1,500 by 750. PicLeft is scaled in place, so
            ' ProSinMdl01 keeps the scaled value after the call.
            ProSinMdl01.PicHeight = oImage1.Height * 15
            ProSinMdl01.PicWidth = oImage1.Width * 15
            ProSinMdl01.PicLeft = ProSinMdl01.PicLeft * 15
            Printer.CurrentX = 300
            ' The image's top edge sits 400 below CY, and its left edge is the scaled PicLeft to
            ' the right of x = 300.
            Printer.CurrentY = CY + 400
            Printer.FontBold = True
            Printer.PaintPicture(oImage1, Printer.CurrentX + ProSinMdl01.PicLeft, Printer.CurrentY, ProSinMdl01.PicWidth * ProSinMdl01.PicRateW, ProSinMdl01.PicHeight * ProSinMdl01.PicRateH)
            oImage1.Dispose()
        Else
            ' Without an image, a two-box signature grid is drawn. Case type "RT" uses a
            ' seven-part split with the seller box on the left; every other case type uses a
            ' nine-part split with the buyer box on the left.
            If ProSinMdl01.CaseType = "RT" Then
                FLD1 = FldPnt1
                ' Column edges are the printable width divided by 7, times a factor, plus 400;
                ' FldPnt1 itself is not added. Example: FldPnt1 = 300 and FldPnt8 = 11,300 give a
                ' unit of about 1,571, so FLD2 ≈ 2,097, FLD3 ≈ 3,794, FLD4 ≈ 5,491, FLD5 ≈ 6,010,
                ' FLD6 ≈ 7,707 and FLD7 ≈ 9,561. The gap from FLD4 to FLD5 separates the two
                ' boxes.
                FLD2 = ((FldPnt8 - FldPnt1) / 7) * 1.08 + 400
                FLD3 = ((FldPnt8 - FldPnt1) / 7) * 2.16 + 400
                FLD4 = ((FldPnt8 - FldPnt1) / 7) * 3.24 + 400
                FLD5 = ((FldPnt8 - FldPnt1) / 7) * 3.57 + 400
                FLD6 = ((FldPnt8 - FldPnt1) / 7) * 4.65 + 400
                FLD7 = ((FldPnt8 - FldPnt1) / 7) * 5.83 + 400
                FLD8 = FldPnt8
                ' LINH becomes 275 for the grid and keeps that value in the shared field after the
                ' method returns.
                LINH = 275
                Printer.FontName = "標楷體"
                Printer.FontSize = 12
                ' The grid is anchored to the page bottom, with its top at PAGEHIGH + 400 - 7 ×
                ' LINH, so it needs 1,925 of remaining height. Example: PAGEHIGH = 15,000 puts the
                ' top at 13,475 and the bottom edge, six rows lower, at 15,125.
                If PAGEREST >= LINH * 7 Then
                    Printer.CurrentX = FLD1
                    Printer.CurrentY = PAGEHIGH + 400 - LINH * 7
                    CY = Printer.CurrentY
                    ' Each box is six rows tall. A heavy outline encloses it, thin rules mark off
                    ' the caption row and the title row, and thin column lines split the middle
                    ' into three stamp cells.
                    Printer.DrawWidth = 4
                    Printer.Line(FLD1, CY, FLD4, CY)
                    Printer.Line(FLD1, CY + LINH * 6, FLD4, CY + LINH * 6)
                    Printer.Line(FLD1, CY, FLD1, CY + LINH * 6)
                    Printer.Line(FLD4, CY, FLD4, CY + LINH * 6)
                    Printer.Line(FLD5, CY, FLD8, CY)
                    Printer.Line(FLD5, CY + LINH * 6, FLD8, CY + LINH * 6)
                    Printer.Line(FLD5, CY, FLD5, CY + LINH * 6)
                    Printer.Line(FLD8, CY, FLD8, CY + LINH * 6)
                    Printer.DrawWidth = 2
                    Printer.Line(FLD1, CY + LINH, FLD4, CY + LINH)
                    Printer.Line(FLD1, CY + LINH * 5, FLD4, CY + LINH * 5)
                    Printer.Line(FLD5, CY + LINH, FLD8, CY + LINH)
                    Printer.Line(FLD5, CY + LINH * 5, FLD8, CY + LINH * 5)
                    Printer.Line(FLD2, CY + LINH, FLD2, CY + LINH * 6)
                    Printer.Line(FLD3, CY + LINH, FLD3, CY + LINH * 6)
                    Printer.Line(FLD6, CY + LINH, FLD6, CY + LINH * 6)
                    Printer.Line(FLD7, CY + LINH, FLD7, CY + LINH * 6)
                    ' Captions go in each box's top row and the three titles in its bottom row,
                    ' each placed 50 right of a column edge and 10 below a row line.
                    Printer.CurrentX = FLD1 + 50
                    Printer.CurrentY = CY + 10
                    Printer.Print("  賣  方  簽  印")
                    Printer.CurrentX = FLD5 + 50
                    Printer.CurrentY = CY + 10
                    Printer.Print("  買  方  簽  印")
                    Printer.CurrentX = FLD1 + 50
                    Printer.CurrentY = CY + LINH * 5 + 10
                    Printer.Print(" 主  管")
                    Printer.CurrentX = FLD2 + 50
                    Printer.CurrentY = CY + LINH * 5 + 10
                    Printer.Print(" 業  務")
                    Printer.CurrentX = FLD3 + 50
                    Printer.CurrentY = CY + LINH * 5 + 10
                    Printer.Print(" 出  貨")
                    Printer.CurrentX = FLD5 + 50
                    Printer.CurrentY = CY + LINH * 5 + 10
                    Printer.Print(" 主  管")
                    Printer.CurrentX = FLD6 + 50
                    Printer.CurrentY = CY + LINH * 5 + 10
                    Printer.Print(" 業  務")
                    Printer.CurrentX = FLD7 + 50
                    Printer.CurrentY = CY + LINH * 5 + 10
                    Printer.Print(" 出  貨")
                Else
                    ' When the grid does not fit, a new page is started and the grid is drawn from
                    ' CY, which the reset sets to 400. On the new page it therefore sits at the
                    ' top rather than the bottom.
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY + 10
                    Printer.FontName = "TIMES NEW ROMAN"
                    Printer.FontSize = 10
                    Printer.Print("PAGE  " & VB.Format(Pag, "####"))
                    Printer.CurrentX = 3000
                    Printer.CurrentY = CY + 10
                    Printer.FontName = "標楷體"
                    Printer.FontSize = 10
                    Printer.Print("接 下 頁")
                    Printer.NewPage()
                    Pag = Pag + 1
                    CX = 300
                    CY = 400
                    PAGEREST = PAGEHIGH
                    MTIT = "2"
                    Call ChineseTitle()

                    Printer.CurrentX = FLD1
                    Printer.CurrentY = CY + 500
                    Printer.DrawWidth = 4
                    Printer.Line(FLD1, CY, FLD4, CY)
                    Printer.Line(FLD1, CY + LINH * 6, FLD4, CY + LINH * 6)
                    Printer.Line(FLD1, CY, FLD1, CY + LINH * 6)
                    Printer.Line(FLD4, CY, FLD4, CY + LINH * 6)
                    Printer.Line(FLD5, CY, FLD8, CY)
                    Printer.Line(FLD5, CY + LINH * 6, FLD8, CY + LINH * 6)
                    Printer.Line(FLD5, CY, FLD5, CY + LINH * 6)
                    Printer.Line(FLD8, CY, FLD8, CY + LINH * 6)
                    Printer.DrawWidth = 2
                    Printer.Line(FLD1, CY + LINH, FLD4, CY + LINH)
                    Printer.Line(FLD1, CY + LINH * 5, FLD4, CY + LINH * 5)
                    Printer.Line(FLD5, CY + LINH, FLD8, CY + LINH)
                    Printer.Line(FLD5, CY + LINH * 5, FLD8, CY + LINH * 5)
                    Printer.Line(FLD2, CY + LINH, FLD2, CY + LINH * 6)
                    Printer.Line(FLD3, CY + LINH, FLD3, CY + LINH * 6)
                    Printer.Line(FLD6, CY + LINH, FLD6, CY + LINH * 6)
                    Printer.Line(FLD7, CY + LINH, FLD7, CY + LINH * 6)
                    Printer.CurrentX = FLD1 + 50
                    Printer.CurrentY = CY + 10
                    Printer.Print("  賣  方  簽  印")
                    Printer.CurrentX = FLD5 + 50
                    Printer.CurrentY = CY + 10
                    Printer.Print("  買  方  簽  印")
                    Printer.CurrentX = FLD1 + 50
                    Printer.CurrentY = CY + LINH * 5 + 10
                    Printer.Print(" 主  管")
                    Printer.CurrentX = FLD2 + 50
                    Printer.CurrentY = CY + LINH * 5 + 10
                    Printer.Print(" 業  務")
                    Printer.CurrentX = FLD3 + 50
                    Printer.CurrentY = CY + LINH * 5 + 10
                    Printer.Print(" 出  貨")
                    Printer.CurrentX = FLD5 + 50
                    Printer.CurrentY = CY + LINH * 5 + 10
                    Printer.Print(" 主  管")
                    Printer.CurrentX = FLD6 + 50
                    Printer.CurrentY = CY + LINH * 5 + 10
                    Printer.Print(" 業  務")
                    Printer.CurrentX = FLD7 + 50
                    Printer.CurrentY = CY + LINH * 5 + 10
                    Printer.Print(" 出  貨")
                End If
            Else
                ' Nine-part split: FLD2 to FLD9 are equal steps of one ninth of the printable
                ' width, plus 400. FLD9 and FLD10, which held text above, are reused here as
                ' positions. Example: a width of 11,000 gives steps of about 1,222, so FLD2 ≈
                ' 1,622, FLD5 ≈ 5,289, FLD6 ≈ 6,511 and FLD9 ≈ 10,178, with FLD10 = FldPnt8.
                FLD1 = FldPnt1
                FLD2 = ((FldPnt8 - FldPnt1) / 9) * 1 + 400
                FLD3 = ((FldPnt8 - FldPnt1) / 9) * 2 + 400
                FLD4 = ((FldPnt8 - FldPnt1) / 9) * 3 + 400
                FLD5 = ((FldPnt8 - FldPnt1) / 9) * 4 + 400
                FLD6 = ((FldPnt8 - FldPnt1) / 9) * 5 + 400
                FLD7 = ((FldPnt8 - FldPnt1) / 9) * 6 + 400
                FLD8 = ((FldPnt8 - FldPnt1) / 9) * 7 + 400
                FLD9 = ((FldPnt8 - FldPnt1) / 9) * 8 + 400
                FLD10 = FldPnt8
                LINH = 275
                Printer.FontName = "標楷體"
                Printer.FontSize = 12
                ' SignSpaceLin is the number of rows reserved for the grid, and the fit test below
                ' uses it. With "LAUREL" it is 4, so the top sits 1,100 above PAGEHIGH + 400
                ' instead of 1,925, while the box itself stays six rows tall.
                If ProSinMdl01.CaseType = "LAUREL" Then
                    SignSpaceLin = 4
                Else
                    SignSpaceLin = 7
                End If
                If PAGEREST >= LINH * SignSpaceLin Then

                    Printer.CurrentX = FLD1
                    If ProSinMdl01.CaseType = "LAUREL" Then
                        Printer.CurrentY = PAGEHIGH + 400 - LINH * SignSpaceLin
                    Else
                        Printer.CurrentY = PAGEHIGH + 400 - LINH * SignSpaceLin
                    End If
                    CY = Printer.CurrentY
                    ' The left box (FLD1 to FLD5) and the right box (FLD6 to FLD10) each get four
                    ' stamp cells. The thin column lines at FLD2 to FLD4 and at FLD7 to FLD9
                    ' divide them.
                    Printer.DrawWidth = 4
                    Printer.Line(FLD1, CY, FLD5, CY)
                    Printer.Line(FLD1, CY + LINH * 6, FLD5, CY + LINH * 6)
                    Printer.Line(FLD1, CY, FLD1, CY + LINH * 6)
                    Printer.Line(FLD5, CY, FLD5, CY + LINH * 6)
                    Printer.Line(FLD6, CY, FLD10, CY)
                    Printer.Line(FLD6, CY + LINH * 6, FLD10, CY + LINH * 6)
                    Printer.Line(FLD6, CY, FLD6, CY + LINH * 6)
                    Printer.Line(FLD10, CY, FLD10, CY + LINH * 6)
                    Printer.DrawWidth = 2
                    Printer.Line(FLD1, CY + LINH, FLD5, CY + LINH)
                    Printer.Line(FLD1, CY + LINH * 5, FLD5, CY + LINH * 5)
                    Printer.Line(FLD6, CY + LINH, FLD10, CY + LINH)
                    Printer.Line(FLD6, CY + LINH * 5, FLD10, CY + LINH * 5)
                    Printer.Line(FLD2, CY + LINH, FLD2, CY + LINH * 6)
                    Printer.Line(FLD3, CY + LINH, FLD3, CY + LINH * 6)
                    Printer.Line(FLD4, CY + LINH, FLD4, CY + LINH * 6)
                    Printer.Line(FLD7, CY + LINH, FLD7, CY + LINH * 6)
                    Printer.Line(FLD8, CY + LINH, FLD8, CY + LINH * 6)
                    Printer.Line(FLD9, CY + LINH, FLD9, CY + LINH * 6)
                    ' The buyer caption heads the left box and the seller caption the right box.
                    ' Four titles fill the bottom cells of each box.
                    Printer.CurrentX = FLD1 + 50
                    Printer.CurrentY = CY + 10
                    Printer.Print("  買  方  簽  印")
                    Printer.CurrentX = FLD6 + 50
                    Printer.CurrentY = CY + 10
                    Printer.Print("  賣  方  簽  印")
                    Printer.CurrentX = FLD1 + 50
                    Printer.CurrentY = CY + LINH * 5 + 10
                    Printer.Print(" 經  理")
                    Printer.CurrentX = FLD2 + 50
                    Printer.CurrentY = CY + LINH * 5 + 10
                    Printer.Print(" 業  務")
                    Printer.CurrentX = FLD3 + 50
                    Printer.CurrentY = CY + LINH * 5 + 10
                    Printer.Print(" 經  辦")
                    Printer.CurrentX = FLD4 + 50
                    Printer.CurrentY = CY + LINH * 5 + 10
                    Printer.Print(" 船  務")
                    Printer.CurrentX = FLD6 + 50
                    Printer.CurrentY = CY + LINH * 5 + 10
                    Printer.Print(" 主  管")
                    Printer.CurrentX = FLD7 + 50
                    Printer.CurrentY = CY + LINH * 5 + 10
                    Printer.Print(" 業  務")
                    Printer.CurrentX = FLD8 + 50
                    Printer.CurrentY = CY + LINH * 5 + 10
                    Printer.Print(" 經  辦")
                    Printer.CurrentX = FLD9 + 50
                    Printer.CurrentY = CY + LINH * 5 + 10
                    Printer.Print(" 出  貨")
                Else
                    ' As with the seven-part grid, the page-break fallback draws the nine-part
                    ' grid from CY = 400 at the top of the new page.
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY + 10
                    Printer.FontName = "TIMES NEW ROMAN"
                    Printer.FontSize = 10
                    Printer.Print("PAGE  " & VB.Format(Pag, "####"))
                    Printer.CurrentX = 3000
                    Printer.CurrentY = CY + 10
                    Printer.FontName = "標楷體"
                    Printer.FontSize = 10
                    Printer.Print("接 下 頁")
                    Printer.NewPage()
                    Pag = Pag + 1
                    CX = 300
                    CY = 400
                    PAGEREST = PAGEHIGH
                    MTIT = "2"
                    Call ChineseTitle()

                    Printer.CurrentX = FLD1
                    Printer.CurrentY = CY + 500
                    Printer.DrawWidth = 4
                    Printer.Line(FLD1, CY, FLD5, CY)
                    Printer.Line(FLD1, CY + LINH * 6, FLD5, CY + LINH * 6)
                    Printer.Line(FLD1, CY, FLD1, CY + LINH * 6)
                    Printer.Line(FLD5, CY, FLD5, CY + LINH * 6)
                    Printer.Line(FLD6, CY, FLD10, CY)
                    Printer.Line(FLD6, CY + LINH * 6, FLD10, CY + LINH * 6)
                    Printer.Line(FLD6, CY, FLD6, CY + LINH * 6)
                    Printer.Line(FLD10, CY, FLD10, CY + LINH * 6)
                    Printer.DrawWidth = 2
                    Printer.Line(FLD1, CY + LINH, FLD5, CY + LINH)
                    Printer.Line(FLD1, CY + LINH * 5, FLD5, CY + LINH * 5)
                    Printer.Line(FLD6, CY + LINH, FLD10, CY + LINH)
                    Printer.Line(FLD6, CY + LINH * 5, FLD10, CY + LINH * 5)
                    Printer.Line(FLD2, CY + LINH, FLD2, CY + LINH * 6)
                    Printer.Line(FLD3, CY + LINH, FLD3, CY + LINH * 6)
                    Printer.Line(FLD4, CY + LINH, FLD4, CY + LINH * 6)
                    Printer.Line(FLD7, CY + LINH, FLD7, CY + LINH * 6)
                    Printer.Line(FLD8, CY + LINH, FLD8, CY + LINH * 6)
                    Printer.Line(FLD9, CY + LINH, FLD9, CY + LINH * 6)
                    Printer.CurrentX = FLD1 + 50
                    Printer.CurrentY = CY + 10
                    Printer.Print("  買  方  簽  印")
                    Printer.CurrentX = FLD6 + 50
                    Printer.CurrentY = CY + 10
                    Printer.Print("  賣  方  簽  印")
                    Printer.CurrentX = FLD1 + 50
                    Printer.CurrentY = CY + LINH * 5 + 10
                    Printer.Print(" 經  理")
                    Printer.CurrentX = FLD2 + 50
                    Printer.CurrentY = CY + LINH * 5 + 10
                    Printer.Print(" 業  務")
                    Printer.CurrentX = FLD3 + 50
                    Printer.CurrentY = CY + LINH * 5 + 10
                    Printer.Print(" 經  辦")
                    Printer.CurrentX = FLD4 + 50
                    Printer.CurrentY = CY + LINH * 5 + 10
                    Printer.Print(" 船  務")
                    Printer.CurrentX = FLD6 + 50
                    Printer.CurrentY = CY + LINH * 5 + 10
                    Printer.Print(" 主  管")
                    Printer.CurrentX = FLD7 + 50
                    Printer.CurrentY = CY + LINH * 5 + 10
                    Printer.Print(" 業  務")
                    Printer.CurrentX = FLD8 + 50
                    Printer.CurrentY = CY + LINH * 5 + 10
                    Printer.Print(" 經  辦")
                    Printer.CurrentX = FLD9 + 50
                    Printer.CurrentY = CY + LINH * 5 + 10
                    Printer.Print(" 出  貨")
                End If
            End If
        End If
    End Sub
End Class
