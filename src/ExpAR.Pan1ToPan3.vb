' Builds three screens of a form at run time by creating controls in code and placing them on
' panels, with every position and size scaled by ScrRate (vertical) or ScrRate2 (horizontal) and
' fonts by FontRate. Pan1 fills Paneltext3 with three input fields and the step-2 button, and
' leaves the panel hidden. Pan2 fills Paneltext4 with the page and exit buttons, the step-1
' button, a search field, the grid Dgd1 and ARPictureBox101. Pan3 remakes the label and text box
' arrays for Paneltext5 and hands off to InOutFee. All three methods share the Label1 and Text1
' arrays, so each call replaces the entries it touches, and Pan3 places Paneltext5 at
' Paneltext3.Top, which Pan1 sets.
Imports ADODB
Partial Public Class ExpAR
    Inherits System.Windows.Forms.Form

    Public Sub Pan1()

        Me.Top = 0
        Me.Left = 0

        Paneltext3.AutoSize = True
        Paneltext3.Visible = False
        ' The form is first moved to 0,0, so Me.Top and Me.Left are zero and this offset of
        ' 2133.33 scaled units is the panel's actual position. That puts it below the Paneltext4
        ' row that Pan2 places at 66.67.
        Paneltext3.Top = Me.Top + 2133.3333333333333R * ScrRate
        Paneltext3.Left = Me.Left + 50R * ScrRate2
        Paneltext3.Height = 4000R * ScrRate

        Me.AutoScroll = True  '自動捲軸
        Me.AllowDrop = True   '允許拖拉控制項

        Dim i As Integer
        Dim TextLabel As Label
        Dim Label1_Renamed As Label
        Dim TextBox_Renamed As TextBox
        Dim Text1_Renamed As TextBox
        Dim CmdAR01_Renamed As New Button

        Dim CmdAR03 As New Button    '匯入
        Dim CmdAR02 As New Button    '搜尋
        
        For i = 0 To 2
            TextLabel = New Label
            Label1_Renamed = New Label
            TextBox_Renamed = New TextBox()
            Text1_Renamed = New TextBox

            Label1(i) = New Label
            Label1(i).Name = "Label1(" & i & ")"
            Label1(i).Text = "Label1(" & i & ")"
            Label1(i).Visible = True
            Label1(i).Top = Paneltext3.Top + 200R * ScrRate
            ' The two terms reduce to i*750 and i*1200, so each column starts i*1950 scaled units
            ' to the right of the panel edge. For i=2 that is 3900. The 1950 equals the 750 label
            ' width plus the 1200 box width, so each label-and-box pair sits flush against the
            ' next.
            Label1(i).Left = Paneltext3.Left + (i * 150) / 1920R * 9600R * ScrRate2 + (i * 240) / 1920R * 9600R * ScrRate2
            Label1(i).Width = 750R * ScrRate2
            Label1(i).Font = New Drawing.Font("細明體", 9 * FontRate)
            Label1(i).Height = 266.66666666666663R * ScrRate
            Label1(i).TextAlign = System.Drawing.ContentAlignment.MiddleLeft
            Paneltext3.Controls.Add(Label1(i))

            Text1(i) = New TextBox()
            Text1(i).Name = "Text(" & i & ")"
            Text1(i).Text = ""
            Text1(i).Visible = True
            Text1(i).Top = Paneltext3.Top + 200R * ScrRate
            ' The box starts 750 to the right, just after its label. For i=2 it runs from 4650 to
            ' 5850.
            Text1(i).Left = Paneltext3.Left + 750R * ScrRate2 + (i * 150) / 1920R * 9600R * ScrRate2 + (i * 240) / 1920R * 9600R * ScrRate2
            Text1(i).Width = 1200R * ScrRate2
            Text1(i).Height = 266.66666666666663R * ScrRate
            Text1(i).Font = New Drawing.Font("細明體", 9 * FontRate)
            Text1(i).TabIndex = i

            Paneltext3.Controls.Add(Text1(i))

            ' Every box shares the same KeyDown and MouseClick handlers, so those handlers receive
            ' the box that raised the event as the sender.
            AddHandler Text1(i).KeyDown, AddressOf Text1_KeyDown
            AddHandler Text1(i).MouseClick, AddressOf Text1_MouseClick
        Next i

        Text1(0).MaxLength = 14
        Text1(1).MaxLength = 1
        ' A length of 10 matches the YYYY/MM/DD pattern that is put into Text1(2) below.
        Text1(2).MaxLength = 10

        ' This loop runs once with i=3, so the button's Left works out to 750+3*1950=6600. That is
        ' 750 units past the end of the third box.
        For i = 3 To 3
            CmdAR01_Renamed.Name = "CmdAR01"
            CmdAR01_Renamed.Visible = True
            CmdAR01_Renamed.Text = "步驟2.開始轉入"
            CmdAR01_Renamed.Font = New Drawing.Font("細明體", 9 * FontRate)
            CmdAR01_Renamed.Top = Paneltext3.Top + 200R * ScrRate
            CmdAR01_Renamed.Left = Paneltext3.Left + 750R * ScrRate2 + (i * 150) / 1920R * 9600R * ScrRate2 + (i * 240) / 1920R * 9600R * ScrRate2
            CmdAR01_Renamed.Height = 266.66666666666663R * ScrRate
            CmdAR01_Renamed.Width = 1200R * ScrRate2

            Paneltext3.Controls.Add(CmdAR01_Renamed)
            AddHandler CmdAR01_Renamed.Click, AddressOf CmdAR01_Click
        Next i
        '--------------------------

        Label1(0).Text = "P/I號碼"
        Label1(1).Text = "批次"
        Label1(2).Text = "應收成立日"


        ' The date box starts out holding its expected format as text, so anything that reads the
        ' box before the user types will see this pattern.
        Text1(2).Text = "YYYY/MM/DD"
    End Sub

    Public Sub Pan2()

        Dim CmdAR02 As New Button     '搜尋
        Me.Top = 0
        Me.Left = 0

        Paneltext4.AutoSize = True
        Paneltext4.Visible = True
        ' All four buttons share one row at Paneltext4.Top+466.67. Cmd10 comes first, then Cmd11,
        ' CmdEnd and CmdAR02, each Left built by adding the widths of the buttons before it.
        Paneltext4.Top = Me.Top + 66.666666666666657R * ScrRate
        Paneltext4.Left = Me.Left + 50R * ScrRate2
        Paneltext4.Height = 4000R * ScrRate
        Paneltext4.Font = New Drawing.Font("細明體", 9 * FontRate)
        Me.AutoScroll = True  '自動捲軸
        Me.AllowDrop = True   '允許拖拉控制項

        Dim CmdEnd As New Button      '離開
        Cmd10.Name = "Cmd10"
        Cmd10.Visible = True
        Cmd10.Text = "上一頁"
        Cmd10.Font = New Drawing.Font("細明體", 9 * FontRate)
        Cmd10.Top = Paneltext4.Top + 466.66666666666663R * ScrRate
        Cmd10.Left = Paneltext4.Left + 66.666666666666657R * ScrRate2
        Cmd10.Height = 266.66666666666663R * ScrRate
        Cmd10.Width = 1200R * ScrRate2

        Paneltext4.Controls.Add(Cmd10)
        AddHandler Cmd10.Click, AddressOf Cmd10_Click

        Cmd11.Name = "Cmd11"
        Cmd11.Visible = True
        Cmd11.Text = "下一頁"
        Cmd11.Font = New Drawing.Font("細明體", 9 * FontRate)
        Cmd11.Top = Paneltext4.Top + 466.66666666666663R * ScrRate
        Cmd11.Left = Paneltext4.Left + 66.666666666666657R * ScrRate2 + Cmd10.Width
        Cmd11.Height = 266.66666666666663R * ScrRate
        Cmd11.Width = 1200R * ScrRate2

        Paneltext4.Controls.Add(Cmd11)
        AddHandler Cmd11.Click, AddressOf Cmd11_Click

        CmdEnd.Name = "CmdEnd"
        CmdEnd.Visible = True
        CmdEnd.Text = "離開"
        CmdEnd.Font = New Drawing.Font("細明體", 9 * FontRate)
        CmdEnd.Top = Paneltext4.Top + 466.66666666666663R * ScrRate
        ' CmdEnd and CmdAR02 add a fixed 10 to the panel edge, while the first two buttons use the
        ' scaled 66.67.
        CmdEnd.Left = Paneltext4.Left + 10 + Cmd10.Width + Cmd11.Width
        CmdEnd.Height = 266.66666666666663R * ScrRate
        CmdEnd.Width = 1200R * ScrRate2

        Paneltext4.Controls.Add(CmdEnd)
        AddHandler CmdEnd.Click, AddressOf CmdEnd_Click

        CmdAR02.Name = "CMDAR02"
        CmdAR02.Visible = True
        CmdAR02.Text = "步驟1.開始搜尋"
        CmdAR02.Font = New Drawing.Font("細明體", 9 * FontRate)
        CmdAR02.Top = Paneltext4.Top + 466.66666666666663R * ScrRate
        CmdAR02.Left = Paneltext4.Left + 10 + Cmd10.Width + Cmd11.Width + CmdEnd.Width
        CmdAR02.Height = 266.66666666666663R * ScrRate
        CmdAR02.Width = 1200R * ScrRate2

        Paneltext4.Controls.Add(CmdAR02)
        AddHandler CmdAR02.Click, AddressOf CmdAR02_Click

        For i As Integer = 3 To 3
            '------------ 查詢項目 ----------------
            Label1(i) = New Label
            Label1(i).Name = "Label1(" & i & ")"
            Label1(i).Text = "Label1(" & i & ")"
            Label1(i).Visible = True
            Label1(i).Top = Paneltext4.Top
            Label1(i).Left = Cmd10.Left
            Label1(i).Width = 3000R * ScrRate2
            Label1(i).Height = 266.66666666666663R * ScrRate
            Label1(i).Font = New Drawing.Font("細明體", 9 * FontRate)
            Label1(i).TextAlign = System.Drawing.ContentAlignment.MiddleLeft
            Paneltext4.Controls.Add(Label1(i))

            Text1(i) = New TextBox()
            Text1(i).Name = "Text(" & i & ")"
            Text1(i).Text = ""
            Text1(i).Visible = True
            Text1(i).Top = Paneltext4.Top
            ' The search box sits right after its 3000-wide label, on the same top line as the
            ' panel.
            Text1(i).Left = Cmd10.Left + Label1(3).Width
            Text1(i).Width = 1200R * ScrRate2
            Text1(i).Height = 266.66666666666663R * ScrRate
            Text1(i).Font = New Drawing.Font("細明體", 9 * FontRate)
            Text1(i).TabIndex = i
            Paneltext4.Controls.Add(Text1(i))

            AddHandler Text1(i).KeyDown, AddressOf Text1_KeyDown
            AddHandler Text1(i).MouseClick, AddressOf Text1_MouseClick
        Next i

        Text1(3).MaxLength = 14
        Label1(3).Text = "請輸入P/I號碼(之一部)搜尋"

        '--------------------------------------------

        Dgd1.Visible = True
        ' The grid starts just under the button row. Dgd1.Rows.Clear() then removes any rows from
        ' an earlier search each time Pan2 runs.
        Dgd1.Top = Paneltext4.Top + 466.66666666666663R * ScrRate + Cmd10.Height
        Dgd1.Left = Paneltext4.Left + 50R * ScrRate2
        Dgd1.Height = 3333.3333333333335R * ScrRate
        Dgd1.Width = 5600R * ScrRate2
        Dgd1.Rows.Clear()

        ARPictureBox101.Width = 2400R * ScrRate2
        ARPictureBox101.Height = 2666.6666666666665R * ScrRate
        ARPictureBox101.Font = New Drawing.Font("細明體", 9 * FontRate)
        ' The picture box sits 50 scaled units to the right of the grid, aligned with the grid's
        ' top.
        ARPictureBox101.Left = Dgd1.Left + Dgd1.Width + 50R * ScrRate2
        ARPictureBox101.Top = Dgd1.Top
        ARPictureBox101.Visible = True
    End Sub

    Public Sub Pan3()

        Me.Top = 0
        Me.Left = 0

        ' This loop builds 31 new labels, covering indexes 0 to 30. They replace whatever Pan1 and
        ' Pan2 stored in the array, although controls already added to Paneltext3 or Paneltext4
        ' stay in those panels. The new labels get no position, size or parent here.
        For i As Integer = 0 To 30
            Label1(i) = New Label
            Label1(i).Name = "Label1(" & i & ")"
            Label1(i).Text = "Label1(" & i & ")"
            Label1(i).TextAlign = System.Drawing.ContentAlignment.MiddleLeft

        Next i

        For i As Integer = 0 To 30
            Text1(i) = New TextBox()
            Text1(i).Name = "Text1(" & i & ")"
            Text1(i).Text = ""
            Text1(i).TabIndex = i

            ' Handlers are attached to all 31 new boxes here, even though none of them is placed
            ' on a panel in this method.
            AddHandler Text1(i).KeyDown, AddressOf Text1_KeyDown
            AddHandler Text1(i).MouseClick, AddressOf Text1_MouseClick
        Next i

        Paneltext5.AutoSize = True
        Paneltext5.Visible = True
        ' Paneltext5 takes the same top as Paneltext3, so Pan1 must have run first for it to land
        ' below the Pan2 row.
        Paneltext5.Top = Paneltext3.Top
        Paneltext5.Left = Me.Left + 50R * ScrRate2
        Paneltext5.Height = 5120R * ScrRate

        Me.AutoScroll = True  '自動捲軸
        Me.AllowDrop = True   '允許拖拉控制項

        Dim TextLabel As New Label
        Paneltext5.Controls.Add(TextLabel)

        ' InOutFee runs last, after the arrays and Paneltext5 have been set up.
        Call InOutFee()

    End Sub


End Class
