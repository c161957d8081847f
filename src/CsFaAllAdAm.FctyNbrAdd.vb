' Builds the item-number entry screen: it hides the other controls, then places a prompt label,
' the number box, a continue button and an end button on one row, with two explanation lines
' below. Vertical sizes scale by ScrRate and horizontal ones by ScrRate2. In tutorial mode ("Y" or
' "X"), the first two items get a prefilled number and a boxed guide label. Reaching item three
' ends the tutorial: the connection is closed, this form is closed and EXPALL is shown.
Partial Public Class CsFaAllAdAm
    Inherits Form

    Public Sub FctyNbrAdd()
        ControlHide()
        LblNbr0.Visible = True
        LblNbr0.AutoSize = True
        LblNbr0.Top = ScrRate * 100
        ' The row is laid out end to end: the label spans 0–5500 units, the box 5500–7500, and the
        ' button starts at 7500.
        LblNbr0.Left = Me.Left + ScrRate2 * 0
        LblNbr0.Height = ScrRate * 300
        LblNbr0.Width = ScrRate2 * 5500
        LblNbr0.Text = "請先輸入一個原廠編號後, 按 ENTER 鍵 ! 讓系統查看是否已建檔 !"
        TxtNbr0.Visible = True
        TxtNbr0.Top = ScrRate * 100
        TxtNbr0.Left = Me.Left + ScrRate2 * 5500
        TxtNbr0.Height = ScrRate * 300
        TxtNbr0.Width = ScrRate2 * 2000
        TxtNbr0.Text = MONBR
        ' This matches the 22-character limit given in the first explanation line.
        TxtNbr0.MaxLength = 22   '20101217
        Cmd21.Visible = True
        Cmd21.Top = ScrRate * 100
        Cmd21.Left = Me.Left + ScrRate2 * 7500
        Cmd21.Height = ScrRate * 300
        Cmd21.Width = ScrRate2 * 2000
        Cmd21.ForeColor = Color.Red
        Cmd21.Text = "或點此按鈕繼續"
        CmdReturn0.Visible = True
        CmdReturn0.Top = ScrRate * 600
        CmdReturn0.Left = Me.Left + ScrRate2 * 7500
        CmdReturn0.Height = ScrRate * 300
        CmdReturn0.Width = ScrRate2 * 2000
        CmdReturn0.Text = "點此結束"
        For I As Integer = 0 To 1
            ' The controls are found by name, so LblExp0 and LblExp1 must exist. Rows start at
            ' 1000 and step by 300, so LblExp1 sits at 1300 scaled units.
            Me.Controls("LblExp" & I).Visible = True
            Me.Controls("LblExp" & I).Top = ScrRate * 1000 + ScrRate * 300 * I  '20101028
            Me.Controls("LblExp" & I).Left = Me.Left + ScrRate2 * 500
            Me.Controls("LblExp" & I).Height = ScrRate * 300
            Me.Controls("LblExp" & I).Width = ScrRate2 * 8500
        Next
        LblExp0.Text = "1. 原廠編號[ITEM NO.]最多 22 碼, 是編號的身分證, 在總檔[產品檔] 中不會重複 ! 請參照編號說明 !"    ' 20101217
        LblExp1.Text = "2. 如要結束輸入資料, 請點 [結束] 按紐, 或者讓編號欄空白 按 PAGEDOWN 鍵 或 ENTER 鍵 !!"
        If TutorStatus = "Y" Or TutorStatus = "X" Then
            ' PiQtItemTrn is the tutorial item number being entered.
            If PiQtItemTrn <= 2 Then
                TutorPiQtItemValue()
                TxtNbr0.Text = Trim(Text10.Text)
            Else
                TxtNbr0.Text = ""
            End If
            LblExp20.Visible = True
            ' The font scales with FontRate; for example, 9 × 1.2 gives 10.8 points.
            LblExp20.Font = New Font("標楷體", CSng(9 * FontRate), FontStyle.Bold)
            LblExp20.BorderStyle = BorderStyle.FixedSingle
            LblExp20.Top = Me.Top + ScrRate * 4000
            LblExp20.Left = LblExp0.Left
            LblExp20.Height = ScrRate * 800
            LblExp20.Width = LblExp0.Width
            If PiQtItemTrn <= 2 Then
                LblExp20.Text = "這個畫面是要你輸入一個編號, 系統會去看這個編號是否有建檔[總資料庫或產品檔中有沒有, " & vbCr & vbCr & "如果有, 就會從總資料庫[產品檔]調出產品編號, 品名, 廠牌型式... 你就不用重複輸入這些資料了. !" & vbCr & vbCr &
               "我們會一步一步的教您輸入 2 筆資料 ! 看完後請您按鍵盤上的 PageDown 鍵 !!  " & vbCr & vbLf & vbCr & vbLf & _
                "              現在要輸入的是 " & PiQtItemTrn & " 筆資料"
            Else
                If PiQtItemTrn = 3 Then
                    ControlHide()
                    MsgBox("系統已經為你輸入了 2 筆資料 !! 相信此教學展示會使你很快的瞭解本系統. 將回到主畫面 !!" & vbCr & vbLf & vbCr & vbLf & _
                    "只要你有需要, 你是可以無限制的再做一次教學的 !! ")
                    TxtNbr0.Text = ""
                    CloseRsConn()
                    Me.Close()
                    EXPALL.Show()

                End If

            End If

        Else
            TxtNbr0.Text = ""
        End If
        ' Focus goes to the number box so that Enter acts on the typed number.
        TxtNbr0.Focus()
    End Sub
End Class
