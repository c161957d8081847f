' Builds the controls for one page of the ExpAR form. FieldValueAdd9 creates seventeen text boxes
' and, depending on the GG flag, either copies the current row of the Rs14 recordset into them or
' blanks them. PAN9 lays out Paneltext9 with a read-only year/month/day/serial row, a 12-character
' jump box, navigation and action buttons, the Dgd9 grid and ARPictureBox901. Both methods rely on
' shared form state: ScrRate, ScrRate2 and FontRate for scaling, GG, and an Rs14 that the caller
' has already positioned on a row before FieldValueAdd9 runs with GG = "1".
Imports Microsoft
Imports System.IO 'import System.IO
Imports ADODB
Imports office
Imports System.Drawing.Printing
Partial Public Class ExpAR
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Recreates Txt0 to Txt16 on every call, so these fields point at new boxes each time. GG
    ''' selects the fill: "1" copies from Rs14, "0" blanks every box, and any other value leaves the
    ''' new boxes with their default empty text.
    ''' </summary>
    Public Sub FieldValueAdd9()

        Txt0 = New System.Windows.Forms.TextBox()
        Txt0.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt0.Height = 400 * ScrRate
        Txt1 = New System.Windows.Forms.TextBox()
        Txt1.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt1.Height = 400 * ScrRate
        Txt2 = New System.Windows.Forms.TextBox()
        Txt2.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt2.Height = 400 * ScrRate
        Txt3 = New System.Windows.Forms.TextBox()
        Txt3.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt3.Height = 400 * ScrRate
        Txt4 = New System.Windows.Forms.TextBox()
        Txt4.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt4.Height = 400 * ScrRate
        Txt5 = New System.Windows.Forms.TextBox()
        Txt5.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt5.Height = 400 * ScrRate
        Txt6 = New System.Windows.Forms.TextBox()
        Txt6.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt6.Height = 400 * ScrRate
        Txt7 = New System.Windows.Forms.TextBox()
        Txt7.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt7.Height = 400 * ScrRate
        Txt8 = New System.Windows.Forms.TextBox()
        Txt8.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt8.Height = 400 * ScrRate
        Txt9 = New System.Windows.Forms.TextBox()
        Txt9.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt9.Height = 400 * ScrRate
        Txt10 = New System.Windows.Forms.TextBox()
        Txt10.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt10.Height = 400 * ScrRate
        Txt11 = New System.Windows.Forms.TextBox()
        Txt11.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt11.Height = 400 * ScrRate
        Txt12 = New System.Windows.Forms.TextBox()
        Txt12.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt12.Height = 400 * ScrRate
        Txt13 = New System.Windows.Forms.TextBox()
        Txt13.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt13.Height = 400 * ScrRate
        Txt14 = New System.Windows.Forms.TextBox()
        Txt14.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt14.Height = 400 * ScrRate
        Txt15 = New System.Windows.Forms.TextBox()
        Txt15.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt15.Height = 400 * ScrRate
        Txt16 = New System.Windows.Forms.TextBox()
        Txt16.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt16.Height = 400 * ScrRate
        ' Only ACCT4 and ARDATEPOSINO are tested for DBNull and mapped to an empty string. The
        ' remaining fields are assigned straight from the recordset.
        If GG = "1" Then
            If Not IsDBNull(Rs14.Fields("ACCT4").Value) Then
                Txt1.Text = Rs14.Fields("ACCT4").Value
            Else
                Txt1.Text = ""
            End If
            If Not IsDBNull(Rs14.Fields("ARDATEPOSINO").Value) Then
                Txt0.Text = Rs14.Fields("ARDATEPOSINO").Value
            Else
                Txt0.Text = ""
            End If

            Txt10.Text = Rs14.Fields("ARDATE").Value
            ' Txt2 is a caption taken from the first two characters of the account in Txt1: "12"
            ' gives 應收帳款 (accounts receivable) and "11" gives 銀行存款 (bank deposits). For example,
            ' "1201" gets the receivables caption, while "2101" or an empty account matches
            ' neither branch, so Txt2 keeps its empty default.
            If Mid(Txt1.Text, 1, 2) = "12" Then
                Txt2.Text = "應收帳款"
            Else
                If Mid(Txt1.Text, 1, 2) = "11" Then
                    Txt2.Text = "銀行存款"
                End If
            End If

            Txt9.Text = Rs14.Fields("ARDATEP").Value
            Txt8.Text = Rs14.Fields("ARDATEA").Value
            Txt3.Text = Rs14.Fields("CODE").Value
            Txt4.Text = Rs14.Fields("SNME").Value
            Txt5.Text = Rs14.Fields("PINUMBER").Value
            Txt6.Text = Rs14.Fields("PKNO").Value
            ' Shows two decimals with no thousands separator, so 1234.5 becomes "1234.50" and 0
            ' becomes "0.00". The box is right-aligned.
            Txt7.Text = Format(Rs14.Fields("UNINVAMT").Value, "#########0.00")
            Txt7.TextAlign = HorizontalAlignment.Right
            Txt11.Text = Rs14.Fields("UNINVAMTARNO").Value
            Txt12.Text = Rs14.Fields("ITMREC").Value
            Txt13.Text = Rs14.Fields("WATERNO").Value
            Txt14.Text = Rs14.Fields("WATERITMREC").Value
            ' Txt15 and Txt16 have no source field and are always cleared when a row is loaded.
            Txt15.Text = ""
            Txt16.Text = ""
        End If

        If GG = "0" Then
            Txt0.Text = ""
            Txt1.Text = ""
            Txt2.Text = ""
            Txt3.Text = ""
            Txt4.Text = ""
            Txt5.Text = ""
            Txt6.Text = ""
            Txt7.Text = ""
            Txt8.Text = ""
            Txt9.Text = ""
            Txt10.Text = ""
            Txt11.Text = ""
            Txt12.Text = ""
            Txt13.Text = ""
            Txt14.Text = ""
            Txt15.Text = ""
            Txt16.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Horizontal sizes and X positions scale by ScrRate2, vertical ones by ScrRate, and fonts by
    ''' FontRate. With both rates at 1, the positions quoted in the comments below are exact.
    ''' </summary>
    Sub PAN9()
        Dim i As Integer
        Me.Top = 0
        Me.Left = 0
        Paneltext9.AutoSize = True
        Paneltext9.Visible = True
        ' The panel's Top and Left are read after the form has been moved to 0, so the panel sits
        ' at the origin of its container.
        Paneltext9.Top = Me.Top
        Paneltext9.Left = Me.Left
        Paneltext9.Height = 5333.333333333333# * ScrRate

        Paneltext9.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Me.AutoScroll = True
        Me.AllowDrop = True

        ' Widths 400, 300, 300 and 500 (before scaling) are for year, month, day and serial.
        ' TabIndex 1 to 5 moves focus across the row and then to TextBox5.
        TextBox1.Width = 400 * ScrRate2
        TextBox1.Height = 266.66666666666663 * ScrRate
        TextBox1.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        TextBox1.TabIndex = 1
        TextBox2.Width = 300 * ScrRate2
        TextBox2.Height = 266.66666666666663 * ScrRate
        TextBox2.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        TextBox2.TabIndex = 2
        TextBox3.Width = 300 * ScrRate2
        TextBox3.Height = 266.66666666666663 * ScrRate
        TextBox3.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        TextBox3.TabIndex = 3
        TextBox4.Width = 500 * ScrRate2
        TextBox4.Height = 266.66666666666663 * ScrRate
        TextBox4.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        TextBox4.TabIndex = 4
        TextBox5.Width = 1200 * ScrRate2
        TextBox5.Height = 266.66666666666663 * ScrRate
        TextBox5.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        TextBox5.TabIndex = 5

        ' Labels 0 to 3 are created fresh on every call and added to Paneltext9. Their zero
        ' Left/Top and placeholder text are overwritten further down.
        For i = 0 To 3
            Label1(i) = New System.Windows.Forms.Label()
            Label1(i).Name = "Label1(" & i & ")"
            Label1(i).Text = "Label1(" & i & ")"
            Label1(i).Visible = True
            Label1(i).Left = 0
            Label1(i).Top = 0
            Label1(i).Width = 500 * ScrRate2
            Label1(i).Font = New System.Drawing.Font("細明體", 9 * FontRate)
            Label1(i).Height = 266.66666666666663 * ScrRate
            Label1(i).TextAlign = ContentAlignment.MiddleLeft
            Paneltext9.Controls.Add(Label1(i))
        Next
        ' Each X equals the previous control's X plus its width, which forms one row: TextBox1, 年,
        ' TextBox2, 月, TextBox3, 日, 序號, TextBox4. At unit scale the X values are 3000, 3400, 3900,
        ' 4200, 4700, 5000, 5500 and 6000. This chain depends on the widths already being set
        ' above.
        TextBox1.Location = New System.Drawing.Point(3000 * ScrRate2, 266.66666666666663 * ScrRate)
        Label1(0).Location = New System.Drawing.Point(TextBox1.Location.X + TextBox1.Width, 266.66666666666663 * ScrRate)
        TextBox2.Location = New System.Drawing.Point(Label1(0).Location.X + Label1(0).Width, 266.66666666666663 * ScrRate)
        Label1(1).Location = New System.Drawing.Point(TextBox2.Location.X + TextBox2.Width, 266.66666666666663 * ScrRate)
        TextBox3.Location = New System.Drawing.Point(Label1(1).Location.X + Label1(1).Width, 266.66666666666663 * ScrRate)
        Label1(2).Location = New System.Drawing.Point(TextBox3.Location.X + TextBox3.Width, 266.66666666666663 * ScrRate)
        Label1(3).Location = New System.Drawing.Point(Label1(2).Location.X + Label1(2).Width, 266.66666666666663 * ScrRate)
        TextBox4.Location = New System.Drawing.Point(Label1(3).Location.X + Label1(3).Width, 266.66666666666663 * ScrRate)
        For i = 4 To 7
            Label1(i) = New System.Windows.Forms.Label()
            Label1(i).Name = "Label1(" & i & ")"
            Label1(i).Text = "Label1(" & i & ")"
            Label1(i).Visible = True
            Label1(i).Left = 0
            Label1(i).Top = 0
            ' Labels 4 to 7 stack at X 150. Since (i - 3) * 80 / 1080 * 7200 steps by 533.33,
            ' their Y values are 800, 1333.33, 1866.67 and 2400 at unit scale.
            Label1(i).Location = New System.Drawing.Point(150 * ScrRate2, (266.66666666666663 * ScrRate + (i - 3) * 80 / 1080 * 7200 * ScrRate))
            Label1(i).Width = 2900 * ScrRate2
            Label1(i).Font = New System.Drawing.Font("細明體", 9 * FontRate)
            Label1(i).Height = 266.66666666666663 * ScrRate
            Paneltext9.Controls.Add(Label1(i))
        Next
        ' Placed one row height below Label1(4), giving Y 1066.67 at unit scale. This must run
        ' after the loop has positioned Label1(4).
        TextBox5.Location = New System.Drawing.Point(Label1(4).Location.X, Label1(4).Location.Y + 266.66666666666663 * ScrRate)
        ' The row captions mean year, month, day and serial number. Only Label1(4) in the column
        ' gets text, asking for a YYYYMMDDXXXX code (year, month, day, four-digit serial); labels
        ' 5 to 7 stay blank.
        Label1(0).Text = "年"
        Label1(1).Text = "月"
        Label1(2).Text = "日"
        Label1(3).Text = "序號"
        Label1(4).Text = "移至年月日碼(格式YYYYMMDDXXXX)"
        Label1(5).Text = ""
        Label1(6).Text = ""
        Label1(7).Text = ""
        TextBox1.Text = ""
        TextBox2.Text = ""
        TextBox3.Text = ""
        TextBox4.Text = ""
        TextBox5.Text = ""
        TextBox1.Visible = True
        TextBox2.Visible = True
        TextBox3.Visible = True
        TextBox4.Visible = True
        TextBox5.Visible = True
        ' Cmd91 and Cmd92 (previous/next page) share the row at Y 800. Cmd94, Cmd95, Cmd906 and
        ' Cmd907 (previous/next record, cancel write-off with deletion, exit) sit one button
        ' height lower at X 3000, 4200, 5400 and 6600, and at 1200 wide each they abut.
        Cmd91.Name = "Cmd91"
        Cmd91.Visible = True
        Cmd91.Text = "上一頁"
        Cmd91.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Cmd91.Location = New System.Drawing.Point(3000 * ScrRate2, 800 * ScrRate)
        Cmd91.Height = 266.66666666666663 * ScrRate
        Cmd91.Width = 1200 * ScrRate2
        Cmd92.Name = "CMD92"
        Cmd92.Visible = True
        Cmd92.Text = "下一頁"
        Cmd92.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Cmd92.Location = New System.Drawing.Point(4200 * ScrRate2, 800 * ScrRate)
        Cmd92.Height = 266.66666666666663 * ScrRate
        Cmd92.Width = 1200 * ScrRate2
        Cmd93.Name = "CMD93"
        Cmd93.Visible = True
        Cmd93.Text = "直接搜尋"
        Cmd93.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        ' Cmd93 (direct search) is positioned relative to TextBox5, so TextBox5 must be placed
        ' first. At unit scale it lands at Y 1600.
        Cmd93.Location = New System.Drawing.Point(TextBox5.Location.X + 200 * ScrRate2, TextBox5.Location.Y + 533.3333333333333# * ScrRate)
        Cmd93.Height = 266.66666666666663 * ScrRate
        Cmd93.Width = 1200 * ScrRate2
        Cmd94.Name = "cmd94"
        Cmd94.Visible = True
        Cmd94.Text = "<上一筆"
        Cmd94.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        ' The second button row uses Cmd91.Height, which is assigned above. If this line ran
        ' before that assignment, the row would be offset by the button's earlier height.
        Cmd94.Location = New System.Drawing.Point(3000 * ScrRate2, 800 * ScrRate + Cmd91.Height)
        Cmd94.Height = 266.66666666666663 * ScrRate
        Cmd94.Width = 1200 * ScrRate2
        Cmd95.Name = "cmd95"
        Cmd95.Visible = True
        Cmd95.Text = "下一筆>"
        Cmd95.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Cmd95.Location = New System.Drawing.Point(4200 * ScrRate2, 800 * ScrRate + Cmd91.Height)
        Cmd95.Height = 266.66666666666663 * ScrRate
        Cmd95.Width = 1200 * ScrRate2
        Cmd906.Name = "CMD906"
        Cmd906.Visible = True
        Cmd906.Text = "解除沖轉(刪除)"
        Cmd906.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Cmd906.Location = New System.Drawing.Point(5400 * ScrRate2, 800 * ScrRate + Cmd91.Height)
        Cmd906.Height = 266.66666666666663 * ScrRate
        Cmd906.Width = 1200 * ScrRate2
        Cmd907.Name = "CMD907"
        Cmd907.Visible = True
        Cmd907.Text = "離開"
        Cmd907.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Cmd907.Location = New System.Drawing.Point(6600 * ScrRate2, 800 * ScrRate + Cmd91.Height)
        Cmd907.Height = 266.66666666666663 * ScrRate
        Cmd907.Width = 1200 * ScrRate2
        Dgd9.Visible = True
        ' The grid starts below both button rows, so the heights of Cmd91 and Cmd94 must already
        ' be set. Rows.Clear empties whatever the grid held from an earlier display.
        Dgd9.Location = New System.Drawing.Point(3000 * ScrRate2, 800 * ScrRate + Cmd94.Height + Cmd91.Height)
        Dgd9.Height = 2933.333333333333# * ScrRate
        Dgd9.Width = 5600 * ScrRate2
        Dgd9.Rows.Clear()
        ' Only TextBox5 accepts input. The disabled boxes' MaxLength values 4 + 2 + 2 + 4 add up
        ' to TextBox5's limit of 12, matching the YYYYMMDDXXXX layout.
        TextBox1.MaxLength = 4
        TextBox1.Enabled = False
        TextBox2.MaxLength = 2
        TextBox2.Enabled = False
        TextBox3.MaxLength = 2
        TextBox3.Enabled = False
        TextBox4.MaxLength = 4
        TextBox4.Enabled = False
        TextBox5.MaxLength = 12
        TextBox5.Enabled = True

        ' The picture box is left-aligned with TextBox5 and placed 3466.67 times ScrRate below
        ' TextBox5's top.
        ARPictureBox901.Width = 2400 * ScrRate2
        ARPictureBox901.Height = 2666.6666666666665# * ScrRate
        ARPictureBox901.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        ARPictureBox901.Left = TextBox5.Left
        ARPictureBox901.Top = TextBox5.Top + 3466.6666666666665# * ScrRate
        ARPictureBox901.Visible = True

    End Sub
End Class
