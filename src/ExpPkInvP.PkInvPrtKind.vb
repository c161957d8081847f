' Builds the print and export option dialog by moving, sizing, captioning and showing controls on
' this form. The choice depends on ExpTableStru.PRTFORM and CaseType, and there are five layouts:
' a container-number prompt, RT packing, RT invoice-style, non-RT packing and non-RT
' invoice-style. Within a layout, most frames take their Top or Left from a control placed
' earlier, so the order of the assignments matters and moving a block can shift everything below
' it. Shared values such as MAUT, ExcelVer, TaxIndex, MOTODR, ContainerNumber and the TAMT and TT
' totals are only read. The method writes nothing but form and control properties.
Imports ADODB
Imports System.Data.SqlClient

Partial Public Class ExpPkInvP
   Inherits System.Windows.Forms.Form

   ''' <summary>
   ''' Lays out the option form for the current ExpTableStru.PRTFORM and CaseType. The two
   ''' Australian forms return early. Otherwise CaseType "RT" and every other case type each get a
   ''' packing-list layout and an invoice-style layout. Each branch places and shows its own
   ''' controls and sets a default choice in every frame it shows.
   ''' </summary>
   Public Sub PkInvPrtKind()
      ' Xi is the index for every loop in the method, and each For resets it. In the name lookups,
      ' "OptNbr" & Trim(3) gives "OptNbr3". The OptPaper loops join Xi without Trim and get the
      ' same name, because & turns an Integer into text with no leading space.
      Dim Xi As Integer
      ' Runs before any branch. After it, each branch sets Visible = True on every control it
      ' places, and sets Visible = False on the ones it positions but keeps hidden.
      Call ControlHide()
      ' The two Australian forms show only a container-number box and two buttons, then leave at
      ' Exit Sub. None of the layout below runs: the total labels and Text50 are not set and
      ' Text50 does not get focus.
      If ExpTableStru.PRTFORM = "AUSTRALIAPK" Or ExpTableStru.PRTFORM = "AUSTRALIAINV" Then
         ' Label50 is reused by every layout with different text. Here it is the container-number
         ' prompt; in the other layouts it labels the header-code box.
         Label50.Visible = True
         ' PIQT "CMB" gets a different prompt and, further down, a disabled, empty box, so
         ' ContainerNumber is not shown for it.
         If ExpTableStru.PIQT <> "CMB" Then
            Label50.Text = "請輸入此批船的貨櫃號碼 !"
         Else
            Label50.Text = "合併船不用輸貨櫃號碼 !"
         End If
         ' Vertical values (Top, Height) are multiplied by ScrRate and horizontal ones (Left,
         ' Width) by ScrRate2. The box starts where the label ends: 1550 + 3900 = 5450 across.
         Label50.Left = ScrRate2 * 1550
         Label50.Top = ScrRate * 500
         Label50.Height = ScrRate * 275
         Label50.Width = ScrRate2 * 3900
         Text520.Visible = True
         ' Text520 copies Label50's Top and Height, so Label50 must be placed before these lines.
         ' Otherwise the box would follow the label's old position.
         Text520.Top = Label50.Top
         Text520.Left = Label50.Left + Label50.Width
         Text520.Height = Label50.Height
         Text520.Width = ScrRate2 * 2000
         ' This is the same PIQT test as the caption above. For "CMB" the box is disabled and
         ' cleared, so the user cannot enter a number.
         If ExpTableStru.PIQT <> "CMB" Then
            Text520.Enabled = True
            Text520.Text = ContainerNumber
            ' MaxLength limits only what the user types. ContainerNumber is assigned first and is
            ' kept whole even when longer than 15.
            Text520.MaxLength = 15
         Else
            Text520.Enabled = False
            Text520.Text = ""
         End If
         CmdPrtSend.Visible = True
         ' Label50.Top is ScrRate × 500, so the buttons sit at ScrRate × 1500, one 1000 step below
         ' the prompt row.
         CmdPrtSend.Top = Label50.Top + ScrRate * 1000
         CmdPrtSend.Left = ScrRate2 * 0
         CmdPrtSend.Height = ScrRate * 400
         ' The two buttons split 9600 evenly: CmdPrtSend covers 0 to 4800 and CmdReturn 4800 to
         ' 9600.
         CmdPrtSend.Width = ScrRate2 * 4800
         CmdPrtSend.Text = "選好後, 請在這裏點一下開始做"
         CmdReturn.Visible = True
         ' CmdReturn shares CmdPrtSend's Top and Height, so the two buttons form one row, split at
         ' 4800.
         CmdReturn.Top = CmdPrtSend.Top
         CmdReturn.Left = ScrRate2 * 4800
         CmdReturn.Height = ScrRate * 400
         CmdReturn.Width = ScrRate2 * 4800
         CmdReturn.Text = "回前一畫面"
         Exit Sub
      End If
      ' CaseType "RT" uses a 7800-wide form with an advanced-options button. Every other case type
      ' uses a 9600-wide form with totals at the bottom.
      If CaseType = "RT" Then
         ' For PKMAIL and PKEXCEL no title is assigned below, so Me.Text keeps its current value.
         If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
            ' The RT forms sit 1200 in from the left edge and measure 7000 × 7800. The non-RT
            ' forms start at the left edge and measure 7200 × 9600.
            Me.Top = ScrRate * 0
            Me.Left = ScrRate2 * 1200
            Me.Height = ScrRate * 7000
            Me.Width = ScrRate2 * 7800
            If ExpTableStru.PRTFORM = "WTPRNT" Then
               Me.Text = "重 量 表資料印表"
            End If
            If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
               Me.Text = "裝 箱 單資料印表"
            End If
            ' Label50 starts a column of label and box pairs. Every label here is at Left 550 and
            ' 3900 wide, so every box starts at 550 + 3900 = 4450 and ends at 5950.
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
            ' RT layouts prefill "LEXUS" as the header code; the non-RT layouts use "A000". The
            ' user can overwrite it with up to 8 typed characters.
            Text50.Text = "LEXUS"
            Text50.MaxLength = 8
            Label51.Visible = True
            ' The header rows step down 350 each from 0: Label51 at 350, Label52 at 700, Label53
            ' at 1050 and Label54 at 1400. FramNbr therefore starts at 1750, times ScrRate.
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
            ' The default name for the carton count. Typing is limited to 15 characters.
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
            ' The default name for the weight unit. MaxLength 3 matches the length of "KGS", so a
            ' replacement can be at most three typed characters.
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
            ' The Integer 14000 becomes the string "14000" on assignment. It is the print height
            ' offered for editing.
            Text53.Text = 14000
            Label54.Visible = True
            Label54.Top = Label53.Top + ScrRate * 350
            Label54.Left = ScrRate2 * 550
            Label54.Width = ScrRate2 * 3900
            ' Label54 is 300 high while the rows above are 275. The 350 step still leaves a gap:
            ' it ends at 1400 + 300 = 1700, and FramNbr starts 50 lower at 1750.
            Label54.Height = ScrRate * 300
            Label54.Text = "PACKING 顯示編號1/2如右, 可於此修改 !"
            Text54.Visible = True
            Text54.Top = Label54.Top
            Text54.Left = Label54.Left + Label54.Width
            Text54.Height = Label54.Height
            Text54.Width = ScrRate2 * 1500
            Text54.MaxLength = 14
            ' Text54 and Text55 are prefilled from ExpTableStru.MACODR and MOTODR. MaxLength 14
            ' does not cut these values, since they are set in code.
            Text54.Text = ExpTableStru.MACODR
            Text55.Visible = True
            Text55.Top = Label54.Top
            ' Text55 sits right of Text54 with a 50 gap: 550 + 3900 + 1500 + 50 = 6000 across.
            Text55.Left = Label54.Left + Label54.Width + Text54.Width + ScrRate * 50
            Text55.Height = Label54.Height
            Text55.Width = ScrRate2 * 1500
            Text55.MaxLength = 14
            Text55.Text = MOTODR
            ' With ScrRate 1, FramNbr covers 1750 to 4150. FramDes and FramBnd copy its Top, and
            ' FramOmk is placed from its bottom.
            FramNbr.Visible = True
            FramNbr.Top = Label54.Top + ScrRate * 350
            FramNbr.Left = ScrRate2 * 50
            FramNbr.Height = ScrRate * 2400
            FramNbr.Width = ScrRate2 * 3800
            FramNbr.Text = "編號選項"
            ' Option buttons are found by name, "OptNbr" plus the index, in FramNbr.Controls. If
            ' one is renamed or moved out of the frame, the lookup returns Nothing and the
            ' property set throws at run time.
            For Xi = 0 To 6
               ' In the RT layouts only indexes 0, 2, 5, 6 and 8 are visible. The other numbering
               ' choices are hidden but still placed and captioned.
               If Xi = 1 Or Xi = 3 Or Xi = 4 Then
                  FramNbr.Controls("OptNbr" & Trim(Xi)).Visible = False
               Else
                  FramNbr.Controls("OptNbr" & Trim(Xi)).Visible = True
               End If
               ' Column one holds indexes 0 to 6, each row 275 below the last, starting at 300.
               ' Index 6 sits at 300 + 6 × 275 = 1950, times ScrRate.
               FramNbr.Controls("OptNbr" & Trim(Xi)).Top = ScrRate * Xi * 275 + 300 * ScrRate
               FramNbr.Controls("OptNbr" & Trim(Xi)).Left = FramNbr.Left + 50 * ScrRate2
               FramNbr.Controls("OptNbr" & Trim(Xi)).Width = ScrRate2 * 1200
               FramNbr.Controls("OptNbr" & Trim(Xi)).Height = ScrRate * 275
            Next Xi
            ' Indexes 7 to 14 form column two and 15 to 21 form column three, both starting at 20.
            ' Index 14 lands at 20 + 7 × 275 = 1945, level with the bottom of column one. With
            ' FramNbr.Left at 50 the columns start at 100, 1300 and 2500 across, times ScrRate2.
            For Xi = 7 To 21
               ' The split at 14 puts eight buttons (7 to 14) in column two and seven (15 to 21)
               ' in column three. Both columns start at 20, so rows from the two columns line up.
               If Xi > 6 And Xi <= 14 Then
                  If Xi = 8 Then
                     FramNbr.Controls("OptNbr" & Trim(Xi)).Visible = True
                  Else
                     FramNbr.Controls("OptNbr" & Trim(Xi)).Visible = False
                  End If
                  FramNbr.Controls("OptNbr" & Trim(Xi)).Top = ScrRate * (Xi - 7) * 275 + 20 * ScrRate
                  FramNbr.Controls("OptNbr" & Trim(Xi)).Left = FramNbr.Left + 1250 * ScrRate2
                  FramNbr.Controls("OptNbr" & Trim(Xi)).Width = ScrRate2 * 1200
                  FramNbr.Controls("OptNbr" & Trim(Xi)).Height = ScrRate * 275
               Else
                  FramNbr.Controls("OptNbr" & Trim(Xi)).Visible = False
                  ' Column three runs from index 15 at 20 down to index 21 at 20 + 6 × 275 = 1670,
                  ' times ScrRate.
                  FramNbr.Controls("OptNbr" & Trim(Xi)).Top = ScrRate * (Xi - 15) * 275 + 20 * ScrRate
                  FramNbr.Controls("OptNbr" & Trim(Xi)).Left = FramNbr.Left + 2450 * ScrRate2
                  FramNbr.Controls("OptNbr" & Trim(Xi)).Width = ScrRate2 * 1200
                  FramNbr.Controls("OptNbr" & Trim(Xi)).Height = ScrRate * 275
               End If
            Next Xi
            ' All 22 captions are set, even for hidden buttons. Showing a hidden choice later only
            ' needs its Visible changed.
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
            ' With the default AutoCheck, checking one radio button clears the others in the same
            ' frame, so each frame ends with one default.
            OptNbr0.Checked = True
            FramDes.Visible = True
            FramDes.Top = FramNbr.Top
            ' The frames run left to right with 50 gaps. FramDes starts at 50 + 3800 + 50 = 3900
            ' and FramBnd at 3900 + 1400 + 50 = 5350, ending at 7150 on the 7800-wide form.
            FramDes.Left = FramNbr.Left + FramNbr.Width + 50 * ScrRate2
            FramDes.Height = ScrRate * 2400
            FramDes.Width = ScrRate2 * 1400
            FramDes.Text = "品名選項"
            ' The four description choices step 500 apart from 300: 300, 800, 1300 and 1800. The
            ' last one ends at 2100, inside the 2400-high frame.
            For Xi = 0 To 3
               FramDes.Controls("OptDes" & Trim(Xi)).Visible = True
               FramDes.Controls("OptDes" & Trim(Xi)).Left = ScrRate2 * 50
               FramDes.Controls("OptDes" & Trim(Xi)).Top = ScrRate * 300 + Xi * 500 * ScrRate
               FramDes.Controls("OptDes" & Trim(Xi)).Width = ScrRate2 * 1200
               FramDes.Controls("OptDes" & Trim(Xi)).Height = ScrRate * 300
            Next Xi
            OptDes0.Text = "官票品名"
            OptDes1.Text = "押匯品名"
            OptDes2.Text = "JALRINEX 品名"
            OptDes3.Text = "下單品名"
            OptDes0.Checked = True
            FramBnd.Visible = True
            FramBnd.Top = FramNbr.Top
            FramBnd.Left = FramDes.Left + FramDes.Width + 50 * ScrRate2
            ' FramBnd is 1000 high and holds two buttons, at 250 and 250 + 400 = 650.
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
            ' The default is the second brand choice, so the brand form starts out not printed.
            OptBnd2.Checked = True
            FramKind.Visible = True
            ' FramKind stacks under FramBnd in the same column. With ScrRate 1 it runs from 2850
            ' to 4150, level with FramNbr's bottom.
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
            ' This test names the same four forms as the branch condition above, so in this layout
            ' both volume captions are assigned.
            If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
               OptKind1.Text = "要顯示材積 !!"
            End If
            ' The first volume choice, show volume, is the default here.
            OptKind1.Checked = True
            OptKind2.Visible = True
            OptKind2.Top = OptKind1.Top + 400 * ScrRate
            OptKind2.Left = ScrRate2 * 50
            OptKind2.Height = ScrRate * 300
            OptKind2.Width = ScrRate2 * 1700
            If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
               OptKind2.Text = "不要顯示材積 !"
            End If
            ' FramOmk starts 50 below FramNbr's 2400 height and spans 7000, the full row of frames
            ' above.
            FramOmk.Visible = True
            FramOmk.Top = FramNbr.Top + FramNbr.Height + 50 * ScrRate
            FramOmk.Width = ScrRate2 * 7000
            FramOmk.Left = ScrRate2 * 50
            FramOmk.Height = ScrRate * 500
            FramOmk.Text = "箱號附加字母選項"
            ' Checked is set before Visible, which does not affect the result. Checking OptOmk1
            ' clears OptOmk2 in the same frame, so the default is the letter placed after the box
            ' number.
            OptOmk1.Checked = True
            OptOmk1.Visible = True
            OptOmk1.Top = ScrRate * 150
            ' The two buttons cover 1700 to 3200 and 3300 to 4800 inside the 7000-wide FramOmk,
            ' with a 100 gap between them.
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
            For Xi = 0 To 1
               FrameRmk.Controls("OptRmk" & Trim(Xi)).Visible = True
               FrameRmk.Controls("OptRmk" & Trim(Xi)).Top = ScrRate * 150
               FrameRmk.Controls("OptRmk" & Trim(Xi)).Height = ScrRate * 275
               FrameRmk.Controls("OptRmk" & Trim(Xi)).Width = ScrRate2 * 2800
               ' Each remark button is 2800 wide. OptRmk0 starts at 100 and OptRmk1 at 100 + 2800
               ' = 2900.
               FrameRmk.Controls("OptRmk" & Trim(Xi)).Left = ScrRate2 * 100 + Xi * 2800 * ScrRate2
            Next Xi
            OptRmk1.Checked = True
            OptRmk0.Text = "要印 REMARK "
            OptRmk1.Text = "不印 REMARK"
            ' Index options appear only when MAUT is "3" or "4". This packing layout offers two of
            ' them, with OptIndex1 as the default.
            If MAUT = "3" Or MAUT = "4" Then
               FramIndex.Visible = True
               FramIndex.Top = FrameRmk.Top + FrameRmk.Height + 50 * ScrRate
               FramIndex.Left = FrameRmk.Left
               FramIndex.Width = FrameRmk.Width
               FramIndex.Height = ScrRate * 400
               FramIndex.Text = "序號選項"
               For Xi = 0 To 1
                  FramIndex.Controls("OptIndex" & Trim(Xi)).Visible = True
                  FramIndex.Controls("OptIndex" & Trim(Xi)).Top = ScrRate * 150
                  FramIndex.Controls("OptIndex" & Trim(Xi)).Height = ScrRate * 275
                  FramIndex.Controls("OptIndex" & Trim(Xi)).Width = ScrRate2 * 2800
                  ' In this layout only OptIndex0 and OptIndex1 are shown. They use the same 100
                  ' and 2900 positions as the remark buttons above.
                  FramIndex.Controls("OptIndex" & Trim(Xi)).Left = ScrRate2 * 100 + Xi * 2800 * ScrRate2
               Next Xi
               OptIndex1.Checked = True
               OptIndex0.Text = "PI 序號"
               OptIndex1.Text = "客戶原始序號"
            End If
            FramPaper.Visible = True
            ' This is a fixed 1500 below FramOmk, not derived from the frames above it. With
            ' ScrRate 1, FrameRmk covers 550 to 950 and FramIndex, when shown, 1000 to 1400,
            ' leaving 100 before the paper frame. A height change in either frame needs this
            ' offset changed too.
            FramPaper.Top = FramOmk.Top + 1500 * ScrRate
            FramPaper.Left = FramNbr.Left
            ' 3800 + 1400 + 1800 = 7000, the same width as FramOmk.
            FramPaper.Width = FramNbr.Width + FramDes.Width + FramBnd.Width
            FramPaper.Height = ScrRate * 400
            FramPaper.Text = "紙張選項"
            ' Inside this loop the direct OptPaper0 and OptPaper1 assignments come after the
            ' indexed ones, so each button's Top ends at 150, not 50.
            For Xi = 0 To 1
               FramPaper.Controls("OptPaper" & Xi).Visible = True
               FramPaper.Controls("OptPaper" & Xi).Top = ScrRate * 50
               ' Each paper button is (7000 − 150) / 2 = 3425 wide.
               FramPaper.Controls("OptPaper" & Xi).Width = (FramPaper.Width - ScrRate2 * 150) / 2
               OptPaper0.Top = ScrRate * 150
               OptPaper0.Left = FramPaper.Left + ScrRate2 * 100
               OptPaper1.Top = ScrRate * 150
               ' Once the loop ends, OptPaper0 sits at 50 + 100 = 150 and OptPaper1 at (7000 −
               ' 250) / 2 = 3375. Adding its 3425 width, OptPaper1 ends at 6800, inside the frame.
               OptPaper1.Left = (FramPaper.Width - ScrRate2 * 250) / 2
            Next Xi
            OptPaper0.Text = "噴墨/雷射 A4 紙"
            OptPaper1.Text = "點陣式 LETTER 紙"
            ' A4 paper is the default in every layout that shows FramPaper.
            OptPaper0.Checked = True
            CmdPrtSend.Visible = True
            ' Also a fixed offset: 2000 below FramOmk, just under FramPaper, which ends at 1900.
            CmdPrtSend.Top = FramOmk.Top + 2000 * ScrRate
            ' With ScrRate 1 the buttons run from 6200 to 6600 on the 7000-high form.
            CmdPrtSend.Left = FramNbr.Left
            CmdPrtSend.Height = ScrRate * 400
            ' The three buttons share the width of FramNbr + FramDes + 100, split 2.2 : 0.8, with
            ' CmdReturn after them. With ScrRate2 1: (3800 + 1400 + 100) / 3 × 2.2 ≈ 3887 and ×
            ' 0.8 ≈ 1413, together 5300. CmdReturn then adds FramBnd's 1800 for 7100 in all.
            CmdPrtSend.Width = ((FramNbr.Width + FramDes.Width + 100 * ScrRate2) / 3) * 2.2
            CmdPrtSend.Text = "選好後, 請在這裏點一下開始做"
            CmdPrtMore.Visible = True
            CmdPrtMore.Top = CmdPrtSend.Top
            ' CmdPrtMore starts where CmdPrtSend ends, at about 50 + 3887 = 3937.
            CmdPrtMore.Left = CmdPrtSend.Left + CmdPrtSend.Width
            CmdPrtMore.Height = ScrRate * 400
            CmdPrtMore.Width = ((FramNbr.Width + FramDes.Width + 100 * ScrRate2) / 3) * 0.8
            CmdPrtMore.Text = "進階選項"
            CmdReturn.Visible = True
            CmdReturn.Top = CmdPrtSend.Top
            ' CmdReturn starts at about 5350, the same Left as FramBnd, and is 1800 wide like it.
            ' Its right edge therefore lines up with FramBnd's at 7150.
            CmdReturn.Left = CmdPrtMore.Left + CmdPrtMore.Width
            CmdReturn.Height = ScrRate * 400
            CmdReturn.Width = FramBnd.Width
            CmdReturn.Text = "回前一畫面"
         Else
            ' This branch covers the RT invoice, proforma, quotation and price-list forms. A form
            ' not named below keeps the current title.
            Me.Top = ScrRate * 0
            Me.Left = ScrRate2 * 1200
            Me.Height = ScrRate * 7000
            Me.Width = ScrRate2 * 7800
            ' Each title test checks a different PRTFORM value, so at most one title is set and
            ' the order of the tests does not matter. PIFBND gets the Excel invoice title and
            ' MEXICOPI the Excel proforma title.
            If ExpTableStru.PRTFORM = "INPRNT" Then
               Me.Text = "商 業 發 票 資料 轉 WORD"
            End If
            If ExpTableStru.PRTFORM = "INMAIL" Then
               Me.Text = "商 業 發 票 傳 WORD E-MAIL"
            End If
            If ExpTableStru.PRTFORM = "INEXCEL" Or ExpTableStru.PRTFORM = "PIFBND" Then
               Me.Text = "商 業 發 票 資料 轉 EXCEL"
            End If
            If ExpTableStru.PRTFORM = "PIPRT" Then
               Me.Text = "SHIPPING PROFORMA 資料 轉 WORD"
            End If
            If ExpTableStru.PRTFORM = "PIMAIL" Then
               Me.Text = "SHIPPING PROFORMA 傳 WORD E-MAIL"
            End If
            If ExpTableStru.PRTFORM = "PIEXCEL" Or ExpTableStru.PRTFORM = "MEXICOPI" Then
               Me.Text = "SHIPPING PROFORMA 資料 轉 EXCEL"
            End If
            If ExpTableStru.PRTFORM = "QTPRT" Then
               Me.Text = "QUOTATION 資料 轉 WORD"
            End If
            If ExpTableStru.PRTFORM = "QTMAIL" Then
               Me.Text = "QUOTATION 傳 WORD E-MAIL"
            End If
            If ExpTableStru.PRTFORM = "QTEXCEL" Then
               Me.Text = "QUOTATION 資料 轉 EXCEL"
            End If
            If ExpTableStru.PRTFORM = "PRCPRT" Then
               Me.Text = "PRICE LIST 資料 轉 WORD"
            End If
            If ExpTableStru.PRTFORM = "PRCMAIL" Then
               Me.Text = "PRICE LIST 傳 WORD E-MAIL"
            End If
            If ExpTableStru.PRTFORM = "PRCEXCEL" Then
               Me.Text = "PRICE LIST 資料 轉 EXCEL"
            End If
            Label50.Visible = True
            Label50.Text = "系統內定公司表頭代碼如右, 可於此修改 !"
            Label50.Left = ScrRate2 * 550
            Label50.Top = ScrRate * 0
            ' In this layout the header rows are 300 high, against 275 in the RT packing layout.
            ' The 350 step still leaves 50 between rows.
            Label50.Height = ScrRate * 300
            Label50.Width = ScrRate2 * 3900
            Text50.Visible = True
            Text50.Top = Label50.Top
            Text50.Left = Label50.Left + Label50.Width
            Text50.Height = Label50.Height
            Text50.Width = ScrRate2 * 1500
            Text50.Text = "LEXUS"
            Text50.MaxLength = 8
            ' A Y/N flag limited to one character, defaulting to "N" here. The ELLEVAN layout
            ' defaults its matching flag to "Y".
            Label58.Visible = True
            Label58.Text = "是否轉NCM(Y/N)"
            ' Label58 follows Text50 at 550 + 3900 + 1500 = 5950 across. Text58 starts 1000 + 50
            ' later at 7000 and ends at 7300, inside the 7800 form.
            Label58.Left = Text50.Left + Text50.Width
            Label58.Top = ScrRate * 0
            Label58.Height = ScrRate * 300
            Label58.Width = ScrRate2 * 1000
            Text58.Visible = True
            Text58.Top = Label58.Top
            Text58.Left = Label58.Left + Label58.Width + ScrRate2 * 50
            ' Text58 takes Label50's height, 300, which equals Label58's height here.
            Text58.Height = Label50.Height
            Text58.Width = ScrRate2 * 300
            Text58.MaxLength = 1
            Text58.Text = "N"
            Label53.Visible = True
            ' This layout has no Label51 or Label52 rows. Label53 sits at 350 and Label54 at 700,
            ' so FramNbr starts at 1050 instead of 1750.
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
            ' With ScrRate 1, FramNbr covers 1050 to 3450.
            FramNbr.Top = Label54.Top + 350 * ScrRate
            FramNbr.Left = ScrRate2 * 50
            FramNbr.Height = ScrRate * 2400
            FramNbr.Width = ScrRate2 * 3800
            FramNbr.Text = "編號選項"
            ' Visibility is the same as in the RT packing layout: 0, 2, 5 and 6 in column one, and
            ' only index 8 in column two.
            For Xi = 0 To 6
               If Xi = 1 Or Xi = 3 Or Xi = 4 Then
                  FramNbr.Controls("OptNbr" & Trim(Xi)).Visible = False
               Else
                  FramNbr.Controls("OptNbr" & Trim(Xi)).Visible = True
               End If
               FramNbr.Controls("OptNbr" & Trim(Xi)).Top = ScrRate * Xi * 275 + 300 * ScrRate
               FramNbr.Controls("OptNbr" & Trim(Xi)).Left = FramNbr.Left + 50 * ScrRate2
               FramNbr.Controls("OptNbr" & Trim(Xi)).Width = ScrRate2 * 1200
               FramNbr.Controls("OptNbr" & Trim(Xi)).Height = ScrRate * 275
               ' The decimal-place buttons are placed inside this numbering loop, only for indexes
               ' 0 to 4, since there are five OptDci buttons. Left is 1500 + Xi × 940, so OptDci4
               ' starts at 5260 and ends at 6200, inside FramDci's 7300.
               If Xi < 5 Then
                  FramDci.Controls("OptDci" & Trim(Xi)).Visible = True
                  FramDci.Controls("OptDci" & Trim(Xi)).Top = ScrRate * 150
                  FramDci.Controls("OptDci" & Trim(Xi)).Left = ScrRate2 * Xi * 940 + 1500 * ScrRate2
                  FramDci.Controls("OptDci" & Trim(Xi)).Height = ScrRate * 250
                  FramDci.Controls("OptDci" & Trim(Xi)).Width = ScrRate2 * 940
               End If
            Next Xi
            For Xi = 7 To 21
               If Xi > 6 And Xi <= 14 Then
                  If Xi = 8 Then
                     FramNbr.Controls("OptNbr" & Trim(Xi)).Visible = True
                  Else
                     FramNbr.Controls("OptNbr" & Trim(Xi)).Visible = False
                  End If
                  FramNbr.Controls("OptNbr" & Trim(Xi)).Top = ScrRate * (Xi - 7) * 275 + 20 * ScrRate
                  FramNbr.Controls("OptNbr" & Trim(Xi)).Left = FramNbr.Left + 1250 * ScrRate2
                  FramNbr.Controls("OptNbr" & Trim(Xi)).Width = ScrRate2 * 1200
                  FramNbr.Controls("OptNbr" & Trim(Xi)).Height = ScrRate * 275
               Else
                  FramNbr.Controls("OptNbr" & Trim(Xi)).Visible = False
                  FramNbr.Controls("OptNbr" & Trim(Xi)).Top = ScrRate * (Xi - 15) * 275 + 20 * ScrRate
                  FramNbr.Controls("OptNbr" & Trim(Xi)).Left = FramNbr.Left + 2450 * ScrRate2
                  FramNbr.Controls("OptNbr" & Trim(Xi)).Width = ScrRate2 * 1200
                  FramNbr.Controls("OptNbr" & Trim(Xi)).Height = ScrRate * 275
               End If
            Next Xi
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
            ' RT layouts check OptNbr0 by default. The non-RT layouts check OptNbr2.
            OptNbr0.Checked = True
            FramDes.Visible = True
            FramDes.Top = FramNbr.Top
            FramDes.Left = FramNbr.Left + FramNbr.Width + 50 * ScrRate2
            FramDes.Height = ScrRate * 2400
            FramDes.Width = ScrRate2 * 1400
            FramDes.Text = "品名選項"
            For Xi = 0 To 3
               FramDes.Controls("OptDes" & Trim(Xi)).Visible = True
               FramDes.Controls("OptDes" & Trim(Xi)).Left = ScrRate2 * 50
               ' The description choices step 450 here, not 500: 300, 750, 1200 and 1650.
               FramDes.Controls("OptDes" & Trim(Xi)).Top = ScrRate * 300 + Xi * 450 * ScrRate
               FramDes.Controls("OptDes" & Trim(Xi)).Width = 1200
               FramDes.Controls("OptDes" & Trim(Xi)).Height = ScrRate * 300
            Next Xi
            OptDes0.Text = "P/I 品名"
            OptDes1.Text = "押匯品名"
            OptDes2.Text = "JALRINEX 品名"
            OptDes3.Text = "訂單品名"
            OptDes0.Checked = True
            FramBnd.Visible = True
            FramBnd.Top = FramNbr.Top
            FramBnd.Left = FramDes.Left + FramDes.Width + 50 * ScrRate2
            ' FramBnd is 850 high, enough for OptBnd1 at 250 and OptBnd2 at 250 + 275 = 525, which
            ' ends at 775.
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
            ' With ScrRate 1, FramBnd covers 1050 to 1900, and FramKind runs from 1950 to 3450,
            ' level with FramNbr's bottom.
            FramKind.Top = FramBnd.Top + FramBnd.Height + 50 * ScrRate
            FramKind.Left = FramBnd.Left
            FramKind.Height = ScrRate * 1500
            FramKind.Width = ScrRate2 * 1800
            FramKind.Text = "單價選項"
            ' In this layout OptKind1 and Optkind4 are hidden but still placed. OptKind2 therefore
            ' sits 275 below an empty slot, at 525 instead of 250.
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
            OptKind3.Top = OptKind2.Top + 275 * ScrRate
            OptKind3.Left = ScrRate2 * 50
            OptKind3.Height = ScrRate * 250
            OptKind3.Width = ScrRate2 * 1400
            OptKind3.Text = "成 交 價"
            ' The third price choice is the default. Since OptKind1 and Optkind4 are hidden, the
            ' user chooses between the two visible price buttons.
            OptKind3.Checked = True
            Optkind4.Visible = False
            Optkind4.Top = OptKind3.Top + 275 * ScrRate
            Optkind4.Left = ScrRate2 * 50
            Optkind4.Height = ScrRate * 250
            Optkind4.Width = ScrRate2 * 1400
            Optkind4.Text = "UNDER 價"
            FramDci.Visible = True
            ' FramDci goes under FramNbr and spans 7300. Its buttons were already placed in the
            ' numbering loop above.
            FramDci.Top = FramNbr.Top + FramNbr.Height + 50 * ScrRate
            ' FramDci spans 7300, wider than the 7000 of the three frames above it. With ScrRate 1
            ' it covers 3500 to 3950.
            FramDci.Width = ScrRate2 * 7300
            FramDci.Left = ScrRate2 * 50
            FramDci.Height = ScrRate * 450
            FramDci.Text = "小數點位數選項"
            OptDci0.Text = "不要"
            OptDci1.Text = "一位"
            OptDci2.Text = "兩位"
            OptDci3.Text = "三位"
            OptDci4.Text = "四位"
            ' MDCI values "0", "1", "3" and "4" pick the matching decimal button. "2", an empty
            ' value or anything else falls through to OptDci2, two places.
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
            ' From here the remark, index, paper and version frames stack downward, each starting
            ' 50 below the previous one's bottom. A height change in one moves everything after
            ' it, including the buttons.
            FrameRmk.Top = FramDci.Top + FramDci.Height + 50 * ScrRate
            FrameRmk.Left = FramDci.Left
            FrameRmk.Width = FramDci.Width
            ' Each remark button is 2000 wide here, at 300 and 2300.
            FrameRmk.Height = ScrRate * 450
            FrameRmk.Text = "REMARK 選項"
            For Xi = 0 To 1
               FrameRmk.Controls("OptRmk" & Trim(Xi)).Visible = True
               FrameRmk.Controls("OptRmk" & Trim(Xi)).Top = ScrRate * 150
               FrameRmk.Controls("OptRmk" & Trim(Xi)).Height = ScrRate * 275
               FrameRmk.Controls("OptRmk" & Trim(Xi)).Width = ScrRate2 * 2000
               FrameRmk.Controls("OptRmk" & Trim(Xi)).Left = ScrRate2 * 300 + Xi * 2000 * ScrRate2
            Next Xi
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
               ' This layout offers three index choices, starting at 300, 2300 and 4300. The RT
               ' packing layout offers two.
               For Xi = 0 To 2
                  FramIndex.Controls("OptIndex" & Trim(Xi)).Visible = True
                  FramIndex.Controls("OptIndex" & Trim(Xi)).Top = ScrRate * 150
                  FramIndex.Controls("OptIndex" & Trim(Xi)).Height = ScrRate * 275
                  FramIndex.Controls("OptIndex" & Trim(Xi)).Width = ScrRate2 * 2000
                  FramIndex.Controls("OptIndex" & Trim(Xi)).Left = ScrRate2 * 300 + Xi * 2000 * ScrRate2
               Next Xi
               ' The customer's original index is the default in both RT layouts. The non-RT
               ' layouts default to OptIndex0.
               OptIndex1.Checked = True
               OptIndex0.Text = "PI 序號"
               OptIndex1.Text = "客戶原始序號"
               OptIndex2.Text = "1,2,3,4..順序"
            Else
               ' FramIndex is hidden here but still placed, because FramPaper's Top is taken from
               ' FramIndex's Top and Height. Without these lines FramPaper would follow wherever
               ' FramIndex was last left. As it is, the hidden frame's 450 stays as a blank gap
               ' above the paper frame.
               FramIndex.Visible = False
               FramIndex.Top = FrameRmk.Top + FrameRmk.Height + ScrRate * 50
               FramIndex.Left = FrameRmk.Left
               FramIndex.Width = FrameRmk.Width
               FramIndex.Height = ScrRate * 450
            End If
            FramPaper.Visible = True
            ' With ScrRate 1, the stack runs FrameRmk 4000 to 4450, FramIndex 4500 to 4950 (shown
            ' or not), then FramPaper 5000 to 5400.
            FramPaper.Top = FramIndex.Top + FramIndex.Height + ScrRate * 50
            FramPaper.Left = FramNbr.Left
            ' The paper frame is 7000 wide, 300 narrower than FramDci and FrameRmk above it.
            FramPaper.Width = FramNbr.Width + FramDes.Width + FramBnd.Width
            FramPaper.Height = ScrRate * 400
            FramPaper.Text = "紙張選項"
            For Xi = 0 To 1
               FramPaper.Controls("OptPaper" & Xi).Visible = True
               FramPaper.Controls("OptPaper" & Xi).Top = ScrRate * 50
               FramPaper.Controls("OptPaper" & Xi).Width = (FramPaper.Width - ScrRate * 150) / 2
               OptPaper0.Top = ScrRate * 150
               OptPaper0.Left = FramPaper.Left + ScrRate2 * 100
               OptPaper1.Top = ScrRate * 150
               OptPaper1.Left = (FramPaper.Width - ScrRate2 * 250) / 2
            Next Xi
            OptPaper0.Text = "噴墨/雷射 A4 紙"
            OptPaper1.Text = "點陣式 LETTER 紙"
            OptPaper0.Checked = True
            ' FramVer and both OptVer buttons stay hidden in either case. The frame is still sized
            ' and placed because CmdPrtSend's Top is taken from its bottom. Only the default
            ' choice depends on ExcelVer: above 10 it is OptVer1, otherwise OptVer0.
            FramVer.Visible = False
            FramVer.Left = FramPaper.Left
            ' With ScrRate 1, FramVer covers 5450 to 5950 even though it is hidden.
            FramVer.Top = FramPaper.Top + FramPaper.Height + ScrRate * 50
            FramVer.Height = ScrRate * 500
            FramVer.Width = FramPaper.Width
            FramVer.Text = "EXCEL 版本選項"
            ' ExcelVer is compared as a number: 11 picks OptVer1 as the default, while 10 or less
            ' picks OptVer0.
            If ExcelVer > 10 Then
               For Xi = 0 To 1
                  FramVer.Controls("OptVer" & Trim(Xi)).Visible = False
                  FramVer.Controls("OptVer" & Trim(Xi)).Top = 150 * ScrRate
                  FramVer.Controls("OptVer" & Trim(Xi)).Height = ScrRate * 275
                  FramVer.Controls("OptVer" & Trim(Xi)).Width = ScrRate2 * 2700
                  FramVer.Controls("OptVer" & Trim(Xi)).Left = ScrRate2 * 300 + Xi * 2700 * ScrRate2
               Next Xi
               OptVer1.Checked = True
               OptVer0.Text = "OFFICE 2003, 2000"
               OptVer1.Text = "OFFICE 2007, 2010"
            Else
               FramVer.Text = "EXCEL 版本選項"
               For Xi = 0 To 1
                  FramVer.Controls("OptVer" & Trim(Xi)).Visible = False
                  FramVer.Controls("OptVer" & Trim(Xi)).Top = 150 * ScrRate
                  FramVer.Controls("OptVer" & Trim(Xi)).Height = ScrRate * 275
                  FramVer.Controls("OptVer" & Trim(Xi)).Width = ScrRate2 * 2700
                  FramVer.Controls("OptVer" & Trim(Xi)).Left = ScrRate2 * 300 + Xi * 2700 * ScrRate2
               Next Xi
               OptVer1.Visible = False
               OptVer0.Checked = True
               OptVer0.Text = "OFFICE 2003, 2000"
            End If
            CmdPrtSend.Visible = True
            ' With ScrRate 1 the buttons run from 6000 to 6400, the last row of the 7000-high
            ' form.
            CmdPrtSend.Top = FramVer.Top + FramVer.Height + ScrRate * 50
            CmdPrtSend.Left = FramPaper.Left
            CmdPrtSend.Height = ScrRate * 400
            CmdPrtSend.Width = ((FramNbr.Width + FramDes.Width + 100 * ScrRate2) / 3) * 2.2
            CmdPrtSend.Text = "選好後, 請在這裏點一下開始做"
            CmdPrtMore.Visible = True
            CmdPrtMore.Top = CmdPrtSend.Top
            CmdPrtMore.Left = CmdPrtSend.Left + CmdPrtSend.Width
            CmdPrtMore.Height = ScrRate * 400
            CmdPrtMore.Width = ((FramNbr.Width + FramDes.Width + 100 * ScrRate2) / 3) * 0.8
            CmdPrtMore.Text = "進階選項"
            CmdReturn.Visible = True
            CmdReturn.Top = CmdPrtSend.Top
            CmdReturn.Left = CmdPrtMore.Left + CmdPrtMore.Width
            CmdReturn.Height = ScrRate * 400
            ' CmdReturn starts at about 5350 and ends at about 7150, matching FramBnd's span.
            CmdReturn.Width = FramBnd.Width
            CmdReturn.Text = "回前一畫面"
         End If

         ' Typing starts in the header-code box.
         Text50.Focus()
      Else
         ' SASOINV and SASOPK are not in this list, so they take the invoice layout in the Else,
         ' where the SASO captions are set.
         If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Then
            ' Non-RT packing form: it starts at the left edge and measures 7200 × 9600, which
            ' leaves room for the total lines drawn after the branch.
            Me.Top = ScrRate * 0
            Me.Left = ScrRate2 * 0
            Me.Height = ScrRate * 7200
            Me.Width = ScrRate2 * 9600
            ' PKEXCEL matches neither title test, so it keeps the current title.
            If ExpTableStru.PRTFORM = "PKMAIL" Then
               Me.Text = "裝 箱 單傳E-MAIL"
            End If
            If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "HKSPK" Then
               Me.Text = "裝 箱 單資料印表"
            End If
            Label50.Visible = True
            Label50.Text = "系統內定公司表頭代碼如右, 可於此修改 !"
            ' Label50 at 750 and 3650 wide puts Text50 at 4400.
            Label50.Left = ScrRate2 * 750
            Label50.Top = 0
            Label50.Height = ScrRate * 300
            Label50.Width = ScrRate2 * 3650
            Text50.Visible = True
            Text50.Top = Label50.Top
            Text50.Left = Label50.Left + Label50.Width
            Text50.Height = Label50.Height
            Text50.Width = ScrRate2 * 1500
            ' Outside RT the header code defaults to "A000" instead of "LEXUS". MaxLength 8
            ' applies only to typing.
            Text50.Text = "A000"
            Text50.MaxLength = 8
            Label51.Visible = True
            ' Label51's Height is not assigned in this branch, so Text51 copies whatever height
            ' Label51 already has.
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
            ' Label52 starts 50 further right and is 50 narrower, so Text52 still starts at 800 +
            ' 3600 = 4400, in line with the boxes above.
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
            FramNbr.Visible = True
            ' Label52 sits at 700, so FramNbr starts at 1050 and ends at 3450 with ScrRate 1.
            FramNbr.Top = Label52.Top + ScrRate * 350
            FramNbr.Left = ScrRate2 * 50
            FramNbr.Height = ScrRate * 2400
            FramNbr.Width = ScrRate2 * 3800
            FramNbr.Text = "編號選項"
            ' Outside RT all 22 numbering choices are visible, and both layouts here default to
            ' OptNbr2.
            For Xi = 0 To 6
               FramNbr.Controls("OptNbr" & Trim(Xi)).Visible = True
               FramNbr.Controls("OptNbr" & Trim(Xi)).Top = ScrRate * Xi * 275 + 300 * ScrRate
               FramNbr.Controls("OptNbr" & Trim(Xi)).Left = FramNbr.Left + 50 * ScrRate
               FramNbr.Controls("OptNbr" & Trim(Xi)).Width = ScrRate2 * 1200
               FramNbr.Controls("OptNbr" & Trim(Xi)).Height = ScrRate * 275
            Next Xi
            For Xi = 7 To 21
               If Xi > 6 And Xi <= 14 Then
                  FramNbr.Controls("OptNbr" & Trim(Xi)).Visible = True
                  FramNbr.Controls("OptNbr" & Trim(Xi)).Top = ScrRate * (Xi - 7) * 275 + 20 * ScrRate
                  FramNbr.Controls("OptNbr" & Trim(Xi)).Left = FramNbr.Left + 1250 * ScrRate2
                  FramNbr.Controls("OptNbr" & Trim(Xi)).Width = ScrRate2 * 1200
                  FramNbr.Controls("OptNbr" & Trim(Xi)).Height = ScrRate * 275
               Else
                  FramNbr.Controls("OptNbr" & Trim(Xi)).Visible = True
                  FramNbr.Controls("OptNbr" & Trim(Xi)).Top = ScrRate * (Xi - 15) * 275 + 20 * ScrRate
                  FramNbr.Controls("OptNbr" & Trim(Xi)).Left = FramNbr.Left + 2450 * ScrRate2
                  FramNbr.Controls("OptNbr" & Trim(Xi)).Width = ScrRate2 * 1200
                  FramNbr.Controls("OptNbr" & Trim(Xi)).Height = ScrRate * 275
               End If
            Next Xi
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
            For Xi = 0 To 3
               FramDes.Controls("OptDes" & Trim(Xi)).Visible = True
               FramDes.Controls("OptDes" & Trim(Xi)).Left = ScrRate2 * 50
               ' In this layout the description choices step 500, at 300, 800, 1300 and 1800, as
               ' in the RT packing layout.
               FramDes.Controls("OptDes" & Trim(Xi)).Top = ScrRate * 300 + ScrRate * Xi * 500
               FramDes.Controls("OptDes" & Trim(Xi)).Width = ScrRate2 * 1200
               FramDes.Controls("OptDes" & Trim(Xi)).Height = ScrRate * 300
            Next Xi
            OptDes0.Text = "官票品名"
            If ExpTableStru.PRTFORM = "SASOINV" Or ExpTableStru.PRTFORM = "SASOPK" Then
               OptDes1.Text = "SASO品名"
            Else
               OptDes1.Text = "押匯品名"
            End If
            OptDes2.Text = "JALRINEX 品名"
            OptDes3.Text = "下單品名"
            ' OptDes0 is the default description in all four main layouts.
            OptDes0.Checked = True
            FramBnd.Visible = True
            FramBnd.Top = FramNbr.Top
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
            ' With ScrRate 1, FramBnd covers 1050 to 2050 and FramKind runs from 2150 to 3450,
            ' level with FramNbr's bottom.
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
            If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SASOPK" Then
               OptKind1.Text = "要顯示材積 !!"
            End If
            OptKind1.Checked = True
            OptKind2.Visible = True
            OptKind2.Top = OptKind1.Top + ScrRate * 400
            OptKind2.Left = ScrRate2 * 50
            OptKind2.Height = ScrRate * 300
            OptKind2.Width = ScrRate2 * 1700
            If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SASOPK" Then
               OptKind2.Text = "不要顯示材積 !"
            Else
               OptKind2.Text = ""
            End If
            FramOmk.Visible = True
            ' FramOmk is placed from FramKind's bottom here, and from FramNbr's bottom in RT
            ' packing. Both end at 3450 in this layout, so FramOmk covers 3500 to 4000.
            FramOmk.Top = FramKind.Top + FramKind.Height + ScrRate * 50
            FramOmk.Width = ScrRate2 * 7000
            FramOmk.Left = ScrRate2 * 50
            FramOmk.Height = ScrRate * 500
            FramOmk.Text = "箱號附加字母選項"
            OptOmk1.Checked = True
            OptOmk1.Visible = True
            OptOmk1.Top = ScrRate * 150
            ' The suffix and prefix buttons sit at 1600 and 3250, each 1500 wide, so they cover
            ' 1600 to 3100 and 3250 to 4750.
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
            ' FramPaper sits directly under FramOmk: its 500 height plus a 50 gap.
            FramPaper.Top = FramOmk.Top + ScrRate * 550
            FramPaper.Left = FramOmk.Left
            FramPaper.Width = FramOmk.Width
            FramPaper.Height = ScrRate * 500
            FramPaper.Text = "印表機紙張選項"
            For Xi = 0 To 1
               FramPaper.Controls("OptPaper" & Xi).Visible = True
               FramPaper.Controls("OptPaper" & Xi).Top = ScrRate * 150
               FramPaper.Controls("OptPaper" & Xi).Width = (FramPaper.Width - ScrRate2 * 150) / 2
               OptPaper0.Top = ScrRate * 150
               OptPaper0.Left = FramPaper.Left + ScrRate2 * 100
               OptPaper1.Top = ScrRate * 150
               OptPaper1.Left = (FramPaper.Width - ScrRate2 * 250) / 2
            Next Xi
            OptPaper0.Text = "噴墨/雷射 A4 紙"
            OptPaper1.Text = "點陣式 LETTER 紙"
            OptPaper0.Checked = True
            ' When MAUT is not "3" or "4" FramIndex is still placed, since FramVer and then both
            ' buttons are positioned from its bottom.
            If MAUT = "3" Or MAUT = "4" Then
               FramIndex.Visible = True
               ' With ScrRate 1, FramPaper covers 4050 to 4550, so FramIndex starts at 4600.
               FramIndex.Top = FramPaper.Top + FramPaper.Height + ScrRate * 50
               FramIndex.Left = FramPaper.Left
               FramIndex.Width = FramPaper.Width
               FramIndex.Height = ScrRate * 500
               FramIndex.Text = "序號選項"
               For Xi = 0 To 2
                  FramIndex.Controls("OptIndex" & Trim(Xi)).Visible = True
                  FramIndex.Controls("OptIndex" & Trim(Xi)).Top = ScrRate * 150
                  FramIndex.Controls("OptIndex" & Trim(Xi)).Height = ScrRate * 275
                  FramIndex.Controls("OptIndex" & Trim(Xi)).Width = ScrRate2 * 1650
                  ' The three index buttons are 1650 wide, at 300, 1950 and 3600.
                  FramIndex.Controls("OptIndex" & Trim(Xi)).Left = ScrRate2 * 300 + ScrRate2 * Xi * 1650
               Next Xi
               ' Outside RT the PI index is the default.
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
               FramIndex.Text = "序號選項"
            End If
            FramVer.Visible = False
            FramVer.Left = FramIndex.Left
            ' With ScrRate 1 the hidden FramVer covers 5150 to 5650. Its bottom sets the button
            ' row.
            FramVer.Top = FramIndex.Top + FramIndex.Height + ScrRate * 50
            FramVer.Height = ScrRate * 500
            FramVer.Width = FramIndex.Width
            FramVer.Text = "EXCEL 版本選項"
            If ExcelVer > 10 Then
               For Xi = 0 To 1
                  FramVer.Controls("OptVer" & Trim(Xi)).Visible = False
                  FramVer.Controls("OptVer" & Trim(Xi)).Top = 150 * ScrRate
                  FramVer.Controls("OptVer" & Trim(Xi)).Height = ScrRate * 275
                  FramVer.Controls("OptVer" & Trim(Xi)).Width = ScrRate2 * 2700
                  FramVer.Controls("OptVer" & Trim(Xi)).Left = ScrRate2 * 300 + Xi * 2700 * ScrRate2
               Next Xi
               OptVer1.Checked = True
               OptVer0.Text = "OFFICE 2003, 2000"
               OptVer1.Text = "OFFICE 2007, 2010"
            Else
               FramVer.Text = "EXCEL 版本選項"
               For Xi = 0 To 1
                  FramVer.Controls("OptVer" & Trim(Xi)).Visible = False
                  FramVer.Controls("OptVer" & Trim(Xi)).Top = 150 * ScrRate
                  FramVer.Controls("OptVer" & Trim(Xi)).Height = ScrRate * 275
                  FramVer.Controls("OptVer" & Trim(Xi)).Width = ScrRate2 * 2700
                  FramVer.Controls("OptVer" & Trim(Xi)).Left = ScrRate2 * 300 + Xi * 2700 * ScrRate2
               Next Xi
               OptVer1.Visible = False
               OptVer0.Checked = True
               OptVer0.Text = "OFFICE 2003, 2000"
            End If
            CmdPrtSend.Visible = True
            ' The buttons run from 5700 to 6200, 500 high here, and stay above the total line at
            ' 6400.
            CmdPrtSend.Top = FramVer.Top + FramVer.Height + ScrRate * 50
            CmdPrtSend.Left = FramVer.Left
            CmdPrtSend.Height = ScrRate * 500
            ' The two buttons each take half of FramVer's width, 3500 each out of 7000. There is
            ' no advanced-options button outside RT.
            CmdPrtSend.Width = FramVer.Width / 2
            CmdPrtSend.Text = "選好後, 請在這裏點一下開始做"
            CmdReturn.Visible = True
            CmdReturn.Top = FramVer.Top + FramVer.Height + ScrRate * 50
            CmdReturn.Left = CmdPrtSend.Left + CmdPrtSend.Width
            CmdReturn.Height = ScrRate * 500
            CmdReturn.Width = FramVer.Width / 2
            CmdReturn.Text = "回前一畫面"
         Else
            ' The non-RT invoice-style layout also covers the SASO forms, which change a few
            ' captions below.
            Me.Top = ScrRate * 0
            Me.Left = ScrRate2 * 0
            Me.Height = ScrRate * 7200
            Me.Width = ScrRate2 * 9600
            ' Only INMAIL and INPRNT get a title. Every other form reaching this branch keeps the
            ' current one.
            If ExpTableStru.PRTFORM = "INMAIL" Then
               Me.Text = "商 業 發 票 傳E-MAIL"
            End If
            If ExpTableStru.PRTFORM = "INPRNT" Then
               Me.Text = "商 業 發 票 資料印表"
            End If
            Label50.Visible = True
            Label50.Text = "系統內定公司表頭代碼如右, 可於此修改 !"
            ' Label50 starts at 1000, so Text50 covers 4600 to 6100. For ELLEVAN, Label58 follows
            ' at 6100 to 7100 and Text58 at 7150 to 7450.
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
            ' Only ELLEVAN shows the Y/N tariff flag, which defaults to "Y".
            If CaseType = "ELLEVAN" Then
               Label58.Visible = True
               ' This caption differs from the RT invoice one, and its default below is "Y" rather
               ' than "N".
               Label58.Text = "是否轉稅則號(Y/N)"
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
            FramNbr.Visible = True
            ' This layout has no extra header rows, so FramNbr starts 350 below the header code.
            FramNbr.Top = Label50.Top + ScrRate * 350
            FramNbr.Left = ScrRate2 * 50
            FramNbr.Height = ScrRate * 2400
            FramNbr.Width = ScrRate2 * 3800
            FramNbr.Text = "編號選項"
            For Xi = 0 To 6
               FramNbr.Controls("OptNbr" & Trim(Xi)).Visible = True
               FramNbr.Controls("OptNbr" & Trim(Xi)).Top = ScrRate * Xi * 275 + 300 * ScrRate
               FramNbr.Controls("OptNbr" & Trim(Xi)).Left = FramNbr.Left + ScrRate2 * 50
               FramNbr.Controls("OptNbr" & Trim(Xi)).Width = ScrRate2 * 1200
               FramNbr.Controls("OptNbr" & Trim(Xi)).Height = ScrRate * 275
            Next Xi
            For Xi = 7 To 21
               If Xi > 6 And Xi <= 14 Then
                  FramNbr.Controls("OptNbr" & Trim(Xi)).Visible = True
                  FramNbr.Controls("OptNbr" & Trim(Xi)).Top = ScrRate * (Xi - 7) * 275 + 20 * ScrRate
                  FramNbr.Controls("OptNbr" & Trim(Xi)).Left = FramNbr.Left + ScrRate2 * 1250
                  FramNbr.Controls("OptNbr" & Trim(Xi)).Width = ScrRate2 * 1200
                  FramNbr.Controls("OptNbr" & Trim(Xi)).Height = ScrRate * 275
               Else
                  FramNbr.Controls("OptNbr" & Trim(Xi)).Visible = True
                  FramNbr.Controls("OptNbr" & Trim(Xi)).Top = ScrRate * (Xi - 15) * 275 + 20 * ScrRate
                  FramNbr.Controls("OptNbr" & Trim(Xi)).Left = FramNbr.Left + ScrRate2 * 2450
                  FramNbr.Controls("OptNbr" & Trim(Xi)).Width = ScrRate2 * 1200
                  FramNbr.Controls("OptNbr" & Trim(Xi)).Height = ScrRate * 275
               End If
            Next Xi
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
            For Xi = 0 To 3
               FramDes.Controls("OptDes" & Trim(Xi)).Visible = True
               FramDes.Controls("OptDes" & Trim(Xi)).Left = ScrRate2 * 50
               FramDes.Controls("OptDes" & Trim(Xi)).Top = ScrRate * 300 + ScrRate * Xi * 450
               FramDes.Controls("OptDes" & Trim(Xi)).Width = ScrRate2 * 1200
               FramDes.Controls("OptDes" & Trim(Xi)).Height = ScrRate * 300
            Next Xi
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
            FramBnd.Left = FramDes.Left + FramDes.Width + ScrRate2 * 50
            ' FramBnd is 850 high, so OptBnd2 at 525 fits as in the RT invoice layout.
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
            ' PIFBND starts with the brand line printed; every other form starts without it.
            If ExpTableStru.PRTFORM = "PIFBND" Then
               OptBnd1.Checked = True
            Else
               OptBnd2.Checked = True
            End If
            FramKind.Visible = True
            ' With ScrRate 1, FramBnd covers 350 to 1200 and FramKind runs from 1300 to 2800.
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
               ' Only the SASO forms relabel the second price. The stored choice is still
               ' OptKind2.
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
            OptKind3.Checked = True
            ' Outside RT all four price choices are shown, and the default stays OptKind3.
            Optkind4.Visible = True
            Optkind4.Top = OptKind3.Top + ScrRate * 275
            Optkind4.Left = ScrRate2 * 50
            Optkind4.Height = ScrRate * 250
            Optkind4.Width = ScrRate2 * 1400
            Optkind4.Text = "UNDER 價"
            FramDci.Visible = True
            ' With ScrRate 1, FramNbr ends at 2750, so FramDci covers 2800 to 3250.
            FramDci.Top = FramNbr.Top + FramNbr.Height + ScrRate * 50
            FramDci.Width = ScrRate2 * 7300
            FramDci.Left = ScrRate2 * 50
            FramDci.Height = ScrRate * 450
            FramDci.Text = "小數點位數選項"
            ' Here the decimal buttons get their own loop, with the same 1500 + Xi × 940 spacing
            ' as the RT layout.
            For Xi = 0 To 4
               FramDci.Controls("OptDci" & Trim(Xi)).Visible = True
               FramDci.Controls("OptDci" & Trim(Xi)).Top = ScrRate * 150
               ' The five buttons start at 1500, 2440, 3380, 4320 and 5260, each 940 wide.
               FramDci.Controls("OptDci" & Trim(Xi)).Left = ScrRate2 * Xi * 940 + ScrRate2 * 1500
               FramDci.Controls("OptDci" & Trim(Xi)).Height = ScrRate * 250
               FramDci.Controls("OptDci" & Trim(Xi)).Width = ScrRate2 * 940
            Next Xi
            OptDci0.Text = "不要"
            OptDci1.Text = "一位"
            OptDci2.Text = "兩位"
            OptDci3.Text = "三位"
            OptDci4.Text = "四位"
            ' Same mapping as the RT layout: any MDCI other than "0", "1", "3" or "4" defaults to
            ' two places.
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
            ' A fixed 550 below FramDci: its 450 height plus a 100 gap.
            FramPaper.Top = FramDci.Top + ScrRate * 550
            FramPaper.Left = FramDci.Left
            FramPaper.Width = FramDci.Width
            FramPaper.Height = ScrRate * 500
            FramPaper.Text = "印表機紙張選項"
            For Xi = 0 To 1
               FramPaper.Controls("OptPaper" & Xi).Visible = True
               FramPaper.Controls("OptPaper" & Xi).Top = ScrRate * 150
               ' FramPaper is 7300 wide here, so each paper button is (7300 − 150) / 2 = 3575
               ' wide. After the loop, OptPaper1 sits at (7300 − 250) / 2 = 3525.
               FramPaper.Controls("OptPaper" & Xi).Width = (FramPaper.Width - ScrRate2 * 150) / 2
               OptPaper0.Top = ScrRate * 150
               OptPaper0.Left = FramPaper.Left + ScrRate2 * 100
               OptPaper1.Top = ScrRate * 150
               OptPaper1.Left = (FramPaper.Width - ScrRate2 * 250) / 2
            Next Xi
            OptPaper0.Text = "噴墨/雷射 A4 紙"
            OptPaper1.Text = "點陣式 LETTER 紙"
            OptPaper0.Checked = True
            If MAUT = "3" Or MAUT = "4" Then
               FramIndex.Visible = True
               ' With ScrRate 1, FramPaper covers 3350 to 3850, so FramIndex covers 3900 to 4400.
               FramIndex.Top = FramPaper.Top + FramPaper.Height + ScrRate * 50
               FramIndex.Left = FramPaper.Left
               FramIndex.Width = FramPaper.Width
               FramIndex.Height = ScrRate * 500
               FramIndex.Text = "序號選項"
               For Xi = 0 To 2
                  FramIndex.Controls("OptIndex" & Trim(Xi)).Visible = True
                  FramIndex.Controls("OptIndex" & Trim(Xi)).Top = ScrRate * 150
                  FramIndex.Controls("OptIndex" & Trim(Xi)).Height = ScrRate * 275
                  FramIndex.Controls("OptIndex" & Trim(Xi)).Width = ScrRate2 * 1650
                  FramIndex.Controls("OptIndex" & Trim(Xi)).Left = ScrRate2 * 300 + ScrRate2 * Xi * 1650
               Next Xi
               OptIndex0.Checked = True
               OptIndex0.Text = "PI 序號"
               OptIndex1.Text = "客戶原始序號"
               OptIndex2.Text = "1.2.3 順序"
            Else
               FramIndex.Visible = False
               ' Placed even while hidden, because CmdPrtSend and CmdReturn take their Top from
               ' FramIndex's bottom.
               FramIndex.Top = FramPaper.Top + FramPaper.Height + ScrRate * 50
               FramIndex.Left = FramPaper.Left
               FramIndex.Width = FramPaper.Width
               FramIndex.Height = ScrRate * 500
            End If
            CmdPrtSend.Visible = True
            ' The buttons run from 4450 to 4850. Each is half of 7300, or 3650.
            CmdPrtSend.Top = FramIndex.Top + FramIndex.Height + ScrRate * 50
            CmdPrtSend.Left = FramIndex.Left
            CmdPrtSend.Height = ScrRate * 400
            CmdPrtSend.Width = FramIndex.Width / 2
            CmdPrtSend.Text = "選好後, 請在這裏點一下開始做"
            CmdReturn.Visible = True
            CmdReturn.Top = FramIndex.Top + FramIndex.Height + ScrRate * 50
            ' FramIndex.Left + CmdPrtSend.Width is 50 + 3650 = 3700, the right edge of CmdPrtSend.
            CmdReturn.Left = FramIndex.Left + CmdPrtSend.Width
            CmdReturn.Height = ScrRate * 400
            CmdReturn.Width = FramIndex.Width / 2
            CmdReturn.Text = "回前一畫面"
            ' For STA, STB and STM a full-width button under the others shows whether tariff-index
            ' ordering is in effect. Its caption is chosen from TaxIndex = "Y" here.
            If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then
               CmdEsc.Visible = True
               ' The extra button runs from 4850 + 200 = 5050 to 5450, above the total lines at
               ' 6400.
               CmdEsc.Top = CmdPrtSend.Top + CmdPrtSend.Height + ScrRate * 200
               CmdEsc.Left = ScrRate2 * 0
               CmdEsc.Height = ScrRate * 400
               CmdEsc.Width = ScrRate2 * 9600
               ' Only an exact "Y" gives the "in effect" caption. Any other value, including an
               ' empty one, gives the prompt to click.
               If TaxIndex = "Y" Then
                  CmdEsc.Text = "印 INVOICE 時, 將依稅則索引順序排列 !!"
               Else
                  CmdEsc.Text = "如是印依稅則索引順序排列者, 請點此一下 !!"
               End If
            End If
         End If
         ' The two total lines sit at a fixed 6400 and 6700 inside the 7200-high form, and are
         ' shown only outside RT. Frames pushed further down would run into them.
         Label40.Visible = True
         ' Color comes from System.Drawing. Both total lines are drawn in blue across the full
         ' 9600 width.
         Label40.ForeColor = Color.Blue
         Label40.Top = ScrRate * 6400
         Label40.Left = ScrRate2 * 0
         Label40.Height = ScrRate * 300
         Label40.Width = ScrRate2 * 9600
         ' Only TAMTINV is formatted, with thousands separators and at most two decimals;
         ' 1234567.5 shows as "1,234,567.5". TAMTCBC and TAMT are joined as they stand.
         Label40.Text = "    總金額[押匯價]: " & Format(TAMTINV, "#,###,###,##0.##") & " [JALRINEX 價]: " & TAMTCBC & "  [成交價]: " & TAMT
         Label41.Visible = True
         Label41.ForeColor = Color.Blue
         Label41.Top = ScrRate * 6700
         Label41.Left = ScrRate2 * 0
         Label41.Height = ScrRate * 300
         Label41.Width = ScrRate2 * 9600
         ' All three totals are joined as they stand, with no number format, unlike TAMTINV above.
         Label41.Text = "    總箱數: " & TTPKG & "  總材積: " & TTMEA & "  總毛重: " & TTGW
         ' Focus is set last, after every control is placed, so the header-code box takes the
         ' first keystroke.
         Text50.Focus()
      End If

   End Sub
End Class
