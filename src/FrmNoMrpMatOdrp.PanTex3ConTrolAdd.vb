' Builds and fills an editing panel for one order record, with a save button and fifty label and
' text box pairs laid out in two columns of 25 rows. PanTex3ConTrolAdd creates the controls only
' on its first run and stores them in Label3 and Text3. On every run it sets the captions and
' copies the fields of the current Rs6 record into the boxes, putting in defaults for unset dates,
' currency, invoice percent and tax. Text3_MouseClick uses each box's TabIndex as its index in
' Text3 and Label3. It widens a clicked note box and changes which neighbouring labels are shown
' so the wider box has room.
Partial Public Class FrmNoMrpMatOdrp
    Inherits System.Windows.Forms.Form

#Disable Warning IDE1006 ' 命名樣式
    Public Sub PanTex3ConTrolAdd()
        ' The form gets a fixed size instead of fitting its contents. Vertical sizes are scaled by
        ' ScrRate and horizontal ones by ScrRate2, and the same scaling is used for every control
        ' placed below.
        AutoSize = False
        AutoScroll = True
        Top = ScrRate * 0D
        Left = ScrRate2 * 0D
        Height = ScrRate * 9000D
        Width = ScrRate2 * 10000D
        PanText3.AutoSize = False
        PanText3.AutoScroll = True
        PanText3.Visible = True
        PanText3.Top = Top
        ' The panel starts 1500 horizontal units right of the form's left edge. It is 9000 wide
        ' and 8500 tall, so the 25 rows and the right column may need the panel's own scroll bars.
        PanText3.Left = Left + ScrRate2 * 15D * 100
        PanText3.Height = ScrRate * 8500D
        PanText3.Width = ScrRate2 * 9000D
        PanText3.BorderStyle = BorderStyle.FixedSingle
        PanText3.BackColor = Color.Azure

        ' The controls are built only once. After the loop, Text3ControlAdd is set to "N", and
        ' later calls go straight to relabelling and refilling the controls already held in Label3
        ' and Text3. Both arrays need at least 50 slots, because everything after End If indexes
        ' up to 49.
        If Text3ControlAdd <> "N" Then
            Dim TempBtn As New Button
            TempBtn.Name = "BtnSave"
            TempBtn.Visible = True
            TempBtn.AutoSize = True
            TempBtn.Text = "修改完您要改的資料後請點此存檔"
            TempBtn.Font = New Font("細明體", FontRate * 9)
            TempBtn.Top = 0
            TempBtn.Left = ScrRate2 * 1500
            TempBtn.Width = ScrRate2 * 7000
            TempBtn.ForeColor = Color.Blue
            PanText3.Controls.Add(TempBtn)
            AddHandler TempBtn.Click, AddressOf BtnSave_Click

            For I As Integer = 0 To 24
                Dim TmpLabel As New Label
                Dim TmpLabel2 As New Label
                Dim TmpText As New TextBox
                Dim TmpText2 As New TextBox
                TmpLabel.Name = "Label" & CStr(I)
                TmpLabel.Text = "Label" & CStr(I)
                TmpLabel.Visible = True
                ' All four controls in a row share this top. For I = 3 it is PanText3.Top + 30 +
                ' ScrRate * 825, so rows are ScrRate * 275 apart, which is also the height of each
                ' control.
                TmpLabel.Top = PanText3.Top + 30 + ScrRate * I * 275
                TmpLabel.Left = 0
                TmpLabel.Height = ScrRate * 275
                TmpLabel.Width = ScrRate2 * 1000
                TmpLabel.Font = New Font("細明體", FontRate * 8)
                Label3(I) = TmpLabel
                PanText3.Controls.Add(TmpLabel)

                'TextBox
                TmpText.Name = "Text" & CStr(I)
                TmpText.Text = ""
                TmpText.Visible = True
                TmpText.Top = PanText3.Top + 30 + ScrRate * I * 275
                TmpText.Left = ScrRate2 * 1000
                TmpText.Height = ScrRate * 275
                TmpText.Width = ScrRate2 * 3000
                TmpText.Font = New Font("細明體", FontRate * 8)
                TmpText.TabIndex = I
                Text3(I) = TmpText

                TmpLabel2.Name = "Label" & CStr(I + 25)
                TmpLabel2.Text = "Label" & CStr(I + 25)
                TmpLabel2.Visible = True
                TmpLabel2.Top = PanText3.Top + 30 + ScrRate * I * 275
                TmpLabel2.Height = ScrRate * 275
                TmpLabel2.Left = ScrRate2 * 4000
                TmpLabel2.Width = ScrRate2 * 1000
                TmpLabel2.Font = New Font("細明體", FontRate * 8)
                Label3(I + 25) = TmpLabel2
                PanText3.Controls.Add(TmpLabel2)

                'TextBox
                TmpText2.Name = "Text" & CStr(I + 25)
                TmpText2.Text = ""
                TmpText2.TabIndex = I + 25
                TmpText2.Visible = True
                TmpText2.Top = PanText3.Top + 30 + ScrRate * I * 275
                TmpText2.Height = ScrRate * 275
                TmpText2.Left = ScrRate2 * 5000
                TmpText2.Width = ScrRate2 * 3000
                TmpText2.Font = New Font("細明體", FontRate * 9)
                Text3(I + 25) = TmpText2
                ' Both boxes get the key and mouse handlers, and the button is wired to
                ' BtnSave_Click. Because of the build-once guard, each handler is attached one
                ' time only.
                PanText3.Controls.Add(TmpText)
                AddHandler TmpText.KeyDown, AddressOf Text3_KeyDown
                AddHandler TmpText.MouseClick, AddressOf Text3_MouseClick
                PanText3.Controls.Add(TmpText2)
                AddHandler TmpText2.KeyDown, AddressOf Text3_KeyDown
                AddHandler TmpText2.MouseClick, AddressOf Text3_MouseClick

            Next
            Text3ControlAdd = "N"
        End If
        ' The captions are reset on every call. Labels 20 to 22 together spell out one note about
        ' the 75-character line limit, and indices 20 to 49 are the thirty note lines RMK01 to
        ' RMK30.
        Label3(0).Text = "工廠代碼"
        Label3(1).Text = "工廠簡名"
        Label3(2).Text = "訂單別號"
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

        ' Values are read from the record Rs6 is currently positioned on, so Rs6 must be open and
        ' on a record before this runs.
        Text3(0).Text = Rs6.Fields("CODE").Value
        Text3(1).Text = Rs6.Fields("SNME").Value
        Text3(2).Text = Rs6.Fields("ODRNBR").Value
        ' A stored date equal to the zero OLE date value counts as unset. In that case the order
        ' date is taken from Text8(0), and the delivery date below from Text8(1).
        If Rs6.Fields("ODRDTE").Value <> #12/30/1899# Then
            Text3(3).Text = Rs6.Fields("ODRDTE").Value
        Else
            Text3(3).Text = Text8(0).Text
        End If
        If Rs6.Fields("DELDTE").Value <> #12/30/1899# Then
            Text3(4).Text = Rs6.Fields("DELDTE").Value
        Else
            Text3(4).Text = Text8(1).Text
        End If
        Text3(5).Text = Rs6.Fields("ODRAMT").Value
        ' A blank or all-space currency code is replaced by RMB when Version is "CN" and by NT$ in
        ' every other case.
        If Trim(Rs6.Fields("SCSTDLR").Value) = "" Then
            If Version = "CN" Then
                Text3(6).Text = "RMB"
            Else
                Text3(6).Text = "NT$"
            End If
        Else
            Text3(6).Text = Rs6.Fields("SCSTDLR").Value
        End If
        Text3(7).Text = Rs6.Fields("DSCNT").Value
        Text3(8).Text = Rs6.Fields("DSCNTAMT").Value
        Text3(9).Text = Rs6.Fields("ADVAMT").Value
        ' An invoice percent of 0 is shown as 100.
        If Rs6.Fields("UNPCNT").Value = 0 Then
            Text3(10).Text = 100
        Else
            Text3(10).Text = Rs6.Fields("UNPCNT").Value
        End If
        ' A tax percent of 0 is replaced by Mtax.
        If Rs6.Fields("TAXPCNT").Value = 0 Then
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

        ' These limits cap typing in the boxes. Boxes 0 and 1 get no limit here, and every note
        ' line from 20 to 49 is capped at 75 characters, matching the caption text.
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
        ' Focus starts on the first box of the left column.
        Text3(0).Focus()
    End Sub
    ''' <summary>
    ''' Only note boxes react, meaning TabIndex 20 to 49. The clicked box is widened to 700 and the
    ''' box just before it is narrowed to 350. These widths are fixed and, unlike the layout above,
    ''' are not scaled by ScrRate2.
    ''' </summary>
    Private Sub Text3_MouseClick(sender As Object, e As MouseEventArgs)
        Dim X As TextBox = sender

        If X.TabIndex > 19 Then
            Text3(X.TabIndex).MaxLength = 75
            Text3(X.TabIndex).Width = 700
            Text3(X.TabIndex - 1).Width = 350
            Label3(X.TabIndex).Visible = True
            ' For left-column notes 20 to 24, the right-column label on the same row is hidden and
            ' the right-column label one row up is shown. For example, clicking Text3(22) widens
            ' it, narrows Text3(21), hides Label3(47) and shows Label3(46).
            If X.TabIndex <= 24 Then
                Label3(X.TabIndex + 25).Visible = False
                Label3(X.TabIndex + 24).Visible = True
            End If
            ' A click in the right column narrows left-column boxes 18 to 24 to 350 and shows
            ' the right-column labels on their rows again, so they no longer cover the right column.
            If X.TabIndex > 24 Then
                ' Text3(18) and Text3(19) are narrowed here too, even though this handler never
                ' widens them. Text3(19) can only have been narrowed earlier, as the previous box
                ' of Text3(20).
                Label3(18 + 25).Visible = True
                Text3(18).Width = 350
                Label3(19 + 25).Visible = True
                Text3(19).Width = 350
                Label3(20 + 25).Visible = True
                Text3(20).Width = 350
                Label3(21 + 25).Visible = True
                Text3(21).Width = 350
                Label3(22 + 25).Visible = True
                Text3(22).Width = 350
                Label3(23 + 25).Visible = True
                Text3(23).Width = 350
                Label3(24 + 25).Visible = True
                Text3(24).Width = 350
            End If
        End If
    End Sub
End Class
