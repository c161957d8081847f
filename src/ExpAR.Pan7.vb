' Builds the Paneltext7 panel of the ExpAR form at run time and handles the input that follows
' from it. Pan7 sizes and places every control from ScrRate (heights and Y), ScrRate2 (widths and
' X) and FontRate (font size), and wires the three page buttons. CmdAR01_Click checks the typed
' date and batch, confirms that the batch database file exists and checks the user's rights, then
' hands control to PanHide, CallPiQtRcdFile and LodQtRcdSeek. The handlers share their state
' through form-level variables such as PKNO, DbsName, HaveMdb and ARAD. The text-box handlers use
' the sender's TabIndex to pick elements of the Text3 and Label3 arrays.
Option Strict Off
Option Explicit On

Imports ADODB
Partial Public Class ExpAR
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Moves the form to the top-left corner and lays out the panel in a fixed order, because later
    ''' positions are read from controls placed earlier. The layout starts with Label1, then Dgd7,
    ''' then Text1, then the CmdAR buttons.
    ''' </summary>
    Sub Pan7()
        Me.Top = 0
        Me.Left = 0
        Paneltext7.AutoSize = True
        Paneltext7.Visible = True
        Paneltext7.Top = Me.Top
        Paneltext7.Left = Me.Left
        ' 5333.333… equals 800/1080*7200. In the same way, the 266.666… used for row heights
        ' equals 40/1080*7200, the scale used for the labels further down.
        Paneltext7.Height = 5333.333333333333 * ScrRate
        Paneltext7.Font = New Font("細明體", FontRate * 9)
        Me.AutoScroll = True
        Me.AllowDrop = True
        Dim Cmdend As New System.Windows.Forms.Button '離開
        ' Each run creates new Label1(0..6) instances and adds them to the panel. The placeholder
        ' text is overwritten just below.
        For n As Integer = 0 To 6
            Label1(n) = New System.Windows.Forms.Label
            Label1(n).Name = "Label1(" & n & ")"
            Label1(n).Text = "Label1(" & n & ")"
            Label1(n).Visible = True
            Label1(n).Left = 0
            Label1(n).Top = 0
            ' Rows are 533.33*ScrRate apart after a 266.67*ScrRate top margin. For example, n=0
            ' gives Y=266.67*ScrRate and n=3 gives 266.67+1600=1866.67*ScrRate. The Point
            ' conversion rounds these doubles to whole pixels.
            Label1(n).Location = New System.Drawing.Point(150 * ScrRate2, 266.66666666666663 * ScrRate + n * 80 / 1080 * 7200 * ScrRate)
            Label1(n).Width = 2500 * ScrRate2
            Label1(n).Font = New Font("細明體", FontRate * 9)
            Label1(n).Height = 266.66666666666663 * ScrRate
            Label1(n).TextAlign = System.Drawing.ContentAlignment.MiddleLeft
            Paneltext7.Controls.Add(Label1(n))
        Next n
        Label1(0).Text = "請輸入客戶代碼"
        Label1(1).Text = "輸入沖轉日(YYYY/MM/DD)"
        ' The empty labels 2, 4, 5 and 6 still take up rows. CmdAR11 and CmdAR14 take their Y
        ' positions from Label1(2) and Label1(4).
        Label1(2).Text = ""
        Label1(3).Text = "銀行代碼(範圍:1100~1199)"
        Label1(4).Text = ""
        Label1(5).Text = ""
        Label1(6).Text = ""
        Cmd10.Name = "Cmd10"
        Cmd10.Visible = True
        Cmd10.Text = "上一頁"
        Cmd10.Font = New Font("細明體", FontRate * 9)
        Cmd10.Location = New System.Drawing.Point(3000 * ScrRate2, 200 * ScrRate)
        Cmd10.Height = 266.66666666666663 * ScrRate
        Cmd10.Width = 1200 * ScrRate2
        Paneltext7.Controls.Add(Cmd10)
        ' The page buttons are wired through AddHandler because they are configured here rather
        ' than by the designer.
        AddHandler Cmd10.Click, AddressOf Cmd10_Click
        Cmd11.Name = "Cmd11"
        Cmd11.Visible = True
        Cmd11.Text = "下一頁"
        Cmd11.Font = New Font("細明體", FontRate * 9)
        Cmd11.Location = New System.Drawing.Point(4200 * ScrRate2, 200 * ScrRate)
        Cmd11.Height = 266.66666666666663 * ScrRate
        Cmd11.Width = 1200 * ScrRate2
        Paneltext7.Controls.Add(Cmd11)
        AddHandler Cmd11.Click, AddressOf Cmd11_Click
        Cmdend.Name = "CmdEnd"
        Cmdend.Visible = True
        Cmdend.Text = "離開"
        Cmdend.Font = New Font("細明體", FontRate * 9)
        Cmdend.Location = New System.Drawing.Point(5400 * ScrRate2, 200 * ScrRate)
        Cmdend.Height = 266.66666666666663 * ScrRate
        Cmdend.Width = 1200 * ScrRate2
        Paneltext7.Controls.Add(Cmdend)
        AddHandler Cmdend.Click, AddressOf CmdEnd_Click
        Dgd7.Visible = True
        ' Both grids start visible but disabled and with no rows.
        Dgd7.Enabled = False
        Dgd7.Location = New System.Drawing.Point(3000 * ScrRate2, 466.66666666666663 * ScrRate)
        Dgd7.Height = 2400 * ScrRate
        Dgd7.Width = 5600 * ScrRate2
        Dgd7.Rows.Clear()
        For n As Integer = 7 To 8
            Label1(n) = New System.Windows.Forms.Label
            Label1(n).Name = "Label1(" & n & ")"
            Label1(n).Text = "Label1(" & n & ")"
            Label1(n).Visible = True
            Label1(n).Left = 0
            Label1(n).Top = 0
            ' These two labels sit 5*ScrRate2 to the right of Dgd7's right edge. For n=7 the Y
            ' offset from the grid is 266.67*ScrRate, and for n=8 it is 533.33*ScrRate.
            Label1(n).Location = New System.Drawing.Point(Dgd7.Location.X + Dgd7.Width + 5 * ScrRate2, Dgd7.Location.Y + (40 * (n - 6) / 1080 * 7200 * ScrRate))
            Label1(n).Width = 2000 * ScrRate2
            Label1(n).Font = New Font("細明體", FontRate * 9)
            Label1(n).Height = 266.66666666666663 * ScrRate
            Label1(n).TextAlign = System.Drawing.ContentAlignment.MiddleLeft
            Paneltext7.Controls.Add(Label1(n))
        Next n
        Label1(7).Text = "步驟2滑鼠左鍵選"
        Label1(8).Text = "欲沖轉之應收"
        For n As Integer = 0 To 2
            Text1(n) = New System.Windows.Forms.TextBox
            Text1(n).Name = "Text(" & n & ")"
            Text1(n).Text = ""
            Text1(n).Left = 0
            Text1(n).Top = 0
            Text1(n).Visible = True
            Text1(n).Width = 1500 * ScrRate2
            Text1(n).Height = 266.66666666666663 * ScrRate
            Text1(n).Font = New Font("細明體", FontRate * 9)
            ' TabIndex follows the array index (0 to 2). The key and mouse handlers below use
            ' TabIndex as an index into Text3 and Label3.
            Text1(n).TabIndex = n
            Paneltext7.Controls.Add(Text1(n))
        Next n
        ' Each text box sits one row height below its label. Text1(2) goes under Label1(3) rather
        ' than Label1(2).
        Text1(0).Location = New System.Drawing.Point(Label1(0).Location.X, Label1(0).Location.Y + 266.66666666666663 * ScrRate)
        Text1(1).Location = New System.Drawing.Point(Label1(1).Location.X, Label1(1).Location.Y + 266.66666666666663 * ScrRate)
        Text1(2).Location = New System.Drawing.Point(Label1(3).Location.X, Label1(3).Location.Y + 266.66666666666663 * ScrRate)
        ' The bank-code box, its label and the Dgd7 hint labels start hidden, so at first only the
        ' customer and date boxes show.
        Text1(2).Visible = False
        Label1(3).Visible = False
        Label1(7).Visible = False
        Label1(8).Visible = False
        CmdAR11.Visible = True
        ' The X position is 1200*ScrRate2 to the right of Label1(1). The Y position is one row
        ' below the empty Label1(2).
        CmdAR11.Location = New System.Drawing.Point(Label1(1).Location.X + 1200 * ScrRate2, Label1(2).Location.Y + 266.66666666666663 * ScrRate)
        CmdAR11.Text = "步驟1.查詢應收帳款餘額"
        CmdAR11.Font = New Font("細明體", FontRate * 9)
        CmdAR11.Width = 1500 * ScrRate2
        CmdAR11.Height = 266.66666666666663 * ScrRate
        ' Only the step-1 button starts visible. CmdAR12 through CmdAR15 are placed now but
        ' hidden.
        CmdAR12.Visible = False
        CmdAR12.Location = New System.Drawing.Point(CmdAR11.Location.X + 1200 * ScrRate2, 5333.333333333333 * ScrRate + 266.66666666666663 * ScrRate)
        CmdAR12.Text = "選擇沖轉"
        CmdAR12.Font = New Font("細明體", FontRate * 9)
        CmdAR12.Width = 1200 * ScrRate2
        CmdAR12.Height = 266.66666666666663 * ScrRate
        CmdAR13.Visible = False
        CmdAR13.Location = New System.Drawing.Point(CmdAR11.Location.X, 5333.333333333333 * ScrRate + 266.66666666666663 * ScrRate)
        CmdAR13.Text = "→"
        CmdAR13.Font = New Font("細明體", FontRate * 9)
        CmdAR13.Width = 1200 * ScrRate2
        CmdAR13.Height = 266.66666666666663 * ScrRate
        CmdAR14.Visible = False
        CmdAR14.Location = New System.Drawing.Point(Label1(1).Location.X + 1200 * ScrRate2, Label1(4).Location.Y + 266.66666666666663 * ScrRate)
        CmdAR14.Text = "步驟3.確定存檔"
        CmdAR14.Font = New Font("細明體", FontRate * 9)
        CmdAR14.Width = 1200 * ScrRate2
        CmdAR14.Height = 266.66666666666663 * ScrRate
        Cmd81.Name = "Cmd81"
        Cmd81.Visible = True
        Cmd81.Text = "上一頁"
        Cmd81.Font = New Font("細明體", FontRate * 9)
        ' Y = (200 + 2400 + 133.33)*ScrRate + Cmd10.Height. Cmd10.Height was already rounded to a
        ' whole number when it was set above.
        Cmd81.Location = New System.Drawing.Point(3000 * ScrRate2, 200 * ScrRate + Dgd7.Height + Cmd10.Height + (800 / 6 * ScrRate))
        Cmd81.Height = 266.66666666666663 * ScrRate
        Cmd81.Width = 1200 * ScrRate2
        Cmd82.Name = "cmd82"
        Cmd82.Visible = True
        Cmd82.Text = "下一頁"
        Cmd82.Font = New Font("細明體", FontRate * 9)
        Cmd82.Location = New System.Drawing.Point(4200 * ScrRate2, 200 * ScrRate + Dgd7.Height + Cmd10.Height + (800 / 6 * ScrRate))
        Cmd82.Height = 266.66666666666663 * ScrRate
        Cmd82.Width = 1200 * ScrRate2
        Cmd83.Name = "cmd83"
        Cmd83.Visible = True
        Cmd83.Text = "離開"
        Cmd83.Font = New Font("細明體", FontRate * 9)
        Cmd83.Location = New System.Drawing.Point(5400 * ScrRate2, 200 * ScrRate + Dgd7.Height + Cmd10.Height + (800 / 6 * ScrRate))
        Cmd83.Height = 266.66666666666663 * ScrRate
        Cmd83.Width = 1200 * ScrRate2
        Dgd8.Visible = True
        Dgd8.Enabled = False
        ' Dgd8 is stacked below Dgd7 and the Cmd81 row. The leading 30 is a fixed pixel offset
        ' that is not scaled.
        Dgd8.Location = New System.Drawing.Point(3000 * ScrRate2, 30 + Cmd10.Height + Dgd7.Height + Cmd81.Height + (800 / 6 * ScrRate))
        Dgd8.Height = 2933.333333333333 * ScrRate
        Dgd8.Width = 5600 * ScrRate2
        Dgd8.Rows.Clear()
        TextBox801.Visible = False
        ' TextBox801 and CmdAR15 sit to the right of Dgd8 and are hidden until they are needed.
        TextBox801.Location = New System.Drawing.Point(Dgd8.Location.X + Dgd8.Width + 5 * ScrRate2, Dgd8.Location.Y + 266.66666666666663 * ScrRate)
        TextBox801.Width = 1200 * ScrRate2
        TextBox801.Height = 266.66666666666663 * ScrRate
        TextBox801.Font = New Font("細明體", FontRate * 9)
        CmdAR15.Visible = False
        CmdAR15.Location = New System.Drawing.Point(TextBox801.Location.X, TextBox801.Location.Y + 266.66666666666663 * ScrRate)
        CmdAR15.Text = "儲存(更改數字)"
        CmdAR15.Font = New Font("細明體", FontRate * 9)
        CmdAR15.Width = 1200 * ScrRate2
        CmdAR15.Height = 266.66666666666663 * ScrRate
        ' These caps limit the customer code to 14 characters, the date to 10 (the YYYY/MM/DD
        ' form) and the bank code to 4.
        Text1(0).MaxLength = 14
        Text1(1).MaxLength = 10
        Text1(2).MaxLength = 4
        ARPictureBox701.Width = 2400 * ScrRate2
        ARPictureBox701.Height = 2666.6666666666665 * ScrRate
        ARPictureBox701.Font = New Font("細明體", FontRate * 9)
        ' This reads Text1(0)'s position after its Location was set, so the picture box follows
        ' the customer-code box.
        ARPictureBox701.Left = Text1(0).Left
        ARPictureBox701.Top = Text1(0).Top + (3466.6666666666665 * ScrRate)
        ARPictureBox701.Visible = True
    End Sub
    ''' <summary>
    ''' Validates the input, resolves the batch database path and checks rights before any loading
    ''' starts. Each failure shows a message and stops.
    ''' </summary>
    Private Sub CmdAR01_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs)
        HaveMdb = ""
        MTN = "N"
        OldPiDir = DistDir
        NewPiDir = DistDir
        ListChg = "1"
        PPINO = Trim(Text1(0).Text)
        ' The batch key joins the trimmed date-box text with the trimmed customer text. For
        ' example, "A01" and "123" give PKNO "A01123", so DbsName becomes OPKDIR & "A01123.MDB".
        PKNO = Trim(Text1(1).Text) + Trim(Text1(0).Text)
        PINO = Trim(Text1(0).Text)
        PageBeginItem = Trim(Text1(0).Text)
        ' Both conditions must hold: the hidden Text1(2) must parse as a date, and Text1(1) must
        ' be non-blank. Otherwise the method exits before touching any file.
        If IsDate(Text1(2).Text) And Trim(Text1(1).Text) <> "" Then
            MAdoOdrAcntARARDate = Text1(2).Text
            DbsName = OPKDIR & PKNO & ".MDB"
            ' Dir returns an empty string when no file matches, which is how a missing batch is
            ' detected.
            If Trim(Dir(DbsName)) = "" Then
                HaveMdb = "N"
            Else
                HaveMdb = "Y"
            End If
            If HaveMdb = "N" Then
                MsgBox("該批檔案不存在，請查明!!")
                Exit Sub
            End If
            ' Rights are checked in two steps: first the Menu9(4) flag must be "Y", then MAUT must
            ' be "3" or "4". Each level has its own message.
            If Trim(Menu9(4)) = "Y" Then
                If MAUT = "3" Or MAUT = "4" Then
                    Para = "NOCMB"
                    PRTFORM = "CAC"
                    If PRTFORM = "CAC" Then
                        If Para = "CMB" Then
                            Text = "應收帳款立帳計算 [多批裝箱單合併在一起算貨款] "
                        Else
                            Para = "NOCMB"
                            Text = "應收帳款立帳計算"
                        End If
                        ' The other panels are hidden before the record file is loaded and the
                        ' seek runs, in this order.
                        Call PanHide()
                        EXPALL.Visible = False
                        Call CallPiQtRcdFile()
                        Call LodQtRcdSeek()
                    End If
                Else
                    MsgBox("企業版以上才有 !")
                End If
            Else
                MsgBox("你沒有權力使用此功能")
            End If
        Else
            MsgBox("你所輸入的日期格式不符或批數沒填")
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' ARAD holds "Y" only while this handler runs, so code it calls can see the flag. It is
    ''' cleared again even when nothing was loaded.
    ''' </summary>
    Private Sub CmdAR02_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs)
        ARAD = "Y"
        ' A blank box skips the load entirely and leaves PageBeginItem unchanged.
        If Text1(3).Text = "" Then
        Else
            PageBeginItem = Trim(Text1(3).Text)
            Call CallPiQtRcdFile()
        End If
        ARAD = ""
    End Sub
    ''' <summary>
    ''' The local Text1 hides the form's Text1 array inside this handler and refers to the clicked
    ''' box. Its TabIndex selects which Text3 box to widen (700) and which previous box to narrow
    ''' (350).
    ''' </summary>
    Private Sub Text1_MouseClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs)
        Dim Text1 As System.Windows.Forms.TextBox = eventSender

        If Text1.TabIndex > 17 Then
            Text3(Text1.TabIndex).Width = 700
            Text3(Text1.TabIndex - 1).Width = 350
            Label3(Text1.TabIndex).Visible = True
            ' For TabIndex 18 to 22, Label3(TabIndex+24) is hidden and Label3(TabIndex+23) is
            ' shown. For example, 18 hides Label3(42) and shows Label3(41).
            If Text1.TabIndex <= 22 Then
                Label3(Text1.TabIndex + 24).Visible = False
                Label3(Text1.TabIndex + 23).Visible = True
            End If
            ' Above 22, all of Label3(17..22) are shown and Text3(17..22) are reset to the narrow
            ' width of 350.
            If Text1.TabIndex > 22 Then
                Label3(17).Visible = True
                Text3(17).Width = 350
                Label3(18).Visible = True
                Text3(18).Width = 350
                Label3(19).Visible = True
                Text3(19).Width = 350
                Label3(20).Visible = True
                Text3(20).Width = 350
                Label3(21).Visible = True
                Text3(21).Width = 350
                Label3(22).Visible = True
                Text3(22).Width = 350
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves focus between Text3 boxes by TabIndex. It also enforces the 75-character limit on note
    ''' lines at index 18 and above.
    ''' </summary>
    Private Sub Text1_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs)
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Text1 As System.Windows.Forms.TextBox = eventSender

        If Text1.TabIndex > 17 Then
            CHRTYPE = Trim(Text3(Text1.TabIndex).Text)
            Call ChrChk()
            ' ChrChk fills CCHI and CENG from CHRTYPE. On overflow the text is cut to CInt(75 -
            ' CCHI/2 - 1) characters. For example, CCHI=20 keeps 64, and CCHI=21 gives 63.5, which
            ' CInt rounds to even, 64.
            If CCHI + CENG > 75 Then
                MsgBox("你的附註條件行有超過 75 個字元的, 中文字是 2 個字元 !")
                Text3(Text1.TabIndex).Text = Mid(CHRTYPE, 1, CInt(75 - CCHI / 2 - 1))
                Text3(Text1.TabIndex).Refresh()
            End If
        End If
        ' Key code 13 (Enter) moves forward one box, widening the next and narrowing the current
        ' one. At index 47 or above it wraps to Text3(0).
        If KeyCode = 13 Then
            If Text1.TabIndex < 47 Then
                If Text1.Name = "Text" & Text1.TabIndex Then
                    If Text1.TabIndex > 16 Then
                        Text3(Text1.TabIndex + 1).Width = 700
                        Text3(Text1.TabIndex).Width = 350
                        If Text1.TabIndex <= 22 Then
                            Label3(Text1.TabIndex + 25).Visible = False
                            Label3(Text1.TabIndex + 24).Visible = True
                        End If
                    End If
                    Text3(Text1.TabIndex + 1).Focus()
                End If
            Else
                Text3(0).Focus()
            End If
        End If
        ' Key code 40 (Down arrow) steps forward like Enter. At index 47 or above it stays on
        ' Text3(47) instead of wrapping.
        If KeyCode = 40 Then
            If Text1.TabIndex < 47 Then
                If Text1.Name = "Text" & Text1.TabIndex Then
                    If Text1.TabIndex > 16 Then
                        Text3(Text1.TabIndex + 1).Width = 700
                        Text3(Text1.TabIndex).Width = 350
                        If Text1.TabIndex <= 22 Then
                            Label3(Text1.TabIndex + 25).Visible = False
                            Label3(Text1.TabIndex + 24).Visible = True
                        End If
                    End If
                    Text3(Text1.TabIndex + 1).Focus()
                End If
            Else
                Text3(47).Focus()
            End If
        End If
        ' Key code 38 (Up arrow) moves back one box. At index 0 it stays on Text3(0).
        If KeyCode = 38 Then
            If Text1.TabIndex > 0 Then
                If Text1.Name = "Text" & Text1.TabIndex Then
                    Text3(Text1.TabIndex - 1).Focus()
                End If
            Else
                Text3(0).Focus()
            End If
        End If
    End Sub

End Class
