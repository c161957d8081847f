' Builds two accounts-payable balance screens at run time and runs the factory search for the
' first one. PAN11 and PANARBALL each lay out a panel with a code box, a row of buttons, two
' grids, a total box and hint labels. Both refill the shared Label1 array, so whichever ran last
' owns slots 0 to 11. The Cmd1103 click reads the factory code, reopens the record sets, fills
' Dgd11 and sums UNINVAMTAR into TextBox1102 and Label1101. Vertical sizes use ScrRate, horizontal
' ones ScrRate2, and font sizes FontRate.
Imports ADODB

Imports PELNEREX.ProSinMdl01

Partial Public Class ExpAP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lays out the single-factory payable screen on Paneltext11, with TextBox1101 taking the
    ''' factory code and Dgd11 and Dgd12 showing results. It only positions and resets controls and
    ''' reads no data.
    ''' </summary>
    Public Sub PAN11()
        ' The form is moved to the screen origin first, so the panel offsets below, which add
        ' Me.Top and Me.Left, are measured from 0.
        Top = 0
        Left = 0
        Paneltext11.AutoSize = True
        Paneltext11.Visible = True
        ' Vertical sizes follow the pattern n / 1080 * 7200 * ScrRate. For example, 10 gives 66.67
        ' * ScrRate, and with ScrRate 0.1 that is about 6.7 pixels.
        Paneltext11.Top = Me.Top + 10 / 1080 * 7200 * ScrRate
        Paneltext11.Left = Me.Left + 50 * ScrRate2
        Paneltext11.Height = 800 / 1080 * 7200 * ScrRate
        Paneltext11.Font = New Font("細明體", 9 * FontRate)
        Me.AutoScroll = True
        Me.AllowDrop = True
        ' Each call puts new Label objects in slots 0 to 7 and adds them to this panel. Labels
        ' left in these slots by an earlier call stay in their old panel but can no longer be
        ' reached through Label1.
        For I As Integer = 0 To 7
            Label1(I) = New Label
            Label1(I).Name = "Label1(" & I & ")"
            Label1(I).Text = "Label1(" & I & ")"
            Label1(I).Visible = True
            Label1(I).Left = 0
            Label1(I).Top = 0
            ' Rows are spaced 80 units apart, which is 533.33 * ScrRate. With ScrRate 0.1, label 2
            ' sits at 40 + 106.7, which rounds to 147 pixels when it becomes an Integer point
            ' coordinate.
            Label1(I).Location = New System.Drawing.Point(150 * ScrRate2, 40 + I * 80 / 1080 * 7200 * ScrRate)
            Label1(I).Width = 2250 * ScrRate2
            Label1(I).Font = New Font("細明體", 9 * FontRate)
            Label1(I).Height = 40 / 1080 * 7200 * ScrRate
            Label1(I).TextAlign = ContentAlignment.MiddleLeft
            Paneltext11.Controls.Add(Label1(I))
        Next
        ' Only the first two captions are used, and slots 2 to 7 are blanked but still take up
        ' space in the column.
        Label1(0).Text = "工廠代碼"
        Label1(1).Text = "本工廠應付帳款餘額加總"
        Label1(2).Text = ""
        Label1(3).Text = ""
        Label1(4).Text = ""
        Label1(5).Text = ""
        Label1(6).Text = ""
        Label1(7).Text = ""


        ' The code box sits 240 * ScrRate below the first caption, and its Y value sets the row
        ' used by all five buttons below.
        TextBox1101.Text = ""
        TextBox1101.Visible = True
        TextBox1101.Width = 500 * ScrRate2
        TextBox1101.Height = 40 / 1080 * 7200 * ScrRate
        TextBox1101.Font = New Font("細明體", 9 * FontRate)
        TextBox1101.TabIndex = 1
        TextBox1101.Location = New System.Drawing.Point(Label1(0).Location.X, (Label1(0).Location.Y + 240 * ScrRate))

        Cmd1101.Name = "cmd1101"
        Cmd1101.Visible = True
        Cmd1101.Text = "上一頁"
        Cmd1101.Font = New Font("細明體", 9 * FontRate)
        ' The buttons start at 3000, 4200, 5400, 6600 and 7800 * ScrRate2 and are each 1200 *
        ' ScrRate2 wide, so they sit edge to edge with no gap.
        Cmd1101.Location = New System.Drawing.Point(3000 * ScrRate2, TextBox1101.Location.Y)
        Cmd1101.Height = 40 / 1080 * 7200 * ScrRate
        Cmd1101.Width = 1200 * ScrRate2

        Cmd1102.Name = "cmd1102"
        Cmd1102.Visible = True
        Cmd1102.Text = "下一頁"
        Cmd1102.Font = New Font("細明體", 9 * FontRate)
        Cmd1102.Location = New System.Drawing.Point(4200 * ScrRate2, TextBox1101.Location.Y)
        Cmd1102.Height = 40 / 1080 * 7200 * ScrRate
        Cmd1102.Width = 1200 * ScrRate2

        Cmd1103.Name = "cmd1103"
        Cmd1103.Visible = True
        Cmd1103.Text = "步驟1.搜尋"
        Cmd1103.Font = New Font("細明體", 9 * FontRate)
        Cmd1103.Location = New System.Drawing.Point(5400 * ScrRate2, TextBox1101.Location.Y)
        Cmd1103.Height = 40 / 1080 * 7200 * ScrRate
        Cmd1103.Width = 1200 * ScrRate2

        Cmd1104.Name = "cmd1104"
        Cmd1104.Visible = True
        Cmd1104.Text = ""
        Cmd1104.Font = New Font("細明體", 9 * FontRate)
        Cmd1104.Location = New System.Drawing.Point(6600 * ScrRate2, TextBox1101.Location.Y)
        Cmd1104.Height = 40 / 1080 * 7200 * ScrRate
        Cmd1104.Width = 1200 * ScrRate2

        Cmd1105.Name = "CMD1105"
        Cmd1105.Visible = True
        Cmd1105.Text = "離開"
        Cmd1105.Font = New Font("細明體", 9 * FontRate)
        Cmd1105.Location = New System.Drawing.Point(7800 * ScrRate2, TextBox1101.Location.Y)
        Cmd1105.Height = 40 / 1080 * 7200 * ScrRate
        Cmd1105.Width = 1200 * ScrRate2


        Dgd11.Visible = True
        ' The grid starts one 80-unit row below the button row and shares the buttons' left edge
        ' at 3000 * ScrRate2.
        Dgd11.Location = New System.Drawing.Point(3000 * ScrRate2, TextBox1101.Location.Y + 80 / 1080 * 7200 * ScrRate)
        Dgd11.Height = 2000 * ScrRate
        Dgd11.Width = 5600 * ScrRate2
        Dgd11.Rows.Clear()

        Dgd12.Visible = True
        ' Dgd12 starts 2400 * ScrRate below Dgd11's top, while Dgd11 is 2000 * ScrRate high. That
        ' leaves a 400 * ScrRate band where Label1101 is placed.
        Dgd12.Location = New System.Drawing.Point(3000 * ScrRate2, Dgd11.Location.Y + 2400 * ScrRate)
        Dgd12.Height = 440 / 1080 * 7200 * ScrRate
        Dgd12.Width = 5600 * ScrRate2
        Dgd12.Rows.Clear()

        ' Slots 8 to 11 hold the step-2 hint column beside Dgd11. The hints start hidden, and the
        ' search handler shows them only when rows are found.
        For III As Integer = 8 To 11
            Label1(III) = New Label
            Label1(III).Name = "Label1(" & III & ")"
            Label1(III).Text = "Label1(" & III & ")"
            Label1(III).Visible = False
            Label1(III).Left = 0
            Label1(III).Top = 0
            ' Each hint is placed just right of the grid, 40 units lower per slot. Slot 8 is one
            ' row down (266.67 * ScrRate) and slot 11 is four rows down.
            Label1(III).Location = New System.Drawing.Point(Dgd11.Location.X + Dgd11.Width + 5 * ScrRate2, Dgd11.Location.Y + 40 * (III - 7) / 1080 * 7200 * ScrRate)
            Label1(III).Width = 2000 * ScrRate2
            Label1(III).Font = New Font("細明體", 9 * FontRate)
            Label1(III).Height = 40 / 1080 * 7200 * ScrRate
            Label1(III).TextAlign = ContentAlignment.MiddleLeft
            Paneltext11.Controls.Add(Label1(III))
        Next
        Label1(8).Text = "步驟2滑鼠點選"
        Label1(9).Text = "欲查詢之應付"
        Label1(10).Text = "明細會出現在"
        Label1(11).Text = "下方表格內"

        Label1101.Font = New Font("細明體", 9 * FontRate)
        Label1101.Visible = True
        Label1101.Width = 5000 * ScrRate2
        Label1101.Text = ""
        Label1101.TextAlign = ContentAlignment.TopLeft
        ' The total label sits 10 units under Dgd11's bottom edge, inside the gap above Dgd12.
        Label1101.Location = New System.Drawing.Point(Dgd11.Location.X, (Dgd11.Location.Y + Dgd11.Height + 10 / 1080 * 7200 * ScrRate))

        PictureBox1101.Width = 2400 * ScrRate2
        PictureBox1101.Height = 400 / 1080 * 7200 * ScrRate
        PictureBox1101.Font = New Font("細明體", 9 * FontRate)
        PictureBox1101.Left = TextBox1101.Left
        ' The picture box goes 520 units below the code box, roughly the same spot TextBox1102
        ' takes 800 * ScrRate below the first caption.
        PictureBox1101.Top = TextBox1101.Top + 520 / 1080 * 7200 * ScrRate
        PictureBox1101.Visible = True

        TextBox1102.Text = ""
        TextBox1102.Visible = True
        TextBox1102.Width = 1000 * ScrRate2
        TextBox1102.Height = 40 / 1080 * 7200 * ScrRate
        TextBox1102.Font = New Font("細明體", 12 * FontRate)
        TextBox1102.TabIndex = 1
        TextBox1102.Enabled = False
        TextBox1102.TextAlign = HorizontalAlignment.Right
        ' TextBox1102 is disabled and right-aligned because the search handler writes the computed
        ' total into it for display only. Its offset uses 800 * ScrRate directly rather than the
        ' 1080/7200 conversion.
        TextBox1102.Location = New System.Drawing.Point(Label1(0).Location.X, (Label1(0).Location.Y + 800 * ScrRate))

    End Sub
    ''' <summary>
    ''' Lays out the all-factories payable screen on Paneltext13. It follows PAN11's layout but adds
    ''' a second button row between its two grids and disables the code box.
    ''' </summary>
    Public Sub PANARBALL()
        Top = 0
        Left = 0
        Paneltext13.AutoSize = True
        Paneltext13.Visible = True
        Paneltext13.Top = Me.Top + 10 / 1080 * 7200 * ScrRate
        Paneltext13.Left = Me.Left + 50 * ScrRate2
        Paneltext13.Height = 800 / 1080 * 7200 * ScrRate
        Paneltext13.Font = New Font("細明體", 9 * FontRate)
        Me.AutoScroll = True
        Me.AllowDrop = True
        For I As Integer = 0 To 7
            Label1(I) = New Label
            Label1(I).Name = "Label1(" & I & ")"
            Label1(I).Text = "Label1(" & I & ")"
            Label1(I).Visible = True
            Label1(I).Left = 0
            Label1(I).Top = 0
            Label1(I).Location = New System.Drawing.Point(150 * ScrRate2, 40 + I * 80 / 1080 * 7200 * ScrRate)
            Label1(I).Width = 2250 * ScrRate2
            Label1(I).Font = New Font("細明體", 9 * FontRate)
            Label1(I).Height = 40 / 1080 * 7200 * ScrRate
            Label1(I).TextAlign = ContentAlignment.MiddleLeft
            Paneltext13.Controls.Add(Label1(I))
        Next

        ' The first caption reads the same as in PAN11, but the second names the total across all
        ' payables.
        Label1(0).Text = "工廠代碼"
        Label1(1).Text = "全部應付帳款餘額加總"
        Label1(2).Text = ""
        Label1(3).Text = ""
        Label1(4).Text = ""
        Label1(5).Text = ""
        Label1(6).Text = ""
        Label1(7).Text = ""


        TextBoxARBALL01.Text = ""
        TextBoxARBALL01.Visible = True
        TextBoxARBALL01.Width = 500 * ScrRate2
        TextBoxARBALL01.Height = 40 / 1080 * 7200 * ScrRate
        TextBoxARBALL01.Font = New Font("細明體", 9 * FontRate)
        TextBoxARBALL01.TabIndex = 1
        ' The code box is disabled here, so this screen takes no factory code from the user.
        TextBoxARBALL01.Enabled = False
        TextBoxARBALL01.Location = New System.Drawing.Point(Label1(0).Location.X, (Label1(0).Location.Y + 240 * ScrRate))

        CmdARBALL01.Name = "CMDARBALL01"
        CmdARBALL01.Visible = True
        CmdARBALL01.Text = "上一頁"
        CmdARBALL01.Font = New Font("細明體", 9 * FontRate)
        CmdARBALL01.Location = New System.Drawing.Point(3000 * ScrRate2, TextBoxARBALL01.Location.Y)
        CmdARBALL01.Height = 40 / 1080 * 7200 * ScrRate
        CmdARBALL01.Width = 1200 * ScrRate2

        CmdARBALL02.Name = "CMDARBALL02"
        CmdARBALL02.Visible = True
        CmdARBALL02.Text = "下一頁"
        CmdARBALL02.Font = New Font("細明體", 9 * FontRate)
        CmdARBALL02.Location = New System.Drawing.Point(4200 * ScrRate2, TextBoxARBALL01.Location.Y)
        CmdARBALL02.Height = 40 / 1080 * 7200 * ScrRate
        CmdARBALL02.Width = 1200 * ScrRate2

        CmdARBALL03.Name = "CMDARBALL03"
        CmdARBALL03.Visible = True
        CmdARBALL03.Text = "步驟1.搜尋"
        CmdARBALL03.Font = New Font("細明體", 9 * FontRate)
        CmdARBALL03.Location = New System.Drawing.Point(5400 * ScrRate2, TextBoxARBALL01.Location.Y)
        CmdARBALL03.Height = 40 / 1080 * 7200 * ScrRate
        CmdARBALL03.Width = 1200 * ScrRate2

        CmdARBALL04.Name = "CMDARBALL04"
        CmdARBALL04.Visible = True
        CmdARBALL04.Text = ""
        CmdARBALL04.Font = New Font("細明體", 9 * FontRate)
        CmdARBALL04.Location = New System.Drawing.Point(6600 * ScrRate2, TextBoxARBALL01.Location.Y)
        CmdARBALL04.Height = 40 / 1080 * 7200 * ScrRate
        CmdARBALL04.Width = 1200 * ScrRate2

        CmdARBALL05.Name = "CMDARBALL05"
        CmdARBALL05.Visible = True
        CmdARBALL05.Text = "離開"
        CmdARBALL05.Font = New Font("細明體", 9 * FontRate)
        CmdARBALL05.Location = New System.Drawing.Point(7800 * ScrRate2, TextBoxARBALL01.Location.Y)
        CmdARBALL05.Height = 40 / 1080 * 7200 * ScrRate
        CmdARBALL05.Width = 1200 * ScrRate2

        DgdARBALL01.Visible = True
        DgdARBALL01.Location = New System.Drawing.Point(3000 * ScrRate2, TextBoxARBALL01.Location.Y + 80 / 1080 * 7200 * ScrRate)
        ' The first grid is 500 units high here, far shorter than Dgd11, because the second button
        ' row and grid sit beneath it.
        DgdARBALL01.Height = 500 / 1080 * 7200 * ScrRate
        DgdARBALL01.Width = 5600 * ScrRate2
        DgdARBALL01.Rows.Clear()

        DgdARBALL02.Visible = True
        ' The second grid starts 520 + 40 units below the first grid's top. That is 20 units under
        ' its bottom for the second button row, plus one 40-unit button height, so it starts right
        ' below those buttons.
        DgdARBALL02.Location = New System.Drawing.Point(3000 * ScrRate2, DgdARBALL01.Location.Y + 520 / 1080 * 7200 * ScrRate + 40 / 1080 * 7200 * ScrRate)
        DgdARBALL02.Height = 2000 * ScrRate
        DgdARBALL02.Width = 5600 * ScrRate2
        DgdARBALL02.Rows.Clear()

        ' These four hint slots are rebuilt on Paneltext13 with empty text, so they are hidden and
        ' show nothing here.
        For III As Integer = 8 To 11
            Label1(III) = New Label
            Label1(III).Name = "Label1(" & III & ")"
            Label1(III).Text = "Label1(" & III & ")"
            Label1(III).Visible = False
            Label1(III).Left = 0
            Label1(III).Top = 0
            Label1(III).Location = New System.Drawing.Point(DgdARBALL01.Location.X + DgdARBALL01.Width + 5 * ScrRate2, DgdARBALL01.Location.Y + 40 * (III - 7) / 1080 * 7200 * ScrRate)
            Label1(III).Width = 2000 * ScrRate2
            Label1(III).Font = New Font("細明體", 9 * FontRate)
            Label1(III).Height = 40 / 1080 * 7200 * ScrRate
            Label1(III).TextAlign = ContentAlignment.MiddleLeft
            Paneltext13.Controls.Add(Label1(III))
        Next
        Label1(8).Text = ""
        Label1(9).Text = ""
        Label1(10).Text = ""
        Label1(11).Text = ""

        PictureBoxARBALL01.Width = 2400 * ScrRate2    'PictureBox
        PictureBoxARBALL01.Height = 400 / 1080 * 7200 * ScrRate
        PictureBoxARBALL01.Font = New Font("細明體", 9 * FontRate)
        PictureBoxARBALL01.Left = TextBoxARBALL01.Left
        PictureBoxARBALL01.Top = TextBoxARBALL01.Top + 520 / 1080 * 7200 * ScrRate
        PictureBoxARBALL01.Visible = True

        ' The total box again sits 800 * ScrRate below the first caption, disabled and
        ' right-aligned like TextBox1102.
        TextBoxARBALL02.Text = ""   'TextBox
        TextBoxARBALL02.Visible = True
        TextBoxARBALL02.Width = 1000 * ScrRate2
        TextBoxARBALL02.Height = 40 / 1080 * 7200 * ScrRate
        TextBoxARBALL02.Font = New Font("細明體", 9 * FontRate)
        TextBoxARBALL02.TabIndex = 1
        TextBoxARBALL02.Enabled = False
        TextBoxARBALL02.TextAlign = HorizontalAlignment.Right
        TextBoxARBALL02.Location = New System.Drawing.Point(Label1(0).Location.X, (Label1(0).Location.Y + 800 * ScrRate))

        CmdARBALL06.Name = "CmdARBALL06"
        CmdARBALL06.Visible = True
        CmdARBALL06.Text = "上一頁"
        CmdARBALL06.Font = New Font("細明體", 9 * FontRate)
        ' The second button row reuses the 3000, 4200 and 5400 * ScrRate2 columns of the top row,
        ' 20 units under the first grid.
        CmdARBALL06.Location = New System.Drawing.Point(3000 * ScrRate2, DgdARBALL01.Location.Y + 520 / 1080 * 7200 * ScrRate)
        CmdARBALL06.Height = 40 / 1080 * 7200 * ScrRate
        CmdARBALL06.Width = 1200 * ScrRate2

        CmdARBALL07.Name = "CmdARBALL07"
        CmdARBALL07.Visible = True
        CmdARBALL07.Text = "下一頁"
        CmdARBALL07.Font = New Font("細明體", 9 * FontRate)
        CmdARBALL07.Location = New System.Drawing.Point(4200 * ScrRate2, DgdARBALL01.Location.Y + 520 / 1080 * 7200 * ScrRate)
        CmdARBALL07.Height = 40 / 1080 * 7200 * ScrRate
        CmdARBALL07.Width = 1200 * ScrRate2

        CmdARBALL08.Name = "CmdARBALL08"
        CmdARBALL08.Visible = True
        CmdARBALL08.Text = ""
        CmdARBALL08.Font = New Font("細明體", 9 * FontRate)
        CmdARBALL08.Location = New System.Drawing.Point(5400 * ScrRate2, DgdARBALL01.Location.Y + 520 / 1080 * 7200 * ScrRate)
        CmdARBALL08.Height = 40 / 1080 * 7200 * ScrRate
        CmdARBALL08.Width = 1200 * ScrRate2


    End Sub
    ''' <summary>
    ''' Runs the step-1 search for the factory code in TextBox1101. It reloads the record sets,
    ''' fills Dgd11 and shows the summed unpaid amount or a no-balance message.
    ''' </summary>
    Private Sub Cmd1103_MouseClick(sender As Object, e As MouseEventArgs) Handles Cmd1103.MouseClick      'Dgd11中的搜尋
        ' An empty code stops the search before any record set is touched.
        If TextBox1101.Text = "" Then
            MsgBox("請輸入工廠代碼")
        Else
            ' The code is stored in MADOPIMORETLE before OpenRS32 and APBalance run.
            MADOPIMORETLE = TextBox1101.Text
            ' RsOp32 set to "Y" marks Rs32 as open, and closing it here sets the flag to "N". As a
            ' result, the following check always reaches OpenRS32, so every search reopens Rs32.
            If RsOp32 = "Y" Then
                Rs32.Close()
                Conn32.Close()
                RsOp32 = "N"
            Else
            End If
            If RsOp32 = "Y" Then
            Else
                OpenRS32()
            End If
            ' Rs35 and Conn35 are closed only when flagged open. The Requery after APBalance
            ' therefore depends on APBalance having reopened Rs35, because ADO raises an error
            ' when Requery is called on a closed recordset.
            If RsOp35 = "Y" Then
                Rs35.Close()
                Conn35.Close()
                RsOp35 = "N"
            Else

            End If
            APBalance()
            KeyDo = ""
            Rs35.Requery()
            ' EOF and BOF both true means the record set is empty. In that case the grid is
            ' cleared and disabled, the hints and total label are hidden, and no sum is taken.
            If Rs35.EOF And Rs35.BOF Then
                MsgBox("本工廠無應付帳款餘額")
                Dgd11.Rows.Clear()
                Label1(8).Visible = False
                Label1(9).Visible = False
                Label1(10).Visible = False
                Label1(11).Visible = False
                Dgd11.Enabled = False
                Label1101.Text = ""
                Label1101.Visible = False
            Else
                Label1(8).Visible = True
                Label1(9).Visible = True
                Label1(10).Visible = True
                Label1(11).Visible = True
                Dgd11.Enabled = True
                ' Dgd11In fills the grid before the cursor is moved back to the first record for
                ' summing.
                Dgd11In()
                Rs35.MoveFirst()
                KeyDo = ""
                MDGD11UNINVATAR = 0
                ' The loop adds UNINVAMTAR on each record and stops after MoveNext reaches EOF, so
                ' every row is counted once. The empty check above guarantees at least one pass.
                ' For example, rows of 100, 250.5 and 0 give 350.5.
                While KeyDo <> "N"
                    MDGD11UNINVATAR = Rs35.Fields("UNINVAMTAR").Value + MDGD11UNINVATAR
                    Rs35.MoveNext()
                    If Rs35.EOF Or Rs35.BOF Then
                        KeyDo = "N"
                        Exit While
                    Else
                    End If
                End While
                If MDGD11UNINVATAR = 0 Then
                    MDGD11UNINVATAR = 0
                Else
                End If
                ' The raw sum goes into the disabled total box without formatting.
                TextBox1102.Text = MDGD11UNINVATAR
                ' The format "###,###,###.00" adds thousands separators and two decimals, so
                ' 1234567.8 shows as 1,234,567.80 and 350.5 as 350.50. Values under 1 lose the
                ' leading zero, so 0.5 shows as .50.
                Label1101.Text = "          本客戶應付帳款餘額加總            " & Format(MDGD11UNINVATAR, "###,###,###.00")
                Label1101.Visible = True
                ' The running total is left at 0 after display, and it is also reset just before
                ' the loop.
                MDGD11UNINVATAR = 0

            End If
        End If

    End Sub
End Class
