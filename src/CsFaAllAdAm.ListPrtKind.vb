' Builds two layouts for a print-options screen on the same form by reusing one set of controls: a
' frame of print-kind radio buttons, a frame of sort-order radio buttons, a print button and a
' return button. Each layout first calls ControlHide, then shows and places only the controls it
' needs. Every size and position is scaled by ScrRate for vertical values and by ScrRate2 for most
' horizontal ones. FctylistPrtKind offers three print kinds and three sort orders and resizes the
' form, while MatListPrtKind offers two print kinds with no sort frame. Both layouts check the
' first option again on each call.
Partial Public Class CsFaAllAdAm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lays out the three-kind, three-sort screen; both buttons sit below the kind frame, their top
    ''' being the frame's top plus its height plus a scaled 100-unit gap.
    ''' </summary>
    Public Sub FctylistPrtKind()
        ControlHide()
        ' Form top, height and width are set outright, while its left is moved 1500 scaled units
        ' from wherever it currently is.
        Me.Top = 1500 * QuareTecMdl01.ScrRate
        Me.Left = Me.Left + 1500 * QuareTecMdl01.ScrRate2
        Me.Height = 3600 * QuareTecMdl01.ScrRate
        Me.Width = 6600 * QuareTecMdl01.ScrRate2
        ' ------------------------------------------------------------- 列印種類選項
        FramKind.Visible = True
        FramKind.Top = 300 * QuareTecMdl01.ScrRate
        FramKind.Left = Me.Left + 300 * QuareTecMdl01.ScrRate2 '列印
        FramKind.Height = 2400 * QuareTecMdl01.ScrRate
        FramKind.Width = 2900 * QuareTecMdl01.ScrRate2
        FramKind.Text = "列印種類選項"
        Dim IntI As Integer
        ' Each option is found by the name "OptKind" plus its index among FramKind's own child
        ' controls, so OptKind0 to OptKind2 must be children of that frame, or the lookup yields
        ' Nothing and the property set throws. Tops step by 500 scaled units: with ScrRate 1 they
        ' land at 500, 1000 and 1500, all inside the 2400-high frame.
        For IntI = 0 To 2 '列印
            FramKind.Controls.Item("OptKind" & IntI).Visible = True
            FramKind.Controls.Item("OptKind" & IntI).Top = 500 * QuareTecMdl01.ScrRate + QuareTecMdl01.ScrRate * IntI * 500
            FramKind.Controls.Item("OptKind" & IntI).Left = 500 * QuareTecMdl01.ScrRate2
            FramKind.Controls.Item("OptKind" & IntI).Width = 2300 * QuareTecMdl01.ScrRate2
            FramKind.Controls.Item("OptKind" & IntI).Height = 400 * QuareTecMdl01.ScrRate
        Next IntI
        ' Makes the normal kind, two lines per household, the default each time this layout is
        ' shown.
        OptKind0.Checked = True
        OptKind0.Text = "普通型 [一家 2 行]"
        OptKind1.Text = "詳細型 [一家 3 行]" '列印種類(2)
        OptKind2.Text = "簡單型 [一家 1 行]" '列印種類(3)
        ' ------------------------------------------------------------- 排序種類選項
        FramIndex.Visible = True
        FramIndex.Top = 300 * QuareTecMdl01.ScrRate
        ' Places the sort frame just right of the kind frame, with a 200-unit gap.
        FramIndex.Left = FramKind.Left + FramKind.Width + 200 * QuareTecMdl01.ScrRate
        FramIndex.Height = 2400 * QuareTecMdl01.ScrRate
        FramIndex.Width = 2900 * QuareTecMdl01.ScrRate2
        FramIndex.Text = "排序種類選項"
        Dim IntJ As Integer
        For IntJ = 0 To 2
            FramIndex.Controls.Item("OptIndex" & IntJ).Visible = True
            FramIndex.Controls.Item("OptIndex" & IntJ).Top = 500 * QuareTecMdl01.ScrRate + QuareTecMdl01.ScrRate * IntJ * 500
            FramIndex.Controls.Item("OptIndex" & IntJ).Left = 500 * QuareTecMdl01.ScrRate2
            FramIndex.Controls.Item("OptIndex" & IntJ).Width = 2300 * QuareTecMdl01.ScrRate2
            FramIndex.Controls.Item("OptIndex" & IntJ).Height = 400 * QuareTecMdl01.ScrRate
        Next IntJ
        OptIndex0.Checked = True
        OptIndex0.Text = "依地址順序排列"
        OptIndex1.Text = "依公司名順序排列"
        OptIndex2.Text = "依代碼順序排列"
        ' -------------------------------------------------------------
        CmdPrt.Visible = True
        CmdPrt.Top = FramKind.Top + FramKind.Height + 100 * QuareTecMdl01.ScrRate
        CmdPrt.Left = FramKind.Left
        CmdPrt.Width = 3000 * QuareTecMdl01.ScrRate2
        CmdPrt.Height = 500 * QuareTecMdl01.ScrRate
        CmdPrt.Text = "點此處開始印表"
        ' -------------------------------------------------------------
        CmdReturn0.Visible = True
        CmdReturn0.Top = FramKind.Top + FramKind.Height + 100 * QuareTecMdl01.ScrRate
        ' Starting where the print button ends puts the return button flush against its right
        ' edge.
        CmdReturn0.Left = CmdPrt.Left + CmdPrt.Width
        CmdReturn0.Width = 3000 * QuareTecMdl01.ScrRate2
        CmdReturn0.Height = 500 * QuareTecMdl01.ScrRate
        CmdReturn0.Text = "結          束"
    End Sub
    ''' <summary>
    ''' Lays out the two-kind screen with the options in one row and the print and return buttons
    ''' stacked as wide bars; the form's size and position are left unchanged, and FramIndex is not
    ''' made visible.
    ''' </summary>
    Sub MatListPrtKind()
        ControlHide()
        ' ------------------------------------------------------------- 列印種類選項
        FramKind.Visible = True
        FramKind.Top = 1000 * QuareTecMdl01.ScrRate
        FramKind.Left = Me.Left + 1000 * QuareTecMdl01.ScrRate2 '列印
        FramKind.Height = 1000 * QuareTecMdl01.ScrRate
        FramKind.Width = 7600 * QuareTecMdl01.ScrRate2
        FramKind.Text = "選擇列印種類"
        Dim IntI As Integer
        For IntI = 0 To 1 '列印
            FramKind.Controls.Item("OptKind" & IntI).Visible = True
            FramKind.Controls.Item("OptKind" & IntI).Top = 300 * QuareTecMdl01.ScrRate
            ' Each option is shifted right by 2800 units times its index, matching the 2800 width,
            ' so that with equal scale rates the two options abut.
            FramKind.Controls.Item("OptKind" & IntI).Left = 1000 * QuareTecMdl01.ScrRate2 + QuareTecMdl01.ScrRate * IntI * 2800
            FramKind.Controls.Item("OptKind" & IntI).Height = 400 * QuareTecMdl01.ScrRate
            FramKind.Controls.Item("OptKind" & IntI).Width = 2800 * QuareTecMdl01.ScrRate2
        Next IntI
        OptKind0.Text = "選某幾筆印表"
        OptKind1.Text = "全部一起印"
        ' Makes printing a chosen few records the default each time this layout is shown.
        OptKind0.Checked = True
        CmdPrt.Visible = True
        CmdPrt.Top = 3500 * QuareTecMdl01.ScrRate
        CmdPrt.Left = Me.Left + 1000 * QuareTecMdl01.ScrRate2
        CmdPrt.Height = 600 * QuareTecMdl01.ScrRate
        CmdPrt.Width = 7600 * QuareTecMdl01.ScrRate2
        CmdPrt.Text = "選好以後請點此處一下以便選項及列印工作 !!!!"
        ' -------------------------------------------------------------
        CmdReturn0.Visible = True
        CmdReturn0.Top = 4500 * QuareTecMdl01.ScrRate
        CmdReturn0.Left = Me.Left + 1000 * QuareTecMdl01.ScrRate2
        CmdReturn0.Height = 600 * QuareTecMdl01.ScrRate
        CmdReturn0.Width = 7600 * QuareTecMdl01.ScrRate2
        CmdReturn0.Text = "不要印表, 請點此處一下返回 !!!!"
    End Sub
End Class
