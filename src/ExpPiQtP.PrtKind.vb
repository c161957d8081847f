' Lays out and presets the option screen used before a proforma invoice, quotation, factory
' enquiry or profit analysis is produced or mailed. Shared fields drive everything: PRTFORM
' chooses between a print block and an enquiry-mail block, CaseType chooses one of two print
' layouts, and MAUT, MDCI, TutorStatus, ReportTurn and the OptDocKind buttons adjust defaults,
' enabled options and a help panel. An Excel instance is started first only to read its version,
' which later decides the version choices offered. Frames are stacked so each Top comes from the
' frame above, and base measures are scaled by ScrRate or ScrRate2.
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices.Marshal
Imports VB = Microsoft.VisualBasic
Partial Public Class ExpPiQtP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads PRTFORM, CaseType, MAUT, MDCI, TutorStatus, ReportTurn and several OptDocKind buttons.
    ''' Writes control geometry, captions, checked and enabled states, and the fields ExcelVer,
    ''' PSETRTN, FlashObj and STEPPAGE.
    ''' </summary>
    Public Sub PrtKind()
        ' An Excel Application is created through COM interop and is used here only to read its
        ' Version into ExcelVer. That value is compared against 10 near the end of the CaseType
        ' Else layout to decide how many Excel version options are offered. If Excel cannot be
        ' created, this line throws and nothing below runs.
        oXL = New Excel.Application
        ExcelVer = oXL.Version
        oXL = Nothing
        ' ControlHide is called before any layout. Each branch below then sets Visible = True on
        ' the controls it uses, so any control a branch does not touch keeps whatever state
        ' ControlHide leaves.
        Call ControlHide()
        ' Vertical values (Top, Height) are multiplied by ScrRate and horizontal ones (Left,
        ' Width) by ScrRate2 throughout, so each base number is scaled per axis. The form is
        ' pinned at the origin, because multiplying by zero gives 0 at any scale, and gets a 9600
        ' by 7200 base size. With ScrRate = ScrRate2 = 1.5 it becomes 14400 wide and 10800 high.
        Me.Top = ScrRate * 0
        Me.Left = ScrRate2 * 0
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600
        ' PSETRTN is cleared on every call, before any branch runs. This method does not read it
        ' afterwards.
        PSETRTN = ""
        ' The print block runs only for these fifteen PRTFORM values. The mail block further down
        ' tests two other values, so at most one of the two blocks runs. Any other PRTFORM leaves
        ' only the effects of the lines above.
        If PRTFORM = "PICPIEXCEL" Or PRTFORM = "CNPIEXCEL" Or PRTFORM = "PIEXCEL" _
        Or PRTFORM = "PIFBND" Or PRTFORM = "QTEXCEL" Or PRTFORM = "PIPFTEXCEL" _
        Or PRTFORM = "QTPFTEXCEL" Or PRTFORM = "PIENQEXCEL" Or PRTFORM = "QTENQEXCEL" _
        Or PRTFORM = "PIMEAGW" Or PRTFORM = "PIPICTURE" Or PRTFORM = "QTPICTURE" _
        Or PRTFORM = "PIBIG" Or PRTFORM = "QTBIG" Or PRTFORM = "QTCATALOG" Then
            ' X is a Double loop counter holding whole values, so CStr(X) yields names such as
            ' OptNbr0 to OptNbr10 with no decimal part.
            Dim X As Double
            ' STA, STB and STM share one layout. It has a wider header-code box limited to 8
            ' characters, an advanced-options button, three index orders and no Excel version
            ' frame. Every other CaseType goes to the Else branch, which adds a per-case extra
            ' box, two index orders, the version frame and the optional help panel.
            If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then
                Label50.Visible = True
                Label50.Text = "系統內定公司表頭代碼如右, 可於此修改 !"
                Label50.Left = ScrRate2 * 300
                Label50.Top = ScrRate * 0
                Label50.Height = ScrRate * 300
                Label50.Width = ScrRate2 * 3600
                Text50.Visible = True
                Text50.Top = Label50.Top
                Text50.Left = Label50.Left + Label50.Width
                Text50.Height = Label50.Height
                Text50.Width = ScrRate2 * 1500
                ' Text50 starts at the default header code A000. Per the help text further down,
                ' it can be replaced by another company's short customer name to print that
                ' company's header.
                Text50.Text = "A000"
                Text50.MaxLength = 8
                FramNbr.Visible = True
                ' FramNbr sits 800 units below the header row here, against 350 in the other
                ' layout. With ScrRate = 1 the frames chained below it start at 3050, 3600, 4150,
                ' 4700, 5250 and 5800, and the buttons at 6350.
                FramNbr.Top = Label50.Top + 800 * ScrRate
                FramNbr.Left = ScrRate2 * 50
                FramNbr.Height = ScrRate * 2200
                FramNbr.Width = ScrRate2 * 3800
                FramNbr.Text = "列印編號選項:"
                ' One pass lays out the eleven number options, and its first five passes also lay
                ' out the five decimal options. Lookup by name through Controls(...) needs OptNbr0
                ' to OptNbr10 to be direct children of FramNbr and OptDci0 to OptDci4 to be direct
                ' children of FramDci. A missing name returns Nothing, and the property set then
                ' throws.
                For X = 0 To 10
                    FramNbr.Controls("OptNbr" & CStr(X)).Visible = True
                    ' Options 0 to 5 fill a left column and 6 to 10 a right column 1900 units
                    ' further across. Rows are 300 high after a 250 top margin. With ScrRate = 1,
                    ' OptNbr3 lands at 3 * 300 + 250 = 1150 and OptNbr8 at (8 - 6) * 300 + 250 =
                    ' 850.
                    If X < 6 Then
                        FramNbr.Controls("OptNbr" & CStr(X)).Top = ScrRate * X * 300 + 250 * ScrRate
                        FramNbr.Controls("OptNbr" & CStr(X)).Left = FramNbr.Left + 50 * ScrRate2
                        FramNbr.Controls("OptNbr" & CStr(X)).Width = ScrRate2 * 1650
                        FramNbr.Controls("OptNbr" & CStr(X)).Height = ScrRate * 290
                    Else
                        FramNbr.Controls("OptNbr" & CStr(X)).Top = ScrRate * (X - 6) * 300 + 250 * ScrRate
                        FramNbr.Controls("OptNbr" & CStr(X)).Left = FramNbr.Left + 1900 * ScrRate2
                        FramNbr.Controls("OptNbr" & CStr(X)).Width = ScrRate2 * 1650
                        FramNbr.Controls("OptNbr" & CStr(X)).Height = ScrRate * 290
                    End If
                    ' Decimal options sit in one row of 940-wide cells starting at 1000. With
                    ' ScrRate2 = 1, OptDci0 is at 1000 and OptDci4 at 4 * 940 + 1000 = 4760,
                    ' ending at 5700, inside the 6550-wide FramDci set further down.
                    If X < 5 Then
                        FramDci.Controls("OptDci" & CStr(X)).Visible = True
                        FramDci.Controls("OptDci" & CStr(X)).Top = ScrRate * 100
                        FramDci.Controls("OptDci" & CStr(X)).Left = ScrRate2 * X * 940 + 1000 * ScrRate2
                        FramDci.Controls("OptDci" & CStr(X)).Height = ScrRate * 290
                        FramDci.Controls("OptDci" & CStr(X)).Width = ScrRate2 * 940
                    End If
                Next X

                ' The captions cover the eleven number choices: customer, original-factory,
                ' company or factory number alone, six pairs of them, or no number. OptNbr1, the
                ' original-factory number, is preselected.
                OptNbr0.Text = "客 戶 編 號"
                OptNbr1.Text = "原 廠 編 號"
                OptNbr2.Text = "公 司 編 號"
                OptNbr3.Text = "工 廠 編 號"
                OptNbr4.Text = "客戶 + 原廠"
                OptNbr5.Text = "客戶 + 公司"
                OptNbr6.Text = "客戶 + 工廠"
                OptNbr7.Text = "原廠 + 公司"
                OptNbr8.Text = "原廠 + 工廠"
                OptNbr9.Text = "公司 + 工廠"
                OptNbr10.Text = "不 印 編 號"
                OptNbr1.Checked = True

                ' FramBnd goes to the right of FramNbr with a 50-unit gap, so with ScrRate2 = 1
                ' its Left is 50 + 3800 + 50 = 3900. Its two options choose whether brand and
                ' model are printed, and not printing (OptBnd2) is preselected.
                FramBnd.Visible = True
                FramBnd.Top = FramNbr.Top
                FramBnd.Left = FramNbr.Left + FramNbr.Width + 50 * ScrRate2
                FramBnd.Height = ScrRate * 1050
                FramBnd.Width = ScrRate2 * 2700
                FramBnd.Text = "廠牌型式選項:"

                FramBnd.Controls("OptBnd1").Visible = True
                FramBnd.Controls("OptBnd1").Top = ScrRate * 250
                FramBnd.Controls("OptBnd1").Left = ScrRate2 * 100
                FramBnd.Controls("OptBnd1").Height = ScrRate * 300
                FramBnd.Controls("OptBnd1").Width = ScrRate2 * 2500
                OptBnd1.Text = "加印廠牌型式"
                FramBnd.Controls("OptBnd2").Visible = True
                FramBnd.Controls("OptBnd2").Top = OptBnd1.Top + 400 * ScrRate
                FramBnd.Controls("OptBnd2").Left = ScrRate2 * 100
                FramBnd.Controls("OptBnd2").Height = ScrRate * 300
                FramBnd.Controls("OptBnd2").Width = ScrRate2 * 2500
                OptBnd2.Text = "不加印廠牌型式"
                OptBnd2.Checked = True

                ' FramKind stacks under FramBnd at the same Left, so its Top is FramNbr.Top + 1050
                ' + 100. With ScrRate = 1 and FramNbr.Top = 800 that gives 1950.
                FramKind.Visible = True
                FramKind.Top = FramBnd.Top + FramBnd.Height + 100 * ScrRate
                FramKind.Left = FramBnd.Left
                FramKind.Height = ScrRate * 1050
                FramKind.Width = ScrRate2 * 2700
                FramKind.Text = "列印方式:"

                FramKind.Controls("OptKind1").Visible = True
                FramKind.Controls("OptKind1").Top = ScrRate * 250
                FramKind.Controls("OptKind1").Left = ScrRate2 * 100
                FramKind.Controls("OptKind1").Height = ScrRate * 300
                FramKind.Controls("OptKind1").Width = ScrRate2 * 2500
                ' OptKind1's caption follows the form family. PI forms get the original-price
                ' proforma, QT forms get the minimum-quantity option, enquiry forms get
                ' all-factory enquiries, and CNPIEXCEL gets the mainland-price proforma. The
                ' remaining forms in the outer list (PIFBND, PIPFTEXCEL, QTPFTEXCEL, PIMEAGW,
                ' QTCATALOG) get the caption meaning no effect.
                If PRTFORM = "PICPIEXCEL" Or PRTFORM = "PIPICTURE" Or PRTFORM = "PIEXCEL" _
                Or PRTFORM = "PIPICTURE" Or PRTFORM = "PIBIG" Then
                    OptKind1.Text = "印原價 PROFORMA "
                ElseIf PRTFORM = "QTEXCEL" Or PRTFORM = "QTPICTURE" Or PRTFORM = "QTBIG" Then
                    OptKind1.Text = "加印 Minimum QT'Y"
                ElseIf PRTFORM = "PIENQEXCEL" Or PRTFORM = "QTENQEXCEL" Then
                    OptKind1.Text = "印全部工廠詢價單"
                ElseIf PRTFORM = "CNPIEXCEL" Then
                    OptKind1.Text = "印大陸價 PROFORMA "
                Else
                    OptKind1.Text = "無作用"
                End If
                FramKind.Controls("OptKind2").Visible = True
                FramKind.Controls("OptKind2").Top = OptKind1.Top + 400 * ScrRate
                FramKind.Controls("OptKind2").Left = ScrRate2 * 100
                FramKind.Controls("OptKind2").Height = ScrRate * 300
                FramKind.Controls("OptKind2").Width = ScrRate2 * 2500
                ' For PI forms, the UnderValue option is preselected when OptDocKind4 is checked,
                ' and OptKind1 otherwise. QT, enquiry and all other forms in this layout preselect
                ' OptKind1.
                If PRTFORM = "PICPIEXCEL" Or PRTFORM = "PIPICTURE" _
                Or PRTFORM = "PIEXCEL" Or PRTFORM = "PIMAIL" _
                Or PRTFORM = "PIPICTURE" Or PRTFORM = "PIBIG" Then
                    OptKind2.Text = "印 UnderValue P/I"
                    If OptDocKind4.Checked = True Then
                        OptKind2.Checked = True
                    Else
                        OptKind1.Checked = True
                    End If
                ElseIf PRTFORM = "QTEXCEL" Or PRTFORM = "QTPICTURE" Or PRTFORM = "QTBIG" Then
                    OptKind2.Text = "不印 Minimum QT'Y"
                    OptKind1.Checked = True
                Else
                    If PRTFORM = "PIENQEXCEL" Or PRTFORM = "QTENQEXCEL" Then
                        OptKind2.Text = "印某家工廠詢價單"
                        OptKind1.Checked = True
                    Else
                        OptKind2.Text = "無作用"
                        OptKind1.Checked = True
                    End If
                End If
                ' Disabling happens after the default is chosen. It stops the user from switching
                ' to OptKind2 but does not change which option is checked.
                If MAUT = "0" Or MAUT = "1" Then
                    OptKind2.Enabled = False
                End If
                ' FramDci spans both columns: its width is FramNbr.Width + 50 + FramBnd.Width,
                ' which is 3800 + 50 + 2700 = 6550 with ScrRate2 = 1. Each lower frame copies this
                ' width, directly or through the frame above it, so the stack lines up.
                FramDci.Visible = True
                FramDci.Top = FramNbr.Top + FramNbr.Height + 50 * ScrRate
                FramDci.Left = FramNbr.Left
                FramDci.Height = ScrRate * 500
                FramDci.Width = FramNbr.Width + 50 * ScrRate2 + FramBnd.Width
                FramDci.Text = "小數點位數"

                OptDci0.Text = "不要"
                OptDci1.Text = "一位"
                OptDci2.Text = "兩位"
                OptDci3.Text = "三位"
                OptDci4.Text = "四位"
                ' MDCI picks the preselected decimal count. The values 0, 1, 3 and 4 map to their
                ' own options, and any other value, including 2, falls to OptDci2, two places.
                If MDCI = "0" Then
                    OptDci0.Checked = True
                ElseIf MDCI = "1" Then
                    OptDci1.Checked = True
                ElseIf MDCI = "3" Then
                    OptDci3.Checked = True
                ElseIf MDCI = "4" Then
                    OptDci4.Checked = True
                Else
                    OptDci2.Checked = True
                End If

                ' FramPrtKind holds three document options side by side, each a third of the frame
                ' width less 100.
                FramPrtKind.Visible = True
                FramPrtKind.Top = FramDci.Top + FramDci.Height + 50 * ScrRate
                FramPrtKind.Left = FramDci.Left
                FramPrtKind.Height = ScrRate * 500
                FramPrtKind.Width = FramDci.Width
                FramPrtKind.Text = "列印文件"
                ' With ScrRate2 = 1 and a 6550-wide frame, each option is 6550 / 3 - 100 ≈ 2083.3
                ' wide and starts at 200 + X * 2083.3, giving about 200, 2283 and 4367. The Double
                ' results are converted to whole pixels when assigned to Width and Left.
                For X = 0 To 2
                    FramPrtKind.Controls("OptPrtKind" & CStr(X)).Visible = True
                    FramPrtKind.Controls("OptPrtKind" & CStr(X)).Height = ScrRate * 250
                    FramPrtKind.Controls("OptPrtKind" & CStr(X)).Width = (FramPrtKind.Width / 3) - 100 * ScrRate2
                    FramPrtKind.Controls("OptPrtKind" & CStr(X)).Top = ScrRate * 150
                    FramPrtKind.Controls("OptPrtKind" & CStr(X)).Left = (200 * ScrRate2) + (X * ((FramPrtKind.Width / 3) - 100 * ScrRate2))
                Next X
                ' OptPrtKind0 reads as an official invoice for the seven PI forms listed. It reads
                ' as a quotation for everything else, which in this layout includes PICPIEXCEL and
                ' PIMEAGW.
                If PRTFORM = "CNPIEXCEL" Or PRTFORM = "PIEXCEL" Or PRTFORM = "PIFBND" _
                Or PRTFORM = "PIENQEXCEL" Or PRTFORM = "PIPFTEXCEL" _
                Or PRTFORM = "PIPICTURE" Or PRTFORM = "PIBIG" Then
                    OptPrtKind0.Text = "印官式發票"
                Else
                    OptPrtKind0.Text = "印報價單"
                End If
                OptPrtKind1.Text = "印工廠詢價單"
                OptPrtKind2.Text = "印毛利分析表"
                ' The preselected document follows PRTFORM. Enquiry forms start on the factory
                ' enquiry, profit forms on the profit analysis, and all others on OptPrtKind0.
                If PRTFORM = "PIENQEXCEL" Or PRTFORM = "QTENQEXCEL" Then
                    OptPrtKind1.Checked = True
                ElseIf PRTFORM = "PIPFTEXCEL" Or PRTFORM = "QTPFTEXCEL" Then
                    OptPrtKind2.Checked = True
                Else
                    OptPrtKind0.Checked = True
                End If
                ' For MAUT 0 or 1, switching to the enquiry or profit document is blocked. A
                ' default already set from PRTFORM, such as OptPrtKind1 for an enquiry form, is
                ' left checked.
                If MAUT = "0" Or MAUT = "1" Then
                    OptPrtKind1.Enabled = False
                    OptPrtKind2.Enabled = False
                End If

                ' FramPaper offers A4 for inkjet or laser printers and Letter for dot-matrix
                ' printers, with A4 preselected. In this layout each option is 1800 wide but
                ' placed 2700 apart, at 300 and 3000 with ScrRate2 = 1.
                FramPaper.Visible = True
                FramPaper.Left = FramDci.Left
                FramPaper.Top = FramPrtKind.Top + FramPrtKind.Height + (ScrRate * 50)
                FramPaper.Height = ScrRate * 500
                FramPaper.Width = FramPrtKind.Width
                FramPaper.Text = "印表機紙張選項"
                For X = 0 To 1
                    FramPaper.Controls("OptPaper" & CStr(X)).Visible = True
                    FramPaper.Controls("OptPaper" & CStr(X)).Top = 150 * ScrRate
                    FramPaper.Controls("OptPaper" & CStr(X)).Height = ScrRate * 275
                    FramPaper.Controls("OptPaper" & CStr(X)).Width = ScrRate2 * 1800
                    FramPaper.Controls("OptPaper" & CStr(X)).Left = ScrRate2 * 300 + (X * 2700 * ScrRate2)
                Next X
                OptPaper0.Checked = True
                OptPaper0.Text = "噴墨/雷射 A4 紙張"
                OptPaper1.Text = "點陣式 LETTER 紙張"

                ' This layout offers three index orders: PI sequence, the customer's original
                ' sequence and the original-factory number. PI sequence is preselected, and with
                ' ScrRate2 = 1 the options sit at 300, 2100 and 3900.
                FramIndex.Visible = True
                FramIndex.Left = FramDci.Left
                FramIndex.Top = FramPaper.Top + FramPaper.Height + (ScrRate * 50)
                FramIndex.Height = ScrRate * 500
                FramIndex.Width = FramDci.Width
                FramIndex.Text = "索引順序"
                For X = 0 To 2
                    FramIndex.Controls("Optindex" & CStr(X)).Visible = True
                    FramIndex.Controls("Optindex" & CStr(X)).Top = 150 * ScrRate
                    FramIndex.Controls("Optindex" & CStr(X)).Height = ScrRate * 275
                    FramIndex.Controls("Optindex" & CStr(X)).Width = ScrRate2 * 1800
                    FramIndex.Controls("Optindex" & CStr(X)).Left = ScrRate2 * 300 + (X * 1800 * ScrRate2)
                Next X
                OptIndex0.Checked = True
                OptIndex0.Text = "PI 序號"
                OptIndex1.Text = "客戶原始序號"
                OptIndex2.Text = "原廠編號"

                ' FramWord picks which product name is printed: the PI name (preselected), the
                ' order name or the negotiation name. The three 1000-wide options sit at 100, 1100
                ' and 2100 with ScrRate2 = 1.
                FramWord.Visible = True
                FramWord.Left = FramDci.Left
                FramWord.Top = FramIndex.Top + FramIndex.Height + (ScrRate * 50)
                FramWord.Height = ScrRate * 500
                FramWord.Width = FramIndex.Width
                FramWord.Text = "列印品名"
                For X = 0 To 2
                    FramWord.Controls("OptWord" & CStr(X)).Visible = True
                    FramWord.Controls("OptWord" & CStr(X)).Top = 150 * ScrRate
                    FramWord.Controls("OptWord" & CStr(X)).Height = ScrRate * 275
                    FramWord.Controls("OptWord" & CStr(X)).Width = ScrRate2 * 1000
                    FramWord.Controls("OptWord" & CStr(X)).Left = ScrRate2 * 100 + (X * 1000 * ScrRate2)
                Next X
                OptWord0.Checked = True
                OptWord0.Text = "PI 品名"
                OptWord1.Text = "訂單品名"
                OptWord2.Text = "押匯品名"

                ' FramPiCsRec decides how zero-quantity lines are handled: skip them, print them,
                ' or omit quantities on enquiries. This layout always preselects skipping them.
                FramPiCsRec.Visible = True
                FramPiCsRec.Left = FramIndex.Left
                FramPiCsRec.Top = FramWord.Top + FramWord.Height + (ScrRate * 50)
                FramPiCsRec.Height = ScrRate * 500
                FramPiCsRec.Width = FramWord.Width
                FramPiCsRec.Text = "無數量者"
                For X = 0 To 2
                    FramPiCsRec.Controls("OptPSRec" & CStr(X)).Visible = True
                    FramPiCsRec.Controls("OptPSRec" & CStr(X)).Top = ScrRate * 150
                    FramPiCsRec.Controls("OptPSRec" & CStr(X)).Height = ScrRate * 275
                    FramPiCsRec.Controls("OptPSRec" & CStr(X)).Width = ScrRate2 * 2000
                    FramPiCsRec.Controls("OptPSRec" & CStr(X)).Left = ScrRate2 * 300 + (X * 2000 * ScrRate2)
                Next X
                OptPSRec0.Checked = True
                OptPSRec0.Text = "零數量者不印表"
                OptPSRec1.Text = "零數量者要印表"
                OptPSRec2.Text = "詢價不印數量"

                ' The three buttons split FramPrtKind's width into 2.5, 1.2 and 1.3 fifths, which
                ' add up to the whole width. With a 6550 frame they are 3275, 1572 and 1703 wide.
                ' CmdReturn.Left adds the first two widths to FramPrtKind.Left, so the row has no
                ' gaps.
                CmdPrtSend.Visible = True
                CmdPrtSend.Top = FramPiCsRec.Top + FramPiCsRec.Height + (ScrRate * 50)
                CmdPrtSend.Left = FramDci.Left
                CmdPrtSend.Height = ScrRate * 400
                CmdPrtSend.Width = (FramPrtKind.Width / 5) * 2.5
                CmdPrtSend.Text = "選好後, 請在這裏點一下開始做"

                CmdPrtMore.Visible = True  '' 舊 P/I 修改功能
                CmdPrtMore.Top = CmdPrtSend.Top
                CmdPrtMore.Left = CmdPrtSend.Left + CmdPrtSend.Width
                CmdPrtMore.Height = ScrRate * 400
                CmdPrtMore.Width = (FramPrtKind.Width / 5) * 1.2
                CmdPrtMore.Text = "進階選項"

                CmdReturn.Visible = True
                ' Both MAUT branches put CmdReturn on the same row as CmdPrtSend.
                If MAUT = "3" Or MAUT = "4" Then
                    CmdReturn.Top = CmdPrtSend.Top '' 舊 P/I 修改功能
                Else
                    CmdReturn.Top = CmdPrtSend.Top '' 舊 P/I 修改功能
                End If
                CmdReturn.Left = FramPrtKind.Left + CmdPrtSend.Width + CmdPrtMore.Width
                CmdReturn.Height = ScrRate * 400
                CmdReturn.Width = (FramPrtKind.Width / 5) * 1.3
                CmdReturn.Text = "回前一畫面"

            Else
                ' This layout serves every CaseType other than STA, STB and STM. The header-code
                ' box is narrower (900) but takes up to 14 characters. For RT the label is 2600
                ' wide instead of 3600, which moves Text50 and the prompt after it 1000 units
                ' left.
                Label50.Visible = True
                Label50.Text = "系統內定公司表頭代碼如右, 可於此修改 !"
                Label50.Left = ScrRate2 * 100
                Label50.Top = ScrRate * 0
                Label50.Height = ScrRate * 300
                If CaseType = "RT" Then Label50.Width = ScrRate2 * 2600 Else Label50.Width = ScrRate2 * 3600
                Text50.Visible = True
                Text50.Top = Label50.Top
                Text50.Left = Label50.Left + Label50.Width
                Text50.Height = Label50.Height
                Text50.Width = ScrRate2 * 900
                If CaseType = "RT" Then Text50.Text = "IXLARIA" Else Text50.Text = "A000"
                Text50.MaxLength = 14

                ' Text59 takes one character. For RT its label offers 1, 2 or N, and it starts at
                ' N. ELLEVAN and VELNETRO use Y or N and start at Y. At most one of these three
                ' blocks runs, since CaseType holds a single value.
                If CaseType = "RT" Then
                    ' Label510 and Text59 chain to the right of Text50. For RT with ScrRate2 = 1,
                    ' Text50 ends at 100 + 2600 + 900 = 3600, the prompt runs to 6100 and Text59
                    ' ends at 6400.
                    Label510.Visible = True
                    Label510.Text = "加印 1. NCM號, 2. 條碼, N 都不印"
                    Label510.Left = Text50.Left + Text50.Width
                    Label510.Top = Text50.Top
                    Label510.Height = ScrRate * 300
                    Label510.Width = ScrRate2 * 2500
                    Text59.Visible = True
                    Text59.Top = Label510.Top
                    Text59.Left = Label510.Left + Label510.Width
                    Text59.Height = Label510.Height
                    Text59.Width = ScrRate2 * 300
                    Text59.Text = "N"
                    Text59.MaxLength = 1
                End If

                ' For ELLEVAN the prompt asks about printing the tariff code. With ScrRate2 = 1,
                ' Text50 ends at 100 + 3600 + 900 = 4600, so the 1200-wide prompt ends and Text59
                ' starts at 5800.
                If CaseType = "ELLEVAN" Then
                    Label510.Visible = True
                    Label510.Text = "加印稅則編號(Y/N)"
                    Label510.Left = Text50.Left + Text50.Width
                    Label510.Top = Text50.Top
                    Label510.Height = ScrRate * 300
                    Label510.Width = ScrRate2 * 1200
                    Text59.Visible = True
                    Text59.Top = Label510.Top
                    Text59.Left = Label510.Left + Label510.Width
                    Text59.Height = Label510.Height
                    Text59.Width = ScrRate2 * 300
                    Text59.Text = "Y"
                    Text59.MaxLength = 1
                End If
                ' VELNETRO uses the same geometry as ELLEVAN, with the prompt asking about
                ' printing the barcode number.
                If CaseType = "VELNETRO" Then
                    Label510.Visible = True
                    Label510.Text = "加印條碼編號(Y/N)"
                    Label510.Left = Text50.Left + Text50.Width
                    Label510.Top = Text50.Top
                    Label510.Height = ScrRate * 300
                    Label510.Width = ScrRate2 * 1200
                    Text59.Visible = True
                    Text59.Top = Label510.Top
                    Text59.Left = Label510.Left + Label510.Width
                    Text59.Height = Label510.Height
                    Text59.Width = ScrRate2 * 300
                    Text59.Text = "Y"
                    Text59.MaxLength = 1
                End If

                ' FramNbr starts 350 below the header row here. With ScrRate = 1 the chained
                ' frames start at 2600 (decimals), 3150, 3700, 4250, 4800, 5350 and 5900 (Excel
                ' version). The decimal options are laid out in their own loop further down, not
                ' inside this one.
                FramNbr.Visible = True
                FramNbr.Top = Label50.Top + (ScrRate * 350)
                FramNbr.Left = ScrRate2 * 50
                FramNbr.Height = ScrRate * 2200
                FramNbr.Width = ScrRate2 * 3800
                FramNbr.Text = "列印編號選項:"
                For X = 0 To 10
                    FramNbr.Controls("OptNbr" & CStr(X)).Visible = True
                    ' Same two-column grid as the STA layout: six rows on the left and five on the
                    ' right, with the right column 1900 across.
                    If X < 6 Then
                        FramNbr.Controls("OptNbr" & CStr(X)).Top = ScrRate * X * 300 + 250 * ScrRate
                        FramNbr.Controls("OptNbr" & CStr(X)).Left = FramNbr.Left + ScrRate2 * 50
                        FramNbr.Controls("OptNbr" & CStr(X)).Width = ScrRate2 * 1650
                        FramNbr.Controls("OptNbr" & CStr(X)).Height = ScrRate * 290
                    Else
                        FramNbr.Controls("OptNbr" & CStr(X)).Top = ScrRate * (X - 6) * 300 + 250 * ScrRate
                        FramNbr.Controls("OptNbr" & CStr(X)).Left = FramNbr.Left + ScrRate2 * 1900
                        FramNbr.Controls("OptNbr" & CStr(X)).Width = ScrRate2 * 1650
                        FramNbr.Controls("OptNbr" & CStr(X)).Height = ScrRate * 290
                    End If
                Next X

                OptNbr0.Text = "客 戶 編 號"
                OptNbr1.Text = "原 廠 編 號"
                OptNbr2.Text = "公 司 編 號"
                OptNbr3.Text = "工 廠 編 號"
                OptNbr4.Text = "客戶 + 原廠"
                OptNbr5.Text = "客戶 + 公司"
                OptNbr6.Text = "客戶 + 工廠"
                OptNbr7.Text = "原廠 + 公司"
                OptNbr8.Text = "原廠 + 工廠"
                OptNbr9.Text = "公司 + 工廠"
                OptNbr10.Text = "不 印 編 號"
                OptNbr1.Checked = True

                FramBnd.Visible = True
                FramBnd.Top = FramNbr.Top
                FramBnd.Left = FramNbr.Left + FramNbr.Width + (ScrRate2 * 50)
                FramBnd.Height = ScrRate * 1050
                FramBnd.Width = ScrRate2 * 2700
                FramBnd.Text = "廠牌型式選項:"

                ' Only ELBEFEN with PIFBND relabels the brand options for the factory brand and
                ' preselects printing it. Every other case preselects not printing the brand.
                If CaseType = "ELBEFEN" And PRTFORM = "PIFBND" Then
                    ' Both branches give OptBnd1 and OptBnd2 the same geometry, so a layout change
                    ' has to be made in each.
                    OptBnd1.Visible = True
                    OptBnd1.Top = ScrRate * 250
                    OptBnd1.Left = ScrRate2 * 100
                    OptBnd1.Height = ScrRate * 300
                    OptBnd1.Width = ScrRate2 * 2500
                    OptBnd1.Text = "加印工廠廠牌"

                    OptBnd2.Visible = True
                    OptBnd2.Top = OptBnd1.Top + ScrRate * 400
                    OptBnd2.Left = ScrRate2 * 100
                    OptBnd2.Height = ScrRate * 300
                    OptBnd2.Width = ScrRate2 * 2500
                    OptBnd2.Text = "不加印工廠廠牌"
                    OptBnd1.Checked = True
                Else
                    OptBnd1.Visible = True
                    OptBnd1.Top = ScrRate * 250
                    OptBnd1.Left = ScrRate2 * 100
                    OptBnd1.Height = ScrRate * 300
                    OptBnd1.Width = ScrRate2 * 2500
                    OptBnd1.Text = "加印廠牌型式"

                    OptBnd2.Visible = True
                    OptBnd2.Top = OptBnd1.Top + ScrRate * 400
                    OptBnd2.Left = ScrRate2 * 100
                    OptBnd2.Height = ScrRate * 300
                    OptBnd2.Width = ScrRate2 * 2500
                    OptBnd2.Text = "不加印廠牌型式"
                    OptBnd2.Checked = True
                End If

                FramKind.Visible = True
                FramKind.Top = FramBnd.Top + FramBnd.Height + (ScrRate * 100)
                FramKind.Left = FramBnd.Left
                FramKind.Height = ScrRate * 1050
                FramKind.Width = ScrRate2 * 2700
                FramKind.Text = "列印方式:"

                OptKind1.Visible = True
                OptKind1.Top = ScrRate * 250
                OptKind1.Left = ScrRate2 * 100
                OptKind1.Height = ScrRate * 300
                OptKind1.Width = ScrRate2 * 2500
                ' Compared with the STA layout, PIFBND joins the original-price proforma caption
                ' and QTCATALOG joins the minimum-quantity caption. PIMEAGW gets its own caption
                ' for the volume and weight list. Forms still left, such as PIPFTEXCEL and
                ' QTPFTEXCEL, get the no-effect caption.
                If PRTFORM = "PICPIEXCEL" Or PRTFORM = "PIEXCEL" Or PRTFORM = "PIFBND" _
                Or PRTFORM = "PIPICTURE" Or PRTFORM = "PIBIG" Then
                    OptKind1.Text = "印原價 PROFORMA "
                ElseIf PRTFORM = "QTEXCEL" Or PRTFORM = "QTPICTURE" Or PRTFORM = "QTBIG" _
                Or PRTFORM = "QTCATALOG" Then
                    OptKind1.Text = "加印 Minimum QT'Y"
                ElseIf PRTFORM = "PIENQEXCEL" Or PRTFORM = "QTENQEXCEL" Then
                    OptKind1.Text = "印全部工廠詢價單"
                ElseIf PRTFORM = "CNPIEXCEL" Then
                    OptKind1.Text = "印大陸價 PROFORMA "
                ElseIf PRTFORM = "PIMEAGW" Then
                    OptKind1.Text = "印材積重量表"
                Else
                    OptKind1.Text = "無作用"
                End If
                OptKind2.Visible = True
                OptKind2.Top = OptKind1.Top + ScrRate * 400
                OptKind2.Left = ScrRate2 * 100
                OptKind2.Height = ScrRate * 300
                OptKind2.Width = ScrRate2 * 2500
                ' PI forms preselect as in the STA layout, by OptDocKind4. QT forms set no default
                ' here, so OptKind1 and OptKind2 keep whatever checked state they already had.
                ' Enquiry and all other forms preselect OptKind1.
                If PRTFORM = "PICPIEXCEL" Or PRTFORM = "PIEXCEL" Or PRTFORM = "PIFBND" _
                Or PRTFORM = "PIMAIL" Or PRTFORM = "PIPICTURE" Or PRTFORM = "PIBIG" Then
                    OptKind2.Text = "印 UnderValue P/I"
                    If OptDocKind4.Checked = True Then
                        OptKind2.Checked = True
                    Else
                        OptKind1.Checked = True
                    End If
                ElseIf PRTFORM = "QTEXCEL" Or PRTFORM = "QTPICTURE" Or PRTFORM = "QTBIG" _
                Or PRTFORM = "QTCATALOG" Then
                    OptKind2.Text = "不印 Minimum QT'Y"
                Else
                    If PRTFORM = "PIENQEXCEL" Or PRTFORM = "QTENQEXCEL" Then
                        OptKind2.Text = "印某家工廠詢價單"
                        OptKind1.Checked = True
                    Else
                        OptKind2.Text = "無作用"
                        OptKind1.Checked = True
                    End If
                End If
                ' As in the STA layout, MAUT 0 or 1 only locks OptKind2 and leaves the checked
                ' choice as set above.
                If MAUT = "0" Or MAUT = "1" Then
                    OptKind2.Enabled = False
                End If

                FramDci.Visible = True
                FramDci.Top = FramNbr.Top + FramNbr.Height + (ScrRate * 50)
                FramDci.Left = FramNbr.Left
                FramDci.Height = ScrRate * 500
                FramDci.Width = FramNbr.Width + ScrRate2 * 50 + FramBnd.Width
                FramDci.Text = "小數點位數"
                ' The decimal options get their own loop here, using the same 940-wide cells from
                ' 1000 across as the STA layout.
                For X = 0 To 4
                    FramDci.Controls("OptDci" & CStr(X)).Visible = True
                    FramDci.Controls("OptDci" & CStr(X)).Top = ScrRate * 100
                    FramDci.Controls("OptDci" & CStr(X)).Left = ScrRate2 * X * 940 + 1000 * ScrRate2
                    FramDci.Controls("OptDci" & CStr(X)).Height = ScrRate * 290
                    FramDci.Controls("OptDci" & CStr(X)).Width = ScrRate2 * 940
                Next X
                OptDci0.Text = "不要"
                OptDci1.Text = "一位"
                OptDci2.Text = "兩位"
                OptDci3.Text = "三位"
                OptDci4.Text = "四位"
                If MDCI = "0" Then
                    OptDci0.Checked = True
                ElseIf MDCI = "1" Then
                    OptDci1.Checked = True
                ElseIf MDCI = "3" Then
                    OptDci3.Checked = True
                ElseIf MDCI = "4" Then
                    OptDci4.Checked = True
                Else
                    OptDci2.Checked = True
                End If

                FramPrtKind.Visible = True
                FramPrtKind.Top = FramDci.Top + FramDci.Height + (ScrRate * 50)
                FramPrtKind.Left = FramDci.Left
                FramPrtKind.Height = ScrRate * 500
                FramPrtKind.Width = FramDci.Width
                FramPrtKind.Text = "列印文件"
                ' The loop runs X from 0 to 3, but the X < 3 test lays out only OptPrtKind0 to
                ' OptPrtKind2. Their geometry is the same third-of-width split as in the STA
                ' layout.
                For X = 0 To 3
                    If X < 3 Then
                        FramPrtKind.Controls("OptPrtKind" & CStr(X)).Visible = True
                        FramPrtKind.Controls("OptPrtKind" & CStr(X)).Height = ScrRate * 250
                        FramPrtKind.Controls("OptPrtKind" & CStr(X)).Width = (FramPrtKind.Width / 3) - ScrRate2 * 100
                        FramPrtKind.Controls("OptPrtKind" & CStr(X)).Top = ScrRate * 150
                        FramPrtKind.Controls("OptPrtKind" & CStr(X)).Left = (200 * ScrRate2) + (X * ((FramPrtKind.Width / 3) - 100 * ScrRate2))
                    End If
                Next X
                ' PIMEAGW captions OptPrtKind0 as the volume and weight list in this layout.
                ' PICPIEXCEL still falls to the quotation caption.
                If PRTFORM = "CNPIEXCEL" Or PRTFORM = "PIEXCEL" Or PRTFORM = "PIFBND" _
                Or PRTFORM = "PIENQEXCEL" Or PRTFORM = "PIPFTEXCEL" Or PRTFORM = "PIMEAGW" _
                Or PRTFORM = "PIPICTURE" Or PRTFORM = "PIBIG" Then
                    If PRTFORM = "PIMEAGW" Then
                        OptPrtKind0.Text = "印材積重量表"
                    Else
                        OptPrtKind0.Text = "印官式發票"
                    End If
                Else
                    OptPrtKind0.Text = "印報價單"
                End If
                OptPrtKind1.Text = "印工廠詢價單"
                OptPrtKind2.Text = "印毛利分析表"
                If PRTFORM = "PIENQEXCEL" Or PRTFORM = "QTENQEXCEL" Then
                    OptPrtKind1.Checked = True
                ElseIf PRTFORM = "PIPFTEXCEL" Or PRTFORM = "QTPFTEXCEL" Then
                    OptPrtKind2.Checked = True
                Else
                    OptPrtKind0.Checked = True
                End If
                If MAUT = "0" Or MAUT = "1" Then
                    OptPrtKind1.Enabled = False
                    OptPrtKind2.Enabled = False
                End If

                ' Here both paper options are 2700 wide, at 300 and 3000 with ScrRate2 = 1, so
                ' they meet edge to edge.
                FramPaper.Visible = True
                FramPaper.Left = FramDci.Left
                FramPaper.Top = FramPrtKind.Top + FramPrtKind.Height + (ScrRate * 50)
                FramPaper.Height = ScrRate * 500
                FramPaper.Width = FramPrtKind.Width
                FramPaper.Text = "印表機紙張選項"
                For X = 0 To 1
                    FramPaper.Controls("OptPaper" & CStr(X)).Visible = True
                    FramPaper.Controls("OptPaper" & CStr(X)).Top = 150 * ScrRate
                    FramPaper.Controls("OptPaper" & CStr(X)).Height = ScrRate * 275
                    FramPaper.Controls("OptPaper" & CStr(X)).Width = ScrRate2 * 2700
                    FramPaper.Controls("OptPaper" & CStr(X)).Left = ScrRate2 * 300 + (X * 2700 * ScrRate2)
                Next X
                OptPaper0.Checked = True
                OptPaper0.Text = "噴墨/雷射 A4 紙張"
                OptPaper1.Text = "點陣式 LETTER 紙張"

                FramIndex.Visible = True
                FramIndex.Left = FramPaper.Left
                FramIndex.Top = FramPaper.Top + FramPaper.Height + (ScrRate * 50)
                FramIndex.Height = ScrRate * 500
                FramIndex.Width = FramPaper.Width
                FramIndex.Text = "索引順序"
                ' Only the first two index orders are laid out and captioned, at 100 and 1600 with
                ' ScrRate2 = 1. OptIndex2 is not touched in this layout.
                For X = 0 To 1
                    FramIndex.Controls("Optindex" & CStr(X)).Visible = True
                    FramIndex.Controls("Optindex" & CStr(X)).Top = 150 * ScrRate
                    FramIndex.Controls("Optindex" & CStr(X)).Height = ScrRate * 275
                    FramIndex.Controls("Optindex" & CStr(X)).Width = ScrRate2 * 1500
                    FramIndex.Controls("Optindex" & CStr(X)).Left = (ScrRate2 * 100) + (X * ScrRate2 * 1500)
                Next X
                OptIndex0.Checked = True
                OptIndex0.Text = "PI 序號"
                OptIndex1.Text = "客戶原始序號"

                FramWord.Visible = True
                FramWord.Left = FramDci.Left
                FramWord.Top = FramIndex.Top + FramIndex.Height + (ScrRate * 50)
                FramWord.Height = ScrRate * 500
                FramWord.Width = FramIndex.Width
                FramWord.Text = "列印品名"
                For X = 0 To 2
                    FramWord.Controls("OptWord" & CStr(X)).Visible = True
                    FramWord.Controls("OptWord" & CStr(X)).Top = 150 * ScrRate
                    FramWord.Controls("OptWord" & CStr(X)).Height = ScrRate * 275
                    FramWord.Controls("OptWord" & CStr(X)).Width = ScrRate2 * 1000
                    FramWord.Controls("OptWord" & CStr(X)).Left = (ScrRate2 * 100) + (X * 1000 * ScrRate2)
                Next X
                OptWord0.Checked = True
                OptWord0.Text = "PI 品名"
                OptWord1.Text = "訂單品名"
                OptWord2.Text = "押匯品名"

                FramPiCsRec.Visible = True
                FramPiCsRec.Left = FramIndex.Left
                FramPiCsRec.Top = FramWord.Top + FramWord.Height + (ScrRate * 50)
                FramPiCsRec.Height = ScrRate * 500
                FramPiCsRec.Width = FramWord.Width
                FramPiCsRec.Text = "無數量者"
                For X = 0 To 2
                    FramPiCsRec.Controls("OptPSRec" & CStr(X)).Visible = True
                    FramPiCsRec.Controls("OptPSRec" & CStr(X)).Top = ScrRate * 150
                    FramPiCsRec.Controls("OptPSRec" & CStr(X)).Height = ScrRate * 275
                    FramPiCsRec.Controls("OptPSRec" & CStr(X)).Width = ScrRate2 * 2000
                    FramPiCsRec.Controls("OptPSRec" & CStr(X)).Left = (ScrRate2 * 300) + (X * 2000 * ScrRate2)
                Next X
                ' Unlike the STA layout, the enquiry forms and QTEXCEL preselect printing
                ' zero-quantity lines. All other forms preselect skipping them.
                If PRTFORM = "PIENQEXCEL" Or PRTFORM = "QTENQEXCEL" Or PRTFORM = "QTEXCEL" Then
                    OptPSRec1.Checked = True
                Else
                    OptPSRec0.Checked = True
                End If
                OptPSRec0.Text = "零數量者不印表"
                OptPSRec1.Text = "零數量者要印表"
                OptPSRec2.Text = "詢價不印數量"

                ' FramVer offers the Excel version choice and is decided by ExcelVer, read from
                ' the Excel instance at the start. Above 10, both options appear and OptVer1 is
                ' preselected. Otherwise only OptVer0 stays visible and is preselected.
                FramVer.Visible = True '' EXCEL 2003, EXCEL 2007 
                FramVer.Left = FramPiCsRec.Left
                FramVer.Top = FramPiCsRec.Top + FramPiCsRec.Height + (ScrRate * 50)
                FramVer.Height = ScrRate * 500
                FramVer.Width = FramPiCsRec.Width
                FramVer.Text = "EXCEL 版本選項"
                If ExcelVer > 10 Then
                    For X = 0 To 1
                        FramVer.Controls("OptVer" & CStr(X)).Visible = True
                        FramVer.Controls("OptVer" & CStr(X)).Top = 150 * ScrRate
                        FramVer.Controls("OptVer" & CStr(X)).Height = ScrRate * 275
                        FramVer.Controls("OptVer" & CStr(X)).Width = ScrRate2 * 2700
                        FramVer.Controls("OptVer" & CStr(X)).Left = ScrRate2 * 300 + (X * 2700 * ScrRate2)
                    Next X
                    OptVer1.Checked = True
                    OptVer0.Text = "OFFICE 2003, 2000"
                    OptVer1.Text = "OFFICE 2007-----"
                Else
                    ' OptVer1 is positioned and shown by the loop and then hidden, which leaves
                    ' OptVer0 as the only choice.
                    FramVer.Text = "EXCEL 版本選項"
                    For X = 0 To 1
                        FramVer.Controls("OptVer" & CStr(X)).Visible = True
                        FramVer.Controls("OptVer" & CStr(X)).Top = 150 * ScrRate
                        FramVer.Controls("OptVer" & CStr(X)).Height = ScrRate * 275
                        FramVer.Controls("OptVer" & CStr(X)).Width = ScrRate2 * 2700
                        FramVer.Controls("OptVer" & CStr(X)).Left = ScrRate2 * 300 + (X * 2700 * ScrRate2)
                    Next X
                    OptVer1.Visible = False
                    OptVer0.Checked = True
                    OptVer0.Text = "OFFICE 2003, 2000"
                End If

                ' The buttons here are placed from the form, not from the frame stack. Top =
                ' Me.Top + Me.Height - 1000, which is 6200 with ScrRate = 1 since Me.Top is 0.
                ' Each button takes half the form width, 4800 of 9600, so CmdReturn starts where
                ' CmdPrtSend ends.
                CmdPrtSend.Visible = True
                CmdPrtSend.Top = Me.Top + Me.Height - (ScrRate * 1000)
                CmdPrtSend.Left = Me.Left
                CmdPrtSend.Height = ScrRate * 400
                CmdPrtSend.Width = Me.Width / 2
                CmdPrtSend.Text = "選好後, 請在這裏點一下開始做"

                CmdReturn.Visible = True
                If MAUT = "3" Or MAUT = "4" Then
                    CmdReturn.Top = CmdPrtSend.Top '' 舊 P/I 修改功能
                Else
                    CmdReturn.Top = CmdPrtSend.Top '' 舊 P/I 修改功能
                End If
                CmdReturn.Left = CmdPrtSend.Left + CmdPrtSend.Width
                CmdReturn.Height = ScrRate * 400
                CmdReturn.Width = Me.Width / 2
                CmdReturn.Text = "回前一畫面"

                ' The help panel appears only when TutorStatus is Y or X and ReportTurn is 2 or 3.
                ' It turns the start button red and places LblExp20 right of FramBnd, 500 below
                ' the form top. With ScrRate2 = 1 that is 3900 + 2700 + 50 = 6650 across, ending
                ' at 8650 inside the 9600 form.
                If TutorStatus = "Y" Or TutorStatus = "X" Then
                    If ReportTurn = 2 Or ReportTurn = 3 Then
                        CmdPrtSend.ForeColor = Color.Red
                        LblExp20.Visible = True
                        LblExp20.ForeColor = Color.Red
                        LblExp20.BackColor = Color.White
                        LblExp20.BorderStyle = BorderStyle.FixedSingle
                        LblExp20.Top = Me.Top + ScrRate * 500
                        LblExp20.Left = FramBnd.Left + FramBnd.Width + (ScrRate2 * 50)
                        LblExp20.Height = ScrRate * 1500
                        LblExp20.Width = ScrRate2 * 2000
                        ' Each checked document type (OptDocKind0, 7, 1 or 6) sets its own help
                        ' text. The tests are independent, so if several were checked the last
                        ' match wins, and if none is checked LblExp20 keeps its earlier text.
                        If OptDocKind0.Checked Then
                            LblExp20.Text = "你選的是轉 [官式發票] P/I" & vbCrLf & vbCrLf _
                            & "1. 如果你有兩家以上的公司, 請在客戶" & vbCrLf _
                            & "   名址資料中加一筆資料輸入那家公司" & vbCrLf _
                            & "   的名稱地址, 將 A000 改成那家公司" & vbCrLf _
                            & "   的客戶簡名就可印那家的表頭了." & vbCrLf & vbCrLf _
                            & "2. P/I 轉好了以後系統會將 P/I 直接" & vbCrLf _
                            & "   開啟給你看.有些電腦可能無法 SHOW" & vbCrLf _
                            & "   在螢幕上, 而是被縮小在工作列, 你" & vbCrLf _
                            & "   點一下就可放大. 你如要存檔, 就依" & vbCrLf _
                            & "   照你用 EXCEL 存檔方式就可以了 !" & vbCrLf & " " & vbCrLf _
                            & "3. 列印編號選項--有11 種組合供你選" & vbCrLf & vbCrLf _
                            & "4. 如選印廠牌型式, 就會將廠牌型式" & vbCrLf _
                            & "   印在品名的下面一列" & vbCrLf & vbCrLf _
                            & "5. 小數點位數: 這裡顯示的位數是你在" & vbCrLf _
                            & "   官票紀錄檔所填的小數點位數. 如果" & vbCrLf _
                            & "   你這張 P/I 有很多低單價的 ITEM," & vbCrLf _
                            & "   需要算到 3,4 位小數點, 可直接到" & vbCrLf _
                            & "   官票紀錄檔修改去重設小數點位數." & vbCrLf & vbCrLf _
                            & "6. 如果選[零數量者要印表]時, 官票裏" & vbCrLf _
                            & "   的 ITEM 數量為 0 者也會轉出來. " & vbCrLf & vbCrLf _
                            & "7. 其餘各種選項組合你看過轉出來的" & vbCrLf _
                            & "   報表就會用了" & vbCrLf
                        End If
                        ' Help for converting a P/I with pictures to Excel. Its numbered points
                        ' match those for the official invoice.
                        If OptDocKind7.Checked Then
                            LblExp20.Text = "你選的是轉[附圖片P/I轉EXCEL]" & vbCrLf & vbCrLf _
                            & "1. 如果你有兩家以上的公司, 請在客戶" & vbCrLf _
                            & "   名址資料中加一筆資料輸入那家公司" & vbCrLf _
                            & "   的名稱地址, 將 A000 改成那家公司" & vbCrLf _
                            & "   的客戶簡名就可印那家的表頭了." & vbCrLf & vbCrLf _
                            & "2. P/I 轉好了以後系統會將 P/I 直接" & vbCrLf _
                            & "   開啟給你看.有些電腦可能無法 SHOW" & vbCrLf _
                            & "   在螢幕上, 而是被縮小在工作列, 你" & vbCrLf _
                            & "   點一下就可放大. 你如要存檔, 就依" & vbCrLf _
                            & "   照你用 EXCEL 存檔方式就可以了 !" & vbCrLf & " " & vbCrLf _
                            & "3. 列印編號選項--有11 種組合供你選" & vbCrLf & vbCrLf _
                            & "4. 如選印廠牌型式, 就會將廠牌型式" & vbCrLf _
                            & "   印在品名的下面一列" & vbCrLf & vbCrLf _
                            & "5. 小數點位數: 這裡顯示的位數是你在" & vbCrLf _
                            & "   官票紀錄檔所填的小數點位數. 如果" & vbCrLf _
                            & "   你這張 P/I 有很多低單價的 ITEM," & vbCrLf _
                            & "   需要算到 3,4 位小數點, 可直接到" & vbCrLf _
                            & "   官票紀錄檔修改去重設小數點位數." & vbCrLf & vbCrLf _
                            & "6. 如果選[零數量者要印表]時, 官票裏" & vbCrLf _
                            & "   的 ITEM 數量為 0 者也會轉出來. " & vbCrLf & vbCrLf _
                            & "7. 其餘各種選項組合你看過轉出來的" & vbCrLf _
                            & "   報表就會用了" & vbCrLf
                        End If
                        ' Help for factory enquiries. Its text says each factory's enquiry is
                        ' saved as its own file in a fixed folder, and that the next screen asks
                        ' whether to show the factory's earlier quotes.
                        If OptDocKind1.Checked Then
                            LblExp20.Text = "你選的是轉 [工廠詢價單] " & vbCrLf & vbCrLf _
                            & "1. 如果你有兩家以上的公司, 請在工廠" & vbCrLf _
                            & "   名址資料中加一筆資料輸入那家公司" & vbCrLf _
                            & "   的名稱地址, 將 A000 改成那家公司" & vbCrLf _
                            & "   的工廠代碼就可印那家的表頭了." & vbCrLf & vbCrLf _
                            & "2. 詢價單轉好了以後系統會將要給每家" & vbCrLf _
                            & "   工廠的詢價單儲存到 C:\EXCEL-ENQ\" & vbCrLf _
                            & "   PIC-PITEST 這個資料夾, 你跳出系統" & vbCrLf _
                            & "   後找到此資料夾, 就可看到各家工廠" & vbCrLf _
                            & "   的詢價單了 !" & vbCrLf & " " & vbCrLf _
                            & "3. 列印編號選項--有11 種組合供你選" & vbCrLf & vbCrLf _
                            & "4. 如選[詢價單不印數量]就不會蔭數量" & vbCrLf & vbCrLf _
                            & "5. 在 下一個畫面系統會跳出一個訊息" & vbCrLf _
                            & "   方塊問你要不要顯示工廠以前的報價" & vbCrLf _
                            & "   系統內定為[要印], 如果不要, 那就" & vbCrLf _
                            & "   選 [否] !" & vbCrLf
                        End If
                        ' Help for the profit analysis sheet. Its text names the folder the file
                        ' is saved to.
                        If OptDocKind6.Checked Then
                            LblExp20.Text = "你選的是轉 [利潤分析表] " & vbCrLf & vbCrLf _
                            & "1. 利潤分析表轉好了以後系統會將檔案" & vbCrLf _
                            & "   儲存到 C:\EXCEL-PFT" & vbCrLf _
                            & "   這個資料夾, 你跳出系統" & vbCrLf _
                            & "   後找到此資料夾, 就可看到這張 P/I" & vbCrLf _
                            & "   的利潤分析表了 !" & vbCrLf & " " & vbCrLf _
                            & "3. 列印編號選項--有11 種組合供你選" & vbCrLf & vbCrLf
                        End If
                        ' CmdNextStep is right-aligned with LblExp20 and placed just under it.
                        ' With unit scales, Left = 6650 + 2000 - 2500 = 6150 and Top = 500 + 1500
                        ' = 2000. FlashObj and STEPPAGE get fixed values here, and this method
                        ' does not read them back.
                        CmdNextStep.Visible = True
                        CmdNextStep.Top = LblExp20.Top + LblExp20.Height
                        CmdNextStep.Left = LblExp20.Left + LblExp20.Width - (ScrRate2 * 2500)
                        CmdNextStep.Height = ScrRate * 300
                        CmdNextStep.Width = ScrRate2 * 2500
                        FlashObj = "PIPIC-7-2"
                        STEPPAGE = "MOVETONEXTSTEP"
                    End If
                End If
            End If
        End If

        ' For the two enquiry-mail forms, the screen becomes a smaller window placed 1800 across
        ' and 500 down, 6800 wide. It is 500 taller when MAUT is 3 or 4. Only the header code,
        ' FramBnd, FramKind and two buttons are shown, and the two frames are relabelled for
        ' sending.
        If PRTFORM = "PIENQMAIL" Or PRTFORM = "QTENQMAIL" Then  '' 郵件直接寄給工廠.
            Me.Top = ScrRate * 500
            Me.Left = ScrRate2 * 1800
            If MAUT = "3" Or MAUT = "4" Then
                Me.Height = ScrRate * 5650
            Else
                Me.Height = ScrRate * 5150
            End If
            Me.Width = ScrRate2 * 6800
            Label50.Visible = True
            Label50.Text = "系統內定公司表頭代碼如右, 可於此修改 !"
            Label50.Left = ScrRate2 * 300
            Label50.Top = ScrRate * 0
            Label50.Height = ScrRate * 300
            Label50.Width = ScrRate2 * 3600
            Text50.Visible = True
            Text50.Top = Label50.Top
            Text50.Left = Label50.Left + Label50.Width
            Text50.Height = Label50.Height
            Text50.Width = ScrRate2 * 1500
            Text50.Text = "A000"
            Text50.MaxLength = 8
            ' FramNbr, FramDci and FramPrtKind stay hidden but are still positioned. FramBnd's
            ' place and the buttons' Top, Left and Width below are computed from them.
            FramNbr.Visible = False
            FramNbr.Top = Label50.Top + 350 * ScrRate
            FramNbr.Left = ScrRate2 * 50
            FramNbr.Height = ScrRate * 2200
            FramNbr.Width = ScrRate2 * 3800
            FramNbr.Text = "列印編號選項:"
            FramBnd.Visible = True
            FramBnd.Top = FramNbr.Top
            FramBnd.Left = FramNbr.Left + FramNbr.Width + (50 * ScrRate2)
            FramBnd.Height = ScrRate * 1050
            FramBnd.Width = ScrRate2 * 2700
            ' FramBnd is reused to ask whether to confirm each mail. OptBnd1 asks for every
            ' message, and OptBnd2, preselected, sends directly or to the outbox folder.
            FramBnd.Text = "是否逐封詢問"
            FramKind.Visible = True
            FramKind.Top = FramBnd.Top + FramBnd.Height + 100 * ScrRate
            FramKind.Left = FramBnd.Left
            FramKind.Height = ScrRate * 1050
            FramKind.Width = ScrRate2 * 2700
            ' FramKind is reused for the recipients. OptKind1, preselected, mails all factories at
            ' once, and OptKind2 mails selected factories.
            FramKind.Text = "寄送方式:"
            FramDci.Visible = False
            FramDci.Top = FramNbr.Top + FramNbr.Height + 50 * ScrRate
            FramDci.Left = FramNbr.Left
            FramDci.Height = ScrRate * 500
            FramDci.Width = FramNbr.Width + 50 * ScrRate2 + FramBnd.Width
            FramDci.Text = "小數點位數"
            FramPrtKind.Visible = False
            FramPrtKind.Top = FramDci.Top + FramDci.Height + 50 * ScrRate
            FramPrtKind.Left = FramDci.Left
            FramPrtKind.Height = ScrRate * 500
            FramPrtKind.Width = FramDci.Width
            FramPrtKind.Text = "列印文件"
            OptBnd1.Visible = True
            OptBnd1.Top = ScrRate * 250
            OptBnd1.Left = ScrRate2 * 100
            OptBnd1.Height = ScrRate * 300
            OptBnd1.Width = ScrRate2 * 2500
            OptBnd1.Text = "每一封詢問"
            OptBnd2.Visible = True
            OptBnd2.Top = OptBnd1.Top + 400 * ScrRate
            OptBnd2.Left = ScrRate2 * 100
            OptBnd2.Height = ScrRate * 300
            OptBnd2.Width = ScrRate2 * 2500
            OptBnd2.Text = "直接寄出或送到寄件夾"
            OptBnd2.Checked = True
            OptKind1.Visible = True
            OptKind1.Top = ScrRate * 250
            OptKind1.Left = ScrRate2 * 100
            OptKind1.Height = ScrRate * 300
            OptKind1.Width = ScrRate2 * 2500
            OptKind1.Text = "全部工廠一次寄"
            OptKind1.Checked = True
            OptKind2.Visible = True
            OptKind2.Top = OptKind1.Top + 400 * ScrRate
            OptKind2.Left = ScrRate2 * 100
            OptKind2.Height = ScrRate * 300
            OptKind2.Width = ScrRate2 * 2500
            OptKind2.Text = "選某幾家工廠寄"
            CmdPrtSend.Visible = True
            ' With ScrRate = 1 the chain gives FramNbr.Top 350, FramDci.Top 2600 and
            ' FramPrtKind.Top 3150. The buttons therefore sit at 5050 when MAUT is 3 or 4 and at
            ' 4050 otherwise, inside form heights of 5650 and 5150.
            If MAUT = "3" Or MAUT = "4" Then
                CmdPrtSend.Top = FramPrtKind.Top + 1900 * ScrRate
            Else
                CmdPrtSend.Top = FramPrtKind.Top + 900 * ScrRate
            End If
            CmdPrtSend.Left = FramDci.Left
            CmdPrtSend.Height = ScrRate * 400
            CmdPrtSend.Width = (FramPrtKind.Width / 5) * 2.5
            CmdPrtSend.Text = "選好後, 請在這裏點一下開始做"
            ' CmdPrtMore is hidden but still sized, because CmdReturn.Left adds its width. With
            ' ScrRate2 = 1 the frames are 6550 wide, so CmdPrtSend spans 50 to 3325. CmdReturn
            ' starts at 50 + 3275 + 1572 = 4897, which leaves CmdPrtMore's space empty.
            CmdPrtMore.Visible = False '' 舊 P/I 修改功能
            CmdPrtMore.Top = CmdPrtSend.Top
            CmdPrtMore.Left = CmdPrtSend.Left + CmdPrtSend.Width
            CmdPrtMore.Height = ScrRate * 400
            CmdPrtMore.Width = (FramPrtKind.Width / 5) * 1.2
            CmdPrtMore.Text = "進階選項"
            CmdReturn.Visible = True '' 舊 P/I 修改功能
            If MAUT = "3" Or MAUT = "4" Then
                CmdReturn.Top = FramPrtKind.Top + 1900 * ScrRate
            Else
                CmdReturn.Top = FramPrtKind.Top + 900 * ScrRate
            End If
            CmdReturn.Left = FramPrtKind.Left + CmdPrtSend.Width + CmdPrtMore.Width
            CmdReturn.Height = ScrRate * 400
            CmdReturn.Width = (FramPrtKind.Width / 5) * 1.3
            CmdReturn.Text = "回前一畫面"
        End If

    End Sub
End Class
