' Prints the header block of a cost and profit analysis report on the shared Printer object.
' PRTFORM picks the title, and MTIT picks how much of the header is printed. PftTitle resets the
' vertical cursor CY to 400 twips. After each element it advances CY and subtracts the same height
' from PAGEREST, so later printing can start at CY and check the space left. Heights and widths
' come from g.MeasureString, with XFont kept equal to the printer font, multiplied by 15, the
' number of twips per pixel at 96 dpi.
Partial Public Class ExpPiQtPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' CY and PAGEREST are the running vertical position and the remaining page height in twips. CX
    ''' and TX are reused as the start and end X of each underline.
    ''' </summary>
    Dim PIQTTLE, PAGEREST, MTIT, CX, CY, TX, FldPnt1, FldPnt14 As Object
    Dim XFont As Font
    Dim FONTNME As String, FONTSZ As Object, FONTSZ2 As Double, PAGEHIGH As Object, HAVEPRT As String, TOPRINT As String
    Dim Pag As Integer, Rect As Integer, RowTrn As Double, xxi As Double, PIRECNO As Double
    Dim TAMT, SUBA, OTAMT, VOTP1, DESVAR1, OMK, OMK2 As Object
    Dim NBRATLE1, NBRATLE2, NBRATLE3, NBRBTLE1, NBRBTLE2, NBRBTLE3 As Object
    Dim MDOR As String, CFOB As String, CCIF As String, CFOR As String, NFOB As Double, NCIF As Double
    Dim TFOBA As Double, TCIFA As Double, TFORA As Double, TCUFT As Double, TTNW As Double
    Dim ENQPRT As String, ZEROP As String, Qty0PorNo As String, NcmLin As Integer
    Dim BTLLEN As Double, BTL1WIDTH As Double, BTLOK As Integer
    Dim BndLin As Integer, TtlWidth, DifLen, EaMLen As Object
    Dim FLD1, FLD2, FLD3, FLD4, FLD5, FLD6, FLD7, FLD9, FLD10, FLD11, FLD12, FLD13 As Object
    Dim FldLen1, FldLen2, FldLen3, FldLen4, FldLen5, FldLen6, FldLen7, FldLen8, FldLen9, FldLen10, FldLen11, FldLen12, FldLen13 As Object
    Dim FldChr1, FldChr2, FldChr3, FldChr4, FldChr5, FldChr6, FldChr7, FldChr8, FldChr9, FldChr10, FldChr11, FldChr12, FldChr13 As Object
    Dim FldPnt2, FldPnt3, FldPnt4, FldPnt5, FldPnt6, FldPnt7, FldPnt9, FldPnt10, FldPnt11, FldPnt12, FldPnt13 As Object
    Dim oXL As Microsoft.Office.Interop.Excel.Application
    Dim oBook As Microsoft.Office.Interop.Excel.Workbook
    Dim oSheet As Microsoft.Office.Interop.Excel.Worksheet
    Dim pgs As Microsoft.Office.Interop.Excel.PageSetup
    Dim Range1, Range2 As Object
    Public Sub PftTitle()
        ' Any PRTFORM other than PIPFT, empty included, gets the quotation title.
        If PRTFORM = "PIPFT" Then PIQTTLE = "官式發票成本利潤分析表" Else PIQTTLE = "報價單成本利潤分析表"

        ' MTIT 0 prints the full header: a bold title, the reference and date row, then two rows
        ' of three rate and formula settings. Values other than 0, 1 and 2 print nothing and leave
        ' CY and PAGEREST unchanged.
        If MTIT = "0" Then
            CY = 400
            XFont = New Font("標楷體", 15)
            Printer.FontName = "標楷體"
            Printer.FontSize = 15
            Printer.FontBold = True
            Printer.CurrentX = 400 : Printer.CurrentY = CY
            Printer.FontSize = 15
            Printer.Print(PIQTTLE)
            ' Example: a title measuring 25 pixels high takes 10 + 375 twips here and 100 more
            ' below, so CY moves from 400 to 885.
            PAGEREST = PAGEREST - 10 - g.MeasureString(PIQTTLE, XFont).Height * 15
            CY = 10 + CY + (g.MeasureString(PIQTTLE, XFont).Height * 15)
            CY = CY + 100
            PAGEREST = PAGEREST - 100
            '第一行列印
            XFont = New Font("標楷體", 10)
            Printer.FontBold = False
            Printer.FontSize = 10
            Printer.CurrentX = 400 : Printer.CurrentY = CY
            Printer.Print("OUR REF: " & PINO)

            ' The underline starts 122 twips past where the measured label ends, since 567 - 45 -
            ' 400 = 122. It extends 90 twips beyond the measured number and sits 230 twips below
            ' the row top.
            CX = 567 + g.MeasureString("OUR REF: ", XFont).Width * 15 - 45
            TX = CX + (g.MeasureString(PINO, XFont).Width * 15) + 90
            Printer.Line(CX, CY + 230, TX, CY + 230, -1, False, False)
            ' The date is right-aligned: its start is 11173 - 545 minus its measured width, so its
            ' right edge lands at 10628 twips.
            Printer.CurrentX = 11173 - g.MeasureString("DATE: " & Format(Today, "yyyy/MM/dd"), XFont).Width * 15 - 545 : Printer.CurrentY = CY
            Printer.Print("DATE: " & Format(Today, "yyyy/MM/dd"))

            ' The same start is recomputed so CX can skip the measured "DATE: " width and
            ' underline only the date value.
            Printer.CurrentX = 11173 - g.MeasureString("DATE: " & Format(Today, "yyyy/MM/dd"), XFont).Width * 15 - 545
            CX = Printer.CurrentX + g.MeasureString("DATE: ", XFont).Width * 15
            TX = CX + (g.MeasureString(Format(Today, "yyyy/MM/dd"), XFont).Width * 15) + 200
            Printer.Line(CX, CY + 230, TX, CY + 230, -1, False, False)
            ' This row always takes a fixed 325 twips, not a measured height.
            PAGEREST = PAGEREST - 325 : CY = CY + 325

            Printer.FontBold = False
            Printer.FontSize = 10
            '基本擋
            Printer.CurrentX = 400 : Printer.CurrentY = CY
            ' Settings are placed in three columns 3500 twips apart, and the text boxes are
            ' printed as they stand.
            Printer.Print("1. 匯率基準: " & Text52.Text)
            Printer.CurrentX = 3900 : Printer.CurrentY = CY
            Printer.Print("2. 報價幣別: " & MQDLR)
            Printer.CurrentX = 7400 : Printer.CurrentY = CY
            Printer.Print("3. 成本幣別: " & LocUseDolr)
            ' Each settings row advances by the measured height of sample text in the 10-point
            ' font.
            PAGEREST = PAGEREST - (g.MeasureString("匯率基準", XFont).Height * 15) : CY = CY + (g.MeasureString("匯率基準", XFont).Height * 15)
            Printer.CurrentX = 400 : Printer.CurrentY = CY
            ' FRTCAC 2 labels the freight as per ton; any other value labels it per 材.
            If FRTCAC = "2" Then
                Printer.Print("4. 一噸運費: " & Text51.Text)
            Else
                Printer.Print("4. 一材運費: " & Text51.Text)
            End If
            Printer.CurrentX = 3900 : Printer.CurrentY = CY
            Printer.Print("5. 利息佣金: " & Text53.Text)
            Printer.CurrentX = 7400 : Printer.CurrentY = CY
            Printer.Print("6. 計算公式: " & MCAC)
            PAGEREST = PAGEREST - (g.MeasureString("利計運", XFont).Height * 15) : CY = CY + (g.MeasureString("利計運", XFont).Height * 15)
        End If
        ' Layout 1 prints only the title and the reference/date row. It never sets FontBold before
        ' the title, so the title keeps the printer's current bold setting.
        If MTIT = "1" Then
            CY = 400
            XFont = New Font("標楷體", 15)
            Printer.FontName = "標楷體"
            Printer.CurrentX = 400 : Printer.CurrentY = CY
            Printer.FontSize = 15
            Printer.Print(PIQTTLE)
            PAGEREST = PAGEREST - 10 - g.MeasureString(PIQTTLE, XFont).Height * 15
            CY = 10 + CY + (g.MeasureString(PIQTTLE, XFont).Height * 15)
            CY = CY + 100
            PAGEREST = PAGEREST - 100
            '第一行列印
            XFont = New Font("標楷體", 10)
            Printer.FontBold = False
            Printer.FontSize = 10
            Printer.CurrentX = 400 : Printer.CurrentY = CY
            Printer.Print("OUR REF: " & PINO)

            CX = 567 + g.MeasureString("OUR REF: ", XFont).Width * 15 - 45
            TX = CX + (g.MeasureString(PINO, XFont).Width * 15) + 90
            Printer.Line(CX, CY + 230, TX, CY + 230, -1, False, False)
            Printer.CurrentX = 11173 - g.MeasureString("DATE: " & Format(Today, "yyyy/MM/dd"), XFont).Width * 15 - 545 : Printer.CurrentY = CY
            Printer.Print("DATE: " & Format(Today, "yyyy/MM/dd"))

            Printer.CurrentX = 11173 - g.MeasureString("DATE: " & Format(Today, "yyyy/MM/dd"), XFont).Width * 15 - 545
            CX = Printer.CurrentX + g.MeasureString("DATE: ", XFont).Width * 15
            TX = CX + (g.MeasureString(Format(Today, "yyyy/MM/dd"), XFont).Width * 15) + 200
            Printer.Line(CX, CY + 230, TX, CY + 230, -1, False, False)
            PAGEREST = PAGEREST - 325 : CY = CY + 325
        End If
        ' Layout 2 repeats layout 1, then closes the header with a double rule.
        If MTIT = "2" Then
            CY = 400
            XFont = New Font("標楷體", 15)
            Printer.FontName = "標楷體"
            Printer.CurrentX = 400 : Printer.CurrentY = CY
            Printer.FontSize = 15
            Printer.Print(PIQTTLE)
            PAGEREST = PAGEREST - 10 - g.MeasureString(PIQTTLE, XFont).Height * 15
            CY = 10 + CY + (g.MeasureString(PIQTTLE, XFont).Height * 15)
            CY = CY + 100
            PAGEREST = PAGEREST - 100
            '第一行列印
            XFont = New Font("標楷體", 10)
            Printer.FontBold = False
            Printer.FontSize = 10
            Printer.CurrentX = 400 : Printer.CurrentY = CY
            Printer.Print("OUR REF: " & PINO)

            CX = 567 + g.MeasureString("OUR REF: ", XFont).Width * 15 - 45
            TX = CX + (g.MeasureString(PINO, XFont).Width * 15) + 90
            Printer.Line(CX, CY + 230, TX, CY + 230, -1, False, False)
            Printer.CurrentX = 11173 - g.MeasureString("DATE: " & Format(Today, "yyyy/MM/dd"), XFont).Width * 15 - 545 : Printer.CurrentY = CY
            Printer.Print("DATE: " & Format(Today, "yyyy/MM/dd"))

            Printer.CurrentX = 11173 - g.MeasureString("DATE: " & Format(Today, "yyyy/MM/dd"), XFont).Width * 15 - 545
            CX = Printer.CurrentX + g.MeasureString("DATE: ", XFont).Width * 15
            TX = CX + (g.MeasureString(Format(Today, "yyyy/MM/dd"), XFont).Width * 15) + 200
            Printer.Line(CX, CY + 230, TX, CY + 230, -1, False, False)
            PAGEREST = PAGEREST - 325 : CY = CY + 325
            Printer.Line(FldPnt1, CY, FldPnt14, CY, -1, False, False) '列印線條
            Printer.Line(FldPnt1, CY + 6, FldPnt14, CY + 6, -1, False, False) '列印線條
            PAGEREST = PAGEREST - 12 : CY = CY + 12
        End If
    End Sub
End Class
