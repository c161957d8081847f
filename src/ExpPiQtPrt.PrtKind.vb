' Builds the print-options screen of the ExpPiQtPrt form for the print form code in
' ExpTableStru.PRTFORM. PrtKind runs ControlHide, pins the form to the top-left corner, enlarges
' it and clears PSETRTN. Then, only for the nine codes in its outer If, it positions, captions and
' preselects frames of option buttons plus the header code, print height and action buttons. Two
' near-identical branches split on ProSinMdl01.CaseType STA, STB or STM (which adds a Sign frame)
' versus any other case, which adds per-case prompts and MAUT-based restrictions. Vertical
' positions and sizes are scaled by ScrRate and horizontal ones by ScrRate2, so both must hold
' usable factors before the call.
Imports VB = Microsoft.VisualBasic
Imports System.Math
Partial Public Class ExpPiQtPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lays everything out in place on each call, so calling it again re-applies every default set
    ''' here (checked options, header code, print height) and discards earlier choices made on these
    ''' controls.
    ''' </summary>
    Sub PrtKind()
        ' Runs before any control below is made visible, so the Visible = True lines that follow
        ' are applied after it.
        ControlHide()
        '   畫面置頂
        Me.Top = CInt(ScrRate * 0)
        ' Both offsets are multiplied by zero, so the form lands at 0,0 whatever ScrRate and
        ' ScrRate2 hold.
        Me.Left = CInt(ScrRate2 * 0)
        '   畫面變大
        Me.Height = CInt(ScrRate * 10 * 720)
        Me.Width = CInt(ScrRate2 * 8 * 1200)
        ' Cleared before the code test, so it is empty even when PRTFORM matches none of the codes
        ' below.
        PSETRTN = "" '草單或全備為空字串, 無傳遞值
        ' Only these nine codes get an options layout; any other code leaves just the
        ' repositioned, enlarged form.
        If ExpTableStru.PRTFORM = "PICPI" Or ExpTableStru.PRTFORM = "CNPIPRT" Or ExpTableStru.PRTFORM = "PIPRNT" Or ExpTableStru.PRTFORM = "PIFBND" Or ExpTableStru.PRTFORM = "QTPRNT" Or ExpTableStru.PRTFORM = "PIPFT" Or ExpTableStru.PRTFORM = "QTPFT" Or ExpTableStru.PRTFORM = "PIENQ" Or ExpTableStru.PRTFORM = "QTENQ" Then
            ' The loop counter is a Double; concatenated into a control name it gives whole-number
            ' text such as OptNbr7, so the name lookups below match.
            Dim e As Double
            '     如果是 PI , 選項要求公司表頭
            If ProSinMdl01.CaseType = "STA" Or ProSinMdl01.CaseType = "STB" Or ProSinMdl01.CaseType = "STM" Then
                Label50.Visible = True
                Label50.Text = "系統內定公司表頭代碼如右, 可於此修改 !"
                Label50.Left = CInt(ScrRate2 * 300)
                Label50.Top = CInt(ScrRate * 0)
                Label50.Height = CInt(ScrRate * 300)
                Label50.Width = CInt(ScrRate2 * 1200 * 3)
                Text50.Visible = True
                Text50.Top = Label50.Top
                ' Text50 sits directly right of Label50: with ScrRate2 at 1 it starts at 300 +
                ' 3600 = 3900 and ends at 5400.
                Text50.Left = Label50.Left + Label50.Width
                Text50.Height = Label50.Height
                Text50.Width = CInt(ScrRate2 * 1500)
                ' Default header code; the user may overwrite it up to MaxLength characters.
                Text50.Text = "A000"
                Text50.MaxLength = 8
                '     要印 Sign 嗎 ?
                FramSign.Visible = True
                ' Sign frame starts 300 below the header row and is 400 tall, so it ends at 700,
                ' just above the number frame that starts at 800.
                FramSign.Top = CInt(Label50.Top + 300 * ScrRate) '列印編號
                FramSign.Left = CInt(ScrRate2 * 50)
                FramSign.Height = CInt(ScrRate * 400)
                FramSign.Width = CInt(ScrRate2 * 5800)
                FramSign.Text = "Sign 選項"
                ' Runs for e = 0 and 1. Each option is fetched by name from the frame's own
                ' Controls collection, so OptSign0 and OptSign1 must be direct children of
                ' FramSign, otherwise the lookup yields Nothing and the property assignment
                ' throws.
                For e = 0 To 2 - 1
                    FramSign.Controls("OptSign" & e).Visible = True
                    FramSign.Controls("OptSign" & e).Top = CInt(ScrRate * 150)
                    ' Places the two options side by side: e = 0 starts at 1500 and e = 1 at 3000,
                    ' each 1500 wide, filling up to 4500 of the 5800 frame.
                    FramSign.Controls("OptSign" & e).Left = CInt(ScrRate2 * 1500 + e * ScrRate2 * 1500)
                    FramSign.Controls("OptSign" & e).Width = CInt(ScrRate2 * 1500)
                    FramSign.Controls("OptSign" & e).Height = CInt(ScrRate * 250)
                Next e
                OptSign0.Text = "要  印"
                OptSign1.Text = "不  印"
                ' Defaults to printing the sign.
                OptSign0.Checked = True
                '     選項要印甚麼號碼
                FramNbr.Visible = True
                ' Starts 800 below the header row to leave room for the Sign frame; the other
                ' branch, without that frame, uses 350.
                FramNbr.Top = CInt(Label50.Top + ScrRate * 800) '列印編號
                FramNbr.Left = CInt(ScrRate2 * 50)
                FramNbr.Height = CInt(ScrRate * 2200)
                FramNbr.Width = CInt(ScrRate2 * 3800)
                FramNbr.Text = "列印編號選項:"
                '     要印哪種廠牌型式
                FramBnd.Visible = True
                FramBnd.Top = FramNbr.Top
                ' Brand frame sits right of the number frame with a 50 gap: 50 + 3800 + 50 = 3900
                ' when ScrRate2 is 1.
                FramBnd.Left = CInt(FramNbr.Left + FramNbr.Width + ScrRate2 * 50)
                FramBnd.Height = CInt(ScrRate * 1050)
                FramBnd.Width = CInt(ScrRate2 * 2700)
                FramBnd.Text = "廠牌型式選項:"
                '     要印哪種方式
                FramKind.Visible = True
                ' Print-method frame stacks under the brand frame; two 1050-high frames plus the
                ' 100 gap give 2200, matching the number frame's height on the left.
                FramKind.Top = CInt(FramBnd.Top + FramBnd.Height + ScrRate * 100)
                FramKind.Left = FramBnd.Left
                FramKind.Height = CInt(ScrRate * 1050)
                FramKind.Width = CInt(ScrRate2 * 2700)
                FramKind.Text = "列印方式:"
                FramDci.Visible = True
                ' Decimal frame goes below the number frame; its width 3800 + 50 + 2700 = 6550
                ' spans both columns above it.
                FramDci.Top = CInt(FramNbr.Top + FramNbr.Height + ScrRate * 50) '小數點位數
                FramDci.Left = FramNbr.Left
                FramDci.Height = CInt(ScrRate * 500)
                FramDci.Width = CInt(FramNbr.Width + ScrRate2 * 50 + FramBnd.Width)
                FramDci.Text = "小數點位數"
                FramPrtKind.Visible = True
                ' Document frame follows 50 below the decimal frame at the same 6550 width; the
                ' buttons and the print-height prompt further down are all positioned from its
                ' Top.
                FramPrtKind.Top = CInt(FramDci.Top + FramDci.Height + ScrRate * 50) '列印文件
                FramPrtKind.Left = FramDci.Left
                FramPrtKind.Height = CInt(ScrRate * 500)
                FramPrtKind.Width = FramDci.Width
                FramPrtKind.Text = "列印文件"
                ' One pass of e = 0 to 10 lays out three frames: all 11 number options, the first
                ' 5 decimal options and the first 3 document options. Every generated name must
                ' exist as a direct child of its frame.
                For e = 0 To 10
                    FramNbr.Controls("OptNbr" & e).Visible = True
                    ' Options 0 to 5 fill a left column and 6 to 10 a second column 1900 further
                    ' right. For e = 7 the row is 7 - 6 = 1, so Top = 300 + 250 = 550 scaled by
                    ' ScrRate.
                    If e < 6 Then
                        FramNbr.Controls("OptNbr" & e).Top = CInt(ScrRate * e * 300 + ScrRate * 250)
                        FramNbr.Controls("OptNbr" & e).Left = CInt(FramNbr.Left + ScrRate2 * 50)
                        FramNbr.Controls("OptNbr" & e).Width = CInt(ScrRate2 * 1650)
                        FramNbr.Controls("OptNbr" & e).Height = CInt(ScrRate * 290)
                    Else
                        FramNbr.Controls("OptNbr" & e).Top = CInt(ScrRate * (e - 6) * 300 + ScrRate * 250)
                        FramNbr.Controls("OptNbr" & e).Left = CInt(FramNbr.Left + ScrRate2 * 1900)
                        FramNbr.Controls("OptNbr" & e).Width = CInt(ScrRate2 * 1650)
                        FramNbr.Controls("OptNbr" & e).Height = CInt(ScrRate * 290)
                    End If
                    If e < 5 Then
                        FramDci.Controls("OptDci" & e).Visible = True
                        FramDci.Controls("OptDci" & e).Top = CInt(ScrRate * 100)
                        ' Decimal options run in one row 940 apart from 1000: e = 4 starts at 1000
                        ' + 3760 = 4760 and ends at 5700, inside the 6550 frame.
                        FramDci.Controls("OptDci" & e).Left = CInt(ScrRate2 * e * 940 + ScrRate2 * 1000)
                        FramDci.Controls("OptDci" & e).Height = CInt(ScrRate * 290)
                        FramDci.Controls("OptDci" & e).Width = CInt(ScrRate2 * 940)
                    End If
                    If e < 3 Then
                        FramPrtKind.Controls("OptPrtKind" & e).Visible = True
                        FramPrtKind.Controls("OptPrtKind" & e).Height = CInt(ScrRate * 250)
                        ' Each document option is a third of the frame width less 100: 6550 / 3 -
                        ' 100 ≈ 2083. Option e = 2 then starts at 200 + 2 × 2083 ≈ 4367 and ends
                        ' near 6450, inside the frame.
                        FramPrtKind.Controls("OptPrtKind" & e).Width = CInt(FramPrtKind.Width / 3 - ScrRate2 * 100)
                        FramPrtKind.Controls("OptPrtKind" & e).Top = CInt(ScrRate * 150)
                        FramPrtKind.Controls("OptPrtKind" & e).Left = CInt(ScrRate2 * 200 + e * (FramPrtKind.Width / 3 - ScrRate2 * 100))
                    End If
                Next e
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
                ' Preselects the original-maker number option (OptNbr1) whatever the form code.
                OptNbr1.Checked = True

                OptDci0.Text = "不要"
                OptDci1.Text = "一位"
                OptDci2.Text = "兩位"
                OptDci3.Text = "三位"
                OptDci4.Text = "四位"
                ' MDCI picks the default decimal places: "0", "1", "3" and "4" select the matching
                ' option, and any other value, including "2", falls through to two places.
                If ExpTableStru.MDCI = "0" Then
                    OptDci0.Checked = True
                ElseIf ExpTableStru.MDCI = "1" Then
                    OptDci1.Checked = True
                ElseIf ExpTableStru.MDCI = "3" Then
                    OptDci3.Checked = True
                ElseIf ExpTableStru.MDCI = "4" Then
                    OptDci4.Checked = True
                Else
                    OptDci2.Checked = True
                End If

                ' In this branch the brand options always default to not printing the brand.
                OptBnd1.Visible = True
                OptBnd1.Top = CInt(ScrRate * 250)
                OptBnd1.Left = CInt(ScrRate2 * 100)
                OptBnd1.Height = CInt(ScrRate * 300)
                OptBnd1.Width = CInt(ScrRate2 * 2500)
                OptBnd1.Text = "加印廠牌型式"
                OptBnd2.Visible = True
                ' OptBnd2 is placed 400 below OptBnd1's Top, so OptBnd1 must be positioned first.
                OptBnd2.Top = CInt(OptBnd1.Top + ScrRate * 400)
                OptBnd2.Left = CInt(ScrRate2 * 100)
                OptBnd2.Height = CInt(ScrRate * 300)
                OptBnd2.Width = CInt(ScrRate2 * 2500)
                OptBnd2.Text = "不加印廠牌型式"
                OptBnd2.Checked = True

                OptKind1.Visible = True
                OptKind1.Top = CInt(ScrRate * 250)
                OptKind1.Left = CInt(ScrRate2 * 100)
                OptKind1.Height = CInt(ScrRate * 300)
                OptKind1.Width = CInt(ScrRate2 * 2500)
                ' The caption depends on the form code; PIFBND, PIPFT and QTPFT reach the final
                ' Else here and get the no-effect caption.
                If ExpTableStru.PRTFORM = "PICPI" Or ExpTableStru.PRTFORM = "PIPRNT" Then
                    OptKind1.Text = "印原價 PROFORMA "
                ElseIf ExpTableStru.PRTFORM = "QTPRNT" Then
                    OptKind1.Text = "加印 Minimum QT'Y"
                ElseIf ExpTableStru.PRTFORM = "PIENQ" Or ExpTableStru.PRTFORM = "QTENQ" Then
                    OptKind1.Text = "印全部工廠詢價單"
                ElseIf ExpTableStru.PRTFORM = "CNPIPRT" Then
                    OptKind1.Text = "印大陸價 PROFORMA "
                Else
                    OptKind1.Text = "無作用"
                End If
                OptKind2.Visible = True
                OptKind2.Top = CInt(OptKind1.Top + ScrRate * 400)
                OptKind2.Left = CInt(ScrRate2 * 100)
                OptKind2.Height = CInt(ScrRate * 300)
                OptKind2.Width = CInt(ScrRate2 * 2500)
                ' For these PI codes the default follows OptDocKind4 elsewhere on the form:
                ' checked selects the UnderValue option, unchecked selects OptKind1. The remaining
                ' branches below always preselect OptKind1.
                If ExpTableStru.PRTFORM = "PICPI" Or ExpTableStru.PRTFORM = "PIPRNT" Or ExpTableStru.PRTFORM = "PIMAIL" Then
                    OptKind2.Text = "印 UnderValue P/I"
                    If OptDocKind4.Checked Then
                        OptKind2.Checked = True
                    Else
                        OptKind1.Checked = True
                    End If
                ElseIf ExpTableStru.PRTFORM = "QTPRNT" Then
                    OptKind2.Text = "不印 Minimum QT'Y"
                    OptKind1.Checked = True
                ElseIf ExpTableStru.PRTFORM = "PIENQ" Or ExpTableStru.PRTFORM = "QTENQ" Then
                    OptKind2.Text = "印某家工廠詢價單"
                    OptKind1.Checked = True
                Else
                    OptKind2.Text = "無作用"
                    OptKind1.Checked = True
                End If

                ' Invoice caption for the PI-side codes; PICPI, QTPRNT, QTPFT and QTENQ fall to
                ' the quotation caption.
                If ExpTableStru.PRTFORM = "CNPIPRT" Or ExpTableStru.PRTFORM = "PIPRNT" Or ExpTableStru.PRTFORM = "PIFBND" Or ExpTableStru.PRTFORM = "PIENQ" Or ExpTableStru.PRTFORM = "PIPFT" Then
                    OptPrtKind0.Text = "印官式發票"
                Else
                    OptPrtKind0.Text = "印報價單"
                End If
                OptPrtKind1.Text = "印工廠詢價單"
                OptPrtKind2.Text = "印毛利分析表"
                ' Enquiry codes preselect the factory enquiry document and profit codes the profit
                ' analysis; every other code preselects the first document option.
                If ExpTableStru.PRTFORM = "PIENQ" Or ExpTableStru.PRTFORM = "QTENQ" Then
                    OptPrtKind1.Checked = True
                ElseIf ExpTableStru.PRTFORM = "PIPFT" Or ExpTableStru.PRTFORM = "QTPFT" Then
                    OptPrtKind2.Checked = True
                Else
                    OptPrtKind0.Checked = True
                End If

                CmdPrtSend.Visible = True
                ' MAUT 3 or 4 pushes the buttons 1000 lower (1900 instead of 900) to make room for
                ' the index, wording and zero-quantity frames added further down.
                If MAUT = "3" Or MAUT = "4" Then
                    CmdPrtSend.Top = CInt(FramPrtKind.Top + ScrRate * 1900)
                Else
                    CmdPrtSend.Top = CInt(FramPrtKind.Top + ScrRate * 900)
                End If
                CmdPrtSend.Left = FramDci.Left
                CmdPrtSend.Height = CInt(ScrRate * 400)
                ' The three buttons split the document frame's width in fifths, 2.5 + 1.2 + 1.3 =
                ' 5. With a 6550 frame they come to about 3275, 1572 and 1703 and together end
                ' flush with the frame.
                CmdPrtSend.Width = CInt(FramPrtKind.Width / 5 * 2.5)
                CmdPrtSend.Text = "選好後, 請在這裏點一下開始做"
                CmdPrtMore.Visible = True
                CmdPrtMore.Top = CmdPrtSend.Top
                CmdPrtMore.Left = CInt(CmdPrtSend.Left + CmdPrtSend.Width)
                CmdPrtMore.Height = CInt(ScrRate * 400)
                CmdPrtMore.Width = CInt(FramPrtKind.Width / 5 * 1.2)
                CmdPrtMore.Text = "進階選項"

                CmdReturn.Visible = True
                If MAUT = "3" Or MAUT = "4" Then
                    CmdReturn.Top = CInt(FramPrtKind.Top + ScrRate * 1900)
                Else
                    CmdReturn.Top = CInt(FramPrtKind.Top + ScrRate * 900)
                End If
                ' Computed from the two button widths rather than from CmdPrtMore.Left; the result
                ' matches because CmdPrtSend starts at FramDci.Left, which equals
                ' FramPrtKind.Left.
                CmdReturn.Left = CInt(FramPrtKind.Left + CmdPrtSend.Width + CmdPrtMore.Width)
                CmdReturn.Height = CInt(ScrRate * 400)
                CmdReturn.Width = CInt(FramPrtKind.Width / 5 * 1.3)
                CmdReturn.Text = "回前一畫面"
                Label55.Visible = True
                If MAUT = "3" Or MAUT = "4" Then
                    ' Both cases put the print-height prompt 500 below FramPrtKind.Top (1900 -
                    ' 1400 or 900 - 400), so only the buttons move with MAUT.
                    Label55.Top = CInt(CmdPrtSend.Top - ScrRate * 1400)
                Else
                    Label55.Top = CInt(CmdPrtSend.Top - ScrRate * 400)
                End If
                Label55.Left = CInt(ScrRate2 * 300)
                Label55.Width = CInt(ScrRate2 * 1200 * 3)
                Label55.Height = CInt(ScrRate * 300)
                Label55.Text = "系統內定印表高度如右 , 可於此修改 !"
                Text55.Visible = True
                Text55.Top = Label55.Top
                Text55.Left = Label55.Left + Label55.Width
                Text55.Height = Label55.Height
                Text55.Width = CInt(ScrRate2 * 1500)
                ' Default print height; the integer is converted to text on assignment and the
                ' user may edit it.
                Text55.Text = 14000

                ' Extra frames only for MAUT 3 or 4. They occupy Label55.Top + 350 to Label55.Top
                ' + 1350, ending just above the buttons at Label55.Top + 1400.
                If MAUT = "3" Or MAUT = "4" Then
                    FramIndex.Visible = True
                    FramIndex.Left = FramDci.Left
                    FramIndex.Top = CInt(Label55.Top + ScrRate * 350)
                    FramIndex.Height = CInt(ScrRate * 500)
                    ' Index and wording frames share the decimal frame's width as two halves
                    ' separated by a 50 gap.
                    FramIndex.Width = CInt(FramDci.Width / 2)
                    FramIndex.Text = "索引順序"
                    For e = 0 To 1
                        FramIndex.Controls("OptIndex" & e).Visible = True
                        FramIndex.Controls("OptIndex" & e).Top = CInt(ScrRate * 150)
                        FramIndex.Controls("OptIndex" & e).Height = CInt(ScrRate * 275)
                        FramIndex.Controls("OptIndex" & e).Width = CInt(ScrRate2 * 1500)
                        FramIndex.Controls("OptIndex" & e).Left = CInt(ScrRate2 * 100 + e * ScrRate2 * 1500)
                    Next e
                    OptIndex0.Checked = True
                    OptIndex0.Text = "PI 序號"
                    OptIndex1.Text = "客戶原始序號"

                    FramWord.Visible = True
                    ' Starts at the half-way point of the decimal frame plus 50; its width is
                    ' reduced by the same 50 so both frames end together.
                    FramWord.Left = CInt(FramDci.Left + FramDci.Width / 2 + ScrRate2 * 50)
                    FramWord.Top = CInt(Label55.Top + ScrRate * 350)
                    FramWord.Height = CInt(ScrRate * 500)
                    FramWord.Width = CInt(FramDci.Width / 2 - ScrRate2 * 50)
                    FramWord.Text = "列印品名"
                    For e = 0 To 2
                        FramWord.Controls("OptWord" & e).Visible = True
                        FramWord.Controls("OptWord" & e).Top = CInt(ScrRate * 150)
                        FramWord.Controls("OptWord" & e).Height = CInt(ScrRate * 275)
                        FramWord.Controls("OptWord" & e).Width = CInt(ScrRate2 * 1000)
                        FramWord.Controls("OptWord" & e).Left = CInt(ScrRate2 * 100 + e * ScrRate2 * 1000)
                    Next e
                    OptWord0.Checked = True
                    OptWord0.Text = "PI 品名"
                    OptWord1.Text = "訂單品名"
                    OptWord2.Text = "押匯品名"

                    FramPiCsRec.Visible = True
                    FramPiCsRec.Left = FramDci.Left
                    ' Sits 500 below the index and wording row, which are 500 tall, so the rows
                    ' touch without overlap.
                    FramPiCsRec.Top = CInt(Label55.Top + ScrRate * 850)
                    FramPiCsRec.Height = CInt(ScrRate * 500)
                    FramPiCsRec.Width = FramDci.Width
                    FramPiCsRec.Text = "無數量者"
                    For e = 0 To 2
                        FramPiCsRec.Controls("OptPSRec" & e).Visible = True
                        FramPiCsRec.Controls("OptPSRec" & e).Top = CInt(ScrRate * 150)
                        FramPiCsRec.Controls("OptPSRec" & e).Height = CInt(ScrRate * 275)
                        FramPiCsRec.Controls("OptPSRec" & e).Width = CInt(ScrRate2 * 2000)
                        FramPiCsRec.Controls("OptPSRec" & e).Left = CInt(ScrRate2 * 300 + e * ScrRate2 * 2000)
                    Next e

                    ' Enquiry codes and QTPRNT default to printing zero-quantity lines; every
                    ' other code defaults to omitting them.
                    If ExpTableStru.PRTFORM = "PIENQ" Or ExpTableStru.PRTFORM = "QTENQ" Or ExpTableStru.PRTFORM = "QTPRNT" Then
                        OptPSRec1.Checked = True
                    Else
                        OptPSRec0.Checked = True
                    End If
                    OptPSRec0.Text = "零數量者不印表"
                    OptPSRec1.Text = "零數量者要印表"
                    OptPSRec2.Text = "詢價不印數量"
                End If
            Else
                '     如果是 PI , 選項要求公司英文抬頭
                Label50.Visible = True
                Label50.Text = "系統內定公司表頭代碼如右, 可於此修改 !"
                Label50.Left = CInt(ScrRate2 * 300)
                Label50.Top = CInt(ScrRate * 0)
                Label50.Height = CInt(ScrRate * 300)
                Label50.Width = CInt(ScrRate2 * 1200 * 3)
                Text50.Visible = True
                Text50.Top = Label50.Top
                Text50.Left = Label50.Left + Label50.Width
                Text50.Height = Label50.Height
                Text50.Width = CInt(ScrRate2 * 1500)
                ' Case RT gets its own header default and an NCM prompt defaulting to "N".
                ' ELLEVAN gets a tariff-number prompt defaulting to "Y". Both reuse Label510 and
                ' Text59 at the same position.
                If CaseType = "RT" Then
                    Text50.Text = "LEXUS"
                Else
                    Text50.Text = "A000"
                End If
                ' Allows 14 characters here against 8 in the STA/STB/STM branch.
                Text50.MaxLength = 14
                If CaseType = "RT" Then
                    Label510.Visible = True
                    Label510.Text = "加印NCM號碼(Y/N)"
                    ' The Y/N prompt continues the header row right of Text50, starting at 3900 +
                    ' 1500 = 5400 when ScrRate2 is 1, with its one-character box right after.
                    Label510.Left = Text50.Left + Text50.Width
                    Label510.Top = Text50.Top
                    Label510.Height = CInt(ScrRate * 300)
                    Label510.Width = CInt(ScrRate2 * 1200)
                    Text59.Visible = True
                    Text59.Top = Label510.Top
                    Text59.Left = Label510.Left + Label510.Width
                    Text59.Height = Label510.Height
                    Text59.Width = CInt(ScrRate2 * 300)
                    Text59.Text = "N"
                    Text59.MaxLength = 1
                End If
                ' A separate If rather than ElseIf; CaseType cannot equal both values, so at most
                ' one of the two prompts is set up.
                If CaseType = "ELLEVAN" Then
                    Label510.Visible = True
                    Label510.Text = "加印稅則編號(Y/N)"
                    Label510.Left = Text50.Left + Text50.Width
                    Label510.Top = Text50.Top
                    Label510.Height = CInt(ScrRate * 300)
                    Label510.Width = CInt(ScrRate2 * 1200)
                    Text59.Visible = True
                    Text59.Top = Label510.Top
                    Text59.Left = Label510.Left + Label510.Width
                    Text59.Height = Label510.Height
                    Text59.Width = CInt(ScrRate2 * 300)
                    Text59.Text = "Y"
                    Text59.MaxLength = 1
                End If

                '     選項要印甚麼號碼
                FramNbr.Visible = True
                ' With no Sign frame, the number frame starts 350 below the header row instead of
                ' 800.
                FramNbr.Top = CInt(Label50.Top + ScrRate * 350) '列印編號
                FramNbr.Left = CInt(ScrRate2 * 50)
                FramNbr.Height = CInt(ScrRate * 2200)
                FramNbr.Width = CInt(ScrRate2 * 3800)
                FramNbr.Text = "列印編號選項:"
                '     要印哪種廠牌型式
                FramBnd.Visible = True
                FramBnd.Top = FramNbr.Top
                FramBnd.Left = CInt(FramNbr.Left + FramNbr.Width + ScrRate2 * 50)
                FramBnd.Height = CInt(ScrRate * 1050)
                FramBnd.Width = CInt(ScrRate2 * 2700)
                FramBnd.Text = "廠牌型式選項:"
                '     要印哪種方式
                FramKind.Visible = True
                FramKind.Top = CInt(FramBnd.Top + FramBnd.Height + ScrRate * 100)
                FramKind.Left = FramBnd.Left
                FramKind.Height = CInt(ScrRate * 1050)
                FramKind.Width = CInt(ScrRate2 * 2700)
                FramKind.Text = "列印方式:"
                FramDci.Visible = True
                ' The decimal and document frames are placed with the same chained offsets as the
                ' other branch, so they move up by the same 450.
                FramDci.Top = CInt(FramNbr.Top + FramNbr.Height + ScrRate * 50) '小數點位數
                FramDci.Left = FramNbr.Left
                FramDci.Height = CInt(ScrRate * 500)
                FramDci.Width = CInt(FramNbr.Width + ScrRate2 * 50 + FramBnd.Width)
                FramDci.Text = "小數點位數"
                FramPrtKind.Visible = True
                FramPrtKind.Top = CInt(FramDci.Top + FramDci.Height + ScrRate * 50) '列印文件
                FramPrtKind.Left = FramDci.Left
                FramPrtKind.Height = CInt(ScrRate * 500)
                FramPrtKind.Width = FramDci.Width
                FramPrtKind.Text = "列印文件"
                ' Same single-pass layout of number, decimal and document options as the other
                ' branch; changes to option counts or spacing must be made in both.
                For e = 0 To 10
                    FramNbr.Controls("OptNbr" & e).Visible = True
                    If e < 6 Then
                        FramNbr.Controls("OptNbr" & e).Top = CInt(ScrRate * e * 300 + ScrRate * 250)
                        FramNbr.Controls("OptNbr" & e).Left = CInt(FramNbr.Left + ScrRate2 * 50)
                        FramNbr.Controls("OptNbr" & e).Width = CInt(ScrRate2 * 1650)
                        FramNbr.Controls("OptNbr" & e).Height = CInt(ScrRate * 290)
                    Else
                        ' Second-column rows restart at 250 for e = 6, matching the first column's
                        ' top row.
                        FramNbr.Controls("OptNbr" & e).Top = CInt(ScrRate * (e - 6) * 300 + ScrRate * 250)
                        FramNbr.Controls("OptNbr" & e).Left = CInt(FramNbr.Left + ScrRate2 * 1900)
                        FramNbr.Controls("OptNbr" & e).Width = CInt(ScrRate2 * 1650)
                        FramNbr.Controls("OptNbr" & e).Height = CInt(ScrRate * 290)
                    End If
                    If e < 5 Then
                        FramDci.Controls("OptDci" & e).Visible = True
                        FramDci.Controls("OptDci" & e).Top = CInt(ScrRate * 100)
                        FramDci.Controls("OptDci" & e).Left = CInt(ScrRate2 * e * 940 + ScrRate2 * 1000)
                        FramDci.Controls("OptDci" & e).Height = CInt(ScrRate * 290)
                        FramDci.Controls("OptDci" & e).Width = CInt(ScrRate2 * 940)
                    End If
                    If e < 3 Then
                        FramPrtKind.Controls("OptPrtKind" & e).Visible = True
                        FramPrtKind.Controls("OptPrtKind" & e).Height = CInt(ScrRate * 250)
                        FramPrtKind.Controls("OptPrtKind" & e).Width = CInt(FramPrtKind.Width / 3 - ScrRate2 * 100)
                        FramPrtKind.Controls("OptPrtKind" & e).Top = CInt(ScrRate * 150)
                        FramPrtKind.Controls("OptPrtKind" & e).Left = CInt(ScrRate2 * 200 + e * (FramPrtKind.Width / 3 - ScrRate2 * 100))
                    End If
                Next e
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
                ' Preselects the original-maker number option, as in the other branch.
                OptNbr1.Checked = True

                OptDci0.Text = "不要"
                OptDci1.Text = "一位"
                OptDci2.Text = "兩位"
                OptDci3.Text = "三位"
                OptDci4.Text = "四位"
                ' Same MDCI mapping as the other branch: unrecognized values fall to two places.
                If ExpTableStru.MDCI = "0" Then
                    OptDci0.Checked = True
                ElseIf ExpTableStru.MDCI = "1" Then
                    OptDci1.Checked = True
                ElseIf ExpTableStru.MDCI = "3" Then
                    OptDci3.Checked = True
                ElseIf ExpTableStru.MDCI = "4" Then
                    OptDci4.Checked = True
                Else
                    OptDci2.Checked = True
                End If

                ' Only ELBEFEN with PIFBND gets the factory-brand wording and defaults to printing
                ' the brand. Every other case defaults to not printing it.
                If CaseType = "ELBEFEN" And ExpTableStru.PRTFORM = "PIFBND" Then
                    FramBnd.Controls("OptBnd1").Visible = True
                    FramBnd.Controls("OptBnd1").Top = CInt(ScrRate * 250)
                    FramBnd.Controls("OptBnd1").Left = CInt(ScrRate2 * 100)
                    FramBnd.Controls("OptBnd1").Height = CInt(ScrRate * 300)
                    FramBnd.Controls("OptBnd1").Width = CInt(ScrRate2 * 2500)
                    OptBnd1.Text = "加印工廠廠牌"
                    FramBnd.Controls("OptBnd2").Visible = True
                    ' Uses OptBnd1.Top set just above, so the first option must be placed before
                    ' the second.
                    FramBnd.Controls("OptBnd2").Top = CInt(OptBnd1.Top + ScrRate * 400)
                    FramBnd.Controls("OptBnd2").Left = CInt(ScrRate2 * 100)
                    FramBnd.Controls("OptBnd2").Height = CInt(ScrRate * 300)
                    FramBnd.Controls("OptBnd2").Width = CInt(ScrRate2 * 2500)
                    OptBnd2.Text = "不加印工廠廠牌"
                    ' This combination is the only one that preselects printing the brand.
                    OptBnd1.Checked = True
                Else
                    FramBnd.Controls("OptBnd1").Visible = True
                    FramBnd.Controls("OptBnd1").Top = CInt(ScrRate * 250)
                    FramBnd.Controls("OptBnd1").Left = CInt(ScrRate2 * 100)
                    FramBnd.Controls("OptBnd1").Height = CInt(ScrRate * 300)
                    FramBnd.Controls("OptBnd1").Width = CInt(ScrRate2 * 2500)
                    OptBnd1.Text = "加印廠牌型式"
                    FramBnd.Controls("OptBnd2").Visible = True
                    FramBnd.Controls("OptBnd2").Top = CInt(OptBnd1.Top + ScrRate * 400)
                    FramBnd.Controls("OptBnd2").Left = CInt(ScrRate2 * 100)
                    FramBnd.Controls("OptBnd2").Height = CInt(ScrRate * 300)
                    FramBnd.Controls("OptBnd2").Width = CInt(ScrRate2 * 2500)
                    OptBnd2.Text = "不加印廠牌型式"
                    ' Every other case preselects not printing the brand.
                    OptBnd2.Checked = True
                End If

                FramKind.Controls("OptKind1").Visible = True
                FramKind.Controls("OptKind1").Top = CInt(ScrRate * 250)
                FramKind.Controls("OptKind1").Left = CInt(ScrRate2 * 100)
                FramKind.Controls("OptKind1").Height = CInt(ScrRate * 300)
                FramKind.Controls("OptKind1").Width = CInt(ScrRate2 * 2500)
                ' Unlike the other branch, PIFBND is grouped with PICPI and PIPRNT here, so it
                ' gets the original-price caption.
                If ExpTableStru.PRTFORM = "PICPI" Or ExpTableStru.PRTFORM = "PIPRNT" Or ExpTableStru.PRTFORM = "PIFBND" Then
                    OptKind1.Text = "印原價 PROFORMA "
                ElseIf ExpTableStru.PRTFORM = "QTPRNT" Then
                    OptKind1.Text = "加印 Minimum QT'Y"
                ElseIf ExpTableStru.PRTFORM = "PIENQ" Or ExpTableStru.PRTFORM = "QTENQ" Then
                    OptKind1.Text = "印全部工廠詢價單"
                ElseIf ExpTableStru.PRTFORM = "CNPIPRT" Then
                    OptKind1.Text = "印大陸價 PROFORMA "
                Else
                    OptKind1.Text = "無作用"
                End If
                FramKind.Controls("OptKind2").Visible = True
                ' Placed 400 below OptKind1, which must already be positioned.
                FramKind.Controls("OptKind2").Top = CInt(OptKind1.Top + ScrRate * 400)
                FramKind.Controls("OptKind2").Left = CInt(ScrRate2 * 100)
                FramKind.Controls("OptKind2").Height = CInt(ScrRate * 300)
                FramKind.Controls("OptKind2").Width = CInt(ScrRate2 * 2500)
                ' PIFBND also gets the UnderValue caption and the OptDocKind4-driven default in
                ' this branch.
                If ExpTableStru.PRTFORM = "PICPI" Or ExpTableStru.PRTFORM = "PIPRNT" Or ExpTableStru.PRTFORM = "PIMAIL" Or ExpTableStru.PRTFORM = "PIFBND" Then
                    OptKind2.Text = "印 UnderValue P/I"
                    If OptDocKind4.Checked Then
                        OptKind2.Checked = True
                    Else
                        OptKind1.Checked = True
                    End If
                ElseIf ExpTableStru.PRTFORM = "QTPRNT" Then
                    OptKind2.Text = "不印 Minimum QT'Y"
                    OptKind1.Checked = True
                ElseIf ExpTableStru.PRTFORM = "PIENQ" Or ExpTableStru.PRTFORM = "QTENQ" Then
                    OptKind2.Text = "印某家工廠詢價單"
                    OptKind1.Checked = True
                Else
                    OptKind2.Text = "無作用"
                    OptKind1.Checked = True
                End If
                ' MAUT 0 or 1 disables the UnderValue option; if OptDocKind4 made it the checked
                ' option above, it stays checked while disabled.
                If MAUT = "0" Or MAUT = "1" Then
                    OptKind2.Enabled = False
                End If
                If ExpTableStru.PRTFORM = "CNPIPRT" Or ExpTableStru.PRTFORM = "PIPRNT" Or ExpTableStru.PRTFORM = "PIFBND" Or ExpTableStru.PRTFORM = "PIENQ" Or ExpTableStru.PRTFORM = "PIPFT" Then
                    OptPrtKind0.Text = "印官式發票"
                Else
                    OptPrtKind0.Text = "印報價單"
                End If
                OptPrtKind1.Text = "印工廠詢價單"
                OptPrtKind2.Text = "印毛利分析表"
                If ExpTableStru.PRTFORM = "PIENQ" Or ExpTableStru.PRTFORM = "QTENQ" Then
                    OptPrtKind1.Checked = True
                ElseIf ExpTableStru.PRTFORM = "PIPFT" Or ExpTableStru.PRTFORM = "QTPFT" Then
                    OptPrtKind2.Checked = True
                Else
                    OptPrtKind0.Checked = True
                End If

                ' MAUT 0 or 1 also disables the enquiry and profit documents; for enquiry or
                ' profit codes the option preselected above stays checked while disabled.
                If MAUT = "0" Or MAUT = "1" Then
                    OptPrtKind1.Enabled = False
                    OptPrtKind2.Enabled = False
                End If

                CmdPrtSend.Visible = True
                ' Same MAUT-driven button offsets as the other branch, reserving 1000 extra for
                ' the MAUT 3 or 4 frames.
                If MAUT = "3" Or MAUT = "4" Then
                    CmdPrtSend.Top = CInt(FramPrtKind.Top + ScrRate * 1900)
                Else
                    CmdPrtSend.Top = CInt(FramPrtKind.Top + ScrRate * 900)
                End If
                CmdPrtSend.Left = FramDci.Left
                CmdPrtSend.Height = CInt(ScrRate * 400)
                ' Same fifths split as the other branch, so the three buttons together span the
                ' document frame's width.
                CmdPrtSend.Width = CInt(FramPrtKind.Width / 5 * 2.5)
                CmdPrtSend.Text = "選好後, 請在這裏點一下開始做"
                CmdPrtMore.Visible = True
                CmdPrtMore.Top = CmdPrtSend.Top
                CmdPrtMore.Left = CInt(CmdPrtSend.Left + CmdPrtSend.Width)
                CmdPrtMore.Height = CInt(ScrRate * 400)
                CmdPrtMore.Width = CInt(FramPrtKind.Width / 5 * 1.2)
                CmdPrtMore.Text = "進階選項"
                CmdReturn.Visible = True
                If MAUT = "3" Or MAUT = "4" Then
                    CmdReturn.Top = CInt(FramPrtKind.Top + ScrRate * 1900)
                Else
                    CmdReturn.Top = CInt(FramPrtKind.Top + ScrRate * 900)
                End If
                CmdReturn.Left = CInt(FramPrtKind.Left + CmdPrtSend.Width + CmdPrtMore.Width)
                CmdReturn.Height = CInt(ScrRate * 400)
                CmdReturn.Width = CInt(FramPrtKind.Width / 5 * 1.3)
                CmdReturn.Text = "回前一畫面"
                Label55.Visible = True
                If MAUT = "3" Or MAUT = "4" Then
                    ' Both offsets again leave the height prompt 500 below FramPrtKind.Top.
                    Label55.Top = CInt(CmdPrtSend.Top - ScrRate * 1400)
                Else
                    Label55.Top = CInt(CmdPrtSend.Top - ScrRate * 400)
                End If
                Label55.Left = CInt(ScrRate2 * 300)
                Label55.Width = CInt(ScrRate2 * 1200 * 3)
                Label55.Height = CInt(ScrRate * 300)
                Label55.Text = "系統內定印表高度如右 , 可於此修改 !"
                Text55.Visible = True
                Text55.Top = Label55.Top
                Text55.Left = Label55.Left + Label55.Width
                Text55.Height = Label55.Height
                Text55.Width = CInt(ScrRate2 * 1500)
                ' Default print height as text, same as the other branch.
                Text55.Text = 14000

                ' Extra index, wording and zero-quantity frames only for MAUT 3 or 4, laid out
                ' exactly as in the other branch relative to Label55.
                If MAUT = "3" Or MAUT = "4" Then
                    FramIndex.Visible = True
                    FramIndex.Left = FramDci.Left
                    FramIndex.Top = CInt(Label55.Top + ScrRate * 350)
                    FramIndex.Height = CInt(ScrRate * 500)
                    FramIndex.Width = CInt(FramDci.Width / 2)
                    FramIndex.Text = "索引順序"
                    For e = 0 To 1
                        FramIndex.Controls("OptIndex" & e).Visible = True
                        FramIndex.Controls("OptIndex" & e).Top = CInt(ScrRate * 150)
                        FramIndex.Controls("OptIndex" & e).Height = CInt(ScrRate * 275)
                        FramIndex.Controls("OptIndex" & e).Width = CInt(ScrRate2 * 1500)
                        FramIndex.Controls("OptIndex" & e).Left = CInt(ScrRate2 * 100 + e * ScrRate2 * 1500)
                    Next e
                    OptIndex0.Checked = True
                    OptIndex0.Text = "PI 序號"
                    OptIndex1.Text = "客戶原始序號"

                    FramWord.Visible = True
                    ' Right half of the decimal frame's width, offset by the 50 gap.
                    FramWord.Left = CInt(FramDci.Left + FramDci.Width / 2 + ScrRate2 * 50)
                    FramWord.Top = CInt(Label55.Top + ScrRate * 350)
                    FramWord.Height = CInt(ScrRate * 500)
                    FramWord.Width = CInt(FramDci.Width / 2 - ScrRate2 * 50)
                    FramWord.Text = "列印品名"
                    For e = 0 To 2
                        FramWord.Controls("OptWord" & e).Visible = True
                        FramWord.Controls("OptWord" & e).Top = CInt(ScrRate * 150)
                        FramWord.Controls("OptWord" & e).Height = CInt(ScrRate * 275)
                        FramWord.Controls("OptWord" & e).Width = CInt(ScrRate2 * 1000)
                        FramWord.Controls("OptWord" & e).Left = CInt(ScrRate2 * 100 + e * ScrRate2 * 1000)
                    Next e
                    OptWord0.Checked = True
                    OptWord0.Text = "PI 品名"
                    OptWord1.Text = "訂單品名"
                    OptWord2.Text = "押匯品名"

                    FramPiCsRec.Visible = True
                    FramPiCsRec.Left = FramDci.Left
                    ' Second row under the index and wording frames, spanning the full
                    ' decimal-frame width.
                    FramPiCsRec.Top = CInt(Label55.Top + ScrRate * 850)
                    FramPiCsRec.Height = CInt(ScrRate * 500)
                    FramPiCsRec.Width = FramDci.Width
                    FramPiCsRec.Text = "無數量者"
                    For e = 0 To 2
                        FramPiCsRec.Controls("OptPSRec" & e).Visible = True
                        FramPiCsRec.Controls("OptPSRec" & e).Top = CInt(ScrRate * 150)
                        FramPiCsRec.Controls("OptPSRec" & e).Height = CInt(ScrRate * 275)
                        FramPiCsRec.Controls("OptPSRec" & e).Width = CInt(ScrRate2 * 2000)
                        FramPiCsRec.Controls("OptPSRec" & e).Left = CInt(ScrRate2 * 300 + e * ScrRate2 * 2000)
                    Next e

                    ' Enquiry codes and QTPRNT default to printing zero-quantity lines; others
                    ' default to leaving them out.
                    If ExpTableStru.PRTFORM = "PIENQ" Or ExpTableStru.PRTFORM = "QTENQ" Or ExpTableStru.PRTFORM = "QTPRNT" Then
                        OptPSRec1.Checked = True
                    Else
                        OptPSRec0.Checked = True
                    End If
                    OptPSRec0.Text = "零數量者不印表"
                    OptPSRec1.Text = "零數量者要印表"
                    OptPSRec2.Text = "詢價不印數量"
                End If
            End If
        End If
    End Sub
End Class
