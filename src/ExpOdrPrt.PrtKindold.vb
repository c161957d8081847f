' Lays out and presets a print-options screen when the export table's PRTFORM is one of two print
' modes, ODPRNT or CHOITEMPRT. PrtKindold first calls the two hide routines, then sizes the form
' and places each group box and its radio buttons, scaling every vertical measure by ScrRate and
' every horizontal one by ScrRate2. Option buttons are mostly reached by name through their group
' box's Controls collection, so each box must hold children whose Name matches the built string.
' Shared settings pick the defaults: MPUMK selects the remark option, CaseType sets the print
' height and the remark-substitute field, Version sets the currency text, and MAUT decides whether
' the index and description boxes appear. The focus call at the end runs whatever PRTFORM is.
Partial Public Class ExpOdrPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' OptQty0 and OptQty1 live inside FramQty and are also looked up there by the strings
    ''' "OptQty0" and "OptQty1", so their Name properties must stay equal to those strings or the
    ''' lookup returns Nothing and the property set throws.
    ''' </summary>
    Friend WithEvents FramQty As System.Windows.Forms.GroupBox
    Friend WithEvents OptQty1 As System.Windows.Forms.RadioButton
    Friend WithEvents OptQty0 As System.Windows.Forms.RadioButton

    ''' <summary>
    ''' Sets only positions, captions, limits and default selections; no choice made on the screen
    ''' is read here.
    ''' </summary>
    Public Sub PrtKindold()
        ' Both hide calls come before any layout, so every setting below is applied after whatever
        ' they change.
        ControlHide()
        ControlHide2()
        ' Both print modes share the whole layout; for any other PRTFORM only the final focus call
        ' runs.
        If ExpTableStru.PRTFORM = "ODPRNT" Or ExpTableStru.PRTFORM = "CHOITEMPRT" Then
            Top = 0
            Left = 0

            ' Every size below is a base number times ScrRate for vertical measures or ScrRate2
            ' for horizontal ones, so the screen keeps its proportions when those factors change.
            Height = ScrRate * 7200
            Width = ScrRate2 * 9600

            Label50.Visible = True
            Label50.Text = "系統內定公司表頭代碼如右, 可於此修改 !"
            Label50.Left = ScrRate2 * 300
            Label50.Top = ScrRate * 0

            Label50.Height = ScrRate * 300
            Label50.Width = ScrRate2 * 3600
            Text50.Visible = True
            Text50.Top = Label50.Top
            ' The text box shares its label's top and height and starts where the label ends: 300
            ' + 3600 puts it at 3900 ScrRate2 units.
            Text50.Left = Label50.Left + Label50.Width
            Text50.Height = Label50.Height
            Text50.Width = ScrRate2 * 1500
            ' MaxLength limits only what the user types, not this assignment.
            Text50.Text = "A000"
            Text50.MaxLength = 8

            FramNbr.Visible = True
            FramNbr.Top = Label50.Top + ScrRate * 350
            FramNbr.Left = ScrRate2 * 50
            FramNbr.Height = ScrRate * 2200
            FramNbr.Width = ScrRate2 * 3000
            FramNbr.Text = "列印編號選項:"

            FramBnd.Visible = True
            FramBnd.Top = FramNbr.Top
            ' Sits right of FramNbr with a 50-unit gap, so its left edge is 50 + 3000 + 50 = 3100
            ' ScrRate2 units.
            FramBnd.Left = FramNbr.Left + FramNbr.Width + ScrRate2 * 50
            FramBnd.Height = ScrRate * 1050
            FramBnd.Width = ScrRate2 * 2700
            FramBnd.Text = "廠牌型式選項:"

            FramKind.Visible = True
            ' Stacked under FramBnd with a 100-unit gap; 1050 + 100 + 1050 makes the right column
            ' 2200 tall, the same height as FramNbr.
            FramKind.Top = FramBnd.Top + FramBnd.Height + ScrRate * 100
            FramKind.Left = FramBnd.Left
            FramKind.Height = ScrRate * 1050
            FramKind.Width = ScrRate2 * 2700
            FramKind.Text = "列印方式:"

            FramDci.Visible = True
            ' Placed 50 units below FramNbr; its width, 3000 + 50 + 2700 = 5750, spans both
            ' columns above it.
            FramDci.Top = FramNbr.Top + FramNbr.Height + ScrRate * 50
            FramDci.Left = FramNbr.Left

            FramDci.Height = ScrRate * 400
            FramDci.Width = FramNbr.Width + ScrRate2 * 50 + FramBnd.Width
            FramDci.Text = "小數點位數"

            ' The Double counter still yields names OptNbr0 to OptNbr10 because CStr of a whole
            ' Double has no decimal part; the same pass places OptDci0 to OptDci4.
            For I As Double = 0 To 10
                FramNbr.Controls("OptNbr" & CStr(I)).Visible = True
                If I < 6 Then
                    ' Buttons 0 to 5 fill the left column and 6 to 10 the right one; for I = 7 the
                    ' top is (7 - 6) * 300 + 250 = 550 ScrRate units in the second column.
                    FramNbr.Controls("OptNbr" & CStr(I)).Top = ScrRate * I * 300 + ScrRate * 250
                    FramNbr.Controls("OptNbr" & CStr(I)).Left = FramNbr.Left + ScrRate2 * 50
                    FramNbr.Controls("OptNbr" & CStr(I)).Width = ScrRate2 * 1300
                    FramNbr.Controls("OptNbr" & CStr(I)).Height = ScrRate * 290
                Else
                    FramNbr.Controls("OptNbr" & CStr(I)).Top = ScrRate * (I - 6) * 300 + ScrRate * 250
                    FramNbr.Controls("OptNbr" & CStr(I)).Left = FramNbr.Left + ScrRate2 * 1550
                    FramNbr.Controls("OptNbr" & CStr(I)).Width = ScrRate2 * 1300
                    FramNbr.Controls("OptNbr" & CStr(I)).Height = ScrRate * 290
                End If
                ' OptDci buttons sit on one row, 940 units apart from a 1000-unit start; I = 4
                ' gives a left of 4 * 940 + 1000 = 4760 ScrRate2 units.
                If I < 5 Then
                    FramDci.Controls("OptDci" & CStr(I)).Visible = True
                    FramDci.Controls("OptDci" & CStr(I)).Top = ScrRate * 100
                    FramDci.Controls("OptDci" & CStr(I)).Left = ScrRate2 * I * 940 + ScrRate2 * 1000

                    FramDci.Controls("OptDci" & CStr(I)).Height = ScrRate * 290
                    FramDci.Controls("OptDci" & CStr(I)).Width = ScrRate2 * 940
                End If
            Next I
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
            ' A group box keeps one radio button checked at a time, so this sets the numbering
            ' default and clears any earlier choice in FramNbr.
            OptNbr1.Checked = True

            OptDci0.Text = "不要"
            OptDci1.Text = "一位"
            OptDci2.Text = "兩位"
            OptDci3.Text = "三位"
            OptDci4.Text = "四位"
            OptDci2.Checked = True

            FramBnd.Controls("OptBnd1").Visible = True
            FramBnd.Controls("OptBnd1").Top = ScrRate * 250
            FramBnd.Controls("OptBnd1").Left = ScrRate2 * 100
            FramBnd.Controls("OptBnd1").Height = ScrRate * 300
            FramBnd.Controls("OptBnd1").Width = ScrRate2 * 2500
            OptBnd1.Text = "加印廠牌型式"

            FramBnd.Controls("OptBnd2").Visible = True
            FramBnd.Controls("OptBnd2").Top = FramBnd.Controls("OptBnd1").Top + ScrRate * 400
            FramBnd.Controls("OptBnd2").Left = ScrRate2 * 100
            FramBnd.Controls("OptBnd2").Height = ScrRate * 300
            FramBnd.Controls("OptBnd2").Width = ScrRate2 * 2500
            OptBnd2.Text = "不加印廠牌型式"
            OptBnd2.Checked = True


            FramKind.Controls("OptKind1").Visible = True
            FramKind.Controls("OptKind1").Top = ScrRate * 250
            FramKind.Controls("OptKind1").Left = ScrRate2 * 100
            FramKind.Controls("OptKind1").Height = ScrRate * 300
            FramKind.Controls("OptKind1").Width = ScrRate2 * 2500
            If ExpTableStru.PRTFORM = "ODPRNT" Or ExpTableStru.PRTFORM = "CHOITEMPRT" Then
                OptKind1.Text = "全部工廠一次印"
            Else
                OptKind1.Text = "全部工廠一次傳"
            End If
            OptKind1.Checked = True

            FramKind.Controls("OptKind2").Visible = True
            FramKind.Controls("OptKind2").Top = FramKind.Controls("OptKind1").Top + ScrRate * 400
            FramKind.Controls("OptKind2").Left = ScrRate2 * 100
            FramKind.Controls("OptKind2").Height = ScrRate * 300
            FramKind.Controls("OptKind2").Width = ScrRate2 * 2500
            If ExpTableStru.PRTFORM = "ODPRNT" Or ExpTableStru.PRTFORM = "CHOITEMPRT" Then
                OptKind2.Text = "選出某些工廠來印"
            Else
                OptKind2.Text = "選出某些工廠來傳"
            End If
            FrameAcnt.Visible = True
            ' FrameAcnt, FramOmk and Label51 each sit 450 ScrRate units below the row before,
            ' copying FramDci's size and left edge.
            FrameAcnt.Top = FramDci.Top + ScrRate * 450
            FrameAcnt.Height = FramDci.Height
            FrameAcnt.Width = FramDci.Width
            FrameAcnt.Left = FramDci.Left
            FrameAcnt.Text = "工廠折扣"

            FrameAcnt.Controls("OptAcnt1").Visible = True
            FrameAcnt.Controls("OptAcnt1").Top = ScrRate * 100
            FrameAcnt.Controls("OptAcnt1").Left = ScrRate2 * 1000
            FrameAcnt.Controls("OptAcnt1").Height = ScrRate * 290
            FrameAcnt.Controls("OptAcnt1").Width = ScrRate2 * 2000
            OptAcnt1.Text = "不要重算折扣"

            FrameAcnt.Controls("OptAcnt2").Visible = True
            FrameAcnt.Controls("OptAcnt2").Top = ScrRate * 100
            OptAcnt2.Left = ScrRate2 * 3000
            FrameAcnt.Controls("OptAcnt2").Height = ScrRate * 290
            FrameAcnt.Controls("OptAcnt2").Width = ScrRate2 * 2000
            OptAcnt2.Text = "要重算折扣"
            ' Recalculating the discount is the default choice.
            OptAcnt2.Checked = True

            FramOmk.Visible = True
            FramOmk.Top = FrameAcnt.Top + ScrRate * 450
            FramOmk.Height = FrameAcnt.Height
            FramOmk.Width = FrameAcnt.Width
            FramOmk.Left = FrameAcnt.Left
            FramOmk.Text = "附註條件"

            FramOmk.Controls("OptOmk1").Visible = True
            FramOmk.Controls("OptOmk1").Top = ScrRate * 100
            FramOmk.Controls("OptOmk1").Left = ScrRate2 * 1000
            FramOmk.Controls("OptOmk1").Height = ScrRate * 290
            FramOmk.Controls("OptOmk1").Width = ScrRate2 * 2000
            OptOmk1.Text = "附註條件不要重調"

            FramOmk.Controls("OptOmk2").Visible = True
            FramOmk.Controls("OptOmk2").Top = ScrRate * 100
            FramOmk.Controls("OptOmk2").Left = ScrRate2 * 3000
            FramOmk.Controls("OptOmk2").Height = ScrRate * 290
            OptOmk2.Width = ScrRate2 * 2000
            OptOmk2.Text = "重調一般附註條件"

            ' Any MPUMK other than "P", empty included, selects re-adjusting the general remarks;
            ' "P" keeps them unchanged.
            If ExpTableStru.MPUMK <> "P" Then
                OptOmk2.Checked = True
            Else
                OptOmk1.Checked = True
            End If

            ' Hidden explicitly here, whatever state the hide routines leave it in.
            FrameStk.Visible = False

            Label51.Visible = True
            Label51.BorderStyle = BorderStyle.FixedSingle
            Label51.Text = "系統內定倉庫地址代碼如右, 可於此修改 !"
            Label51.Left = ScrRate2 * 300
            Label51.Top = FramOmk.Top + ScrRate * 450
            Label51.Height = ScrRate * 300
            Label51.Width = ScrRate2 * 3800
            Text51.Visible = True
            Text51.Top = Label51.Top
            Text51.Left = Label51.Left + Label51.Width
            Text51.Height = Label51.Height
            Text51.Width = ScrRate2 * 1500
            Text51.Text = "A0000"
            Text51.MaxLength = 8


            CmdPrtSend.Visible = True
            ' The command row sits 2450 units below Label51, and the rows that follow are placed
            ' upward from CmdPrtSend.Top rather than downward.
            CmdPrtSend.Top = Label51.Top + ScrRate * 2450
            CmdPrtSend.Left = FramDci.Left
            CmdPrtSend.Height = ScrRate * 400
            ' Each button takes half of FramDci's width and CmdReturn0 starts where CmdPrtSend
            ' ends; the Double from / is converted implicitly to the integer Width.
            CmdPrtSend.Width = FramDci.Width / 2
            CmdPrtSend.Text = "選好後, 請在這裏點一下開始做"

            CmdReturn0.Visible = True
            CmdReturn0.Top = Label51.Top + ScrRate * 2450
            CmdReturn0.Left = FramDci.Left + CmdPrtSend.Width
            CmdReturn0.Height = ScrRate * 400
            CmdReturn0.Width = FramDci.Width / 2
            CmdReturn0.Text = "回前一畫面"

            Label53.Visible = True
            ' Rows above the buttons use offsets of 2000, 1600, 1200 and 800, with FramDes placed
            ' 400 below FramIndex, so they stack 400 units apart up from the command row.
            Label53.Top = CmdPrtSend.Top - ScrRate * 2000
            Label53.Left = ScrRate2 * 300
            Label53.Width = ScrRate2 * 3800
            Label53.Height = ScrRate * 300
            Label53.Text = "系統內定印表高度如右, 可於此修改 !!"
            Text53.Visible = True
            Text53.Top = Label53.Top
            Text53.Left = Label53.Left + Label53.Width
            Text53.Height = Label53.Height
            Text53.Width = ScrRate2 * 1500
            ' The integer default is converted implicitly to text; one named case type gets 15000
            ' and every other value gets 14000.
            If CaseType = "LAUREL" Then
                Text53.Text = 15000
            Else
                Text53.Text = 14000
            End If


            FramQty.Visible = True
            FramQty.Top = CmdPrtSend.Top - ScrRate * 1600
            FramQty.Left = FramNbr.Left
            FramQty.Width = FramNbr.Width + ScrRate2 * 50 + FramBnd.Width
            FramQty.Height = ScrRate * 350
            FramQty.Text = "列印數量:"

            FramQty.Controls("OptQty0").Visible = True
            FramQty.Controls("OptQty0").Top = ScrRate * 75
            FramQty.Controls("OptQty0").Left = ScrRate2 * 2000
            FramQty.Controls("OptQty0").Height = ScrRate * 290
            FramQty.Controls("OptQty0").Width = ScrRate2 * 2000
            FramQty.Controls("OptQty0").Text = "要扣出貨數量"

            FramQty.Controls("OptQty1").Visible = True
            FramQty.Controls("OptQty1").Top = ScrRate * 75
            FramQty.Controls("OptQty1").Left = ScrRate2 * 4000
            FramQty.Controls("OptQty1").Height = ScrRate * 290
            FramQty.Controls("OptQty1").Width = ScrRate2 * 2000
            FramQty.Controls("OptQty1").Text = "不要扣出貨數量"

            OptQty0.Checked = True

            ' Only the exact value "CN" gets RMB; every other Version gets NT$, and both fit the
            ' three-character limit.
            If Version = "CN" Then
                Text54.Text = "RMB"
            Else
                Text54.Text = "NT$"
            End If
            Text54.MaxLength = 3

            Label55.Visible = True
            Label55.Top = CmdPrtSend.Top - ScrRate * 1200
            Label55.Left = ScrRate2 * 300
            Label55.Width = ScrRate2 * 3800
            Label55.Height = ScrRate * 300
            ' The label's wording follows CaseType; the two named case types ask for a substitute
            ' for GENERAL, and any other value gets a caption saying the field has no use.
            If CaseType = "RT" Then
                Label55.Text = "附註條件如需統一由某一客戶代替GENERAL者, 請輸其簡名"
            Else
                If CaseType = "LAUREL" Then
                    Label55.Text = "附註條件如需統一由某一CODE代替GENERAL者, 請輸其代碼"
                Else
                    Label55.Text = "此處無用途"
                End If
            End If

            Text55.Visible = True
            Text55.Top = Label55.Top
            Text55.Left = Label55.Left + Label55.Width
            Text55.Height = Label55.Height
            Text55.Width = ScrRate2 * 1300
            ' The field is always cleared; its length limit is 14 or 8 for the two named case
            ' types, and for any other it is limited to 1 and disabled.
            If CaseType = "RT" Then
                Text55.Text = ""
                Text55.MaxLength = 14
            Else
                If CaseType = "LAUREL" Then
                    Text55.Text = ""
                    Text55.MaxLength = 8
                Else
                    Text55.Text = ""
                    Text55.MaxLength = 1
                    Text55.Enabled = False
                End If
            End If
            ' The index-order and description boxes appear only when MAUT is "3" or "4"; otherwise
            ' they stay as the hide routines leave them.
            If (MAUT = "3" Or MAUT = "4") Then
                FramIndex.Visible = True
                FramIndex.Left = FramDci.Left
                FramIndex.Top = CmdPrtSend.Top - ScrRate * 800
                FramIndex.Height = ScrRate * 400
                FramIndex.Width = FramDci.Width
                FramIndex.Text = "索引順序"
                For I As Double = 0 To 2
                    FramIndex.Controls("OptIndex" & CStr(I)).Visible = True
                    FramIndex.Controls("OptIndex" & CStr(I)).Top = ScrRate * 150
                    FramIndex.Controls("OptIndex" & CStr(I)).Height = ScrRate * 275
                    FramIndex.Controls("OptIndex" & CStr(I)).Width = ScrRate2 * 1800
                    ' Three buttons 1800 units apart from a 300-unit start; I = 2 gives 300 + 2 *
                    ' 1800 = 3900 ScrRate2 units.
                    FramIndex.Controls("OptIndex" & CStr(I)).Left = ScrRate2 * 300 + ScrRate2 * I * 1800
                Next I
                OptIndex0.Checked = True
                OptIndex0.Text = "PI 序號"
                OptIndex1.Text = "客戶原始序號"
                OptIndex2.Text = "原廠編號"

                FramDes.Visible = True
                FramDes.Left = FramDci.Left
                FramDes.Top = FramIndex.Top + ScrRate * 400
                FramDes.Height = ScrRate * 400
                FramDes.Width = FramDci.Width
                FramDes.Text = "品名選項"

                For I As Double = 0 To 1
                    FramDes.Controls("OptDes" & CStr(I)).Visible = True
                    FramDes.Controls("OptDes" & CStr(I)).Top = ScrRate * 150
                    FramDes.Controls("OptDes" & CStr(I)).Height = ScrRate * 275
                    FramDes.Controls("OptDes" & CStr(I)).Width = ScrRate2 * 2400
                    ' Uses the box's already scaled width: I = 0 sits at 0 and I = 1 at one third
                    ' of the width, about 1917 units for a 5750-unit box.
                    FramDes.Controls("OptDes" & CStr(I)).Left = FramDes.Width / 6 * I * 2
                Next I
                OptDes0.Checked = True
                OptDes0.Text = "訂單品名"
                OptDes1.Text = "P/I品名"
            End If
        End If

        If ExpTableStru.PRTFORM = "ODMAIL" Then

        End If

        ' Runs for every PRTFORM, after the layout above when it applies.
        Text50.Focus()
    End Sub

End Class
