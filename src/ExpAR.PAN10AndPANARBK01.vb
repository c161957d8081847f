' Builds two search-and-delete input screens on the ExpAR form in code, each on its own panel, and
' handles two buttons that refresh grid Dgd9. PAN10 and PANARBK01 follow the same path: they pin
' the form and panel to the top-left, create eight labels into the shared ExpModule1.Label1 array,
' then size and place text boxes, five command buttons, a data grid, read-only boxes, a delete
' button and a picture box relative to those labels. Heights are written as a fraction of 1080
' times 7200 times ScrRate, widths and X positions scale by ScrRate2, and fonts by FontRate. Both
' methods overwrite the same Label1 slots, so the array refers to the labels of whichever panel
' was built last. Placement must run in the written order, because later controls read the
' positions of earlier ones.
Partial Class ExpAR
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lays out Paneltext10 with a code box, from and to date boxes, a button row, a result grid,
    ''' two read-only boxes with a delete button, and a picture box.
    ''' </summary>
    Public Sub PAN10()
        ' The form is moved to the screen's top-left first, and the panel then copies Me.Top and
        ' Me.Left. Both are 0 at this point, so the panel sits at the form's client origin.
        Top = 0
        Left = 0
        ' With AutoSize on and the default GrowOnly mode, the panel can grow past the height set
        ' below to fit its children, but it does not shrink under that height.
        Paneltext10.AutoSize = True
        Paneltext10.Visible = True
        Paneltext10.Top = Me.Top
        Paneltext10.Left = Me.Left
        ' In VB the / operator yields a Double, so 800 / 1080 is about 0.741, not 0. With ScrRate
        ' 1 the height is 5333.33, which becomes 5333 when stored in the Integer property.
        Paneltext10.Height = 800 / 1080 * 7200 * ScrRate
        Paneltext10.Font = New Font("細明體", FontRate * 9)
        ' Lets the form show scroll bars when the panel grows beyond the client area.
        AutoScroll = True
        Me.AllowDrop = True

        ' Creates eight new labels in the shared ExpModule1.Label1 slots 0 to 7 and stacks them
        ' down the panel. PANARBK01 reuses the same slots.
        For I As Integer = 0 To 7
            ExpModule1.Label1(I) = New System.Windows.Forms.Label
            ExpModule1.Label1(I).Name = "Label1(" & I & ")"
            ExpModule1.Label1(I).Text = "Label1(" & I & ")"
            ExpModule1.Label1(I).Visible = True
            ExpModule1.Label1(I).Left = 150 * ScrRate2
            ' Rows are 80 units apart, starting at 40 units. With ScrRate 1, label 0 is at 266.67
            ' (stored as 267) and label 1 is at 266.67 + 533.33 = 800.
            ExpModule1.Label1(I).Top = 40 / 1080 * 7200 * ScrRate + I * 80 / 1080 * 7200 * ScrRate
            ExpModule1.Label1(I).Width = 1250 * ScrRate2
            ExpModule1.Label1(I).Font = New Font("細明體", FontRate * 9)
            ExpModule1.Label1(I).Height = 40 / 1080 * 7200 * ScrRate
            ExpModule1.Label1(I).TextAlign = ContentAlignment.MiddleLeft
            Me.Paneltext10.Controls.Add(ExpModule1.Label1(I))
        Next
        ' The placeholder captions from the loop are replaced here. Slot 0 captions the code box,
        ' slots 1 to 6 caption the from and to year, month and day boxes, and slot 7 is left
        ' blank.
        ExpModule1.Label1(0).Text = "1.客戶代碼"
        ExpModule1.Label1(1).Text = "搜尋期間:自年"
        ExpModule1.Label1(2).Text = "月"
        ExpModule1.Label1(3).Text = "日"
        ExpModule1.Label1(4).Text = "至年"
        ExpModule1.Label1(5).Text = "月"
        ExpModule1.Label1(6).Text = "日"
        ExpModule1.Label1(7).Text = ""
        ' The entry boxes are emptied each time the panel is built, so earlier criteria do not
        ' carry over.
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
        ' Widths shrink with the MaxLength set further down: 500 for the 14-character code, 400
        ' for the 4-digit years and 300 for the 2-digit months and days, all times ScrRate2.
        TextBox1001.Width = 500 * ScrRate2
        TextBox1001.Height = 40 / 1080 * 7200 * ScrRate
        TextBox1001.Font = New Font("細明體", FontRate * 9)
        TextBox1001.TabIndex = 1
        TextBox1002.Width = 400 * ScrRate2
        TextBox1002.Height = 40 / 1080 * 7200 * ScrRate
        TextBox1002.Font = New Font("細明體", FontRate * 9)
        TextBox1002.TabIndex = 2
        TextBox1003.Width = 300 * ScrRate2
        TextBox1003.Height = 40 / 1080 * 7200 * ScrRate
        TextBox1003.Font = New Font("細明體", FontRate * 9)
        TextBox1003.TabIndex = 3
        TextBox1004.Width = 300 * ScrRate2
        TextBox1004.Height = 40 / 1080 * 7200 * ScrRate
        TextBox1004.Font = New Font("細明體", FontRate * 9)
        TextBox1004.TabIndex = 4
        TextBox1005.Width = 400 * ScrRate2
        TextBox1005.Height = 40 / 1080 * 7200 * ScrRate
        TextBox1005.Font = New Font("細明體", FontRate * 9)
        TextBox1005.TabIndex = 4
        TextBox1006.Width = 300 * ScrRate2
        TextBox1006.Height = 40 / 1080 * 7200 * ScrRate
        TextBox1006.Font = New Font("細明體", FontRate * 9)
        TextBox1006.TabIndex = 4
        TextBox1007.Width = 300 * ScrRate2
        TextBox1007.Height = 40 / 1080 * 7200 * ScrRate
        TextBox1007.Font = New Font("細明體", FontRate * 9)
        TextBox1007.TabIndex = 4

        ' Each box takes its label's left edge and sits 240×ScrRate below the label's stored top.
        ' For label 0 with ScrRate 1, that is 267 + 240 = 507. These lines must come after the
        ' label loop, which sets the tops they read.
        TextBox1001.Left = ExpModule1.Label1(0).Left
        TextBox1001.Top = ExpModule1.Label1(0).Top + 240 * ScrRate
        TextBox1002.Left = ExpModule1.Label1(1).Left
        TextBox1002.Top = ExpModule1.Label1(1).Top + 240 * ScrRate
        TextBox1003.Left = ExpModule1.Label1(2).Left
        TextBox1003.Top = ExpModule1.Label1(2).Top + 240 * ScrRate
        TextBox1004.Left = ExpModule1.Label1(3).Left
        TextBox1004.Top = ExpModule1.Label1(3).Top + 240 * ScrRate
        TextBox1005.Left = ExpModule1.Label1(4).Left
        TextBox1005.Top = ExpModule1.Label1(4).Top + 240 * ScrRate
        TextBox1006.Left = ExpModule1.Label1(5).Left
        TextBox1006.Top = ExpModule1.Label1(5).Top + 240 * ScrRate
        TextBox1007.Left = ExpModule1.Label1(6).Left
        TextBox1007.Top = ExpModule1.Label1(6).Top + 240 * ScrRate


        ' The five buttons share TextBox1001's row, so they must be placed after it. Their X
        ' values step by 1200×ScrRate2, which equals their width, so they sit edge to edge from
        ' 3000 to 9000×ScrRate2.
        Cmd1001.Name = "CMD1001"
        Cmd1001.Visible = True
        Cmd1001.Text = "上一頁"
        Cmd1001.Font = New Font("細明體", FontRate * 9)
        Cmd1001.Location = New Point(3000 * ScrRate2, TextBox1001.Location.Y)
        Cmd1001.Height = 40 / 1080 * 7200 * ScrRate
        Cmd1001.Width = 1200 * ScrRate2

        Cmd1002.Name = "CMD1002"
        Cmd1002.Visible = True
        Cmd1002.Text = "下一頁"
        Cmd1002.Font = New Font("細明體", FontRate * 9)
        Cmd1002.Location = New Point(4200 * ScrRate2, TextBox1001.Location.Y)
        Cmd1002.Height = 40 / 1080 * 7200 * ScrRate
        Cmd1002.Width = 1200 * ScrRate2

        Cmd1003.Name = "CMD1003"
        Cmd1003.Visible = True
        Cmd1003.Text = "步驟2.搜尋"
        Cmd1003.Font = New Font("細明體", FontRate * 9)
        Cmd1003.Location = New Point(5400 * ScrRate2, TextBox1001.Location.Y)
        Cmd1003.Height = 40 / 1080 * 7200 * ScrRate
        Cmd1003.Width = 1200 * ScrRate2

        Cmd1004.Name = "CMD1004"
        Cmd1004.Visible = True
        Cmd1004.Text = "步驟3.開啟客戶"
        Cmd1004.Font = New Font("細明體", FontRate * 9)
        Cmd1004.Location = New Point(6600 * ScrRate2, TextBox1001.Location.Y)
        Cmd1004.Height = 40 / 1080 * 7200 * ScrRate
        Cmd1004.Width = 1200 * ScrRate2

        Cmd1005.Name = "CMD1005"
        Cmd1005.Visible = True
        Cmd1005.Text = "離開"
        Cmd1005.Font = New Font("細明體", FontRate * 9)
        Cmd1005.Location = New Point(7800 * ScrRate2, TextBox1001.Location.Y)
        Cmd1005.Height = 40 / 1080 * 7200 * ScrRate
        Cmd1005.Width = 1200 * ScrRate2

        ' The grid's top aligns with TextBox1003's row, and it spans 3000 to 8600×ScrRate2 across.
        ' Clearing its rows here drops any earlier results whenever the panel is rebuilt.
        Dgd10.Visible = True
        Dgd10.Location = New Point(3000 * ScrRate2, TextBox1003.Location.Y)
        Dgd10.Height = 440 / 1080 * 7200 * ScrRate
        Dgd10.Width = 5600 * ScrRate2
        Dgd10.Rows.Clear()

        ' MaxLength caps typed input at 14 characters for the code, 4 for each year and 2 for each
        ' month and day. It does not limit text assigned from code.
        TextBox1001.MaxLength = 14
        TextBox1002.MaxLength = 4
        TextBox1003.MaxLength = 2
        TextBox1004.MaxLength = 2
        TextBox1005.MaxLength = 4
        TextBox1006.MaxLength = 2
        TextBox1007.MaxLength = 2

        ' TextBox1008 hangs 40 units under the grid's bottom edge, so it depends on the grid
        ' location and height set just above.
        TextBox1008.Width = 1200 * ScrRate2
        TextBox1008.Height = 40 / 1080 * 7200 * ScrRate
        TextBox1008.Font = New Font("細明體", FontRate * 9)
        TextBox1008.TabIndex = 4
        TextBox1008.Location = New Point(Dgd10.Location.X, Dgd10.Location.Y + Dgd10.Height + 40 / 1080 * 7200 * ScrRate)

        ' TextBox1009 sits a further 80 units below TextBox1008. With ScrRate 1, that gap is
        ' 533.33.
        TextBox1009.Width = 1200 * ScrRate2
        TextBox1009.Height = 40 / 1080 * 7200 * ScrRate
        TextBox1009.Font = New Font("細明體", FontRate * 9)
        TextBox1009.TabIndex = 4
        TextBox1009.Location = New Point(TextBox1008.Location.X, TextBox1008.Location.Y + TextBox1008.Height + 80 / 1080 * 7200 * ScrRate)

        Cmd1006.Name = "CMD1006"
        Cmd1006.Visible = True
        Cmd1006.Text = "步驟4.確定刪除"
        Cmd1006.Font = New Font("細明體", FontRate * 9)
        ' The button sits to the right of TextBox1008, with a 200×ScrRate2 gap, on the same row.
        Cmd1006.Location = New Point(TextBox1008.Location.X + TextBox1008.Width + 200 * ScrRate2, TextBox1008.Location.Y)
        Cmd1006.Height = 40 / 1080 * 7200 * ScrRate
        Cmd1006.Width = 1200 * ScrRate2

        ' Both lower boxes are disabled, so the user can see their contents but cannot edit them.
        TextBox1008.MaxLength = 12
        TextBox1009.MaxLength = 14
        TextBox1008.Enabled = False
        TextBox1009.Enabled = False
        TextBox1008.Visible = True
        TextBox1009.Visible = True

        ' The picture box starts under TextBox1007, so it must come after that box is placed. With
        ' ScrRate 1 it is 2666.67 high and begins 266.67 below the box's top.
        ARPictureBox1001.Width = 2400 * ScrRate2
        ARPictureBox1001.Height = 400 / 1080 * 7200 * ScrRate
        ARPictureBox1001.Font = New Font("細明體", FontRate * 9)
        ARPictureBox1001.Left = TextBox1007.Left
        ARPictureBox1001.Top = TextBox1007.Top + 40 / 1080 * 7200 * ScrRate
        ARPictureBox1001.Visible = True

    End Sub

    ''' <summary>
    ''' Same construction as PAN10, but on PaneltextARBK. It uses wider labels, leaves label text
    ''' alignment at its default, disables the grid and adds a third read-only box.
    ''' </summary>
    Public Sub PANARBK01()
        Top = 0
        Left = 0
        PaneltextARBK.AutoSize = True
        PaneltextARBK.Visible = True
        PaneltextARBK.Top = Me.Top
        PaneltextARBK.Left = Me.Left
        PaneltextARBK.Height = 800 / 1080 * 7200 * ScrRate
        PaneltextARBK.Font = New Font("細明體", FontRate * 9)
        AutoScroll = True
        Me.AllowDrop = True
        ' Overwrites the ExpModule1.Label1 slots that PAN10 filled, so after this loop runs the
        ' array refers to these labels and not to PAN10's.
        For I As Integer = 0 To 7
            ExpModule1.Label1(I) = New System.Windows.Forms.Label
            ExpModule1.Label1(I).Name = "Label1(" & I & ")"
            ExpModule1.Label1(I).Text = "Label1(" & I & ")"
            ExpModule1.Label1(I).Visible = True
            ExpModule1.Label1(I).Left = 150 * ScrRate2
            ExpModule1.Label1(I).Top = 40 / 1080 * 7200 * ScrRate + I * 80 / 1080 * 7200 * ScrRate
            ' Labels here are 2500×ScrRate2 wide, twice PAN10's 1250; the first caption on this
            ' panel is longer.
            ExpModule1.Label1(I).Width = 2500 * ScrRate2
            ExpModule1.Label1(I).Font = New Font("細明體", FontRate * 9)
            ExpModule1.Label1(I).Height = 40 / 1080 * 7200 * ScrRate
            PaneltextARBK.Controls.Add(ExpModule1.Label1(I))
        Next
        ' Slot 0 shows the account-code range 1101 to 1199, and the later captions are padded with
        ' leading spaces.
        ExpModule1.Label1(0).Text = "步驟1.帳戶代碼(1101至1199)"
        ExpModule1.Label1(1).Text = "查詢年"
        ExpModule1.Label1(2).Text = "    月"
        ExpModule1.Label1(3).Text = "    日"
        ExpModule1.Label1(4).Text = "  至年"
        ExpModule1.Label1(5).Text = "    月"
        ExpModule1.Label1(6).Text = "    日"
        ExpModule1.Label1(7).Text = ""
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
        TextARBK01.Width = 500 * ScrRate2
        TextARBK01.Height = 40 / 1080 * 7200 * ScrRate
        TextARBK01.Font = New Font("細明體", FontRate * 9)
        TextARBK01.TabIndex = 1
        TextARBK02.Width = 400 * ScrRate2
        TextARBK02.Height = 40 / 1080 * 7200 * ScrRate
        TextARBK02.Font = New Font("細明體", FontRate * 9)
        TextARBK02.TabIndex = 2
        TextARBK03.Width = 300 * ScrRate2
        TextARBK03.Height = 40 / 1080 * 7200 * ScrRate
        TextARBK03.Font = New Font("細明體", FontRate * 9)
        TextARBK03.TabIndex = 3
        TextARBK04.Width = 300 * ScrRate2
        TextARBK04.Height = 40 / 1080 * 7200 * ScrRate
        TextARBK04.Font = New Font("細明體", FontRate * 9)
        TextARBK04.TabIndex = 4
        TextARBK05.Width = 400 * ScrRate2
        TextARBK05.Height = 40 / 1080 * 7200 * ScrRate
        TextARBK05.Font = New Font("細明體", FontRate * 9)
        TextARBK05.TabIndex = 4
        TextARBK06.Width = 300 * ScrRate2
        TextARBK06.Height = 40 / 1080 * 7200 * ScrRate
        TextARBK06.Font = New Font("細明體", FontRate * 9)
        TextARBK06.TabIndex = 4
        TextARBK07.Width = 300 * ScrRate2
        TextARBK07.Height = 40 / 1080 * 7200 * ScrRate
        TextARBK07.Font = New Font("細明體", FontRate * 9)
        TextARBK07.TabIndex = 4


        ' As in PAN10, each box goes 240×ScrRate under its label and needs the label tops set
        ' above.
        TextARBK01.Left = ExpModule1.Label1(0).Left
        TextARBK01.Top = ExpModule1.Label1(0).Top + 240 * ScrRate
        TextARBK02.Left = ExpModule1.Label1(1).Left
        TextARBK02.Top = ExpModule1.Label1(1).Top + 240 * ScrRate
        TextARBK03.Left = ExpModule1.Label1(2).Left
        TextARBK03.Top = ExpModule1.Label1(2).Top + 240 * ScrRate
        TextARBK04.Left = ExpModule1.Label1(3).Left
        TextARBK04.Top = ExpModule1.Label1(3).Top + 240 * ScrRate
        TextARBK05.Left = ExpModule1.Label1(4).Left
        TextARBK05.Top = ExpModule1.Label1(4).Top + 240 * ScrRate
        TextARBK06.Left = ExpModule1.Label1(5).Left
        TextARBK06.Top = ExpModule1.Label1(5).Top + 240 * ScrRate
        TextARBK07.Left = ExpModule1.Label1(6).Left
        TextARBK07.Top = ExpModule1.Label1(6).Top + 240 * ScrRate

        ' Builds the same edge-to-edge button row as PAN10, aligned with TextARBK01's row.
        CmdARBK01.Name = "CmdARBK01"
        CmdARBK01.Visible = True
        CmdARBK01.Text = "上一頁"
        CmdARBK01.Font = New Font("細明體", FontRate * 9)
        CmdARBK01.Location = New Point(3000 * ScrRate2, TextARBK01.Location.Y)
        CmdARBK01.Height = 40 / 1080 * 7200 * ScrRate
        CmdARBK01.Width = 1200 * ScrRate2

        CmdARBK02.Name = "CmdARBK02"
        CmdARBK02.Visible = True
        CmdARBK02.Text = "下一頁"
        CmdARBK02.Font = New Font("細明體", FontRate * 9)
        CmdARBK02.Location = New Point(4200 * ScrRate2, TextARBK01.Location.Y)
        CmdARBK02.Height = 40 / 1080 * 7200 * ScrRate
        CmdARBK02.Width = 1200 * ScrRate2

        CmdARBK03.Name = "CmdARBK03"
        CmdARBK03.Visible = True
        CmdARBK03.Text = "步驟2.填入預設期間"
        CmdARBK03.Font = New Font("細明體", FontRate * 9)
        CmdARBK03.Location = New Point(5400 * ScrRate2, TextARBK01.Location.Y)
        CmdARBK03.Height = 40 / 1080 * 7200 * ScrRate
        CmdARBK03.Width = 1200 * ScrRate2

        CmdARBK04.Name = "CMD1004"
        CmdARBK04.Visible = True
        CmdARBK04.Text = "步驟3.開啟帳戶"
        CmdARBK04.Font = New Font("細明體", FontRate * 9)
        CmdARBK04.Location = New Point(6600 * ScrRate2, TextARBK01.Location.Y)
        CmdARBK04.Height = 40 / 1080 * 7200 * ScrRate
        CmdARBK04.Width = 1200 * ScrRate2

        CmdARBK05.Name = "CMD1005"
        CmdARBK05.Visible = True
        CmdARBK05.Text = "離開"
        CmdARBK05.Font = New Font("細明體", FontRate * 9)
        CmdARBK05.Location = New Point(7800 * ScrRate2, TextARBK01.Location.Y)
        CmdARBK05.Height = 40 / 1080 * 7200 * ScrRate
        CmdARBK05.Width = 1200 * ScrRate2

        ' The grid aligns with TextARBK03's row like Dgd10, but it is left disabled, so the user
        ' cannot select or edit its rows.
        DgdARBK01.Visible = True
        DgdARBK01.Location = New Point(3000 * ScrRate2, TextARBK03.Location.Y)
        DgdARBK01.Height = 440 / 1080 * 7200 * ScrRate
        DgdARBK01.Width = 5600 * ScrRate2
        DgdARBK01.Rows.Clear()
        DgdARBK01.Enabled = False

        ' Uses the same input limits as PAN10: 14 for the code, 4 for years and 2 for months and
        ' days.
        TextARBK01.MaxLength = 14
        TextARBK02.MaxLength = 4
        TextARBK03.MaxLength = 2
        TextARBK04.MaxLength = 2
        TextARBK05.MaxLength = 4
        TextARBK06.MaxLength = 2
        TextARBK07.MaxLength = 2

        ' Three read-only boxes stack below the grid: the first sits 40 units under it and each
        ' next one 80 units under the previous. They must be placed in this order because each
        ' reads the one before.
        TextARBK08.Width = 1200 * ScrRate2
        TextARBK08.Height = 40 / 1080 * 7200 * ScrRate
        TextARBK08.Font = New Font("細明體", FontRate * 9)
        TextARBK08.TabIndex = 4
        TextARBK08.Location = New Point(DgdARBK01.Location.X, DgdARBK01.Location.Y + DgdARBK01.Height + 40 / 1080 * 7200 * ScrRate)

        TextARBK09.Width = 1200 * ScrRate2
        TextARBK09.Height = 40 / 1080 * 7200 * ScrRate
        TextARBK09.Font = New Font("細明體", FontRate * 9)
        TextARBK09.TabIndex = 4
        TextARBK09.Location = New Point(TextARBK08.Location.X, TextARBK08.Location.Y + TextARBK08.Height + 80 / 1080 * 7200 * ScrRate)

        TextARBK10.Width = 1200 * ScrRate2
        TextARBK10.Height = 40 / 1080 * 7200 * ScrRate
        TextARBK10.Font = New Font("細明體", FontRate * 9)
        TextARBK10.TabIndex = 4
        TextARBK10.Location = New Point(TextARBK09.Location.X, TextARBK09.Location.Y + TextARBK09.Height + 80 / 1080 * 7200 * ScrRate)

        CmdARBK06.Name = "CMDARBK06"
        CmdARBK06.Visible = True
        CmdARBK06.Text = "步驟4.確定刪除"
        CmdARBK06.Font = New Font("細明體", FontRate * 9)
        ' The delete button sits 200×ScrRate2 to the right of TextARBK08, on the same row, so it
        ' needs that box's location and width first.
        CmdARBK06.Location = New Point(TextARBK08.Location.X + TextARBK08.Width + 200 * ScrRate2, TextARBK08.Location.Y)
        CmdARBK06.Height = 40 / 1080 * 7200 * ScrRate
        CmdARBK06.Width = 1200 * ScrRate2

        TextARBK08.MaxLength = 12
        TextARBK09.MaxLength = 14
        TextARBK10.MaxLength = 14
        ' All three lower boxes are disabled, so the user can see their contents but cannot edit
        ' them.
        TextARBK08.Enabled = False
        TextARBK09.Enabled = False
        TextARBK10.Enabled = False
        TextARBK08.Visible = True
        TextARBK09.Visible = True
        TextARBK10.Visible = True


        ' Placed the same way as PAN10's picture box, but under TextARBK07, so it must follow that
        ' box's placement.
        ARPictureBoxARBK01.Width = 2400 * ScrRate2
        ARPictureBoxARBK01.Height = 400 / 1080 * 7200 * ScrRate
        ARPictureBoxARBK01.Font = New Font("細明體", FontRate * 9)
        ARPictureBoxARBK01.Left = TextARBK07.Left
        ARPictureBoxARBK01.Top = TextARBK07.Top + 40 / 1080 * 7200 * ScrRate
        ARPictureBoxARBK01.Visible = True
    End Sub
    ''' <summary>
    ''' Clears Dgd9 before calling DGD9InFront, so that routine starts from an empty grid.
    ''' </summary>
    Private Sub Cmd94_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Cmd94.MouseClick
        Dgd9.Rows.Clear()
        DGD9InFront()
    End Sub
    ''' <summary>
    ''' Clears Dgd9 before calling DGD9InNext, so that routine also starts from an empty grid.
    ''' </summary>
    Private Sub Cmd95_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Cmd95.MouseClick
        Dgd9.Rows.Clear()
        DGD9InNext()
    End Sub
End Class
