' Turns the form into a small three-row entry panel. After hiding other controls, it resizes the
' window and lays out three label/text-box pairs and a button. It prefills the first two boxes
' from ExpTableStru, clears the third, and then puts focus on the first box.
Partial Public Class ExpPiQtPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reuses the existing form's controls, so ControlHide must run first or controls from an
    ''' earlier layout would stay visible.
    ''' </summary>
    Public Sub PftChk()
        ControlHide()

        ' Base sizes are multiplied by ScrRate for vertical values and ScrRate2 for horizontal
        ' ones; with ScrRate2 = 1 the width is 6600.
        Top = (1500) * ProSinMdl01.ScrRate
        Left = (1500) * ProSinMdl01.ScrRate2
        Height = (2500) * ProSinMdl01.ScrRate
        Width = (6600) * ProSinMdl01.ScrRate2

        Label51.Visible = True
        Label51.Text = "您以前輸入的海運費如右, 可於此修改 !"
        Label51.Left = ProSinMdl01.ScrRate2 * (300)
        Label51.Top = ProSinMdl01.ScrRate * (300)
        Label51.Height = ProSinMdl01.ScrRate * (300)
        Label51.Width = ProSinMdl01.ScrRate2 * (4400)

        Text51.Visible = True
        Text51.Top = Label51.Top
        ' Each box sits directly right of its label, at 300 + 4400 scaled horizontal units.
        Text51.Left = Label51.Left + Label51.Width
        Text51.Height = Label51.Height
        Text51.Width = ProSinMdl01.ScrRate2 * (1500)
        Text51.Text = ExpTableStru.MFRT
        ' All three boxes accept at most 8 characters.
        Text51.MaxLength = 8

        Label52.Visible = True
        Label52.Text = "您以前輸入的匯率如右, 可於此修改 !"
        Label52.Left = ProSinMdl01.ScrRate2 * (300)
        Label52.Top = ProSinMdl01.ScrRate * (700)
        Label52.Height = ProSinMdl01.ScrRate * (300)
        Label52.Width = ProSinMdl01.ScrRate2 * (4400)

        Text52.Visible = True
        Text52.Top = Label52.Top
        Text52.Left = Label52.Left + Label52.Width
        Text52.Height = Label52.Height
        Text52.Width = ProSinMdl01.ScrRate2 * (1500)
        Text52.Text = ExpTableStru.MQRAT
        Text52.MaxLength = 8

        Label53.Visible = True
        Label53.Text = "是否有代理佣金, 遠期 L/C 利息, 客戶殺價...., 共幾 % !"
        Label53.Left = ProSinMdl01.ScrRate2 * (300)
        Label53.Top = ProSinMdl01.ScrRate * (1100)
        Label53.Height = ProSinMdl01.ScrRate * (300)
        Label53.Width = ProSinMdl01.ScrRate2 * (4400)

        Text53.Visible = True
        Text53.Top = Label53.Top
        Text53.Left = Label53.Left + Label53.Width
        Text53.Height = Label53.Height
        Text53.Width = ProSinMdl01.ScrRate2 * (1500)
        ' The percentage box starts empty on every call, unlike the two prefilled boxes.
        Text53.Text = ""
        Text53.MaxLength = 8

        CmdDo.Visible = True
        ' The button starts 200 scaled units below the third box and spans its label's width plus
        ' its box's width.
        CmdDo.Top = Text53.Top + Text53.Height + (200) * ProSinMdl01.ScrRate
        CmdDo.Left = Label53.Left
        CmdDo.Width = Label53.Width + Text53.Width
        CmdDo.Height = (400) * ProSinMdl01.ScrRate
        CmdDo.Text = "修改好後請點此一下 或 按 PageDown 鍵 !"

        Text51.Focus()
    End Sub ' PftChk


End Class
