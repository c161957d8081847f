' Prints a two-language marine cargo insurance application by drawing a ruled table with the
' Printer object's Line and Print calls. The table is filled from the form's text boxes and from
' the values ENNAM, ENADA, ENADB and MUNI. When FSTPRT is "Y", InsDataP first asks for
' confirmation through PDialog1. A cancel closes Rs20 and Conn20 and leaves only the CmdEnd button
' with a message. Otherwise it walks down the page with a running Y position CY and a
' remaining-height counter PAGEREST that change by the same amounts, hands both to InsDataP2 to
' continue, and then ends the print job and shows CmdEnd with a done message.
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports ADODB
Partial Public Class ExpOrigin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set FSTPRT before calling. "Y" shows the dialog once and replaces the flag with "N" or
    ''' "STOP". "N" prints without asking. "STOP" takes the cancel branch straight away. In the
    ''' cancel branch Rs20 and Conn20 are closed with no check on their state, so they must be open
    ''' whenever that branch can run.
    ''' </summary>
    Sub InsDataP()

        ' The dialog is shown only in the "Y" state. Because a confirmed run leaves FSTPRT as "N",
        ' a later call with the flag unchanged prints at once without asking again.
        If FSTPRT = "Y" Then
            ' ShowDialog returns a DialogResult, and the value 1 is DialogResult.OK. Any other
            ' result, including closing the window, is treated as a cancel by the test below.
            AA = PDialog1.ShowDialog()        'P開啟視窗
            If AA <> 1 Then
                ' The "STOP" value is tested right after this block in the same call, so a cancel
                ' leaves the method before anything is sent to the printer.
                FSTPRT = "STOP"
            Else
                FSTPRT = "N"
            End If
        End If

        ' Cancel path. Nothing has been drawn yet, so only the data objects and the screen are
        ' dealt with. Rs20 is closed before Conn20, and RsOp20 is then set to "N" so the flag
        ' matches the closed state.
        If FSTPRT = "STOP" Then
            Rs20.Close()
            Conn20.Close()
            RsOp20 = "N"
            ControlHide()
            CmdEnd.Visible = True
            CmdEnd.Text = "你選了取消, 請點一下這裏回主畫面 !!"
            ' CmdEnd is placed with ScrRate scaling top and height and ScrRate2 scaling left and
            ' width. For example, with both at 1 the button sits at top 2500 and left 2000 and
            ' measures 5600 by 600.
            CmdEnd.Top = ScrRate * 2500
            CmdEnd.Left = ScrRate2 * 2000
            CmdEnd.Height = ScrRate * 600
            CmdEnd.Width = ScrRate2 * 5600
            Exit Sub
        End If
        ' HAVEPRT is reset to "N" on every run that gets past the cancel check.
        HAVEPRT = "N"

        ' PAGEREST starts equal to PAGEHIGH and is lowered by exactly the amount CY grows at each
        ' step below. With CY at 400 after the next lines, CY + PAGEREST stays 14400 for the whole
        ' method. Any new row must change both by the same amount, or PAGEREST will no longer
        ' match the space used.
        PAGEHIGH = 14000
        PAGEREST = PAGEHIGH
        TtlWidth = 10773
        ' LINH is the height of one table row. All rows of the table advance CY by exactly LINH;
        ' only the header lines above the table add 30 or 50 extra.
        LINH = 250
        CX = 200               'CURRENT X (HORIZONTAL)
        CY = 400                    'CURRENT Y ( VERTICAL )
        ' These are the column stops. FldPnt2 (700) is the table's left border and FldPnt11
        ' (10700) its right border, so the frame is 10000 wide. FldPnt3 (2200) separates the label
        ' column from the value column, and FldPnt9 (8100) starts the right-hand block. FldPnt1
        ' lies in the left margin, outside the frame.
        FldPnt1 = 100               'Current X 的點位
        FldPnt2 = 700            'Current X 的點位
        FldPnt3 = 2200               'Current X 的點位 
        FldPnt4 = 5900              'Current X 的點位 
        FldPnt5 = 6300              'Current X 的點位    
        FldPnt6 = 7100               'Current X 的點位
        FldPnt7 = 7300                'Current X 的點位
        FldPnt8 = 8100              'Current X 的點位 
        FldPnt9 = 8100              'Current X 的點位 
        FldPnt10 = 9300              'Current X 的點位 
        FldPnt11 = 10700              'Current X 的點位 

        ' Font name, size, underline and DrawWidth are printer state that persists from one call
        ' to the next. That is why each block below sets them again before it draws.
        Printer.FontName = "TIMES NEW ROMAN"   '設定字型
        Printer.DrawStyle = 0              ' 設定畫線為實線 
        MTIT = "0"
        ' 行距
        CY = CY + 150
        ' After this step the first header line sits at CY 550 (400 + 150) and PAGEREST is 13850.
        PAGEREST = PAGEREST - 150
        Printer.DrawWidth = 1
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10         '設定字體大小
        ' Print moves the printer's current position, so CurrentX and CurrentY are set before
        ' every Print. The + 20 on Y drops the text just below the top edge of the row it belongs
        ' to.
        Printer.CurrentX = FldPnt2 + 50
        Printer.CurrentY = CY + 20
        Printer.Print("保單")
        '行距
        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        Printer.DrawWidth = 1
        Printer.FontName = "標楷體"   '設定字型
        ' The Chinese title is printed at 16 point, while every other text here is 10 or 11 point.
        ' The step after this line adds 50 more than a plain LINH before the next header line.
        Printer.FontSize = 16          '設定字體大小
        Printer.CurrentX = FldPnt3 + 1200
        Printer.CurrentY = CY + 20
        Printer.Print("貨物海上運輸保險要保書")
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        ' FldPnt9 + 400 = 8500 places the date label in the right-hand block on the same line as
        ' the title. The English "Date" on the next line is at FldPnt9 + 800 = 8900.
        Printer.CurrentX = FldPnt9 + 400
        Printer.CurrentY = CY + 20
        Printer.Print("要保日期")
        '行距
        CY = CY + LINH + 50
        PAGEREST = PAGEREST - LINH - 50
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt2 + 50
        Printer.CurrentY = CY + 20
        Printer.Print("正本")
        Printer.FontName = "TIMES NEW ROMAN"   '設定字型
        Printer.FontSize = 11          '設定字體大小
        ' Underline is turned on only for the English title and is switched off right after it.
        ' Otherwise every later Print would also be underlined.
        Printer.FontUnderline = True  '設定字體是否底線
        Printer.CurrentX = FldPnt3 + 1100
        Printer.CurrentY = CY + 20
        Printer.Print("MARIN CARGO INSURANCE APPLICATION")
        Printer.FontName = "TIMES NEW ROMAN"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.FontUnderline = False  '設定字體是否底線
        Printer.CurrentX = FldPnt9 + 800
        Printer.CurrentY = CY + 20
        Printer.Print("Date")
        '行距
        CY = CY + LINH + 30
        ' CY and PAGEREST move together here as in every other step. InsDataP2 later receives both
        ' unchanged, so their values at the end of this method set where its output begins.
        PAGEREST = PAGEREST - LINH - 30
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt2 + 50
        Printer.CurrentY = CY + 20
        Printer.Print("副本")
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt3 + 800
        Printer.CurrentY = CY + 20
        Printer.Print("茲經約定要保貨物均委裝艙內, 如裝艙面, 必須特別聲明.")
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.FontUnderline = False  '設定字體是否底線
        Printer.CurrentX = FldPnt9 + 800
        Printer.CurrentY = CY + 20
        Printer.Print("保單號碼")
        '行距
        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        Printer.FontName = "TIMES NEW ROMAN"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt3 + 800
        Printer.CurrentY = CY + 20
        Printer.Print("Warranted shipped under deck unless otherwise specified")
        Printer.FontName = "TIMES NEW ROMAN"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.FontUnderline = False  '設定字體是否底線
        Printer.CurrentX = FldPnt9 + 800
        Printer.CurrentY = CY + 20
        Printer.Print("Policy No.")
        '行距
        CY = CY + LINH + 30
        PAGEREST = PAGEREST - LINH - 30
        ' The table starts here. The top border runs across the full width at DrawWidth 4, as do
        ' the two outer verticals of this first row. Everything inside the frame is drawn at
        ' DrawWidth 1.
        Printer.DrawWidth = 4
        Printer.Line(FldPnt2, CY, FldPnt11, CY)   '行距畫線
        ' Each row draws its own vertical segments from CY to CY + LINH. The frame therefore stays
        ' closed only because every row repeats the outer lines at FldPnt2 and FldPnt11.
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
        Printer.Line(FldPnt9, CY, FldPnt9, CY + LINH)
        ' These lines make eight cells, each 250 wide, for MUNI. The boundaries run from FldPnt9 +
        ' 600 (8700) to FldPnt9 + 2350 (10450), and the last cell is closed by the right border at
        ' 10700. The 600-wide strip to their left holds the two-row label.
        Printer.Line(FldPnt9 + 600, CY, FldPnt9 + 600, CY + LINH)   '行距畫線
        Printer.Line(FldPnt9 + 850, CY, FldPnt9 + 850, CY + LINH)
        Printer.Line(FldPnt9 + 1100, CY, FldPnt9 + 1100, CY + LINH)
        Printer.Line(FldPnt9 + 1350, CY, FldPnt9 + 1350, CY + LINH)
        Printer.Line(FldPnt9 + 1600, CY, FldPnt9 + 1600, CY + LINH)
        Printer.Line(FldPnt9 + 1850, CY, FldPnt9 + 1850, CY + LINH)
        Printer.Line(FldPnt9 + 2100, CY, FldPnt9 + 2100, CY + LINH)
        Printer.Line(FldPnt9 + 2350, CY, FldPnt9 + 2350, CY + LINH)
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        Printer.Print("被 保 險 人")
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt3 + 10
        Printer.CurrentY = CY + 20
        Printer.Print(ENNAM)
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt9 + 10
        Printer.CurrentY = CY + 20
        Printer.Print("統 一")

        Printer.FontName = "TIMES NEW ROMAN"   '設定字型
        Printer.FontSize = 11          '設定字體大小
        Printer.CurrentX = FldPnt9 + 600 + 50
        Printer.CurrentY = CY + 20
        ' MUNI is printed one character per cell, 50 in from each cell's left edge. For example,
        ' character 3 lands at 8100 + 1100 + 50 = 9250. Mid returns an empty string when the start
        ' is past the end, so a shorter value leaves the trailing cells blank. Characters after
        ' the eighth are never printed.
        Printer.Print(Mid(MUNI, 1, 1))
        Printer.FontName = "TIMES NEW ROMAN"   '設定字型
        Printer.FontSize = 11          '設定字體大小
        Printer.CurrentX = FldPnt9 + 850 + 50
        Printer.CurrentY = CY + 20
        Printer.Print(Mid(MUNI, 2, 1))
        Printer.FontName = "TIMES NEW ROMAN"   '設定字型
        Printer.FontSize = 11          '設定字體大小
        Printer.CurrentX = FldPnt9 + 1100 + 50
        Printer.CurrentY = CY + 20
        Printer.Print(Mid(MUNI, 3, 1))
        Printer.FontName = "TIMES NEW ROMAN"   '設定字型
        Printer.FontSize = 11          '設定字體大小
        Printer.CurrentX = FldPnt9 + 1350 + 50
        Printer.CurrentY = CY + 20
        Printer.Print(Mid(MUNI, 4, 1))
        Printer.FontName = "TIMES NEW ROMAN"   '設定字型
        Printer.FontSize = 11          '設定字體大小
        Printer.CurrentX = FldPnt9 + 1600 + 50
        Printer.CurrentY = CY + 20
        Printer.Print(Mid(MUNI, 5, 1))
        Printer.FontName = "TIMES NEW ROMAN"   '設定字型
        Printer.FontSize = 11          '設定字體大小
        Printer.CurrentX = FldPnt9 + 1850 + 50
        Printer.CurrentY = CY + 20
        Printer.Print(Mid(MUNI, 6, 1))
        Printer.FontName = "TIMES NEW ROMAN"   '設定字型
        Printer.FontSize = 11          '設定字體大小
        Printer.CurrentX = FldPnt9 + 2100 + 50
        Printer.CurrentY = CY + 20
        Printer.Print(Mid(MUNI, 7, 1))
        Printer.FontName = "TIMES NEW ROMAN"   '設定字型
        Printer.FontSize = 11          '設定字體大小
        Printer.CurrentX = FldPnt9 + 2350 + 50
        Printer.CurrentY = CY + 20
        Printer.Print(Mid(MUNI, 8, 1))
        ' The cell grid is drawn again on the next two rows with no horizontal line between them,
        ' so the MUNI boxes read as columns three rows tall. The 編 號 half of the label sits on the
        ' second of these rows.
        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        Printer.DrawWidth = 4

        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)   '行距畫線
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
        Printer.Line(FldPnt9, CY, FldPnt9, CY + LINH)
        Printer.Line(FldPnt9 + 600, CY, FldPnt9 + 600, CY + LINH)   '行距畫線
        Printer.Line(FldPnt9 + 850, CY, FldPnt9 + 850, CY + LINH)
        Printer.Line(FldPnt9 + 1100, CY, FldPnt9 + 1100, CY + LINH)
        Printer.Line(FldPnt9 + 1350, CY, FldPnt9 + 1350, CY + LINH)
        Printer.Line(FldPnt9 + 1600, CY, FldPnt9 + 1600, CY + LINH)
        Printer.Line(FldPnt9 + 1850, CY, FldPnt9 + 1850, CY + LINH)
        Printer.Line(FldPnt9 + 2100, CY, FldPnt9 + 2100, CY + LINH)
        Printer.Line(FldPnt9 + 2350, CY, FldPnt9 + 2350, CY + LINH)
        Printer.FontName = "TIMES NEW ROMAN"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        Printer.Print("    Assured")
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt3 + 10
        Printer.CurrentY = CY + 20
        ' ENADA and ENADB fill the value column of the next two rows, both starting at FldPnt3 +
        ' 10 = 2210 under ENNAM.
        Printer.Print(ENADA)
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt9 + 10
        Printer.CurrentY = CY + 20
        Printer.Print("編 號")
        ' These lines draw small 200-by-200 squares centred on the top edge of this row. One sits
        ' in the left margin (FldPnt1 + 150 to + 350, that is 250 to 450). Two sit beyond the
        ' right border (FldPnt11 + 50 to + 250 and + 350 to + 550). Using CY - 100 and CY + 100
        ' makes each square straddle the line between this row and the one above.
        Printer.Line(FldPnt1 + 150, CY - 100, FldPnt1 + 350, CY - 100)   '行距畫線
        Printer.Line(FldPnt1 + 150, CY - 100, FldPnt1 + 150, CY + 100)
        Printer.Line(FldPnt1 + 350, CY - 100, FldPnt1 + 350, CY + 100)
        Printer.Line(FldPnt1 + 150, CY + 100, FldPnt1 + 350, CY + 100)
        Printer.Line(FldPnt11 + 50, CY - 100, FldPnt11 + 250, CY - 100)   '行距畫線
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

        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)   '行距畫線
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
        Printer.Line(FldPnt9, CY, FldPnt9, CY + LINH)
        Printer.Line(FldPnt9 + 600, CY, FldPnt9 + 600, CY + LINH)   '行距畫線
        Printer.Line(FldPnt9 + 850, CY, FldPnt9 + 850, CY + LINH)
        Printer.Line(FldPnt9 + 1100, CY, FldPnt9 + 1100, CY + LINH)
        Printer.Line(FldPnt9 + 1350, CY, FldPnt9 + 1350, CY + LINH)
        Printer.Line(FldPnt9 + 1600, CY, FldPnt9 + 1600, CY + LINH)
        Printer.Line(FldPnt9 + 1850, CY, FldPnt9 + 1850, CY + LINH)
        Printer.Line(FldPnt9 + 2100, CY, FldPnt9 + 2100, CY + LINH)
        Printer.Line(FldPnt9 + 2350, CY, FldPnt9 + 2350, CY + LINH)
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        ' Margin text is printed at FldPnt1 + 30 on the left and FldPnt11 + 30 on the right,
        ' outside the frame. It is split two characters per row with a space between, so each
        ' margin reads downward as two narrow columns across successive rows.
        Printer.CurrentX = FldPnt1 + 30
        Printer.CurrentY = CY + 20
        Printer.Print("地 收")
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt3 + 10
        Printer.CurrentY = CY + 20
        Printer.Print(ENADB)
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt11 + 30
        Printer.CurrentY = CY + 20
        Printer.Print("其 保")
        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)   '行距畫線
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        ' A thin full-width horizontal line marks the start of a new section. Rows inside a
        ' section draw only vertical segments, so their texts stay inside one unbroken box.
        Printer.Line(FldPnt2, CY, FldPnt11, CY)
        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt1 + 30
        Printer.CurrentY = CY + 20
        Printer.Print("址 費")
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        Printer.Print("受   益   人")
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt3 + 10
        Printer.CurrentY = CY + 20
        ' Text81 to Text84 fill the four value rows of the beneficiary section in order, one text
        ' box per row. The English label Beneficiary shares its row with Text84.
        Printer.Print(Text81.Text)
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt11 + 30
        Printer.CurrentY = CY + 20
        Printer.Print("餘 單")
        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        Printer.DrawWidth = 4

        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)   '行距畫線
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        ' The colon at FldPnt1 + 180 continues the left-margin column under the characters printed
        ' on the two rows above.
        Printer.CurrentX = FldPnt1 + 180
        Printer.CurrentY = CY + 20
        Printer.Print(":")
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt3 + 10
        Printer.CurrentY = CY + 20
        Printer.Print(Text82.Text)
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt11 + 30
        Printer.CurrentY = CY + 20
        Printer.Print("   正")
        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        Printer.DrawWidth = 4

        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)   '行距畫線
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
        Printer.FontName = "TIMES NEW ROMAN"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt3 + 10
        Printer.CurrentY = CY + 20
        Printer.Print(Text83.Text)
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt11 + 30
        Printer.CurrentY = CY + 20
        Printer.Print("或 本")
        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        Printer.DrawWidth = 4

        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)   '行距畫線
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
        Printer.FontName = "TIMES NEW ROMAN"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        Printer.Print("  Beneficiary")
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt3 + 10
        Printer.CurrentY = CY + 20
        Printer.Print(Text84.Text)
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt11 + 30
        Printer.CurrentY = CY + 20
        Printer.Print("全 及")
        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        Printer.DrawWidth = 4

        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)   '行距畫線
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)

        Printer.DrawWidth = 1
        Printer.Line(FldPnt2, CY, FldPnt11, CY)
        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        Printer.Print("船        名")
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt3 + 10
        Printer.CurrentY = CY + 20
        Printer.Print(Text85.Text)
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        ' The sailing-date label starts at FldPnt9 - 600 = 7500, left of the right-hand block. The
        ' value from Text810 follows at FldPnt9 + 200 = 8300. Both share the row that holds the
        ' vessel name.
        Printer.CurrentX = FldPnt9 - 600
        Printer.CurrentY = CY + 20
        Printer.Print("開船日期")
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt9 + 200
        Printer.CurrentY = CY + 20
        Printer.Print(Text810.Text)
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt11 + 30
        Printer.CurrentY = CY + 20
        Printer.Print("份 收")
        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        Printer.DrawWidth = 4

        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)   '行距畫線
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
        Printer.FontName = "TIMES NEW ROMAN"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        ' The English caption goes on the next row, at FldPnt7 + 100 = 7400, under the Chinese
        ' date label.
        Printer.CurrentX = FldPnt7 + 100
        Printer.CurrentY = CY + 20
        Printer.Print("  Sailing on/about")
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt11 + 30
        Printer.CurrentY = CY + 20
        Printer.Print("   據")
        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        Printer.DrawWidth = 4

        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)   '行距畫線
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
        Printer.FontName = "TIMES NEW ROMAN"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        Printer.Print("        Vessel")
        Printer.FontName = "TIMES NEW ROMAN"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt3 + 10
        Printer.CurrentY = CY + 20
        Printer.Print("(G/T               Built               Flag               Class)")
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt9 + 50
        Printer.CurrentY = CY + 20
        Printer.Print("貨櫃")
        Printer.FontName = "TIMES NEW ROMAN"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt9 + 500
        Printer.CurrentY = CY + 20
        Printer.Print("CFS/CY")
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt11 + 30
        Printer.CurrentY = CY + 20
        Printer.Print("請 副")
        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)   '行距畫線
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt2, CY, FldPnt11, CY)
        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        Printer.Print("船        程")
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt3 + 50
        Printer.CurrentY = CY + 20
        Printer.Print("自")
        ' These lines draw five empty boxes, each 200 wide, from FldPnt3 + 500 to + 1500 (2700 to
        ' 3700). They run from CY + 40 to CY + 240, so they fit inside the 250-high row with 40
        ' above and 10 below. A matching set after 到 spans FldPnt5 + 200 to + 1200 (6500 to 7500).
        Printer.Line(FldPnt3 + 500, CY + 40, FldPnt3 + 1500, CY + 40)   '行距畫線
        Printer.Line(FldPnt3 + 500, CY + 40, FldPnt3 + 500, CY + 240)
        Printer.Line(FldPnt3 + 700, CY + 40, FldPnt3 + 700, CY + 240)
        Printer.Line(FldPnt3 + 900, CY + 40, FldPnt3 + 900, CY + 240)
        Printer.Line(FldPnt3 + 1100, CY + 40, FldPnt3 + 1100, CY + 240)
        Printer.Line(FldPnt3 + 1300, CY + 40, FldPnt3 + 1300, CY + 240)
        Printer.Line(FldPnt3 + 1500, CY + 40, FldPnt3 + 1500, CY + 240)
        Printer.Line(FldPnt3 + 500, CY + 240, FldPnt3 + 1500, CY + 240)
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        ' 到 is printed at FldPnt5 - 250 = 6050, just left of the second set of boxes.
        Printer.CurrentX = FldPnt5 - 250
        Printer.CurrentY = CY + 20
        Printer.Print("到")

        Printer.Line(FldPnt5 + 200, CY + 40, FldPnt5 + 1200, CY + 40)   '行距畫線
        Printer.Line(FldPnt5 + 200, CY + 40, FldPnt5 + 200, CY + 240)
        Printer.Line(FldPnt5 + 400, CY + 40, FldPnt5 + 400, CY + 240)
        Printer.Line(FldPnt5 + 600, CY + 40, FldPnt5 + 600, CY + 240)
        Printer.Line(FldPnt5 + 800, CY + 40, FldPnt5 + 800, CY + 240)
        Printer.Line(FldPnt5 + 1000, CY + 40, FldPnt5 + 1000, CY + 240)
        Printer.Line(FldPnt5 + 1200, CY + 40, FldPnt5 + 1200, CY + 240)
        Printer.Line(FldPnt5 + 200, CY + 240, FldPnt5 + 1200, CY + 240)
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt11 + 30
        Printer.CurrentY = CY + 20
        Printer.Print("送 本")
        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        Printer.DrawWidth = 4

        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)   '行距畫線
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
        Printer.FontName = "TIMES NEW ROMAN"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        Printer.Print("        Voyage")
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt3 + 50
        Printer.CurrentY = CY + 20
        ' The typed places from Text86 and Text87 go on the English row below the boxes, not
        ' inside them. "To" starts at FldPnt4 - 100 = 5800.
        Printer.Print("From " & Text86.Text)
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt4 - 100
        Printer.CurrentY = CY + 20
        Printer.Print("To " & Text87.Text)
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt11 + 30
        Printer.CurrentY = CY + 20
        Printer.Print(":  請")
        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)   '行距畫線
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt2, CY, FldPnt11, CY)
        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        Printer.Print("轉        船")
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt3 + 50
        Printer.CurrentY = CY + 20
        Printer.Print("於                         轉入                         賠款支付地")
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt11 + 30
        Printer.CurrentY = CY + 20
        Printer.Print("   送")
        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)   '行距畫線
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
        Printer.FontName = "TIMES NEW ROMAN"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        Printer.Print("  Transhipment")
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt3 + 50
        Printer.CurrentY = CY + 20
        Printer.Print("At " & Text88.Text)
        Printer.FontName = "TIMES NEW ROMAN"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        ' "Claims Payable at" is printed at FldPnt5 + 1000 = 7300 after the transhipment place
        ' from Text88. No value is printed after it.
        Printer.CurrentX = FldPnt5 + 1000
        Printer.CurrentY = CY + 20
        Printer.Print("Claims Payable at")
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt11 + 30
        Printer.CurrentY = CY + 20
        Printer.Print("   :")
        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        Printer.DrawWidth = 4
        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)   '行距畫線
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt2, CY, FldPnt11, CY)
        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
        ' An extra vertical at FldPnt5 (6300) splits the four inland-transit rows into two halves.
        ' The before-shipment half runs from FldPnt3 to FldPnt5, and the after-landing half from
        ' FldPnt5 to FldPnt11. Each of the next three rows repeats this divider.
        Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        Printer.Print("包括內陸運輸")
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt3 + 10
        Printer.CurrentY = CY + 20
        Printer.Print("裝船前 ")
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt3 + 800
        Printer.CurrentY = CY + 20
        Printer.Print("Before Shipment")
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt5 + 10
        Printer.CurrentY = CY + 20
        Printer.Print("卸船後 ")
        Printer.FontName = "TIMES NEW ROMAN"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt5 + 800
        Printer.CurrentY = CY + 20
        Printer.Print("After Landing")
        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        Printer.DrawWidth = 4

        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)   '行距畫線
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
        Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
        Printer.FontName = "TIMES NEW ROMAN"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        Printer.Print("  Including")
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt3 + 10
        Printer.CurrentY = CY + 20
        Printer.Print("From ")
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt3 + 400
        Printer.CurrentY = CY + 20
        ' Each half is filled from its own text boxes: Text822 to Text826 on the left and Text827
        ' to Text831 on the right. The captions From, To, By and their Chinese forms sit at the
        ' same offsets from FldPnt3 and from FldPnt5.
        Printer.Print("自 " & Text822.Text)
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt5 + 10
        Printer.CurrentY = CY + 20
        Printer.Print("From ")
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt5 + 400
        Printer.CurrentY = CY + 20
        Printer.Print("自 ")
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt5 + 800
        Printer.CurrentY = CY + 20
        ' On the right half the 自 caption and the value are printed separately, at FldPnt5 + 400
        ' and + 800. On the left half they are joined into one string at FldPnt3 + 400.
        Printer.Print(Text827.Text)
        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        Printer.DrawWidth = 4

        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)   '行距畫線
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
        Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
        Printer.FontName = "TIMES NEW ROMAN"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        Printer.Print("   Inland")
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt3 + 10
        Printer.CurrentY = CY + 20
        Printer.Print(Text823.Text)

        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt3 + 1000
        Printer.CurrentY = CY + 20
        Printer.Print("To ")

        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt3 + 1200
        Printer.CurrentY = CY + 20
        Printer.Print("到 ")

        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt3 + 1600
        Printer.CurrentY = CY + 20
        ' In the middle row the value after 到 starts at + 1600 in both halves. In the bottom row
        ' the value after 由 starts at + 1400.
        Printer.Print(Text824.Text)
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt5 + 10
        Printer.CurrentY = CY + 20
        Printer.Print(Text828.Text)

        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt5 + 1000
        Printer.CurrentY = CY + 20
        Printer.Print("To ")

        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt5 + 1200
        Printer.CurrentY = CY + 20
        Printer.Print("到 ")

        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt5 + 1600
        Printer.CurrentY = CY + 20
        Printer.Print(Text829.Text)
        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        Printer.DrawWidth = 4

        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)   '行距畫線
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
        Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
        Printer.FontName = "TIMES NEW ROMAN"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        Printer.Print("   Transit")
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt3 + 10
        Printer.CurrentY = CY + 20
        Printer.Print(Text825.Text)

        Printer.FontName = "TIMES NEW ROMAN"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt3 + 1000
        Printer.CurrentY = CY + 20
        Printer.Print("By ")

        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt3 + 1200
        Printer.CurrentY = CY + 20
        Printer.Print("由 ")

        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt3 + 1400
        Printer.CurrentY = CY + 20
        Printer.Print(Text826.Text)
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt5 + 10
        Printer.CurrentY = CY + 20
        Printer.Print(Text830.Text)

        Printer.FontName = "TIMES NEW ROMAN"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt5 + 1000
        Printer.CurrentY = CY + 20
        Printer.Print("By ")

        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt5 + 1200
        Printer.CurrentY = CY + 20
        Printer.Print("由 ")

        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt5 + 1400
        Printer.CurrentY = CY + 20
        Printer.Print(Text831.Text)
        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        Printer.DrawWidth = 4

        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)   '行距畫線
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        ' This line opens the goods section. From here to the TOTAL row the value column is kept,
        ' and the labels down the left read as one multi-row caption.
        Printer.Line(FldPnt2, CY, FldPnt11, CY)
        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        Printer.Print("貨物,數量,包裝")
        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        Printer.DrawWidth = 4

        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)   '行距畫線
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
        ' These lines draw three boxes, each 200 wide, from FldPnt3 + 50 to + 650 (2250 to 2850),
        ' at the left of the value column. The invoice number from Text89 follows at FldPnt3 +
        ' 1200 = 3400, clear of them.
        Printer.Line(FldPnt3 + 50, CY + 40, FldPnt3 + 650, CY + 40)
        Printer.Line(FldPnt3 + 50, CY + 40, FldPnt3 + 50, CY + 240)   '行距畫線
        Printer.Line(FldPnt3 + 250, CY + 40, FldPnt3 + 250, CY + 240)
        Printer.Line(FldPnt3 + 450, CY + 40, FldPnt3 + 450, CY + 240)
        Printer.Line(FldPnt3 + 650, CY + 40, FldPnt3 + 650, CY + 240)
        Printer.Line(FldPnt3 + 50, CY + 240, FldPnt3 + 650, CY + 240)
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        Printer.Print(", 嘜頭及商頁發")
        Printer.FontName = "TIMES NEW ROMAN"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt3 + 1200
        Printer.CurrentY = CY + 20
        Printer.Print("INVOICE NO. " & Text89.Text)
        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        Printer.DrawWidth = 4

        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)   '行距畫線
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        Printer.Print("票號碼.")
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt3 + 200
        Printer.CurrentY = CY + 20
        ' The goods rows indent their values to FldPnt3 + 200 = 2400. They are filled in row order
        ' from Text818, Text819, Text820, Text821 and then Text815.
        Printer.Print(Text818.Text)
        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        Printer.DrawWidth = 4

        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)   '行距畫線
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
        Printer.FontName = "TIMES NEW ROMAN"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        Printer.Print("  Interest,")
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt3 + 200
        Printer.CurrentY = CY + 20
        Printer.Print(Text819.Text)
        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        Printer.DrawWidth = 4

        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)   '行距畫線
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
        Printer.FontName = "TIMES NEW ROMAN"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        Printer.Print("  Packages,")
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt3 + 200
        Printer.CurrentY = CY + 20
        Printer.Print(Text820.Text)
        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        Printer.DrawWidth = 4

        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)   '行距畫線
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
        Printer.FontName = "TIMES NEW ROMAN"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        Printer.Print("  Marks,")
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt3 + 200
        Printer.CurrentY = CY + 20
        Printer.Print(Text821.Text)
        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        Printer.DrawWidth = 4

        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)   '行距畫線
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
        Printer.FontName = "TIMES NEW ROMAN"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt2 + 10
        Printer.CurrentY = CY + 20
        Printer.Print("  Invoice & No.")
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt3 + 200
        Printer.CurrentY = CY + 20
        Printer.Print(Text815.Text)
        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        Printer.DrawWidth = 4

        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)   '行距畫線
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        ' This horizontal is drawn at the bottom of the row (CY + LINH) and only across the label
        ' column. It closes that column before the quantity rows, which replace the FldPnt3
        ' divider with one at FldPnt2 + 300.
        Printer.Line(FldPnt2, CY + LINH, FldPnt3, CY + LINH)
        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt3 + 200
        Printer.CurrentY = CY + 20
        ' The TOTAL line joins Text816 and Text817 with one space between them, in the same
        ' indented position as the goods rows.
        Printer.Print("TOTAL: " & Text816.Text & " " & Text817.Text)
        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        Printer.DrawWidth = 4

        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)   '行距畫線
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        ' In the two quantity rows the label strip is 300 wide, from 700 to 1000. Its single
        ' characters sit at FldPnt2 + 50, and the values from Text842 and Text843 start at the
        ' divider, FldPnt2 + 300.
        Printer.Line(FldPnt2 + 300, CY, FldPnt2 + 300, CY + LINH)
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt2 + 50
        Printer.CurrentY = CY + 20
        Printer.Print("數")
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt2 + 300
        Printer.CurrentY = CY + 20
        Printer.Print(Text842.Text)
        CY = CY + LINH
        PAGEREST = PAGEREST - LINH
        Printer.DrawWidth = 4

        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)   '行距畫線
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
        Printer.DrawWidth = 1
        Printer.Line(FldPnt2 + 300, CY, FldPnt2 + 300, CY + LINH)
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt2 + 50
        Printer.CurrentY = CY + 20
        Printer.Print("量")
        Printer.FontName = "標楷體"   '設定字型
        Printer.FontSize = 10          '設定字體大小
        Printer.CurrentX = FldPnt2 + 300
        Printer.CurrentY = CY + 20
        Printer.Print(Text843.Text)
        CY = CY + LINH
        ' After this step CY is 8910 and PAGEREST is 5490 (14400 - 8910). InsDataP2 is called with
        ' both as they stand, so adding or removing a row above shifts everything it prints by
        ' LINH.
        PAGEREST = PAGEREST - LINH
        '-----------貨物,數量,包裝等------------(左)
        InsDataP2()

        ' NewPage and EndDoc come after InsDataP2, so whatever it draws belongs to the same print
        ' job that is closed here.
        Printer.NewPage()               '結束前一頁
        Printer.EndDoc()                '結束列印工作
        ' The success path ends like the cancel path, with CmdEnd as the visible control. Here the
        ' button is smaller and higher: top 1750, left 1500, 2000 wide and 500 high, before
        ' ScrRate and ScrRate2 are applied.
        ControlHide()
        CmdEnd.Visible = True
        CmdEnd.Text = "印好了, 請點一下這裏 !!"
        CmdEnd.Top = ScrRate * 1750
        CmdEnd.Left = ScrRate2 * 1500
        CmdEnd.Height = ScrRate * 500
        CmdEnd.Width = ScrRate2 * 2000
    End Sub


End Class
