' Builds two accounts-receivable panels at runtime and runs the per-customer balance search on the
' first. PAN11 lays out Paneltext11 and PANARBALL lays out Paneltext13 in the same pattern: a
' stack of twelve labels in the shared Label1 array, a text box, a row of buttons, two grids, a
' picture box and a read-only total box. Every position and size is a design value scaled by
' ScrRate vertically, ScrRate2 horizontally and FontRate for fonts. Both methods refill the same
' Label1 slots, so Label1 always refers to the labels of whichever panel was built last. Clicking
' Cmd1103 reopens the recordsets, asks ARBalance for the customer's balances, sums them and shows
' the total beside Dgd11.
Option Strict Off

Imports ADODB
Imports System.Math
Partial Public Class ExpAR
    Inherits System.Windows.Forms.Form

    Sub PAN11()

        ' The form is pinned to the top-left corner, and the panel's Top and Left below are
        ' offsets from these zeroed values.
        Top = 0
        Left = 0

        With Paneltext11
            .AutoSize = True
            .Visible = True
            ' Vertical values are written on a 1080-high design and stretched to 7200 before
            ' ScrRate is applied. For example, 10/1080*7200 ≈ 66.7*ScrRate. Under Option Strict
            ' Off, the Double is rounded implicitly when it is stored in the Integer property.
            .Top = Top + 10 / 1080 * 7200 * ScrRate
            .Left = Left + 50 * ScrRate2
            .Height = 800 / 1080 * 7200 * ScrRate
            .Font = New Font("細明體", FontRate * 9)
        End With
        AutoScroll = True
        AllowDrop = True


        Dim I As Integer
        ' Slots 0-7 become a left-hand column of labels. Each new Label replaces the array entry,
        ' so labels a previous build added to another panel stay in that panel but are no longer
        ' reachable through Label1.
        For I = 0 To 7
            Label1(I) = New Label
            Label1(I).Name = "Label1(" & CStr(I) & ")"
            Label1(I).Text = "Label1(" & CStr(I) & ")"
            Label1(I).Visible = True
            Label1(I).Left = 0
            Label1(I).Top = 0
            ' The Location set here supersedes the Left/Top zeros above. The 40 offset is not
            ' scaled, while the row pitch is, so row I=1 sits at 40 + 533.3*ScrRate.
            Label1(I).Location = New Point(150 * ScrRate2, 40 + I * 80 / 1080 * 7200 * ScrRate)
            Label1(I).Width = 2250 * ScrRate2
            Label1(I).Font = New Font("細明體", FontRate * 9)
            Label1(I).Height = 40 / 1080 * 7200 * ScrRate
            Label1(I).TextAlign = ContentAlignment.MiddleLeft
            Paneltext11.Controls.Add(Label1(I))

        Next I

        ' Only the first two labels carry text. Slots 2-7 are blanked, but they still reserve rows
        ' that later controls are placed against.
        Label1(0).Text = "客戶代碼"
        Label1(1).Text = "本客戶應收帳款餘額加總"
        Label1(2).Text = ""
        Label1(3).Text = ""
        Label1(4).Text = ""
        Label1(5).Text = ""
        Label1(6).Text = ""
        Label1(7).Text = ""
        TextBox1101.Text = ""
        With TextBox1101
            .Visible = True
            .Width = 500 * ScrRate2
            .Height = 40 / 1080 * 7200 * ScrRate
            .Font = New Font("細明體", FontRate * 9)
            .TabIndex = 1
            ' The customer-code box starts at label 0's X and 240*ScrRate below it. This Y is also
            ' the shared row for the five buttons that follow.
            .Location = New Point(Label1(0).Location.X, Label1(0).Location.Y + 80 * 3 * ScrRate)
        End With
        With Cmd1101
            .Name = "cmd1101"
            .Visible = True
            .Text = "上一頁"
            .Font = New Font("細明體", FontRate * 9)
            ' The buttons start at 3000*ScrRate2 and step by 1200*ScrRate2, which equals their
            ' width, so the five buttons at 3000, 4200, 5400, 6600 and 7800 sit edge to edge.
            .Location = New Point(1000.0! * 3 * ScrRate2, TextBox1101.Location.Y)
            .Height = 40 / 1080 * 7200 * ScrRate
            .Width = 400 * 3 * ScrRate2
        End With

        With Cmd1102
            .Name = "cmd1102"
            .Visible = True
            .Text = "下一頁"
            .Font = New Font("細明體", FontRate * 9)
            .Location = New Point(1400.0! * 3 * ScrRate2, TextBox1101.Location.Y)
            .Height = 40 / 1080 * 7200 * ScrRate
            .Width = 400 * 3 * ScrRate2
        End With

        With Cmd1103
            .Name = "cmd1103"
            .Visible = True
            .Text = "步驟1.搜尋"
            .Font = New Font("細明體", FontRate * 9)
            .Location = New Point(1800.0! * 3 * ScrRate2, TextBox1101.Location.Y)
            .Height = 40 / 1080 * 7200 * ScrRate
            .Width = 400 * 3 * ScrRate2
        End With

        With Cmd1104
            .Name = "cmd1104"
            .Visible = True
            .Text = ""
            .Font = New Font("細明體", FontRate * 9)
            .Location = New Point(2200.0! * 3 * ScrRate2, TextBox1101.Location.Y)
            .Height = 40 / 1080 * 7200 * ScrRate
            .Width = 400 * 3 * ScrRate2
        End With


        With Cmd1105
            .Name = "CMD1105"
            .Visible = True
            .Text = "離開"
            .Font = New Font("細明體", FontRate * 9)
            .Location = New Point(2600.0! * 3 * ScrRate2, TextBox1101.Location.Y)
            .Height = 40 / 1080 * 7200 * ScrRate
            .Width = 400 * 3 * ScrRate2
        End With

        With Dgd11
            .Visible = True
            ' The grid starts one 80-unit row (533.3*ScrRate) below the button row. Its height is
            ' 750/2.5 = 300 units, which is 2000*ScrRate, and its width of 5600*ScrRate2 spans x
            ' 3000 to 8600.
            .Location = New Point(1000 * 3 * ScrRate2, TextBox1101.Location.Y + 80 / 1080 * 7200 * ScrRate)
            .Height = 750 / 2.5 / 1080 * 7200 * ScrRate
            .Width = 1400 * 4 * ScrRate2
            .Rows.Clear()
        End With

        With Dgd12
            .Visible = True
            ' The offset of 900/2.5 = 360 units (2400*ScrRate) leaves a gap of 400*ScrRate below
            ' Dgd11's 2000*ScrRate height.
            .Location = New Point(1000 * 3 * ScrRate2, Dgd11.Location.Y + 900 / 2.5 / 1080 * 7200 * ScrRate)
            .Height = 1100 / 2.5 / 1080 * 7200 * ScrRate
            .Width = 1400 * 4 * ScrRate2
            .Rows.Clear()
        End With

        ' Slots 8-11 hold the hint text placed 5*ScrRate2 to the right of Dgd11. They start one
        ' 40-unit step down (I-7 runs 1 to 4) and stay hidden until a search returns rows.
        For I = 8 To 11
            Label1(I) = New Label
            Label1(I).Name = "Label1(" & CStr(I) & ")"
            Label1(I).Text = "Label1(" & CStr(I) & ")"
            Label1(I).Visible = False
            Label1(I).Left = 0
            Label1(I).Top = 0
            Label1(I).Location = New Point(Dgd11.Location.X + Dgd11.Width + 5 * ScrRate2, Dgd11.Location.Y + 40 * (I - 7) / 1080 * 7200 * ScrRate)
            Label1(I).Width = 2000 * ScrRate2
            Label1(I).Font = New Font("細明體", FontRate * 9)
            Label1(I).Height = 40 / 1080 * 7200 * ScrRate
            Label1(I).TextAlign = ContentAlignment.MiddleLeft
            Paneltext11.Controls.Add(Label1(I))
        Next I

        Label1(8).Text = "步驟2滑鼠點選"
        Label1(9).Text = "欲查詢之應收"
        Label1(10).Text = "明細會出現在"
        Label1(11).Text = "下方表格內"

        With Label1101
            .Font = New Font("細明體", FontRate * 9)
            .Visible = True
            .Width = 5000 * ScrRate2
            .Text = ""
            .TextAlign = ContentAlignment.TopLeft
            ' Label1101 sits 10 units below Dgd11's bottom edge. It is cleared here and filled
            ' with the formatted total by the Cmd1103 click.
            .Location = New Point(Dgd11.Location.X, Dgd11.Location.Y + Dgd11.Height + 10 / 1080 * 7200 * ScrRate)
        End With

        ARPictureBox1101.Width = 2400 * ScrRate2
        ARPictureBox1101.Height = 400 / 1080 * 7200 * ScrRate
        ARPictureBox1101.Font = New Font("細明體", FontRate * 9)
        ARPictureBox1101.Left = TextBox1101.Left
        ' The picture box shares the text box's left edge and sits 520 units (≈3466.7*ScrRate)
        ' below it.
        ARPictureBox1101.Top = TextBox1101.Top + 520 / 1080 * 7200 * ScrRate
        ARPictureBox1101.Visible = True

        TextBox1102.Text = ""
        With TextBox1102
            .Visible = True
            .Width = 500 * 2 * ScrRate2
            .Height = 40 / 1080 * 7200 * ScrRate
            .Font = New Font("細明體", FontRate * 9)
            .TabIndex = 1
            ' The total box is disabled, so the user cannot type into it. The Cmd1103 handler
            ' writes the summed balance into it, right-aligned.
            .Enabled = False
            .TextAlign = HorizontalAlignment.Right
            ' Like TextBox1101, this box is offset from label 0 with ScrRate only, here
            ' 800*ScrRate.
            .Location = New Point(Label1(0).Location.X, Label1(0).Location.Y + 80 * 10 * ScrRate)
        End With

    End Sub

    Sub PANARBALL()

        ' PANARBALL repeats PAN11's layout on Paneltext13, with a taller upper grid and a second
        ' button row between the two grids.
        Top = 0
        Left = 0

        With Paneltext13
            .AutoSize = True
            .Visible = True
            .Top = Top + 10 / 1080 * 7200 * ScrRate
            .Left = Left + 50 * ScrRate2
            .Height = 800 / 1080 * 7200 * ScrRate
            .Font = New Font("細明體", FontRate * 9)
        End With
        AutoScroll = True
        AllowDrop = True

        Dim I As Integer
        For I = 0 To 7
            Label1(I) = New Label
            Label1(I).Name = "Label1(" & CStr(I) & ")"
            Label1(I).Text = "Label1(" & CStr(I) & ")"
            Label1(I).Visible = True
            Label1(I).Left = 0
            Label1(I).Top = 0
            Label1(I).Location = New Point(150 * ScrRate2, 40 + I * 80 / 1080 * 7200 * ScrRate)
            Label1(I).Width = 2250 * ScrRate2
            Label1(I).Font = New Font("細明體", FontRate * 9)
            Label1(I).Height = 40 / 1080 * 7200 * ScrRate
            Label1(I).TextAlign = ContentAlignment.MiddleLeft
            ' Running this after PAN11 repoints Label1(0)-(11) at these Paneltext13 labels. Any
            ' later code that touches Label1, including the Cmd1103 handler, then changes this
            ' panel instead.
            Paneltext13.Controls.Add(Label1(I))

        Next I

        Label1(0).Text = "客戶代碼"
        Label1(1).Text = "全部應收帳款餘額加總"
        Label1(2).Text = ""
        Label1(3).Text = ""
        Label1(4).Text = ""
        Label1(5).Text = ""
        Label1(6).Text = ""
        Label1(7).Text = ""
        TextBoxARBALL01.Text = ""
        With TextBoxARBALL01
            .Visible = True
            .Width = 500 * ScrRate2
            .Height = 40 / 1080 * 7200 * ScrRate
            .Font = New Font("細明體", FontRate * 9)
            .TabIndex = 1
            ' Unlike TextBox1101, the customer-code box on this panel is disabled, so nothing can
            ' be typed into it.
            .Enabled = False
            .Location = New Point(Label1(0).Location.X, Label1(0).Location.Y + 80 * 3 * ScrRate)
        End With

        With CmdARBALL01
            .Name = "CMDARBALL01"
            .Visible = True
            .Text = "上一頁"
            .Font = New Font("細明體", FontRate * 9)
            .Location = New Point(1000.0! * 3 * ScrRate2, TextBoxARBALL01.Location.Y)
            .Height = 40 / 1080 * 7200 * ScrRate
            .Width = 400 * 3 * ScrRate2
        End With

        With CmdARBALL02
            .Name = "CMDARBALL02"
            .Visible = True
            .Text = "下一頁"
            .Font = New Font("細明體", FontRate * 9)
            .Location = New Point(1400.0! * 3 * ScrRate2, TextBoxARBALL01.Location.Y)
            .Height = 40 / 1080 * 7200 * ScrRate
            .Width = 400 * 3 * ScrRate2
        End With

        With CmdARBALL03
            .Name = "CMDARBALL03"
            .Visible = True
            .Text = "步驟1.搜尋"
            .Font = New Font("細明體", FontRate * 9)
            .Location = New Point(1800.0! * 3 * ScrRate2, TextBoxARBALL01.Location.Y)
            .Height = 40 / 1080 * 7200 * ScrRate
            .Width = 400 * 3 * ScrRate2
        End With

        With CmdARBALL04
            .Name = "CMDARBALL04"
            .Visible = True
            .Text = ""
            .Font = New Font("細明體", FontRate * 9)
            .Location = New Point(2200.0! * 3 * ScrRate2, TextBoxARBALL01.Location.Y)
            .Height = 40 / 1080 * 7200 * ScrRate
            .Width = 400 * 3 * ScrRate2
        End With

        With CmdARBALL05
            .Name = "CMDARBALL05"
            .Visible = True
            .Text = "離開"
            .Font = New Font("細明體", FontRate * 9)
            .Location = New Point(2600.0! * 3 * ScrRate2, TextBoxARBALL01.Location.Y)
            .Height = 40 / 1080 * 7200 * ScrRate
            .Width = 400 * 3 * ScrRate2
        End With

        With DgdARBALL01
            .Visible = True
            .Location = New Point(1000 * 3 * ScrRate2, TextBoxARBALL01.Location.Y + 80 / 1080 * 7200 * ScrRate)
            ' The height is 1250/2.5 = 500 units, about 3333.3*ScrRate, which is taller than
            ' Dgd11.
            .Height = 1250 / 2.5 / 1080 * 7200 * ScrRate
            .Width = 1400 * 4 * ScrRate2
            .Rows.Clear()
        End With

        With DgdARBALL02
            .Visible = True
            ' The second grid starts 560 units (≈3733.3*ScrRate) below the first grid's top. The
            ' gap it leaves below the first grid is exactly filled by the 266.7*ScrRate-high
            ' buttons CmdARBALL06-08, which sit 3466.7*ScrRate down.
            .Location = New Point(1000 * 3 * ScrRate2, DgdARBALL01.Location.Y + 520 / 1080 * 7200 * ScrRate + 40 / 1080 * 7200 * ScrRate)
            .Height = 750 / 2.5 / 1080 * 7200 * ScrRate
            .Width = 1400 * 4 * ScrRate2
            .Rows.Clear()
        End With


        For I = 8 To 11
            Label1(I) = New Label
            Label1(I).Name = "Label1(" & CStr(I) & ")"
            Label1(I).Text = "Label1(" & CStr(I) & ")"
            Label1(I).Visible = False
            Label1(I).Left = 0
            Label1(I).Top = 0
            Label1(I).Location = New Point(DgdARBALL01.Location.X + DgdARBALL01.Width + 5 * ScrRate2, DgdARBALL01.Location.Y + 40 * (I - 7) / 1080 * 7200 * ScrRate)
            Label1(I).Width = 2000 * ScrRate2
            Label1(I).Font = New Font("細明體", FontRate * 9)
            Label1(I).Height = 40 / 1080 * 7200 * ScrRate
            Label1(I).TextAlign = ContentAlignment.MiddleLeft
            Paneltext13.Controls.Add(Label1(I))
        Next I

        ' The side labels are created hidden and left blank on this panel.
        Label1(8).Text = ""
        Label1(9).Text = ""
        Label1(10).Text = ""
        Label1(11).Text = ""


        ARPictureBoxARBALL01.Width = 2400 * ScrRate2
        ARPictureBoxARBALL01.Height = 400 / 1080 * 7200 * ScrRate
        ARPictureBoxARBALL01.Font = New Font("細明體", FontRate * 9)
        ARPictureBoxARBALL01.Left = TextBoxARBALL01.Left
        ARPictureBoxARBALL01.Top = TextBoxARBALL01.Top + 520 / 1080 * 7200 * ScrRate
        ARPictureBoxARBALL01.Visible = True

        TextBoxARBALL02.Text = ""
        With TextBoxARBALL02
            .Visible = True
            .Width = 500 * 2 * ScrRate2
            .Height = 40 / 1080 * 7200 * ScrRate
            .Font = New Font("細明體", FontRate * 9)
            .TabIndex = 1
            .Enabled = False
            .TextAlign = HorizontalAlignment.Right
            .Location = New Point(Label1(0).Location.X, Label1(0).Location.Y + 80 * 10 * ScrRate)
        End With

        With CmdARBALL06
            .Name = "CmdARBALL06"
            .Visible = True
            .Text = "上一頁"
            .Font = New Font("細明體", FontRate * 9)
            ' This second button row reuses the 3000/4200/5400 x-positions of the top row, aligned
            ' with the gap between the two grids.
            .Location = New Point(1000.0! * 3 * ScrRate2, DgdARBALL01.Location.Y + 520 / 1080 * 7200 * ScrRate)
            .Height = 40 / 1080 * 7200 * ScrRate
            .Width = 400 * 3 * ScrRate2
        End With

        With CmdARBALL07
            .Name = "CmdARBALL07"
            .Visible = True
            .Text = "下一頁"
            .Font = New Font("細明體", FontRate * 9)
            .Location = New Point(1400.0! * 3 * ScrRate2, DgdARBALL01.Location.Y + 520 / 1080 * 7200 * ScrRate)
            .Height = 40 / 1080 * 7200 * ScrRate
            .Width = 400 * 3 * ScrRate2
        End With

        With CmdARBALL08
            .Name = "CmdARBALL08"
            .Visible = True
            .Text = ""
            .Font = New Font("細明體", FontRate * 9)
            .Location = New Point(1800.0! * 3 * ScrRate2, DgdARBALL01.Location.Y + 520 / 1080 * 7200 * ScrRate)
            .Height = 40 / 1080 * 7200 * ScrRate
            .Width = 400 * 3 * ScrRate2
        End With


    End Sub


    Private Sub Cmd1103_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Cmd1103.MouseClick
        ' An empty customer code stops the search before any recordset is touched.
        If TextBox1101.Text = "" Then MsgBox("請輸入客戶代碼") : Exit Sub
        MADOPIMORETLE = TextBox1101.Text
        ' If Rs12 is open it is closed first. After this block RsOp12 can only be "N" when it
        ' started as "Y", and because the next If tests "Y", OpenRS12 runs on every click.
        If RsOp12 = "Y" Then
            Rs12.Close()
            Conn12.Close()
            RsOp12 = "N"
        Else
        End If

        If RsOp12 = "Y" Then
        Else
            Call OpenRS12() '開啟資料庫
        End If

        ' Rs15 and Conn15 are closed ahead of ARBalance. The Requery right after that call needs
        ' ARBalance to leave Rs15 open.
        If RsOp15 = "Y" Then
            Rs15.Close()
            Conn15.Close()
            RsOp15 = "N"
        Else
        End If
        Call ARBalance()
        KeyDo = ""
        Rs15.Requery()
        ' In ADO, EOF and BOF are both true only when the recordset is empty. That case clears and
        ' disables the grid and hides the hint labels and the total caption.
        If Rs15.EOF = True And Rs15.BOF = True Then
            MsgBox("本客戶無應收帳款餘額")
            Dgd11.Rows.Clear()
            Label1(8).Visible = False
            Label1(9).Visible = False
            Label1(10).Visible = False
            Label1(11).Visible = False
            Dgd11.Enabled = False
            Label1101.Text = "" : Label1101.Visible = False

        Else
            Label1(8).Visible = True
            Label1(9).Visible = True
            Label1(10).Visible = True
            Label1(11).Visible = True
            Dgd11.Enabled = True

            ' Dgd11In runs before the summing loop, which is why MoveFirst follows it: it puts the
            ' cursor back on the first row.
            Call Dgd11In()
            Rs15.MoveFirst()
            KeyDo = ""
            MDGD11UNINVATAR = 0
            ' The loop adds UNINVAMTAR for every row until MoveNext reaches EOF. For example, rows
            ' of 100 and 250.5 leave 350.5.
            Do Until KeyDo = "N"
                MDGD11UNINVATAR = Rs15("UNINVAMTAR").Value + MDGD11UNINVATAR
                Rs15.MoveNext()
                If Rs15.EOF = True Or Rs15.BOF = True Then
                    KeyDo = "N"
                    Exit Do
                End If
            Loop
            If MDGD11UNINVATAR = 0 Then
                MDGD11UNINVATAR = 0
            End If
            ' Under Option Strict Off, the Double is converted to text implicitly, so 350.5 shows
            ' as "350.5".
            TextBox1102.Text = MDGD11UNINVATAR

            ' "###,###,###.00" adds thousands separators and always shows two decimals. 1234567.8
            ' becomes "1,234,567.80", and 0 becomes ".00" because # prints no leading zero.
            Label1101.Text = "          本客戶應收帳款餘額加總            " & Format(MDGD11UNINVATAR, "###,###,###.00")
            Label1101.Visible = True
            ' The running sum is cleared after display, and it is also cleared before the loop, so
            ' each search starts from zero.
            MDGD11UNINVATAR = 0
        End If


    End Sub

End Class
