' Sets up this form as the options screen for printing, mailing or exporting a packing list or
' invoice, using one of four hard-coded layouts chosen from CaseType and ExpTableStru.PRTFORM.
' Every control is placed with absolute coordinates multiplied by ScrRate (mostly vertical) or
' ScrRate2 (mostly horizontal). Most positions are computed from controls set earlier, so moving a
' block shifts everything chained below it. Default texts and checked options come from fixed
' literals and from shared values such as ExpTableStru.MACODR, MOTODR, ExpTableStru.MDCI, MAUT,
' ExcelVer and TaxIndex. Options inside frames are reached by name through each frame's Controls
' collection, so the designer names must match the strings built here. Outside the RT case the
' screen also shows running totals at the bottom, and both paths finish by focusing Text50.
Partial Public Class ExpPkInvPSpecial
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' The decision tree has two levels. The first is whether CaseType is "RT". The second is
    ''' whether PRTFORM is one of the packing codes: PKPRNT, PKMAIL and PKEXCEL, plus MEXICOPK for
    ''' RT or HKSPK otherwise. Any other code, including ones not listed anywhere here, falls into
    ''' the invoice layout of that case type. The whole effect is on control properties and on the
    ''' form's own size, position and title.
    ''' </summary>
    Public Sub PkInvPrtKind()
        Dim I As Integer

        ' Called before anything is laid out. After it, each control this method wants on screen
        ' is set Visible explicitly, and controls it never touches keep whatever state ControlHide
        ' leaves them in.
        ControlHide()

        ' Only an exact, case-sensitive match on "RT" takes this branch. Every other CaseType,
        ' including an empty one, gets the wider 9600-unit layout (at scale 1) with the totals
        ' lines further down.
        If CaseType = "RT" Then

            ' MEXICOPK shares the packing layout in the RT case. HKSPK does not appear here, so
            ' under RT it falls to the invoice layout.
            If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "MEXICOPK" Then

                ' With both scale factors at 1, the form opens at left 1200, top 0 and is 7800
                ' wide by 7000 tall; every block below is sized to fit inside that.
                Me.Top = ScrRate * 0         '--設定畫面開啟的左上方位置 --
                Me.Left = ScrRate2 * 1200
                Me.Height = ScrRate * 7000
                Me.Width = ScrRate2 * 7800

                If ExpTableStru.PRTFORM = "WTPRNT" Then Me.Text = "重 量 表資料印表"
                ' PKMAIL and PKEXCEL also reach this layout but set no title, so the form keeps
                ' whatever caption it already had.
                If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "MEXICOPK" Then Me.Text = "裝 箱 單資料印表"

                ' Each header row pairs a label at a fixed left with a text box placed at the
                ' label's right edge. Each label's Left and Width must therefore be set before the
                ' matching box is placed.
                Label50.Visible = True
                Label50.Text = "系統內定公司表頭代碼如右, 可於此修改 !"
                Label50.Left = ScrRate2 * 550
                Label50.Top = ScrRate * 0
                Label50.Height = ScrRate * 275
                Label50.Width = ScrRate2 * 3900

                Text50.Visible = True
                Text50.Top = Label50.Top
                ' With scale 1 this is 550 + 3900 = 4450, and the box ends at 5950.
                Text50.Left = Label50.Left + Label50.Width
                Text50.Height = Label50.Height
                Text50.Width = ScrRate2 * 1500
                ' MaxLength only limits what the user types. Text assigned in code, like this
                ' default, is not cut to 8 characters, which is also why setting MaxLength after
                ' Text does no harm.
                Text50.Text = "IXLARIA"
                Text50.MaxLength = 8                    '可以讓使用者輸入的最大字元數目，

                Label51.Visible = True
                ' Rows step down by 350 while each is 275 tall, leaving a 75-unit gap. At scale 1
                ' the five header rows sit at 0, 350, 700, 1050 and 1400.
                Label51.Top = Label50.Top + ScrRate * 350
                Label51.Left = ScrRate2 * 550
                Label51.Width = ScrRate2 * 3900
                Label51.Height = ScrRate * 275
                Label51.Text = "系統內定統計箱數的名稱如右, 可於此修改 !"

                Text51.Visible = True
                Text51.Top = Label51.Top
                Text51.Left = Label51.Left + Label51.Width
                Text51.Height = Label51.Height
                Text51.Width = ScrRate2 * 1500
                Text51.Text = "CARTON"
                ' Limit of 15 for the carton-count name; the default "CARTON" is 6 characters.
                Text51.MaxLength = 15                    '可以讓使用者輸入的最大字元數目，

                Label52.Visible = True
                Label52.Top = Label51.Top + ScrRate * 350
                Label52.Left = ScrRate2 * 550
                Label52.Width = ScrRate2 * 3900
                Label52.Height = ScrRate * 275
                Label52.Text = "系統內定統計重量的名稱如右, 可於此修改 !"

                Text52.Visible = True
                Text52.Top = Label52.Top
                Text52.Left = Label52.Left + Label52.Width
                Text52.Height = Label52.Height
                Text52.Width = ScrRate2 * 1500
                Text52.Text = "KGS"
                ' "KGS" fills the 3-character limit exactly, so a longer weight name cannot be
                ' typed here.
                Text52.MaxLength = 3                    '可以讓使用者輸入的最大字元數目，

                Label53.Visible = True
                Label53.Top = Label52.Top + ScrRate * 350
                Label53.Left = ScrRate2 * 550
                Label53.Width = ScrRate2 * 3900
                Label53.Height = ScrRate * 275
                Label53.Text = "系統內定印表高度如右 , 可於此修改 !"

                Text53.Visible = True
                Text53.Top = Label53.Top
                Text53.Left = Label53.Left + Label53.Width
                Text53.Height = Label53.Height
                Text53.Width = ScrRate2 * 1500
                ' The integer is assigned to a String property and converted implicitly, so the
                ' box shows "14000". Any later use of this value as a number has to parse it back.
                Text53.Text = 14000

                Label54.Visible = True
                Label54.Top = Label53.Top + ScrRate * 350
                Label54.Left = ScrRate2 * 550
                Label54.Width = ScrRate2 * 3900
                Label54.Height = ScrRate * 300
                Label54.Text = "PACKING 顯示編號1/2如右, 可於此修改 !"

                Text54.Visible = True
                Text54.Top = Label54.Top
                Text54.Left = Label54.Left + Label54.Width
                Text54.Height = Label54.Height
                Text54.Width = ScrRate2 * 1500
                Text54.MaxLength = 14           '可以讓使用者輸入的最大字元數目，
                ' Pre-filled from ExpTableStru.MACODR with a 14-character typing limit; an empty
                ' MACODR simply leaves the box empty.
                Text54.Text = ExpTableStru.MACODR

                Text55.Visible = True
                Text55.Top = Label54.Top
                ' Placed right of Text54 with a 50-unit gap. At scale 1 that is 550 + 3900 + 1500
                ' + 50 = 6000, so it ends at 7500 inside the 7800-wide form.
                Text55.Left = Label54.Left + Label54.Width + Text54.Width + ScrRate * 50
                Text55.Height = Label54.Height
                Text55.Width = ScrRate2 * 1500
                Text55.MaxLength = 14           '可以讓使用者輸入的最大字元數目，
                Text55.Text = MOTODR

                FramNbr.Visible = True
                ' Sits one row below the last header row: 1400 + 350 = 1750 at scale 1, ending at
                ' 4150.
                FramNbr.Top = Label54.Top + ScrRate * 350
                FramNbr.Left = ScrRate2 * 50
                FramNbr.Height = ScrRate * 2400
                FramNbr.Width = ScrRate2 * 3800
                FramNbr.Text = "編號選項"

                ' The 22 number options form three columns inside FramNbr: indexes 0–6, 7–14 and
                ' 15–21. Each option is looked up by name among the frame's direct children. A
                ' missing or renamed OptNbrN makes the lookup return Nothing, and the property
                ' access then fails.
                For I = 0 To 21
                    If I <= 6 Then
                        ' In the RT layouts only OptNbr0, 2, 5 and 6 are shown in the first
                        ' column.
                        If I = 1 Or I = 3 Or I = 4 Then
                            FramNbr.Controls("OptNbr" & CStr(I)).Visible = False
                        Else
                            FramNbr.Controls("OptNbr" & CStr(I)).Visible = True
                        End If
                        ' The first column starts 300 below the frame top. At scale 1, I = 6 gives
                        ' 300 + 6 × 275 = 1950, ending at 2225 inside the 2400-tall frame.
                        FramNbr.Controls("OptNbr" & CStr(I)).Top = ScrRate * I * 275 + 300 * ScrRate
                        ' Child coordinates are relative to the frame, so adding FramNbr.Left (50)
                        ' puts the column at 100 inside it.
                        FramNbr.Controls("OptNbr" & CStr(I)).Left = FramNbr.Left + 50 * ScrRate2
                        FramNbr.Controls("OptNbr" & CStr(I)).Width = ScrRate2 * 1200
                        FramNbr.Controls("OptNbr" & CStr(I)).Height = ScrRate * 275
                    Else
                        If I > 6 And I <= 14 Then
                            ' Of the second column, only OptNbr8 is shown in the RT layouts.
                            If I = 8 Then
                                FramNbr.Controls("OptNbr" & CStr(I)).Visible = True
                            Else
                                FramNbr.Controls("OptNbr" & CStr(I)).Visible = False
                            End If

                            ' The second column starts near the frame top at 20 rather than 300: I
                            ' = 7 gives 20 and I = 14 gives 20 + 7 × 275 = 1945.
                            FramNbr.Controls("OptNbr" & CStr(I)).Top = ScrRate * (I - 7) * 275 + 20 * ScrRate
                            FramNbr.Controls("OptNbr" & CStr(I)).Left = FramNbr.Left + 1250 * ScrRate2
                            FramNbr.Controls("OptNbr" & CStr(I)).Width = ScrRate2 * 1200
                            FramNbr.Controls("OptNbr" & CStr(I)).Height = ScrRate * 275
                        Else
                            ' The whole third column, OptNbr15 to OptNbr21, is hidden in the RT
                            ' layouts but still positioned: I = 21 gives a Top of 20 + 6 × 275 =
                            ' 1670.
                            FramNbr.Controls("OptNbr" & CStr(I)).Visible = False
                            FramNbr.Controls("OptNbr" & CStr(I)).Top = ScrRate * (I - 15) * 275 + 20 * ScrRate
                            FramNbr.Controls("OptNbr" & CStr(I)).Left = FramNbr.Left + 2450 * ScrRate2
                            FramNbr.Controls("OptNbr" & CStr(I)).Width = ScrRate2 * 1200
                            FramNbr.Controls("OptNbr" & CStr(I)).Height = ScrRate * 275
                        End If
                    End If
                Next I
                ' The loop only sets visibility and geometry. Captions are assigned here one by
                ' one through the named fields, and the default is checked after them.
                OptNbr0.Text = "押匯編號"
                OptNbr1.Text = "JALRINEX 編號"
                OptNbr2.Text = "原廠編號"
                OptNbr3.Text = "公司編號"
                OptNbr4.Text = "工廠編號"
                OptNbr5.Text = "客戶編號"
                OptNbr6.Text = "押匯+原廠"
                OptNbr7.Text = "押匯+公司"
                OptNbr8.Text = "押匯+工廠"
                OptNbr9.Text = "押匯+客戶"
                OptNbr10.Text = "JALRINEX +原廠"
                OptNbr11.Text = "JALRINEX +公司"
                OptNbr12.Text = "JALRINEX +工廠"
                OptNbr13.Text = "JALRINEX +客戶"
                OptNbr14.Text = "原廠+公司"
                OptNbr15.Text = "原廠+工廠"
                OptNbr16.Text = "原廠+客戶"
                OptNbr17.Text = "公司+工廠"
                OptNbr18.Text = "公司+客戶"
                OptNbr19.Text = "工廠+客戶"
                OptNbr20.Text = "押匯+JALRINEX "

                OptNbr21.Text = "不印編號"
                ' OptNbr0 is the default number choice in both RT layouts; the non-RT layouts
                ' default to OptNbr2.
                OptNbr0.Checked = True

                FramDes.Visible = True
                FramDes.Top = FramNbr.Top
                ' Placed right of FramNbr with a 50 gap: 50 + 3800 + 50 = 3900 at scale 1.
                FramDes.Left = FramNbr.Left + FramNbr.Width + 50 * ScrRate2
                FramDes.Height = ScrRate * 2400
                FramDes.Width = ScrRate2 * 1400
                FramDes.Text = "品名選項"

                ' The four description options step by 500: Tops 300, 800, 1300 and 1800, each 300
                ' tall, fitting the 2400-tall frame.
                For I = 0 To 3
                    FramDes.Controls("OptDes" & CStr(I)).Visible = True
                    FramDes.Controls("OptDes" & CStr(I)).Left = ScrRate2 * 50
                    FramDes.Controls("OptDes" & CStr(I)).Top = ScrRate * 300 + I * 500 * ScrRate
                    FramDes.Controls("OptDes" & CStr(I)).Width = ScrRate2 * 1200
                    FramDes.Controls("OptDes" & CStr(I)).Height = ScrRate * 300

                Next I
                OptDes0.Text = "官票品名"
                OptDes1.Text = "押匯品名"
                OptDes2.Text = "JALRINEX 品名"
                OptDes3.Text = "下單品名"
                OptDes0.Checked = True

                FramBnd.Visible = True
                FramBnd.Top = FramNbr.Top
                ' 3900 + 1400 + 50 = 5350 at scale 1; with its 1800 width the brand frame ends at
                ' 7150.
                FramBnd.Left = FramDes.Left + FramDes.Width + 50 * ScrRate2
                FramBnd.Height = ScrRate * 1000
                FramBnd.Width = ScrRate2 * 1800
                FramBnd.Text = "廠牌選項"

                OptBnd1.Visible = True
                OptBnd1.Top = ScrRate * 250
                OptBnd1.Left = ScrRate2 * 50
                OptBnd1.Height = ScrRate * 250
                OptBnd1.Width = ScrRate2 * 1700
                OptBnd1.Text = "加印廠牌型式"

                OptBnd2.Visible = True
                OptBnd2.Top = OptBnd1.Top + 400 * ScrRate
                OptBnd2.Left = ScrRate2 * 50
                OptBnd2.Height = ScrRate * 250
                OptBnd2.Width = ScrRate2 * 1700
                OptBnd2.Text = "不加印廠牌型式"
                ' OptBnd2 is the default here; this RT packing layout has no PRTFORM exception for
                ' it.
                OptBnd2.Checked = True

                FramKind.Visible = True
                ' The kind frame stacks under the brand frame: 1750 + 1000 + 100 = 2850 at scale
                ' 1, ending at 4150, level with FramNbr's bottom.
                FramKind.Top = FramBnd.Top + FramBnd.Height + 100
                FramKind.Left = FramBnd.Left
                FramKind.Height = ScrRate * 1300
                FramKind.Width = ScrRate2 * 1800
                FramKind.Text = "材積選項"

                OptKind1.Visible = True
                OptKind1.Top = ScrRate * 250
                OptKind1.Left = ScrRate2 * 50
                OptKind1.Height = ScrRate * 300
                OptKind1.Width = ScrRate2 * 1700

                ' In this layout the two OptKind options are the cubage show/hide pair. Their
                ' captions are guarded by the same four codes that select this branch.
                If ExpTableStru.PRTFORM = "PKPRNT" _
                    Or ExpTableStru.PRTFORM = "PKMAIL" _
                    Or ExpTableStru.PRTFORM = "PKEXCEL" _
                     Or ExpTableStru.PRTFORM = "MEXICOPK" Then

                    OptKind1.Text = "要顯示材積 !!"
                End If
                ' Showing cubage is the default.
                OptKind1.Checked = True

                OptKind2.Visible = True
                OptKind2.Top = OptKind1.Top + 400 * ScrRate
                OptKind2.Left = ScrRate2 * 50
                OptKind2.Height = ScrRate * 300
                OptKind2.Width = ScrRate2 * 1700
                If ExpTableStru.PRTFORM = "PKPRNT" _
                    Or ExpTableStru.PRTFORM = "PKMAIL" _
                    Or ExpTableStru.PRTFORM = "PKEXCEL" _
                     Or ExpTableStru.PRTFORM = "MEXICOPK" Then

                    OptKind2.Text = "不要顯示材積 !"
                End If

                FramOmk.Visible = True
                ' Below the three top frames: 1750 + 2400 + 50 = 4200 at scale 1.
                FramOmk.Top = FramNbr.Top + FramNbr.Height + 50 * ScrRate
                FramOmk.Width = ScrRate2 * 7000
                FramOmk.Left = ScrRate2 * 50
                FramOmk.Height = ScrRate * 500
                FramOmk.Text = "箱號附加字母選項"

                ' The default is appending the letter after the box number.
                OptOmk1.Checked = True
                OptOmk1.Visible = True
                OptOmk1.Top = ScrRate * 150
                OptOmk1.Left = ScrRate2 * 1700
                OptOmk1.Height = ScrRate * 300
                OptOmk1.Width = ScrRate2 * 1500
                OptOmk1.Text = "在箱號後面"

                OptOmk2.Visible = True
                OptOmk2.Top = ScrRate * 150
                OptOmk2.Left = ScrRate2 * 3300
                OptOmk2.Height = ScrRate * 300
                OptOmk2.Width = ScrRate2 * 1500
                OptOmk2.Text = "在箱號之前"

                FrameRmk.Visible = True
                ' Stacks under FramOmk: 4200 + 500 + 50 = 4750, ending at 5150 at scale 1.
                FrameRmk.Top = FramOmk.Top + FramOmk.Height + 50 * ScrRate
                FrameRmk.Left = FramOmk.Left
                FrameRmk.Width = FramOmk.Width
                FrameRmk.Height = ScrRate * 400
                FrameRmk.Text = "REMARK 選項"

                ' Two options side by side at Lefts 100 and 2900, each 2800 wide, so both fit in
                ' the 7000-wide frame.
                For I = 0 To 1
                    FrameRmk.Controls("OptRmk" & CStr(I)).Visible = True
                    FrameRmk.Controls("OptRmk" & CStr(I)).Top = ScrRate * 150
                    FrameRmk.Controls("OptRmk" & CStr(I)).Height = ScrRate * 275
                    FrameRmk.Controls("OptRmk" & CStr(I)).Width = ScrRate2 * 2800
                    FrameRmk.Controls("OptRmk" & CStr(I)).Left = ScrRate2 * 100 + I * 2800 * ScrRate2
                Next I
                ' Not printing the remark is the default.
                OptRmk1.Checked = True
                OptRmk0.Text = "要印 REMARK "

                OptRmk1.Text = "不印 REMARK"


                ' Only MAUT "3" or "4" shows the serial-number frame. There is no Else here, so
                ' for any other MAUT FramIndex keeps whatever visibility and position it already
                ' had.
                If MAUT = "3" Or MAUT = "4" Then

                    FramIndex.Visible = True
                    ' At scale 1 this is 4750 + 400 + 50 = 5200, ending at 5600. That is still
                    ' above FramPaper, which is placed by a fixed offset below rather than chained
                    ' to this frame.
                    FramIndex.Top = FrameRmk.Top + FrameRmk.Height + 50 * ScrRate
                    FramIndex.Left = FrameRmk.Left
                    FramIndex.Width = FrameRmk.Width
                    FramIndex.Height = ScrRate * 400
                    FramIndex.Text = "序號選項"

                    ' Only OptIndex0 and OptIndex1 are placed in this layout; the third option is
                    ' placed only in the other layouts.
                    For I = 0 To 1
                        FramIndex.Controls("OptIndex" & CStr(I)).Visible = True
                        FramIndex.Controls("OptIndex" & CStr(I)).Top = ScrRate * 150
                        FramIndex.Controls("OptIndex" & CStr(I)).Height = ScrRate * 275
                        FramIndex.Controls("OptIndex" & CStr(I)).Width = ScrRate2 * 2800
                        FramIndex.Controls("OptIndex" & CStr(I)).Left = ScrRate2 * 100 + I * 2800 * ScrRate2
                    Next I
                    ' The customer's original serial order is the default here.
                    OptIndex1.Checked = True
                    OptIndex0.Text = "PI 序號"

                    OptIndex1.Text = "客戶原始序號"
                End If

                FramPaper.Visible = True
                ' Placed by a fixed offset from FramOmk rather than from the frame above, so the
                ' spot is the same whether FramIndex is shown or not. At scale 1 that is 4200 +
                ' 1500 = 5700, just below FramIndex's 5600 bottom.
                FramPaper.Top = FramOmk.Top + 1500 * ScrRate
                FramPaper.Left = FramNbr.Left
                ' 3800 + 1400 + 1800 = 7000 at scale 1, the combined width of the three top frames
                ' without their gaps.
                FramPaper.Width = FramNbr.Width + FramDes.Width + FramBnd.Width
                FramPaper.Height = ScrRate * 400
                FramPaper.Text = "紙張選項"

                For I = 0 To 1
                    FramPaper.Controls("OptPaper" & CStr(I)).Visible = True
                    FramPaper.Controls("OptPaper" & CStr(I)).Top = ScrRate * 50
                    ' Each paper option gets half the frame less a margin: (7000 − 150) / 2 = 3425
                    ' at scale 1.
                    FramPaper.Controls("OptPaper" & CStr(I)).Width = (FramPaper.Width - ScrRate2 * 150) / 2
                    ' These fixed assignments run on every pass, so the Top of 50 from the loop
                    ' line is replaced by 150 for both options.
                    OptPaper0.Top = ScrRate * 150
                    OptPaper0.Left = FramPaper.Left + ScrRate2 * 100
                    OptPaper1.Top = ScrRate * 150
                    OptPaper1.Left = (FramPaper.Width - ScrRate2 * 250) / 2

                Next I
                OptPaper0.Text = "噴墨/雷射 A4 紙"
                OptPaper1.Text = "點陣式 LETTER 紙"
                ' A4 on inkjet or laser is the default paper.
                OptPaper0.Checked = True

                CmdPrtSend.Visible = True
                ' Another fixed offset: 4200 + 2000 = 6200 at scale 1, so the 400-tall buttons end
                ' at 6600 inside the 7000-tall form.
                CmdPrtSend.Top = FramOmk.Top + 2000 * ScrRate
                CmdPrtSend.Left = FramNbr.Left
                CmdPrtSend.Height = ScrRate * 400
                ' The base (3800 + 1400 + 100) / 3 is about 1766.7. This button takes 2.2 parts (≈
                ' 3886.7) and CmdPrtMore takes 0.8 parts (≈ 1413.3), together 5300. Each is
                ' rounded when assigned to the integer Width.
                CmdPrtSend.Width = (FramNbr.Width + FramDes.Width + 100 * ScrRate2) / 3 * 2.2
                CmdPrtSend.Text = "選好後, 請在這裏點一下開始做"

                CmdPrtMore.Visible = True
                CmdPrtMore.Top = CmdPrtSend.Top
                CmdPrtMore.Left = CmdPrtSend.Left + CmdPrtSend.Width
                CmdPrtMore.Height = ScrRate * 400
                CmdPrtMore.Width = (FramNbr.Width + FramDes.Width + 100 * ScrRate2) / 3 * 0.8
                CmdPrtMore.Text = "進階選項"

                CmdReturn.Visible = True
                CmdReturn.Top = CmdPrtSend.Top
                ' Chained after the other two buttons, so at scale 1 it spans about 5350 to 7150,
                ' matching the brand frame's width.
                CmdReturn.Left = CmdPrtMore.Left + CmdPrtMore.Width
                CmdReturn.Height = ScrRate * 400
                CmdReturn.Width = FramBnd.Width
                CmdReturn.Text = "回前一畫面"
            Else
                ' Every RT code other than the four packing codes lands here, including the
                ' invoice, shipping proforma, quotation and price-list codes below.
                Me.Top = ScrRate * 0         '--設定畫面開啟的左上方位置 --
                Me.Left = ScrRate2 * 1200
                Me.Height = ScrRate * 7000
                Me.Width = ScrRate2 * 7800

                ' Only the listed PRTFORM codes set a title; PIFBND shares the Excel invoice
                ' title.
                If ExpTableStru.PRTFORM = "INPRNT" Then Me.Text = "商 業 發 票 資料 轉 WORD"
                If ExpTableStru.PRTFORM = "INMAIL" Then Me.Text = "商 業 發 票 傳 WORD E-MAIL"
                If ExpTableStru.PRTFORM = "INEXCEL" Or ExpTableStru.PRTFORM = "PIFBND" Then Me.Text = "商 業 發 票 資料 轉 EXCEL"

                If ExpTableStru.PRTFORM = "PIPRT" Then Me.Text = "SHIPPING PROFORMA 資料 轉 WORD"
                If ExpTableStru.PRTFORM = "PIMAIL" Then Me.Text = "SHIPPING PROFORMA 傳 WORD E-MAIL"
                If ExpTableStru.PRTFORM = "PIEXCEL" Or ExpTableStru.PRTFORM = "MEXICOPI" Then Me.Text = "SHIPPING PROFORMA 資料 轉 EXCEL"

                If ExpTableStru.PRTFORM = "QTPRT" Then Me.Text = "QUOTATION 資料 轉 WORD"
                If ExpTableStru.PRTFORM = "QTMAIL" Then Me.Text = "QUOTATION 傳 WORD E-MAIL"
                If ExpTableStru.PRTFORM = "QTEXCEL" Then Me.Text = "QUOTATION 資料 轉 EXCEL"

                If ExpTableStru.PRTFORM = "PRCPRT" Then Me.Text = "PRICE LIST 資料 轉 WORD"
                If ExpTableStru.PRTFORM = "PRCMAIL" Then Me.Text = "PRICE LIST 傳 WORD E-MAIL"
                If ExpTableStru.PRTFORM = "PRCEXCEL" Then Me.Text = "PRICE LIST 資料 轉 EXCEL"

                ' Same header-code row as the packing layout, but 300 tall instead of 275.
                Label50.Visible = True
                Label50.Text = "系統內定公司表頭代碼如右, 可於此修改 !"
                Label50.Left = ScrRate2 * 550
                Label50.Top = ScrRate * 0
                Label50.Height = ScrRate * 300
                Label50.Width = ScrRate2 * 3900

                Text50.Visible = True
                Text50.Top = Label50.Top
                Text50.Left = Label50.Left + Label50.Width
                Text50.Height = Label50.Height
                Text50.Width = ScrRate2 * 1500
                Text50.Text = "IXLARIA"
                Text50.MaxLength = 8                    '可以讓使用者輸入的最大字元數目，

                Label58.Visible = True
                Label58.Text = "是否轉NCM(Y/N)"
                ' Placed at Text50's right edge: 550 + 3900 + 1500 = 5950 at scale 1. Text58 then
                ' starts at 5950 + 1000 + 50 = 7000 and ends at 7300.
                Label58.Left = Text50.Left + Text50.Width
                Label58.Top = ScrRate * 0
                Label58.Height = ScrRate * 300
                Label58.Width = ScrRate2 * 1000

                Text58.Visible = True
                Text58.Top = Label58.Top
                Text58.Left = Label58.Left + Label58.Width + ScrRate2 * 50
                Text58.Height = Label50.Height
                Text58.Width = ScrRate2 * 300
                Text58.MaxLength = 1                    '可以讓使用者輸入的最大字元數目，
                ' Defaults to "N" here. In the invoice layout of the other case types this box
                ' only appears for ELLEVAN, where it defaults to "Y".
                Text58.Text = "N"

                Label53.Visible = True
                ' This layout has no carton or weight rows, so the height row moves up to 350 and
                ' the number row to 700.
                Label53.Top = Label50.Top + ScrRate * 350
                Label53.Left = ScrRate2 * 550
                Label53.Width = ScrRate2 * 3900
                Label53.Height = ScrRate * 300
                Label53.Text = "系統內定印表高度如右 , 可於此修改 !"

                Text53.Visible = True
                Text53.Top = Label53.Top
                Text53.Left = Label53.Left + Label53.Width
                Text53.Height = Label53.Height
                Text53.Width = ScrRate2 * 1500
                Text53.Text = 14000

                Label54.Visible = True
                Label54.Top = Label53.Top + ScrRate * 350
                Label54.Left = ScrRate2 * 550
                Label54.Width = ScrRate2 * 3900
                Label54.Height = ScrRate * 300
                ' Same two number boxes as the packing layout; only the caption differs.
                Label54.Text = "INVOICE 顯示編號1/2如右, 可於此修改 !"

                Text54.Visible = True
                Text54.Top = Label54.Top
                Text54.Left = Label54.Left + Label54.Width
                Text54.Height = Label54.Height
                Text54.Width = ScrRate2 * 1500
                Text54.MaxLength = 14           '可以讓使用者輸入的最大字元數目，
                Text54.Text = ExpTableStru.MACODR

                Text55.Visible = True
                Text55.Top = Label54.Top
                ' 550 + 3900 + 1500 + 50 = 6000 at scale 1, the same spot as in the packing
                ' layout.
                Text55.Left = Label54.Left + Label54.Width + Text54.Width + ScrRate2 * 50
                Text55.Height = Label54.Height
                Text55.Width = ScrRate2 * 1500
                Text55.MaxLength = 14           '可以讓使用者輸入的最大字元數目，
                Text55.Text = MOTODR

                FramNbr.Visible = True
                ' One row under Label54: 700 + 350 = 1050 at scale 1.
                FramNbr.Top = Label54.Top + ScrRate * 350
                FramNbr.Left = ScrRate2 * 50
                FramNbr.Height = ScrRate * 2400
                FramNbr.Width = ScrRate2 * 3800
                FramNbr.Text = "編號選項"

                ' Same three-column placement and visibility as the RT packing layout. The five
                ' decimal options are placed in the same pass.
                For I = 0 To 21
                    If I <= 6 Then
                        If I = 1 Or I = 3 Or I = 4 Then
                            FramNbr.Controls("OptNbr" & CStr(I)).Visible = False
                        Else
                            FramNbr.Controls("OptNbr" & CStr(I)).Visible = True
                        End If
                        FramNbr.Controls("OptNbr" & CStr(I)).Top = ScrRate * I * 275 + 300 * ScrRate
                        FramNbr.Controls("OptNbr" & CStr(I)).Left = FramNbr.Left + 50 * ScrRate2
                        FramNbr.Controls("OptNbr" & CStr(I)).Width = ScrRate2 * 1200
                        FramNbr.Controls("OptNbr" & CStr(I)).Height = ScrRate * 275
                    Else
                        If I > 6 And I <= 14 Then
                            If I = 8 Then
                                FramNbr.Controls("OptNbr" & CStr(I)).Visible = True
                            Else
                                FramNbr.Controls("OptNbr" & CStr(I)).Visible = False
                            End If

                            FramNbr.Controls("OptNbr" & CStr(I)).Top = ScrRate * (I - 7) * 275 + 20 * ScrRate
                            FramNbr.Controls("OptNbr" & CStr(I)).Left = FramNbr.Left + 1250 * ScrRate2
                            FramNbr.Controls("OptNbr" & CStr(I)).Width = ScrRate2 * 1200
                            FramNbr.Controls("OptNbr" & CStr(I)).Height = ScrRate * 275
                        Else
                            FramNbr.Controls("OptNbr" & CStr(I)).Visible = False
                            FramNbr.Controls("OptNbr" & CStr(I)).Top = ScrRate * (I - 15) * 275 + 20 * ScrRate
                            FramNbr.Controls("OptNbr" & CStr(I)).Left = FramNbr.Left + 2450 * ScrRate2
                            FramNbr.Controls("OptNbr" & CStr(I)).Width = ScrRate2 * 1200
                            FramNbr.Controls("OptNbr" & CStr(I)).Height = ScrRate * 275
                        End If
                    End If
                    ' The decimal options are positioned inside FramDci before that frame is
                    ' itself set up further down. Child coordinates are relative to their frame,
                    ' so the order does not affect where they end up.
                    If I < 5 Then
                        FramDci.Controls("OptDci" & CStr(I)).Visible = True
                        FramDci.Controls("OptDci" & CStr(I)).Top = ScrRate * 150
                        ' Five options 940 wide from 1500: Lefts 1500, 2440, 3380, 4320 and 5260.
                        ' The last ends at 6200 inside the 7300-wide frame.
                        FramDci.Controls("OptDci" & CStr(I)).Left = ScrRate2 * I * 940 + 1500 * ScrRate2
                        FramDci.Controls("OptDci" & CStr(I)).Height = ScrRate * 250
                        FramDci.Controls("OptDci" & CStr(I)).Width = ScrRate2 * 940
                    End If
                Next I
                OptNbr0.Text = "押匯編號"
                OptNbr1.Text = "JALRINEX 編號"
                OptNbr2.Text = "原廠編號"
                OptNbr3.Text = "公司編號"
                OptNbr4.Text = "工廠編號"
                OptNbr5.Text = "客戶編號"
                OptNbr6.Text = "押匯+原廠"
                OptNbr7.Text = "押匯+公司"
                OptNbr8.Text = "押匯+工廠"
                OptNbr9.Text = "押匯+客戶"
                OptNbr10.Text = "JALRINEX +原廠"
                OptNbr11.Text = "JALRINEX +公司"
                OptNbr12.Text = "JALRINEX +工廠"
                OptNbr13.Text = "JALRINEX +客戶"
                OptNbr14.Text = "原廠+公司"
                OptNbr15.Text = "原廠+工廠"
                OptNbr16.Text = "原廠+客戶"
                OptNbr17.Text = "公司+工廠"
                OptNbr18.Text = "公司+客戶"
                OptNbr19.Text = "工廠+客戶"
                OptNbr20.Text = "押匯+JALRINEX "
                OptNbr21.Text = "不印編號"
                ' OptNbr0 is again the default number choice.
                OptNbr0.Checked = True

                FramDes.Visible = True
                FramDes.Top = FramNbr.Top
                FramDes.Left = FramNbr.Left + FramNbr.Width + 50 * ScrRate2
                FramDes.Height = ScrRate * 2400
                FramDes.Width = ScrRate2 * 1400
                FramDes.Text = "品名選項"

                For I = 0 To 3
                    FramDes.Controls("OptDes" & CStr(I)).Visible = True
                    FramDes.Controls("OptDes" & CStr(I)).Left = ScrRate2 * 50
                    ' Spacing here is 450 instead of 500: Tops 300, 750, 1200 and 1650.
                    FramDes.Controls("OptDes" & CStr(I)).Top = ScrRate * 300 + I * 450 * ScrRate
                    FramDes.Controls("OptDes" & CStr(I)).Width = 1200
                    FramDes.Controls("OptDes" & CStr(I)).Height = ScrRate * 300

                Next I
                ' The invoice captions differ from the packing ones in options 0 and 3.
                OptDes0.Text = "P/I 品名"
                OptDes1.Text = "押匯品名"
                OptDes2.Text = "JALRINEX 品名"
                OptDes3.Text = "訂單品名"
                OptDes0.Checked = True

                FramBnd.Visible = True
                FramBnd.Top = FramNbr.Top
                FramBnd.Left = FramDes.Left + FramDes.Width + 50 * ScrRate2
                ' Shorter brand frame: options at 250 and 250 + 275 = 525, the second ending at
                ' 775 inside the 850 height.
                FramBnd.Height = ScrRate * 850
                FramBnd.Width = ScrRate2 * 1800
                FramBnd.Text = "廠牌選項"

                OptBnd1.Visible = True
                OptBnd1.Top = ScrRate * 250
                OptBnd1.Left = ScrRate2 * 50
                OptBnd1.Height = ScrRate * 250
                OptBnd1.Width = ScrRate2 * 1700
                OptBnd1.Text = "加印廠牌型式"

                OptBnd2.Visible = True
                OptBnd2.Top = OptBnd1.Top + 275 * ScrRate
                OptBnd2.Left = ScrRate2 * 50
                OptBnd2.Height = ScrRate * 250
                OptBnd2.Width = ScrRate2 * 1700
                OptBnd2.Text = "不加印廠牌型式"
                OptBnd2.Checked = True

                FramKind.Visible = True
                ' 1050 + 850 + 50 = 1950 at scale 1. The 1500 height ends it at 3450, level with
                ' FramNbr's bottom.
                FramKind.Top = FramBnd.Top + FramBnd.Height + 50 * ScrRate
                FramKind.Left = FramBnd.Left
                FramKind.Height = ScrRate * 1500
                FramKind.Width = ScrRate2 * 1800
                FramKind.Text = "單價選項"

                ' The kind frame now holds price options. OptKind1 and Optkind4 are captioned and
                ' positioned but hidden here, so only the negotiation and transaction prices can
                ' be chosen.
                OptKind1.Visible = False
                OptKind1.Top = ScrRate * 250
                OptKind1.Left = ScrRate2 * 50
                OptKind1.Height = ScrRate * 250
                OptKind1.Width = ScrRate2 * 1400
                OptKind1.Text = "*報關[JALRINEX]價"

                OptKind2.Visible = True
                OptKind2.Top = OptKind1.Top + 275 * ScrRate
                OptKind2.Left = ScrRate2 * 50
                OptKind2.Height = ScrRate * 250
                OptKind2.Width = ScrRate2 * 1400
                OptKind2.Text = "押 匯 價"

                OptKind3.Visible = True
                ' Prices stack by 275: OptKind1 at 250, OptKind2 at 525, OptKind3 at 800, Optkind4
                ' at 1075.
                OptKind3.Top = OptKind2.Top + 275 * ScrRate
                OptKind3.Left = ScrRate2 * 50
                OptKind3.Height = ScrRate * 250
                OptKind3.Width = ScrRate2 * 1400
                OptKind3.Text = "成 交 價"
                ' The transaction price is the default.
                OptKind3.Checked = True

                Optkind4.Visible = False
                Optkind4.Top = OptKind3.Top + 275 * ScrRate
                Optkind4.Left = ScrRate2 * 50
                Optkind4.Height = ScrRate * 250
                Optkind4.Width = ScrRate2 * 1400
                Optkind4.Text = "UNDER 價"

                FramDci.Visible = True
                ' Below FramNbr: 1050 + 2400 + 50 = 3500 at scale 1.
                FramDci.Top = FramNbr.Top + FramNbr.Height + 50 * ScrRate
                FramDci.Width = ScrRate2 * 7300
                FramDci.Left = ScrRate2 * 50
                FramDci.Height = ScrRate * 450
                FramDci.Text = "小數點位數選項"
                OptDci0.Text = "不要"
                OptDci1.Text = "一位"
                OptDci2.Text = "兩位"
                OptDci3.Text = "三位"
                OptDci4.Text = "四位"
                ' Maps ExpTableStru.MDCI to a default decimal count. "0", "1", "3" and "4" pick
                ' the matching option. Any other value, including "2", an empty string or a longer
                ' string, falls through to two decimals.
                If ExpTableStru.MDCI = "0" Then
                    OptDci0.Checked = True
                Else
                    If ExpTableStru.MDCI = "1" Then
                        OptDci1.Checked = True
                    Else
                        If ExpTableStru.MDCI = "3" Then
                            OptDci3.Checked = True
                        Else
                            If ExpTableStru.MDCI = "4" Then
                                OptDci4.Checked = True
                            Else
                                OptDci2.Checked = True
                            End If
                        End If
                    End If
                End If

                FrameRmk.Visible = True
                ' 3500 + 450 + 50 = 4000 at scale 1.
                FrameRmk.Top = FramDci.Top + FramDci.Height + 50 * ScrRate
                FrameRmk.Left = FramDci.Left
                FrameRmk.Width = FramDci.Width
                FrameRmk.Height = ScrRate * 450
                FrameRmk.Text = "REMARK 選項"

                For I = 0 To 1
                    FrameRmk.Controls("OptRmk" & CStr(I)).Visible = True
                    FrameRmk.Controls("OptRmk" & CStr(I)).Top = ScrRate * 150
                    FrameRmk.Controls("OptRmk" & CStr(I)).Height = ScrRate * 275
                    FrameRmk.Controls("OptRmk" & CStr(I)).Width = ScrRate2 * 2000
                    ' Lefts 300 and 2300, each 2000 wide.
                    FrameRmk.Controls("OptRmk" & CStr(I)).Left = ScrRate2 * 300 + I * 2000 * ScrRate2
                Next I
                OptRmk1.Checked = True
                OptRmk0.Text = "要印 REMARK "

                OptRmk1.Text = "不印 REMARK"

                If MAUT = "3" Or MAUT = "4" Then

                    FramIndex.Visible = True
                    FramIndex.Top = FrameRmk.Top + FrameRmk.Height + ScrRate * 50
                    FramIndex.Left = FrameRmk.Left
                    FramIndex.Width = FrameRmk.Width
                    FramIndex.Height = ScrRate * 450
                    FramIndex.Text = "序號選項"

                    ' Three serial options here, at Lefts 300, 2300 and 4300 at scale 1, each 2000
                    ' wide.
                    For I = 0 To 2
                        FramIndex.Controls("OptIndex" & CStr(I)).Visible = True
                        FramIndex.Controls("OptIndex" & CStr(I)).Top = ScrRate * 150
                        FramIndex.Controls("OptIndex" & CStr(I)).Height = ScrRate * 275
                        FramIndex.Controls("OptIndex" & CStr(I)).Width = ScrRate2 * 2000
                        FramIndex.Controls("OptIndex" & CStr(I)).Left = ScrRate2 * 300 + I * 2000 * ScrRate2
                    Next I
                    ' The customer's original order is again the default in the RT case.
                    OptIndex1.Checked = True
                    OptIndex0.Text = "PI 序號"

                    OptIndex1.Text = "客戶原始序號"
                    OptIndex2.Text = "1,2,3,4..順序"
                Else
                    FramIndex.Visible = False
                    FramIndex.Top = FrameRmk.Top + FrameRmk.Height + ScrRate * 50
                    FramIndex.Left = FrameRmk.Left
                    FramIndex.Width = FrameRmk.Width
                    FramIndex.Height = ScrRate * 450
                End If
                FramPaper.Visible = True
                ' 4500 + 450 + 50 = 5000 at scale 1, so the paper block keeps its place whether
                ' FramIndex is visible or not.
                FramPaper.Top = FramIndex.Top + FramIndex.Height + ScrRate * 50
                FramPaper.Left = FramNbr.Left
                FramPaper.Width = FramNbr.Width + FramDes.Width + FramBnd.Width
                FramPaper.Height = ScrRate * 400
                FramPaper.Text = "紙張選項"

                For I = 0 To 1
                    FramPaper.Controls("OptPaper" & CStr(I)).Visible = True
                    FramPaper.Controls("OptPaper" & CStr(I)).Top = ScrRate * 50
                    FramPaper.Controls("OptPaper" & CStr(I)).Width = (FramPaper.Width - ScrRate * 150) / 2
                    OptPaper0.Top = ScrRate * 150
                    OptPaper0.Left = FramPaper.Left + ScrRate2 * 100
                    OptPaper1.Top = ScrRate * 150
                    OptPaper1.Left = (FramPaper.Width - ScrRate2 * 250) / 2

                Next I
                OptPaper0.Text = "噴墨/雷射 A4 紙"
                OptPaper1.Text = "點陣式 LETTER 紙"
                OptPaper0.Checked = True

                ' The Excel-version frame stays hidden but is still sized, because the command
                ' buttons are chained to its bottom: 5000 + 400 + 50 = 5450, ending at 5950.
                FramVer.Visible = False
                FramVer.Left = FramPaper.Left
                FramVer.Top = FramPaper.Top + FramPaper.Height + ScrRate * 50
                FramVer.Height = ScrRate * 500
                FramVer.Width = FramPaper.Width
                FramVer.Text = "EXCEL 版本選項"


                ' Both branches keep the version options hidden. They differ only in which option
                ' ends up checked: OptVer1 when ExcelVer is above 10, OptVer0 otherwise.
                If ExcelVer > 10 Then
                    For I = 0 To 1
                        FramVer.Controls("OptVer" & CStr(I)).Visible = False
                        FramVer.Controls("OptVer" & CStr(I)).Top = 150 * ScrRate
                        FramVer.Controls("OptVer" & CStr(I)).Height = ScrRate * 275
                        FramVer.Controls("OptVer" & CStr(I)).Width = ScrRate2 * 2700
                        FramVer.Controls("OptVer" & CStr(I)).Left = ScrRate2 * 300 + I * 2700 * ScrRate2
                    Next I
                    OptVer1.Checked = True
                    OptVer0.Text = "OFFICE 2003, 2000"

                    OptVer1.Text = "OFFICE 2007, 2010"
                Else
                    FramVer.Text = "EXCEL 版本選項"
                    For I = 0 To 1
                        FramVer.Controls("OptVer" & CStr(I)).Visible = False
                        FramVer.Controls("OptVer" & CStr(I)).Top = 150 * ScrRate
                        FramVer.Controls("OptVer" & CStr(I)).Height = ScrRate * 275
                        FramVer.Controls("OptVer" & CStr(I)).Width = ScrRate2 * 2700
                        FramVer.Controls("OptVer" & CStr(I)).Left = ScrRate2 * 300 + I * 2700 * ScrRate2
                    Next I
                    ' When ExcelVer is 10 or below, OptVer1 gets no caption and OptVer0 is the
                    ' checked option.
                    OptVer1.Visible = False
                    OptVer0.Checked = True
                    OptVer0.Text = "OFFICE 2003, 2000"
                End If

                CmdPrtSend.Visible = True
                ' 5450 + 500 + 50 = 6000 at scale 1, so the 400-tall buttons end at 6400 inside
                ' the form.
                CmdPrtSend.Top = FramVer.Top + FramVer.Height + ScrRate * 50
                CmdPrtSend.Left = FramPaper.Left
                CmdPrtSend.Height = ScrRate * 400
                CmdPrtSend.Width = (FramNbr.Width + FramDes.Width + 100 * ScrRate2) / 3 * 2.2
                CmdPrtSend.Text = "選好後, 請在這裏點一下開始做"

                CmdPrtMore.Visible = True
                CmdPrtMore.Top = CmdPrtSend.Top
                CmdPrtMore.Left = CmdPrtSend.Left + CmdPrtSend.Width
                CmdPrtMore.Height = ScrRate * 400
                CmdPrtMore.Width = (FramNbr.Width + FramDes.Width + 100 * ScrRate2) / 3 * 0.8
                CmdPrtMore.Text = "進階選項"

                CmdReturn.Visible = True
                CmdReturn.Top = CmdPrtSend.Top
                CmdReturn.Left = CmdPrtMore.Left + CmdPrtMore.Width
                CmdReturn.Height = ScrRate * 400
                CmdReturn.Width = FramBnd.Width
                CmdReturn.Text = "回前一畫面"

            End If
            ' Focus succeeds only when Text50 can take focus, for example once the form is
            ' visible; its Boolean result is not checked.
            Text50.Focus()
        Else
            ' Outside RT the packing group is PKPRNT, PKMAIL, PKEXCEL and HKSPK; MEXICOPK goes to
            ' the invoice layout here.
            If ExpTableStru.PRTFORM = "PKPRNT" _
                Or ExpTableStru.PRTFORM = "PKMAIL" _
                Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Then

                ' Non-RT forms open at the screen's left edge and are larger, 9600 by 7200 at
                ' scale 1, leaving room for the totals lines at 6400 and 6700.
                Me.Top = ScrRate * 0         '--設定畫面開啟的左上方位置 --
                Me.Left = ScrRate2 * 0
                Me.Height = ScrRate * 7200
                Me.Width = ScrRate2 * 9600

                If ExpTableStru.PRTFORM = "PKMAIL" Then Me.Text = "裝 箱 單傳E-MAIL"
                ' HKSPK shares the print title with PKPRNT; PKEXCEL sets none.
                If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "HKSPK" Then Me.Text = "裝 箱 單資料印表"


                Label50.Visible = True
                Label50.Text = "系統內定公司表頭代碼如右, 可於此修改 !"
                ' Label50 spans 750 to 4400 at scale 1, so Text50 starts at 4400.
                Label50.Left = ScrRate2 * 750
                Label50.Top = 0
                Label50.Height = ScrRate * 300
                Label50.Width = ScrRate2 * 3650

                Text50.Visible = True
                Text50.Top = Label50.Top
                Text50.Left = Label50.Left + Label50.Width
                Text50.Height = Label50.Height
                Text50.Width = ScrRate2 * 1500
                ' The default header code here is "A000", not the RT default.
                Text50.Text = "A000"
                Text50.MaxLength = 8        '可以讓使用者輸入的最大字元數目，

                Label51.Visible = True
                Label51.Top = Label50.Top + ScrRate * 350
                Label51.Left = ScrRate2 * 750
                Label51.Width = ScrRate2 * 3650
                ' Label51 and Label52 get no Height here, so they keep their current heights,
                ' which Text51 and Text52 then copy.
                Label51.Text = "系統內定統計箱數的名稱如右, 可於此修改 !"

                Text51.Visible = True
                Text51.Top = Label51.Top
                Text51.Left = Label51.Left + Label51.Width
                Text51.Height = Label51.Height
                Text51.Width = ScrRate2 * 1500
                Text51.Text = "CARTON"
                Text51.MaxLength = 15         '可以讓使用者輸入的最大字元數目，

                Label52.Visible = True
                Label52.Top = Label51.Top + ScrRate * 350
                ' A different left and width, 800 + 3600, still end at 4400, keeping Text52
                ' aligned with the boxes above.
                Label52.Left = ScrRate2 * 800
                Label52.Width = ScrRate2 * 3600
                Label52.Text = "系統內定統計重量的名稱如右, 可於此修改 !"

                Text52.Visible = True
                Text52.Top = Label52.Top
                Text52.Left = Label52.Left + Label52.Width
                Text52.Height = Label52.Height
                Text52.Width = ScrRate2 * 1500
                Text52.Text = "KGS"
                Text52.MaxLength = 3         '可以讓使用者輸入的最大字元數目，

                FramNbr.Visible = True
                ' 700 + 350 = 1050 at scale 1; this layout has no print-height or number row.
                FramNbr.Top = Label52.Top + ScrRate * 350
                FramNbr.Left = ScrRate2 * 50
                FramNbr.Height = ScrRate * 2400
                FramNbr.Width = ScrRate2 * 3800
                FramNbr.Text = "編號選項"

                ' Outside RT all 22 number options are shown, with the same three-column geometry
                ' as in the RT layouts.
                For I = 0 To 21
                    If I <= 6 Then
                        FramNbr.Controls("OptNbr" & CStr(I)).Visible = True
                        FramNbr.Controls("OptNbr" & CStr(I)).Top = ScrRate * I * 275 + ScrRate * 300
                        FramNbr.Controls("OptNbr" & CStr(I)).Left = FramNbr.Left + ScrRate * 50
                        FramNbr.Controls("OptNbr" & CStr(I)).Width = ScrRate2 * 1200
                        FramNbr.Controls("OptNbr" & CStr(I)).Height = ScrRate * 275
                    Else
                        If I > 6 And I <= 14 Then
                            FramNbr.Controls("OptNbr" & CStr(I)).Visible = True
                            FramNbr.Controls("OptNbr" & CStr(I)).Top = ScrRate * (I - 7) * 275 + 20 * ScrRate
                            FramNbr.Controls("OptNbr" & CStr(I)).Left = FramNbr.Left + ScrRate2 * 1250
                            FramNbr.Controls("OptNbr" & CStr(I)).Width = ScrRate2 * 1200
                            FramNbr.Controls("OptNbr" & CStr(I)).Height = ScrRate * 275
                        Else
                            FramNbr.Controls("OptNbr" & CStr(I)).Visible = True
                            FramNbr.Controls("OptNbr" & CStr(I)).Top = ScrRate * (I - 15) * 275 + 20 * ScrRate
                            FramNbr.Controls("OptNbr" & CStr(I)).Left = FramNbr.Left + ScrRate2 * 2450
                            FramNbr.Controls("OptNbr" & CStr(I)).Width = ScrRate2 * 1200
                            FramNbr.Controls("OptNbr" & CStr(I)).Height = ScrRate * 275
                        End If
                    End If
                Next I

                If ExpTableStru.PRTFORM = "SKINVSP" Or ExpTableStru.PRTFORM = "SKPKSP" Then
                    OptNbr0.Text = "SASO編號"
                Else
                    OptNbr0.Text = "押匯編號"
                End If

                OptNbr1.Text = "JALRINEX 編號"
                OptNbr2.Text = "原廠編號"
                OptNbr3.Text = "公司編號"
                OptNbr4.Text = "工廠編號"
                OptNbr5.Text = "客戶編號"
                OptNbr6.Text = "押匯+原廠"
                OptNbr7.Text = "押匯+公司"
                OptNbr8.Text = "押匯+工廠"
                OptNbr9.Text = "押匯+客戶"
                OptNbr10.Text = "JALRINEX +原廠"
                OptNbr11.Text = "JALRINEX +公司"
                OptNbr12.Text = "JALRINEX +工廠"
                OptNbr13.Text = "JALRINEX +客戶"
                OptNbr14.Text = "原廠+公司"
                OptNbr15.Text = "原廠+工廠"
                OptNbr16.Text = "原廠+客戶"
                OptNbr17.Text = "公司+工廠"
                OptNbr18.Text = "公司+客戶"
                OptNbr19.Text = "工廠+客戶"
                OptNbr20.Text = "押匯+JALRINEX "

                OptNbr21.Text = "不印編號"
                ' OptNbr2 is the default number choice outside RT.
                OptNbr2.Checked = True

                FramDes.Visible = True
                FramDes.Top = FramNbr.Top
                FramDes.Left = FramNbr.Left + FramNbr.Width + ScrRate2 * 50
                FramDes.Height = ScrRate * 2400
                FramDes.Width = ScrRate2 * 1400
                FramDes.Text = "品名選項"

                ' Tops 300, 800, 1300 and 1800, as in the RT packing layout.
                For I = 0 To 3
                    FramDes.Controls("OptDes" & CStr(I)).Visible = True
                    FramDes.Controls("OptDes" & CStr(I)).Left = ScrRate2 * 50
                    FramDes.Controls("OptDes" & CStr(I)).Top = ScrRate * 300 + ScrRate * I * 500
                    FramDes.Controls("OptDes" & CStr(I)).Width = ScrRate2 * 1200
                    FramDes.Controls("OptDes" & CStr(I)).Height = ScrRate * 300
                Next I
                OptDes0.Text = "官票品名"
                If ExpTableStru.PRTFORM = "SKINVSP" Or ExpTableStru.PRTFORM = "SKPKSP" Then
                    OptDes1.Text = "SASO品名"
                Else
                    OptDes1.Text = "押匯品名"
                End If
                OptDes2.Text = "JALRINEX 品名"
                OptDes3.Text = "下單品名"
                OptDes0.Checked = True

                FramBnd.Visible = True
                FramBnd.Top = FramNbr.Top
                FramBnd.Left = FramDes.Left + FramDes.Width + ScrRate2 * 50
                ' Options at 250 and 250 + 400 = 650, ending at 900 in the 1000-tall frame.
                FramBnd.Height = ScrRate * 1000
                FramBnd.Width = ScrRate2 * 1800
                FramBnd.Text = "廠牌選項"

                OptBnd1.Visible = True
                OptBnd1.Top = ScrRate * 250
                OptBnd1.Left = ScrRate2 * 50
                OptBnd1.Height = ScrRate * 250
                OptBnd1.Width = ScrRate2 * 1700
                OptBnd1.Text = "加印廠牌型式"

                OptBnd2.Visible = True
                OptBnd2.Top = OptBnd1.Top + ScrRate * 400
                OptBnd2.Left = ScrRate2 * 50
                OptBnd2.Height = ScrRate * 250
                OptBnd2.Width = ScrRate2 * 1700
                OptBnd2.Text = "不加印廠牌型式"
                OptBnd2.Checked = True

                FramKind.Visible = True
                ' 1050 + 1000 + 100 = 2150, ending at 3450, level with FramNbr's bottom.
                FramKind.Top = FramBnd.Top + FramBnd.Height + ScrRate * 100
                FramKind.Left = FramBnd.Left
                FramKind.Height = ScrRate * 1300
                FramKind.Width = ScrRate2 * 1800
                FramKind.Text = "材積選項"

                OptKind1.Visible = True
                OptKind1.Top = ScrRate * 250
                OptKind1.Left = ScrRate2 * 50
                OptKind1.Height = ScrRate * 300
                OptKind1.Width = ScrRate2 * 1700
                If ExpTableStru.PRTFORM = "PKPRNT" _
                    Or ExpTableStru.PRTFORM = "PKMAIL" _
                    Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" _
                    Or ExpTableStru.PRTFORM = "SKPKSP" Then

                    OptKind1.Text = "要顯示材積 !!"
                End If
                OptKind1.Checked = True
                OptKind2.Visible = True
                OptKind2.Top = OptKind1.Top + ScrRate * 400
                OptKind2.Left = ScrRate2 * 50
                OptKind2.Height = ScrRate * 300
                OptKind2.Width = ScrRate2 * 1700
                If ExpTableStru.PRTFORM = "PKPRNT" _
                    Or ExpTableStru.PRTFORM = "PKMAIL" _
                    Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" _
                    Or ExpTableStru.PRTFORM = "SKPKSP" Then

                    OptKind2.Text = "不要顯示材積 !"
                Else
                    OptKind2.Text = ""
                End If

                FramOmk.Visible = True
                ' Chained under FramKind: 2150 + 1300 + 50 = 3500 at scale 1.
                FramOmk.Top = FramKind.Top + FramKind.Height + ScrRate * 50
                FramOmk.Width = ScrRate2 * 7000
                FramOmk.Left = ScrRate2 * 50
                FramOmk.Height = ScrRate * 500
                FramOmk.Text = "箱號附加字母選項"

                OptOmk1.Checked = True
                OptOmk1.Visible = True
                OptOmk1.Top = ScrRate * 150
                ' Lefts 1600 and 3250 with widths of 1500, slightly left of the RT positions.
                OptOmk1.Left = ScrRate2 * 1600
                OptOmk1.Height = ScrRate * 300
                OptOmk1.Width = ScrRate2 * 1500
                OptOmk1.Text = "在箱號後面"

                OptOmk2.Visible = True
                OptOmk2.Top = ScrRate * 150
                OptOmk2.Left = ScrRate2 * 3250
                OptOmk2.Height = ScrRate * 300
                OptOmk2.Width = ScrRate2 * 1500
                OptOmk2.Text = "在箱號之前"

                FramPaper.Visible = True
                ' A fixed 550 below FramOmk: 3500 + 550 = 4050, ending at 4550. That leaves a 50
                ' gap under the 500-tall FramOmk.
                FramPaper.Top = FramOmk.Top + ScrRate * 550
                FramPaper.Left = FramOmk.Left
                ' Full 7000 width here, matching FramOmk.
                FramPaper.Width = FramOmk.Width
                FramPaper.Height = ScrRate * 500
                FramPaper.Text = "印表機紙張選項"

                For I = 0 To 1
                    FramPaper.Controls("OptPaper" & CStr(I)).Visible = True
                    FramPaper.Controls("OptPaper" & CStr(I)).Top = ScrRate * 150
                    FramPaper.Controls("OptPaper" & CStr(I)).Width = (FramPaper.Width - ScrRate2 * 150) / 2
                    OptPaper0.Top = ScrRate * 150
                    OptPaper0.Left = FramPaper.Left + ScrRate2 * 100
                    OptPaper1.Top = ScrRate * 150
                    OptPaper1.Left = (FramPaper.Width - ScrRate2 * 250) / 2

                Next I
                OptPaper0.Text = "噴墨/雷射 A4 紙"
                OptPaper1.Text = "點陣式 LETTER 紙"
                OptPaper0.Checked = True

                ' Here the serial frame comes after the paper frame instead of before it.
                If MAUT = "3" Or MAUT = "4" Then

                    FramIndex.Visible = True
                    FramIndex.Top = FramPaper.Top + FramPaper.Height + ScrRate * 50
                    FramIndex.Left = FramPaper.Left
                    FramIndex.Width = FramPaper.Width
                    FramIndex.Height = ScrRate * 500
                    FramIndex.Text = "序號選項"

                    ' Three options 1650 wide at 300, 1950 and 3600; the last ends at 5250.
                    For I = 0 To 2
                        FramIndex.Controls("OptIndex" & CStr(I)).Visible = True
                        FramIndex.Controls("OptIndex" & CStr(I)).Top = ScrRate * 150
                        FramIndex.Controls("OptIndex" & CStr(I)).Height = ScrRate * 275
                        FramIndex.Controls("OptIndex" & CStr(I)).Width = ScrRate2 * 1650
                        FramIndex.Controls("OptIndex" & CStr(I)).Left = ScrRate2 * 300 + ScrRate2 * I * 1650
                    Next I
                    ' Outside RT the PI serial order is the default, whereas the RT layouts
                    ' default to the customer's original order.
                    OptIndex0.Checked = True

                    OptIndex0.Text = "PI 序號"

                    OptIndex1.Text = "客戶原始序號"
                    OptIndex2.Text = "1.2.3 順序"

                Else
                    ' Positioned while hidden because FramVer and the buttons are chained below
                    ' it: 4550 + 50 = 4600 to 5100 at scale 1.
                    FramIndex.Visible = False
                    FramIndex.Top = FramPaper.Top + FramPaper.Height + ScrRate * 50
                    FramIndex.Left = FramPaper.Left
                    FramIndex.Width = FramPaper.Width
                    FramIndex.Height = ScrRate * 500
                    FramIndex.Text = "序號選項"
                End If
                FramVer.Visible = False
                FramVer.Left = FramIndex.Left
                ' 5100 + 50 = 5150, ending at 5650.
                FramVer.Top = FramIndex.Top + FramIndex.Height + ScrRate * 50
                FramVer.Height = ScrRate * 500
                FramVer.Width = FramIndex.Width
                FramVer.Text = "EXCEL 版本選項"

                ' Same ExcelVer rule as the RT invoice layout: the options stay hidden and only
                ' the checked one differs.
                If ExcelVer > 10 Then
                    For I = 0 To 1
                        FramVer.Controls("OptVer" & CStr(I)).Visible = False
                        FramVer.Controls("OptVer" & CStr(I)).Top = 150 * ScrRate
                        FramVer.Controls("OptVer" & CStr(I)).Height = ScrRate * 275
                        FramVer.Controls("OptVer" & CStr(I)).Width = ScrRate2 * 2700
                        FramVer.Controls("OptVer" & CStr(I)).Left = ScrRate2 * 300 + I * 2700 * ScrRate2
                    Next I
                    OptVer1.Checked = True
                    OptVer0.Text = "OFFICE 2003, 2000"

                    OptVer1.Text = "OFFICE 2007, 2010"
                Else
                    FramVer.Text = "EXCEL 版本選項"
                    For I = 0 To 1
                        FramVer.Controls("OptVer" & CStr(I)).Visible = False
                        FramVer.Controls("OptVer" & CStr(I)).Top = 150 * ScrRate
                        FramVer.Controls("OptVer" & CStr(I)).Height = ScrRate * 275
                        FramVer.Controls("OptVer" & CStr(I)).Width = ScrRate2 * 2700
                        FramVer.Controls("OptVer" & CStr(I)).Left = ScrRate2 * 300 + I * 2700 * ScrRate2
                    Next I
                    OptVer1.Visible = False
                    OptVer0.Checked = True
                    OptVer0.Text = "OFFICE 2003, 2000"
                End If

                CmdPrtSend.Visible = True
                ' 5650 + 50 = 5700 at scale 1, ending at 6200, above the totals line at 6400.
                CmdPrtSend.Top = FramVer.Top + FramVer.Height + ScrRate * 50
                CmdPrtSend.Left = FramVer.Left
                CmdPrtSend.Height = ScrRate * 500
                ' The two buttons split FramVer's width in half: 3500 each at scale 1, with
                ' CmdReturn starting at 3550.
                CmdPrtSend.Width = FramVer.Width / 2
                CmdPrtSend.Text = "選好後, 請在這裏點一下開始做"

                CmdReturn.Visible = True
                CmdReturn.Top = FramVer.Top + FramVer.Height + ScrRate * 50
                CmdReturn.Left = CmdPrtSend.Left + CmdPrtSend.Width
                CmdReturn.Height = ScrRate * 500
                CmdReturn.Width = FramVer.Width / 2
                CmdReturn.Text = "回前一畫面"

            Else
                ' Every non-RT code other than the four packing ones arrives here, for example
                ' PIFBND or SKINVSP.
                Me.Top = ScrRate * 0         '--設定畫面開啟的左上方位置 --
                Me.Left = ScrRate2 * 0
                Me.Height = ScrRate * 7200
                Me.Width = ScrRate2 * 9600

                ' Only INMAIL and INPRNT set a title here.
                If ExpTableStru.PRTFORM = "INMAIL" Then Me.Text = "商 業 發 票 傳E-MAIL"
                If ExpTableStru.PRTFORM = "INPRNT" Then Me.Text = "商 業 發 票 資料印表"

                Label50.Visible = True
                Label50.Text = "系統內定公司表頭代碼如右, 可於此修改 !"
                ' Left 1000 and width 3600 put Text50 at 4600 at scale 1.
                Label50.Left = ScrRate2 * 1000
                Label50.Top = 0
                Label50.Height = ScrRate * 300
                Label50.Width = ScrRate2 * 3600

                Text50.Visible = True
                Text50.Top = Label50.Top
                Text50.Left = Label50.Left + Label50.Width
                Text50.Height = Label50.Height
                Text50.Width = ScrRate2 * 1500
                Text50.Text = "A000"
                Text50.MaxLength = 8                    '可以讓使用者輸入的最大字元數目，

                ' The tariff-number question only appears for CaseType ELLEVAN.
                If CaseType = "ELLEVAN" Then
                    Label58.Visible = True
                    Label58.Text = "是否轉稅則號(Y/N)"
                    ' At scale 1 Label58 starts at 4600 + 1500 = 6100 and Text58 at 6100 + 1000 +
                    ' 50 = 7150.
                    Label58.Left = Text50.Left + Text50.Width
                    Label58.Top = ScrRate * 0
                    Label58.Height = ScrRate * 300
                    Label58.Width = ScrRate2 * 1000

                    Text58.Visible = True
                    Text58.Top = Label58.Top
                    Text58.Left = Label58.Left + Label58.Width + ScrRate2 * 50
                    Text58.Height = Label50.Height
                    Text58.Width = ScrRate2 * 300
                    Text58.MaxLength = 1                    '可以讓使用者輸入的最大字元數目，
                    Text58.Text = "Y"
                End If

                FramNbr.Visible = True
                ' With only one header row, the number frame starts at 350.
                FramNbr.Top = Label50.Top + ScrRate * 350
                FramNbr.Left = ScrRate2 * 50
                FramNbr.Height = ScrRate * 2400
                FramNbr.Width = ScrRate2 * 3800
                FramNbr.Text = "編號選項"

                For I = 0 To 21
                    If I <= 6 Then
                        FramNbr.Controls("OptNbr" & CStr(I)).Visible = True
                        FramNbr.Controls("OptNbr" & CStr(I)).Top = ScrRate * I * 275 + ScrRate * 300
                        FramNbr.Controls("OptNbr" & CStr(I)).Left = FramNbr.Left + ScrRate2 * 50
                        FramNbr.Controls("OptNbr" & CStr(I)).Width = ScrRate2 * 1200
                        FramNbr.Controls("OptNbr" & CStr(I)).Height = ScrRate * 275
                    Else
                        If I > 6 And I <= 14 Then
                            FramNbr.Controls("OptNbr" & CStr(I)).Visible = True
                            FramNbr.Controls("OptNbr" & CStr(I)).Top = ScrRate * (I - 7) * 275 + 20 * ScrRate
                            FramNbr.Controls("OptNbr" & CStr(I)).Left = FramNbr.Left + ScrRate2 * 1250
                            FramNbr.Controls("OptNbr" & CStr(I)).Width = ScrRate2 * 1200
                            FramNbr.Controls("OptNbr" & CStr(I)).Height = ScrRate * 275
                        Else
                            FramNbr.Controls("OptNbr" & CStr(I)).Visible = True
                            FramNbr.Controls("OptNbr" & CStr(I)).Top = ScrRate * (I - 15) * 275 + 20 * ScrRate
                            FramNbr.Controls("OptNbr" & CStr(I)).Left = FramNbr.Left + ScrRate2 * 2450
                            FramNbr.Controls("OptNbr" & CStr(I)).Width = ScrRate2 * 1200
                            FramNbr.Controls("OptNbr" & CStr(I)).Height = ScrRate * 275
                        End If
                    End If
                Next I

                If ExpTableStru.PRTFORM = "SKINVSP" Or ExpTableStru.PRTFORM = "SKPKSP" Then
                    OptNbr0.Text = "SASO編號"
                Else
                    OptNbr0.Text = "押匯編號"
                End If

                OptNbr1.Text = "JALRINEX 編號"
                OptNbr2.Text = "原廠編號"
                OptNbr3.Text = "公司編號"
                OptNbr4.Text = "工廠編號"
                OptNbr5.Text = "客戶編號"
                OptNbr6.Text = "押匯+原廠"
                OptNbr7.Text = "押匯+公司"
                OptNbr8.Text = "押匯+工廠"
                OptNbr9.Text = "押匯+客戶"
                OptNbr10.Text = "JALRINEX +原廠"
                OptNbr11.Text = "JALRINEX +公司"
                OptNbr12.Text = "JALRINEX +工廠"
                OptNbr13.Text = "JALRINEX +客戶"
                OptNbr14.Text = "原廠+公司"
                OptNbr15.Text = "原廠+工廠"
                OptNbr16.Text = "原廠+客戶"
                OptNbr17.Text = "公司+工廠"
                OptNbr18.Text = "公司+客戶"
                OptNbr19.Text = "工廠+客戶"
                OptNbr20.Text = "押匯+JALRINEX "
                OptNbr21.Text = "不印編號"
                ' OptNbr2 is the default, as in the non-RT packing layout.
                OptNbr2.Checked = True

                FramDes.Visible = True
                FramDes.Top = FramNbr.Top
                FramDes.Left = FramNbr.Left + FramNbr.Width + ScrRate2 * 50
                FramDes.Height = ScrRate * 2400
                FramDes.Width = ScrRate2 * 1400
                FramDes.Text = "品名選項"

                For I = 0 To 3
                    FramDes.Controls("OptDes" & CStr(I)).Visible = True
                    FramDes.Controls("OptDes" & CStr(I)).Left = ScrRate2 * 50
                    ' Tops 300, 750, 1200 and 1650.
                    FramDes.Controls("OptDes" & CStr(I)).Top = ScrRate * 300 + ScrRate * I * 450
                    FramDes.Controls("OptDes" & CStr(I)).Width = ScrRate2 * 1200
                    FramDes.Controls("OptDes" & CStr(I)).Height = ScrRate * 300
                Next I

                OptDes0.Text = "P/I 品名"
                If ExpTableStru.PRTFORM = "SKINVSP" Or ExpTableStru.PRTFORM = "SKPKSP" Then
                    OptDes1.Text = "SASO品名"
                Else
                    OptDes1.Text = "押匯品名"
                End If
                OptDes2.Text = "JALRINEX 品名"
                OptDes3.Text = "訂單品名"
                OptDes0.Checked = True

                FramBnd.Visible = True
                FramBnd.Top = FramNbr.Top
                FramBnd.Left = FramDes.Left + FramDes.Width + ScrRate2 * 50
                ' Options at 250 and 525, as in the RT invoice layout.
                FramBnd.Height = ScrRate * 850
                FramBnd.Width = ScrRate2 * 1800
                FramBnd.Text = "廠牌選項"

                OptBnd1.Visible = True
                OptBnd1.Top = ScrRate * 250
                OptBnd1.Left = ScrRate2 * 50
                OptBnd1.Height = ScrRate * 250
                OptBnd1.Width = ScrRate2 * 1700
                OptBnd1.Text = "加印廠牌型式"

                OptBnd2.Visible = True
                OptBnd2.Top = OptBnd1.Top + ScrRate * 275
                OptBnd2.Left = ScrRate2 * 50
                OptBnd2.Height = ScrRate * 250
                OptBnd2.Width = ScrRate2 * 1700
                OptBnd2.Text = "不加印廠牌型式"

                ' PIFBND is the only code that defaults to printing the brand; every other code
                ' defaults to OptBnd2.
                If (ExpTableStru.PRTFORM = "PIFBND") Then
                    OptBnd1.Checked = True
                Else
                    OptBnd2.Checked = True
                End If

                FramKind.Visible = True
                ' 350 + 850 + 100 = 1300, ending at 2800.
                FramKind.Top = FramBnd.Top + FramBnd.Height + ScrRate * 100
                FramKind.Left = FramBnd.Left
                FramKind.Height = ScrRate * 1500
                FramKind.Width = ScrRate2 * 1800
                FramKind.Text = "單價選項"

                ' All four price options are visible here, unlike the RT invoice layout.
                OptKind1.Visible = True
                OptKind1.Top = ScrRate * 250
                OptKind1.Left = ScrRate2 * 50
                OptKind1.Height = ScrRate * 250
                OptKind1.Width = ScrRate2 * 1400
                OptKind1.Text = "*報關[JALRINEX]價"

                OptKind2.Visible = True
                OptKind2.Top = OptKind1.Top + ScrRate * 275
                OptKind2.Left = ScrRate2 * 50
                OptKind2.Height = ScrRate * 250
                OptKind2.Width = ScrRate2 * 1400
                ' SKINVSP and SKPKSP relabel the second price here, as they do the second
                ' description and the first number option above. The other codes keep the
                ' negotiation wording.
                If ExpTableStru.PRTFORM = "SKINVSP" Or ExpTableStru.PRTFORM = "SKPKSP" Then
                    OptKind2.Text = "SASO 價"
                Else
                    OptKind2.Text = "押 匯 價"
                End If

                OptKind3.Visible = True
                OptKind3.Top = OptKind2.Top + ScrRate * 275
                OptKind3.Left = ScrRate2 * 50
                OptKind3.Height = ScrRate * 250
                OptKind3.Width = ScrRate2 * 1400
                OptKind3.Text = "成 交 價"
                ' The transaction price remains the default.
                OptKind3.Checked = True

                Optkind4.Visible = True
                Optkind4.Top = OptKind3.Top + ScrRate * 275
                Optkind4.Left = ScrRate2 * 50
                Optkind4.Height = ScrRate * 250
                Optkind4.Width = ScrRate2 * 1400
                Optkind4.Text = "UNDER 價"

                FramDci.Visible = True
                ' 350 + 2400 + 50 = 2800 at scale 1, ending at 3250.
                FramDci.Top = FramNbr.Top + FramNbr.Height + ScrRate * 50
                FramDci.Width = ScrRate2 * 7300
                FramDci.Left = ScrRate2 * 50
                FramDci.Height = ScrRate * 450
                FramDci.Text = "小數點位數選項"

                ' Here the decimal options get their own loop after the frame is set. The geometry
                ' is the same as in the RT invoice layout.
                For I = 0 To 4
                    FramDci.Controls("OptDci" & CStr(I)).Visible = True
                    FramDci.Controls("OptDci" & CStr(I)).Top = ScrRate * 150
                    FramDci.Controls("OptDci" & CStr(I)).Left = ScrRate2 * I * 940 + ScrRate2 * 1500
                    FramDci.Controls("OptDci" & CStr(I)).Height = ScrRate * 250
                    FramDci.Controls("OptDci" & CStr(I)).Width = ScrRate2 * 940
                Next I
                OptDci0.Text = "不要"
                OptDci1.Text = "一位"
                OptDci2.Text = "兩位"
                OptDci3.Text = "三位"
                OptDci4.Text = "四位"

                ' Same MDCI mapping as the RT invoice layout: anything other than "0", "1", "3" or
                ' "4" selects two decimals.
                If ExpTableStru.MDCI = "0" Then
                    OptDci0.Checked = True
                Else
                    If ExpTableStru.MDCI = "1" Then
                        OptDci1.Checked = True
                    Else
                        If ExpTableStru.MDCI = "3" Then
                            OptDci3.Checked = True
                        Else
                            If ExpTableStru.MDCI = "4" Then
                                OptDci4.Checked = True
                            Else
                                OptDci2.Checked = True
                            End If
                        End If
                    End If
                End If

                FramPaper.Visible = True
                ' A fixed 550 below FramDci: 2800 + 550 = 3350, ending at 3850.
                FramPaper.Top = FramDci.Top + ScrRate * 550
                FramPaper.Left = FramDci.Left
                FramPaper.Width = FramDci.Width
                FramPaper.Height = ScrRate * 500
                FramPaper.Text = "印表機紙張選項"

                For I = 0 To 1
                    FramPaper.Controls("OptPaper" & CStr(I)).Visible = True
                    FramPaper.Controls("OptPaper" & CStr(I)).Top = ScrRate * 150
                    FramPaper.Controls("OptPaper" & CStr(I)).Width = (FramPaper.Width - ScrRate2 * 150) / 2
                    OptPaper0.Top = ScrRate * 150
                    OptPaper0.Left = FramPaper.Left + ScrRate2 * 100
                    OptPaper1.Top = ScrRate * 150
                    OptPaper1.Left = (FramPaper.Width - ScrRate2 * 250) / 2

                Next I
                OptPaper0.Text = "噴墨/雷射 A4 紙"
                OptPaper1.Text = "點陣式 LETTER 紙"
                OptPaper0.Checked = True
                ' This layout has no remark frame, so the serial frame follows the paper frame
                ' directly.
                If MAUT = "3" Or MAUT = "4" Then

                    FramIndex.Visible = True
                    FramIndex.Top = FramPaper.Top + FramPaper.Height + ScrRate * 50
                    FramIndex.Left = FramPaper.Left
                    FramIndex.Width = FramPaper.Width
                    FramIndex.Height = ScrRate * 500
                    FramIndex.Text = "序號選項"

                    For I = 0 To 2
                        FramIndex.Controls("OptIndex" & CStr(I)).Visible = True
                        FramIndex.Controls("OptIndex" & CStr(I)).Top = ScrRate * 150
                        FramIndex.Controls("OptIndex" & CStr(I)).Height = ScrRate * 275
                        FramIndex.Controls("OptIndex" & CStr(I)).Width = ScrRate2 * 1650
                        FramIndex.Controls("OptIndex" & CStr(I)).Left = ScrRate2 * 300 + ScrRate2 * I * 1650
                    Next I
                    ' The PI serial order is the default, as in the non-RT packing layout.
                    OptIndex0.Checked = True

                    OptIndex0.Text = "PI 序號"

                    OptIndex1.Text = "客戶原始序號"
                    OptIndex2.Text = "1.2.3 順序"

                Else

                    ' Positioned while hidden because the buttons are chained to its bottom: 3850
                    ' + 50 = 3900 to 4400 at scale 1.
                    FramIndex.Visible = False
                    FramIndex.Top = FramPaper.Top + FramPaper.Height + ScrRate * 50
                    FramIndex.Left = FramPaper.Left
                    FramIndex.Width = FramPaper.Width
                    FramIndex.Height = ScrRate * 500
                End If

                CmdPrtSend.Visible = True
                ' 4400 + 50 = 4450 at scale 1; in this layout no version frame sits between the
                ' serial frame and the buttons.
                CmdPrtSend.Top = FramIndex.Top + FramIndex.Height + ScrRate * 50
                CmdPrtSend.Left = FramIndex.Left
                CmdPrtSend.Height = ScrRate * 400
                CmdPrtSend.Width = FramIndex.Width / 2
                CmdPrtSend.Text = "選好後, 請在這裏點一下開始做"

                CmdReturn.Visible = True
                CmdReturn.Top = FramIndex.Top + FramIndex.Height + ScrRate * 50
                ' Equivalent to CmdPrtSend.Left + CmdPrtSend.Width, because both start from
                ' FramIndex.Left: 50 + 3500 = 3550 at scale 1.
                CmdReturn.Left = FramIndex.Left + CmdPrtSend.Width
                CmdReturn.Height = ScrRate * 400
                CmdReturn.Width = FramIndex.Width / 2
                CmdReturn.Text = "回前一畫面"
                ' Only CaseType STA, STB and STM get the full-width button below. At scale 1 it
                ' sits at 4450 + 400 + 200 = 5050 and spans the whole 9600 width.
                If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then
                    CmdEsc.Visible = True
                    CmdEsc.Top = CmdPrtSend.Top + CmdPrtSend.Height + ScrRate * 200
                    CmdEsc.Left = ScrRate2 * 0
                    CmdEsc.Height = ScrRate * 400
                    CmdEsc.Width = ScrRate2 * 9600
                    ' The button caption reports the current TaxIndex state. "Y" says the invoice
                    ' will be ordered by tariff index; any other value invites a click to choose
                    ' that order.
                    If TaxIndex = "Y" Then
                        CmdEsc.Text = "印 INVOICE 時, 將依稅則索引順序排列 !!"
                    Else
                        CmdEsc.Text = "如是印依稅則索引順序排列者, 請點此一下 !!"
                    End If
                End If
            End If
            ' The two totals lines belong to the non-RT path only. They sit at fixed Tops 6400 and
            ' 6700 in both non-RT layouts, near the bottom of the 7200-tall form.
            Label40.Visible = True
            Label40.ForeColor = Color.Blue
            Label40.Top = ScrRate * 6400
            Label40.Left = ScrRate2 * 0
            Label40.Height = ScrRate * 300
            Label40.Width = ScrRate2 * 9600
            ' Only the negotiation total goes through Format, so 1234567.456 shows as
            ' "1,234,567.46". The JALRINEX and transaction totals are joined as they are, in their
            ' default string form.
            Label40.Text = "    總金額[押匯價]: " & Format(TAMTINV, "#,###,###,##0.##") & " [JALRINEX 價]: " & TAMTCBC & "  [成交價]: " & TAMT

            Label41.Visible = True
            Label41.ForeColor = Color.Blue
            Label41.Top = ScrRate * 6700
            Label41.Left = ScrRate2 * 0
            Label41.Height = ScrRate * 300
            Label41.Width = ScrRate2 * 9600
            ' The package count, cubage and gross weight are joined in their default string form
            ' with no formatting.
            Label41.Text = "    總箱數: " & TTPKG & "  總材積: " & TTMEA & "  總毛重: " & TTGW
            ' Same focus rule as the RT path: it takes effect only if Text50 can receive focus at
            ' this point.
            Text50.Focus()
        End If

    End Sub
End Class
