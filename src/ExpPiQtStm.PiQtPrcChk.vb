' Lays out the form as a dialog for recalculating unit prices on one quotation or P/I, chosen by
' Para being "QTPRC" or "PIPRC". PiQtPrcChk first runs ControlHide, then positions and shows a
' label with a read-only number box filled from PINO, three option frames (formula, cost basis,
' recalculation scope), a percentage box and two buttons. The formula option is preset from MCAC,
' and every size and position is scaled by ScrRate vertically and ScrRate2 horizontally. Clicking
' CmdPrt passes control to PiQtRePrc with whatever options are set.
Partial Public Class ExpPiQtStm
    Inherits System.Windows.Forms.Form

    Public Sub PiQtPrcChk()
        ' ControlHide runs before the Para test, so for any other Para value the method ends with
        ' only what ControlHide did.
        Call ControlHide()
        If Para = "PIPRC" Or Para = "QTPRC" Then
            ' Both products are zero: Top becomes 0 and Left keeps its current value.
            Top = ScrRate * 0
            Left = Left + ScrRate2 * 0
            Height = ScrRate * 7200
            Width = ScrRate2 * 9600
            LblExp10.Visible = True
            LblExp10.Font = New System.Drawing.Font("細明體", 11)
            LblExp10.Top = ScrRate * 500
            LblExp10.Left = ScrRate2 * 0
            LblExp10.Height = ScrRate * 300
            LblExp10.Width = ScrRate2 * 5000
            If Para = "QTPRC" Then LblExp10.Text = "您要將那張報價單重算單價, 請輸入報價單編號:"
            If Para = "PIPRC" Then LblExp10.Text = "您要將那張P/I[官票]重算單價, 請輸入報P/I編號:"
            TextQtNo.Font = New System.Drawing.Font("細明體", 11)
            TextQtNo.Visible = True
            TextQtNo.Top = LblExp10.Top
            ' The box starts 50 scaled units past the label's right edge, on the same row.
            TextQtNo.Left = LblExp10.Left + LblExp10.Width + ScrRate2 * 50
            TextQtNo.Height = ScrRate * 300
            TextQtNo.Width = ScrRate2 * 2000
            TextQtNo.Text = PINO
            ' Disabled, so the number taken from PINO can't be edited here.
            TextQtNo.Enabled = False
            FramKind.Visible = True
            FramKind.Top = ScrRate * 1000
            FramKind.Left = ScrRate2 * 300
            FramKind.Width = ScrRate2 * 6000
            FramKind.Height = ScrRate * 600
            FramKind.Text = "價錢之算法根據:"
            For i As Integer = 0 To 3
                FramKind.Controls("OptKind" & i).Visible = True
                FramKind.Controls("OptKind" & i).Top = ScrRate * 200
                ' Buttons are 1250 wide and spaced 1250 apart, so they abut: for i = 2, Left is
                ' 500 + 2500 = 3000 scaled units.
                FramKind.Controls("OptKind" & i).Left = ScrRate2 * 500 + ScrRate2 * i * 1250
                FramKind.Controls("OptKind" & i).Width = ScrRate2 * 1250
                FramKind.Controls("OptKind" & i).Height = ScrRate * 250
                ' Captions count from 1, so OptKind0 through OptKind3 read "公式 1" to "公式 4".
                FramKind.Controls("OptKind" & i).Text = "公式 " & (i + 1)
            Next
            ' Only "4", "3" and "1" pick their own formula; any other MCAC value, including empty,
            ' falls through to OptKind1.
            If MCAC = "4" Then
                OptKind3.Checked = True
            Else
                If MCAC = "3" Then
                    OptKind2.Checked = True
                Else
                    If MCAC = "1" Then
                        OptKind0.Checked = True
                    Else
                        OptKind1.Checked = True
                    End If
                End If
            End If
            FramIndex.Visible = True
            ' Each frame sits 600 below the one above; FramKind is 600 tall, so FramIndex follows
            ' directly, while the 500-tall frames after it leave a 100 gap.
            FramIndex.Top = FramKind.Top + ScrRate * 600
            FramIndex.Left = ScrRate2 * 300
            FramIndex.Width = ScrRate2 * 6000
            FramIndex.Height = ScrRate * 500
            FramIndex.Text = "計算之成本根據:"
            For i As Integer = 0 To 2
                FramIndex.Controls("OptIndex" & i).Visible = True
                FramIndex.Controls("OptIndex" & i).Top = ScrRate * 200
                ' Spacing of 1800 against a width of 1500 leaves a 300 gap: for i = 1, Left is
                ' 2300.
                FramIndex.Controls("OptIndex" & i).Left = ScrRate2 * 500 + ScrRate2 * i * 1800
                FramIndex.Controls("OptIndex" & i).Width = ScrRate2 * 1500
                FramIndex.Controls("OptIndex" & i).Height = ScrRate * 250
            Next
            OptIndex0.Text = "報 價"
            OptIndex1.Text = "報價成本"
            OptIndex2.Text = "採購成本"
            ' Cost basis and scope reset to their first option on every call, unlike the formula,
            ' which follows MCAC.
            OptIndex0.Checked = True
            FramDes.Visible = True
            FramDes.Top = FramIndex.Top + ScrRate * 600
            FramDes.Left = ScrRate2 * 300
            FramDes.Width = ScrRate2 * 6000
            FramDes.Height = ScrRate * 500
            FramDes.Text = "重算之範圍:"
            For i As Integer = 0 To 1
                FramDes.Controls("OptDes" & i).Visible = True
                FramDes.Controls("OptDes" & i).Top = ScrRate * 200
                FramDes.Controls("OptDes" & i).Left = ScrRate2 * 500 + ScrRate2 * i * 2500
                FramDes.Controls("OptDes" & i).Width = ScrRate2 * 2000
                FramDes.Controls("OptDes" & i).Height = ScrRate * 250
            Next
            OptDes0.Text = "全  部"
            OptDes1.Text = "報價為 0 者"
            OptDes0.Checked = True
            LblExp9.Visible = True
            ' Placed 800 below FramDes's top, leaving 300 under its 500-unit height.
            LblExp9.Top = FramDes.Top + ScrRate * 800
            LblExp9.Left = ScrRate2 * 0
            LblExp9.Height = ScrRate * 300
            LblExp9.Width = ScrRate2 * 7000
            ' The same number means a percentage of the quote when the quote basis is chosen, but
            ' a profit margin when a cost basis is chosen, and is typed without "%".
            LblExp9.Text = "選報價者請輸要照幾 % [不要輸%] 來算 ! 選成本者, 是輸利潤要幾 % [不要輸%] ! 兩者不一樣的 !"
            TextPcnt.Visible = True
            TextPcnt.Top = LblExp9.Top
            TextPcnt.Left = LblExp9.Left + LblExp9.Width
            TextPcnt.Width = ScrRate2 * 750
            TextPcnt.Height = ScrRate * 300
            ' Cleared on each call so an earlier percentage is not reused.
            TextPcnt.Text = ""
            CmdPrt.Visible = True
            CmdPrt.Top = LblExp9.Top + ScrRate * 800
            CmdPrt.Left = 0
            CmdPrt.Height = ScrRate * 400
            CmdPrt.Width = ScrRate2 * 4800
            CmdPrt.Text = "選好後請點此一下繼續做"
            CmdEnd.Visible = True
            CmdEnd.Top = LblExp9.Top + ScrRate * 800
            ' The two 4800-wide buttons split the 9600-wide form into halves.
            CmdEnd.Left = ScrRate2 * 4800
            CmdEnd.Height = ScrRate * 400
            CmdEnd.Width = ScrRate2 * 4800
            CmdEnd.Text = "結         束"
            ' Focus goes to the percentage box, the one value with no preset.
            TextPcnt.Focus()
        End If
    End Sub

    Private Sub CmdPrt_Click() Handles CmdPrt.Click
        Call PiQtRePrc()
    End Sub
End Class
