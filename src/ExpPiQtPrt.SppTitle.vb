' Prints the top-of-page header for a printout through the VB6-compatible Printer object, with one
' of two layouts chosen by MTIT. Text widths and heights come from g.MeasureString with XFont and
' are multiplied by 15 to convert them into the Printer's coordinates. CY is the shared vertical
' cursor and PAGEREST the shared remaining page space; every advance changes both by the same
' amount, so later printing code can continue from where the header stops.
Imports System.IO.Path
Imports System.IO.File
Imports System.Reflection.Assembly
Imports ADODB
Imports ADOX
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6

Partial Public Class ExpPiQtPrt
    Inherits System.Windows.Forms.Form

#Region "PRINT SP"
    ''' <summary>
    ''' Starts CY at 400 in both layouts. Any MTIT value other than "0", "1" or "2" prints nothing
    ''' and leaves CY and PAGEREST unchanged.
    ''' </summary>
    Sub SppTitle()
        '//TITULO   & Numero    PAGINA          
        If MTIT = "0" Or MTIT = "1" Then
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
            Printer.FontBold = False
            Printer.FontSize = 10
            CY = 400
            Printer.FontName = "Times New Roman"
            Printer.FontSize = 10
            Printer.CurrentX = 400
            Printer.CurrentY = CY
            Printer.FontSize = 10
            Printer.Print("CLIENTE: ")
            ' The value column begins after the width of "CLIENTE:--". For example, a measured
            ' width of 60 gives 400 + 60*15 = 1300, so the address lines below line up under the
            ' name.
            Printer.CurrentX = 400 + (g.MeasureString("CLIENTE:--", XFont).Width * 15)
            Printer.CurrentY = CY
            Printer.FontSize = 10
            Printer.Print(ExpTableStru.CSTMNAME)

            ' Only the label is measured, so the label ends at 9673 and the appended value runs to
            ' the right of that point.
            Printer.CurrentX = 9673 - (g.MeasureString("VALOR COMISION: ", XFont).Width * 15)
            Printer.CurrentY = CY
            Printer.FontSize = 10
            Printer.Print("VALOR COMISION: " & ExpTableStru.MPFT)

            ' Each row advances by the measured height of a short sample string, not by the height
            ' of the text actually printed.
            PAGEREST = PAGEREST - (g.MeasureString("CLIENTE:", XFont).Height * 15)
            CY = CY + (g.MeasureString("CLIENTE:", XFont).Height * 15)

            Printer.CurrentX = 400 + (g.MeasureString("CLIENTE:--", XFont).Width * 15)
            Printer.CurrentY = CY
            Printer.FontSize = 10
            Printer.Print(ExpTableStru.MADDA)
            Printer.CurrentX = 9673 - (g.MeasureString("VALOR SEGRO: ", XFont).Width * 15)
            Printer.CurrentY = CY
            Printer.FontSize = 10
            Printer.Print("VALOR SEGRO: " & ExpTableStru.MINS)
            PAGEREST = PAGEREST - (g.MeasureString("SEGRO:", XFont).Height * 15)
            CY = CY + (g.MeasureString("SEGRO:", XFont).Height * 15)

            Printer.CurrentX = 400 + (g.MeasureString("CLIENTE:--", XFont).Width * 15)
            Printer.CurrentY = CY
            Printer.FontSize = 10
            Printer.Print(ExpTableStru.MADDB)
            Printer.CurrentX = 9673 - (g.MeasureString("VALOR CU/FT (DOLAR): ", XFont).Width * 15)
            Printer.CurrentY = CY
            Printer.FontSize = 10
            Printer.Print("VALOR CU/FT (DOLAR): " & ExpTableStru.MFRT)
            PAGEREST = PAGEREST - (g.MeasureString("CU/FT:", XFont).Height * 15)
            CY = CY + (g.MeasureString("CU/FT:", XFont).Height * 15)

            ' This row has no left-column text; the rate value stands alone.
            Printer.CurrentX = 9673 - (g.MeasureString("VALOR TASA CAMBIO: ", XFont).Width * 15)
            Printer.CurrentY = CY
            Printer.FontSize = 10
            Printer.Print("VALOR TASA CAMBIO: " & ExpTableStru.MQRAT)
            PAGEREST = PAGEREST - (g.MeasureString("TASA CAMB:", XFont).Height * 15)
            CY = CY + (g.MeasureString("TASA CAMB:", XFont).Height * 15)

            ' Leaves a fixed 100-unit gap before the order-number row.
            PAGEREST = PAGEREST - 100
            CY = CY + 100

            Printer.CurrentX = 400
            Printer.CurrentY = CY
            Printer.FontSize = 10
            Printer.Print("PEDIDO NUMERO: " & ExpTableStru.PINO)

            ' This label is right-aligned to 8673, not 9673, and is printed without a value.
            Printer.CurrentX = 8673 - (g.MeasureString("FECHA DE CONFIRMACION: ", XFont).Width * 15)
            Printer.CurrentY = CY
            Printer.FontSize = 10
            Printer.Print("FECHA DE CONFIRMACION: ")
            PAGEREST = PAGEREST - (g.MeasureString("FECHA DE:", XFont).Height * 15)
            CY = CY + (g.MeasureString("FECHA DE:", XFont).Height * 15)
        End If
        ' Title layout: a bold 15-point title, a reference line and a date line, then a double
        ' rule.
        If MTIT = "2" Then
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 15)   'TITULO PEDIDO
            CY = 400
            Printer.FontName = "Times New Roman"
            Printer.FontSize = 15
            Printer.FontBold = True
            Printer.CurrentX = 400
            Printer.CurrentY = CY
            Printer.FontSize = 15
            Printer.Print(PIQTTLE)
            ' The extra 10 units are taken from PAGEREST and added to CY together, so the two stay
            ' in step.
            PAGEREST = (PAGEREST - 10) - (g.MeasureString(PIQTTLE, XFont).Height * 15)
            CY = (10 + CY) + (g.MeasureString(PIQTTLE, XFont).Height * 15)

            CY = CY + 100
            PAGEREST = PAGEREST - 100

            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)  'OUR REF
            Printer.FontBold = False
            Printer.FontSize = 10
            Printer.CurrentX = 400
            Printer.CurrentY = CY
            Printer.Print("OUR REF: " & ExpTableStru.PINO)
            ' The underline start comes from the 400 print margin plus the label width, so it sits
            ' under the value.
            CX = 400 + (g.MeasureString("OUR REF: ", XFont).Width * 15)

            ' The underline runs the width of the reference value plus 90 units of overhang.
            TX = g.MeasureString(ExpTableStru.PINO, XFont).Width * 15 + CX + 90

            ' The underline is drawn 230 units below the top of the text row.
            Printer.Line(CX, CY + 230, TX, CY + 230, -1, False, False)

            ' The date text is right-aligned to 11173 minus a 545-unit margin.
            Printer.CurrentX = 11173 - (g.MeasureString("DATE: " & Format(Today, "yyyy/MM/dd"), XFont).Width * 15) - 545
            Printer.CurrentY = CY
            Printer.Print("DATE: " & Format(Today, "yyyy/MM/dd"))
            Printer.CurrentX = 11173 - (g.MeasureString("DATE: " & Format(Today, "yyyy/MM/dd"), XFont).Width * 15) - 545
            ' The date underline starts after the "DATE: " label and extends 200 units past the
            ' date value.
            CX = Printer.CurrentX + (g.MeasureString("DATE: ", XFont).Width * 15)
            TX = g.MeasureString(Format(Today, "yyyy/MM/dd"), XFont).Width * 15 + CX + 200
            Printer.Line(CX, CY + 230, TX, CY + 230, -1, False, False)


            PAGEREST = PAGEREST - 325
            CY = CY + 325

            ' The two rules are drawn 6 units apart across the span FldPnt1 to FldPnt14, and 12
            ' units are reserved for them.
            Printer.Line(FldPnt1, CY, FldPnt14, CY, -1, False, False)
            Printer.Line(FldPnt1, CY + 6, FldPnt14, CY + 6, -1, False, False)
            PAGEREST = PAGEREST - 12
            CY = CY + 12
        End If
    End Sub
#End Region

End Class
