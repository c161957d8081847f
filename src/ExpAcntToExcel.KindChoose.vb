' Builds the option screen for the payable-goods work and then handles keyboard movement inside
' it. KindChoose hides the earlier controls, sizes the form, and lays out rows of Label5 prompts,
' each with a Text5 input box holding a default answer. Below the rows it places a start button
' and a back button. PRTFORM decides which rows appear and what they say: CAC gets nine rows (0 to
' 8), any other value gets six (0 to 5). Text5_KeyDown moves focus by TabIndex, so its wrap limits
' must match the row counts KindChoose shows.
Partial Public Class ExpAcntToExcel
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Run this before the user types, because it writes the default answers over each box. Every
    ''' size is scaled, vertical values by ScrRate and horizontal ones by ScrRate2, so the form is
    ''' 5000 by 7400 units before scaling.
    ''' </summary>
    Public Sub KindChoose()
        ' MoreRec starts at 1 and is shown later in Text5(8) as the default starting row for the
        ' sequence.
        MoreRec = 1
        ' Both hide calls come first, so only the controls made visible below stay on screen.
        Call ControlHide()
        Call ControlHide2()
        Me.Top = ScrRate * 1000
        Me.Left = ScrRate2 * 1300
        Me.Height = ScrRate * 5000
        Me.Width = ScrRate2 * 7400

        ' If PRTFORM is CAC but Para is neither NOCMB nor CMB, or PRTFORM is neither CAC nor PAY,
        ' the title keeps its earlier text.
        If PRTFORM = "CAC" Then
            If Para = "NOCMB" Then
                Me.Text = "應付貨款計算及補,扣款作業"
            End If
            If Para = "CMB" Then
                Me.Text = "[合併裝箱單] 應付貨款計算及補,扣款作業"
            End If
        End If
        If PRTFORM = "PAY" Then
            Me.Text = "應付貨款查詢及付款"
        End If

        ' Row 0 is shared by both layouts and defaults the header code to A000. Its label is the
        ' only one here given an explicit height.
        Label5(0).Visible = True
        Label5(0).Text = "系統內定公司表頭代碼如右, 可於此修改 !"
        Label5(0).Left = ScrRate2 * 300
        Label5(0).Top = ScrRate * 0
        Label5(0).Height = ScrRate * 300
        Label5(0).Width = ScrRate2 * 4000
        Text5(0).Visible = True
        Text5(0).Top = Label5(0).Top
        ' Each box sits right after its label: 300 + 4000 = 4300 units from the left and 1500
        ' wide, so its right edge is at 5800 of the 7400-unit form width (all times ScrRate2).
        Text5(0).Left = Label5(0).Left + Label5(0).Width
        Text5(0).Height = Label5(0).Height
        Text5(0).Width = ScrRate2 * 1500
        Text5(0).Text = "A000"
        Text5(0).MaxLength = 8

        ' Each CAC row sits 350 units (times ScrRate) below the one above, so row n is at n × 350;
        ' row 8, for example, is at 2800.
        If PRTFORM = "CAC" Then
            Label5(1).Visible = True
            Label5(1).Top = Label5(0).Top + ScrRate * 350
            Label5(1).Left = ScrRate2 * 300
            Label5(1).Width = ScrRate2 * 4000
            Label5(1).Text = "內定統一發票開全額[100 %], 可於此修改 !"
            Text5(1).Visible = True
            Text5(1).Top = Label5(1).Top
            Text5(1).Left = Label5(1).Left + Label5(1).Width
            Text5(1).Height = Label5(1).Height
            Text5(1).Width = ScrRate2 * 1500
            ' Unlike the other defaults, the percentage is reset to 100 only while the box still
            ' holds the text Text5. A value typed on an earlier visit is kept.
            If Trim(Text5(1).Text) = "Text5" Then
                Text5(1).Text = "100"
            End If
            Text5(1).MaxLength = 7

            Label5(2).Visible = True
            Label5(2).Top = Label5(1).Top + ScrRate * 350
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
            Label5(3).Top = Label5(2).Top + ScrRate * 350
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
            Label5(4).Top = Label5(3).Top + ScrRate * 350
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
            Label5(5).Top = Label5(4).Top + ScrRate * 350
            Label5(5).Left = ScrRate2 * 300
            Label5(5).Width = ScrRate2 * 4000
            ' Only when CaseType is HKS does the prompt offer choice 3. The default stays 2 either
            ' way.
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
            Label5(6).Top = Label5(5).Top + ScrRate * 350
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
            Label5(7).Top = Label5(6).Top + ScrRate * 350
            Label5(7).Left = ScrRate2 * 300
            Label5(7).Width = ScrRate2 * 4000
            Label5(7).Text = "出貨日期請輸 [年/月/日] [XXXX/XX/XX] 格式"
            Text5(7).Visible = True
            Text5(7).Top = Label5(7).Top
            Text5(7).Left = Label5(7).Left + Label5(7).Width
            Text5(7).Height = Label5(6).Height
            Text5(7).Width = ScrRate2 * 1500
            ' No text is written to Text5(7), so the date box keeps whatever it already held.
            Text5(7).MaxLength = 10

            Label5(8).Visible = True
            Label5(8).Top = Label5(7).Top + ScrRate * 350
            Label5(8).Left = ScrRate2 * 300
            Label5(8).Width = ScrRate2 * 4000
            Label5(8).Text = "副報單序號從那一筆開始:  "
            Text5(8).Visible = True
            Text5(8).Top = Label5(8).Top
            Text5(8).Left = Label5(8).Left + Label5(8).Width
            Text5(8).Height = Label5(8).Height
            Text5(8).Width = ScrRate2 * 1500
            Text5(8).MaxLength = 5
            ' Assigning the Integer MoreRec to Text converts it, so the box shows 1.
            Text5(8).Text = MoreRec

            ' The start and back buttons share one row under the last label. Each is half the form
            ' width (3700 × ScrRate2), and the back button starts where the start button ends.
            CmdPrt.Visible = True
            CmdPrt.Top = Label5(8).Top + Label5(8).Height + ScrRate * 100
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
        Else
            ' Any PRTFORM other than CAC lands here and gets six rows. Row 1 defaults to 1 and
            ' every yes/no question defaults to N, unlike the CAC layout.
            Label5(1).Visible = True
            Label5(1).Top = Label5(0).Top + ScrRate * 350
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
            Label5(2).Top = Label5(1).Top + ScrRate * 350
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
            Label5(3).Top = Label5(2).Top + ScrRate * 350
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
            Label5(4).Top = Label5(3).Top + ScrRate * 350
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
            Label5(5).Top = Label5(4).Top + ScrRate * 350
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

            ' The buttons go under Label5(5), the last row of this layout.
            CmdPrt.Visible = True
            CmdPrt.Top = Label5(5).Top + Label5(5).Height + ScrRate * 100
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

        ' Focus starts on the header code box, which is TabIndex 0 and the first stop of
        ' Text5_KeyDown's navigation.
        Text5(0).Focus()

    End Sub

    ''' <summary>
    ''' Moves focus between the Text5 boxes, using each box's array position as its TabIndex. sender
    ''' is held as a late-bound Object, so C.TabIndex is resolved at run time.
    ''' </summary>
    Private Sub Text5_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim C As Object
        Dim I As Integer
        ' TabIndex is reassigned to the array position on every key press, so Text5 must have
        ' slots 0 to 10. C.TabIndex then equals the sender's slot.
        For I = 0 To 10
            Text5(I).TabIndex = I
        Next I
        C = sender

        If PRTFORM = "CAC" Then
            ' Enter and Ctrl+0 step forward through Text5(0) to Text5(7), and from 7 or 8 wrap back to
            ' 0. Text5(8) is reached only with Down from Text5(7).
            If e.KeyCode = Keys.Enter Then
                ' From Text5(3), Enter goes to Text5(4); from Text5(7) or Text5(8), it goes back
                ' to Text5(0).
                If C.TabIndex < 7 Then Text5(C.TabIndex + 1).Focus() Else Text5(0).Focus()
            End If

            ' Ctrl+0 behaves exactly like Enter.
            If e.KeyCode = Keys.D0 AndAlso e.Control Then
                If C.TabIndex < 7 Then Text5(C.TabIndex + 1).Focus() Else Text5(0).Focus()
            End If

            ' Up stops at Text5(0) instead of wrapping to the last box.
            If e.KeyCode = Keys.Up Then
                If C.TabIndex > 0 Then Text5(C.TabIndex - 1).Focus() Else Text5(0).Focus()
            End If

            If e.KeyCode = Keys.Down Then
                ' Down from Text5(7) or Text5(8) lands on Text5(8), so Down never wraps to the
                ' top.
                If C.TabIndex < 7 Then Text5(C.TabIndex + 1).Focus() Else Text5(8).Focus()
            End If
        End If
        ' This is a separate If rather than an ElseIf, but the two PRTFORM values differ, so at
        ' most one block runs. For any other PRTFORM value, no key moves focus.
        If PRTFORM = "PAY" Then
            ' The PAY layout has six boxes, so Enter and Ctrl+0 wrap from Text5(5) back to Text5(0).
            If e.KeyCode = Keys.Enter Then
                If C.TabIndex < 5 Then Text5(C.TabIndex + 1).Focus() Else Text5(0).Focus()
            End If

            If e.KeyCode = Keys.D0 AndAlso e.Control Then
                If C.TabIndex < 5 Then Text5(C.TabIndex + 1).Focus() Else Text5(0).Focus()
            End If

            If e.KeyCode = Keys.Up Then
                If C.TabIndex > 0 Then Text5(C.TabIndex - 1).Focus() Else Text5(0).Focus()
            End If

            If e.KeyCode = Keys.Down Then
                ' Down stops at Text5(5) instead of wrapping; from Text5(2), for example, it goes
                ' to Text5(3).
                If C.TabIndex < 5 Then Text5(C.TabIndex + 1).Focus() Else Text5(5).Focus()
            End If
        End If

    End Sub

End Class
