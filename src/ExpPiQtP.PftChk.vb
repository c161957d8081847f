' Turns the form into a small three-row prompt. After ControlHide and OpenRs1, it shrinks the form
' and lays out label/text-box pairs for freight (prefilled from MFRT), exchange rate (from MQRAT)
' and a blank percentage, with a button below. Vertical sizes scale by ScrRate and horizontal ones
' by ScrRate2.
Partial Public Class ExpPiQtP
    Inherits System.Windows.Forms.Form

    Sub PftChk()
        ControlHide()
        OpenRs1()

        Me.Top = 1500 * ScrRate
        Me.Left = 1500 * ScrRate2
        Me.Height = 2500 * ScrRate
        Me.Width = 6600 * ScrRate2

        Label51.Visible = True
        ' FRTCAC equal to "2" selects the CBM wording; any other value, including empty, gets the
        ' CFT wording.
        If FRTCAC = "2" Then Label51.Text = "您以前輸入的海運費[CBM]如右, 可於此修改 !" Else Label51.Text = "您以前輸入的海運費[CFT]如右, 可於此修改 !"
        Label51.Left = ScrRate2 * 300
        Label51.Top = ScrRate * 300
        Label51.Height = ScrRate * 300
        Label51.Width = ScrRate2 * 4400

        Text51.Visible = True
        Text51.Top = Label51.Top
        ' Each text box sits directly right of its label, starting at 300+4400 = 4700 scaled
        ' units.
        Text51.Left = Label51.Left + Label51.Width
        Text51.Height = Label51.Height
        Text51.Width = ScrRate2 * 1500
        Text51.Text = MFRT
        Text51.MaxLength = 8

        Label52.Visible = True
        Label52.Text = "您以前輸入的匯率如右, 可於此修改 !"
        Label52.Left = ScrRate2 * 300
        Label52.Top = ScrRate * 700
        Label52.Height = ScrRate * 300
        Label52.Width = ScrRate2 * 4400

        Text52.Visible = True
        Text52.Top = Label52.Top
        Text52.Left = Label52.Left + Label52.Width
        Text52.Height = Label52.Height
        Text52.Width = ScrRate2 * 1500
        Text52.Text = MQRAT
        Text52.MaxLength = 8

        Label53.Visible = True
        Label53.Text = "是否有代理佣金, 遠期 L/C 利息, 客戶殺價...., 共幾 % !"
        Label53.Left = ScrRate2 * 300
        Label53.Top = ScrRate * 1100
        Label53.Height = ScrRate * 300
        Label53.Width = ScrRate2 * 4400

        Text53.Visible = True
        Text53.Top = Label53.Top
        Text53.Left = Label53.Left + Label53.Width
        Text53.Height = Label53.Height
        Text53.Width = ScrRate2 * 1500
        ' Unlike the rows above, the percentage starts empty instead of from a stored value.
        Text53.Text = ""
        Text53.MaxLength = 8
        ' 出口報價單
        CmdDo.Visible = True
        ' With the third row at 1100 and 300 tall, the button top is 1100+300+200 = 1600 before
        ' scaling, and its 400 height ends at 2000, inside the 2500-high form.
        CmdDo.Top = Text53.Top + Text53.Height + 200 * ScrRate
        CmdDo.Left = Label53.Left
        ' The width is 4400+1500 = 5900, so the button spans both columns.
        CmdDo.Width = Label53.Width + Text53.Width
        CmdDo.Height = ScrRate * 400
        CmdDo.Text = "修改好後請點此一下 或 按 PageDown 鍵 !"

        ' Focus goes to the freight field, so editing begins at the top row.
        Text51.Focus()
    End Sub
End Class
