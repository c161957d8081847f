' Lays out two search-and-delete screens on this form, each built by one public method that sizes
' and places a panel's labels, input boxes, buttons, grid and picture box. PAN10 fills Paneltext10
' with a factory-code and date-range form, and PANARBK01 fills PaneltextARBK with an account-code
' and date-range form. Every height and top is a fixed base value multiplied by
' ProSinMdl01.ScrRate, and every width and left by ScrRate2. Every font is 9 points times
' FontRate, so those rates must be set before either method runs. Both methods rebuild the shared
' Label1 array, so it points at whichever panel was laid out last. The two click handlers clear
' Dgd9 before paging it.
Partial Public Class ExpAP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Can be called more than once: old labels are disposed and replaced, the text boxes are
    ''' emptied and the grid is cleared, so each call shows the factory form in a blank state.
    ''' </summary>
    Public Sub PAN10()
        ' These set the form's own position to zero, and the panel then copies the same zero
        ' values, which places it at the top-left of its container.
        Top = 0
        Left = 0
        Paneltext10.AutoSize = True
        Paneltext10.Visible = True
        Paneltext10.Top = Top
        Paneltext10.Left = Left
        ' Height scales with ScrRate like every vertical measure here; with ScrRate 0.15 this is
        ' 5333.33 × 0.15 = 800 pixels.
        Paneltext10.Height = 5333.3333333333330# * ProSinMdl01.ScrRate
        ' Fonts are 9 points scaled by FontRate; with FontRate 1.2 that gives 10.8 points.
        Paneltext10.Font = New Font("細明體", ProSinMdl01.FontRate * 9.0F)
        AutoScroll = True
        AllowDrop = True
        Dim intj As Integer
        For intj = 0 To 7
            ' Find with searchAllChildren False looks only at the panel's direct children.
            ' Disposing each match also removes it from the panel's Controls, so a repeat call
            ' does not leave a second set of labels stacked under the new ones.
            For Each oldCtl As System.Windows.Forms.Control In Paneltext10.Controls.Find("Label1(" & CStr(intj) & ")", False)
                oldCtl.Dispose()
            Next
            ' Label1 is shared with PANARBK01, which overwrites the same slots, so after both run
            ' these references point only at the labels of the panel built last.
            Label1(intj) = New System.Windows.Forms.Label
            Label1(intj).Name = "Label1(" & CStr(intj) & ")"
            Label1(intj).Text = "Label1(" & CStr(intj) & ")"
            Label1(intj).Visible = True
            Label1(intj).Left = 150.0# * ProSinMdl01.ScrRate2
            ' Rows step by intj × 80 / 1080 × 7200 = intj × 533.33 base units; intj × 80 is an
            ' Integer product, and the division by 1080.0 makes the rest Double. With ScrRate
            ' 0.15, label 0 sits at 40 and label 2 at 40 + 160 = 200, and the Double is rounded
            ' when stored in the Integer property.
            Label1(intj).Top = 266.66666666666663# * ProSinMdl01.ScrRate + (intj * 80 / 1080.0 * 7200.0# * ProSinMdl01.ScrRate)
            Label1(intj).Width = 1250.0# * ProSinMdl01.ScrRate2
            Label1(intj).Font = New Font("細明體", ProSinMdl01.FontRate * 9.0F)
            ' Height 266.67 is half the 533.33 row step, which leaves room in each row for the
            ' text box placed 240 units below the label's top.
            Label1(intj).Height = 266.66666666666663# * ProSinMdl01.ScrRate
            Label1(intj).TextAlign = System.Drawing.ContentAlignment.MiddleLeft
            Paneltext10.Controls.Add(Label1(intj))
        Next
        ' The placeholder texts set in the loop are replaced here: factory code, then the search
        ' period as from-year, month and day and to-year, month and day. The eighth label is left
        ' empty.
        Label1(0).Text = "1.工廠代碼"
        Label1(1).Text = "搜尋期間:自年"
        Label1(2).Text = "月"
        Label1(3).Text = "日"
        Label1(4).Text = "至年"
        Label1(5).Text = "月"
        Label1(6).Text = "日"
        Label1(7).Text = ""
        TextBox1001.Text = ""
        TextBox1002.Text = ""
        TextBox1003.Text = ""
        TextBox1004.Text = ""
        TextBox1005.Text = ""
        TextBox1006.Text = ""
        TextBox1007.Text = ""
        TextBox1001.Visible = True
        TextBox1002.Visible = True
        TextBox1003.Visible = True
        TextBox1004.Visible = True
        TextBox1005.Visible = True
        TextBox1006.Visible = True
        TextBox1007.Visible = True
        TextBox1001.Width = 500.0# * ProSinMdl01.ScrRate2
        TextBox1001.Height = 266.66666666666663# * ProSinMdl01.ScrRate
        TextBox1001.Font = New Font("細明體", ProSinMdl01.FontRate * 9.0F)
        TextBox1001.TabIndex = 1
        TextBox1002.Width = 400.0# * ProSinMdl01.ScrRate2
        TextBox1002.Height = 266.66666666666663# * ProSinMdl01.ScrRate
        TextBox1002.Font = New Font("細明體", ProSinMdl01.FontRate * 9.0F)
        TextBox1002.TabIndex = 2
        TextBox1003.Width = 300.0# * ProSinMdl01.ScrRate2
        TextBox1003.Height = 266.66666666666663# * ProSinMdl01.ScrRate
        TextBox1003.Font = New Font("細明體", ProSinMdl01.FontRate * 9.0F)
        TextBox1003.TabIndex = 3
        TextBox1004.Width = 300.0# * ProSinMdl01.ScrRate2
        TextBox1004.Height = 266.66666666666663# * ProSinMdl01.ScrRate
        TextBox1004.Font = New Font("細明體", ProSinMdl01.FontRate * 9.0F)
        ' Only the first three fields get distinct tab indexes; the rest share 4, and WinForms
        ' orders equal indexes by z-order.
        TextBox1004.TabIndex = 4
        TextBox1005.Width = 400.0# * ProSinMdl01.ScrRate2
        TextBox1005.Height = 266.66666666666663# * ProSinMdl01.ScrRate
        TextBox1005.Font = New Font("細明體", ProSinMdl01.FontRate * 9.0F)
        TextBox1005.TabIndex = 4
        TextBox1006.Width = 300.0# * ProSinMdl01.ScrRate2
        TextBox1006.Height = 266.66666666666663# * ProSinMdl01.ScrRate
        TextBox1006.Font = New Font("細明體", ProSinMdl01.FontRate * 9.0F)
        TextBox1006.TabIndex = 4
        TextBox1007.Width = 300.0# * ProSinMdl01.ScrRate2
        TextBox1007.Height = 266.66666666666663# * ProSinMdl01.ScrRate
        TextBox1007.Font = New Font("細明體", ProSinMdl01.FontRate * 9.0F)
        TextBox1007.TabIndex = 4
        TextBox1001.Left = Label1(0).Left
        ' Each text box takes its label's left edge and starts 240 × ScrRate below the label's
        ' top. With ScrRate 0.15, TextBox1001 lands at 40 + 36 = 76 and spans 40 pixels to 116,
        ' still above label 1 at 120. These lines read Label1 positions, so they must follow the
        ' loop that creates the labels.
        TextBox1001.Top = Label1(0).Top + 240.0# * ProSinMdl01.ScrRate
        TextBox1002.Left = Label1(1).Left
        TextBox1002.Top = Label1(1).Top + 240.0# * ProSinMdl01.ScrRate
        TextBox1003.Left = Label1(2).Left
        TextBox1003.Top = Label1(2).Top + 240.0# * ProSinMdl01.ScrRate
        TextBox1004.Left = Label1(3).Left
        TextBox1004.Top = Label1(3).Top + 240.0# * ProSinMdl01.ScrRate
        TextBox1005.Left = Label1(4).Left
        TextBox1005.Top = Label1(4).Top + 240.0# * ProSinMdl01.ScrRate
        TextBox1006.Left = Label1(5).Left
        TextBox1006.Top = Label1(5).Top + 240.0# * ProSinMdl01.ScrRate
        TextBox1007.Left = Label1(6).Left
        TextBox1007.Top = Label1(6).Top + 240.0# * ProSinMdl01.ScrRate
        ''-----------------------------------細明體------------------------------------------------
        Cmd1001.Name = "CMD1001"
        Cmd1001.Visible = True
        Cmd1001.Text = "上一頁"
        Cmd1001.Font = New Font("細明體", ProSinMdl01.FontRate * 9.0F)
        ' The five buttons share the first text box's row and step 1200 units to the right from
        ' 3000. Each is 1200 wide, so they sit edge to edge: previous page, next page, step 2
        ' search, step 3 open factory, exit.
        Cmd1001.Location = New System.Drawing.Point(3000.0# * ProSinMdl01.ScrRate2, TextBox1001.Location.Y)
        Cmd1001.Height = 266.66666666666663# * ProSinMdl01.ScrRate
        Cmd1001.Width = 1200.0# * ProSinMdl01.ScrRate2
        Cmd1002.Name = "CMD1002"
        Cmd1002.Visible = True
        Cmd1002.Text = "下一頁"
        Cmd1002.Font = New Font("細明體", ProSinMdl01.FontRate * 9.0F)
        Cmd1002.Location = New System.Drawing.Point(4200.0# * ProSinMdl01.ScrRate2, TextBox1001.Location.Y)
        Cmd1002.Height = 266.66666666666663# * ProSinMdl01.ScrRate
        Cmd1002.Width = 1200.0# * ProSinMdl01.ScrRate2

        Cmd1003.Name = "CMD1003"
        Cmd1003.Visible = True
        Cmd1003.Text = "步驟2.搜尋"
        Cmd1003.Font = New Font("細明體", ProSinMdl01.FontRate * 9.0F)
        Cmd1003.Location = New System.Drawing.Point(5400.0# * ProSinMdl01.ScrRate2, TextBox1001.Location.Y)
        Cmd1003.Height = 266.66666666666663# * ProSinMdl01.ScrRate
        Cmd1003.Width = 1200.0# * ProSinMdl01.ScrRate2
        Cmd1004.Name = "CMD1004"
        Cmd1004.Visible = True
        Cmd1004.Text = "步驟3.開啟工廠"
        Cmd1004.Font = New Font("細明體", ProSinMdl01.FontRate * 9.0F)
        Cmd1004.Location = New System.Drawing.Point(6600.0# * ProSinMdl01.ScrRate2, TextBox1001.Location.Y)
        Cmd1004.Height = 266.66666666666663# * ProSinMdl01.ScrRate
        Cmd1004.Width = 1200.0# * ProSinMdl01.ScrRate2
        Cmd1005.Name = "CMD1005"
        Cmd1005.Visible = True
        Cmd1005.Text = "離開"
        Cmd1005.Font = New Font("細明體", ProSinMdl01.FontRate * 9.0F)
        Cmd1005.Location = New System.Drawing.Point(7800.0# * ProSinMdl01.ScrRate2, TextBox1001.Location.Y)
        Cmd1005.Height = 266.66666666666663# * ProSinMdl01.ScrRate
        Cmd1005.Width = 1200.0# * ProSinMdl01.ScrRate2
        '-------------------- Dgd10 ---------------------------$------
        Dgd10.Visible = True
        ' The grid lines up with the buttons' left edge and starts at the third input row
        ' (TextBox1003), which puts it below the button row.
        Dgd10.Location = New System.Drawing.Point(3000.0# * ProSinMdl01.ScrRate2, TextBox1003.Location.Y)
        Dgd10.Height = 2933.3333333333330# * ProSinMdl01.ScrRate
        Dgd10.Width = 5600.0# * ProSinMdl01.ScrRate2
        ' Clearing the rows here drops the results of any earlier search each time the screen is
        ' rebuilt.
        Dgd10.Rows.Clear()
        ''----------------------檢查輸入值-------------------------------
        TextBox1001.MaxLength = 14
        TextBox1002.MaxLength = 4
        TextBox1003.MaxLength = 2
        TextBox1004.MaxLength = 2
        TextBox1005.MaxLength = 4
        TextBox1006.MaxLength = 2
        TextBox1007.MaxLength = 2
        TextBox1008.Width = 1200.0# * ProSinMdl01.ScrRate2
        TextBox1008.Height = 266.66666666666663# * ProSinMdl01.ScrRate
        TextBox1008.Font = New Font("細明體", ProSinMdl01.FontRate * 9.0F)
        TextBox1008.TabIndex = 4
        ' Placed 266.67 units under the grid's bottom edge, so it moves with the grid's size; it
        ' must be set after the grid's location and height.
        TextBox1008.Location = New System.Drawing.Point(Dgd10.Location.X, Dgd10.Location.Y + Dgd10.Height + 266.66666666666663# * ProSinMdl01.ScrRate)

        TextBox1009.Width = 1200.0# * ProSinMdl01.ScrRate2
        TextBox1009.Height = 266.66666666666663# * ProSinMdl01.ScrRate
        TextBox1009.Font = New Font("細明體", ProSinMdl01.FontRate * 9.0F)
        TextBox1009.TabIndex = 4
        ' Stacked under TextBox1008 with a 533.33-unit gap, which again depends on TextBox1008
        ' being positioned first.
        TextBox1009.Location = New System.Drawing.Point(TextBox1008.Location.X, TextBox1008.Location.Y + TextBox1008.Height + 533.3333333333330# * ProSinMdl01.ScrRate)


        Cmd1006.Name = "CMD1006"
        Cmd1006.Visible = True
        Cmd1006.Text = "步驟4.確定刪除"
        Cmd1006.Font = New Font("細明體", ProSinMdl01.FontRate * 9.0F)
        ' The step 4 delete-confirm button sits 200 units to the right of TextBox1008, on the same
        ' row.
        Cmd1006.Location = New System.Drawing.Point(TextBox1008.Location.X + TextBox1008.Width + 200.0# * ProSinMdl01.ScrRate2, TextBox1008.Location.Y)
        Cmd1006.Height = 266.66666666666663# * ProSinMdl01.ScrRate
        Cmd1006.Width = 1200.0# * ProSinMdl01.ScrRate2

        TextBox1008.MaxLength = 12
        TextBox1009.MaxLength = 14

        ' Both boxes are disabled, so the user cannot type in them and they only display values.
        TextBox1008.Enabled = False
        TextBox1009.Enabled = False
        TextBox1008.Visible = True
        TextBox1009.Visible = True
        PictureBox1001.Width = 2400.0# * ProSinMdl01.ScrRate2
        PictureBox1001.Height = 2666.6666666666665# * ProSinMdl01.ScrRate
        PictureBox1001.Font = New Font("細明體", ProSinMdl01.FontRate * 9.0F)
        ' Adding one field height (266.67 × ScrRate) to the last date box's top places the picture
        ' box at that box's bottom edge.
        PictureBox1001.Left = TextBox1007.Left
        PictureBox1001.Top = TextBox1007.Top + 266.66666666666663# * ProSinMdl01.ScrRate
        PictureBox1001.Visible = True
    End Sub
    ''' <summary>
    ''' Builds the account screen with the same layout rules as PAN10, but with wider labels, a
    ''' third disabled box under the grid, and a grid the user cannot interact with.
    ''' </summary>
    Public Sub PANARBK01()
        Top = 0
        Left = 0
        PaneltextARBK.AutoSize = True
        PaneltextARBK.Visible = True
        PaneltextARBK.Top = Top
        PaneltextARBK.Left = Left
        PaneltextARBK.Height = 5333.3333333333330# * ProSinMdl01.ScrRate
        PaneltextARBK.Font = New Font("細明體", ProSinMdl01.FontRate * 9.0F)
        AutoScroll = True
        AllowDrop = True
        Dim intj As Integer
        For intj = 0 To 7
            ' Same cleanup as in PAN10, but scoped to PaneltextARBK, so labels left in Paneltext10
            ' by an earlier PAN10 call are not touched.
            For Each oldCtl As System.Windows.Forms.Control In PaneltextARBK.Controls.Find("Label1(" & CStr(intj) & ")", False)
                oldCtl.Dispose()
            Next
            Label1(intj) = New System.Windows.Forms.Label
            Label1(intj).Name = "Label1(" & CStr(intj) & ")"
            Label1(intj).Text = "Label1(" & CStr(intj) & ")"
            Label1(intj).Visible = True
            Label1(intj).Left = 150.0# * ProSinMdl01.ScrRate2
            Label1(intj).Top = 266.66666666666663# * ProSinMdl01.ScrRate + (intj * 80 / 1080.0 * 7200.0# * ProSinMdl01.ScrRate)
            ' The labels are twice as wide as in PAN10 to fit the longer first caption.
            Label1(intj).Width = 2500.0# * ProSinMdl01.ScrRate2
            Label1(intj).Font = New Font("細明體", ProSinMdl01.FontRate * 9.0F)
            Label1(intj).Height = 266.66666666666663# * ProSinMdl01.ScrRate
            PaneltextARBK.Controls.Add(Label1(intj))
        Next
        ' Captions: step 1 account code in the range 1101 to 1199, then the query period as
        ' from-year, month and day and to-year, month and day.
        Label1(0).Text = "步驟1.帳戶代碼(1101至1199)"
        Label1(1).Text = "查詢年"
        Label1(2).Text = "    月"
        Label1(3).Text = "    日"
        Label1(4).Text = "  至年"
        Label1(5).Text = "    月"
        Label1(6).Text = "    日"
        Label1(7).Text = ""
        TextARBK01.Text = ""
        TextARBK02.Text = ""
        TextARBK03.Text = ""
        TextARBK04.Text = ""
        TextARBK05.Text = ""
        TextARBK06.Text = ""
        TextARBK07.Text = ""
        TextARBK01.Visible = True
        TextARBK02.Visible = True
        TextARBK03.Visible = True
        TextARBK04.Visible = True
        TextARBK05.Visible = True
        TextARBK06.Visible = True
        TextARBK07.Visible = True
        TextARBK01.Width = 500.0# * ProSinMdl01.ScrRate2
        TextARBK01.Height = 266.66666666666663# * ProSinMdl01.ScrRate
        TextARBK01.Font = New Font("細明體", ProSinMdl01.FontRate * 9.0F)
        TextARBK01.TabIndex = 1
        TextARBK02.Width = 400.0# * ProSinMdl01.ScrRate2
        TextARBK02.Height = 266.66666666666663# * ProSinMdl01.ScrRate
        TextARBK02.Font = New Font("細明體", ProSinMdl01.FontRate * 9.0F)
        TextARBK02.TabIndex = 2
        TextARBK03.Width = 300.0# * ProSinMdl01.ScrRate2
        TextARBK03.Height = 266.66666666666663# * ProSinMdl01.ScrRate
        TextARBK03.Font = New Font("細明體", ProSinMdl01.FontRate * 9.0F)
        TextARBK03.TabIndex = 3
        TextARBK04.Width = 300.0# * ProSinMdl01.ScrRate2
        TextARBK04.Height = 266.66666666666663# * ProSinMdl01.ScrRate
        TextARBK04.Font = New Font("細明體", ProSinMdl01.FontRate * 9.0F)
        TextARBK04.TabIndex = 4
        TextARBK05.Width = 400.0# * ProSinMdl01.ScrRate2
        TextARBK05.Height = 266.66666666666663# * ProSinMdl01.ScrRate
        TextARBK05.Font = New Font("細明體", ProSinMdl01.FontRate * 9.0F)
        TextARBK05.TabIndex = 4
        TextARBK06.Width = 300.0# * ProSinMdl01.ScrRate2
        TextARBK06.Height = 266.66666666666663# * ProSinMdl01.ScrRate
        TextARBK06.Font = New Font("細明體", ProSinMdl01.FontRate * 9.0F)
        TextARBK06.TabIndex = 4
        TextARBK07.Width = 300.0# * ProSinMdl01.ScrRate2
        TextARBK07.Height = 266.66666666666663# * ProSinMdl01.ScrRate
        TextARBK07.Font = New Font("細明體", ProSinMdl01.FontRate * 9.0F)
        TextARBK07.TabIndex = 4
        TextARBK01.Left = Label1(0).Left
        TextARBK01.Top = Label1(0).Top + 240.0# * ProSinMdl01.ScrRate
        TextARBK02.Left = Label1(1).Left
        TextARBK02.Top = Label1(1).Top + 240.0# * ProSinMdl01.ScrRate
        TextARBK03.Left = Label1(2).Left
        TextARBK03.Top = Label1(2).Top + 240.0# * ProSinMdl01.ScrRate
        TextARBK04.Left = Label1(3).Left
        TextARBK04.Top = Label1(3).Top + 240.0# * ProSinMdl01.ScrRate
        TextARBK05.Left = Label1(4).Left
        TextARBK05.Top = Label1(4).Top + 240.0# * ProSinMdl01.ScrRate
        TextARBK06.Left = Label1(5).Left
        TextARBK06.Top = Label1(5).Top + 240.0# * ProSinMdl01.ScrRate
        TextARBK07.Left = Label1(6).Left
        TextARBK07.Top = Label1(6).Top + 240.0# * ProSinMdl01.ScrRate
        ''-----------------------------------細明體------------------------------------------------
        CmdARBK01.Name = "CmdARBK01"
        CmdARBK01.Visible = True
        CmdARBK01.Text = "上一頁"
        CmdARBK01.Font = New Font("細明體", ProSinMdl01.FontRate * 9.0F)
        CmdARBK01.Location = New System.Drawing.Point(3000.0# * ProSinMdl01.ScrRate2, TextARBK01.Location.Y)
        CmdARBK01.Height = 266.66666666666663# * ProSinMdl01.ScrRate
        CmdARBK01.Width = 1200.0# * ProSinMdl01.ScrRate2
        CmdARBK02.Name = "CmdARBK02"
        CmdARBK02.Visible = True
        CmdARBK02.Text = "下一頁"
        CmdARBK02.Font = New Font("細明體", ProSinMdl01.FontRate * 9.0F)
        CmdARBK02.Location = New System.Drawing.Point(4200.0# * ProSinMdl01.ScrRate2, TextARBK01.Location.Y)
        CmdARBK02.Height = 266.66666666666663# * ProSinMdl01.ScrRate
        CmdARBK02.Width = 1200.0# * ProSinMdl01.ScrRate2

        CmdARBK03.Name = "CmdARBK03"
        CmdARBK03.Visible = True
        ' Step 2 on this screen fills in a default period instead of searching; the next buttons
        ' are step 3 open account and exit.
        CmdARBK03.Text = "步驟2.填入預設期間"
        CmdARBK03.Font = New Font("細明體", ProSinMdl01.FontRate * 9.0F)
        CmdARBK03.Location = New System.Drawing.Point(5400.0# * ProSinMdl01.ScrRate2, TextARBK01.Location.Y)
        CmdARBK03.Height = 266.66666666666663# * ProSinMdl01.ScrRate
        CmdARBK03.Width = 1200.0# * ProSinMdl01.ScrRate2
        CmdARBK04.Name = "CMD1004"
        CmdARBK04.Visible = True
        CmdARBK04.Text = "步驟3.開啟帳戶"
        CmdARBK04.Font = New Font("細明體", ProSinMdl01.FontRate * 9.0F)
        CmdARBK04.Location = New System.Drawing.Point(6600.0# * ProSinMdl01.ScrRate2, TextARBK01.Location.Y)
        CmdARBK04.Height = 266.66666666666663# * ProSinMdl01.ScrRate
        CmdARBK04.Width = 1200.0# * ProSinMdl01.ScrRate2
        CmdARBK05.Name = "CMD1005"
        CmdARBK05.Visible = True
        CmdARBK05.Text = "離開"
        CmdARBK05.Font = New Font("細明體", ProSinMdl01.FontRate * 9.0F)
        CmdARBK05.Location = New System.Drawing.Point(7800.0# * ProSinMdl01.ScrRate2, TextARBK01.Location.Y)
        CmdARBK05.Height = 266.66666666666663# * ProSinMdl01.ScrRate
        CmdARBK05.Width = 1200.0# * ProSinMdl01.ScrRate2
        DgdARBK01.Visible = True
        DgdARBK01.Location = New System.Drawing.Point(3000.0# * ProSinMdl01.ScrRate2, TextARBK03.Location.Y)
        DgdARBK01.Height = 2933.3333333333330# * ProSinMdl01.ScrRate
        DgdARBK01.Width = 5600.0# * ProSinMdl01.ScrRate2
        DgdARBK01.Rows.Clear()
        ' Unlike Dgd10, this grid is disabled, so its rows can be shown but not selected or
        ' edited.
        DgdARBK01.Enabled = False
        ''----------------------檢查輸入值-------------------------------
        TextARBK01.MaxLength = 14
        TextARBK02.MaxLength = 4
        TextARBK03.MaxLength = 2
        TextARBK04.MaxLength = 2
        TextARBK05.MaxLength = 4
        TextARBK06.MaxLength = 2
        TextARBK07.MaxLength = 2
        TextARBK08.Width = 1200.0# * ProSinMdl01.ScrRate2
        TextARBK08.Height = 266.66666666666663# * ProSinMdl01.ScrRate
        TextARBK08.Font = New Font("細明體", ProSinMdl01.FontRate * 9.0F)
        TextARBK08.TabIndex = 4
        ' The three lower boxes form a column under the grid: the first 266.67 units below it,
        ' then 533.33-unit gaps. Each position is read from the box above, so they must be set in
        ' this order.
        TextARBK08.Location = New System.Drawing.Point(DgdARBK01.Location.X, DgdARBK01.Location.Y + DgdARBK01.Height + 266.66666666666663# * ProSinMdl01.ScrRate)

        TextARBK09.Width = 1200.0# * ProSinMdl01.ScrRate2
        TextARBK09.Height = 266.66666666666663# * ProSinMdl01.ScrRate
        TextARBK09.Font = New Font("細明體", ProSinMdl01.FontRate * 9.0F)
        TextARBK09.TabIndex = 4
        TextARBK09.Location = New System.Drawing.Point(TextARBK08.Location.X, TextARBK08.Location.Y + TextARBK08.Height + 533.3333333333330# * ProSinMdl01.ScrRate)
        TextARBK10.Width = 1200.0# * ProSinMdl01.ScrRate2
        TextARBK10.Height = 266.66666666666663# * ProSinMdl01.ScrRate
        TextARBK10.Font = New Font("細明體", ProSinMdl01.FontRate * 9.0F)
        TextARBK10.TabIndex = 4
        TextARBK10.Location = New System.Drawing.Point(TextARBK09.Location.X, TextARBK09.Location.Y + TextARBK09.Height + 533.3333333333330# * ProSinMdl01.ScrRate)
        CmdARBK06.Name = "CMDARBK06"
        CmdARBK06.Visible = True
        CmdARBK06.Text = "步驟4.確定刪除"
        CmdARBK06.Font = New Font("細明體", ProSinMdl01.FontRate * 9.0F)
        CmdARBK06.Location = New System.Drawing.Point(TextARBK08.Location.X + TextARBK08.Width + 200.0# * ProSinMdl01.ScrRate2, TextARBK08.Location.Y)
        CmdARBK06.Height = 266.66666666666663# * ProSinMdl01.ScrRate
        CmdARBK06.Width = 1200.0# * ProSinMdl01.ScrRate2

        TextARBK08.MaxLength = 12
        TextARBK09.MaxLength = 14
        TextARBK10.MaxLength = 14
        ' All three are disabled and serve as display-only fields.
        TextARBK08.Enabled = False
        TextARBK09.Enabled = False
        TextARBK10.Enabled = False
        TextARBK08.Visible = True
        TextARBK09.Visible = True
        TextARBK10.Visible = True
        PictureBoxARBK01.Width = 2400.0# * ProSinMdl01.ScrRate2
        PictureBoxARBK01.Height = 2666.6666666666665# * ProSinMdl01.ScrRate
        PictureBoxARBK01.Font = New Font("細明體", ProSinMdl01.FontRate * 9.0F)
        ' Placed like PictureBox1001, starting at the bottom edge of the last date box,
        ' TextARBK07.
        PictureBoxARBK01.Left = TextARBK07.Left
        PictureBoxARBK01.Top = TextARBK07.Top + 266.66666666666663# * ProSinMdl01.ScrRate
        PictureBoxARBK01.Visible = True
    End Sub

    ''' <summary>
    ''' MouseClick is raised only by mouse clicks, so activating these buttons from the keyboard
    ''' does not run the handlers.
    ''' </summary>
    Private Sub Cmd94_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Cmd94.MouseClick
        ' The rows are cleared first so that Dgd9 holds only what DGD9InFront adds.
        Dgd9.Rows.Clear()
        DGD9InFront()
    End Sub
    Private Sub Cmd95_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Cmd95.MouseClick
        ' The same clearing step runs before DGD9InNext fills the grid.
        Dgd9.Rows.Clear()
        DGD9InNext()
    End Sub

End Class
