' Lays out and presets the print and export options screen for packing lists and invoice-type
' documents, picking one of four layouts from ProSinMdl01.CaseType ("RT" or not) and from whether
' ExpTableStru.PRTFORM names a packing form. PkInvPrtKind calls ControlHide first, then positions
' the shown frames, option buttons, text boxes and buttons, sets captions, checks one default per
' option group and finally focuses Text50. Tops and heights scale by ScrRate, lefts and widths by
' ScrRate2, and most frames take their Top from the one above, so the screen forms a top-to-bottom
' chain. Defaults come from ProSinMdl01, ExpTableStru and members such as MOTODR and TaxIndex.
Partial Public Class ExpPkinvPB
    Inherits System.Windows.Forms.Form

    '建立 印表選項 PACKING土表
    Sub PkInvPrtKind()
        ' Shared counter for every For loop below; each loop resets it, so no value carries over
        ' from one control group to the next.
        Dim I As Integer
        ' Runs before any layout, so each control this method does not set keeps whatever state
        ' ControlHide leaves it in.
        ControlHide()
        ' An exact string match (case-sensitive under the default Option Compare Binary), so any
        ' other CaseType, including an empty one, falls to the second pair of layouts, the only
        ' ones that also show the totals lines at the bottom.
        If ProSinMdl01.CaseType = "RT" Then
            ' Packing forms for RT. VB's Or does not short-circuit, so all four comparisons run;
            ' with no match (for example "INPRNT" or "QTEXCEL") the invoice, proforma, quotation
            ' and price-list layout in the Else part is used instead.
            If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" _
                        Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                ' Form geometry: Top and Height scale with ScrRate, Left and Width with ScrRate2,
                ' so with both at 1 the window is 7800 wide and 7000 high at (1200, 500). The same
                ' pairing of factor and axis holds for every control below.
                Top = ScrRate * 500
                Left = ScrRate2 * 1200
                Height = ScrRate * 7000
                Width = ScrRate2 * 7800
                If ExpTableStru.PRTFORM = "WTPRNT" Then
                    Text = "重 量 表資料印表"
                End If
                ' Only PKPRNT and MEXICOPK set a caption here; for PKMAIL and PKEXCEL the form
                ' keeps whatever Text it already had.
                If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                    Text = "裝 箱 單資料印表"
                End If
                ' Each setting row is a label plus a text box that copies the label's Top and
                ' Height and starts at its right edge: 550 + 3900 puts Text50 at 4450 (times
                ' ScrRate2), and its 1500 width ends it at 5950.
                Label50.Visible = True
                Label50.Text = "系統內定公司表頭代碼如右, 可於此修改 !"
                Label50.Left = ScrRate2 * 550
                Label50.Top = ScrRate * 0
                Label50.Height = ScrRate * 275
                Label50.Width = ScrRate2 * 3900
                Text50.Visible = True
                Text50.Top = Label50.Top
                Text50.Left = Label50.Left + Label50.Width
                Text50.Height = Label50.Height
                Text50.Width = ScrRate2 * 1500
                ' Default header code. MaxLength caps only what the user types; text assigned from
                ' code, as here, is not cut to 8 characters.
                Text50.Text = "IXLARIA"
                Text50.MaxLength = 8
                Label51.Visible = True
                ' Rows step down by 350 with a label height of 275, leaving a 75 gap; the five
                ' rows land at 0, 350, 700, 1050 and 1400 (times ScrRate).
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
                ' Defaults for the carton and weight unit names follow, capped at 15 and 3 typed
                ' characters; "KGS" already fills its 3.
                Text51.Text = "CARTON"
                Text51.MaxLength = 15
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
                Text52.MaxLength = 3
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
                ' The Integer 14000 is converted implicitly to the string "14000" as the default
                ' print height, so Text53.Text holds text, not a number.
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
                Text54.MaxLength = 14
                ' Number 1 and number 2 start from ExpTableStru.MACODR and MOTODR, each capped at
                ' 14 typed characters. Text55 sits after Text54 with a 50 gap: 4450 + 1500 + 50 =
                ' 6000, ending at 7500 inside the 7800-wide form.
                Text54.Text = ExpTableStru.MACODR

                Text55.Visible = True
                Text55.Top = Label54.Top
                Text55.Left = Label54.Left + Label54.Width + Text54.Width + ScrRate2 * 50
                Text55.Height = Label54.Height
                Text55.Width = ScrRate2 * 1500
                Text55.MaxLength = 14
                Text55.Text = MOTODR

                ' The numbering frame starts one row step below the Label54 row: 1400 + 350 = 1750
                ' (times ScrRate). Its 2400 height is shared by FramDes and matched by the brand
                ' and volume frames stacked on the right.
                FramNbr.Visible = True
                FramNbr.Top = Label54.Top + ScrRate * 350
                FramNbr.Left = ScrRate2 * 50
                FramNbr.Height = ScrRate * 2400
                FramNbr.Width = ScrRate2 * 3800
                FramNbr.Text = "編號選項"
                ' OptNbr0 to OptNbr21 are fetched by name from FramNbr.Controls, so each must be a
                ' direct child of FramNbr with exactly that name; otherwise Item returns Nothing
                ' and the property set throws. The loop splits them into three columns: 0-6, 7-14
                ' and 15-21.
                For I = 0 To 21
                    If I <= 6 Then
                        ' In RT packing only OptNbr0, 2, 5, 6 and 8 stay visible; 1, 3 and 4 in
                        ' this column, every other second-column option and the whole third column
                        ' are hidden but still sized and captioned.
                        If I = 1 Or I = 3 Or I = 4 Then
                            FramNbr.Controls.Item("OptNbr" & I).Visible = False
                        Else
                            FramNbr.Controls.Item("OptNbr" & I).Visible = True
                        End If
                        ' First-column rows start 300 down to clear the frame caption and step by
                        ' 275: I = 6 gives 6 * 275 + 300 = 1950, ending at 2225 inside the
                        ' 2400-high frame.
                        FramNbr.Controls.Item("OptNbr" & I).Top = ScrRate * I * 275 + 300 * ScrRate
                        ' The frame's own Left (50) is added to a child Left that is measured
                        ' inside the frame, so this column sits at 50 + 50 = 100 and the second at
                        ' 50 + 1250 = 1300 (times ScrRate2).
                        FramNbr.Controls.Item("OptNbr" & I).Left = FramNbr.Left + 50 * ScrRate2
                        FramNbr.Controls.Item("OptNbr" & I).Width = ScrRate2 * 1200
                        FramNbr.Controls.Item("OptNbr" & I).Height = ScrRate * 275
                    ElseIf (I > 6 And I <= 14) Then
                        If I = 8 Then
                            FramNbr.Controls.Item("OptNbr" & I).Visible = True
                        Else
                            FramNbr.Controls.Item("OptNbr" & I).Visible = False
                        End If
                        ' Second and third columns start only 20 down: OptNbr8, the one visible
                        ' here, gets (8 - 7) * 275 + 20 = 295 (times ScrRate).
                        FramNbr.Controls.Item("OptNbr" & I).Top = ScrRate * ((I - 7) * 275) + 20 * ScrRate
                        FramNbr.Controls.Item("OptNbr" & I).Left = FramNbr.Left + 1250 * ScrRate2
                        FramNbr.Controls.Item("OptNbr" & I).Width = ScrRate2 * 1200
                        FramNbr.Controls.Item("OptNbr" & I).Height = ScrRate * 275
                    Else
                        FramNbr.Controls.Item("OptNbr" & I).Visible = False
                        FramNbr.Controls.Item("OptNbr" & I).Top = ScrRate * ((I - 15) * 275) + 20 * ScrRate
                        FramNbr.Controls.Item("OptNbr" & I).Left = FramNbr.Left + 2450 * ScrRate2
                        FramNbr.Controls.Item("OptNbr" & I).Width = ScrRate2 * 1200
                        FramNbr.Controls.Item("OptNbr" & I).Height = ScrRate * 275
                    End If
                Next
                ' Captions are set after the loop for all 22 options, including hidden ones; the
                ' loop handles only visibility and position.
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
                ' Default numbering is OptNbr2. With AutoCheck on, the RadioButton default,
                ' checking one button unchecks the others in the same container, so one FramNbr
                ' option ends up selected.
                OptNbr2.Checked = True
                ' The description frame sits to the right of FramNbr with a 50 gap: 50 + 3800 + 50
                ' = 3900 (times ScrRate2), width 1400.
                FramDes.Visible = True
                FramDes.Top = FramNbr.Top
                FramDes.Left = FramNbr.Left + FramNbr.Width + 50 * ScrRate2
                FramDes.Height = ScrRate * 2400
                FramDes.Width = ScrRate2 * 1400
                FramDes.Text = "品名選項"
                ' Four description options spaced 500 apart from 300: OptDes3 lands at 1800 and
                ' ends at 2100 within the 2400 frame. The invoice layouts use a 450 step instead.
                For I = 0 To 3
                    FramDes.Controls.Item("OptDes" & I).Visible = True
                    FramDes.Controls.Item("OptDes" & I).Left = ScrRate2 * 50
                    FramDes.Controls.Item("OptDes" & I).Top = ScrRate * 300 + I * 500 * ScrRate
                    FramDes.Controls.Item("OptDes" & I).Width = ScrRate2 * 1200
                    FramDes.Controls.Item("OptDes" & I).Height = ScrRate * 300
                Next
                OptDes0.Text = "官票品名"
                OptDes1.Text = "押匯品名"
                OptDes2.Text = "JALRINEX 品名"
                OptDes3.Text = "下單品名"
                OptDes0.Checked = True
                ' The brand frame completes the top row: 3900 + 1400 + 50 = 5350, so with its 1800
                ' width it ends at 7150 (times ScrRate2).
                FramBnd.Visible = True
                FramBnd.Top = FramNbr.Top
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
                ' Default is not to print the brand type.
                OptBnd2.Checked = True

                ' The volume frame stacks under FramBnd in the same column, 100 below it: 1000 +
                ' 100 + 1300 = 2400, so the right column ends level with FramNbr.
                FramKind.Visible = True
                FramKind.Top = FramBnd.Top + FramBnd.Height + 100 * ScrRate
                FramKind.Left = FramBnd.Left
                FramKind.Height = ScrRate * 1300
                FramKind.Width = ScrRate2 * 1800
                FramKind.Text = "材積選項"
                OptKind1.Visible = True
                OptKind1.Top = ScrRate * 250
                OptKind1.Left = ScrRate2 * 50
                OptKind1.Height = ScrRate * 300
                OptKind1.Width = ScrRate2 * 1700
                If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" _
                        Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                    OptKind1.Text = "要顯示材積 !!"
                End If
                ' Showing volume is the default for the packing list.
                OptKind1.Checked = True
                OptKind2.Visible = True
                OptKind2.Top = OptKind1.Top + 400 * ScrRate
                OptKind2.Left = ScrRate2 * 50
                OptKind2.Height = ScrRate * 300
                OptKind2.Width = ScrRate2 * 1700
                If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" _
                        Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                    OptKind2.Text = "不要顯示材積 !"
                End If
                ' The box-number letter frame sits 50 below the numbering frame, at 1750 + 2400 +
                ' 50 = 4200 (times ScrRate) in this layout.
                FramOmk.Visible = True
                FramOmk.Top = FramNbr.Top + FramNbr.Height + 50 * ScrRate
                FramOmk.Width = ScrRate2 * 7000
                FramOmk.Left = ScrRate2 * 50
                FramOmk.Height = ScrRate * 500
                FramOmk.Text = "箱號附加字母選項"
                ' Default puts the extra letter after the box number.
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
                FrameRmk.Top = FramOmk.Top + FramOmk.Height + 50 * ScrRate
                FrameRmk.Left = FramOmk.Left
                FrameRmk.Width = FramOmk.Width
                FrameRmk.Height = ScrRate * 400
                FrameRmk.Text = "REMARK 選項"
                ' OptRmk0 and OptRmk1 are fetched by name and laid side by side 2800 apart:
                ' OptRmk1 starts at 100 + 2800 = 2900 (times ScrRate2).
                For I = 0 To 1
                    FrameRmk.Controls.Item("OptRmk" & I).Visible = True
                    FrameRmk.Controls.Item("OptRmk" & I).Top = ScrRate * 150
                    FrameRmk.Controls.Item("OptRmk" & I).Height = ScrRate * 275
                    FrameRmk.Controls.Item("OptRmk" & I).Width = ScrRate2 * 2800
                    FrameRmk.Controls.Item("OptRmk" & I).Left = ScrRate2 * 100 + I * 2800 * ScrRate2
                Next
                ' Default is not to print REMARK.
                OptRmk1.Checked = True
                OptRmk0.Text = "要印 REMARK "
                OptRmk1.Text = "不印 REMARK"
                ' The serial-number frame appears only when MAUT is "3" or "4"; for any other
                ' value it is not touched here and keeps whatever state it had on entry.
                If ProSinMdl01.MAUT = "3" Or ProSinMdl01.MAUT = "4" Then
                    FramIndex.Visible = True
                    FramIndex.Top = FrameRmk.Top + FrameRmk.Height + 50 * ScrRate
                    FramIndex.Left = FrameRmk.Left
                    FramIndex.Width = FrameRmk.Width
                    FramIndex.Height = ScrRate * 400
                    FramIndex.Text = "序號選項"
                    For I = 0 To 1
                        FramIndex.Controls.Item("OptIndex" & I).Visible = True
                        FramIndex.Controls.Item("OptIndex" & I).Top = ScrRate * 150
                        FramIndex.Controls.Item("OptIndex" & I).Height = ScrRate * 275
                        FramIndex.Controls.Item("OptIndex" & I).Width = ScrRate2 * 2800
                        FramIndex.Controls.Item("OptIndex" & I).Left = ScrRate2 * 100 + I * 2800 * ScrRate2
                    Next
                    ' In RT packing only two serial options are offered and the customer's
                    ' original serial is the default; the non-RT layouts add a third and default
                    ' to the PI serial.
                    OptIndex1.Checked = True
                    OptIndex0.Text = "PI 序號"
                    OptIndex1.Text = "客戶原始序號"
                End If
                FramPaper.Visible = True
                ' Paper and button rows use fixed offsets from FramOmk rather than chaining off
                ' FramIndex, so they stay put whether FramIndex shows or not. From FramOmk.Top:
                ' FrameRmk 550 to 950, FramIndex 1000 to 1400, FramPaper 1500 to 1900, buttons
                ' from 2000; with FramOmk at 4200 the buttons end at 6600 in a 7000-high form.
                FramPaper.Top = FramOmk.Top + 1500 * ScrRate
                FramPaper.Left = FramNbr.Left
                FramPaper.Width = FramNbr.Width + FramDes.Width + FramBnd.Width
                FramPaper.Height = ScrRate * 400
                FramPaper.Text = "紙張選項"
                ' The indexed lookup sets Top to 50 and the width, but the fixed OptPaper0 and
                ' OptPaper1 lines in the same pass then set Top to 150, so both end at 150; their
                ' Left values are likewise reassigned on every pass.
                For I = 0 To 1
                    FramPaper.Controls.Item("OptPaper" & I).Visible = True
                    FramPaper.Controls.Item("OptPaper" & I).Top = ScrRate * 50
                    ' Each paper option gets half the frame less 150: FramPaper.Width is 3800 +
                    ' 1400 + 1800 = 7000, giving (7000 - 150) / 2 = 3425 (times ScrRate2).
                    ' OptPaper1 starts at (7000 - 250) / 2 = 3375.
                    FramPaper.Controls.Item("OptPaper" & I).Width = (FramPaper.Width - ScrRate2 * 150) / 2
                    OptPaper0.Top = ScrRate * 150
                    OptPaper0.Left = FramPaper.Left + ScrRate2 * 100
                    OptPaper1.Top = ScrRate * 150
                    OptPaper1.Left = (FramPaper.Width - ScrRate2 * 250) / 2
                Next
                OptPaper0.Text = "噴墨/雷射 A4 紙"
                OptPaper1.Text = "點陣式 LETTER 紙"
                ' A4 on an inkjet or laser printer is the default paper.
                OptPaper0.Checked = True


                CmdPrtSend.Visible = True
                CmdPrtSend.Top = FramOmk.Top + 2000 * ScrRate
                CmdPrtSend.Left = FramNbr.Left
                CmdPrtSend.Height = ScrRate * 400
                ' The three buttons share FramNbr plus FramDes plus 100, that is 5300, split 2.2 :
                ' 0.8 over thirds: CmdPrtSend about 3886.7 and CmdPrtMore about 1413.3 (times
                ' ScrRate2), rounded when stored in the Integer Width. CmdReturn then takes
                ' FramBnd's 1800, so the row runs from 50 to 7150.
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
             Else
                ' RT non-packing forms use the same 7800 by 7000 window; only the PRTFORM values
                ' tested below change the caption, and any other keeps the current one.
                Top = ScrRate * 500
                Left = ScrRate2 * 1200
                Height = ScrRate * 7000
                Width = ScrRate2 * 7800
                If ExpTableStru.PRTFORM = "INPRNT" Then
                    Text = "商 業 發 票 資料 轉 WORD"
                End If
                If ExpTableStru.PRTFORM = "INMAIL" Then
                    Text = "商 業 發 票 傳 WORD E-MAIL"
                End If
                ' PIFBND shares the invoice-to-EXCEL caption in RT; outside RT it instead selects
                ' the default brand option.
                If ExpTableStru.PRTFORM = "INEXCEL" Or ExpTableStru.PRTFORM = "PIFBND" Then
                    Text = "商 業 發 票 資料 轉 EXCEL"
                End If
                If ExpTableStru.PRTFORM = "PIPRT" Then
                    Text = "SHIPPING PROFORMA 資料 轉 WORD"
                End If
                If ExpTableStru.PRTFORM = "PIMAIL" Then
                    Text = "SHIPPING PROFORMA 傳 WORD E-MAIL"
                End If
                If ExpTableStru.PRTFORM = "PIEXCEL" Or ExpTableStru.PRTFORM = "MEXICOPI" Then
                    Text = "SHIPPING PROFORMA 資料 轉 EXCEL"
                End If
                If ExpTableStru.PRTFORM = "QTPRT" Then
                    Text = "QUOTATION 資料 轉 WORD"
                End If
                If ExpTableStru.PRTFORM = "QTMAIL" Then
                    Text = "QUOTATION 傳 WORD E-MAIL"
                End If
                If ExpTableStru.PRTFORM = "QTEXCEL" Then
                    Text = "QUOTATION 資料 轉 EXCEL"
                End If
                If ExpTableStru.PRTFORM = "PRCPRT" Then
                    Text = "PRICE LIST 資料 轉 WORD"
                End If
                If ExpTableStru.PRTFORM = "PRCMAIL" Then
                    Text = "PRICE LIST 傳 WORD E-MAIL"
                End If
                If ExpTableStru.PRTFORM = "PRCEXCEL" Then
                    Text = "PRICE LIST 資料 轉 EXCEL"
                End If
                Label50.Visible = True
                Label50.Text = "系統內定公司表頭代碼如右, 可於此修改 !"
                Label50.Left = ScrRate2 * 550
                Label50.Top = ScrRate * 0
                ' Row heights here are 300 rather than the 275 of the RT packing layout, while the
                ' 350 step stays the same, so the gap shrinks to 50.
                Label50.Height = ScrRate * 300
                Label50.Width = ScrRate2 * 3900
                Text50.Visible = True
                Text50.Top = Label50.Top
                Text50.Left = Label50.Left + Label50.Width
                Text50.Height = Label50.Height
                Text50.Width = ScrRate2 * 1500
                Text50.Text = "IXLARIA"
                Text50.MaxLength = 8
                ' The NCM prompt continues the first row to the right of Text50: the label at 4450
                ' + 1500 = 5950, the one-character box at 5950 + 1000 + 50 = 7000, ending at 7300
                ' (times ScrRate2).
                Label58.Visible = True
                Label58.Text = "是否轉NCM(Y/N)"
                Label58.Left = Text50.Left + Text50.Width
                Label58.Top = ScrRate * 0
                Label58.Height = ScrRate * 300
                Label58.Width = ScrRate2 * 1000

                Text58.Visible = True
                Text58.Top = Label58.Top
                Text58.Left = Label58.Left + Label58.Width + ScrRate2 * 50
                Text58.Height = Label50.Height
                Text58.Width = ScrRate2 * 300
                Text58.MaxLength = 1
                ' Defaults to "N"; MaxLength 1 limits typing to a single character, but nothing
                ' here checks that it is Y or N.
                Text58.Text = "N"

                Label53.Visible = True
                ' Without the carton and weight rows, the height row moves up to 350, Label54 to
                ' 700 and FramNbr to 1050 (times ScrRate), 700 higher than in RT packing.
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
                Label54.Text = "INVOICE 顯示編號1/2如右, 可於此修改 !"
                Text54.Visible = True
                Text54.Top = Label54.Top
                Text54.Left = Label54.Left + Label54.Width
                Text54.Height = Label54.Height
                Text54.Width = ScrRate2 * 1500
                Text54.MaxLength = 14
                Text54.Text = ExpTableStru.MACODR

                Text55.Visible = True
                Text55.Top = Label54.Top
                Text55.Left = Label54.Left + Label54.Width + Text54.Width + ScrRate2 * 50
                Text55.Height = Label54.Height
                Text55.Width = ScrRate2 * 1500
                Text55.MaxLength = 14
                Text55.Text = MOTODR


                FramNbr.Visible = True
                FramNbr.Top = Label54.Top + 350 * ScrRate
                FramNbr.Left = ScrRate2 * 50
                FramNbr.Height = ScrRate * 2400
                FramNbr.Width = ScrRate2 * 3800
                FramNbr.Text = "編號選項"
                For I = 0 To 21
                    If I <= 6 Then
                        If I = 1 Or I = 3 Or I = 4 Then
                            FramNbr.Controls.Item("OptNbr" & I).Visible = False
                        Else
                            FramNbr.Controls.Item("OptNbr" & I).Visible = True
                        End If

                        FramNbr.Controls.Item("OptNbr" & I).Top = ScrRate * I * 275 + 300 * ScrRate
                        FramNbr.Controls.Item("OptNbr" & I).Left = FramNbr.Left + 50 * ScrRate2
                        FramNbr.Controls.Item("OptNbr" & I).Width = ScrRate2 * 1200
                        FramNbr.Controls.Item("OptNbr" & I).Height = ScrRate * 275
                    ElseIf (I > 6 And I <= 14) Then
                        If I = 8 Then
                            FramNbr.Controls.Item("OptNbr" & I).Visible = True
                        Else
                            FramNbr.Controls.Item("OptNbr" & I).Visible = False
                        End If
                        FramNbr.Controls.Item("OptNbr" & I).Top = ScrRate * ((I - 7) * 275) + 20 * ScrRate
                        FramNbr.Controls.Item("OptNbr" & I).Left = FramNbr.Left + 1250 * ScrRate2
                        FramNbr.Controls.Item("OptNbr" & I).Width = ScrRate2 * 1200
                        FramNbr.Controls.Item("OptNbr" & I).Height = ScrRate * 275
                    Else
                        FramNbr.Controls.Item("OptNbr" & I).Visible = False
                        FramNbr.Controls.Item("OptNbr" & I).Top = ScrRate * ((I - 15) * 275) + 20 * ScrRate
                        FramNbr.Controls.Item("OptNbr" & I).Left = FramNbr.Left + 2450 * ScrRate2
                        FramNbr.Controls.Item("OptNbr" & I).Width = ScrRate2 * 1200
                        FramNbr.Controls.Item("OptNbr" & I).Height = ScrRate * 275
                    End If
                    ' The five decimal-place options are placed inside the same loop for I 0 to 4.
                    ' FramDci itself is positioned only later, which does not matter because child
                    ' coordinates are relative to their frame.
                    If I < 5 Then
                        FramDci.Controls.Item("OptDci" & I).Visible = True
                        FramDci.Controls.Item("OptDci" & I).Top = ScrRate * 150
                        ' Decimal options are 940 wide side by side from 1500: OptDci4 starts at 4
                        ' * 940 + 1500 = 5260 and ends at 6200, inside the 7300-wide frame.
                        FramDci.Controls.Item("OptDci" & I).Left = ScrRate2 * I * 940 + 1500 * ScrRate2
                        FramDci.Controls.Item("OptDci" & I).Height = ScrRate * 250
                        FramDci.Controls.Item("OptDci" & I).Width = ScrRate2 * 940
                    End If

                Next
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
                OptNbr2.Checked = True
                FramDes.Visible = True
                FramDes.Top = FramNbr.Top
                FramDes.Left = FramNbr.Left + FramNbr.Width + 50 * ScrRate2
                FramDes.Height = ScrRate * 2400
                FramDes.Width = ScrRate2 * 1400
                FramDes.Text = "品名選項"
                For I = 0 To 3
                    FramDes.Controls.Item("OptDes" & I).Visible = True
                    FramDes.Controls.Item("OptDes" & I).Left = ScrRate2 * 50
                    ' A 450 step here: OptDes3 sits at 300 + 3 * 450 = 1650.
                    FramDes.Controls.Item("OptDes" & I).Top = ScrRate * 300 + I * 450 * ScrRate
                    FramDes.Controls.Item("OptDes" & I).Width = ScrRate2 * 1200
                    FramDes.Controls.Item("OptDes" & I).Height = ScrRate * 300
                Next
                OptDes0.Text = "P/I 品名"
                OptDes1.Text = "押匯品名"
                OptDes2.Text = "JALRINEX 品名"
                OptDes3.Text = "訂單品名"
                OptDes0.Checked = True
                FramBnd.Visible = True
                FramBnd.Top = FramNbr.Top
                '下面我們將要改變品名, 廠牌, 與材積組的左與上邊界
                FramBnd.Left = FramDes.Left + FramDes.Width + 50 * ScrRate2
                ' The brand frame is shorter here (850) and its second option only 275 below the
                ' first, leaving room under it for the taller price frame.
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
                ' The price frame starts 50 below the brand frame, at FramNbr.Top + 900, and is
                ' 1500 high.
                FramKind.Top = FramBnd.Top + FramBnd.Height + 50 * ScrRate
                FramKind.Left = FramBnd.Left
                FramKind.Height = ScrRate * 1500
                FramKind.Width = ScrRate2 * 1800
                FramKind.Text = "單價選項"
                ' On RT invoices the JALRINEX and UNDER price choices are hidden, and deal price
                ' (OptKind3) is the default.
                OptKind1.Visible = False
                OptKind1.Top = ScrRate * 250
                OptKind1.Left = ScrRate2 * 50
                OptKind1.Height = ScrRate * 250
                OptKind1.Width = ScrRate2 * 1400
                OptKind1.Text = "*報關[JALRINEX]價"
                OptKind2.Top = OptKind1.Top + 275 * ScrRate
                OptKind2.Left = ScrRate2 * 50
                OptKind2.Height = ScrRate * 250
                OptKind2.Width = ScrRate2 * 1400
                OptKind2.Text = "押 匯 價"

                OptKind3.Visible = True
                ' Tops are computed even for the hidden options, so the visible deal-price option
                ' keeps the third slot: 250 + 275 + 275 = 800 (times ScrRate).
                OptKind3.Top = OptKind2.Top + 275 * ScrRate
                OptKind3.Left = ScrRate2 * 50
                OptKind3.Height = ScrRate * 250
                OptKind3.Width = ScrRate2 * 1400
                OptKind3.Text = "成 交 價"
                OptKind3.Checked = True

                Optkind4.Visible = False
                Optkind4.Top = OptKind3.Top + 275 * ScrRate
                Optkind4.Left = ScrRate2 * 50
                Optkind4.Height = ScrRate * 250
                Optkind4.Width = ScrRate2 * 1400
                Optkind4.Text = "UNDER 價"


                FramDci.Visible = True
                ' The decimal frame spans 7300 just under the numbering frame: 1050 + 2400 + 50 =
                ' 3500 (times ScrRate).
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
                ' MDCI picks the default decimal count; "0", "1", "3" and "4" map to their
                ' buttons, and anything else, including "2", an empty string or an unknown value,
                ' falls to two places.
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


                FrameRmk.Visible = True
                FrameRmk.Top = FramDci.Top + FramDci.Height + 50 * ScrRate
                FrameRmk.Left = FramDci.Left
                FrameRmk.Width = FramDci.Width
                FrameRmk.Height = ScrRate * 450
                FrameRmk.Text = "REMARK 選項"
                For I = 0 To 1
                    FrameRmk.Controls.Item("OptRmk" & I).Visible = True
                    FrameRmk.Controls.Item("OptRmk" & I).Top = ScrRate * 150
                    FrameRmk.Controls.Item("OptRmk" & I).Height = ScrRate * 275
                    FrameRmk.Controls.Item("OptRmk" & I).Width = ScrRate2 * 2000
                    ' Remark options are 2000 wide from 300: OptRmk1 starts at 2300 (times
                    ' ScrRate2).
                    FrameRmk.Controls.Item("OptRmk" & I).Left = ScrRate2 * 300 + I * 2000 * ScrRate2
                Next
                OptRmk1.Checked = True
                OptRmk0.Text = "要印 REMARK "
                OptRmk1.Text = "不印 REMARK"
                If ProSinMdl01.MAUT = "3" Or ProSinMdl01.MAUT = "4" Then
                    FramIndex.Visible = True
                    FramIndex.Top = FrameRmk.Top + FrameRmk.Height + ScrRate * 50
                    FramIndex.Left = FrameRmk.Left
                    FramIndex.Width = FrameRmk.Width
                    FramIndex.Height = ScrRate * 450
                    FramIndex.Text = "序號選項"
                    For I = 0 To 2
                        FramIndex.Controls.Item("OptIndex" & I).Visible = True
                        FramIndex.Controls.Item("OptIndex" & I).Top = ScrRate * 150
                        FramIndex.Controls.Item("OptIndex" & I).Height = ScrRate * 275
                        FramIndex.Controls.Item("OptIndex" & I).Width = ScrRate2 * 2000
                        FramIndex.Controls.Item("OptIndex" & I).Left = ScrRate2 * 300 + I * 2000 * ScrRate2
                    Next
                    OptIndex1.Checked = True
                    OptIndex0.Text = "PI 序號"
                    OptIndex1.Text = "客戶原始序號"
                    OptIndex2.Text = "1,2,3,4..順序"
                Else
                    ' With MAUT other than 3 or 4 the frame is hidden but still given its place,
                    ' because FramPaper below takes its Top from FramIndex.Top + FramIndex.Height;
                    ' the paper row and buttons keep the same spot either way.
                    FramIndex.Visible = False
                    FramIndex.Top = FrameRmk.Top + FrameRmk.Height + ScrRate * 50
                    FramIndex.Left = FrameRmk.Left
                    FramIndex.Width = FrameRmk.Width
                    FramIndex.Height = ScrRate * 450
                End If


                FramPaper.Visible = True
                ' Chained below FramIndex: FrameRmk is at 4000 and FramIndex at 4500, so 4500 +
                ' 450 + 50 = 5000 (times ScrRate).
                FramPaper.Top = FramIndex.Top + FramIndex.Height + ScrRate * 50
                FramPaper.Left = FramNbr.Left
                FramPaper.Width = FramNbr.Width + FramDes.Width + FramBnd.Width
                FramPaper.Height = ScrRate * 400
                FramPaper.Text = "紙張選項"
                For I = 0 To 1
                    FramPaper.Controls.Item("OptPaper" & I).Visible = True
                    FramPaper.Controls.Item("OptPaper" & I).Top = ScrRate * 50
                    FramPaper.Controls.Item("OptPaper" & I).Width = (FramPaper.Width - ScrRate2 * 150) / 2
                    OptPaper0.Top = ScrRate * 150
                    OptPaper0.Left = FramPaper.Left + ScrRate2 * 100
                    OptPaper1.Top = ScrRate * 150
                    OptPaper1.Left = (FramPaper.Width - ScrRate2 * 250) / 2
                Next
                OptPaper0.Text = "噴墨/雷射 A4 紙"
                OptPaper1.Text = "點陣式 LETTER 紙"
                OptPaper0.Checked = True

                ' This method keeps FramVer and both of its options hidden; the frame is still
                ' sized and placed because CmdPrtSend is positioned below it, which leaves a 550
                ' gap above the buttons.
                FramVer.Visible = False
                FramVer.Left = FramPaper.Left
                FramVer.Top = FramPaper.Top + FramPaper.Height + ScrRate * 50
                FramVer.Height = ScrRate * 500
                FramVer.Width = FramPaper.Width
                FramVer.Text = "EXCEL 版本選項"
                ' ExcelVer above 10 makes OptVer1 the default; otherwise OptVer1 is hidden and
                ' OptVer0 is checked. Captions are set, but neither option is shown by this
                ' method.
                If ProSinMdl01.ExcelVer > 10 Then
                    For I = 0 To 1
                        FramVer.Controls.Item("OptVer" & I).Visible = False
                        FramVer.Controls.Item("OptVer" & I).Top = 150 * ScrRate
                        FramVer.Controls.Item("OptVer" & I).Height = ScrRate * 275
                        FramVer.Controls.Item("OptVer" & I).Width = ScrRate2 * 2700
                        FramVer.Controls.Item("OptVer" & I).Left = ScrRate2 * 300 + I * 2700 * ScrRate2
                    Next
                    OptVer1.Checked = True
                    OptVer0.Text = "OFFICE 2003, 2000"
                    OptVer1.Text = "OFFICE 2007, 2010"
                Else
                    FramVer.Text = "EXCEL 版本選項"
                    For I = 0 To 1
                        FramVer.Controls.Item("OptVer" & I).Visible = False
                        FramVer.Controls.Item("OptVer" & I).Top = 150 * ScrRate
                        FramVer.Controls.Item("OptVer" & I).Height = ScrRate * 275
                        FramVer.Controls.Item("OptVer" & I).Width = ScrRate2 * 2700
                        FramVer.Controls.Item("OptVer" & I).Left = ScrRate2 * 300 + I * 2700 * ScrRate2
                    Next
                    OptVer1.Visible = False
                    OptVer0.Checked = True
                    OptVer0.Text = "OFFICE 2003, 2000"
                End If


                CmdPrtSend.Visible = True
                ' Buttons follow the hidden version frame: 5450 + 500 + 50 = 6000, ending at 6400
                ' in the 7000-high form.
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
            ' Puts the cursor in the header-code box. Focus returns False, ignored here, when the
            ' control cannot take focus.
            Text50.Focus()
        Else            '以下不是INVOICE/PACKING ONLY
            ' Outside RT the packing layout also covers HKSPK instead of MEXICOPK; every other
            ' PRTFORM, including the SASO codes and PIFBND, takes the invoice layout. Both non-RT
            ' layouts use a larger 9600 by 7200 window at the top-left corner.
            If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" _
                            Or ExpTableStru.PRTFORM = "HKSPK" Then
                Top = ScrRate * 0
                Left = ScrRate2 * 0
                Height = ScrRate * 7200
                Width = ScrRate2 * 9600
                If ExpTableStru.PRTFORM = "PKMAIL" Then
                    Text = "裝 箱 單傳E-MAIL"
                End If
                If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "HKSPK" Then
                    Text = "裝 箱 單資料印表"
                End If
                Label50.Visible = True
                Label50.Text = "系統內定公司表頭代碼如右, 可於此修改 !"
                ' Rows here begin at 750, and Label52's 800 + 3600 ends where Label50's 750 + 3650
                ' does, so Text50, Text51 and Text52 all start at 4400 (times ScrRate2).
                Label50.Left = ScrRate2 * 750
                Label50.Top = 0
                Label50.Height = ScrRate * 300
                Label50.Width = ScrRate2 * 3650
                Text50.Visible = True
                Text50.Top = Label50.Top
                Text50.Left = Label50.Left + Label50.Width
                Text50.Height = Label50.Height
                Text50.Width = ScrRate2 * 1500
                ' Outside RT the default header code is "A000".
                Text50.Text = "A000"
                Text50.MaxLength = 8
                Label51.Visible = True
                Label51.Top = Label50.Top + ScrRate * 350
                Label51.Left = ScrRate2 * 750
                Label51.Width = ScrRate2 * 3650
                Label51.Text = "系統內定統計箱數的名稱如右, 可於此修改 !"
                Text51.Visible = True
                Text51.Top = Label51.Top
                Text51.Left = Label51.Left + Label51.Width
                Text51.Height = Label51.Height
                Text51.Width = ScrRate2 * 1500
                Text51.Text = "CARTON"
                Text51.MaxLength = 15
                Label52.Visible = True
                Label52.Top = Label51.Top + ScrRate * 350
                Label52.Left = ScrRate2 * 800
                Label52.Width = ScrRate2 * 3600
                Label52.Text = "系統內定統計重量的名稱如右, 可於此修改 !"
                Text52.Visible = True
                Text52.Top = Label52.Top
                Text52.Left = Label52.Left + Label52.Width
                Text52.Height = Label52.Height
                Text52.Width = ScrRate2 * 1500
                Text52.Text = "KGS"
                Text52.MaxLength = 3
                FramNbr.Visible = True             '改變編號原先要結束的位置, 所以要先在下面給值 !!
                ' Without the print-height and number rows, FramNbr starts at 700 + 350 = 1050
                ' (times ScrRate).
                FramNbr.Top = Label52.Top + ScrRate * 350
                FramNbr.Left = ScrRate2 * 50
                FramNbr.Height = ScrRate * 2400
                FramNbr.Width = ScrRate2 * 3800
                FramNbr.Text = "編號選項"
                ' Unlike RT, all 22 numbering options are visible in both non-RT layouts.
                For I = 0 To 21
                    If I <= 6 Then
                        FramNbr.Controls.Item("OptNbr" & I).Visible = True
                        FramNbr.Controls.Item("OptNbr" & I).Top = ScrRate * I * 275 + ScrRate * 300
                        FramNbr.Controls.Item("OptNbr" & I).Left = FramNbr.Left + ScrRate2 * 50
                        FramNbr.Controls.Item("OptNbr" & I).Width = ScrRate2 * 1200
                        FramNbr.Controls.Item("OptNbr" & I).Height = ScrRate * 275
                    ElseIf (I > 6 And I <= 14) Then
                        FramNbr.Controls.Item("OptNbr" & I).Visible = True
                        FramNbr.Controls.Item("OptNbr" & I).Top = ScrRate * ((I - 7) * 275) + 20 * ScrRate
                        ' 5 * 250 = 1250, the same second-column offset the other layouts use.
                        FramNbr.Controls.Item("OptNbr" & I).Left = FramNbr.Left + ScrRate2 * 5 * 250
                        FramNbr.Controls.Item("OptNbr" & I).Width = ScrRate2 * 1200
                        FramNbr.Controls.Item("OptNbr" & I).Height = ScrRate * 275
                    Else
                        FramNbr.Controls.Item("OptNbr" & I).Visible = True
                        FramNbr.Controls.Item("OptNbr" & I).Top = ScrRate * ((I - 15) * 275) + 20 * ScrRate
                        FramNbr.Controls.Item("OptNbr" & I).Left = FramNbr.Left + ScrRate2 * 2450
                        FramNbr.Controls.Item("OptNbr" & I).Width = ScrRate2 * 1200
                        FramNbr.Controls.Item("OptNbr" & I).Height = ScrRate * 275
                    End If
                Next
                If ExpTableStru.PRTFORM = "SASOINV" Or ExpTableStru.PRTFORM = "SASOPK" Then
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
                OptNbr2.Checked = True
                FramDes.Visible = True
                FramDes.Top = FramNbr.Top
                FramDes.Left = FramNbr.Left + FramNbr.Width + ScrRate2 * 50
                FramDes.Height = ScrRate * 2400
                FramDes.Width = ScrRate2 * 1400
                FramDes.Text = "品名選項"
                For I = 0 To 3
                    FramDes.Controls.Item("OptDes" & I).Visible = True
                    FramDes.Controls.Item("OptDes" & I).Left = ScrRate2 * 50
                    FramDes.Controls.Item("OptDes" & I).Top = ScrRate * 300 + ScrRate * I * 500
                    FramDes.Controls.Item("OptDes" & I).Width = ScrRate2 * 1200
                    FramDes.Controls.Item("OptDes" & I).Height = ScrRate * 300
                Next
                OptDes0.Text = "官票品名"
                If ExpTableStru.PRTFORM = "SASOINV" Or ExpTableStru.PRTFORM = "SASOPK" Then
                    OptDes1.Text = "SASO品名"
                Else
                    OptDes1.Text = "押匯品名"
                End If
                OptDes2.Text = "JALRINEX 品名"
                OptDes3.Text = "下單品名"
                OptDes0.Checked = True
                FramBnd.Visible = True
                FramBnd.Top = FramNbr.Top
                '下面我們將要改變品名, 廠牌, 與材積組的左與上邊界
                FramBnd.Left = FramDes.Left + FramDes.Width + ScrRate2 * 50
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
                ' Brand 1000 tall plus 100 gap plus volume 1300 again ends level with FramNbr at
                ' 1050 + 2400 = 3450.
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
                If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" _
                        Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SASOPK" Then
                    OptKind1.Text = "要顯示材積 !!"
                End If
                OptKind1.Checked = True
                OptKind2.Visible = True
                OptKind2.Top = OptKind1.Top + ScrRate * 400
                OptKind2.Left = ScrRate2 * 50
                OptKind2.Height = ScrRate * 300
                OptKind2.Width = ScrRate2 * 1700
                If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" _
                        Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SASOPK" Then
                    OptKind2.Text = "不要顯示材積 !"
                Else
                    OptKind2.Text = ""
                End If
                FramOmk.Visible = True
                ' FramOmk chains off FramKind here: 2150 + 1300 + 50 = 3500 (times ScrRate), the
                ' same place as 50 below FramNbr.
                FramOmk.Top = FramKind.Top + FramKind.Height + ScrRate * 50
                FramOmk.Width = ScrRate2 * 7000
                FramOmk.Left = ScrRate2 * 50
                FramOmk.Height = ScrRate * 500
                FramOmk.Text = "箱號附加字母選項"
                OptOmk1.Checked = True
                OptOmk1.Visible = True
                OptOmk1.Top = ScrRate * 150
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
                ' A fixed 550 below FramOmk's top (its 500 height plus 50), so 4050.
                FramPaper.Top = FramOmk.Top + ScrRate * 550
                FramPaper.Left = FramOmk.Left
                FramPaper.Width = FramOmk.Width
                FramPaper.Height = ScrRate * 500
                FramPaper.Text = "印表機紙張選項"
                For I = 0 To 1
                    FramPaper.Controls.Item("OptPaper" & I).Visible = True
                    FramPaper.Controls.Item("OptPaper" & I).Top = ScrRate * 150
                    FramPaper.Controls.Item("OptPaper" & I).Width = (FramPaper.Width - ScrRate2 * 150) / 2
                    OptPaper0.Top = ScrRate * 150
                    OptPaper0.Left = FramPaper.Left + ScrRate2 * 100
                    OptPaper1.Top = ScrRate * 150
                    OptPaper1.Left = (FramPaper.Width - ScrRate2 * 250) / 2
                Next
                OptPaper0.Text = "噴墨/雷射 A4 紙"
                OptPaper1.Text = "點陣式 LETTER 紙"
                OptPaper0.Checked = True
                If ProSinMdl01.MAUT = "3" Or ProSinMdl01.MAUT = "4" Then
                    FramIndex.Visible = True
                    FramIndex.Top = FramPaper.Top + FramPaper.Height + ScrRate * 50
                    FramIndex.Left = FramPaper.Left
                    FramIndex.Width = FramPaper.Width
                    FramIndex.Height = ScrRate * 500
                    FramIndex.Text = "序號選項"
                    ' Three serial options 1650 wide from 300: OptIndex2 starts at 3600 and ends
                    ' at 5250 within the 7000-wide frame.
                    For I = 0 To 2
                        FramIndex.Controls.Item("OptIndex" & I).Visible = True
                        FramIndex.Controls.Item("OptIndex" & I).Top = ScrRate * 150
                        FramIndex.Controls.Item("OptIndex" & I).Height = ScrRate * 275
                        FramIndex.Controls.Item("OptIndex" & I).Width = ScrRate2 * 1650
                        FramIndex.Controls.Item("OptIndex" & I).Left = ScrRate2 * 300 + ScrRate2 * I * 1650
                    Next
                    ' Non-RT defaults to the PI serial, unlike RT which defaults to the customer's
                    ' original serial.
                    OptIndex0.Checked = True
                    OptIndex0.Text = "PI 序號"
                    OptIndex1.Text = "客戶原始序號"
                    OptIndex2.Text = "1.2.3 順序"
                Else
                    ' Hidden but placed, since FramVer and the buttons chain below FramIndex.
                    FramIndex.Visible = False
                    FramIndex.Top = FramPaper.Top + FramPaper.Height + ScrRate * 50
                    FramIndex.Left = FramPaper.Left
                    FramIndex.Width = FramPaper.Width
                    FramIndex.Height = ScrRate * 500
                    FramIndex.Text = "序號選項"
                End If

                FramVer.Visible = False
                FramVer.Left = FramIndex.Left
                FramVer.Top = FramIndex.Top + FramIndex.Height + ScrRate * 50
                FramVer.Height = ScrRate * 500
                FramVer.Width = FramIndex.Width
                FramVer.Text = "EXCEL 版本選項"
                If ProSinMdl01.ExcelVer > 10 Then
                    For I = 0 To 1
                        FramVer.Controls.Item("OptVer" & I).Visible = False
                        FramVer.Controls.Item("OptVer" & I).Top = 150 * ScrRate
                        FramVer.Controls.Item("OptVer" & I).Height = ScrRate * 275
                        FramVer.Controls.Item("OptVer" & I).Width = ScrRate2 * 2700
                        FramVer.Controls.Item("OptVer" & I).Left = ScrRate2 * 300 + I * 2700 * ScrRate2
                    Next
                    OptVer1.Checked = True
                    OptVer0.Text = "OFFICE 2003, 2000"
                    OptVer1.Text = "OFFICE 2007, 2010"
                Else
                    FramVer.Text = "EXCEL 版本選項"
                    For I = 0 To 1
                        FramVer.Controls.Item("OptVer" & I).Visible = False
                        FramVer.Controls.Item("OptVer" & I).Top = 150 * ScrRate
                        FramVer.Controls.Item("OptVer" & I).Height = ScrRate * 275
                        FramVer.Controls.Item("OptVer" & I).Width = ScrRate2 * 2700
                        FramVer.Controls.Item("OptVer" & I).Left = ScrRate2 * 300 + I * 2700 * ScrRate2
                    Next
                    OptVer1.Visible = False
                    OptVer0.Checked = True
                    OptVer0.Text = "OFFICE 2003, 2000"
                End If


                CmdPrtSend.Visible = True
                ' Two buttons and no CmdPrtMore: each is half of FramVer's 7000 width, 3500 (times
                ' ScrRate2), at 5150 + 500 + 50 = 5700; they end at 6200, above the totals lines
                ' at 6400.
                CmdPrtSend.Top = FramVer.Top + FramVer.Height + ScrRate * 50
                CmdPrtSend.Left = FramVer.Left
                CmdPrtSend.Height = ScrRate * 500
                CmdPrtSend.Width = FramVer.Width / 2
                CmdPrtSend.Text = "選好後, 請在這裏點一下開始做"
                CmdReturn.Visible = True
                CmdReturn.Top = FramVer.Top + FramVer.Height + ScrRate * 50
                CmdReturn.Left = CmdPrtSend.Left + CmdPrtSend.Width
                CmdReturn.Height = ScrRate * 500
                CmdReturn.Width = FramVer.Width / 2

                CmdReturn.Text = "回前一畫面"
            Else                '不是PACKING只是INVOICE
                Top = ScrRate * 0
                Left = ScrRate2 * 0
                Height = ScrRate * 7200
                Width = ScrRate2 * 9600
                ' Only INMAIL and INPRNT set a caption; other codes reaching this branch, such as
                ' SASOINV or PIFBND, keep the current one.
                If ExpTableStru.PRTFORM = "INMAIL" Then
                    Text = "商 業 發 票 傳E-MAIL"
                End If
                If ExpTableStru.PRTFORM = "INPRNT" Then
                    Text = "商 業 發 票 資料印表"
                End If
                Label50.Visible = True
                Label50.Text = "系統內定公司表頭代碼如右, 可於此修改 !"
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
                Text50.MaxLength = 8
                ' Only CaseType ELLEVAN gets the tariff-number prompt, and it starts at Y, unlike
                ' the RT NCM prompt, which starts at N.
                If ProSinMdl01.CaseType = "ELLEVAN" Then
                    Label58.Visible = True
                    Label58.Text = "是否轉稅則號(Y/N)"
                    ' Placed as in RT: Label50 at 1000 with width 3600 puts Text50 at 4600, ending
                    ' at 6100, so the label starts there and the box at 6100 + 1000 + 50 = 7150
                    ' (times ScrRate2).
                    Label58.Left = Text50.Left + Text50.Width
                    Label58.Top = ScrRate * 0
                    Label58.Height = ScrRate * 300
                    Label58.Width = ScrRate2 * 1000

                    Text58.Visible = True
                    Text58.Top = Label58.Top
                    Text58.Left = Label58.Left + Label58.Width + ScrRate2 * 50
                    Text58.Height = Label50.Height
                    Text58.Width = ScrRate2 * 300
                    Text58.MaxLength = 1
                    Text58.Text = "Y"


                End If

                FramNbr.Visible = True             '改變編號原先要結束的位置, 所以要先在下面給值 !!
                ' With no rows besides the header code, the numbering frame starts at 350 (times
                ' ScrRate).
                FramNbr.Top = Label50.Top + ScrRate * 350
                FramNbr.Left = ScrRate2 * 50
                FramNbr.Height = ScrRate * 2400
                FramNbr.Width = ScrRate2 * 3800
                FramNbr.Text = "編號選項"
                For I = 0 To 21
                    If I <= 6 Then
                        FramNbr.Controls.Item("OptNbr" & I).Visible = True
                        FramNbr.Controls.Item("OptNbr" & I).Top = ScrRate * I * 275 + ScrRate * 300
                        FramNbr.Controls.Item("OptNbr" & I).Left = FramNbr.Left + ScrRate2 * 50
                        FramNbr.Controls.Item("OptNbr" & I).Width = ScrRate2 * 1200
                        FramNbr.Controls.Item("OptNbr" & I).Height = ScrRate * 275
                    ElseIf (I > 6 And I <= 14) Then
                        FramNbr.Controls.Item("OptNbr" & I).Visible = True
                        FramNbr.Controls.Item("OptNbr" & I).Top = ScrRate * ((I - 7) * 275) + 20 * ScrRate
                        FramNbr.Controls.Item("OptNbr" & I).Left = FramNbr.Left + ScrRate2 * 1250
                        FramNbr.Controls.Item("OptNbr" & I).Width = ScrRate2 * 1200
                        FramNbr.Controls.Item("OptNbr" & I).Height = ScrRate * 275
                    Else
                        FramNbr.Controls.Item("OptNbr" & I).Visible = True
                        FramNbr.Controls.Item("OptNbr" & I).Top = ScrRate * ((I - 15) * 275) + 20 * ScrRate
                        FramNbr.Controls.Item("OptNbr" & I).Left = FramNbr.Left + ScrRate2 * 2450
                        FramNbr.Controls.Item("OptNbr" & I).Width = ScrRate2 * 1200
                        FramNbr.Controls.Item("OptNbr" & I).Height = ScrRate * 275
                    End If
                Next

                ' SASOINV and SASOPK relabel the first numbering option, the second description
                ' option and the second price option as SASO; the underlying buttons stay the
                ' same.
                If ExpTableStru.PRTFORM = "SASOINV" Or ExpTableStru.PRTFORM = "SASOPK" Then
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
                OptNbr2.Checked = True
                FramDes.Visible = True
                FramDes.Top = FramNbr.Top
                FramDes.Left = FramNbr.Left + FramNbr.Width + ScrRate2 * 50
                FramDes.Height = ScrRate * 2400
                FramDes.Width = ScrRate2 * 1400
                FramDes.Text = "品名選項"
                For I = 0 To 3
                    FramDes.Controls.Item("OptDes" & I).Visible = True
                    FramDes.Controls.Item("OptDes" & I).Left = ScrRate2 * 50
                    FramDes.Controls.Item("OptDes" & I).Top = ScrRate * 300 + ScrRate * I * 450
                    FramDes.Controls.Item("OptDes" & I).Width = ScrRate2 * 1200
                    FramDes.Controls.Item("OptDes" & I).Height = ScrRate * 300
                Next
                OptDes0.Text = "P/I 品名"
                If ExpTableStru.PRTFORM = "SASOINV" Or ExpTableStru.PRTFORM = "SASOPK" Then
                    OptDes1.Text = "SASO品名"
                Else
                    OptDes1.Text = "押匯品名"
                End If
                OptDes2.Text = "JALRINEX 品名"
                OptDes3.Text = "訂單品名"
                OptDes0.Checked = True
                FramBnd.Visible = True
                FramBnd.Top = FramNbr.Top
                '下面我們將要改變品名, 廠牌, 與材積組的左與上邊界
                FramBnd.Left = FramDes.Left + FramDes.Width + ScrRate2 * 50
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
                ' PIFBND is the only form that defaults to printing the brand type.
                If ExpTableStru.PRTFORM = "PIFBND" Then
                    OptBnd1.Checked = True
                Else
                    OptBnd2.Checked = True
                End If
                FramKind.Visible = True
                FramKind.Top = FramBnd.Top + FramBnd.Height + ScrRate * 100
                FramKind.Left = FramBnd.Left
                FramKind.Height = ScrRate * 1500
                FramKind.Width = ScrRate2 * 1800
                FramKind.Text = "單價選項"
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
                If ExpTableStru.PRTFORM = "SASOINV" Or ExpTableStru.PRTFORM = "SASOPK" Then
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
                ' Deal price is the default, and unlike RT all four price options are visible.
                OptKind3.Checked = True

                Optkind4.Visible = True
                Optkind4.Top = OptKind3.Top + ScrRate * 275
                Optkind4.Left = ScrRate2 * 50
                Optkind4.Height = ScrRate * 250
                Optkind4.Width = ScrRate2 * 1400
                Optkind4.Text = "UNDER 價"


                FramDci.Visible = True
                FramDci.Top = FramNbr.Top + FramNbr.Height + ScrRate * 50
                FramDci.Width = ScrRate2 * 7300
                FramDci.Left = ScrRate2 * 50
                FramDci.Height = ScrRate * 450
                FramDci.Text = "小數點位數選項"
                ' Decimal options get their own loop here, with the same 940 spacing from 1500 as
                ' in the RT invoice layout.
                For I = 0 To 4
                    FramDci.Controls.Item("OptDci" & I).Visible = True
                    FramDci.Controls.Item("OptDci" & I).Top = ScrRate * 150
                    FramDci.Controls.Item("OptDci" & I).Left = ScrRate2 * I * 940 + ScrRate2 * 1500
                    FramDci.Controls.Item("OptDci" & I).Height = ScrRate * 250
                    FramDci.Controls.Item("OptDci" & I).Width = ScrRate2 * 940
                Next
                OptDci0.Text = "不要"
                OptDci1.Text = "一位"
                OptDci2.Text = "兩位"
                OptDci3.Text = "三位"
                OptDci4.Text = "四位"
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

                FramPaper.Visible = True
                ' A fixed 550 below FramDci's top (its 450 height plus 100), so 2800 + 550 = 3350
                ' (times ScrRate).
                FramPaper.Top = FramDci.Top + ScrRate * 550
                FramPaper.Left = FramDci.Left
                FramPaper.Width = FramDci.Width
                FramPaper.Height = ScrRate * 500
                FramPaper.Text = "印表機紙張選項"
                For I = 0 To 1
                    FramPaper.Controls.Item("OptPaper" & I).Visible = True
                    FramPaper.Controls.Item("OptPaper" & I).Top = ScrRate * 150
                    FramPaper.Controls.Item("OptPaper" & I).Width = (FramPaper.Width - ScrRate2 * 150) / 2
                    OptPaper0.Top = ScrRate * 150
                    OptPaper0.Left = FramPaper.Left + ScrRate2 * 100
                    OptPaper1.Top = ScrRate * 150
                    OptPaper1.Left = (FramPaper.Width - ScrRate2 * 250) / 2
                Next
                OptPaper0.Text = "噴墨/雷射 A4 紙"
                OptPaper1.Text = "點陣式 LETTER 紙"
                OptPaper0.Checked = True
                If ProSinMdl01.MAUT = "3" Or ProSinMdl01.MAUT = "4" Then
                    FramIndex.Visible = True
                    FramIndex.Top = FramPaper.Top + FramPaper.Height + ScrRate * 50
                    FramIndex.Left = FramPaper.Left
                    FramIndex.Width = FramPaper.Width
                    FramIndex.Height = ScrRate * 500
                    FramIndex.Text = "序號選項"
                    For I = 0 To 2
                        FramIndex.Controls.Item("OptIndex" & I).Visible = True
                        FramIndex.Controls.Item("OptIndex" & I).Top = ScrRate * 150
                        FramIndex.Controls.Item("OptIndex" & I).Height = ScrRate * 275
                        FramIndex.Controls.Item("OptIndex" & I).Width = ScrRate2 * 1650
                        FramIndex.Controls.Item("OptIndex" & I).Left = ScrRate2 * 300 + ScrRate2 * I * 1650
                    Next
                    OptIndex0.Checked = True
                    OptIndex0.Text = "PI 序號"
                    OptIndex1.Text = "客戶原始序號"
                    OptIndex2.Text = "1.2.3 順序"
                Else
                    FramIndex.Visible = False
                    FramIndex.Top = FramPaper.Top + FramPaper.Height + ScrRate * 50
                    FramIndex.Left = FramPaper.Left
                    FramIndex.Width = FramPaper.Width
                    FramIndex.Height = ScrRate * 500
                End If

                CmdPrtSend.Visible = True
                ' Buttons chain below FramIndex, shown or hidden: 3900 + 500 + 50 = 4450. Each
                ' takes half of FramIndex's width, which equals FramDci's 7300, so 3650 (times
                ' ScrRate2).
                CmdPrtSend.Top = FramIndex.Top + FramIndex.Height + ScrRate * 50
                CmdPrtSend.Left = FramIndex.Left
                CmdPrtSend.Height = ScrRate * 400
                CmdPrtSend.Width = FramIndex.Width / 2
                CmdPrtSend.Text = "選好後, 請在這裏點一下開始做"
                CmdReturn.Visible = True
                CmdReturn.Top = FramIndex.Top + FramIndex.Height + ScrRate * 50
                CmdReturn.Left = FramIndex.Left + CmdPrtSend.Width
                CmdReturn.Height = ScrRate * 400
                CmdReturn.Width = FramIndex.Width / 2

                CmdReturn.Text = "回前一畫面"
                ' Only CaseType STA, STB and STM get the full-width CmdEsc bar, 200 below the
                ' buttons.
                If ProSinMdl01.CaseType = "STA" Or ProSinMdl01.CaseType = "STB" Or ProSinMdl01.CaseType = "STM" Then
                    CmdEsc.Visible = True
                    CmdEsc.Top = CmdPrtSend.Top + CmdPrtSend.Height + ScrRate * 200
                    CmdEsc.Left = ScrRate2 * 0
                    CmdEsc.Height = ScrRate * 400
                    CmdEsc.Width = ScrRate2 * 9600
                    ' The caption reflects TaxIndex: "Y" states that the invoice will print in
                    ' tariff-index order, and any other value invites the user to click to choose
                    ' that order.
                    If TaxIndex = "Y" Then
                        CmdEsc.Text = "印 INVOICE 時, 將依稅則索引順序排列 !!"
                    Else
                        CmdEsc.Text = "如是印依稅則索引順序排列者, 請點此一下 !!"
                    End If
                End If
            End If
            ' The two totals lines appear for both non-RT layouts but not in RT; at 6400 and 6700
            ' (times ScrRate), each 300 high, they end at 7000 inside the 7200-high form, below
            ' everything placed above.
            Label40.Visible = True
            Label40.ForeColor = System.Drawing.Color.Blue
            Label40.Top = ScrRate * 6400
            Label40.Left = ScrRate2 * 0
            Label40.Height = ScrRate * 300
            Label40.Width = ScrRate2 * 9600
            ' Only TAMTINV is formatted. "#,###,###,##0.##" prints 1234567.5 as "1,234,567.5" and
            ' zero as "0". The JALRINEX and deal-price totals go through default string conversion and
            ' show no group separators.
            Label40.Text = "    總金額[押匯價]: " & Format(TAMTINV, "#,###,###,##0.##") & " [JALRINEX 價]: " & TAMTCBC & "  [成交價]: " & TAMT
            Label41.Visible = True
            Label41.ForeColor = System.Drawing.Color.Blue
            Label41.Top = ScrRate * 6700
            Label41.Left = ScrRate2 * 0
            Label41.Height = ScrRate * 300
            Label41.Width = ScrRate2 * 9600
            ' Package count, volume and gross weight totals are joined with default string
            ' conversion, so no number format is applied.
            Label41.Text = "    總箱數: " & TTPKG & "  總材積: " & TTMEA & "  總毛重: " & TTGW
            ' Focus again goes to the header-code box; its Boolean result is ignored.
            Text50.Focus()
        End If
    End Sub
End Class
