' Builds the parameter-entry screen shown before the payable calculation or the payment query
' runs, and moves the cursor between its input boxes from the keyboard. KindChoose sets the title,
' then lays out stacked Label5/Text5 pairs with defaults and places the CmdPrt and CmdReturn(1)
' buttons underneath. The text of PRTFORM picks one of two field sets: "CAC" shows nine rows, and
' any other value shows six. Text5_KeyDown reads the same PRTFORM and uses each box's TabIndex as
' its array index to find the box to focus next. KindChoose also resets the shared counter
' MoreRec, which the last CAC row displays.
Partial Public Class ExpAcnt2
    Inherits System.Windows.Forms.Form

    Public Sub KindChoose()                       '設立初始各項參數顯示格式
        ' Resets the counter to 1 before layout, so the starting-serial box Text5(8) in the CAC
        ' layout always opens showing 1.
        MoreRec = 1
        ' Runs before any visibility is set below, so the Visible = True settings in this method
        ' are the last ones applied to these controls.
        Call ControlHide()
        ' Every position and size is a design value times ScrRate for vertical measures or
        ' ScrRate2 for horizontal ones; with both at 1 the form is 7400 wide and 5000 high.
        Me.Top = ScrRate * 1000
        Me.Left = ScrRate2 * 1300
        Me.Height = ScrRate * 5000
        Me.Width = ScrRate2 * 7400
        ' The title depends on PRTFORM and Para together; a Para other than "NOCMB" or "CMB", or a
        ' PRTFORM other than "CAC" or "PAY", leaves the form's previous title in place.
        If PRTFORM = "CAC" Then
            If Para = "NOCMB" Then Me.Text = "應付貨款計算及補,扣款作業"
            If Para = "CMB" Then Me.Text = "[合併裝箱單] 應付貨款計算及補,扣款作業"
        End If
        If PRTFORM = "PAY" Then
            Me.Text = "應付貨款查詢及付款"
        End If
        Label5(0).Visible = True
        Label5(0).Text = "系統內定公司表頭代碼如右, 可於此修改 !"
        ' Each row uses the same pattern: the label starts at 300 and is 4000 wide, and the
        ' matching box starts at the label's right edge (300 + 4000 = 4300) with the label's top
        ' and height, so each pair lines up.
        Label5(0).Left = ScrRate2 * 300
        Label5(0).Top = ScrRate * 0
        Label5(0).Height = ScrRate * 300
        Label5(0).Width = ScrRate2 * 4000
        Text5(0).Visible = True
        Text5(0).Top = Label5(0).Top
        Text5(0).Left = Label5(0).Left + Label5(0).Width
        Text5(0).Height = Label5(0).Height
        Text5(0).Width = ScrRate2 * 1500
        ' The company header code defaults to A000, and the box accepts up to 8 characters.
        Text5(0).Text = "A000"
        Text5(0).MaxLength = 8
        ' The CAC branch fills rows 0 to 8. The Else branch fills rows 0 to 5 for every other
        ' PRTFORM, not only for "PAY".
        If PRTFORM = "CAC" Then
            ' Only Label5(0) gets an explicit height here, so the later labels keep their existing
            ' heights and their boxes copy those heights.
            Label5(1).Visible = True
            ' Rows are stacked 350 apart from the row above; with ScrRate = 1 the tops run 0, 350,
            ' 700 and on to 2800 for Label5(8).
            Label5(1).Top = Label5(0).Top + (ScrRate * 350)
            Label5(1).Left = ScrRate2 * 300
            Label5(1).Width = ScrRate2 * 4000
            Label5(1).Text = "內定統一發票開全額[100 %], 可於此修改 !"
            Text5(1).Visible = True
            Text5(1).Top = Label5(1).Top
            Text5(1).Left = Label5(1).Left + Label5(1).Width
            Text5(1).Height = Label5(1).Height
            Text5(1).Width = ScrRate2 * 1500
            ' Text5(1) gets no default text in this branch, so it keeps whatever it already holds.
            Text5(1).MaxLength = 7

            Label5(2).Visible = True
            Label5(2).Top = Label5(1).Top + (ScrRate * 350)
            Label5(2).Left = ScrRate2 * 300
            Label5(2).Width = ScrRate2 * 4000
            Label5(2).Text = "原來存檔之發票金額是否要重算一次 [Y/N] ?"
            Text5(2).Visible = True
            Text5(2).Top = Label5(2).Top
            Text5(2).Left = Label5(2).Left + Label5(2).Width
            Text5(2).Height = Label5(2).Height
            Text5(2).Width = ScrRate2 * 1500
            Text5(2).Text = "Y"
            Text5(2).MaxLength = 1

            Label5(3).Visible = True
            Label5(3).Top = Label5(2).Top + (ScrRate * 350)
            Label5(3).Left = ScrRate2 * 300
            Label5(3).Width = ScrRate2 * 4000
            Label5(3).Text = "是否要添修各家工廠之扣除或貼補費用 [Y/N] ?"
            Text5(3).Visible = True
            Text5(3).Top = Label5(3).Top
            Text5(3).Left = Label5(3).Left + Label5(3).Width
            Text5(3).Height = Label5(3).Height
            Text5(3).Width = ScrRate2 * 1500
            Text5(3).Text = "Y"
            Text5(3).MaxLength = 1

            Label5(4).Visible = True
            Label5(4).Top = Label5(3).Top + (ScrRate * 350)
            Label5(4).Left = ScrRate2 * 300
            Label5(4).Width = ScrRate2 * 4000
            Label5(4).Text = "貨款明細是否要從印表機印出來 [Y/N] ?"
            Text5(4).Visible = True
            Text5(4).Top = Label5(4).Top
            Text5(4).Left = Label5(4).Left + Label5(4).Width
            Text5(4).Height = Label5(4).Height
            Text5(4).Width = ScrRate2 * 1500
            Text5(4).Text = "Y"
            Text5(4).MaxLength = 1

            Label5(5).Visible = True
            Label5(5).Top = Label5(4).Top + (ScrRate * 350)
            Label5(5).Left = ScrRate2 * 300
            Label5(5).Width = ScrRate2 * 4000
            ' The third print choice appears in the label only when CaseType is "HKS"; the default
            ' choice is 2 either way.
            If CaseType = "HKS" Then
                Label5(5).Text = "1. 只印請款單 2. 連貨款明細一起印 3. 小紙條"
            Else
                Label5(5).Text = "1. 只印請款單 2. 連貨款明細一起印 "
            End If

            Text5(5).Visible = True
            Text5(5).Top = Label5(5).Top
            Text5(5).Left = Label5(5).Left + Label5(5).Width
            Text5(5).Height = Label5(5).Height
            Text5(5).Width = ScrRate2 * 1500
            Text5(5).Text = "2"
            Text5(5).MaxLength = 1

            Label5(6).Visible = True
            Label5(6).Top = Label5(5).Top + (ScrRate * 350)
            Label5(6).Left = ScrRate2 * 300
            Label5(6).Width = ScrRate2 * 4000
            Label5(6).Text = "明細編號 1. 原廠 2. 公司 3. 客戶 4. 工廠"
            Text5(6).Visible = True
            Text5(6).Top = Label5(6).Top
            Text5(6).Left = Label5(6).Left + Label5(6).Width
            Text5(6).Height = Label5(6).Height
            Text5(6).Width = ScrRate2 * 1500
            Text5(6).Text = "1"
            Text5(6).MaxLength = 1

            Label5(7).Visible = True
            Label5(7).Top = Label5(6).Top + (ScrRate * 350)
            Label5(7).Left = ScrRate2 * 300
            Label5(7).Width = ScrRate2 * 4000
            Label5(7).Text = "出貨日期請輸 [年/月/日] [XXXX/XX/XX] 格式"
            Text5(7).Visible = True
            Text5(7).Top = Label5(7).Top
            Text5(7).Left = Label5(7).Left + Label5(7).Width
            Text5(7).Height = Label5(6).Height
            Text5(7).Width = ScrRate2 * 1500
            Text5(7).MaxLength = 10

            Label5(8).Visible = True
            Label5(8).Top = Label5(7).Top + (ScrRate * 350)
            Label5(8).Left = ScrRate2 * 300
            Label5(8).Width = ScrRate2 * 4000
            Label5(8).Text = "副報單序號從那一筆開始:  "
            Text5(8).Visible = True
            Text5(8).Top = Label5(8).Top
            Text5(8).Left = Label5(8).Left + Label5(8).Width
            Text5(8).Height = Label5(8).Height
            Text5(8).Width = ScrRate2 * 1500
            Text5(8).MaxLength = 5
            ' Assigning the Integer MoreRec to Text converts it to its text form, "1" after the
            ' reset above.
            Text5(8).Text = MoreRec

            CmdPrt.Visible = True
            ' The buttons sit 100 units below the last row; for example, with ScrRate = 1 and a
            ' 300-high label, 2800 + 300 + 100 puts them at 3200.
            CmdPrt.Top = Label5(8).Top + Label5(8).Height + (ScrRate * 100)
            CmdPrt.Left = ScrRate2 * 0
            CmdPrt.Height = ScrRate * 400
            ' Each button takes half the form width, and CmdReturn(1) starts where CmdPrt ends, so
            ' together they span the form.
            CmdPrt.Width = Me.Width / 2
            CmdPrt.Text = "選好後, 請在這裏點一下開始做"
            CmdReturn(1).Visible = True
            CmdReturn(1).Top = CmdPrt.Top
            CmdReturn(1).Left = CmdPrt.Left + CmdPrt.Width
            CmdReturn(1).Height = ScrRate * 400
            CmdReturn(1).Width = Me.Width / 2
            CmdReturn(1).Text = "回前一畫面"

        Else
            ' The non-CAC rows hold the payment options: whether several slips are collected
            ' together or one at a time, whether taxable amounts are paid separately, and whether
            ' to print. Most of these default to N.
            Label5(1).Visible = True
            Label5(1).Top = Label5(0).Top + (ScrRate * 350)
            Label5(1).Left = ScrRate2 * 300
            Label5(1).Width = ScrRate2 * 4000
            Label5(1).Text = "(1) 數單一起收  (2) 一單一單收 "
            Text5(1).Visible = True
            Text5(1).Top = Label5(1).Top
            Text5(1).Left = Label5(1).Left + Label5(1).Width
            Text5(1).Height = Label5(1).Height
            Text5(1).Width = ScrRate2 * 1500
            Text5(1).Text = "1"
            Text5(1).MaxLength = 1

            Label5(2).Visible = True
            Label5(2).Top = Label5(1).Top + (ScrRate * 350)
            Label5(2).Left = ScrRate2 * 300
            Label5(2).Width = ScrRate2 * 4000
            Label5(2).Text = "原來存檔之發票金額是否要重算一次 [Y/N] ?"
            Text5(2).Visible = True
            Text5(2).Top = Label5(2).Top
            Text5(2).Left = Label5(2).Left + Label5(2).Width
            Text5(2).Height = Label5(2).Height
            Text5(2).Width = ScrRate2 * 1500
            Text5(2).Text = "N"
            Text5(2).MaxLength = 1

            Label5(3).Visible = True
            Label5(3).Top = Label5(2).Top + (ScrRate * 350)
            Label5(3).Left = ScrRate2 * 300
            Label5(3).Width = ScrRate2 * 4000
            Label5(3).Text = "應稅是否分開付 [Y/N] ?"
            Text5(3).Visible = True
            Text5(3).Top = Label5(3).Top
            Text5(3).Left = Label5(3).Left + Label5(3).Width
            Text5(3).Height = Label5(3).Height
            Text5(3).Width = ScrRate2 * 1500
            Text5(3).Text = "N"
            Text5(3).MaxLength = 1

            Label5(4).Visible = True
            Label5(4).Top = Label5(3).Top + (ScrRate * 350)
            Label5(4).Left = ScrRate2 * 300
            Label5(4).Width = ScrRate2 * 4000
            Label5(4).Text = "如果只是要印應稅付款時, 請將右列的 N 改成 Y !!!"
            Text5(4).Visible = True
            Text5(4).Top = Label5(4).Top
            Text5(4).Left = Label5(4).Left + Label5(4).Width
            Text5(4).Height = Label5(4).Height
            Text5(4).Width = ScrRate2 * 1500
            Text5(4).Text = "N"
            Text5(4).MaxLength = 1

            Label5(5).Visible = True
            Label5(5).Top = Label5(4).Top + (ScrRate * 350)
            Label5(5).Left = ScrRate2 * 300
            Label5(5).Width = ScrRate2 * 4000
            Label5(5).Text = "收款明細表是否要從印表機印出來 !!!"
            Text5(5).Visible = True
            Text5(5).Top = Label5(5).Top
            Text5(5).Left = Label5(5).Left + Label5(5).Width
            Text5(5).Height = Label5(5).Height
            Text5(5).Width = ScrRate2 * 1500
            Text5(5).Text = "N"
            Text5(5).MaxLength = 1

            CmdPrt.Visible = True
            ' Here the buttons are anchored under row 5, the last row of this layout.
            CmdPrt.Top = Label5(5).Top + Label5(5).Height + (ScrRate * 100)
            CmdPrt.Left = ScrRate2 * 0
            CmdPrt.Height = ScrRate * 400
            CmdPrt.Width = Me.Width / 2
            CmdPrt.Text = "選好後, 請在這裏點一下開始做"
            CmdReturn(1).Visible = True
            CmdReturn(1).Top = CmdPrt.Top
            CmdReturn(1).Left = CmdPrt.Left + CmdPrt.Width
            CmdReturn(1).Height = ScrRate * 400
            CmdReturn(1).Width = Me.Width / 2
            CmdReturn(1).Text = "回前一畫面"

        End If
        ' Focus starts on the company code box, so keyboard entry begins at the top row in both
        ' layouts.
        Text5(0).Focus()
    End Sub
    Private Sub Text5_KeyDown(sender As Object, e As KeyEventArgs)
        Dim i As Integer
        ' Renumbers TabIndex 0 to 7 on every key press so that each box's TabIndex equals its
        ' array index. The navigation below depends on this to find the neighbouring box.
        ' Text5(8)'s TabIndex is not set here.
        For i = 0 To 7
            Text5(i).TabIndex = i
        Next
        ' sendx is declared without a type, so the Tabindex property is resolved at run time on
        ' whichever control raised the event.
        Dim sendx
        sendx = sender
        If PRTFORM = "CAC" Then
            ' Enter moves to the next box by index. For example, Text5(3) goes to Text5(4), and
            ' Text5(7) goes to Text5(8). An index above 7 wraps back to Text5(0).
            If e.KeyCode = Keys.Enter Then
                If sendx.Tabindex <= 7 Then
                    Text5(sendx.Tabindex + 1).Focus()
                Else
                    Text5(0).Focus()
                End If
            End If
            ' A KeyDown whose KeyCode is None is handled the same way as Enter.
            If e.KeyCode = Keys.None Then
                If sendx.Tabindex <= 7 Then
                    Text5(sendx.Tabindex + 1).Focus()
                Else
                    Text5(0).Focus()
                End If
            End If
            ' Up moves to the previous box, and on Text5(0) focus stays on Text5(0).
            If e.KeyCode = Keys.Up Then
                If sendx.Tabindex > 0 Then
                    Text5(sendx.Tabindex - 1).Focus()
                Else
                    Text5(0).Focus()
                End If
            End If
            ' Down steps forward like Enter, but an index past 7 lands on Text5(8) instead of
            ' wrapping to the top.
            If e.KeyCode = Keys.Down Then
                If sendx.Tabindex <= 7 Then
                    Text5(sendx.Tabindex + 1).Focus()
                Else
                    Text5(8).Focus()
                End If
            End If
            If e.KeyCode = Keys.F1 Then

            End If
        End If
        ' The PAY rows run 0 to 5. Enter uses a strict "< 5" test, so Text5(5) wraps to Text5(0):
        ' 5 < 5 is false.
        If PRTFORM = "PAY" Then
            If e.KeyCode = Keys.Enter Then
                If sendx.Tabindex < 5 Then
                    Text5(sendx.Tabindex + 1).Focus()
                Else
                    Text5(0).Focus()
                End If
            End If
            If e.KeyCode = Keys.None Then
                If sendx.Tabindex <= 5 Then
                    Text5(sendx.Tabindex + 1).Focus()
                Else
                    Text5(0).Focus()
                End If
            End If
            ' Up behaves as in the CAC block, stopping at Text5(0).
            If e.KeyCode = Keys.Up Then
                If sendx.Tabindex > 0 Then
                    Text5(sendx.Tabindex - 1).Focus()
                Else
                    Text5(0).Focus()
                End If
            End If
            ' Down uses "<= 5", and an index above 5 falls back to Text5(5), the last PAY row.
            If e.KeyCode = Keys.Down Then
                If sendx.Tabindex <= 5 Then
                    Text5(sendx.Tabindex + 1).Focus()
                Else
                    Text5(5).Focus()
                End If
            End If
            If e.KeyCode = Keys.F1 Then

            End If
        End If

    End Sub

End Class
