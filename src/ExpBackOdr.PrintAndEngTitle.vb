' Handles the back-order screen's header entry and the start of its printout. Enter, Up and Down
' move focus through the nineteen boxes Text40 to Text418 using an index kept in T1. PageDown
' copies their contents into the form's fields and writes them to the Rs2 record found by PINO.
' The print button acts only in ODCHK mode, where it sets FSTPRT and picks a printer or Excel
' routine from the chosen option and PRTFORM. EngTitle draws the heading block on Printer at CY,
' moving CY down and taking the same amount off PAGEREST so that later drawing can continue below
' it.
Imports ADODB

Partial Public Class ExpBackOdr
    Inherits System.Windows.Forms.Form

    Dim Printer As Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6.Printer
    Private XFont As System.Drawing.Font
    ''' <summary>
    ''' CY is the vertical print position and PAGEREST the space left on the page, and EngTitle
    ''' lowers PAGEREST by exactly what it adds to CY. They are declared As Object, so their
    ''' arithmetic is late-bound.
    ''' </summary>
    Private PIQTTLE, FSTPRT, PAGEREST, MTIT, CX, CY, TX As Object
    ''' <summary>
    ''' Height of one text line in printer units; EngTitle sets it to 100 before using it.
    ''' </summary>
    Private LINH As Single
    ''' <summary>
    ''' PageDown fills SPMK1–SPMK10 from Text44–Text413 and MNOTA–MNOTE from Text414–Text418, then
    ''' stores them in SHMK1–SHMK10 and NOTA–NOTE.
    ''' </summary>
    Private MODR, SPMK1, SPMK2, SPMK3, SPMK4, SPMK5, SPMK6, SPMK7, SPMK8, SPMK9, SPMK10, _
            MNOTA, MNOTB, MNOTC, MNOTD, MNOTE As String
    Private ZZD, SSA As Double
    Private ODDTE, DLDTE As Date
    Private DESVAR1, DifLen, EaMLen, FLD1, FLD2, FLD3, FLD4, FLD5, FLD6, FLD7, FLD8, FLD9 As Object
    Private FLD10, FLD11, FldChr1, FldChr2, FldChr3, FldChr4, FldChr5, FldChr6, FldChr7, FldChr8, FldChr9, FldChr10 As Object
    Private FldChr11, FldLen1, FldLen2, FldLen3, FldLen4, FldLen5, FldLen6, FldLen7, FldLen8, FldLen9, FldLen10, FldPnt1 As Object
    Private FldPnt2, FldPnt3, FldPnt4, FldPnt5, FldPnt6, FldPnt7, FldPnt8, FldPnt9, FONTSZ, IPK1, LENPCNT, NBRATLE1 As Object
    Private NBRATLE2, NBRATLE3, NBRBTLE1, NBRBTLE2, NBRBTLE3, PAGEHIGH, PAGTRN, PKITMQTY, PKREC, SAMT, TTGW, TtlLin As Object
    Private TtlWidth, TTMEA As Object
    Private BndLin, Pag, Rect As Integer
    Private AllShip, CHK, FONTNME, PkTailChr, QtyAll0, WinPkMdb, XlsOpen As String
    Private TTPKG, xxi As Double
    Private oBook As Microsoft.Office.Interop.Excel.Workbook
    Private oSheet As Microsoft.Office.Interop.Excel.Worksheet

    ''' <summary>
    ''' Navigation is computed from T1, not from sender, so T1 must hold the index of the focused
    ''' box. Box n is found by the name "Text4" &amp; n: with T1 = 9, Enter focuses "Text410" and
    ''' sets T1 to 10.
    ''' </summary>
    Private Sub Text40_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Text40.KeyDown, Text41.KeyDown, Text42.KeyDown, Text43.KeyDown, _
        Text44.KeyDown, Text45.KeyDown, Text46.KeyDown, Text47.KeyDown, Text48.KeyDown, Text49.KeyDown, Text410.KeyDown, _
        Text411.KeyDown, Text412.KeyDown, Text413.KeyDown, Text414.KeyDown, Text415.KeyDown, Text416.KeyDown, Text417.KeyDown, Text418.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter wraps, so from the last box (T1 = 18) it returns to Text40. Down at 18 stays
            ' on Text418, and Up at 0 stays on Text40.
            If T1 < 18 Then
                Me.Controls("Text4" & CStr(T1 + 1)).Focus()
                T1 = T1 + 1
            Else
                Text40.Focus()
                T1 = 0
            End If
        End If
        If e.KeyCode = Keys.Up Then
            If T1 > 0 Then
                Me.Controls("Text4" & CStr(T1 - 1)).Focus()
                T1 = T1 - 1
            Else
                Text40.Focus()
                T1 = 0
            End If
        End If
        If e.KeyCode = Keys.Down Then
            If T1 < 18 Then
                Me.Controls("Text4" & CStr(T1 + 1)).Focus()
                T1 = T1 + 1
            Else
                Text418.Focus()
                T1 = 18
            End If
        End If
        If e.KeyCode = Keys.PageDown Then
            ' CDate and CDbl throw if a box does not hold a valid date or number, so a bad entry
            ' stops the save before any field is written.
            ODDTE = CDate(Text40.Text)
            DLDTE = CDate(Text41.Text)
            ZZD = CDbl(Text42.Text)
            SSA = CDbl(Text43.Text)
            SPMK1 = Text44.Text
            SPMK2 = Text45.Text
            SPMK3 = Text46.Text
            SPMK4 = Text47.Text
            SPMK5 = Text48.Text
            SPMK6 = Text49.Text
            SPMK7 = Text410.Text
            SPMK8 = Text411.Text
            SPMK9 = Text412.Text
            SPMK10 = Text413.Text
            MNOTA = Text414.Text
            MNOTB = Text415.Text
            MNOTC = Text416.Text
            MNOTD = Text417.Text
            MNOTE = Text418.Text
            ' Requery refreshes the recordset before the lookup. Index must be set before Seek,
            ' which then positions on the record whose PINUMBER equals PINO.
            Rs2.Requery()
            Rs2.Index = "PINUMBER"
            Rs2.Seek(PINO)
            ' If no record matches, nothing is written, but ScreenTurns is still set to "2" below.
            If Not Rs2.EOF() Then
                Rs2.Fields("ODRDTE").Value = ODDTE
                Rs2.Fields("DELDTE").Value = DLDTE
                Rs2.Fields("DSCNT").Value = ZZD
                Rs2.Fields("DSCNTAMT").Value = SSA
                Rs2.Fields("SHMK1").Value = SPMK1
                Rs2.Fields("SHMK2").Value = SPMK2
                Rs2.Fields("SHMK3").Value = SPMK3
                Rs2.Fields("SHMK4").Value = SPMK4
                Rs2.Fields("SHMK5").Value = SPMK5
                Rs2.Fields("SHMK6").Value = SPMK6
                Rs2.Fields("SHMK7").Value = SPMK7
                Rs2.Fields("SHMK8").Value = SPMK8
                Rs2.Fields("SHMK9").Value = SPMK9
                Rs2.Fields("SHMK10").Value = SPMK10
                Rs2.Fields("NOTA").Value = MNOTA
                Rs2.Fields("NOTB").Value = MNOTB
                Rs2.Fields("NOTC").Value = MNOTC
                Rs2.Fields("NOTD").Value = MNOTD
                Rs2.Fields("NOTE").Value = MNOTE
                ' Update saves all the field assignments above to the current row.
                Rs2.Update()
            End If
            ScreenTurns = "2"
        End If
    End Sub
    ''' <summary>
    ''' Acts only when Para is "ODCHK". OptKind0 leads to NoShipQtyPrt or ExcelNoShipCstm, and
    ''' OptKind1 to NoShipQtyPrtFCTY or ExcelNoShipFcty. PRTFORM "ODPRNT" chooses the printer
    ''' routine and any other value the Excel one, with FSTPRT set to "Y" before either call.
    ''' </summary>
    Private Sub CmdPrt_Click1(sender As System.Object, e As System.EventArgs) Handles CmdPrt.Click
        If Para = "ODCHK" Then
            If OptKind0.Checked = True Then
                FSTPRT = "Y"
                If PRTFORM = "ODPRNT" Then
                    NoShipQtyPrt()
                Else
                    ExcelNoShipCstm()
                End If
            End If
            ' The two options are tested independently, so if both were checked, both reports
            ' would run in turn.
            If OptKind1.Checked = True Then
                FSTPRT = "Y"
                If PRTFORM = "ODPRNT" Then
                    NoShipQtyPrtFCTY()
                Else
                    ExcelNoShipFcty()
                End If
            End If
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Sets FSTPRT to "Y" only for Para "LQT" or "LODR"; any other mode leaves FSTPRT unchanged.
    ''' </summary>
    Private Sub CmdPrtA_Click()
        If Para = "LQT" Then FSTPRT = "Y"
        If Para = "LODR" Then FSTPRT = "Y"
        Exit Sub
    End Sub
    ''' <summary>
    ''' Draws nothing unless Para is "ODCHK" and MTIT is "3". OptKind1 gives a 標楷體 heading with
    ''' Chinese labels and OptKind0 a Times New Roman "BACK ORDER LIST" heading, both laid out
    ''' identically. Printer, CY and PAGEREST must already be set by the caller.
    ''' </summary>
    Sub EngTitle()
        If Para <> "ODCHK" Then
            Exit Sub
        End If
        If MTIT = "3" Then
            If OptKind1.Checked = True Then
                XFont = New Font("標楷體", 18)
                Printer.FontName = "標楷體"
                Printer.FontBold = False
                PIQTTLE = "未出貨明細表"
                XFont = New Font("標楷體", 18)
                Printer.FontName = "標楷體"
                Printer.CurrentX = 400
                Printer.CurrentY = CY
                Printer.FontSize = 18
                Printer.Print(PIQTTLE)
                ' The title's measured height is scaled by 15 into printer units, plus 10 as a
                ' gap. For example, a height of 27 gives 405 + 10 = 415, which is taken off
                ' PAGEREST and added to CY.
                PAGEREST = PAGEREST - 10 - (g.MeasureString(PIQTTLE, XFont).Height * 15)
                CY = 10 + CY + (g.MeasureString("未出貨明細表", XFont).Height * 15)
                Printer.CurrentX = 400
                Printer.CurrentY = CY
                Printer.DrawWidth = 8
                ' The underline runs 80 twips past each end of the title. For a title 150 pixels
                ' wide starting at x = 400, it goes from 320 to 320 + 2250 + 160 = 2730.
                CX = Printer.CurrentX - 80
                TX = CX + (g.MeasureString(PIQTTLE, XFont).Width * 15) + 160
                Printer.Line(CX, CY, TX, CY, -1, False, False)
                ' The underline accounts for 8 units, matching the DrawWidth of 8 set above.
                PAGEREST = PAGEREST - 8
                CY = 8 + CY
                LINH = 100
                XFont = New Font("標楷體", 12)
                Printer.FontBold = False
                Printer.FontName = "標楷體"
                Printer.FontSize = 12
                Printer.CurrentX = 400
                Printer.CurrentY = CY
                Printer.FontSize = 12
                ' Printing a single space and advancing by LINH = 100 leaves one blank line
                ' between the title and the order numbers.
                Printer.Print(" ")
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH
                Printer.CurrentX = 400
                Printer.CurrentY = CY
                Printer.FontName = "標楷體"
                Printer.FontSize = 12
                Printer.FontBold = False
                Printer.Print("訂單編號: ")
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = 12
                Printer.FontBold = False
                ' The value starts where the label ends: the label's width in the 12-point XFont,
                ' scaled by 15, is added to the label's x of 400. XFont stays 標楷體 here, so the
                ' measurement matches the label's font even though the value prints in Times New
                ' Roman.
                Printer.CurrentX = 400 + (g.MeasureString("訂單編號: ", XFont).Width * 15)
                Printer.CurrentY = CY
                Printer.Print(PINO)
                ' The second label/value pair starts at a fixed x of 5000 on the same row, so both
                ' pairs share one printed line.
                Printer.CurrentX = 5000
                Printer.CurrentY = CY
                Printer.FontName = "標楷體"
                Printer.FontSize = 12
                Printer.FontBold = False
                Printer.Print("客戶訂單編號: ")
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = 12
                Printer.FontBold = False
                Printer.CurrentX = 5000 + (g.MeasureString("客戶訂單編號: ", XFont).Width * 15)
                Printer.CurrentY = CY
                Printer.Print(MODR)
                ' One LINH is advanced for the whole row, after both pairs have been printed at
                ' the same CY.
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH
            End If
            If OptKind0.Checked = True Then
                XFont = New Font("TIMES NEW ROMAN", 18)
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontBold = False
                PIQTTLE = "BACK ORDER LIST"
                XFont = New Font("TIMES NEW ROMAN", 18)
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.CurrentX = 400
                Printer.CurrentY = CY
                Printer.FontSize = 18
                Printer.Print(PIQTTLE)
                ' Same vertical accounting as the Chinese branch: the title height times 15 plus
                ' 10 comes off PAGEREST, then an 8-unit underline reaching 80 past each end of the
                ' title.
                PAGEREST = PAGEREST - 10 - (g.MeasureString(PIQTTLE, XFont).Height * 15)
                CY = 10 + CY + (g.MeasureString("BACK ORDER LIST", XFont).Height * 15)
                Printer.CurrentX = 400
                Printer.CurrentY = CY
                Printer.DrawWidth = 8
                CX = Printer.CurrentX - 80
                TX = CX + (g.MeasureString(PIQTTLE, XFont).Width * 15) + 160
                Printer.Line(CX, CY, TX, CY, -1, False, False)
                PAGEREST = PAGEREST - 8
                CY = 8 + CY
                LINH = 100
                XFont = New Font("TIMES NEW ROMAN", 12)
                Printer.FontBold = False
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = 12
                Printer.CurrentX = 400
                Printer.CurrentY = CY
                Printer.FontSize = 12
                Printer.Print(" ")
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH
                Printer.CurrentX = 400
                Printer.CurrentY = CY
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = 12
                Printer.FontBold = False
                Printer.Print("OUR P/I NO.: ")
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = 12
                Printer.FontBold = False
                ' The value offset is measured with the 12-point Times New Roman XFont, which in
                ' this branch is also the label's font.
                Printer.CurrentX = 400 + (g.MeasureString("OUR P/I NO.: ", XFont).Width * 15)
                Printer.CurrentY = CY
                Printer.Print(PINO)
                Printer.CurrentX = 5000
                Printer.CurrentY = CY
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = 12
                Printer.FontBold = False
                Printer.Print("YOUR ORDER NO.: ")
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = 12
                Printer.FontBold = False
                Printer.CurrentX = 5000 + (g.MeasureString("YOUR ORDER NO.: ", XFont).Width * 15)
                Printer.CurrentY = CY
                Printer.Print(MODR)
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH
            End If
        End If
    End Sub
End Class
