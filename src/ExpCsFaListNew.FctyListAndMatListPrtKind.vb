' Lays out one shared form as two different print-option screens, depending on which method is
' called. Each method calls ControlHide and then shows and positions only the frame, option
' buttons and two command buttons its screen uses, so the same controls are reused with different
' captions and geometry. Sizes are base units scaled by ScrRate for tops and heights and by
' ScrRate2 for most lefts and widths, so both rates must be set before either method runs.
Partial Public Class ExpCsFaListNew
    Inherits System.Windows.Forms.Form

    '工廠名稱序列表 列印種類處理
    Sub FctylistPrtKind()
        ' Layout comes after ControlHide, so the Visible = True lines below decide which controls
        ' this screen shows.
        ControlHide()

        ' The form is resized here to 3600 by 6600 base units, while MatListPrtKind keeps whatever
        ' size the form already has.
        Me.Top = ScrRate * 1500
        Me.Left = Me.Left + ScrRate2 * 1500
        Me.Height = ScrRate * 3600
        Me.Width = ScrRate2 * 6600

        Me.FramKind.Visible = True
        Me.FramKind.Top = ScrRate * 300
        Me.FramKind.Left = Me.Left + ScrRate2 * 300
        Me.FramKind.Height = ScrRate * 2400
        Me.FramKind.Width = ScrRate2 * 2900
        Me.FramKind.Text = "列印種類選項"

        ' Option buttons are found by name inside FramKind.Controls, so each OptKindN must be a
        ' direct child of the frame with a matching Name. Tops step by 500 units (500, 1000, 1500
        ' times ScrRate for I = 0, 1, 2), leaving 100 units between the 400-unit buttons.
        For I As Integer = 0 To 2
            Me.FramKind.Controls("OptKind" & I).Visible = True
            Me.FramKind.Controls("OptKind" & I).Top = ScrRate * 500 + (ScrRate * I * 500)
            Me.FramKind.Controls("OptKind" & I).Left = ScrRate2 * 500
            Me.FramKind.Controls("OptKind" & I).Width = ScrRate2 * 2300
            Me.FramKind.Controls("OptKind" & I).Height = ScrRate * 400
        Next I

        ' Checking OptKind0 makes the two-line kind the default, and the other buttons in the same
        ' frame are cleared automatically.
        Me.OptKind0.Checked = True
        Me.OptKind0.Text = "普通型 [一家 2 行]"
        Me.OptKind1.Text = "詳細型 [一家 3 行]"
        Me.OptKind2.Text = "簡單型 [一家 1 行]"

        Me.FramIndex.Visible = True
        Me.FramIndex.Top = ScrRate * 300
        ' FramIndex sits to the right of FramKind, so it depends on the Left and Width set for
        ' FramKind above.
        Me.FramIndex.Left = Me.FramKind.Left + Me.FramKind.Width + ScrRate * 200
        Me.FramIndex.Height = ScrRate * 2400
        Me.FramIndex.Width = ScrRate2 * 2900
        Me.FramIndex.Text = "排序種類選項"

        For I As Integer = 0 To 2
            Me.FramIndex.Controls("OptIndex" & I).Visible = True
            Me.FramIndex.Controls("OptIndex" & I).Top = ScrRate * 500 + (ScrRate * I * 500)
            Me.FramIndex.Controls("OptIndex" & I).Left = ScrRate2 * 500
            Me.FramIndex.Controls("OptIndex" & I).Width = ScrRate2 * 2300
            Me.FramIndex.Controls("OptIndex" & I).Height = ScrRate * 400
        Next I

        Me.OptIndex0.Checked = True
        Me.OptIndex0.Text = "依地址順序排列"
        Me.OptIndex1.Text = "依公司名順序排列"
        Me.OptIndex2.Text = "依代碼順序排列"

        Me.CmdPrt.Visible = True
        ' Both buttons share one row 100 units below the frames, and CmdReturn0 starts at CmdPrt's
        ' right edge, so the two sit edge to edge.
        Me.CmdPrt.Top = Me.FramKind.Top + Me.FramKind.Height + ScrRate * 100
        Me.CmdPrt.Left = Me.FramKind.Left
        Me.CmdPrt.Width = ScrRate2 * 3000
        Me.CmdPrt.Height = ScrRate * 500
        Me.CmdPrt.Text = "點此處開始印表"

        Me.CmdReturn0.Visible = True
        Me.CmdReturn0.Top = Me.FramKind.Top + Me.FramKind.Height + ScrRate * 100
        Me.CmdReturn0.Left = Me.CmdPrt.Left + Me.CmdPrt.Width
        Me.CmdReturn0.Width = ScrRate2 * 3000
        Me.CmdReturn0.Height = ScrRate * 500
        Me.CmdReturn0.Text = "結          束"
    End Sub

    '工廠材料別列表 列印種類處理
    Sub MatListPrtKind()
        ControlHide()

        Me.FramKind.Visible = True
        Me.FramKind.Top = ScrRate * 1000
        Me.FramKind.Left = Me.Left + ScrRate2 * 1000
        Me.FramKind.Height = ScrRate * 1000
        Me.FramKind.Width = ScrRate2 * 7600
        Me.FramKind.Text = "選擇列印種類"

        ' Only OptKind0 and OptKind1 are placed here, side by side. Their lefts are 1000 and 3800
        ' times ScrRate2 and each is 2800 wide, so the second ends at 6600 inside the 7600-wide
        ' frame.
        For I As Integer = 0 To 1
            Me.FramKind.Controls("OptKind" & I).Visible = True
            Me.FramKind.Controls("OptKind" & I).Top = ScrRate * 300
            Me.FramKind.Controls("OptKind" & I).Left = ScrRate2 * 1000 + ScrRate2 * I * 2800
            Me.FramKind.Controls("OptKind" & I).Height = ScrRate * 400
            Me.FramKind.Controls("OptKind" & I).Width = ScrRate2 * 2800
        Next I

        Me.OptKind0.Text = "選某幾筆印表"
        Me.OptKind1.Text = "全部一起印"
        ' Checked is set after the captions, making "select some records" the default choice.
        Me.OptKind0.Checked = True

        Me.CmdPrt.Visible = True
        ' The buttons are stacked at tops 3500 and 4500, each 600 high, which leaves a 400-unit
        ' gap between them.
        Me.CmdPrt.Top = ScrRate * 3500
        Me.CmdPrt.Left = Me.Left + ScrRate2 * 1000
        Me.CmdPrt.Height = ScrRate * 600
        Me.CmdPrt.Width = ScrRate2 * 7600
        Me.CmdPrt.Text = "選好以後請點此處一下以便選項及列印工作 !!!!"

        Me.CmdReturn0.Visible = True
        Me.CmdReturn0.Top = ScrRate * 4500
        Me.CmdReturn0.Left = Me.Left + ScrRate2 * 1000
        Me.CmdReturn0.Height = ScrRate * 600
        Me.CmdReturn0.Width = ScrRate2 * 7600
        Me.CmdReturn0.Text = "不要印表, 請點此處一下返回 !!!!"
    End Sub
End Class
