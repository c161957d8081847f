' Builds and fills an editing panel for one order record. PanTex3ConTrolAdd sizes the form and
' PanText3, creates a save button and 50 label/text box pairs once, captions the labels and loads
' each box from the current row of Rs6, with defaults for empty dates, currency, percentage and
' tax. The boxes are kept in the shared arrays Label3 and Text3, indexed 0 to 49. Each box's
' TabIndex equals its index, and Text3_MouseClick relies on this to find the clicked box, the box
' before it and their labels. Rs6 must be on a row before the call, and the save button goes to
' BtnSave_Click.
Imports ADODB
Partial Public Class FrmNoMrpMatOdrPrt
    Inherits System.Windows.Forms.Form

    Public Sub PanTex3ConTrolAdd()
        Me.AutoSize = False
        Me.AutoScroll = True
        Me.Top = ScrRate * 0
        Me.Left = ScrRate2 * 0
        Me.Height = ScrRate * 9000
        Me.Width = ScrRate2 * 10000
        PanText3.AutoSize = False
        PanText3.AutoScroll = True
        PanText3.Visible = True
        PanText3.Top = Me.Top
        ' The panel keeps the form's top but starts 1500*ScrRate2 in from its left edge, and it is
        ' a little smaller than the form so the form can scroll around it.
        PanText3.Left = Me.Left + ScrRate2 * 15 * 100
        PanText3.Height = ScrRate * 8500
        PanText3.Width = ScrRate2 * 9000
        PanText3.BorderStyle = BorderStyle.FixedSingle
        PanText3.BackColor = Color.Azure
        ' Controls are created only while the flag is not "N", and the flag is set to "N" at the
        ' end of this block. Later calls skip creation and only refill the existing boxes; without
        ' the flag, each call would add another 101 controls (one button plus 25 rows of four) to
        ' the panel.
        If Text3ControlAdd <> "N" Then
            Dim Btn00 As Button = New Button()
            ' Btn00是控制名稱 , 可以自訂
            With Btn00
                .Name = "BtnSave"
                .Visible = True
                .AutoSize = True
                ' 按鈕上顯示的文字 , 可以自訂
                .Text = "修改完您要改的資料後請點此存檔"
                .Font = New System.Drawing.Font("細明體", FontRate * 9)
                .Top = 0
                .Left = ScrRate2 * 1500
                .Width = ScrRate2 * 7000
                .ForeColor = Color.Blue
                '將Button加入Panel.Controls集合中
                PanText3.Controls.Add(Btn00)
                ' 指定Btn00的事件要執行的副程式
                AddHandler Btn00.Click, AddressOf BtnSave_Click
            End With
            Dim index As Integer
            ' Each pass builds one row: slot index in the left column and slot index+25 in the
            ' right column, so the 25 passes fill slots 0 to 49 of both arrays.
            For index = 0 To 24
                Dim Label8n As Label = New Label()
                Dim Label8m As Label = New Label()
                Dim Text8n As New TextBox()
                Dim Text8m As New TextBox()
                With Label8n
                    .Name = "Label" + CStr(index)
                    .Text = "Label" + CStr(index)
                    .Visible = True
                    ' Rows are 275*ScrRate apart after a 30 offset, and all four controls of a row
                    ' share this Top. With ScrRate 1, row 3 sits at 30+825=855.
                    .Top = PanText3.Top + 30 + ScrRate * index * 275
                    .Left = 0
                    .Height = ScrRate * 275
                    .Width = ScrRate2 * 1000
                    .Font = New System.Drawing.Font("細明體", FontRate * 8)
                    Label3(index) = Label8n
                    PanText3.Controls.Add(Label8n)
                End With
                With Text8n
                    .Name = "Text" + CStr(index)
                    .Text = ""
                    .Visible = True
                    .Top = PanText3.Top + 30 + ScrRate * index * 275
                    .Left = ScrRate2 * 1000
                    .Height = ScrRate * 275
                    .Width = ScrRate2 * 3000
                    .Font = New System.Drawing.Font("細明體", FontRate * 8)
                    ' TabIndex matches the array slot, so tabbing runs down the left column and
                    ' then the right. The click handler reads TabIndex back as the Text3 index.
                    .TabIndex = index
                    Text3(index) = Text8n
                End With
                With Label8m
                    .Name = "Label" + CStr(index + 25)
                    .Text = "Label" + CStr(index + 25)
                    .Visible = True
                    .Top = PanText3.Top + 30 + ScrRate * index * 275
                    .Height = ScrRate * 275
                    .Left = ScrRate2 * 4000
                    .Width = ScrRate2 * 1000
                    .Font = New System.Drawing.Font("細明體", FontRate * 8)
                    Label3(index + 25) = Label8m
                    PanText3.Controls.Add(Label8m)
                End With
                With Text8m
                    .Name = "Text" + CStr(index + 25)
                    .Text = ""
                    .TabIndex = index + 25
                    .Visible = True
                    .Top = PanText3.Top + 30 + ScrRate * index * 275
                    .Height = ScrRate * 275
                    .Left = ScrRate2 * 5000
                    .Width = ScrRate2 * 3000
                    .Font = New System.Drawing.Font("細明體", FontRate * 9)
                    Text3(index + 25) = Text8m
                    ' The left box is added to the panel and wired here, after both labels, along
                    ' with the right box. Both share the same KeyDown and MouseClick handlers.
                    PanText3.Controls.Add(Text8n)
                    AddHandler Text8n.KeyDown, AddressOf Text3_KeyDown
                    AddHandler Text8n.MouseClick, AddressOf Text3_MouseClick
                    PanText3.Controls.Add(Text8m)
                    AddHandler Text8m.KeyDown, AddressOf Text3_KeyDown
                    AddHandler Text8m.MouseClick, AddressOf Text3_MouseClick
                End With
            Next index
            Text3ControlAdd = "N"
        End If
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
        Text3(0).Text = Rs6.Fields("CODE").Value
        Text3(1).Text = Rs6.Fields("SNME").Value
        Text3(2).Text = Rs6.Fields("ODRNBR").Value
        ' #12/30/1899# is the date a zero date value takes, so it is treated as no order date, and
        ' the box takes Text8(0) instead. The delivery date below does the same with Text8(1).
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
        ' A blank or all-space currency code falls back to "RMB" when Version is "CN" and to "NT$"
        ' otherwise.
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
        ' A stored zero invoice percentage is shown as 100, and a stored zero tax percentage as
        ' Mtax, so neither field can show zero from the record.
        If Rs6.Fields("UNPCNT").Value = 0 Then
            Text3(10).Text = 100
        Else
            Text3(10).Text = Rs6.Fields("UNPCNT").Value
        End If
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
        ' MaxLength only limits typing. Boxes 0 and 1 get no limit here. All 30 remark boxes,
        ' slots 20 to 49, take 75 characters, matching the note in labels 20 to 22.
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
        ' Focus goes to the first box so entry starts at the top of the left column.
        Text3(0).Focus()
    End Sub
    ''' <summary>
    ''' Widens a clicked remark box (slots 20 to 49) so a 75-character line fits. The box becomes
    ''' 700 wide, the box one slot before becomes 350, and nearby labels are shown or hidden. Clicks
    ''' on slots 0 to 19 change nothing.
    ''' </summary>
    Private Sub Text3_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Only text boxes are wired to this handler, so sender is taken as a TextBox, and its
        ' TabIndex gives its slot in Text3 and Label3.
        Dim txt As TextBox = sender
        If txt.TabIndex > 19 Then
            Text3(txt.TabIndex).MaxLength = 75
            Text3(txt.TabIndex).Width = 700
            ' For slot 20 the box before is slot 19, a non-remark field, which is set to 350 too.
            ' For slot 25 it is slot 24, the last left-column box.
            Text3(txt.TabIndex - 1).Width = 350
            Label3(txt.TabIndex).Visible = True
            ' For a left-column remark, this hides the right-column label on the same row
            ' (slot+25) and shows the right-column label of the row above (slot+24). Clicking slot
            ' 21 hides label 46 and shows label 45.
            If txt.TabIndex <= 24 Then
                Label3(txt.TabIndex + 25).Visible = False
                Label3(txt.TabIndex + 24).Visible = True
            End If
            ' For a right-column remark, this shows the right-column labels on the rows of slots
            ' 18 to 24 again and sets those boxes back to width 350.
            If txt.TabIndex > 24 Then
                ' Labels 43 to 49 are the right-column labels beside slots 18 to 24. This undoes
                ' what earlier left-column clicks may have hidden.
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
