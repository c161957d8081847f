' Builds the controls and values for a single-entry lookup screen on this form. FieldValueAdd9
' recreates seventeen text boxes and, depending on GG, either fills them from the current row of
' Rs34 or blanks them. PAN9 lays out Paneltext9: a date-and-serial entry row, a 12-character code
' box, paging and record buttons, the grid Dgd9 and PictureBox901. Sizes and positions are scaled
' by ScrRate (vertical) and ScrRate2 (horizontal), and fonts by FontRate. PAN9 places many
' controls relative to ones it has already sized, so the order of its steps matters.
Partial Public Class ExpAP
    Inherits System.Windows.Forms.Form

    Sub FieldValueAdd9()

        ' Each call assigns brand-new TextBox objects to Txt0 through Txt16, replacing whatever
        ' the fields held before. No Controls collection receives them here, and every one starts
        ' with empty text.
        Txt0 = New TextBox
        Txt0.Font = New Font("細明體", 9 * FontRate)
        With Txt0
            .Height = 20 * 20 * ScrRate
        End With

        Txt1 = New TextBox
        Txt1.Font = New Font("細明體", 9 * FontRate)
        With Txt1
            .Height = 20 * 20 * ScrRate
        End With
        Txt2 = New TextBox
        Txt2.Font = New Font("細明體", 9 * FontRate)
        With Txt2
            .Height = 20 * 20 * ScrRate
        End With

        Txt3 = New TextBox
        Txt3.Font = New Font("細明體", 9 * FontRate)
        With Txt3
            .Height = 20 * 20 * ScrRate
        End With
        Txt4 = New TextBox
        Txt4.Font = New Font("細明體", 9 * FontRate)
        With Txt4
            .Height = 20 * 20 * ScrRate
        End With
        Txt5 = New TextBox
        Txt5.Font = New Font("細明體", 9 * FontRate)
        With Txt5
            .Height = 20 * 20 * ScrRate
        End With
        Txt6 = New TextBox
        Txt6.Font = New Font("細明體", 9 * FontRate)
        With Txt6
            .Height = 20 * 20 * ScrRate
        End With
        Txt7 = New TextBox
        Txt7.Font = New Font("細明體", 9 * FontRate)
        With Txt7
            .Height = 20 * 20 * ScrRate
        End With
        Txt8 = New TextBox
        Txt8.Font = New Font("細明體", 9 * FontRate)
        With Txt8
            .Height = 20 * 20 * ScrRate
        End With
        Txt9 = New TextBox
        Txt9.Font = New Font("細明體", 9 * FontRate)
        With Txt9
            .Height = 20 * 20 * ScrRate
        End With
        Txt10 = New TextBox
        Txt10.Font = New Font("細明體", 9 * FontRate)
        With Txt10
            .Height = 20 * 20 * ScrRate
        End With
        Txt11 = New TextBox
        Txt11.Font = New Font("細明體", 9 * FontRate)
        With Txt11
            .Height = 20 * 20 * ScrRate
        End With
        Txt12 = New TextBox
        Txt12.Font = New Font("細明體", 9 * FontRate)
        With Txt12
            .Height = 20 * 20 * ScrRate
        End With
        Txt13 = New TextBox
        Txt13.Font = New Font("細明體", 9 * FontRate)
        With Txt13
            .Height = 20 * 20 * ScrRate
        End With
        Txt14 = New TextBox
        Txt14.Font = New Font("細明體", 9 * FontRate)
        With Txt14
            .Height = 20 * 20 * ScrRate
        End With
        Txt15 = New TextBox
        Txt15.Font = New Font("細明體", 9 * FontRate)
        With Txt15
            .Height = 20 * 20 * ScrRate
        End With
        Txt16 = New TextBox
        Txt16.Font = New Font("細明體", 9 * FontRate)
        With Txt16
            .Height = 20 * 20 * ScrRate
        End With

        ' GG "1" loads the current Rs34 row and GG "0" clears every box. Any other value leaves
        ' the boxes as freshly created, which is also empty.
        If GG = "1" Then
            ' ACCT4 and ARDATEPOSINO fall back to empty text when the field is DBNull. The other
            ' fields below are assigned directly.
            If IsDBNull(Rs34.Fields("ACCT4")) = False Then
                Txt1.Text = Rs34.Fields("ACCT4").Value
            Else
                Txt1.Text = ""
            End If
            If IsDBNull(Rs34.Fields("ARDATEPOSINO")) = False Then
                Txt0.Text = Rs34.Fields("ARDATEPOSINO").Value
            Else
                Txt0.Text = ""
            End If
            Txt10.Text = Rs34.Fields("ARDATE").Value
            ' The first two characters of the account code choose its label: "12" gives accounts
            ' receivable, "11" bank deposits and "22" accounts payable. Any other prefix,
            ' including the empty code from a null ACCT4, leaves Txt2 empty.
            If Mid(Txt1.Text, 1, 2) = "12" Then
                Txt2.Text = "應收帳款"
            Else
                If Mid(Txt1.Text, 1, 2) = "11" Then
                    Txt2.Text = "銀行存款"
                Else
                    If Mid(Txt1.Text, 1, 2) = "22" Then
                        Txt2.Text = "應付帳款"
                    End If
                End If
            End If

            Txt9.Text = Rs34.Fields("ARDATEP").Value
            Txt8.Text = Rs34.Fields("ARDATEA").Value
            Txt3.Text = Rs34.Fields("CODE").Value
            Txt4.Text = Rs34.Fields("SNME").Value
            Txt5.Text = Rs34.Fields("PINUMBER").Value
            Txt6.Text = Rs34.Fields("PKNO").Value
            ' The pattern always keeps two decimals and has no thousands separator. For example,
            ' 1234.5 becomes "1234.50" and 0 becomes "0.00".
            Txt7.Text = Format(Rs34.Fields("UNINVAMT").Value, "#########0.00")
            Txt7.TextAlign = HorizontalAlignment.Right
            Txt11.Text = Rs34.Fields("UNINVAMTARNO").Value
            Txt12.Text = Rs34.Fields("ITMREC").Value
            Txt13.Text = Rs34.Fields("WATERNO").Value
            Txt14.Text = Rs34.Fields("WATERITMREC").Value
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
    Sub PAN9()
        Dim i As Integer
        ' Inside the form, Top and Left are the form's own properties, so the form moves to the
        ' screen origin. The panel then copies these zeros.
        Top = 0 '移位置
        Left = 0
        Paneltext9.AutoSize = True
        Paneltext9.Visible = True
        Paneltext9.Top = Top
        Paneltext9.Left = Left
        ' The factor 20 * 40 / 3 (about 266.67) is the row height used throughout this method.
        ' With ScrRate = 0.03, one row is 8 pixels after conversion to Integer.
        Paneltext9.Height = 20 * 20 * 40 / 3 * ScrRate
        Paneltext9.Font = New Font("細明體", 9 * FontRate)
        Me.AutoScroll = True
        Me.AllowDrop = True
        TextBox1.Width = 20 * 20 * ScrRate2
        TextBox1.Height = 20 * 40 / 3 * ScrRate
        TextBox1.Font = New Font("細明體", 9 * FontRate)
        TextBox1.TabIndex = 1
        TextBox2.Width = 15 * 20 * ScrRate2
        TextBox2.Height = 20 * 40 / 3 * ScrRate
        TextBox2.Font = New Font("細明體", 9 * FontRate)
        TextBox2.TabIndex = 2
        TextBox3.Width = 15 * 20 * ScrRate2
        TextBox3.Height = 20 * 40 / 3 * ScrRate
        TextBox3.Font = New Font("細明體", 9 * FontRate)
        TextBox3.TabIndex = 3
        TextBox4.Width = 25 * 20 * ScrRate2
        TextBox4.Height = 20 * 40 / 3 * ScrRate
        TextBox4.Font = New Font("細明體", 9 * FontRate)
        TextBox4.TabIndex = 4
        TextBox5.Width = 60 * 20 * ScrRate2
        TextBox5.Height = 20 * 40 / 3 * ScrRate
        TextBox5.Font = New Font("細明體", 9 * FontRate)
        TextBox5.TabIndex = 5
        ' Label1 must already hold slots 0 through 7. Each call adds eight new Label objects to
        ' Paneltext9.
        For i = 0 To 3
            Label1(i) = New Label
            Label1(i).Name = "Label1(" + CStr(i) + ")"
            Label1(i).Text = "Label1(" + CStr(i) + ")"
            Label1(i).Visible = True
            Label1(i).Left = 0
            Label1(i).Top = 0
            ' Widths are set before any positioning because the chain below reads each control's
            ' Width to place the next one.
            Label1(i).Width = 25 * 20 * ScrRate2
            Label1(i).Font = New Font("細明體", 9 * FontRate)
            Label1(i).Height = 20 * 40 / 3 * ScrRate
            Label1(i).TextAlign = ContentAlignment.MiddleLeft
            Paneltext9.Controls.Add(Label1(i))
        Next
        ' Each control starts where the previous one ends. In ScrRate2 units: TextBox1 at 3000
        ' (width 400), year label 3400 (500), TextBox2 3900 (300), month label 4200, TextBox3
        ' 4700, day label 5000, serial label 5500, TextBox4 6000.
        TextBox1.Location = New Point(150 * 20 * ScrRate2, 20 * 40 / 3 * ScrRate)
        Label1(0).Location = New Point(TextBox1.Location.X + TextBox1.Width, 20 * 40 / 3 * ScrRate)
        TextBox2.Location = New Point(Label1(0).Location.X + Label1(0).Width, 20 * 40 / 3 * ScrRate)
        Label1(1).Location = New Point(TextBox2.Location.X + TextBox2.Width, 20 * 40 / 3 * ScrRate)
        TextBox3.Location = New Point(Label1(1).Location.X + Label1(1).Width, 20 * 40 / 3 * ScrRate)
        Label1(2).Location = New Point(TextBox3.Location.X + TextBox3.Width, 20 * 40 / 3 * ScrRate)
        Label1(3).Location = New Point(Label1(2).Location.X + Label1(2).Width, 20 * 40 / 3 * ScrRate)
        TextBox4.Location = New Point(Label1(3).Location.X + Label1(3).Width, 20 * 40 / 3 * ScrRate)
        For i = 4 To 7
            Label1(i) = New Label
            Label1(i).Name = "Label1(" + CStr(i) + ")"
            Label1(i).Text = "Label1(" + CStr(i) + ")"
            Label1(i).Visible = True
            Label1(i).Left = 0
            Label1(i).Top = 0
            ' The vertical offset is one row plus (i - 3) * 533.33 * ScrRate. With ScrRate = 1,
            ' Label1(4) sits at about 800, and each later label sits 533 lower.
            Label1(i).Location = New Point(150 * ScrRate2, CInt(20 * 40 / 3 * ScrRate + (i - 3) * 80 / 1080 * 7200 * ScrRate))
            Label1(i).Width = 145 * 20 * ScrRate2
            Label1(i).Font = New Font("細明體", 9 * FontRate)
            Label1(i).Height = 20 * 40 / 3 * ScrRate
            Paneltext9.Controls.Add(Label1(i))
        Next
        ' TextBox5 sits one row below Label1(4), whose text names the YYYYMMDDXXXX code format.
        ' This location must be set before Cmd93 and PictureBox901, which are positioned from it.
        TextBox5.Location = New Point(Label1(4).Location.X, Label1(4).Location.Y + 20 * 40 / 3 * ScrRate)
        Label1(0).Text = "年"
        Label1(1).Text = "月"
        Label1(2).Text = "日"
        Label1(3).Text = "序號"
        Label1(4).Text = "移至年月日碼(格式YYYYMMDDXXXX)"
        Label1(5).Text = ""
        Label1(6).Text = ""
        Label1(7).Text = ""

        TextBox1.Text = "" '民國年月
        TextBox2.Text = ""
        TextBox3.Text = ""
        TextBox4.Text = "" '序號
        TextBox5.Text = "" '條碼
        TextBox1.Visible = True
        TextBox2.Visible = True
        TextBox3.Visible = True
        TextBox4.Visible = True
        TextBox5.Visible = True
        Cmd91.Name = "Cmd91"
        Cmd91.Visible = True
        Cmd91.Text = "上一頁"
        Cmd91.Font = New Font("細明體", 9 * FontRate)
        ' Cmd91 and Cmd92 share one row at x = 3000 and 4200 (ScrRate2 units). Because each button
        ' is 1200 wide, the two buttons touch.
        Cmd91.Location = New Point(150 * 20 * ScrRate2, 40 * 20 * ScrRate)
        Cmd91.Height = 20 * 40 / 3 * ScrRate
        Cmd91.Width = 60 * 20 * ScrRate2
        Cmd92.Name = "CMD92"
        Cmd92.Visible = True
        Cmd92.Text = "下一頁"
        Cmd92.Font = New Font("細明體", 9 * FontRate)
        Cmd92.Location = New Point(210 * 20 * ScrRate2, 40 * 20 * ScrRate)
        Cmd92.Height = 20 * 40 / 3 * ScrRate
        Cmd92.Width = 60 * 20 * ScrRate2
        Cmd93.Name = "CMD93"
        Cmd93.Visible = True
        Cmd93.Text = "直接搜尋"
        Cmd93.Font = New Font("細明體", 9 * FontRate)
        ' Cmd93 is offset 200 units right of TextBox5 and two rows below it.
        Cmd93.Location = New Point(TextBox5.Location.X + 10 * 20 * ScrRate2, CInt(TextBox5.Location.Y + 40 * 40 / 3 * ScrRate))
        Cmd93.Height = 20 * 40 / 3 * ScrRate
        Cmd93.Width = 60 * 20 * ScrRate2
        Cmd94.Name = "cmd94"
        Cmd94.Visible = True
        Cmd94.Text = "<上一筆"
        Cmd94.Font = New Font("細明體", 9 * FontRate)
        ' The second button row is one Cmd91 height lower, so Cmd91.Height must be set first.
        ' Cmd94, Cmd95, Cmd906 and Cmd907 sit 1200 apart at 3000, 4200, 5400 and 6600.
        Cmd94.Location = New Point(150 * 20 * ScrRate2, 40 * 20 * ScrRate + Cmd91.Height)
        Cmd94.Height = 20 * 40 / 3 * ScrRate
        Cmd94.Width = 60 * 20 * ScrRate2
        Cmd95.Name = "cmd95"
        Cmd95.Visible = True
        Cmd95.Text = "下一筆>"
        Cmd95.Font = New Font("細明體", 9 * FontRate)
        Cmd95.Location = New Point(210 * 20 * ScrRate2, 40 * 20 * ScrRate + Cmd91.Height)
        Cmd95.Height = 20 * 40 / 3 * ScrRate
        Cmd95.Width = 60 * 20 * ScrRate2

        Cmd906.Name = "CMD906"
        Cmd906.Visible = True
        Cmd906.Text = "解除沖轉(刪除)"
        Cmd906.Font = New Font("細明體", 9 * FontRate)
        Cmd906.Location = New Point(270 * 20 * ScrRate2, 40 * 20 * ScrRate + Cmd91.Height)
        Cmd906.Height = 20 * 40 / 3 * ScrRate
        Cmd906.Width = 60 * 20 * ScrRate2

        Cmd907.Name = "CMD907"
        Cmd907.Visible = True
        Cmd907.Text = "離開"
        Cmd907.Font = New Font("細明體", 9 * FontRate)
        Cmd907.Location = New Point(330 * 20 * ScrRate2, 40 * 20 * ScrRate + Cmd91.Height)
        Cmd907.Height = 20 * 40 / 3 * ScrRate
        Cmd907.Width = 60 * 20 * ScrRate2
        Dgd9.Visible = True

        ' Dgd9 starts below both button rows, because its Y adds the heights of Cmd94 and Cmd91.
        ' It is 11 rows tall and 5600 units wide, and its existing rows are removed.
        Dgd9.Location = New Point(150 * 20 * ScrRate2, 40 * 20 * ScrRate + Cmd94.Height + Cmd91.Height)
        Dgd9.Height = 11 * 20 * 40 / 3 * ScrRate
        Dgd9.Width = 280 * 20 * ScrRate2
        Dgd9.Rows.Clear()

        ' The four split boxes take 4 + 2 + 2 + 4 = 12 characters, matching TextBox5's limit. Only
        ' TextBox5 is enabled for typing; the others are display-only.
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

        ' The picture box is 2400 units wide, left-aligned with TextBox5, and placed 13 rows
        ' (about 3467 * ScrRate) below TextBox5's top.
        PictureBox901.Width = 6 * 20 * 20 * ScrRate2
        PictureBox901.Height = 20 * 20 * 20 / 3 * ScrRate
        PictureBox901.Font = New Font("細明體", 9 * FontRate)
        PictureBox901.Left = TextBox5.Left
        PictureBox901.Top = CInt(TextBox5.Top + 13 * 20 * 40 / 3 * ScrRate)
        PictureBox901.Visible = True
    End Sub
End Class
