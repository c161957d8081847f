' Rebuilds the form's screen for one mode at a time: each method first calls ControlHide and
' ControlHide2, then shows, places and captions only the controls that mode needs. MatDesItemAmd
' copies the current row of Rs1 into 22 one-line text boxes grouped under five headings, and its
' prompt depends on Para2. The other three methods build the same print-choice panel: a frame with
' two option buttons, a print button and a return button. Positions and sizes are multiplied by
' ScrRate for vertical values and ScrRate2 for horizontal values.
Imports ADODB
Imports System.Data.SqlClient

Partial Public Class FrmMegaMaStm
    Inherits System.Windows.Forms.Form

    Public Sub MatDesItemAmd()

        ' Hiding everything first means only the controls set below end up visible, whatever mode
        ' ran before.
        Call ControlHide()
        Call ControlHide2()

        '雙排的擺法 先從左邊開始
        CmdReturn(0).Visible = True
        CmdReturn(0).Top = ScrRate * 100
        CmdReturn(0).Left = ScrRate2 * 8500
        CmdReturn(0).Height = ScrRate * 500
        CmdReturn(0).Width = ScrRate2 * 1100
        CmdReturn(0).Text = "結束"
        ' The second button appears only when Para2 is "AM" and RightGrade is 1; otherwise it
        ' stays hidden by the calls above.
        If Para2 = "AM" Then
            If RightGrade = 1 Then
                CmdReturn(1).Visible = True
                CmdReturn(1).Top = ScrRate * 1000
                CmdReturn(1).Left = ScrRate2 * 8500
                CmdReturn(1).Height = ScrRate * 1200
                CmdReturn(1).Width = ScrRate2 * 1100
                CmdReturn(1).Text = "審查 OK 者可點此按紐做識別 !! "
            End If
        End If


        LblExp(0).Visible = True
        LblExp(0).Top = 0
        LblExp(0).Left = 1000
        LblExp(0).Width = ScrRate2 * 9600
        LblExp(0).Height = ScrRate * 300
        ' At most one of these three assignments runs; for any other Para2 value the prompt keeps
        ' its previous text.
        If Para2 = "AM" Then LblExp(0).Text = "代碼  " + TxtNbr(0).Text + " 這筆資料已經調出, 可於此修改, 改完後按 PAGEDOWN 鍵存檔 !! "
        If Para2 = "CK" Then LblExp(0).Text = "代碼  " + TxtNbr(0).Text + " 這筆資料已經調出, 看完後請按 PAGEDOWN 鍵繼續查詢  !! "
        If Para2 = "DL" Then LblExp(0).Text = "你確定要刪除  " + TxtNbr(0).Text + " 這筆資料, 請按 PAGEDOWN 鍵. 不要刪請按 F4 鍵 ! "

        ' There are 22 rows, from 0 to 21; each row pairs Label1(i) with Text1(i).
        For iIx1 = 0 To 21
            If iIx1 <= 9 Then
                DD = "0" + Str(iIx1 + 1)
            Else
                DD = Str(iIx1 + 1)
            End If
            '開始帶首筆資料至控制項上

            Text1(iIx1).Text = Convert.ToString(Rs1.Fields(iIx1 + 1).Value)


            ' These section headings do not depend on iIx1, so every pass writes the same values.
            ' Their tops line up with the first row of each section: row 0 at 400, row 3 at
            ' 400+3*300=1300, row 5 at 1900, row 10 at 3400 and row 14 at 4600, all times ScrRate.
            Label1(70).Visible = True
            Label1(70).Top = ScrRate * 400
            Label1(70).Left = ScrRate2 * 500
            Label1(70).Width = ScrRate2 * 1500
            Label1(70).Height = 300
            Label1(70).Text = "分件品名3行"

            Label1(69).Visible = True
            Label1(69).Top = ScrRate * 1300
            Label1(69).Left = ScrRate2 * 500
            Label1(69).Width = ScrRate2 * 1500
            Label1(69).Height = 300
            Label1(69).Text = "材質簡名2行"


            Label1(68).Visible = True
            Label1(68).Top = ScrRate * 1900
            Label1(68).Left = ScrRate2 * 500
            Label1(68).Width = ScrRate2 * 1500
            Label1(68).Height = 300
            Label1(68).Text = "材質說明5行"

            Label1(67).Visible = True
            Label1(67).Top = ScrRate * 3400
            Label1(67).Left = ScrRate2 * 500
            Label1(67).Width = ScrRate2 * 1500
            Label1(67).Height = 300
            Label1(67).Text = "其它說明4行"

            Label1(66).Visible = True
            Label1(66).Top = ScrRate * 4600
            Label1(66).Left = ScrRate2 * 500
            Label1(66).Width = ScrRate2 * 1500
            Label1(66).Height = 300
            Label1(66).Text = "檢驗規範8行"

            Label1(iIx1).Visible = True
            ' The top is ScrRate*(400+300*i), so row 21 sits at ScrRate*6700; the heights stay an
            ' unscaled 300.
            Label1(iIx1).Top = ScrRate * 400 + ScrRate * 300 * iIx1
            Label1(iIx1).Left = ScrRate2 * 2000
            Label1(iIx1).Width = ScrRate2 * 800
            Label1(iIx1).Height = 300

            Text1(iIx1).Visible = True
            Text1(iIx1).Top = ScrRate * 400 + ScrRate * 300 * iIx1
            Text1(iIx1).Left = ScrRate2 * 2800
            Text1(iIx1).Width = ScrRate2 * 5000
            Text1(iIx1).Height = 300
            ' Each line accepts at most 30 characters.
            Text1(iIx1).MaxLength = 30


            ' Numbering restarts in each section: rows 0-2, 3-4, 5-9, 10-13 and 14-21 hold 3, 2,
            ' 5, 4 and 8 lines, matching the counts in the headings.
            Label1(0).Text = "第 1 行"
            Label1(1).Text = "第 2 行"
            Label1(2).Text = "第 3 行"


            Label1(3).Text = "第 1 行"
            Label1(4).Text = "第 2 行"

            Label1(5).Text = "第 1 行"
            Label1(6).Text = "第 2 行"
            Label1(7).Text = "第 3 行"
            Label1(8).Text = "第 4 行"
            Label1(9).Text = "第 5 行"

            Label1(10).Text = "第 1 行"
            Label1(11).Text = "第 2 行"
            Label1(12).Text = "第 3 行"
            Label1(13).Text = "第 4 行"

            Label1(14).Text = "第 1 行"
            Label1(15).Text = "第 2 行"
            Label1(16).Text = "第 3 行"
            Label1(17).Text = "第 4 行"
            Label1(18).Text = "第 5 行"
            Label1(19).Text = "第 6 行"
            Label1(20).Text = "第 7 行"
            Label1(21).Text = "第 8 行"

        Next iIx1
        ' Typing starts in the first line after the layout is built.
        Text1(0).Focus()
    End Sub

    Public Sub MatDesPrtKind()
        Call ControlHide()
        Call ControlHide2()


        FramKind.Visible = True
        FramKind.Top = ScrRate * 1000
        FramKind.Left = ScrRate2 * 1000
        FramKind.Height = ScrRate * 1000
        FramKind.Width = ScrRate2 * 7600
        FramKind.Text = "選擇列印種類"

        ' The two option buttons are found by name inside FramKind; OptKind1 sits at
        ' ScrRate2*(1000+2800), right beside OptKind0.
        For iIx1 = 0 To 1
            FramKind.Controls("OptKind" & iIx1).Visible = True       '選項 01
            FramKind.Controls("OptKind" & iIx1).Top = ScrRate * 300
            FramKind.Controls("OptKind" & iIx1).Left = ScrRate2 * 1000 + ScrRate2 * iIx1 * 2800
            FramKind.Controls("OptKind" & iIx1).Height = ScrRate * 400
            FramKind.Controls("OptKind" & iIx1).Width = ScrRate2 * 2800
        Next iIx1
        OptKind0.Text = "選某幾筆印表"
        OptKind1.Text = "全部一起印"
        ' The first choice is preselected, so one option is always checked when the panel opens.
        OptKind0.Checked = True

        CmdPrt.Visible = True       '選項 01
        CmdPrt.Top = ScrRate * 3500
        CmdPrt.Left = ScrRate2 * 1000
        CmdPrt.Height = ScrRate * 600
        CmdPrt.Width = ScrRate2 * 7600
        CmdPrt.Text = "選好以後請點此處一下以便選項及列印工作 !!!! "

        ' In this mode CmdReturn(0) serves as the cancel button placed under CmdPrt.
        CmdReturn(0).Visible = True
        CmdReturn(0).Top = ScrRate * 4500
        CmdReturn(0).Left = ScrRate2 * 1000
        CmdReturn(0).Height = ScrRate * 600
        CmdReturn(0).Width = ScrRate2 * 7600
        CmdReturn(0).Text = "不要印表, 請點此處一下返回 !!!! "
    End Sub


    ''' <summary>
    ''' The layout and captions are identical to MatDesPrtKind; only the calling mode differs.
    ''' </summary>
    Public Sub MatListPrtKind()
        Call ControlHide()
        Call ControlHide2()


        FramKind.Visible = True
        FramKind.Top = ScrRate * 1000
        FramKind.Left = ScrRate2 * 1000
        FramKind.Height = ScrRate * 1000
        FramKind.Width = ScrRate2 * 7600
        FramKind.Text = "選擇列印種類"

        For iIx1 = 0 To 1
            FramKind.Controls("OptKind" & iIx1).Visible = True       '選項 01
            FramKind.Controls("OptKind" & iIx1).Top = ScrRate * 300
            FramKind.Controls("OptKind" & iIx1).Left = ScrRate2 * 1000 + ScrRate2 * iIx1 * 2800
            FramKind.Controls("OptKind" & iIx1).Height = ScrRate * 400
            FramKind.Controls("OptKind" & iIx1).Width = ScrRate2 * 2800
        Next iIx1
        OptKind0.Text = "選某幾筆印表"
        OptKind1.Text = "全部一起印"
        OptKind0.Checked = True

        CmdPrt.Visible = True       '選項 01
        CmdPrt.Top = ScrRate * 3500
        CmdPrt.Left = ScrRate2 * 1000
        CmdPrt.Height = ScrRate * 600
        CmdPrt.Width = ScrRate2 * 7600
        CmdPrt.Text = "選好以後請點此處一下以便選項及列印工作 !!!! "

        CmdReturn(0).Visible = True
        CmdReturn(0).Top = ScrRate * 4500
        CmdReturn(0).Left = ScrRate2 * 1000
        CmdReturn(0).Height = ScrRate * 600
        CmdReturn(0).Width = ScrRate2 * 7600
        CmdReturn(0).Text = "不要印表, 請點此處一下返回 !!!! "
    End Sub
    ''' <summary>
    ''' Uses the same panel layout as the other print-choice screens, but the options choose between
    ''' regularly preset stock items and all items that have stock.
    ''' </summary>
    Public Sub MatStkPrtKind()
        Call ControlHide()
        Call ControlHide2()


        FramKind.Visible = True
        FramKind.Top = ScrRate * 1000
        FramKind.Left = ScrRate2 * 1000
        FramKind.Height = ScrRate * 1000
        FramKind.Width = ScrRate2 * 7600
        FramKind.Text = "選擇列印種類"

        For iIx1 = 0 To 1
            FramKind.Controls("OptKind" & iIx1).Visible = True       '選項 01
            FramKind.Controls("OptKind" & iIx1).Top = ScrRate * 300
            FramKind.Controls("OptKind" & iIx1).Left = ScrRate2 * 1000 + ScrRate2 * iIx1 * 2800
            FramKind.Controls("OptKind" & iIx1).Height = ScrRate * 400
            FramKind.Controls("OptKind" & iIx1).Width = ScrRate2 * 2800
        Next iIx1
        OptKind0.Text = "印經常性預置庫存 ITEM"
        OptKind1.Text = "全部有庫存者一起印"
        ' The stock-item option is the default choice.
        OptKind0.Checked = True

        CmdPrt.Visible = True       '選項 01
        CmdPrt.Top = ScrRate * 3500
        CmdPrt.Left = ScrRate2 * 1000
        CmdPrt.Height = ScrRate * 600
        CmdPrt.Width = ScrRate2 * 7600
        CmdPrt.Text = "選好以後請點此處一下以便選項及列印工作 !!!! "

        CmdReturn(0).Visible = True
        CmdReturn(0).Top = ScrRate * 4500
        CmdReturn(0).Left = ScrRate2 * 1000
        CmdReturn(0).Height = ScrRate * 600
        CmdReturn(0).Width = ScrRate2 * 7600
        CmdReturn(0).Text = "不要印表, 請點此處一下返回 !!!! "
    End Sub

End Class
