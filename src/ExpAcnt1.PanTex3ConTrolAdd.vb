' Builds and fills an order-editing panel on the form, then lets the remark boxes widen when
' clicked. PanTex3ConTrolAdd creates the save button and 50 label/text-box pairs only while the
' shared flag Text3ControlAdd is not "N", and stores them in the Label3 and Text3 arrays. On every
' call it sets the captions, copies the current Rs6 record into the boxes and sets length limits.
' Text3_MouseClick reads those same arrays, using each box's TabIndex as its array index.
Imports ADODB
Partial Public Class ExpAcnt1
    Inherits System.Windows.Forms.Form

    Friend WithEvents PanText3 As System.Windows.Forms.Panel

    Public Sub PanTex3ConTrolAdd()
        Dim J As Integer
        Dim mRatePage As System.Drawing.GraphicsUnit
        mRatePage = System.Convert.ToUInt32(ScrRate)
        AutoSize = True
        Top = 0
        Left = 0
        Width = 1200
        PanText3.AutoSize = True
        PanText3.Visible = True
        PanText3.Top = Me.Top
        ' The panel is shifted right by ScrRate2 * 2250; for example, a ScrRate2 of 1 puts it 2250
        ' units right of the form's Left.
        PanText3.Left = Me.Left + ScrRate2 * 15 * 150
        PanText3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        PanText3.BackColor = System.Drawing.Color.Azure
        AutoScroll = True
        AllowDrop = True
        If Text3ControlAdd <> "N" Then
            Dim BtnSave As New Button
            BtnSave.Name = "BtnSave"
            BtnSave.Visible = True
            BtnSave.AutoSize = True
            BtnSave.Text = "修改完您要改的資料後請點此存檔"
            BtnSave.Font = New System.Drawing.Font("細明體", FontRate * 9)
            BtnSave.Top = 0
            BtnSave.Left = 100
            BtnSave.Width = 700
            BtnSave.ForeColor = Color.Blue
            PanText3.Controls.Add(BtnSave)
            ' The save click goes to BtnSave_Click, which is declared elsewhere in the class.
            AddHandler BtnSave.Click, AddressOf BtnSave_Click
            ' Each pass builds one row of the form. Index J goes in the left column and J + 25 in
            ' the right, so indices 0-24 run down the left side and 25-49 down the right.
            For J = 0 To 24
                Dim Labezc1 As New Label
                Dim Labezc2 As New Label
                Dim TextBoxzc1 As New TextBox
                Dim TextBoxzc2 As New TextBox
                Labezc1.Name = "Label" & J
                Labezc1.Text = "Label" & J
                Labezc1.Visible = True
                Labezc1.AutoSize = True
                ' Rows are 24 units apart, below a 30-unit band for the save button. With the
                ' panel at Top 0, row 0 sits at 30 and row 24 at 606.
                Labezc1.Top = PanText3.Top + 30 + J * 24
                Labezc1.Left = 0
                Labezc1.Width = 90
                Labezc1.Font = New System.Drawing.Font("細明體", FontRate * 9)
                Label3(J) = Labezc1
                PanText3.Controls.Add(Labezc1)
                TextBoxzc1.Name = "Text" & J
                TextBoxzc1.Text = ""
                TextBoxzc1.Visible = True
                TextBoxzc1.Top = PanText3.Top + 30 + J * 24
                TextBoxzc1.Left = 95
                TextBoxzc1.Width = 350
                TextBoxzc1.Font = New System.Drawing.Font("細明體", FontRate * 9)
                ' TabIndex is set equal to the array index, and Text3_MouseClick relies on that to
                ' find the clicked box's slot in Text3 and Label3.
                TextBoxzc1.TabIndex = J
                Text3(J) = TextBoxzc1
                Labezc2.Name = "Label" & J + 25
                Labezc2.Text = "Label" & J + 25
                Labezc2.Visible = True
                Labezc2.AutoSize = True
                Labezc2.Top = PanText3.Top + 30 + J * 24
                Labezc2.Left = 450
                Labezc2.Width = 90
                Labezc2.Font = New System.Drawing.Font("細明體", FontRate * 9)
                Label3(J + 25) = Labezc2
                PanText3.Controls.Add(Labezc2)
                TextBoxzc2.Name = "Text" & J + 25
                TextBoxzc2.Text = ""
                TextBoxzc2.TabIndex = J + 25
                TextBoxzc2.Visible = True
                TextBoxzc2.Top = PanText3.Top + 30 + J * 24
                TextBoxzc2.Left = 540
                TextBoxzc2.Width = 350
                TextBoxzc2.Font = New System.Drawing.Font("細明體", FontRate * 9)
                Text3(J + 25) = TextBoxzc2
                '=-----------
                PanText3.Controls.Add(TextBoxzc1)
                AddHandler TextBoxzc1.KeyDown, AddressOf Text3_KeyDown
                AddHandler TextBoxzc1.MouseClick, AddressOf Text3_MouseClick
                PanText3.Controls.Add(TextBoxzc2)
                AddHandler TextBoxzc2.KeyDown, AddressOf Text3_KeyDown
                AddHandler TextBoxzc2.MouseClick, AddressOf Text3_MouseClick
            Next
            Text3ControlAdd = "N"
        End If
        ' Captions are reassigned on every call, so they override the placeholder text "LabelN"
        ' set at creation.
        Label3(0).Text = "工廠代碼"
        Label3(1).Text = "工廠簡名"
        Label3(2).Text = "訂單別號"
        Label3(3).Text = "下單日期"
        Label3(4).Text = "交貨日期"
        Label3(5).Text = "訂單金額"
        Label3(6).Text = "折扣%"
        Label3(7).Text = "金額折扣"
        Label3(8).Text = "預付貨款"
        Label3(9).Text = "發票開%"
        Label3(10).Text = "稅金 %"
        Label3(11).Text = "扣款名目A"
        Label3(12).Text = "扣款金額A"
        Label3(13).Text = "扣款名目B"
        Label3(14).Text = "扣款金額B"
        Label3(15).Text = "補款名目A"
        Label3(16).Text = "補款金額A"
        Label3(17).Text = "補款名目B"
        Label3(18).Text = "補款金額B"
        ' Labels 19 to 21 read as a single note: each remark line takes 75 characters, or 37
        ' Chinese characters.
        Label3(19).Text = "附註每行75"
        Label3(20).Text = "碼,中文只"
        Label3(21).Text = "能輸37個字"
        Label3(22).Text = "附註 4行 "
        Label3(23).Text = "附註 5行 "
        Label3(24).Text = "附註 6行 "
        Label3(25).Text = "附註 7行 "
        Label3(26).Text = "附註 8行 "
        Label3(27).Text = "附註 9行 "
        Label3(28).Text = "附註10行 "
        Label3(29).Text = "附註11行 "
        Label3(30).Text = "附註12行 "
        Label3(31).Text = "附註13行 "
        Label3(32).Text = "附註14行 "
        Label3(33).Text = "附註15行 "
        Label3(34).Text = "附註16行 "
        Label3(35).Text = "附註17行 "
        Label3(36).Text = "附註18行 "
        Label3(37).Text = "附註19行 "
        Label3(38).Text = "附註20行 "
        Label3(39).Text = "附註21行 "
        Label3(40).Text = "附註22行 "
        Label3(41).Text = "附註23行 "
        Label3(42).Text = "附註24行 "
        Label3(43).Text = "附註25行 "
        Label3(44).Text = "附註26行 "
        Label3(45).Text = "附註27行 "
        Label3(46).Text = "附註28行 "
        Label3(47).Text = "附註29行 "
        Label3(48).Text = "附註30行 "
        Label3(49).Text = "無用途"

        '=================================================================================
        Text3(0).Text = Rs6!CODE
        Text3(1).Text = Rs6!SNME
        Text3(2).Text = Rs6!ODRNBR
        ' A date equal to #12/30/1899#, the value a zero converts to, is treated as unset, and the
        ' box takes the text of Text80 instead. The delivery date on the next line falls back to
        ' Text81 in the same way.
        If Rs6!ODRDTE <> #12/30/1899# Then Text3(3).Text = Rs6!ODRDTE Else Text3(3).Text = Text80.Text
        If Rs6!DELDTE <> #12/30/1899# Then Text3(4).Text = Rs6!DELDTE Else Text3(4).Text = Text81.Text
        Text3(5).Text = Rs6!ODRAMT
        Text3(6).Text = Rs6!DSCNT
        Text3(7).Text = Rs6!DSCNTAMT
        Text3(8).Text = Rs6!ADVAMT
        ' A zero invoice percentage shows as 100, and a zero tax percentage on the next line shows
        ' the value of Mtax.
        If Rs6!UNPCNT = 0 Then Text3(9).Text = 100 Else Text3(9).Text = Rs6!UNPCNT
        If Rs6!TAXPCNT = 0 Then Text3(10).Text = Mtax Else Text3(10).Text = Rs6!TAXPCNT
        Text3(11).Text = Rs6!INARMK
        Text3(12).Text = Rs6!OTINA
        Text3(13).Text = Rs6!INBRMK
        Text3(14).Text = Rs6!OTINB
        Text3(15).Text = Rs6!OUTARMK
        Text3(16).Text = Rs6!OTOUTA
        Text3(17).Text = Rs6!OUTBRMK
        Text3(18).Text = Rs6!OTOUTB

        ' Remark boxes 19 to 48 map in order to RMK01 through RMK30, and box 49 is cleared.
        Text3(19).Text = Rs6!RMK01
        Text3(20).Text = Rs6!RMK02
        Text3(21).Text = Rs6!RMK03
        Text3(22).Text = Rs6!RMK04
        Text3(23).Text = Rs6!RMK05
        Text3(24).Text = Rs6!RMK06
        Text3(25).Text = Rs6!RMK07
        Text3(26).Text = Rs6!RMK08
        Text3(27).Text = Rs6!RMK09
        Text3(28).Text = Rs6!RMK10
        Text3(29).Text = Rs6!RMK11
        Text3(30).Text = Rs6!RMK12
        Text3(31).Text = Rs6!RMK13
        Text3(32).Text = Rs6!RMK14
        Text3(33).Text = Rs6!RMK15
        Text3(34).Text = Rs6!RMK16
        Text3(35).Text = Rs6!RMK17
        Text3(36).Text = Rs6!RMK18
        Text3(37).Text = Rs6!RMK19
        Text3(38).Text = Rs6!RMK20
        Text3(39).Text = Rs6!RMK21
        Text3(40).Text = Rs6!RMK22
        Text3(41).Text = Rs6!RMK23
        Text3(42).Text = Rs6!RMK24
        Text3(43).Text = Rs6!RMK25
        Text3(44).Text = Rs6!RMK26
        Text3(45).Text = Rs6!RMK27
        Text3(46).Text = Rs6!RMK28
        Text3(47).Text = Rs6!RMK29
        Text3(48).Text = Rs6!RMK30
        Text3(49).Text = ""

        ' MaxLength limits only what the user can type into a box. Boxes 0 and 1 get no limit
        ' here.
        Text3(2).MaxLength = 14 '訂單別號
        Text3(3).MaxLength = 10 '下單日期
        Text3(4).MaxLength = 10 '交貨日期
        Text3(5).MaxLength = 10 '訂單金額
        Text3(6).MaxLength = 5 '折扣%
        Text3(7).MaxLength = 10 '金額折扣
        Text3(8).MaxLength = 10 '預付貨款
        Text3(9).MaxLength = 6 '發票開%
        Text3(10).MaxLength = 7 '稅金 %
        Text3(11).MaxLength = 10 '扣款名目A
        Text3(12).MaxLength = 10 '扣款金額A
        Text3(13).MaxLength = 10 '扣款名目B
        Text3(14).MaxLength = 10 '扣款金額B
        Text3(15).MaxLength = 10 '補款名目A
        Text3(16).MaxLength = 10 '補款金額A
        Text3(17).MaxLength = 10 '補款名目B
        Text3(18).MaxLength = 10 '補款金額B
        Text3(19).MaxLength = 75 '附註每行75
        Text3(20).MaxLength = 75 '碼,中文只
        Text3(21).MaxLength = 75 '能輸37個字
        Text3(22).MaxLength = 75 '附註 4行 
        Text3(23).MaxLength = 75 '附註 5行 
        Text3(24).MaxLength = 75 '附註 6行 
        Text3(25).MaxLength = 75 '附註 7行 
        Text3(26).MaxLength = 75 '附註 8行 
        Text3(27).MaxLength = 75 '附註 9行 
        Text3(28).MaxLength = 75 '附註10行 
        Text3(29).MaxLength = 75 '附註11行 
        Text3(30).MaxLength = 75 '附註12行 
        Text3(31).MaxLength = 75 '附註13行 
        Text3(32).MaxLength = 75 '附註14行 
        Text3(33).MaxLength = 75 '附註15行 
        Text3(34).MaxLength = 75 '附註16行 
        Text3(35).MaxLength = 75 '附註17行 
        Text3(36).MaxLength = 75 '附註18行 
        Text3(37).MaxLength = 75 '附註19行 
        Text3(38).MaxLength = 75 '附註20行 
        Text3(39).MaxLength = 75 '附註21行 
        Text3(40).MaxLength = 75 '附註22行 
        Text3(41).MaxLength = 75 '附註23行 
        Text3(42).MaxLength = 75 '附註24行 
        Text3(43).MaxLength = 75 '附註25行 
        Text3(44).MaxLength = 75 '附註26行 
        Text3(45).MaxLength = 75 '附註27行 
        Text3(46).MaxLength = 75 '附註28行 
        Text3(47).MaxLength = 75 '附註29行 
        Text3(48).MaxLength = 75 '附註30行 
        Text3(49).MaxLength = 1  '無用途行

        ' Focus starts on the first field, the factory code.
        Text3(0).Focus()
    End Sub
    '=========================================================================================================
    Private Sub Text3_MouseClick(sender As Object, e As MouseEventArgs)
        ' The sender is always one of the text boxes wired up in PanTex3ConTrolAdd, so its
        ' TabIndex is a valid index into Text3 and Label3.
        Dim zA As TextBox
        zA = sender
        ' Only remark boxes, index 19 and above, react to a click. The order fields 0 to 18 keep
        ' their fixed width.
        If zA.TabIndex > 18 Then '+------------------------------------------------------------------------+
            Text3(zA.TabIndex).MaxLength = 75
            ' Widening the clicked box to 700 makes a left-column box starting at 95 run past the
            ' right column at 450. That overlap is why the neighbouring right-column label gets
            ' hidden below.
            Text3(zA.TabIndex).Width = 700
            ' The box just above is shrunk back to 350, which undoes the widening left by a click
            ' on that row.
            Text3(zA.TabIndex - 1).Width = 350
            Label3(zA.TabIndex).Visible = True
            ' For indices 19-23, this hides the label 25 places on and shows the label 24 places
            ' on. For example, clicking index 20 hides Label3(45) and shows Label3(44).
            If zA.TabIndex <= 23 Then
                Label3(zA.TabIndex + 25).Visible = False
                Label3(zA.TabIndex + 24).Visible = True
            End If
            ' Above index 23, the right-column labels beside rows 18-23 are shown again and
            ' boxes 18-23 are reset to 350 wide.
            If zA.TabIndex > 23 Then
                ' These paired lines restore right-column labels 43 to 48 and boxes 18 to 23
                ' together. Any widening left over from clicks on indices 19 to 23 is cleared once
                ' the user clicks further down.
                Label3(43).Visible = True
                Text3(18).Width = 350
                Label3(44).Visible = True
                Text3(19).Width = 350
                Label3(45).Visible = True
                Text3(20).Width = 350
                Label3(46).Visible = True
                Text3(21).Width = 350
                Label3(47).Visible = True
                Text3(22).Width = 350
                Label3(48).Visible = True
                Text3(23).Width = 350
            End If
        End If
    End Sub
End Class
