' Prints a bilingual marine cargo insurance application form on the Printer object, taking its
' values from shared fields (ENNAM, ENADA, ENADB, MUNI) and the form's Text8xx text boxes.
' InsDataP first uses FSTPRT to decide whether to print: the print dialog appears on the first
' pass, and a cancel closes Rs20 and Conn20 instead of printing. The form is then laid out row by
' row. CY holds the top of the current row and PAGEREST the height left, both moved together,
' while the FldPnt values fix the column edges. After the upper table it calls InsDataP2 while the
' print job is still open, then ends the job and reduces the screen to one button that reports the
' outcome.
Imports ADODB
Imports ADOX
Imports System.Data.OleDb
Imports JRO
Partial Public Class OldOrigin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Behaviour depends on FSTPRT as set by the caller. "Y" shows the dialog, "STOP" aborts
    ''' without printing, and any other value goes straight to printing without asking.
    ''' </summary>
    Public Sub InsDataP()
        ' Only on the first print does the user choose a printer. FSTPRT is then changed, so while
        ' it stays "N" later calls skip the dialog.
        If FSTPRT = "Y" Then
            AA = PDialog1.ShowDialog()
            ' ShowDialog returns a DialogResult in which 1 is OK. Cancel, closing the dialog or
            ' any other result turns the run into "STOP".
            If AA <> 1 Then
                FSTPRT = "STOP"
            Else
                FSTPRT = "N"
            End If
        End If

        ' This branch runs both after a cancel just above and when FSTPRT was already "STOP" on
        ' entry. Nothing is sent to the printer here.
        If FSTPRT = "STOP" Then
            ' The recordset is closed before the connection it uses. Both must be open at this
            ' point, since closing an ADO object that is already closed raises an error.
            Rs20.Close()
            Conn20.Close()
            ' RsOp20 is set to "N" to record that the recordset and connection are now closed.
            RsOp20 = "N"
            ' All other controls are hidden so that CmdEnd is the only visible element, carrying
            ' the cancel message back to the main screen.
            Call ControlHide()
            CmdEnd.Visible = True
            CmdEnd.Text = "你選了取消, 請點一下這裏回主畫面 !!"
            ' Top and Height scale with ScrRate and Left and Width with ScrRate2. For example,
            ' with both at 1 the button sits at 2000,2500 and measures 5600 by 600.
            CmdEnd.Top = ScrRate * 2500
            CmdEnd.Left = ScrRate2 * 2000
            CmdEnd.Height = ScrRate * 600
            CmdEnd.Width = ScrRate2 * 5600
            Exit Sub
        End If

        ' HAVEPRT and MTIT are reset at the start of each printed form.
        HAVEPRT = "N"

        ' PAGEREST starts at the full page height and is reduced by exactly as much as CY advances
        ' each time. Since CY starts at 400, CY + PAGEREST stays 14400 throughout this method.
        PAGEHIGH = 14000
        PAGEREST = PAGEHIGH

        TtlWidth = 10773

        ' LINH is the height of one table row. CX and CY give the starting cursor, and CY moves
        ' down the page as rows are added.
        LINH = 250
        CX = 200
        CY = 400
        ' Column edges in printer units: FldPnt2 (700) and FldPnt11 (10700) are the table's outer
        ' left and right edges, and FldPnt3 (2200) separates row captions from values. FldPnt5
        ' (6300) splits the inland rows into two halves, FldPnt9 (8100) starts the right-hand
        ' block, and FldPnt1 (100) is the margin column left of the table.
        FldPnt1 = 100
        FldPnt2 = 700
        FldPnt3 = 2200
        FldPnt4 = 5900
        FldPnt5 = 6300
        FldPnt6 = 7100
        FldPnt7 = 7300
        FldPnt8 = 8100
        FldPnt9 = 8100
        FldPnt10 = 9300
        FldPnt11 = 10700

        ' DrawStyle 0 gives solid lines for every Line call below. Each Print sets its own font
        ' name and size just before printing, so a new print added without them would inherit
        ' whatever font was set last.
        Printer.FontName = "TIMES NEW ROMAN"
        Printer.DrawStyle = 0
        MTIT = "0"

        '表頭 -------------
        CY = CY + 150
        PAGEREST = PAGEREST - 150

        ' Header block of five text lines, each printed at CY + 20. With CY starting at 400, the
        ' lines sit at 550, 800, 1100, 1380 and 1630, and the table's top border lands at 1910
        ' with PAGEREST at 12490.
        Printer.DrawWidth = 1
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt2 + 50
        Printer.CurrentY = CY + 20
        Printer.Print("保單")

        CY = CY + LINH
        PAGEREST = PAGEREST - LINH

        Printer.DrawWidth = 1
        Printer.FontName = "標楷體"
        Printer.FontSize = 16
        ' Text is placed by fixed offsets from the column edges, not by measuring its width.
        ' Changing a caption or its font size therefore means adjusting these offsets by hand.
        Printer.CurrentX = FldPnt3 + 1200
        Printer.CurrentY = CY + 20
        Printer.Print("貨物海上運輸保險要保書")

        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt9 + 400
        Printer.CurrentY = CY + 20
        Printer.Print("要保日期")

        ' The extra 50 here, and 30 on later header lines, adds spacing between header lines
        ' beyond one LINH. PAGEREST is reduced by the same amount.
        CY = CY + LINH + 50
        PAGEREST = PAGEREST - LINH - 50

        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt2 + 50
        Printer.CurrentY = CY + 20
        Printer.Print("正本")
        Printer.FontName = "TIMES NEW ROMAN"
        Printer.FontSize = 11
        ' Underline is switched on only for the English title and switched off again in the next
        ' block. Leaving it on would underline every later print.
        Printer.FontUnderline = True
        Printer.CurrentX = FldPnt3 + 1100
        Printer.CurrentY = CY + 20
        Printer.Print("MARIN CARGO INSURANCE APPLICATION")
        Printer.FontName = "TIMES NEW ROMAN"
        Printer.FontSize = 10
        Printer.FontUnderline = False
        Printer.CurrentX = FldPnt9 + 800
        Printer.CurrentY = CY + 20
        Printer.Print("Date")

        CY = CY + LINH + 30
        PAGEREST = PAGEREST - LINH - 30

        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt2 + 50
        Printer.CurrentY = CY + 20
        Printer.Print("副本")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt3 + 800
        Printer.CurrentY = CY + 20
        ' The Chinese under-deck clause and its English version below both start at FldPnt3 + 800
        ' (3000), so the two lines align.
        Printer.Print("茲經約定要保貨物均委裝艙內, 如裝艙面, 必須特別聲明.")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.FontUnderline = False
        Printer.CurrentX = FldPnt9 + 800
        Printer.CurrentY = CY + 20
        Printer.Print("保單號碼")

        CY = CY + LINH
        PAGEREST = PAGEREST - LINH

        Printer.FontName = "TIMES NEW ROMAN"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt3 + 800
        Printer.CurrentY = CY + 20
        Printer.Print("Warranted shipped under deck unless otherwise specified")
        Printer.FontName = "TIMES NEW ROMAN"
        Printer.FontSize = 10
        Printer.FontUnderline = False
        Printer.CurrentX = FldPnt9 + 800
        Printer.CurrentY = CY + 20
        Printer.Print("Policy No.")

        CY = CY + LINH + 30
        PAGEREST = PAGEREST - LINH - 30

        ' First table row: the top border and both outer sides are drawn at DrawWidth 4, then
        ' DrawWidth returns to 1 for inner dividers. Every row below repeats this thick-then-thin
        ' order, which keeps the outer frame bold.
        Printer.DrawWidth = 4
        Printer.Line(FldPnt2, CY, FldPnt11, CY)
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        ' FldPnt3 divides caption from value. From FldPnt9 + 600 onward come eight cells of 250
        ' units each, from 8700 to 10700, with the last one closed by the right border.
        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
        Printer.Line(FldPnt9, CY, FldPnt9, CY + LINH)
        Printer.Line(FldPnt9 + 600, CY, FldPnt9 + 600, CY + LINH)
        Printer.Line(FldPnt9 + 850, CY, FldPnt9 + 850, CY + LINH)
        Printer.Line(FldPnt9 + 1100, CY, FldPnt9 + 1100, CY + LINH)
        Printer.Line(FldPnt9 + 1350, CY, FldPnt9 + 1350, CY + LINH)
        Printer.Line(FldPnt9 + 1600, CY, FldPnt9 + 1600, CY + LINH)
        Printer.Line(FldPnt9 + 1850, CY, FldPnt9 + 1850, CY + LINH)
        Printer.Line(FldPnt9 + 2100, CY, FldPnt9 + 2100, CY + LINH)
        Printer.Line(FldPnt9 + 2350, CY, FldPnt9 + 2350, CY + LINH)

        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        Printer.Print("被 保 險 人")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt3 + 10
        Printer.CurrentY = CY + 20
        ' ENNAM fills the value column of the first assured row. No clipping or wrapping is
        ' applied, so how far it runs depends on the data.
        Printer.Print(ENNAM)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt9 + 10
        Printer.CurrentY = CY + 20
        Printer.Print("統 一")
        Printer.FontName = "TIMES NEW ROMAN"
        Printer.FontSize = 11
        Printer.CurrentX = FldPnt9 + 600 + 50
        Printer.CurrentY = CY + 20
        ' MUNI is printed one character per cell using Mid. A value shorter than eight characters
        ' leaves the remaining cells blank, because Mid past the end returns an empty string, and
        ' characters beyond the eighth are not printed.
        Printer.Print(Mid(MUNI, 1, 1))
        Printer.FontName = "TIMES NEW ROMAN"
        Printer.FontSize = 11
        Printer.CurrentX = FldPnt9 + 850 + 50
        Printer.CurrentY = CY + 20
        Printer.Print(Mid(MUNI, 2, 1))
        Printer.FontName = "TIMES NEW ROMAN"
        Printer.FontSize = 11
        Printer.CurrentX = FldPnt9 + 1100 + 50
        Printer.CurrentY = CY + 20
        Printer.Print(Mid(MUNI, 3, 1))
        Printer.FontName = "TIMES NEW ROMAN"
        Printer.FontSize = 11
        Printer.CurrentX = FldPnt9 + 1350 + 50
        Printer.CurrentY = CY + 20
        Printer.Print(Mid(MUNI, 4, 1))
        Printer.FontName = "TIMES NEW ROMAN"
        Printer.FontSize = 11
        Printer.CurrentX = FldPnt9 + 1600 + 50
        Printer.CurrentY = CY + 20
        Printer.Print(Mid(MUNI, 5, 1))
        Printer.FontName = "TIMES NEW ROMAN"
        Printer.FontSize = 11
        Printer.CurrentX = FldPnt9 + 1850 + 50
        Printer.CurrentY = CY + 20
        Printer.Print(Mid(MUNI, 6, 1))
        Printer.FontName = "TIMES NEW ROMAN"
        Printer.FontSize = 11
        Printer.CurrentX = FldPnt9 + 2100 + 50
        Printer.CurrentY = CY + 20
        Printer.Print(Mid(MUNI, 7, 1))
        Printer.FontName = "TIMES NEW ROMAN"
        Printer.FontSize = 11
        Printer.CurrentX = FldPnt9 + 2350 + 50
        Printer.CurrentY = CY + 20
        Printer.Print(Mid(MUNI, 8, 1))

        CY = CY + LINH
        PAGEREST = PAGEREST - LINH

        ' No top line is drawn on this row, so it reads as part of the same assured block. The
        ' eight-cell grid is repeated but left empty in this row and the next.
        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
        Printer.Line(FldPnt9, CY, FldPnt9, CY + LINH)
        Printer.Line(FldPnt9 + 600, CY, FldPnt9 + 600, CY + LINH)
        Printer.Line(FldPnt9 + 850, CY, FldPnt9 + 850, CY + LINH)
        Printer.Line(FldPnt9 + 1100, CY, FldPnt9 + 1100, CY + LINH)
        Printer.Line(FldPnt9 + 1350, CY, FldPnt9 + 1350, CY + LINH)
        Printer.Line(FldPnt9 + 1600, CY, FldPnt9 + 1600, CY + LINH)
        Printer.Line(FldPnt9 + 1850, CY, FldPnt9 + 1850, CY + LINH)
        Printer.Line(FldPnt9 + 2100, CY, FldPnt9 + 2100, CY + LINH)
        Printer.Line(FldPnt9 + 2350, CY, FldPnt9 + 2350, CY + LINH)

        Printer.FontName = "TIMES NEW ROMAN"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        Printer.Print("    Assured")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt3 + 10
        Printer.CurrentY = CY + 20
        ' ENADA is printed on the second line of the assured block and ENADB on the third, both in
        ' the value column.
        Printer.Print(ENADA)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt9 + 10
        Printer.CurrentY = CY + 20
        Printer.Print("編 號")

        ' A 200 by 200 square is drawn in the left margin, centred on this row's top line (CY -
        ' 100 to CY + 100), outside the table frame.
        Printer.Line(FldPnt1 + 150, CY - 100, FldPnt1 + 350, CY - 100)
        Printer.Line(FldPnt1 + 150, CY - 100, FldPnt1 + 150, CY + 100)
        Printer.Line(FldPnt1 + 350, CY - 100, FldPnt1 + 350, CY + 100)
        Printer.Line(FldPnt1 + 150, CY + 100, FldPnt1 + 350, CY + 100)

        ' Two more 200-wide squares sit right of the table at FldPnt11 + 50 and FldPnt11 + 350,
        ' with a 100 gap between them, on the same vertical span as the left square.
        Printer.Line(FldPnt11 + 50, CY - 100, FldPnt11 + 250, CY - 100)
        Printer.Line(FldPnt11 + 350, CY - 100, FldPnt11 + 550, CY - 100)
        Printer.Line(FldPnt11 + 50, CY - 100, FldPnt11 + 50, CY + 100)
        Printer.Line(FldPnt11 + 250, CY - 100, FldPnt11 + 250, CY + 100)
        Printer.Line(FldPnt11 + 350, CY - 100, FldPnt11 + 350, CY + 100)
        Printer.Line(FldPnt11 + 550, CY - 100, FldPnt11 + 550, CY + 100)
        Printer.Line(FldPnt11 + 50, CY + 100, FldPnt11 + 250, CY + 100)
        Printer.Line(FldPnt11 + 350, CY + 100, FldPnt11 + 550, CY + 100)

        CY = CY + LINH
        PAGEREST = PAGEREST - LINH

        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
        Printer.Line(FldPnt9, CY, FldPnt9, CY + LINH)
        Printer.Line(FldPnt9 + 600, CY, FldPnt9 + 600, CY + LINH)
        Printer.Line(FldPnt9 + 850, CY, FldPnt9 + 850, CY + LINH)
        Printer.Line(FldPnt9 + 1100, CY, FldPnt9 + 1100, CY + LINH)
        Printer.Line(FldPnt9 + 1350, CY, FldPnt9 + 1350, CY + LINH)
        Printer.Line(FldPnt9 + 1600, CY, FldPnt9 + 1600, CY + LINH)
        Printer.Line(FldPnt9 + 1850, CY, FldPnt9 + 1850, CY + LINH)
        Printer.Line(FldPnt9 + 2100, CY, FldPnt9 + 2100, CY + LINH)
        Printer.Line(FldPnt9 + 2350, CY, FldPnt9 + 2350, CY + LINH)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        ' From here on, text at FldPnt1 + 30 and FldPnt11 + 30 prints a character or two per row
        ' down the left and right margins. These notes read top to bottom across consecutive rows,
        ' so adding or removing rows shifts them.
        Printer.CurrentX = FldPnt1 + 30
        Printer.CurrentY = CY + 20
        Printer.Print("地 收")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt3 + 10
        Printer.CurrentY = CY + 20
        Printer.Print(ENADB)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt11 + 30
        Printer.CurrentY = CY + 20
        Printer.Print("其 保")

        CY = CY + LINH
        PAGEREST = PAGEREST - LINH

        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        ' A thin full-width line at CY closes the assured block and opens the beneficiary block.
        ' Its value lines come from Text81 to Text84, one per row.
        Printer.Line(FldPnt2, CY, FldPnt11, CY)
        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt1 + 30
        Printer.CurrentY = CY + 20
        Printer.Print("址 費")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        Printer.Print("受   益   人")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt3 + 10
        Printer.CurrentY = CY + 20
        Printer.Print(Text81.Text)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt11 + 30
        Printer.CurrentY = CY + 20
        Printer.Print("餘 單")

        CY = CY + LINH
        PAGEREST = PAGEREST - LINH

        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt1 + 180
        Printer.CurrentY = CY + 20
        ' The colon is placed at FldPnt1 + 180, nearer the middle of the margin column than the
        ' characters printed above it.
        Printer.Print(":")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt3 + 10
        Printer.CurrentY = CY + 20
        Printer.Print(Text82.Text)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt11 + 30
        Printer.CurrentY = CY + 20
        Printer.Print("   正")

        CY = CY + LINH
        PAGEREST = PAGEREST - LINH

        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
        Printer.FontName = "TIMES NEW ROMAN"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt3 + 10
        Printer.CurrentY = CY + 20
        Printer.Print(Text83.Text)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt11 + 30
        Printer.CurrentY = CY + 20
        Printer.Print("或 本")

        CY = CY + LINH
        PAGEREST = PAGEREST - LINH

        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
        Printer.FontName = "TIMES NEW ROMAN"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        Printer.Print("  Beneficiary")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt3 + 10
        Printer.CurrentY = CY + 20
        Printer.Print(Text84.Text)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt11 + 30
        Printer.CurrentY = CY + 20
        Printer.Print("全 及")

        CY = CY + LINH
        PAGEREST = PAGEREST - LINH

        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        ' In this block Text85 goes in the value column. The date caption starts 600 left of
        ' FldPnt9 (at 7500), and Text810 follows it at 8300.
        Printer.Line(FldPnt2, CY, FldPnt11, CY)
        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        Printer.Print("船        名")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt3 + 10
        Printer.CurrentY = CY + 20
        Printer.Print(Text85.Text)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt9 - 600
        Printer.CurrentY = CY + 20
        Printer.Print("開船日期")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt9 + 200
        Printer.CurrentY = CY + 20
        Printer.Print(Text810.Text)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt11 + 30
        Printer.CurrentY = CY + 20
        Printer.Print("份 收")

        CY = CY + LINH
        PAGEREST = PAGEREST - LINH

        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
        Printer.FontName = "TIMES NEW ROMAN"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt7 + 100
        Printer.CurrentY = CY + 20
        ' The English caption for the date is on the row below, at FldPnt7 + 100 (7400).
        Printer.Print("  Sailing on/about")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt11 + 30
        Printer.CurrentY = CY + 20
        Printer.Print("   據")

        CY = CY + LINH
        PAGEREST = PAGEREST - LINH

        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
        Printer.FontName = "TIMES NEW ROMAN"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        Printer.Print("        Vessel")
        Printer.FontName = "TIMES NEW ROMAN"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt3 + 10
        Printer.CurrentY = CY + 20
        ' The G/T, Built, Flag and Class headings are one string spaced with blanks. The container
        ' caption and CFS/CY are printed in the right block on the same row.
        Printer.Print("(G/T               Built               Flag               Class)")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt9 + 50
        Printer.CurrentY = CY + 20
        Printer.Print("貨櫃")
        Printer.FontName = "TIMES NEW ROMAN"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt9 + 500
        Printer.CurrentY = CY + 20
        Printer.Print("CFS/CY")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt11 + 30
        Printer.CurrentY = CY + 20
        Printer.Print("請 副")

        CY = CY + LINH
        PAGEREST = PAGEREST - LINH

        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        ' Two five-cell boxes are drawn in this row, each 1000 wide with cells of 200. The first
        ' runs from 2700 to 3700 and the second from 6500 to 7500. Both span CY + 40 to CY + 240,
        ' so they fit inside the 250-high row.
        Printer.Line(FldPnt2, CY, FldPnt11, CY)
        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        Printer.Print("船        程")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt3 + 50
        Printer.CurrentY = CY + 20
        Printer.Print("自")
        Printer.Line(FldPnt3 + 500, CY + 40, FldPnt3 + 1500, CY + 40)
        Printer.Line(FldPnt3 + 500, CY + 40, FldPnt3 + 500, CY + 240)
        Printer.Line(FldPnt3 + 700, CY + 40, FldPnt3 + 700, CY + 240)
        Printer.Line(FldPnt3 + 900, CY + 40, FldPnt3 + 900, CY + 240)
        Printer.Line(FldPnt3 + 1100, CY + 40, FldPnt3 + 1100, CY + 240)
        Printer.Line(FldPnt3 + 1300, CY + 40, FldPnt3 + 1300, CY + 240)
        Printer.Line(FldPnt3 + 1500, CY + 40, FldPnt3 + 1500, CY + 240)
        Printer.Line(FldPnt3 + 500, CY + 240, FldPnt3 + 1500, CY + 240)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt5 - 250
        Printer.CurrentY = CY + 20
        ' The second caption sits 250 left of FldPnt5 (at 6050), just ahead of the second box.
        Printer.Print("到")
        Printer.Line(FldPnt5 + 200, CY + 40, FldPnt5 + 1200, CY + 40)
        Printer.Line(FldPnt5 + 200, CY + 40, FldPnt5 + 200, CY + 240)
        Printer.Line(FldPnt5 + 400, CY + 40, FldPnt5 + 400, CY + 240)
        Printer.Line(FldPnt5 + 600, CY + 40, FldPnt5 + 600, CY + 240)
        Printer.Line(FldPnt5 + 800, CY + 40, FldPnt5 + 800, CY + 240)
        Printer.Line(FldPnt5 + 1000, CY + 40, FldPnt5 + 1000, CY + 240)
        Printer.Line(FldPnt5 + 1200, CY + 40, FldPnt5 + 1200, CY + 240)
        Printer.Line(FldPnt5 + 200, CY + 240, FldPnt5 + 1200, CY + 240)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt11 + 30
        Printer.CurrentY = CY + 20
        Printer.Print("送 本")

        CY = CY + LINH
        PAGEREST = PAGEREST - LINH

        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
        Printer.FontName = "TIMES NEW ROMAN"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        Printer.Print("        Voyage")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt3 + 50
        Printer.CurrentY = CY + 20
        ' Text86 and Text87 print on the row below the boxes, prefixed with From and To, not
        ' inside the boxes. The To text starts at FldPnt4 - 100 (5800).
        Printer.Print("From " & Text86.Text)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt4 - 100
        Printer.CurrentY = CY + 20
        Printer.Print("To " & Text87.Text)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt11 + 30
        Printer.CurrentY = CY + 20
        Printer.Print(":  請")

        CY = CY + LINH
        PAGEREST = PAGEREST - LINH

        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt2, CY, FldPnt11, CY)
        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        Printer.Print("轉        船")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt3 + 50
        Printer.CurrentY = CY + 20
        ' One string spaced with blanks carries all three Chinese captions of this row. Their
        ' English counterparts and the Text88 value appear on the next row.
        Printer.Print("於                         轉入                         賠款支付地")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt11 + 30
        Printer.CurrentY = CY + 20
        Printer.Print("   送")

        CY = CY + LINH
        PAGEREST = PAGEREST - LINH

        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
        Printer.FontName = "TIMES NEW ROMAN"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        Printer.Print("  Transhipment")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt3 + 50
        Printer.CurrentY = CY + 20
        ' Text88 follows "At " directly in one Print. The claims caption is placed at FldPnt5 +
        ' 1000 (7300).
        Printer.Print("At " & Text88.Text)
        Printer.FontName = "TIMES NEW ROMAN"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt5 + 1000
        Printer.CurrentY = CY + 20
        Printer.Print("Claims Payable at")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt11 + 30
        Printer.CurrentY = CY + 20
        Printer.Print("   :")

        CY = CY + LINH
        PAGEREST = PAGEREST - LINH

        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt2, CY, FldPnt11, CY)
        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
        ' An extra thin divider at FldPnt5 splits the value area into halves starting at FldPnt3
        ' and FldPnt5. The next three rows place their From/To/By pieces at matching offsets (+10,
        ' +1000, +1200, +1400 or +1600) in each half.
        Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        Printer.Print("包括內陸運輸")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt3 + 10
        Printer.CurrentY = CY + 20
        Printer.Print("裝船前 ")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt3 + 800
        Printer.CurrentY = CY + 20
        Printer.Print("Before Shipment")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt5 + 10
        Printer.CurrentY = CY + 20
        Printer.Print("卸船後 ")
        Printer.FontName = "TIMES NEW ROMAN"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt5 + 800
        Printer.CurrentY = CY + 20
        Printer.Print("After Landing")

        CY = CY + LINH
        PAGEREST = PAGEREST - LINH

        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
        Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
        Printer.FontName = "TIMES NEW ROMAN"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        Printer.Print("  Including")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt3 + 10
        Printer.CurrentY = CY + 20
        Printer.Print("From ")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt3 + 400
        Printer.CurrentY = CY + 20
        ' The left half takes Text822 to Text826 and the right half Text827 to Text831. Text822 is
        ' joined to its prefix in one string at +400, while Text827 is printed separately at +800.
        Printer.Print("自 " & Text822.Text)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt5 + 10
        Printer.CurrentY = CY + 20
        Printer.Print("From ")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt5 + 400
        Printer.CurrentY = CY + 20
        Printer.Print("自 ")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt5 + 800
        Printer.CurrentY = CY + 20
        Printer.Print(Text827.Text)

        CY = CY + LINH
        PAGEREST = PAGEREST - LINH

        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
        Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
        Printer.FontName = "TIMES NEW ROMAN"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        Printer.Print("   Inland")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt3 + 10
        Printer.CurrentY = CY + 20
        ' Each half of the inland rows carries two values: the first at +10 and the second after
        ' the To caption at +1600, or after the By caption at +1400 on the next row.
        Printer.Print(Text823.Text)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt3 + 1000
        Printer.CurrentY = CY + 20
        Printer.Print("To ")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt3 + 1200
        Printer.CurrentY = CY + 20
        Printer.Print("到 ")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt3 + 1600
        Printer.CurrentY = CY + 20
        Printer.Print(Text824.Text)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt5 + 10
        Printer.CurrentY = CY + 20
        Printer.Print(Text828.Text)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt5 + 1000
        Printer.CurrentY = CY + 20
        Printer.Print("To ")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt5 + 1200
        Printer.CurrentY = CY + 20
        Printer.Print("到 ")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt5 + 1600
        Printer.CurrentY = CY + 20
        Printer.Print(Text829.Text)

        CY = CY + LINH
        PAGEREST = PAGEREST - LINH

        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
        Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
        Printer.FontName = "TIMES NEW ROMAN"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        Printer.Print("   Transit")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt3 + 10
        Printer.CurrentY = CY + 20
        Printer.Print(Text825.Text)
        Printer.FontName = "TIMES NEW ROMAN"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt3 + 1000
        Printer.CurrentY = CY + 20
        Printer.Print("By ")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt3 + 1200
        Printer.CurrentY = CY + 20
        Printer.Print("由 ")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt3 + 1400
        Printer.CurrentY = CY + 20
        Printer.Print(Text826.Text)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt5 + 10
        Printer.CurrentY = CY + 20
        Printer.Print(Text830.Text)
        Printer.FontName = "TIMES NEW ROMAN"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt5 + 1000
        Printer.CurrentY = CY + 20
        Printer.Print("By ")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt5 + 1200
        Printer.CurrentY = CY + 20
        Printer.Print("由 ")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt5 + 1400
        Printer.CurrentY = CY + 20
        Printer.Print(Text831.Text)

        CY = CY + LINH
        PAGEREST = PAGEREST - LINH

        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        ' The goods block starts here. Captions go in the label column, and Text89, Text818 to
        ' Text821, Text815, Text816 and Text817 go in the value column.
        Printer.Line(FldPnt2, CY, FldPnt11, CY)
        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        Printer.Print("貨物,數量,包裝")

        CY = CY + LINH
        PAGEREST = PAGEREST - LINH

        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)

        ' A three-cell box, 600 wide with 200-unit cells, is drawn from 2250 to 2850 inside the
        ' value column, left of the invoice number.
        Printer.Line(FldPnt3 + 50, CY + 40, FldPnt3 + 650, CY + 40)
        Printer.Line(FldPnt3 + 50, CY + 40, FldPnt3 + 50, CY + 240)
        Printer.Line(FldPnt3 + 250, CY + 40, FldPnt3 + 250, CY + 240)
        Printer.Line(FldPnt3 + 450, CY + 40, FldPnt3 + 450, CY + 240)
        Printer.Line(FldPnt3 + 650, CY + 40, FldPnt3 + 650, CY + 240)

        Printer.Line(FldPnt3 + 50, CY + 240, FldPnt3 + 650, CY + 240)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        Printer.Print(", 嘜頭及商頁發")
        Printer.FontName = "TIMES NEW ROMAN"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt3 + 1200
        Printer.CurrentY = CY + 20
        ' Text89 follows the caption at FldPnt3 + 1200 (3400), clear of the box drawn just before
        ' it.
        Printer.Print("INVOICE NO. " & Text89.Text)

        CY = CY + LINH
        PAGEREST = PAGEREST - LINH

        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        Printer.Print("票號碼.")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt3 + 200
        Printer.CurrentY = CY + 20
        ' Values in this block are indented 200 from the divider, one text box per row, so each
        ' box produces exactly one printed line.
        Printer.Print(Text818.Text)

        CY = CY + LINH
        PAGEREST = PAGEREST - LINH

        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
        Printer.FontName = "TIMES NEW ROMAN"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        Printer.Print("  Interest,")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt3 + 200
        Printer.CurrentY = CY + 20
        Printer.Print(Text819.Text)

        CY = CY + LINH
        PAGEREST = PAGEREST - LINH

        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
        Printer.FontName = "TIMES NEW ROMAN"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        Printer.Print("  Packages,")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt3 + 200
        Printer.CurrentY = CY + 20
        Printer.Print(Text820.Text)

        CY = CY + LINH
        PAGEREST = PAGEREST - LINH

        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
        Printer.FontName = "TIMES NEW ROMAN"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        Printer.Print("  Marks,")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt3 + 200
        Printer.CurrentY = CY + 20
        Printer.Print(Text821.Text)

        CY = CY + LINH
        PAGEREST = PAGEREST - LINH

        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
        Printer.FontName = "TIMES NEW ROMAN"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        Printer.Print("  Invoice & No.")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt3 + 200
        Printer.CurrentY = CY + 20
        Printer.Print(Text815.Text)

        CY = CY + LINH
        PAGEREST = PAGEREST - LINH

        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        ' This row draws a thin line along its bottom edge across the label column only (FldPnt2
        ' to FldPnt3). The rows after it draw no FldPnt3 divider, so the label column ends while
        ' the value area stays open below.
        Printer.Line(FldPnt2, CY + LINH, FldPnt3, CY + LINH)
        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt3 + 200
        Printer.CurrentY = CY + 20
        ' Text816 and Text817 are joined with one space after the TOTAL caption.
        Printer.Print("TOTAL: " & Text816.Text & " " & Text817.Text)

        CY = CY + LINH
        PAGEREST = PAGEREST - LINH

        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        ' The last two rows use a narrow caption strip 300 wide, ending at FldPnt2 + 300 (1000),
        ' with one caption character per row.
        Printer.Line(FldPnt2 + 300, CY, FldPnt2 + 300, CY + LINH)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt2 + 50
        Printer.CurrentY = CY + 20
        Printer.Print("數")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt2 + 300
        Printer.CurrentY = CY + 20
        ' Text842, and Text843 on the next row, start exactly on the 1000 divider, with no indent
        ' like the other values.
        Printer.Print(Text842.Text)

        CY = CY + LINH
        PAGEREST = PAGEREST - LINH

        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt2 + 300, CY, FldPnt2 + 300, CY + LINH)
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt2 + 50
        Printer.CurrentY = CY + 20
        Printer.Print("量")
        Printer.FontName = "標楷體"
        Printer.FontSize = 10
        Printer.CurrentX = FldPnt2 + 300
        Printer.CurrentY = CY + 20
        Printer.Print(Text843.Text)

        ' After this advance, CY is 8910 and PAGEREST 5490: the table top at 1910 plus 28 rows of
        ' 250.
        CY = CY + LINH
        PAGEREST = PAGEREST - LINH

        ' InsDataP2 runs while the print job is still open, before NewPage and EndDoc. CY and
        ' PAGEREST are shared fields, not arguments, so it sees the values left by the last row.
        Call InsDataP2()

        Printer.NewPage()
        ' EndDoc closes the document and releases it to the printer. Nothing later in this method
        ' prints.
        Printer.EndDoc()

        ' The screen is again reduced to the CmdEnd button, now with the finished message and a
        ' smaller size. For example, with ScrRate and ScrRate2 at 1 it sits at 1500,1750 and
        ' measures 2000 by 500.
        Call ControlHide()
        CmdEnd.Visible = True
        CmdEnd.Text = "印好了, 請點一下這裏 !!"
        CmdEnd.Top = ScrRate * 1750
        CmdEnd.Left = ScrRate2 * 1500
        CmdEnd.Height = ScrRate * 500
        CmdEnd.Width = ScrRate2 * 2000
    End Sub
End Class
