' Builds three run-time screen layouts on the ExpAP form: Pan2 a P/I search panel with a grid,
' Pan3 a fresh set of label and text box arrays followed by InOutFee, and Pan7 a multi-step screen
' with two grids. Every position and size is scaled by ScrRate vertically and ScrRate2
' horizontally, and fonts by FontRate. The methods share the Label1 and Text1 arrays and the
' CMD10P and CMD11P buttons, and each one replaces the array entries it uses. Fractional results
' such as 200 / 3 are rounded when they are assigned to integer control properties.
Imports System.Drawing.Printing
Imports EXCEL = Microsoft.Office.Interop.Excel
Imports ADODB
Imports Microsoft.VisualBasic
Imports System.Windows.Forms

Partial Public Class ExpAP

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lays out Paneltext4 with a single input row, a row of four buttons, the Dgd1 grid beneath
    ''' them and PictureBox101 to the grid's right.
    ''' </summary>
    Public Sub Pan2()
        ' A new local button is created on each call, so after this method returns it is reached
        ' only through the panel's Controls and its Click handler.
        Dim CMDAP02 As New System.Windows.Forms.Button
        Me.Top = 0
        Me.Left = 0
        Paneltext4.AutoSize = True
        Paneltext4.Visible = True
        ' With ScrRate = 1 this is 200 / 3 = 66.67, stored as 67.
        Paneltext4.Top = Me.Top + 200 / 3 * ScrRate
        Paneltext4.Left = Me.Left + 50 * ScrRate2
        ' 3000 / 0.75 = 4000, so the panel starts 4000 * ScrRate tall before AutoSize adjusts it.
        Paneltext4.Height = 3000 / 0.75 * ScrRate
        Paneltext4.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Me.AutoScroll = True
        Me.AllowDrop = True

        Dim cmdend As New System.Windows.Forms.Button
        CMD10P.Name = "CMD10P"
        CMD10P.Visible = True
        CMD10P.Text = "上一頁"
        CMD10P.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        ' The button row sits 1400 / 3 ≈ 467 * ScrRate below the panel's own Top. The offset is
        ' added to Paneltext4.Top even though child coordinates are relative to the panel.
        CMD10P.Top = Paneltext4.Top + 1400 / 3 * ScrRate
        CMD10P.Left = Paneltext4.Left + 200 / 3 * ScrRate2
        CMD10P.Height = 800 / 3 * ScrRate
        CMD10P.Width = 1200 * ScrRate2
        Paneltext4.Controls.Add(CMD10P)
        AddHandler CMD10P.Click, AddressOf CMD10P_Click

        CMD11P.Name = "CMD11P"
        CMD11P.Visible = True
        CMD11P.Text = "下一頁"
        CMD11P.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CMD11P.Top = Paneltext4.Top + 1400 / 3 * ScrRate
        ' Starts right where CMD10P ends, because both use the same base Left plus CMD10P.Width.
        CMD11P.Left = Paneltext4.Left + 200 / 3 * ScrRate2 + CMD10P.Width
        CMD11P.Height = 800 / 3 * ScrRate
        CMD11P.Width = 1200 * ScrRate2
        Paneltext4.Controls.Add(CMD11P)
        AddHandler CMD11P.Click, AddressOf CMD11P_Click

        cmdend.Name = "CmdEnd" '離開
        cmdend.Visible = True
        cmdend.Text = "離開"
        cmdend.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        cmdend.Top = Paneltext4.Top + 1400 / 3 * ScrRate
        ' Placed after the summed widths of the two page buttons, using a fixed 10-unit offset
        ' rather than the scaled 200 / 3 offset.
        cmdend.Left = Paneltext4.Left + 10 + CMD10P.Width + CMD11P.Width
        cmdend.Height = 800 / 3 * ScrRate
        cmdend.Width = 1200 * ScrRate2
        Paneltext4.Controls.Add(cmdend)
        AddHandler cmdend.Click, AddressOf CmdEnd_Click
        CMDAP02.Name = "CMDAP02"
        CMDAP02.Visible = True
        CMDAP02.Text = "步驟1.開始搜尋"
        CMDAP02.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CMDAP02.Top = Paneltext4.Top + 1400 / 3 * ScrRate
        ' Continues the row after cmdend's width. This start-search button is the step that fills
        ' the grid through CMDAP02_Click.
        CMDAP02.Left = Paneltext4.Left + 10 + CMD10P.Width + CMD11P.Width + cmdend.Width
        CMDAP02.Height = 800 / 3 * ScrRate
        CMDAP02.Width = 1200 * ScrRate2
        Paneltext4.Controls.Add(CMDAP02)
        AddHandler CMDAP02.Click, AddressOf CMDAP02_Click

        ' The loop runs only for i = 3, so it replaces just Label1(3) and Text1(3) and leaves the
        ' other array entries untouched.
        For i As Integer = 3 To 3
            Label1(i) = New System.Windows.Forms.Label
            Label1(i).Name = "Label1(" & i & ")"
            Label1(i).Text = "Label1(" & i & ")"
            Label1(i).Visible = True
            Label1(i).Top = Paneltext4.Top
            Label1(i).Left = CMD10P.Left
            Label1(i).Width = 3000 * ScrRate2
            Label1(i).Height = 800 / 3 * ScrRate
            Label1(i).Font = New System.Drawing.Font("細明體", 9 * FontRate)
            Label1(i).TextAlign = ContentAlignment.MiddleLeft
            Paneltext4.Controls.Add(Label1(i))
            Text1(i) = New System.Windows.Forms.TextBox
            Text1(i).Name = "Text(" & i & ")"
            Text1(i).Text = ""
            Text1(i).Visible = True
            Text1(i).Top = Paneltext4.Top
            ' Puts the text box immediately right of the 3000 * ScrRate2 wide label on the same
            ' Top.
            Text1(i).Left = CMD10P.Left + Label1(3).Width
            Text1(i).Width = 1200 * ScrRate2
            Text1(i).Height = 800 / 3 * ScrRate
            Text1(i).Font = New System.Drawing.Font("細明體", 9 * FontRate)
            Text1(i).TabIndex = i
            Paneltext4.Controls.Add(Text1(i))
            AddHandler Text1(i).KeyDown, AddressOf Text1_KeyDown
            AddHandler Text1(i).MouseClick, AddressOf Text1_MouseClick

        Next
        ' Limits the partial P/I number to 14 characters.
        Text1(3).MaxLength = 14
        Label1(3).Text = "請輸入P/I號碼(之一部)搜尋"
        Dgd1.Visible = True
        ' Starts the grid directly below the button row, at the button row's Top plus one button
        ' height.
        Dgd1.Top = Paneltext4.Top + 1400 / 3 * ScrRate + CMD10P.Height
        Dgd1.Left = Paneltext4.Left + 50 * ScrRate2
        ' 1000 / 0.3 ≈ 3333 * ScrRate tall. Its rows are cleared so that no earlier results remain
        ' when the panel is shown.
        Dgd1.Height = 1000 / 0.3 * ScrRate
        Dgd1.Width = 5600 * ScrRate2
        Dgd1.Rows.Clear()

        PictureBox101.Width = 2400 * ScrRate2
        PictureBox101.Height = 8000 / 3 * ScrRate
        PictureBox101.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        ' Places the picture box to the right of Dgd1 with a 50 * ScrRate2 gap, top-aligned with
        ' the grid.
        PictureBox101.Left = Dgd1.Left + Dgd1.Width + 50 * ScrRate2
        PictureBox101.Top = Dgd1.Top
        PictureBox101.Visible = True
    End Sub
    ''' <summary>
    ''' Recreates Label1(0..30) and Text1(0..30) with names, empty text and handlers only; none is
    ''' sized or added to a panel here. It then shows Paneltext5 and runs InOutFee last, once both
    ''' arrays exist.
    ''' </summary>
    Public Sub Pan3()

        Me.Top = 0
        Me.Left = 0

        For i As Integer = 0 To 30
            Label1(i) = New System.Windows.Forms.Label
            Label1(i).Name = "Label1(" & i & ")"
            Label1(i).Text = "Label1(" & i & ")"
            Label1(i).TextAlign = ContentAlignment.MiddleLeft

        Next
        ' TabIndex follows the array index, so tabbing moves through the text boxes in index
        ' order.
        For i As Integer = 0 To 30
            Text1(i) = New System.Windows.Forms.TextBox
            Text1(i).Name = "Text1(" & i & ")"
            Text1(i).Text = ""
            Text1(i).TabIndex = i
            AddHandler Text1(i).KeyDown, AddressOf Text1_KeyDown
            AddHandler Text1(i).MouseClick, AddressOf Text1_MouseClick

        Next

        Paneltext5.AutoSize = True
        Paneltext5.Visible = True
        ' Aligns Paneltext5 vertically with Paneltext3 rather than with the form top.
        Paneltext5.Top = Paneltext3.Top
        Paneltext5.Left = Me.Left + 50 * ScrRate2
        Paneltext5.Height = 5120 * ScrRate

        Me.AutoScroll = True
        Me.AllowDrop = True

        Dim lab1 As New System.Windows.Forms.Label
        Paneltext5.Controls.Add(lab1)

        ' Runs after the arrays and Paneltext5 are ready.
        InOutFee()

    End Sub
    ''' <summary>
    ''' Lays out Paneltext7 for a staged flow. Step 1 (CmdAR11) queries payable balances into Dgd7,
    ''' the labels prompt a selection in step 2, and step 3 (CmdAR14) saves. Controls for later
    ''' steps start hidden or disabled.
    ''' </summary>
    Public Sub Pan7()

        Me.Top = 0
        Me.Left = 0
        Paneltext7.AutoSize = True
        Paneltext7.Visible = True
        Paneltext7.Top = Me.Top
        Paneltext7.Left = Me.Left
        Paneltext7.Height = 16000 / 3 * ScrRate
        Paneltext7.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Me.AutoScroll = True
        Me.AllowDrop = True

        Dim CMDAR02 As New System.Windows.Forms.Button

        ' Stacks seven labels at 800 / 3 + i * 533.33 scaled units, because 80 / 1080 * 7200 =
        ' 533.33. With ScrRate = 1, label 0 is at y 267, label 1 at 800 and label 3 at 1867.
        For i As Integer = 0 To 6
            Label1(i) = New System.Windows.Forms.Label
            Label1(i).Name = "Label1(" & i & ")"
            Label1(i).Text = "Label1(" & i & ")"
            Label1(i).Visible = True
            ' The Left and Top set here are overwritten by Location on the next lines.
            Label1(i).Left = 0
            Label1(i).Top = 0
            Label1(i).Location = New Point(150 * ScrRate2, 800 / 3 * ScrRate + i * 80 / 1080 * 7200 * ScrRate)
            Label1(i).Width = 2500 * ScrRate2
            Label1(i).Font = New System.Drawing.Font("細明體", FontRate * 9)
            Label1(i).Height = 800 / 3 * ScrRate
            Label1(i).TextAlign = ContentAlignment.MiddleLeft
            Paneltext7.Controls.Add(Label1(i))

        Next
        ' The prompts ask for a factory code, a write-off date in YYYY/MM/DD form and a bank code
        ' in the range 1100 to 1199. Labels 2, 4, 5 and 6 are left blank as spacers.
        Label1(0).Text = "請輸入工廠代碼"
        Label1(1).Text = "輸入沖轉日(YYYY/MM/DD)"
        Label1(2).Text = ""
        Label1(3).Text = "銀行代碼(範圍:1100~1199)"
        Label1(4).Text = ""
        Label1(5).Text = ""
        Label1(6).Text = ""

        CMD10P.Name = "CMD10P"
        CMD10P.Visible = True
        CMD10P.Text = "上一頁"
        CMD10P.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        ' The three top buttons sit at x = 3000, 4200 and 5400 (times ScrRate2) and are each 1200
        ' wide, so they touch end to end.
        CMD10P.Location = New Point(1200 * 5 / 2 * ScrRate2, 200 * ScrRate)
        CMD10P.Height = 800 / 3 * ScrRate
        CMD10P.Width = 1200 * ScrRate2
        Paneltext7.Controls.Add(CMD10P)
        AddHandler CMD10P.Click, AddressOf CMD10P_Click

        CMD11P.Name = "CMD11P"
        CMD11P.Visible = True
        CMD11P.Text = "下一頁"
        CMD11P.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CMD11P.Location = New Point(1200 * 7 / 2 * ScrRate2, 200 * ScrRate)
        CMD11P.Height = 800 / 3 * ScrRate
        CMD11P.Width = 1200 * ScrRate2
        Paneltext7.Controls.Add(CMD11P)
        AddHandler CMD11P.Click, AddressOf CMD11P_Click

        ' Shares the "CmdEnd" name and the CmdEnd_Click handler with Pan2's exit button.
        CMDAR02.Name = "CmdEnd" '離開
        CMDAR02.Visible = True
        CMDAR02.Text = "離開"
        CMDAR02.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CMDAR02.Location = New Point(1200 * 9 / 2 * ScrRate2, 200 * ScrRate)
        CMDAR02.Height = 800 / 3 * ScrRate
        CMDAR02.Width = 1200 * ScrRate2
        Paneltext7.Controls.Add(CMDAR02)
        AddHandler CMDAR02.Click, AddressOf CmdEnd_Click

        Dgd7.Visible = True
        ' Dgd7 starts disabled, with its top edge at 1400 / 3 ≈ 467, just below the button row,
        ' and it is 1800 / 0.75 = 2400 tall.
        Dgd7.Enabled = False
        Dgd7.Location = New Point(1200 * 5 / 2 * ScrRate2, 1400 / 3 * ScrRate)
        Dgd7.Height = 1800 / 0.75 * ScrRate
        Dgd7.Width = 5600 * ScrRate2
        Dgd7.Rows.Clear()


        For i As Integer = 7 To 8
            Label1(i) = New System.Windows.Forms.Label
            Label1(i).Name = "Label1(" & i & ")"
            Label1(i).Text = "Label1(" & i & ")"
            Label1(i).Visible = True
            Label1(i).Left = 0
            Label1(i).Top = 0
            ' Labels 7 and 8 sit just right of Dgd7, offset down by (i - 6) * 266.67: 267 for
            ' label 7 and 533 for label 8 at ScrRate = 1.
            Label1(i).Location = New Point(Dgd7.Location.X + Dgd7.Width + 5 * ScrRate2, Dgd7.Location.Y + 40 * (i - 6) / 1080 * 7200 * ScrRate)
            Label1(i).Width = 2000 * ScrRate2
            Label1(i).Font = New System.Drawing.Font("細明體", FontRate * 9)
            Label1(i).Height = 800 / 3 * ScrRate
            Label1(i).TextAlign = ContentAlignment.MiddleLeft
            Paneltext7.Controls.Add(Label1(i))

        Next

        Label1(7).Text = "步驟2滑鼠左鍵選"
        Label1(8).Text = "欲沖轉之應付"

        For i As Integer = 0 To 2
            Text1(i) = New System.Windows.Forms.TextBox
            Text1(i).Name = "Text(" & i & ")"
            Text1(i).Text = ""
            Text1(i).Left = 0
            Text1(i).Top = 0
            Text1(i).Visible = True
            Text1(i).Width = 1500 * ScrRate2
            Text1(i).Height = 800 / 3 * ScrRate
            Text1(i).Font = New System.Drawing.Font("細明體", 9 * FontRate)
            Text1(i).TabIndex = i
            Paneltext7.Controls.Add(Text1(i))

        Next

        ' Each text box sits one label height below its label. Text1(2) goes under Label1(3), the
        ' bank code prompt, and is hidden along with that label.
        Text1(0).Location = New Point(Label1(0).Location.X, Label1(0).Location.Y + 800 / 3 * ScrRate)
        Text1(1).Location = New Point(Label1(1).Location.X, Label1(1).Location.Y + 800 / 3 * ScrRate)
        Text1(2).Location = New Point(Label1(3).Location.X, Label1(3).Location.Y + 800 / 3 * ScrRate)
        Text1(2).Visible = False

        Label1(3).Visible = False
        Label1(7).Visible = False
        Label1(8).Visible = False

        CmdAR11.Visible = True
        ' Step 1 button sits below the blank Label1(2), shifted right of the label column by 1200
        ' * ScrRate2.
        CmdAR11.Location = New Point(Label1(1).Location.X + 1200 * ScrRate2, Label1(2).Location.Y + 800 / 3 * ScrRate)
        CmdAR11.Text = "步驟1.查詢應付帳款餘額"
        CmdAR11.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdAR11.Width = 1500 * ScrRate2
        CmdAR11.Height = 800 / 3 * ScrRate

        CmdAR12.Visible = False
        ' CmdAR12 and CmdAR13 are hidden and placed at y = 16000 / 3 + 800 / 3 = 5600 * ScrRate,
        ' just below the panel's initial height.
        CmdAR12.Location = New Point(CmdAR11.Location.X + 1200 * ScrRate2, 16000 / 3 * ScrRate + 800 / 3 * ScrRate)
        CmdAR12.Text = "選擇沖轉"
        CmdAR12.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdAR12.Width = 1200 * ScrRate2
        CmdAR12.Height = 800 / 3 * ScrRate

        CmdAR13.Visible = False
        CmdAR13.Location = New Point(CmdAR11.Location.X, 16000 / 3 * ScrRate + 800 / 3 * ScrRate)
        CmdAR13.Text = "→"
        CmdAR13.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdAR13.Width = 1200 * ScrRate2
        CmdAR13.Height = 800 / 3 * ScrRate

        CmdAR14.Visible = False
        ' The step 3 save button is hidden and sits under the blank Label1(4).
        CmdAR14.Location = New Point(Label1(1).Location.X + 1200 * ScrRate2, Label1(4).Location.Y + 800 / 3 * ScrRate)
        CmdAR14.Text = "步驟3.確定存檔"
        CmdAR14.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdAR14.Width = 1200 * ScrRate2
        CmdAR14.Height = 800 / 3 * ScrRate

        Cmd81.Name = "Cmd81"
        Cmd81.Visible = True
        Cmd81.Text = "上一頁"
        Cmd81.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        ' The second button row's y is 200 + 2400 + 267 + 133 = 3000 at ScrRate = 1, placing it
        ' just below Dgd7 with one button-height of spacing.
        Cmd81.Location = New Point(1200 * 5 / 2 * ScrRate2, 200 * ScrRate + Dgd7.Height + CMD10P.Height + 200 / 3 * 2 * ScrRate)
        Cmd81.Height = 800 / 3 * ScrRate
        Cmd81.Width = 1200 * ScrRate2

        Cmd82.Name = "cmd82"
        Cmd82.Visible = True
        Cmd82.Text = "下一頁"
        Cmd82.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Cmd82.Location = New Point(1200 * 7 / 2 * ScrRate2, 200 * ScrRate + Dgd7.Height + CMD10P.Height + 200 / 3 * 2 * ScrRate)
        Cmd82.Height = 800 / 3 * ScrRate
        Cmd82.Width = 1200 * ScrRate2

        Cmd83.Name = "cmd83"
        Cmd83.Visible = True
        Cmd83.Text = "離開"
        Cmd83.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Cmd83.Location = New Point(1200 * 9 / 2 * ScrRate2, 200 * ScrRate + Dgd7.Height + CMD10P.Height + 200 / 3 * 2 * ScrRate)
        Cmd83.Height = 800 / 3 * ScrRate
        Cmd83.Width = 1200 * ScrRate2

        Dgd8.Visible = True
        Dgd8.Enabled = False
        ' The 10 * 3 term is not scaled, so at ScrRate = 1 Dgd8 starts at 30 + 267 + 2400 + 267 +
        ' 133 = 3097.
        Dgd8.Location = New Point(1200 * 5 / 2 * ScrRate2, 10 * 3 + CMD10P.Height + Dgd7.Height + Cmd81.Height + 200 / 3 * 2 * ScrRate)
        Dgd8.Height = 8800 / 3 * ScrRate
        Dgd8.Width = 5600 * ScrRate2
        Dgd8.Rows.Clear()

        ' The edit box and its save button start hidden, stacked to the right of Dgd8.
        TextBox801.Visible = False
        TextBox801.Location = New Point(Dgd8.Location.X + Dgd8.Width + 5 * ScrRate2, Dgd8.Location.Y + 800 / 3 * ScrRate)
        TextBox801.Width = 1200 * ScrRate2
        TextBox801.Height = 800 / 3 * ScrRate
        TextBox801.Font = New System.Drawing.Font("細明體", 9 * FontRate)

        CmdAR15.Visible = False
        CmdAR15.Location = New Point(TextBox801.Location.X, TextBox801.Location.Y + 800 / 3 * ScrRate)
        CmdAR15.Text = "儲存(更改數字)"
        CmdAR15.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdAR15.Width = 1200 * ScrRate2
        CmdAR15.Height = 800 / 3 * ScrRate

        Text1(0).MaxLength = 14
        ' A length of 10 fits a YYYY/MM/DD date exactly, and 4 fits a bank code from 1100 to 1199.
        Text1(1).MaxLength = 10
        Text1(2).MaxLength = 4

        PictureBox701.Width = 2400 * ScrRate2
        PictureBox701.Height = 8000 / 3 * ScrRate
        PictureBox701.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        PictureBox701.Left = Text1(0).Left
        ' 26000 / 7.5 ≈ 3467, so the picture box sits about 3467 * ScrRate below the factory code
        ' box.
        PictureBox701.Top = Text1(0).Top + 26000 / 7.5 * ScrRate
        PictureBox701.Visible = True

    End Sub

End Class
