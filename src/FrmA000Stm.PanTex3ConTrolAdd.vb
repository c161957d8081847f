' Builds and fills the record editor panel for FrmA000Stm and drives its button bar.
' PanTex3ConTrolAdd creates fifty label and text box pairs on PanText3 only on its first call,
' guarded by Text3ControlAdd. On every call it relabels them and loads the current Rs6 row into
' Text3, putting defaults in place of zero dates and zero percentages. FormRenew hides the
' tab-page controls and lays out Cmd0 as a row of eight or six buttons, depending on Para.
' CmdReturn_Click tells its two buttons apart by TabIndex: the first calls FormRenew for the
' listed Para2 modes, and the second toggles FF or marks Rs1 as checked.
Imports PELNEREX.ExpModule1
Imports PELNEREX.ProSinMdl01
Imports PELNEREX.ExpTableStru
Imports ADODB.DataTypeEnum
Imports ADODB.CursorOptionEnum
Imports ADODB.LockTypeEnum
Imports System.Globalization.CultureInfo
Imports ADODB

Partial Public Class FrmA000Stm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rs6 must already be on the row to edit, because every Text3 box is filled straight from its
    ''' fields and the two date defaults are read from Text8. Label3 and Text3 need at least 50
    ''' slots, since indices 0 to 49 are written.
    ''' </summary>
    Sub PanTex3ConTrolAdd()
        Dim j As Integer
        Dim u As Drawing.GraphicsUnit
        u = Convert.ToUInt32(ScrRate)
        Me.AutoSize = True
        Me.Top = 0
        Me.Left = 0
        Me.Width = 1200
        PanText3.AutoSize = True
        PanText3.Visible = True
        PanText3.Top = Me.Top
        ' The panel's left edge is ScrRate2 times 2250 from the form's left edge, so with ScrRate2
        ' equal to 1 it starts at x = 2250.
        PanText3.Left = (Me.Left + ScrRate2 * 15 * 150)
        PanText3.BorderStyle = 1
        PanText3.BackColor = System.Drawing.Color.Azure

        Me.AutoScroll = True
        Me.AllowDrop = True

        ' Controls are created only while Text3ControlAdd is not "N". Without this guard a second
        ' call would add another full set of same-named controls to PanText3.
        If Text3ControlAdd <> "N" Then
            Dim Button1 As Button
            Dim Label As Label
            Dim Label2 As Label
            Dim Text As TextBox
            Dim Text2 As TextBox


            Button1 = New Button
            Button1.Name = "BtnSave"
            Button1.Visible = True
            Button1.AutoSize = True
            Button1.Text = "修改完您要改的資料後請點此存檔"
            ' Font size scales with FontRate, so at FontRate 1 the text is 9 points, and the same
            ' rule holds for every label and box below.
            Button1.Font = New System.Drawing.Font("細明體", (FontRate * 9))
            Button1.Top = 0
            Button1.Left = 100
            Button1.Width = 700
            Button1.ForeColor = Color.Blue


            PanText3.Controls.Add(Button1)
            '--------行號和欄位說明-------------
            For j = 0 To 24
                ' Each pass j builds one row holding two pairs: the left pair goes to index j and
                ' the right pair to j + 25, so the 25 passes fill slots 0 to 49. Rows are 24
                ' pixels apart below a 30-pixel band kept for the save button. With PanText3.Top
                ' at 0, row j = 24 sits at y = 30 + 576 = 606.
                Label = New Label
                Label2 = New Label
                Text = New TextBox
                Text2 = New TextBox

                Label.Name = "Label" + CStr(j)
                Label.Text = "Label" + CStr(j)
                Label.Visible = True
                Label.AutoSize = True
                Label.Top = PanText3.Top + 30 + j * 24
                Label.Left = 0
                Label.Width = 90
                Label.Font = New System.Drawing.Font("細明體", (FontRate * 9))
                Label3(j) = Label
                PanText3.Controls.Add(Label)


                Text.Name = "Text" + CStr(j)
                Text.Text = ""
                Text.Visible = True

                Text.Top = PanText3.Top + 30 + j * 24
                ' The left text box spans x 95 to 445. The right label starts at 450 and its box
                ' spans 540 to 890, so the two columns never overlap.
                Text.Left = 95
                Text.Width = 350
                Text.Font = New System.Drawing.Font("細明體", (FontRate * 9))
                ' TabIndex j for the left box and j + 25 for the right box makes Tab walk down the
                ' whole left column before it moves to the right column.
                Text.TabIndex = j
                Text3(j) = Text
                '----------------------第三個右邊----------
                Label2.Name = "Label" + CStr(j + 25)
                Label2.Text = "Label" + CStr(j + 25)
                Label2.Visible = True
                Label2.AutoSize = True
                Label2.Top = PanText3.Top + 30 + j * 24
                Label2.Left = 450
                Label2.Width = 90
                Label2.Font = New System.Drawing.Font("細明體", (FontRate * 9))
                Label3(j + 25) = Label2
                PanText3.Controls.Add(Label2)

                Text2.Name = "Text" + CStr(j + 25)
                Text2.Text = ""
                Text2.TabIndex = j + 25
                Text2.Visible = True
                Text2.Top = PanText3.Top + 30 + j * 24
                Text2.Left = 540
                Text2.Width = 350
                Text2.Font = New System.Drawing.Font("細明體", (FontRate * 9))
                Text3(j + 25) = Text2


                PanText3.Controls.Add(Text)
                PanText3.Controls.Add(Text2)


            Next
            ' Set only after the loop, so later calls skip control creation and just relabel and
            ' reload the existing boxes.
            Text3ControlAdd = "N"

        End If

        ' Labels are reassigned on every call, replacing the Label0 to Label49 placeholders given
        ' at creation. Slots 19 to 21 together spell one note: remark lines take 75 characters, or
        ' 37 Chinese characters.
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
        Label3(10).Text = "稅金"
        Label3(11).Text = "扣款名目A"
        Label3(12).Text = "扣款金額A"
        Label3(13).Text = "扣款名目B"
        Label3(14).Text = "扣款金額B"
        Label3(15).Text = "補款名目A"
        Label3(16).Text = "補款金額A"
        Label3(17).Text = "補款名目B"
        Label3(18).Text = "補款金額B"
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

        Text3(0).Text = Rs6.Fields("CODE").Value
        Text3(1).Text = Rs6.Fields("SNME").Value
        Text3(2).Text = Rs6.Fields("ODRNBR").Value
        ' A stored date equal to 12/30/1899, the zero value of an OLE date, counts as unset, and
        ' the date in Text8(0) is shown instead. DELDTE below falls back to Text8(1) in the same
        ' way.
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
        Text3(6).Text = Rs6.Fields("DSCNT").Value
        Text3(7).Text = Rs6.Fields("DSCNTAMT").Value
        Text3(8).Text = Rs6.Fields("ADVAMT").Value
        ' A zero UNPCNT is shown as 100, and a zero TAXPCNT below is replaced by Mtax. Any nonzero
        ' stored value is shown as it is.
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
        ' Slot 49 has no Rs6 field behind it and is cleared on each load.
        Text3(49).Text = ""

        ' Text3(0) and Text3(1) keep the default limit. These limits cap only typed input, not the
        ' values loaded above.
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
        ' Remark boxes 19 through 48 each take 75 characters, matching the note spelled by
        ' Label3(19) to Label3(21).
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
        ' Focus goes to the first field, so editing starts at the top of the left column.
        Text3(0).Focus()
    End Sub


    ''' <summary>
    ''' Resets the form to its command-button state: hides the tab-page controls, sets MTN to "N"
    ''' and lays out Cmd0 for Para. For any Para other than A000 or CSDATA, only the hiding and the
    ''' MTN reset happen.
    ''' </summary>
    Sub FormRenew()
        Dim k As Integer
        ControlHide() '把四個TAB頁的控制項藏起來
        MTN = "N"
        If Para = "A000" Then
            For k = 0 To 7
                Cmd0(k).Font = New System.Drawing.Font("細明體", (FontRate * 9))
                Cmd0(k).Font = New System.Drawing.Font("細明體", (FontRate * 9))
                Cmd0(k).Visible = True
                Cmd0(k).Top = Me.Top + ScrRate * 0
                ' Eight buttons split a 9600-unit row evenly, so each is 1200 units wide and
                ' button k starts at k times 1200. With ScrRate2 equal to 1, button 3 starts at
                ' 3600.
                Cmd0(k).Left = ScrRate2 * k * 9600 / 8
                Cmd0(k).Height = ScrRate * 400
                Cmd0(k).Width = ScrRate2 * 9600 / 8
            Next
            Cmd0(0).Text = "新增資料"
            Cmd0(1).Text = "修改資料"
            Cmd0(2).Text = "刪除資料"
            Cmd0(3).Text = "資料查詢"
            Cmd0(4).Text = "資料印表"
            Cmd0(5).Text = "資料維修"
            Cmd0(6).Text = "詞庫添修"
            Cmd0(7).Text = "結    束"
        End If


        If Para = "CSDATA" Then
            For k = 0 To 5
                Cmd0(k).Font = New System.Drawing.Font("細明體", (FontRate * 9))
                Cmd0(k).Font = New System.Drawing.Font("細明體", (FontRate * 9))

                Cmd0(k).Visible = True
                Cmd0(k).Top = ScrRate * 0
                ' Six buttons share the same 9600-unit row, so each is 1600 units wide and button
                ' k starts at k times 1600.
                Cmd0(k).Left = ScrRate2 * k * 9600 / 6
                Cmd0(k).Height = ScrRate * 400
                Cmd0(k).Width = ScrRate2 * 9600 / 6
            Next
            Cmd0(0).Text = "新增資料"
            Cmd0(1).Text = "修改資料"
            Cmd0(2).Text = "刪除資料"
            Cmd0(3).Text = "資料查詢"
            Cmd0(4).Text = "資料印表"
            Cmd0(5).Text = "結    束"
        End If

    End Sub


    ''' <summary>
    ''' Both TabIndex values are set again on each click so that the sender's TabIndex tells which
    ''' CmdReturn button was pressed. A is typed Object, so tabindex is read late bound.
    ''' </summary>
    Private Sub CmdReturn_Click(sender As Object, e As MouseEventArgs)
        CmdReturn(0).TabIndex = 0
        CmdReturn(1).TabIndex = 1
        Dim A As Object
        A = sender
        If Para = "A000" Then
            If A.tabindex = 0 Then
                ' Button 0 returns to the command bar through FormRenew for each listed Para2
                ' mode. Any other Para2 value leaves the form as it is.
                If Para2 = "AD" Then FormRenew()

                If Para2 = "AM" Or Para2 = "CK" Or Para2 = "DL" Or Para2 = "CP" Or Para2 = "TOEXCEL" Then FormRenew()

                If Para2 = "PR" Then FormRenew()
            End If

            If A.tabindex = 1 Then
                ' Each click flips FF: any value other than "Y", including an empty one, becomes
                ' "Y", and "Y" becomes "N". The button text then shows the new mode, which edits
                ' only this record when FF is not "Y" and adds a new record when it is.
                If FF <> "Y" Then
                    FF = "Y"
                Else
                    FF = "N"
                End If

                If FF <> "Y" Then
                    CmdReturn(1).Text = "目前只改本筆點此可變成新加一筆"
                Else
                    CmdReturn(1).Text = "目前新加一筆點此可變成只改本筆"
                End If
            End If
        End If


        If Para = "CSDATA" Then
            If A.tabindex = 0 Then
                If Para2 = "AD" Then FormRenew()
                ' Unlike the A000 branch, TOEXCEL is not among the modes that return here.
                If Para2 = "AM" Or Para2 = "CK" Or Para2 = "DL" Or Para2 = "CP" Then FormRenew()
                If Para2 = "PR" Then FormRenew()
            End If

            If A.tabindex = 1 Then
                ' In modify mode, button 1 writes "*" into CHOK on the current Rs1 row, saves it
                ' at once with Update and returns focus to Text1(0). In every other Para2 mode the
                ' click does nothing.
                If Para2 = "AM" Then
                    Rs1.Fields("CHOK").Value = "*"
                    Rs1.Update()
                    Text1(0).Focus()

                End If

            End If
        End If
    End Sub

End Class
