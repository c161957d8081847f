' KindChoose turns the form into a small settings panel: it sizes and titles the window, then
' shows label and text-box pairs stacked 350 units apart with their default answers, and places a
' start button and a back button side by side beneath them. When PRTFORM is "CAC" it shows rows 0
' to 8; for any other value it shows rows 0 to 5. Text5_KeyDown then moves focus between those
' boxes. Both methods share the Text5 and Label5 arrays and the PRTFORM flag. They depend on the
' array index of each box matching its TabIndex.
Imports System.Runtime.CompilerServices
Imports ADODB
Imports ADOX
Imports JRO
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6

Partial Public Class ExpAcntToExcelRt
    Inherits System.Windows.Forms.Form

    Sub KindChoose()
        ' MoreRec is reset before the rows are built, so Text5(8) always starts at 1 each time the
        ' panel is opened.
        MoreRec = 1
        Call ControlHide()
        Call ControlHide2()
        ' Position and size are design units scaled by ScrRate vertically and ScrRate2
        ' horizontally. For example, with both factors at 1 the window sits at Top 1000 and Left
        ' 1300 and measures 5000 by 7400.
        Top = ScrRate * 1000
        Left = ScrRate2 * 1300
        Height = ScrRate * 5000
        Width = ScrRate2 * 7400
        ' The title depends on PRTFORM and Para. A CAC form with any Para other than "NOCMB" or
        ' "CMB" keeps whatever title it already had.
        If PRTFORM = "CAC" Then
            If Para = "NOCMB" Then Text = "應付貨款計算及補,扣款作業"
            If Para = "CMB" Then Text = "[合併裝箱單] 應付貨款計算及補,扣款作業"
        End If
        If PRTFORM = "PAY" Then Text = "應付貨款查詢及付款"
        'label
        Label5(0).Visible = True
        Label5(0).Text = "系統內定公司表頭代碼如右, 可於此修改 !"
        Label5(0).Left = ScrRate2 * 300
        Label5(0).Top = ScrRate * 0
        Label5(0).Height = ScrRate * 300
        Label5(0).Width = ScrRate2 * 4000
        'Text
        Text5(0).Visible = True
        ' Each text box copies its label's Top and Height and starts at the label's right edge.
        ' With ScrRate2 at 1, that is 300 + 4000 = 4300.
        Text5(0).Top = Label5(0).Top
        Text5(0).Left = Label5(0).Left + Label5(0).Width
        Text5(0).Height = Label5(0).Height
        Text5(0).Width = ScrRate2 * 1500
        Text5(0).Text = "A000"
        Text5(0).MaxLength = 8
        ' Every CAC row sits 350 units below the one above it. Row 8 therefore lands at 8 × 350 =
        ' 2800 units times ScrRate.
        If PRTFORM = "CAC" Then
            'label
            Label5(1).Visible = True
            Label5(1).Top = Label5(0).Top + ScrRate * 350
            Label5(1).Left = ScrRate2 * 300
            Label5(1).Width = ScrRate2 * 4000
            Label5(1).Text = "內定統一發票開全額[100 %], 可於此修改 !"
            'Text
            Text5(1).Visible = True
            Text5(1).Top = Label5(1).Top
            Text5(1).Left = Label5(1).Left + Label5(1).Width
            Text5(1).Height = Label5(1).Height
            Text5(1).Width = ScrRate2 * 1500
            ' This row is reset only while it still shows the designer text "Text5". A percentage
            ' typed during an earlier visit survives when KindChoose runs again, whereas the Y/N
            ' rows are overwritten every time.
            If Trim(Text5(1).Text) = "Text5" Then Text5(1).Text = "100"
            Text5(1).MaxLength = 7
            'label
            Label5(2).Visible = True
            Label5(2).Top = Label5(1).Top + ScrRate * 350
            Label5(2).Left = ScrRate2 * 300
            Label5(2).Width = ScrRate2 * 4000
            Label5(2).Text = "原來存檔之發票金額是否要重算一次 [Y/N] ?"
            'Text
            Text5(2).Visible = True
            Text5(2).Top = Label5(2).Top
            Text5(2).Left = Label5(2).Left + Label5(2).Width
            Text5(2).Height = Label5(2).Height
            Text5(2).Width = ScrRate2 * 1500
            Text5(2).Text = "Y"
            Text5(2).MaxLength = 1
            'label
            Label5(3).Visible = True
            Label5(3).Top = Label5(2).Top + ScrRate * 350
            Label5(3).Left = ScrRate2 * 300
            Label5(3).Width = ScrRate2 * 4000
            Label5(3).Text = "是否要添修各家工廠之扣除或貼補費用 [Y/N] ?"
            'Text
            Text5(3).Visible = True
            Text5(3).Top = Label5(3).Top
            Text5(3).Left = Label5(3).Left + Label5(3).Width
            Text5(3).Height = Label5(3).Height
            Text5(3).Width = ScrRate2 * 1500
            Text5(3).Text = "Y"
            Text5(3).MaxLength = 1

            'label
            Label5(4).Visible = True
            Label5(4).Top = Label5(3).Top + ScrRate * 350
            Label5(4).Left = ScrRate2 * 300
            Label5(4).Width = ScrRate2 * 4000
            Label5(4).Text = "貨款明細是否要從印表機印出來 [Y/N] ?"
            'Text
            Text5(4).Visible = True
            Text5(4).Top = Label5(4).Top
            Text5(4).Left = Label5(4).Left + Label5(4).Width
            Text5(4).Height = Label5(4).Height
            Text5(4).Width = ScrRate2 * 1500
            Text5(4).Text = "Y"
            Text5(4).MaxLength = 1

            'label
            Label5(5).Visible = True
            Label5(5).Top = Label5(4).Top + ScrRate * 350
            Label5(5).Left = ScrRate2 * 300
            Label5(5).Width = ScrRate2 * 4000
            'Text
            If CaseType = "HKS" Then Label5(5).Text = "1. 只印請款單 2. 連貨款明細一起印 3. 小紙條" Else Label5(5).Text = "1. 只印請款單 2. 連貨款明細一起印 "

            'Text
            Text5(5).Visible = True
            Text5(5).Top = Label5(5).Top
            Text5(5).Left = Label5(5).Left + Label5(5).Width
            Text5(5).Height = Label5(5).Height
            Text5(5).Width = ScrRate2 * 1500
            Text5(5).Text = "2"
            Text5(5).MaxLength = 1

            'label
            Label5(6).Visible = True
            Label5(6).Top = Label5(5).Top + ScrRate * 350
            Label5(6).Left = ScrRate2 * 300
            Label5(6).Width = ScrRate2 * 4000
            Label5(6).Text = "明細編號 1. 原廠 2. 公司 3. 客戶 4. 工廠"
            'Text
            Text5(6).Visible = True
            Text5(6).Top = Label5(6).Top
            Text5(6).Left = Label5(6).Left + Label5(6).Width
            Text5(6).Height = Label5(6).Height
            Text5(6).Width = ScrRate2 * 1500
            Text5(6).Text = "1"
            Text5(6).MaxLength = 1

            'label
            Label5(7).Visible = True
            Label5(7).Top = Label5(6).Top + ScrRate * 350
            Label5(7).Left = ScrRate2 * 300
            Label5(7).Width = ScrRate2 * 4000
            Label5(7).Text = "出貨日期請輸 [年/月/日] [XXXX/XX/XX] 格式"
            'Text
            Text5(7).Visible = True
            Text5(7).Top = Label5(7).Top
            Text5(7).Left = Label5(7).Left + Label5(7).Width
            Text5(7).Height = Label5(6).Height
            Text5(7).Width = ScrRate2 * 1500
            ' The date box gets no default, so it keeps whatever text it already held.
            Text5(7).MaxLength = 10

            Label5(8).Visible = True
            Label5(8).Top = Label5(7).Top + ScrRate * 350
            Label5(8).Left = ScrRate2 * 300
            Label5(8).Width = ScrRate2 * 4000
            Label5(8).Text = "副報單序號從那一筆開始:  "
            'Text
            Text5(8).Visible = True
            Text5(8).Top = Label5(8).Top
            Text5(8).Left = Label5(8).Left + Label5(8).Width
            Text5(8).Height = Label5(8).Height
            Text5(8).Width = ScrRate2 * 1500
            Text5(8).MaxLength = 5
            ' MoreRec is numeric, and the assignment converts it implicitly to the box's text.
            Text5(8).Text = MoreRec

            'CmdPrt
            CmdPrt.Visible = True
            ' The buttons start 100 units below the bottom of the last visible row, which is row 8
            ' in CAC mode.
            CmdPrt.Top = Label5(8).Top + Label5(8).Height + ScrRate * 100
            CmdPrt.Left = ScrRate2 * 0
            CmdPrt.Height = ScrRate * 400
            ' Each button takes half of the form width. CmdReturn(1) starts at CmdPrt's right
            ' edge, so together they span the whole form, for example 3700 units each when
            ' ScrRate2 is 1.
            CmdPrt.Width = Me.Width / 2
            CmdPrt.Text = "選好後, 請在這裏點一下開始做"

            CmdReturn(1).Visible = True
            CmdReturn(1).Top = CmdPrt.Top
            CmdReturn(1).Left = CmdPrt.Left + CmdPrt.Width
            CmdReturn(1).Height = ScrRate * 400
            CmdReturn(1).Width = Me.Width / 2
            CmdReturn(1).Text = "回前一畫面"
        Else
            'label
            Label5(1).Visible = True
            Label5(1).Top = Label5(0).Top + ScrRate * 350
            Label5(1).Left = ScrRate2 * 300
            Label5(1).Width = ScrRate2 * 4000
            Label5(1).Text = "(1) 數單一起收  (2) 一單一單收 "
            'Text
            Text5(1).Visible = True
            Text5(1).Top = Label5(1).Top
            Text5(1).Left = Label5(1).Left + Label5(1).Width
            Text5(1).Height = Label5(1).Height
            Text5(1).Width = ScrRate2 * 1500
            Text5(1).Text = "1"
            Text5(1).MaxLength = 1

            'label
            Label5(2).Visible = True
            Label5(2).Top = Label5(1).Top + ScrRate * 350
            Label5(2).Left = ScrRate2 * 300
            Label5(2).Width = ScrRate2 * 4000
            Label5(2).Text = "原來存檔之發票金額是否要重算一次 [Y/N] ?"
            'Text
            Text5(2).Visible = True
            Text5(2).Top = Label5(2).Top
            Text5(2).Left = Label5(2).Left + Label5(2).Width
            Text5(2).Height = Label5(2).Height
            Text5(2).Width = ScrRate2 * 1500
            Text5(2).Text = "N"
            Text5(2).MaxLength = 1
            'label
            Label5(3).Visible = True
            Label5(3).Top = Label5(2).Top + ScrRate * 350
            Label5(3).Left = ScrRate2 * 300
            Label5(3).Width = ScrRate2 * 4000
            Label5(3).Text = "應稅是否分開付 [Y/N] ?"
            'Text
            Text5(3).Visible = True
            Text5(3).Top = Label5(3).Top
            Text5(3).Left = Label5(3).Left + Label5(3).Width
            Text5(3).Height = Label5(3).Height
            Text5(3).Width = ScrRate2 * 1500
            Text5(3).Text = "N"
            Text5(3).MaxLength = 1

            'label
            Label5(4).Visible = True
            Label5(4).Top = Label5(3).Top + ScrRate * 350
            Label5(4).Left = ScrRate2 * 300
            Label5(4).Width = ScrRate2 * 4000
            Label5(4).Text = "如果只是要印應稅付款時, 請將右列的 N 改成 Y !!!"
            'Text
            Text5(4).Visible = True
            Text5(4).Top = Label5(4).Top
            Text5(4).Left = Label5(4).Left + Label5(4).Width
            Text5(4).Height = Label5(4).Height
            Text5(4).Width = ScrRate2 * 1500
            Text5(4).Text = "N"
            Text5(4).MaxLength = 1

            'label
            Label5(5).Visible = True
            Label5(5).Top = Label5(4).Top + ScrRate * 350
            Label5(5).Left = ScrRate2 * 300
            Label5(5).Width = ScrRate2 * 4000
            Label5(5).Text = "收款明細表是否要從印表機印出來 !!!"
            'Text
            Text5(5).Visible = True
            Text5(5).Top = Label5(5).Top
            Text5(5).Left = Label5(5).Left + Label5(5).Width
            Text5(5).Height = Label5(5).Height
            Text5(5).Width = ScrRate2 * 1500
            Text5(5).Text = "N"
            Text5(5).MaxLength = 1

            'CmdPrt
            CmdPrt.Visible = True
            ' In this branch the buttons follow row 5, because rows 6 to 8 are not shown here.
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
        ' Focus starts on the header-code box, which is TabIndex 0 once Text5_KeyDown has run.
        Text5(0).Focus()
    End Sub
    ''' <summary>
    ''' Navigation uses the focused box's TabIndex as an index into Text5. Because the loop below
    ''' sets every TabIndex equal to its array position, box n moves to box n±1. Any PRTFORM other
    ''' than "CAC" or "PAY" leaves the keys unhandled.
    ''' </summary>
    Private Sub Text5_KeyDown(sender As Object, e As KeyEventArgs)
        Dim I As Integer
        Dim F As Object
        ' TabIndex is rewritten on every key press, so the Text5 array must hold at least 11
        ' entries, indices 0 to 10.
        For I = 0 To 10
            Text5(I).TabIndex = I
        Next
        ' F is typed Object, so F.TabIndex is resolved through late binding at run time.
        F = sender
        'TabStop
        If PRTFORM = "CAC" Then
            ' In a single-line nested If, the Else binds to the inner If. Enter advances from
            ' boxes 0 to 6 and wraps to 0 from box 7 or 8, so Enter alone never reaches row 8.
            If e.KeyCode = Keys.Enter Then If F.TabIndex < 7 Then Text5(F.TabIndex + 1).Focus() Else Text5(0).Focus()
            ' Ctrl with the main-row 0 key moves focus the same way Enter does.
            If e.KeyCode = Keys.D0 AndAlso e.Control Then If F.TabIndex < 7 Then Text5(F.TabIndex + 1).Focus() Else Text5(0).Focus()
            ' Up steps back one box and stays on box 0 when already there.
            If e.KeyCode = Keys.Up Then If F.TabIndex > 0 Then Text5(F.TabIndex - 1).Focus() Else Text5(0).Focus()
            ' Down is the key path to row 8. From box 7 it goes to 8, and from box 8 it stays on
            ' 8, for example 6 → 7 → 8 → 8.
            If e.KeyCode = Keys.Down Then If F.TabIndex < 7 Then Text5(F.TabIndex + 1).Focus() Else Text5(8).Focus()
        End If
        'PAY
        If PRTFORM = "PAY" Then
            ' In PAY mode Enter and Ctrl+0 cycle through rows 0 to 5, Up stops at 0, and Down stops at
            ' 5.
            If e.KeyCode = Keys.Enter Then If F.TabIndex < 5 Then Text5(F.TabIndex + 1).Focus() Else Text5(0).Focus()
            If e.KeyCode = Keys.D0 AndAlso e.Control Then If F.TabIndex < 5 Then Text5(F.TabIndex + 1).Focus() Else Text5(0).Focus()
            If e.KeyCode = Keys.Up Then If F.TabIndex > 0 Then Text5(F.TabIndex - 1).Focus() Else Text5(0).Focus()
            ' Down from box 5 keeps focus on box 5 rather than moving past the last PAY row.
            If e.KeyCode = Keys.Down Then If F.TabIndex < 5 Then Text5(F.TabIndex + 1).Focus() Else Text5(5).Focus()
        End If
    End Sub
End Class
