' Lays out and handles two setup screens on the ExpPkStm2 form. AdviseChoose shows a frame with
' three OptKind choices and two buttons. The chosen option decides which routine CmdPrt_Click
' calls, and CmdEnd_Click calls FormReNew instead. DelAdvisePiInput shows labels and two text
' boxes for a P/I number and a delivery location code, plus five help lines, and the click
' handlers on those boxes set T1.
Partial Public Class ExpPkStm2
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label

    ''' <summary>
    ''' Set to 0 by a click on Text20 and to 1 by a click on Text21, so it records which of the two
    ''' boxes was clicked last.
    ''' </summary>
    Dim T1 As Integer
    Public Sub AdviseChoose()
        FramKind.Visible = True
        ' Vertical values (Top, Height) are scaled by ScrRate and horizontal ones (Left, Width) by
        ' ScrRate2; e.g. with ScrRate 1.2 the frame top is 1200.
        FramKind.Top = ProSinMdl01.ScrRate * 1000 '選項
        FramKind.Left = ProSinMdl01.ScrRate2 * 0
        FramKind.Height = ProSinMdl01.ScrRate * 1500
        FramKind.Width = ProSinMdl01.ScrRate2 * 9600
        ' Only the caption's verb changes: "ADVISEXLS" asks how to convert the notice, any other
        ' Para2 asks how to print it.
        If ProSinMdl01.Para2 = "ADVISEXLS" Then
            FramKind.Text = "你要以那種方式來轉 出貨通知 "
        Else
            FramKind.Text = "你要以那種方式來印 出貨通知 "
        End If
        ' Looked up by name in the frame's Controls, so each option must be a direct child of
        ' FramKind; a missing name returns Nothing and the property set throws.
        FramKind.Controls("OptKind0").Visible = True
        FramKind.Controls("OptKind0").Top = ProSinMdl01.ScrRate * 300
        FramKind.Controls("OptKind0").Left = ProSinMdl01.ScrRate2 * 500
        FramKind.Controls("OptKind0").Height = ProSinMdl01.ScrRate * 300
        FramKind.Controls("OptKind0").Width = ProSinMdl01.ScrRate2 * 8500
        FramKind.Controls("OptKind0").Text = "將所選出的訂單中, 相同的工廠合在一張出貨通知中來催貨 !!"

        FramKind.Controls("OptKind1").Visible = True
        FramKind.Controls("OptKind1").Top = ProSinMdl01.ScrRate * 600
        FramKind.Controls("OptKind1").Left = ProSinMdl01.ScrRate2 * 500
        FramKind.Controls("OptKind1").Height = ProSinMdl01.ScrRate * 300
        FramKind.Controls("OptKind1").Width = ProSinMdl01.ScrRate2 * 8500
        FramKind.Controls("OptKind1").Text = "將所選出的訂單中, 就算相同的工廠也是一張訂單一張出貨通知來催貨 !!"

        FramKind.Controls("OptKind2").Visible = True
        FramKind.Controls("OptKind2").Top = ProSinMdl01.ScrRate * 900
        FramKind.Controls("OptKind2").Left = ProSinMdl01.ScrRate2 * 500
        FramKind.Controls("OptKind2").Height = ProSinMdl01.ScrRate * 300
        FramKind.Controls("OptKind2").Width = ProSinMdl01.ScrRate2 * 8500
        FramKind.Controls("OptKind2").Text = "單獨選出某張訂單中的某些工廠 印或轉 出貨通知來催貨 !!"

        ' Sets the default choice: CaseType "HKS" presets grouping by factory, any other value
        ' presets one notice per order.
        If ProSinMdl01.CaseType = "HKS" Then
            OptKind0.Checked = True
        Else
            OptKind1.Checked = True
        End If

        CmdPrt.Visible = True
        ' Both buttons share one row, each 4800 wide, so together they span the frame's 9600
        ' width.
        CmdPrt.Top = ProSinMdl01.ScrRate * 3000
        CmdPrt.Left = ProSinMdl01.ScrRate2 * 0
        CmdPrt.Width = ProSinMdl01.ScrRate2 * 4800
        CmdPrt.Height = ProSinMdl01.ScrRate * 400
        CmdPrt.Text = "選好以後請點此按鈕繼續"

        CmdEnd.Visible = True
        CmdEnd.Top = ProSinMdl01.ScrRate * 3000
        CmdEnd.Left = ProSinMdl01.ScrRate2 * 4800
        CmdEnd.Width = ProSinMdl01.ScrRate2 * 4800
        CmdEnd.Height = ProSinMdl01.ScrRate * 400
        CmdEnd.Text = "不做事,請點此按鈕返回"
    End Sub
    Private Sub CmdPrt_Click(sender As Object, e As EventArgs) Handles CmdPrt.Click
        ' The two checks are separate Ifs, so if OptKind2 and another option were both checked,
        ' DeliveryListDoKinds would run before DeliveryListShow.
        If OptKind0.Checked = True Or OptKind1.Checked = True Then
            DeliveryListDoKinds()
        End If
        If OptKind2.Checked = True Then
            DeliveryListShow()
        End If
    End Sub
    Private Sub CmdEnd_Click(sender As Object, e As EventArgs) Handles CmdEnd.Click
        FormReNew()
    End Sub
    Public Sub DelAdvisePiInput()
        '**************************************************************
        '* This sub for: 先要求 user 輸入哪一個 P/I 號碼 ...          *
        '*************************************************************/
        Label20.Visible = True
        Label20.AutoSize = True
        Label20.Top = ProSinMdl01.ScrRate * 800
        Label20.Left = ProSinMdl01.ScrRate2 * 0
        Label20.Height = ProSinMdl01.ScrRate * 300
        Label20.Width = ProSinMdl01.ScrRate2 * 6500
        Label20.Text = "請先輸入一個P/I號碼, 以便灌進出貨通知檔 !"
        Label21.Visible = True
        Label21.AutoSize = True
        Label21.Top = ProSinMdl01.ScrRate * 1100
        Label21.Left = ProSinMdl01.ScrRate2 * 0
        Label21.Height = ProSinMdl01.ScrRate * 300
        Label21.Width = ProSinMdl01.ScrRate2 * 6500
        Label21.Text = "交貨地點代碼內定如右, 可於此自行修改 !"

        Text20.Visible = True '共通=P/I號
        Text20.Top = ProSinMdl01.ScrRate * 800
        Text20.Left = ProSinMdl01.ScrRate2 * 6500
        Text20.Height = ProSinMdl01.ScrRate * 300
        Text20.Width = ProSinMdl01.ScrRate2 * 2000
        Text20.Text = ""
        ' P/I entry is capped at 14 characters and the location code at 8.
        Text20.MaxLength = 14

        Text21.Visible = True
        Text21.Top = ProSinMdl01.ScrRate * 1100
        Text21.Left = ProSinMdl01.ScrRate2 * 6500
        Text21.Height = ProSinMdl01.ScrRate * 300
        Text21.Width = ProSinMdl01.ScrRate2 * 1500
        ' Prefilled with the default location code, which the user may overwrite.
        Text21.Text = "HOUSE"
        Text21.MaxLength = 8

        Dim J As Integer
        ' Each help line is found by name in the form's Controls and stacked 300 apart from 1800;
        ' e.g. J=2 gives Top = ScrRate*2400.
        For J = 0 To 4
            Me.Controls("LblExp" & CStr(J)).Visible = True
            Me.Controls("LblExp" & CStr(J)).Top = ProSinMdl01.ScrRate * 1800 + J * ProSinMdl01.ScrRate * 300
            Me.Controls("LblExp" & CStr(J)).Left = ProSinMdl01.ScrRate2 * 0
            Me.Controls("LblExp" & CStr(J)).Height = ProSinMdl01.ScrRate * 300
            Me.Controls("LblExp" & CStr(J)).Width = ProSinMdl01.ScrRate2 * 9600
        Next

        LblExp0.Text = "交貨地點請先在工廠名錄中設 HOUSE 工廠代碼 !! 依照下列規定輸入 !"
        LblExp1.Text = "    1.   地點名稱: 輸在公司全名那個欄位  "
        LblExp2.Text = "    2.   收 貨 人: 輸在業物經辦那個欄位  "
        LblExp3.Text = "    3.   地點簡名: 輸在簡名那個欄位  "
        LblExp4.Text = "    4.   其    它: 代碼, 地址, 電話, 傳真, EMAIL 輸在對應的欄位 !"
        ' Puts the cursor in the P/I box, the first value requested.
        Text20.Focus()
    End Sub
    Private Sub Text20_Click(sender As Object, e As EventArgs) Handles Text20.Click
        T1 = 0
    End Sub
    Private Sub Text21_Click(sender As Object, e As EventArgs) Handles Text21.Click
        T1 = 1
    End Sub
End Class
