' Builds a scrollable editing panel of 50 captioned text boxes on the ExpOdrP form the first time
' it runs, then fills the boxes from the current record of Rs6 on every run. Control creation is
' guarded by the shared Text3ControlAdd flag, so the Label3 and Text3 arrays are filled once and
' later calls only recaption and reload them. The text boxes feed Text3_KeyDown and
' Text3_MouseClick, and the panel's save button routes to BtnSave_Click. Rs6 must be on a row, and
' Label3 and Text3 must accept indices 0 to 49, before the call.
Option Strict Off
Option Explicit On
Imports ADODB
Partial Public Class ExpOdrP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Container for all dynamically built controls; its AutoScroll and the form's own scrolling
    ''' let the 25 rows grow past the visible height.
    ''' </summary>
    Friend WithEvents PanText3 As System.Windows.Forms.Panel

    ''' <summary>
    ''' Shows the panel and loads it; can be called repeatedly because control creation is skipped
    ''' once Text3ControlAdd is "N".
    ''' </summary>
    Sub PanTex3ConTrolAdd()
        Dim NewOne As Label
        Dim NewOne2 As Label
        Dim NewOne3 As TextBox
        Dim NewOne4 As TextBox
        ' Hides CmdDo while the panel is shown; nothing in this method makes it visible again.
        CmdDo.Visible = False
        Me.AutoSize = False
        Me.AutoScroll = True
        ' Multiplying zero by ScrRate pins the form to the top-left corner; ScrRate scales
        ' vertical sizes and ScrRate2 horizontal ones throughout.
        Me.Top = ScrRate * 0
        Me.Left = ScrRate2 * 0
        Me.Height = ScrRate * 9000
        Me.Width = ScrRate2 * 10000
        PanText3.AutoSize = False
        PanText3.AutoScroll = True
        PanText3.Visible = True
        PanText3.Top = Me.Top
        ' The panel shares the form's top, which is 0 here, and is shifted right by 1500 scaled
        ' units, leaving a strip of the form uncovered on the left.
        PanText3.Left = Me.Left + ScrRate2 * 15 * 100
        PanText3.Height = ScrRate * 8500
        PanText3.Width = ScrRate2 * 9000
        PanText3.BorderStyle = BorderStyle.FixedSingle
        PanText3.BackColor = Color.Azure
        ' Text3ControlAdd works as a run-once latch: any value other than "N" builds the controls
        ' and wires their handlers, and it is then set to "N" so repeated calls neither duplicate
        ' controls nor stack event handlers.
        If Text3ControlAdd <> "N" Then
            Dim SaveBtn As New Button
            Dim i As Integer
            SaveBtn.Name = "BtnSave"
            SaveBtn.Visible = True
            SaveBtn.AutoSize = True
            SaveBtn.Text = "修改完您要改的資料後請點此存檔"
            SaveBtn.Font = New System.Drawing.Font("細明體", FontRate * 9)
            SaveBtn.Top = 0
            SaveBtn.Left = ScrRate * 1500
            SaveBtn.Width = ScrRate2 * 7000
            SaveBtn.ForeColor = Color.Blue
            PanText3.Controls.Add(SaveBtn)
            AddHandler SaveBtn.Click, AddressOf BtnSave_Click
            ' Each pass builds one row of two label/text pairs: the left pair at index i (0–24)
            ' and the right pair at i+25 (25–49), so 25 passes fill 50 entries in both Label3 and
            ' Text3.
            For i = 0 To 24
                NewOne = New Label
                NewOne2 = New Label
                NewOne3 = New TextBox
                NewOne4 = New TextBox
                NewOne.Name = "Label" & Trim(Str(i))
                NewOne.Text = "Label" & Trim(Str(i))
                NewOne.Visible = True
                ' Rows are 275 scaled units tall and start 30 below the panel top; with ScrRate 1
                ' and a panel top of 0, row 2 lands at 30 + 2*275 = 580.
                NewOne.Top = PanText3.Top + 30 + ScrRate * i * 275
                NewOne.Left = 0
                NewOne.Height = ScrRate * 275
                NewOne.Width = ScrRate2 * 1000
                NewOne.Font = New System.Drawing.Font("細明體", FontRate * 8)
                Label3(i) = NewOne
                PanText3.Controls.Add(NewOne)
                NewOne3.Name = "Text" & Trim(Str(i))
                NewOne3.Text = ""
                NewOne3.Visible = True
                NewOne3.Top = PanText3.Top + 30 + ScrRate * i * 275
                ' Columns sit at 0, 1000, 4000 and 5000 scaled units; each label is 1000 wide and
                ' each box 3000 wide, so the columns abut without overlapping.
                NewOne3.Left = ScrRate2 * 1000
                NewOne3.Height = ScrRate * 275
                NewOne3.Width = ScrRate2 * 3000
                NewOne3.Font = New System.Drawing.Font("細明體", FontRate * 8)
                ' TabIndex equals the array index, so Tab walks down the left column (0–24) before
                ' moving to the right column (25–49).
                NewOne3.TabIndex = i
                Text3(i) = NewOne3
                NewOne2.Name = "Label" & Trim(Str(i + 25))
                NewOne2.Text = "Label" & Trim(Str(i + 25))
                NewOne2.Visible = True
                NewOne2.Top = PanText3.Top + 30 + ScrRate * i * 275
                NewOne2.Height = ScrRate * 275
                NewOne2.Left = ScrRate2 * 4000
                NewOne2.Width = ScrRate2 * 1000
                NewOne2.Font = New System.Drawing.Font("細明體", FontRate * 8)
                Label3(i + 25) = NewOne2
                PanText3.Controls.Add(NewOne2)
                NewOne4.Name = "Text" & Trim(Str(i + 25))
                NewOne4.Text = ""
                NewOne4.TabIndex = i + 25
                NewOne4.Visible = True
                NewOne4.Top = PanText3.Top + 30 + ScrRate * i * 275
                NewOne4.Height = ScrRate * 275
                NewOne4.Left = ScrRate2 * 5000
                NewOne4.Width = ScrRate2 * 3000
                NewOne4.Font = New System.Drawing.Font("細明體", FontRate * 9)
                Text3(i + 25) = NewOne4
                PanText3.Controls.Add(NewOne3)
                ' Both columns share the same KeyDown and MouseClick handlers, so those handlers
                ' receive events from all 50 boxes.
                AddHandler NewOne3.KeyDown, AddressOf Text3_KeyDown
                AddHandler NewOne3.MouseClick, AddressOf Text3_MouseClick
                PanText3.Controls.Add(NewOne4)
                AddHandler NewOne4.KeyDown, AddressOf Text3_KeyDown
                AddHandler NewOne4.MouseClick, AddressOf Text3_MouseClick
            Next
            Text3ControlAdd = "N"
        End If
        ' Captions are reassigned outside the latch on every call, so they are set even when the
        ' controls were built on an earlier call.
        Label3(0).Text = "工廠代碼"
        Label3(1).Text = "工廠簡名"
        ' Index 2 is captioned for its field only for case types ST and RT; for any other case its
        ' caption changes and its box is blanked below.
        If CaseType = "ST" Or CaseType = "RT" Then
            Label3(2).Text = "訂單別號"
        Else
            Label3(2).Text = "無用途"
        End If
        Label3(3).Text = "下單日期"
        Label3(4).Text = "交貨日期"
        Label3(5).Text = "訂單金額"
        Label3(6).Text = "幣別"
        Label3(7).Text = "折扣%"
        Label3(8).Text = "金額折扣"
        Label3(9).Text = "預付貨款"
        Label3(10).Text = "發票開%"
        Label3(11).Text = "稅金"
        Label3(12).Text = "扣款名目A"
        Label3(13).Text = "扣款金額A"
        Label3(14).Text = "扣款名目B"
        Label3(15).Text = "扣款金額B"
        Label3(16).Text = "補款名目A"
        Label3(17).Text = "補款金額A"
        Label3(18).Text = "補款名目B"
        Label3(19).Text = "補款金額B"
        ' Captions 20 to 22 together spell one note about remark length across three labels; its
        ' 75 matches the MaxLength set on the remark boxes.
        Label3(20).Text = "附註每行75"
        Label3(21).Text = "碼,中文只"
        Label3(22).Text = "能輸37個字"
        Label3(23).Text = "附註 4行 "
        Label3(24).Text = "附註 5行 "
        Label3(25).Text = "附註 6行 "
        Label3(26).Text = "附註 7行 "
        Label3(27).Text = "附註 8行 "
        Label3(28).Text = "附註 9行 "
        Label3(29).Text = "附註10行 "
        Label3(30).Text = "附註11行 "
        Label3(31).Text = "附註12行 "
        Label3(32).Text = "附註13行 "
        Label3(33).Text = "附註14行 "
        Label3(34).Text = "附註15行 "
        Label3(35).Text = "附註16行 "
        Label3(36).Text = "附註17行 "
        Label3(37).Text = "附註18行 "
        Label3(38).Text = "附註19行 "
        Label3(39).Text = "附註20行 "
        Label3(40).Text = "附註21行 "
        Label3(41).Text = "附註22行 "
        Label3(42).Text = "附註23行 "
        Label3(43).Text = "附註24行 "
        Label3(44).Text = "附註25行 "
        Label3(45).Text = "附註26行 "
        Label3(46).Text = "附註27行 "
        Label3(47).Text = "附註28行 "
        Label3(48).Text = "附註29行 "
        Label3(49).Text = "附註30行 "
        ' Field values go straight into Text; Option Strict Off lets numeric and date values
        ' convert to strings implicitly.
        Text3(0).Text = Rs6.Fields("CODE").Value
        Text3(1).Text = Rs6.Fields("SNME").Value
        If CaseType = "ST" Or CaseType = "RT" Then
            Text3(2).Text = Rs6.Fields("ODRNBR").Value
        Else
            Text3(2).Text = ""
        End If
        ' 12/30/1899 is the zero value of ADO/OLE dates and is treated as unset; in that case the
        ' box takes Text80's text (and Text81's for the delivery date) instead.
        If Rs6.Fields("ODRDTE").Value <> #12/30/1899# Then
            Text3(3).Text = Rs6.Fields("ODRDTE").Value
        Else
            Text3(3).Text = Text80.Text
        End If
        If Rs6.Fields("DELDTE").Value <> #12/30/1899# Then
            Text3(4).Text = Rs6.Fields("DELDTE").Value
        Else
            Text3(4).Text = Text81.Text
        End If
        Text3(5).Text = Rs6.Fields("ODRAMT").Value
        ' A blank currency code falls back by Version: "CN" gives RMB, and any other value gives
        ' NT$.
        If Trim(Rs6.Fields("CDLR").Value) = "" Then
            If Version = "CN" Then
                Text3(6).Text = "RMB"
            Else
                Text3(6).Text = "NT$"
            End If
        Else
            Text3(6).Text = Rs6.Fields("CDLR").Value
        End If
        Text3(7).Text = Rs6.Fields("DSCNT").Value
        Text3(8).Text = Rs6.Fields("DSCNTAMT").Value
        Text3(9).Text = Rs6.Fields("ADVAMT").Value
        ' A zero percent together with a blank TAXMARK is treated as a never-filled record and
        ' shows 100; if TAXMARK has any text, a stored 0 is kept. For example, UNPCNT 0 with
        ' TAXMARK "" shows 100, while UNPCNT 0 with TAXMARK "Y" shows 0.
        If Rs6.Fields("UNPCNT").Value = 0 And Trim(Rs6.Fields("TAXMARK").Value) = "" Then
            Text3(10).Text = 100
        Else
            Text3(10).Text = Rs6.Fields("UNPCNT").Value
        End If
        ' The same rule applies to tax: Mtax is used only when the percent is 0 and TAXMARK is
        ' also blank.
        If Rs6.Fields("TAXPCNT").Value = 0 And Trim(Rs6.Fields("TAXMARK").Value) = "" Then
            Text3(11).Text = Mtax
        Else
            Text3(11).Text = Rs6.Fields("TAXPCNT").Value
        End If
        Text3(12).Text = Rs6.Fields("INARMK").Value
        Text3(13).Text = Rs6.Fields("OTINA").Value
        Text3(14).Text = Rs6.Fields("INBRMK").Value
        Text3(15).Text = Rs6.Fields("OTINB").Value
        Text3(16).Text = Rs6.Fields("OUTARMK").Value
        Text3(17).Text = Rs6.Fields("OTOUTA").Value
        Text3(18).Text = Rs6.Fields("OUTBRMK").Value
        Text3(19).Text = Rs6.Fields("OTOUTB").Value
        ' Remark fields RMK01 to RMK30 map in order to boxes 20 to 49, so the box index is the
        ' remark number plus 19.
        Text3(20).Text = Rs6.Fields("RMK01").Value
        Text3(21).Text = Rs6.Fields("RMK02").Value
        Text3(22).Text = Rs6.Fields("RMK03").Value
        Text3(23).Text = Rs6.Fields("RMK04").Value
        Text3(24).Text = Rs6.Fields("RMK05").Value
        Text3(25).Text = Rs6.Fields("RMK06").Value
        Text3(26).Text = Rs6.Fields("RMK07").Value
        Text3(27).Text = Rs6.Fields("RMK08").Value
        Text3(28).Text = Rs6.Fields("RMK09").Value
        Text3(29).Text = Rs6.Fields("RMK10").Value
        Text3(30).Text = Rs6.Fields("RMK11").Value
        Text3(31).Text = Rs6.Fields("RMK12").Value
        Text3(32).Text = Rs6.Fields("RMK13").Value
        Text3(33).Text = Rs6.Fields("RMK14").Value
        Text3(34).Text = Rs6.Fields("RMK15").Value
        Text3(35).Text = Rs6.Fields("RMK16").Value
        Text3(36).Text = Rs6.Fields("RMK17").Value
        Text3(37).Text = Rs6.Fields("RMK18").Value
        Text3(38).Text = Rs6.Fields("RMK19").Value
        Text3(39).Text = Rs6.Fields("RMK20").Value
        Text3(40).Text = Rs6.Fields("RMK21").Value
        Text3(41).Text = Rs6.Fields("RMK22").Value
        Text3(42).Text = Rs6.Fields("RMK23").Value
        Text3(43).Text = Rs6.Fields("RMK24").Value
        Text3(44).Text = Rs6.Fields("RMK25").Value
        Text3(45).Text = Rs6.Fields("RMK26").Value
        Text3(46).Text = Rs6.Fields("RMK27").Value
        Text3(47).Text = Rs6.Fields("RMK28").Value
        Text3(48).Text = Rs6.Fields("RMK29").Value
        Text3(49).Text = Rs6.Fields("RMK30").Value
        ' Length caps limit only typing; boxes 0 and 1 are left unlimited, and setting a cap does
        ' not shorten text already loaded above.
        Text3(2).MaxLength = 14
        Text3(3).MaxLength = 10
        Text3(4).MaxLength = 10
        Text3(5).MaxLength = 10
        Text3(6).MaxLength = 3
        Text3(7).MaxLength = 5
        Text3(8).MaxLength = 10
        Text3(9).MaxLength = 10
        Text3(10).MaxLength = 6
        Text3(11).MaxLength = 7
        Text3(12).MaxLength = 10
        Text3(13).MaxLength = 10
        Text3(14).MaxLength = 10
        Text3(15).MaxLength = 10
        Text3(16).MaxLength = 10
        Text3(17).MaxLength = 10
        Text3(18).MaxLength = 10
        Text3(19).MaxLength = 10
        Text3(20).MaxLength = 75
        Text3(21).MaxLength = 75
        Text3(22).MaxLength = 75
        Text3(23).MaxLength = 75
        Text3(24).MaxLength = 75
        Text3(25).MaxLength = 75
        Text3(26).MaxLength = 75
        Text3(27).MaxLength = 75
        Text3(28).MaxLength = 75
        Text3(29).MaxLength = 75
        Text3(30).MaxLength = 75
        Text3(31).MaxLength = 75
        Text3(32).MaxLength = 75
        Text3(33).MaxLength = 75
        Text3(34).MaxLength = 75
        Text3(35).MaxLength = 75
        Text3(36).MaxLength = 75
        Text3(37).MaxLength = 75
        Text3(38).MaxLength = 75
        Text3(39).MaxLength = 75
        Text3(40).MaxLength = 75
        Text3(41).MaxLength = 75
        Text3(42).MaxLength = 75
        Text3(43).MaxLength = 75
        Text3(44).MaxLength = 75
        Text3(45).MaxLength = 75
        Text3(46).MaxLength = 75
        Text3(47).MaxLength = 75
        Text3(48).MaxLength = 75
        Text3(49).MaxLength = 75
        ' Puts the cursor in the first box so editing starts at the top of the left column.
        Text3(0).Focus()
    End Sub
End Class
