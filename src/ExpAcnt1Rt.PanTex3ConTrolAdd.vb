' Builds and fills the editing panel for a single order record on this form. PanTex3ConTrolAdd
' creates 50 label and text box pairs once, guarded by the Text3ControlAdd flag, and stores them
' in the Label3 and Text3 arrays. On every call it sets the captions, loads the text boxes from
' the current row of Rs6, and sets each box's length limit. Text3_MouseClick then changes widths
' and label visibility as the user clicks the remark boxes. It finds the clicked box in the arrays
' through its TabIndex.
Imports ADODB
Imports ADOX
Partial Public Class ExpAcnt1Rt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows and refills the panel. Rs6 must already be on a row that has all the listed fields,
    ''' and Text80, Text81 and Mtax must be ready to supply the fallback values.
    ''' </summary>
    Public Sub PanTex3ConTrolAdd()
        Dim I As Integer
        Dim ScrnRte As GraphicsUnit = Convert.ToUInt32(ScrRate)
        Me.AutoSize = True
        Me.Top = 0
        Me.Left = 0
        Me.Width = 1200
        PanText3.AutoSize = True
        PanText3.Visible = True
        PanText3.Top = Me.Top
        ' The panel is shifted right by ScrRate2 times 2250. For example, a ScrRate2 of 0.4 puts
        ' the panel 900 units from the form's left edge.
        PanText3.Left = Me.Left + ScrRate2 * 15 * 150
        PanText3.BorderStyle = BorderStyle.FixedSingle
        PanText3.BackColor = Color.Azure
        Me.AutoScroll = True
        Me.AllowDrop = True
        If Text3ControlAdd <> "N" Then
            Dim BtnSave As New Button
            Dim Labels3 As Label
            Dim Labels1 As Label
            Dim Texts3 As TextBox
            Dim Texts1 As TextBox
            BtnSave.Name = "BtnSave"
            BtnSave.Visible = True
            BtnSave.AutoSize = True
            BtnSave.Text = "修改完您要改的資料後請點此存檔"
            BtnSave.Font = New Font("細明體", FontRate * 9)
            BtnSave.Top = 0
            BtnSave.Left = 100
            BtnSave.Width = 700
            BtnSave.ForeColor = Color.Blue
            PanText3.Controls.Add(BtnSave)
            AddHandler BtnSave.Click, AddressOf Me.BtnSave_Click
            For I = 0 To 24

                Labels3 = New Label
                Labels1 = New Label
                Texts3 = New TextBox
                Texts1 = New TextBox

                Labels3.Name = "Label" & I
                Labels3.Text = "Label" & I
                Labels3.Visible = True
                Labels3.AutoSize = True
                ' The row top is 30 + I * 24 below the panel top, which leaves room for the save
                ' button. For example, row 2 is placed at 30 + 48 = 78.
                Labels3.Top = PanText3.Top + 30 + I * 24
                Labels3.Left = 0
                Labels3.Width = 90
                Labels3.Font = New Font("細明體", FontRate * 9)
                Label3(I) = Labels3
                PanText3.Controls.Add(Labels3)

                Texts3.Name = "Text" & I
                Texts3.Text = ""
                Texts3.Visible = True
                Texts3.Top = PanText3.Top + 30 + I * 24
                Texts3.Left = 95
                Texts3.Width = 350
                Texts3.Font = New Font("細明體", FontRate * 9)
                ' TabIndex is set equal to the array index. Text3_MouseClick relies on this to
                ' find a box's slot in Text3 and Label3.
                Texts3.TabIndex = I
                Text3(I) = Texts3

                ' In VB, & binds more loosely than +, so I + 25 is added first. For example, I = 3
                ' gives the name "Label28".
                Labels1.Name = "Label" & I + 25
                Labels1.Text = "Label" & I + 25
                Labels1.Visible = True
                Labels1.AutoSize = True
                Labels1.Top = PanText3.Top + 30 + I * 24
                Labels1.Left = 450
                Labels1.Width = 90
                Labels1.Font = New Font("細明體", FontRate * 9)
                Label3(I + 25) = Labels1
                PanText3.Controls.Add(Labels1)

                Texts1.Name = "Text" & I + 25
                Texts1.Text = ""
                Texts1.TabIndex = I + 25
                Texts1.Visible = True
                Texts1.Top = PanText3.Top + 30 + I * 24
                Texts1.Left = 540
                Texts1.Width = 350
                Texts1.Font = New Font("細明體", FontRate * 9)
                Text3(I + 25) = Texts1

                PanText3.Controls.Add(Texts3)
                AddHandler Texts3.KeyDown, AddressOf Me.Text3_KeyDown
                AddHandler Texts3.MouseClick, AddressOf Me.Text3_MouseClick
                PanText3.Controls.Add(Texts1)
                AddHandler Texts1.KeyDown, AddressOf Me.Text3_KeyDown
                AddHandler Texts1.MouseClick, AddressOf Me.Text3_MouseClick

            Next
            ' Marks the controls as built so that the block above is skipped on every later call.
            Text3ControlAdd = "N"
        End If

        ' Captions are set on every call, even though they never change, so they apply whether or
        ' not the controls were just created.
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
        Label3(19).Text = "附註每行75"
        ' Labels 19, 20 and 21 together read as one note: each remark line takes 75 characters, or
        ' 37 Chinese characters. This matches the MaxLength of 75 set on boxes 19 to 48.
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
        ' Slot 49 is captioned as having no use. Its box is left empty and limited to one
        ' character.
        Label3(49).Text = "無用途"

        Text3(0).Text = Rs6.Fields("CODE").Value
        Text3(1).Text = Rs6.Fields("SNME").Value
        Text3(2).Text = Rs6.Fields("ODRNBR").Value
        ' A stored order date equal to the sentinel date in this comparison is shown as Text80's
        ' text instead. The delivery date below falls back to Text81 in the same way.
        If Rs6.Fields("ODRDTE").Value <> #1/1/1900# Then
            Text3(3).Text = Rs6.Fields("ODRDTE").Value
        Else
            Text3(3).Text = Text80.Text
        End If
        If Rs6.Fields("DELDTE").Value <> #1/1/1900# Then
            Text3(4).Text = Rs6.Fields("DELDTE").Value
        Else
            Text3(4).Text = Text81.Text
        End If
        Text3(5).Text = Rs6.Fields("ODRAMT").Value
        Text3(6).Text = Rs6.Fields("DSCNT").Value
        Text3(7).Text = Rs6.Fields("DSCNTAMT").Value
        Text3(8).Text = Rs6.Fields("ADVAMT").Value
        ' A zero invoice percentage is shown as 100, and a zero tax percentage is shown as Mtax.
        ' Any nonzero stored value is shown as it is.
        If Rs6.Fields("UNPCNT").Value = 0 Then
            Text3(9).Text = 100
        Else
            Text3(9).Text = Rs6.Fields("UNPCNT").Value
        End If
        If Rs6.Fields("TAXPCNT").Value = 0 Then
            Text3(10).Text = Mtax
        Else
            Text3(10).Text = Rs6.Fields("TAXPCNT").Value
        End If
        Text3(11).Text = Rs6.Fields("INARMK").Value
        Text3(12).Text = Rs6.Fields("OTINA").Value
        Text3(13).Text = Rs6.Fields("INBRMK").Value
        Text3(14).Text = Rs6.Fields("OTINB").Value
        Text3(15).Text = Rs6.Fields("OUTARMK").Value
        Text3(16).Text = Rs6.Fields("OTOUTA").Value
        Text3(17).Text = Rs6.Fields("OUTBRMK").Value
        Text3(18).Text = Rs6.Fields("OTOUTB").Value
        Text3(19).Text = Rs6.Fields("RMK01").Value
        Text3(20).Text = Rs6.Fields("RMK02").Value
        Text3(21).Text = Rs6.Fields("RMK03").Value
        Text3(22).Text = Rs6.Fields("RMK04").Value
        Text3(23).Text = Rs6.Fields("RMK05").Value
        Text3(24).Text = Rs6.Fields("RMK06").Value
        Text3(25).Text = Rs6.Fields("RMK07").Value
        Text3(26).Text = Rs6.Fields("RMK08").Value
        Text3(27).Text = Rs6.Fields("RMK09").Value
        Text3(28).Text = Rs6.Fields("RMK10").Value
        Text3(29).Text = Rs6.Fields("RMK11").Value
        Text3(30).Text = Rs6.Fields("RMK12").Value
        Text3(31).Text = Rs6.Fields("RMK13").Value
        Text3(32).Text = Rs6.Fields("RMK14").Value
        Text3(33).Text = Rs6.Fields("RMK15").Value
        Text3(34).Text = Rs6.Fields("RMK16").Value
        Text3(35).Text = Rs6.Fields("RMK17").Value
        Text3(36).Text = Rs6.Fields("RMK18").Value
        Text3(37).Text = Rs6.Fields("RMK19").Value
        Text3(38).Text = Rs6.Fields("RMK20").Value
        Text3(39).Text = Rs6.Fields("RMK21").Value
        Text3(40).Text = Rs6.Fields("RMK22").Value
        Text3(41).Text = Rs6.Fields("RMK23").Value
        Text3(42).Text = Rs6.Fields("RMK24").Value
        Text3(43).Text = Rs6.Fields("RMK25").Value
        Text3(44).Text = Rs6.Fields("RMK26").Value
        Text3(45).Text = Rs6.Fields("RMK27").Value
        Text3(46).Text = Rs6.Fields("RMK28").Value
        Text3(47).Text = Rs6.Fields("RMK29").Value
        Text3(48).Text = Rs6.Fields("RMK30").Value
        Text3(49).Text = ""

        ' Length limits are set on every call. Boxes 0 and 1 get no limit here.
        Text3(2).MaxLength = 14
        Text3(3).MaxLength = 10
        Text3(4).MaxLength = 10
        Text3(5).MaxLength = 10
        Text3(6).MaxLength = 5
        Text3(7).MaxLength = 10
        Text3(8).MaxLength = 10
        Text3(9).MaxLength = 6
        Text3(10).MaxLength = 7
        Text3(11).MaxLength = 10
        Text3(12).MaxLength = 10
        Text3(13).MaxLength = 10
        Text3(14).MaxLength = 10
        Text3(15).MaxLength = 10
        Text3(16).MaxLength = 10
        Text3(17).MaxLength = 10
        Text3(18).MaxLength = 10
        Text3(19).MaxLength = 75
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
        Text3(49).MaxLength = 1
        Text3(0).Focus()
    End Sub

    ''' <summary>
    ''' Handles clicks on any of the 50 boxes, but only acts on indexes 19 to 49, which are the
    ''' remark boxes on the lower left and the right column.
    ''' </summary>
    Private Sub Text3_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim Text3No As TextBox = CType(sender, TextBox)
        If Text3No.TabIndex > 18 Then
            ' The clicked box is widened to 700. The box just before it in index order goes back
            ' to 350. In the left column, a box starting at 95 now reaches 795, which is past the
            ' right column's label at 450 and box at 540.
            Text3(Text3No.TabIndex).MaxLength = 75
            Text3(Text3No.TabIndex).Width = 700
            Text3(Text3No.TabIndex - 1).Width = 350
            Label3(Text3No.TabIndex).Visible = True
            ' For indexes 19 to 23, the right-column label at index + 24 is hidden and the one at
            ' index + 23 is shown. For example, clicking box 20 hides Label3(44) and shows
            ' Label3(43).
            If Text3No.TabIndex <= 23 Then
                Label3(Text3No.TabIndex + 24).Visible = False
                Label3(Text3No.TabIndex + 23).Visible = True
            End If
            ' For indexes 24 and above, rows 18 to 23 get their labels shown and their widths set
            ' back to 350. This undoes any earlier widening of the left column's remark boxes.
            If Text3No.TabIndex > 23 Then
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
                Label3(23).Visible = True
                Text3(23).Width = 350
            End If
        End If
    End Sub
End Class
