' Handles the item-entry screen's events: applying a volume-unit choice, swapping the field grid
' for an item picture and back, and keyboard handling across the Text1x fields. Each Text1x click
' stores that field's index in the shared T1. The shared KeyDown handler then rebuilds the control
' name as "Text1" & T1 to validate input, move focus or save the item. CmdPict_Click hides the
' grid and loads the picture, and PicItem_Click disposes the picture and shows the grid again;
' CmdPict_Click also calls it when ExpTableStru.MON is blank. Cmd25_Click updates ExpTableStru's
' unit code and the freight multiplier PiQtUseMfrt, and can rescale the totals in Text117 and
' Text115.
Partial Public Class ExpPiQtStm
    ''' <summary>
    ''' Closes the unit picker (FrameItemType, Cmd24, Cmd25) and applies the code typed in Text711
    ''' according to the checked option. "2" is labelled CBM and any other value CFT. OptItem2
    ''' changes nothing but still restores the grid further down.
    ''' </summary>
    Private Sub Cmd25_Click(sender As Object, e As EventArgs) Handles Cmd25.Click
        FrameItemType.Visible = False
        Cmd24.Visible = False
        Cmd25.Visible = False
        If OptItem0.Checked Then
            If Trim(Text711.Text) = "2" Then
                Text187.Text = "材積" + Text711.Text + ". CBM"

                ' PiQtUseMfrt depends on both FRTCAC and the unit. With FRTCAC "1", a CBM unit
                ' scales MFRT by CbmToCftRate and a CFT unit leaves it unchanged. Otherwise CBM
                ' keeps MFRT as it is and CFT scales it by a fixed factor.
                If ExpTableStru.FRTCAC = "1" Then
                    ExpTableStru.PiQtUseMfrt = ExpTableStru.MFRT * ExpTableStru.CbmToCftRate
                Else
                    ExpTableStru.PiQtUseMfrt = ExpTableStru.MFRT * 1
                End If
            Else
                Text187.Text = "材積" + Text711.Text + ".CFT"
                If ExpTableStru.FRTCAC = "1" Then
                    ExpTableStru.PiQtUseMfrt = ExpTableStru.MFRT * 1
                Else
                    ExpTableStru.PiQtUseMfrt = ExpTableStru.MFRT * 0.02831657935721365
                End If
            End If
            ' Only the unit code is stored in this branch; Text117 and Text115 are not rescaled,
            ' which is why the message tells the user the total is right only after returning to
            ' the main screen and coming back in.
            ExpTableStru.PiQtMFaMea = Text711.Text
            MsgBox("只改材積種類, 總材積要回到主畫面, 再進來次才會正確 !!!!")
        End If

        If OptItem1.Checked Then
            ' Rescaling needs two conditions. Text117 and Text116 must both hold nonzero numbers,
            ' and the unit must change from "2" to "1" or from "1" to "2". Otherwise the totals
            ' stay as they are and only the unit code below is updated.
            If IsNumeric(Text117.Text) Then
                If Not CDbl(Text117.Text) = 0 Then
                    If ExpTableStru.PiQtMFaMea = "2" And Text711.Text = "1" Then
                        If IsNumeric(Text116.Text) Then
                            If Not CDbl(Text116.Text) = 0 Then
                                ' Text115 is divided from the already formatted Text117, so it
                                ' uses the rounded total. "##0.0#" keeps at most two decimals:
                                ' 12.3456 becomes "12.35", and with Text116 = 4, Text115 is 12.35
                                ' / 4 = 3.0875, shown as "3.09".
                                Text117.Text = Format(CDbl(Text117.Text) * ExpTableStru.CbmToCftRate, "##0.0#")
                                Text115.Text = Format(CDbl(Text117.Text) / CDbl(Text116.Text), "##0.0#")
                            End If
                        End If
                    End If
                    If ExpTableStru.PiQtMFaMea = "1" And Text711.Text = "2" Then
                        If IsNumeric(Text116.Text) Then
                            If Not CDbl(Text116.Text) = 0 Then
                                ' The CBM side uses "#0.0###", keeping up to four decimals, so
                                ' 0.123456 is shown as "0.1235" before Text115 is divided from it.
                                Text117.Text = Format(CDbl(Text117.Text) * ExpTableStru.CftToCbmRate, "#0.0###")
                                Text115.Text = Format(CDbl(Text117.Text) / CDbl(Text116.Text), "#0.0###")
                            End If
                        End If
                    End If
                End If
            End If
            ' The new code is stored only after the conversion, because the two tests above
            ' compare the previous PiQtMFaMea with Text711; storing it first would make both tests
            ' false.
            ExpTableStru.PiQtMFaMea = Text711.Text
            ' Same label and PiQtUseMfrt rules as the OptItem0 branch, except that the CFT case
            ' with FRTCAC not "1" multiplies by CftToCbmRate.
            If Trim(ExpTableStru.PiQtMFaMea) = "2" Then
                Text187.Text = "材積" + ExpTableStru.PiQtMFaMea + ". CBM"
                If ExpTableStru.FRTCAC = "1" Then
                    ExpTableStru.PiQtUseMfrt = ExpTableStru.MFRT * ExpTableStru.CbmToCftRate
                Else
                    ExpTableStru.PiQtUseMfrt = ExpTableStru.MFRT * 1
                End If

            Else
                Text187.Text = "材積" + ExpTableStru.PiQtMFaMea + ".CFT"
                If ExpTableStru.FRTCAC = "1" Then
                    ExpTableStru.PiQtUseMfrt = ExpTableStru.MFRT * 1
                Else
                    ExpTableStru.PiQtUseMfrt = ExpTableStru.MFRT * ExpTableStru.CftToCbmRate
                End If
            End If
        End If

        If OptItem2.Checked Then
        End If

        ' Leaves unit entry and brings back the rows and the Cmd21 button.
        Label20.Visible = False
        Text711.Visible = False

        Cmd21.Visible = True
        ' "Text1" & dm builds the names Text122 through Text143, and likewise Label122 through
        ' Label143, which are shown again here.
        For dm = 22 To 43
            Me.Controls("Text1" & dm).Visible = True
            Me.Controls("Label1" & dm).Visible = True
        Next
        Text10.Focus()
    End Sub

    Private Sub CmdPict_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdPict.Click
        ' The caption tells the user to click the picture to close it; PicItem_Click puts the
        ' normal caption back.
        Me.Text = "要關閉圖片時, 請點圖片一下即可關閉 !!!!"
        ' Because + binds tighter than &, "Text1" & g + 70 means "Text1" & (g + 70). For g = 5
        ' this hides Text175, and "Text7" & g hides Text75. The g < 20 limit covers Text170 to
        ' Text189 and Text70 to Text719.
        For g = 0 To 43
            Me.Controls("Text1" & g).Visible = False
            Me.Controls("Label1" & g).Visible = False
            If g < 20 Then
                Me.Controls("Text1" & g + 70).Visible = False
                Me.Controls("Text7" & g).Visible = False
            End If
        Next g
        LblExp0.Visible = False
        LblExp1.Visible = False

        CmdJalrinex.Visible = False
        ChkToDbs.Visible = False
        ChkToDes.Visible = False

        ' CmdPict is hidden too, so it cannot be pressed again while the picture covers the form.
        CmdPict.Visible = False
        Cmd08.Visible = False

        CmdOdQtSt0.Visible = False
        CmdOdQtSt1.Visible = False

        CmdHelp.Visible = False

        Cmd120.Visible = False
        Cmd117.Visible = False
        Cmd118.Visible = False
        Cmd119.Visible = False
        Cmd20.Visible = False
        Cmd21.Visible = False
        Cmd22.Visible = False
        Cmd23.Visible = False
        Cmd24.Visible = False
        Cmd25.Visible = False

        ' ExpTableStru.MON is the base file name. ProSinMdl01.PictDir is searched for BMP, then
        ' JPG, then PNG, and the first match is loaded.
        If Trim(ExpTableStru.MON) <> "" And Not IsDBNull(ExpTableStru.MON) Then
            ' With On Error Resume Next, a failing Dir or Bitmap call does not stop the handler.
            ' The Err.Number test after the branches reports error 5 as a number containing
            ' characters that cannot be part of a picture file name.
            On Error Resume Next
            If Dir(ProSinMdl01.PictDir & Trim(ExpTableStru.MON) + ".BMP", vbNormal) <> "" Then

                Dim picStru As New System.Drawing.Bitmap(ProSinMdl01.PictDir & Trim(ExpTableStru.MON) + ".BMP")
                ' Dock Fill with Zoom lets the picture cover the client area while keeping its
                ' aspect ratio.
                PicItem.Dock = DockStyle.Fill
                PicItem.Visible = True
                PicItem.AutoSize = True
                PicItem.SizeMode = PictureBoxSizeMode.Zoom
                PicItem.Image = picStru

                ' PICTOPON records whether a picture is on screen: "Y" on each branch that loads
                ' one, "N" when no file is found.
                PICTOPON = "Y"
                PICTOPON = "Y"
            ElseIf Dir(ProSinMdl01.PictDir & Trim(ExpTableStru.MON) + ".JPG", vbNormal) <> "" Then
                Dim picStru As New System.Drawing.Bitmap(ProSinMdl01.PictDir & Trim(ExpTableStru.MON) + ".JPG")
                PicItem.Dock = DockStyle.Fill
                PicItem.Visible = True
                PicItem.AutoSize = True
                PicItem.SizeMode = PictureBoxSizeMode.Zoom
                PicItem.Image = picStru
                PICTOPON = "Y"
            ElseIf Dir(ProSinMdl01.PictDir & Trim(ExpTableStru.MON) + ".PNG", vbNormal) <> "" Then
                Dim picStru As New System.Drawing.Bitmap(ProSinMdl01.DistDir & "PICTURE\" & Trim(ExpTableStru.MON) + ".PNG")
                PicItem.Dock = DockStyle.Fill
                PicItem.Visible = True
                PicItem.AutoSize = True
                PicItem.SizeMode = PictureBoxSizeMode.Zoom
                PicItem.Image = picStru
                PICTOPON = "Y"
            Else
                ' When no file exists in any of the three formats, the grid and the buttons hidden
                ' above are shown again right here rather than through PicItem_Click, and focus
                ' returns to Text10.
                MsgBox("此公司編號沒有圖片 !!!")

                For x = 0 To 43
                    Me.Controls("Text1" & x).Visible = True
                    Me.Controls("Label1" & x).Visible = True
                    If x < 20 Then
                        Me.Controls("Text1" & x + 70).Visible = True
                    End If
                Next x
                LblExp0.Visible = True
                LblExp1.Visible = True

                CmdJalrinex.Visible = True
                ChkToDbs.Visible = True
                ChkToDes.Visible = True
                CmdPict.Visible = True
                Cmd08.Visible = True

                CmdOdQtSt0.Visible = True
                CmdOdQtSt1.Visible = True

                CmdHelp.Visible = True
                Cmd120.Visible = True
                Cmd119.Visible = True
                Cmd20.Visible = True
                Cmd21.Visible = True

                Text10.Focus()
                PICTOPON = "N"

            End If
            If Err.Number = 5 Then
                MsgBox("此編號含有不能儲存為圖片檔案的符號 ! ")
            End If
        Else
            MsgBox("此公司編號沒有圖片 !!!")
            ' The grid has already been hidden by the loop above, so PicItem_Click is called to
            ' show it again and reset the caption.
            PicItem_Click(sender, e)
        End If
    End Sub

    Private Sub PicItem_Click(sender As Object, e As EventArgs) Handles PicItem.Click
        ' Undoes CmdPict_Click: resets the caption, hides the picture and shows the grid again.
        Me.Text = "官票資料添加, 修改, 刪項, 插項, 印表"
        PicItem.Visible = False
        ' The Bitmap created in CmdPict_Click is disposed before the reference is cleared,
        ' releasing its resources. The Nothing check covers the blank-MON path, where no picture
        ' was loaded.
        If PicItem.Image IsNot Nothing Then
            PicItem.Image.Dispose()
            PicItem.Image = Nothing
        End If
        For f = 0 To 43
            Me.Controls("Text1" & f).Visible = True
            Me.Controls("Label1" & f).Visible = True
            If f < 20 Then
                Me.Controls("Text1" & f + 70).Visible = True
            End If
        Next f
        LblExp0.Visible = True
        LblExp1.Visible = True

        CmdJalrinex.Visible = True
        ChkToDbs.Visible = True
        ChkToDes.Visible = True

        ' Only these buttons are shown again; Cmd117, Cmd118 and Cmd22 to Cmd25, hidden by
        ' CmdPict_Click, stay hidden.
        CmdPict.Visible = True
        Cmd08.Visible = True

        CmdOdQtSt0.Visible = True
        CmdOdQtSt1.Visible = True

        CmdHelp.Visible = True

        Cmd120.Visible = True
        Cmd119.Visible = True
        Cmd20.Visible = True
        Cmd21.Visible = True

        Text10.Focus()
    End Sub

    ''' <summary>
    ''' Each Text1x click handler stores the number after "Text1" in its name in T1; for example,
    ''' clicking Text117 sets T1 = 17. The shared KeyDown handler relies on T1 to know the current
    ''' field.
    ''' </summary>
    Private Sub Text10_Click(sender As Object, e As EventArgs) Handles Text10.Click
        T1 = 0
    End Sub

    Private Sub Text11_Click(sender As Object, e As EventArgs) Handles Text11.Click
        T1 = 1
    End Sub

    Private Sub Text12_Click(sender As Object, e As EventArgs) Handles Text12.Click
        T1 = 2
    End Sub

    Private Sub Text13_Click(sender As Object, e As EventArgs) Handles Text13.Click
        T1 = 3
    End Sub

    Private Sub Text14_Click(sender As Object, e As EventArgs) Handles Text14.Click
        T1 = 4
    End Sub

    Private Sub Text15_Click(sender As Object, e As EventArgs) Handles Text15.Click
        T1 = 5
    End Sub

    Private Sub Text16_Click(sender As Object, e As EventArgs) Handles Text16.Click
        T1 = 6
    End Sub

    Private Sub Text17_Click(sender As Object, e As EventArgs) Handles Text17.Click
        T1 = 7
    End Sub

    Private Sub Text18_Click(sender As Object, e As EventArgs) Handles Text18.Click
        T1 = 8
    End Sub

    Private Sub Text19_Click(sender As Object, e As EventArgs) Handles Text19.Click
        T1 = 9
    End Sub

    Private Sub Text110_Click(sender As Object, e As EventArgs) Handles Text110.Click
        T1 = 10
    End Sub

    Private Sub Text111_Click(sender As Object, e As EventArgs) Handles Text111.Click
        T1 = 11
    End Sub

    Private Sub Text112_Click(sender As Object, e As EventArgs) Handles Text112.Click
        T1 = 12
    End Sub

    Private Sub Text113_Click(sender As Object, e As EventArgs) Handles Text113.Click
        T1 = 13
    End Sub

    Private Sub Text114_Click(sender As Object, e As EventArgs) Handles Text114.Click
        T1 = 14
    End Sub

    Private Sub Text115_Click(sender As Object, e As EventArgs) Handles Text115.Click
        T1 = 15
    End Sub

    Private Sub Text116_Click(sender As Object, e As EventArgs) Handles Text116.Click
        T1 = 16
    End Sub

    Private Sub Text117_Click(sender As Object, e As EventArgs) Handles Text117.Click
        T1 = 17
    End Sub

    Private Sub Text118_Click(sender As Object, e As EventArgs) Handles Text118.Click
        T1 = 18
    End Sub

    Private Sub Text119_Click(sender As Object, e As EventArgs) Handles Text119.Click
        T1 = 19
    End Sub

    Private Sub Text120_Click(sender As Object, e As EventArgs) Handles Text120.Click
        T1 = 20
    End Sub

    Private Sub Text121_Click(sender As Object, e As EventArgs) Handles Text121.Click
        T1 = 21
    End Sub

    Private Sub Text122_Click(sender As Object, e As EventArgs) Handles Text122.Click
        T1 = 22
    End Sub

    Private Sub Text123_Click(sender As Object, e As EventArgs) Handles Text123.Click
        T1 = 23
    End Sub

    Private Sub Text124_Click(sender As Object, e As EventArgs) Handles Text124.Click
        T1 = 24
    End Sub

    Private Sub Text125_Click(sender As Object, e As EventArgs) Handles Text125.Click
        T1 = 25
    End Sub

    Private Sub Text126_Click(sender As Object, e As EventArgs) Handles Text126.Click
        T1 = 26
    End Sub

    Private Sub Text127_Click(sender As Object, e As EventArgs) Handles Text127.Click
        T1 = 27
    End Sub

    Private Sub Text128_Click(sender As Object, e As EventArgs) Handles Text128.Click
        T1 = 28
    End Sub

    Private Sub Text129_Click(sender As Object, e As EventArgs) Handles Text129.Click
        T1 = 29
    End Sub

    Private Sub Text130_Click(sender As Object, e As EventArgs) Handles Text130.Click
        T1 = 30
    End Sub

    Private Sub Text131_Click(sender As Object, e As EventArgs) Handles Text131.Click
        T1 = 31
    End Sub

    Private Sub Text132_Click(sender As Object, e As EventArgs) Handles Text132.Click
        T1 = 32
    End Sub

    Private Sub Text133_Click(sender As Object, e As EventArgs) Handles Text133.Click
        T1 = 33
    End Sub

    Private Sub Text134_Click(sender As Object, e As EventArgs) Handles Text134.Click
        T1 = 34
    End Sub

    Private Sub Text135_Click(sender As Object, e As EventArgs) Handles Text135.Click
        T1 = 35
    End Sub

    Private Sub Text136_Click(sender As Object, e As EventArgs) Handles Text136.Click
        T1 = 36
    End Sub

    Private Sub Text137_Click(sender As Object, e As EventArgs) Handles Text137.Click
        T1 = 37
    End Sub

    Private Sub Text138_Click(sender As Object, e As EventArgs) Handles Text138.Click
        T1 = 38
    End Sub

    Private Sub Text139_Click(sender As Object, e As EventArgs) Handles Text139.Click
        T1 = 39
    End Sub

    Private Sub Text140_Click(sender As Object, e As EventArgs) Handles Text140.Click
        T1 = 40
    End Sub

    Private Sub Text141_Click(sender As Object, e As EventArgs) Handles Text141.Click
        T1 = 41
    End Sub

    Private Sub Text142_Click(sender As Object, e As EventArgs) Handles Text142.Click
        T1 = 42
    End Sub

    Private Sub Text143_Click(sender As Object, e As EventArgs) Handles Text143.Click
        T1 = 43
    End Sub

    Private Sub Text144_Click(sender As Object, e As EventArgs) Handles Text144.Click
        T1 = 44
    End Sub

    Private Sub Text145_Click(sender As Object, e As EventArgs) Handles Text145.Click
        T1 = 45
    End Sub

    Private Sub Text146_Click(sender As Object, e As EventArgs) Handles Text146.Click
        T1 = 46
    End Sub

    Private Sub Text147_Click(sender As Object, e As EventArgs) Handles Text147.Click
        T1 = 47
    End Sub

    Private Sub Text148_Click(sender As Object, e As EventArgs) Handles Text148.Click
        T1 = 48
    End Sub

    Private Sub Text149_Click(sender As Object, e As EventArgs) Handles Text149.Click
        T1 = 49
    End Sub
    ''' <summary>
    ''' Text181 is the only field outside 0 to 49; T1 = 81 has its own cases in the KeyDown handler.
    ''' </summary>
    Private Sub Text181_Click(sender As Object, e As EventArgs) Handles Text181.Click
        T1 = 81
    End Sub

    ''' <summary>
    ''' One handler serves every Text1x box. The field it works on comes from T1, not from sender,
    ''' so it acts on the last clicked or navigated field. When StatuChkMark is "STATU", validation,
    ''' navigation and saving are all skipped.
    ''' </summary>
    Private Sub Text10_KeyDown(sender As Object, e As KeyEventArgs) Handles _
        Text10.KeyDown, Text11.KeyDown, Text12.KeyDown, Text13.KeyDown, Text14.KeyDown,
        Text15.KeyDown, Text16.KeyDown, Text17.KeyDown, Text18.KeyDown, Text19.KeyDown,
        Text110.KeyDown, Text111.KeyDown, Text112.KeyDown, Text113.KeyDown, Text114.KeyDown,
        Text115.KeyDown, Text116.KeyDown, Text117.KeyDown, Text118.KeyDown, Text119.KeyDown,
        Text120.KeyDown, Text121.KeyDown, Text122.KeyDown, Text123.KeyDown, Text124.KeyDown,
        Text125.KeyDown, Text126.KeyDown, Text127.KeyDown, Text128.KeyDown, Text129.KeyDown,
        Text130.KeyDown, Text131.KeyDown, Text132.KeyDown, Text133.KeyDown, Text134.KeyDown,
        Text135.KeyDown, Text136.KeyDown, Text137.KeyDown, Text138.KeyDown, Text139.KeyDown,
        Text140.KeyDown, Text141.KeyDown, Text142.KeyDown, Text143.KeyDown, Text144.KeyDown,
        Text145.KeyDown, Text146.KeyDown, Text147.KeyDown, Text148.KeyDown, Text149.KeyDown, Text181.KeyDown
        T1 = T1
        If Not StatuChkMark = "STATU" Then
            ' Fields 20 to 39 are limited to 30 bytes, counted by ExpOdrToHistory.ChrChk as CCHI +
            ' CENG. On overflow the text is cut to CCHI / 2 + CENG - 1 characters; for example,
            ' CCHI = 24 and CENG = 10 keep 21. Backspace and Delete skip this check.
            If T1 >= 20 And T1 <= 39 Then
                If Not e.KeyCode = Keys.Back And Not e.KeyCode = Keys.Delete Then
                    ExpOdrToHistory.CHRTYPE = Trim(Me.Controls("Text1" & T1).Text)
                    ExpOdrToHistory.ChrChk()
                    If ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG > 30 Then
                        MsgBox("你你輸入的字元有超過 30 個BYTE的, 中文字是 2 個BYTE !")
                        Me.Controls("Text1" & T1).Text = Trim(Strings.Left(ExpOdrToHistory.CHRTYPE, ExpOdrToHistory.CCHI / 2 + ExpOdrToHistory.CENG - 1))
                        Me.Controls("Text1" & T1).Refresh()
                        Me.Controls("Text1" & T1).Focus()
                    End If
                End If
            End If
            ' KeyDown fires before the key's character is added, so these checks see the text as
            ' it was before this keystroke. Fields 8, 10, 11 and 13 to 19 must be numeric or
            ' blank; any other text is cleared. Field 40 follows the same rule unless CaseType is
            ' "ELLEVAN".
            If T1 = 8 Or T1 = 10 Or T1 = 11 Or T1 = 13 Or T1 = 14 Or T1 = 15 Or T1 = 16 Or T1 = 17 Or T1 = 18 Or T1 = 19 Then
                If Not IsNumeric(Me.Controls("Text1" & T1).Text) And Not Trim(Me.Controls("Text1" & T1).Text) = "" Then
                    Me.Controls("Text1" & T1).Text = ""
                    MsgBox("上一個欄位要輸數字, 要不然就空白, 請重輸 !!!")
                End If
            End If
            If T1 = 40 Then
                If ProSinMdl01.CaseType = "ELLEVAN" Then
                Else
                    If Not IsNumeric(Me.Controls("Text1" & T1).Text) And Not Trim(Me.Controls("Text1" & T1).Text) = "" Then
                        Me.Controls("Text1" & T1).Text = ""
                        MsgBox("上一個欄位要輸數字, 要不然就空白, 請重輸 !!!")
                    End If
                End If
            End If
            ' T1 = 81 puts focus back on Text181 before the key cases below run.
            If T1 = 81 Then
                Text181.Focus()
                T1 = 81
            End If
            If e.KeyCode = Keys.F1 Then '' 點 F1 出後說明
                Text1HelpTextExplain()
            End If
            ' Up moves to the previous index and stops at Text10. Down moves to the next index as
            ' far as Text141, and any T1 of 41 or above lands on Text141; Down in Text181, for
            ' example, jumps to Text141.
            If e.KeyCode = Keys.Up Then
                If T1 > 0 Then
                    Me.Controls("Text1" & T1 - 1).Focus()
                    T1 = T1 - 1
                Else
                    Text10.Focus()
                    T1 = 0
                End If

            End If
            If e.KeyCode = Keys.Down Then
                If T1 < 41 Then
                    Me.Controls("Text1" & T1 + 1).Focus()
                    T1 = T1 + 1
                Else
                    Text141.Focus()
                    T1 = 41
                End If
            End If
            If e.KeyCode = Keys.Return Then ''鍵 Enter
                ' Enter in field 8 under Para2 "AM", with Para other than QTAD or QTAM, will not
                ' let the quantity fall below OLDSHPQ; a rejected value is replaced by OLDQTY.
                ' Non-numeric text is first set to 0, so it is rejected whenever OLDSHPQ is above
                ' 0.
                If T1 = 8 Then
                    If ProSinMdl01.Para2 = "AM" Then
                        If Not ProSinMdl01.Para = "QTAD" And Not ProSinMdl01.Para = "QTAM" Then
                            If IsNumeric(Text18.Text) Then
                                If CDbl(Text18.Text) < OLDSHPQ Then
                                    MsgBox("此項產品已經出了 " & OLDSHPQ & ", 不能改成少於出貨數量 !!!")
                                    Text18.Text = OLDQTY
                                    Text18.Focus()
                                End If
                            Else
                                Text18.Text = 0

                                If CDbl(Text18.Text) < OLDSHPQ Then
                                    MsgBox("此項產品已經出了 " & OLDSHPQ & ", 不能改成少於出貨數量 !!!")
                                    Text18.Text = OLDQTY
                                    Text18.Focus()
                                End If
                            End If
                        End If
                    End If
                End If
                If T1 = 81 Then
                    Text181.Focus()
                    T1 = 81
                End If
                ' After the checks, Enter moves on one field. From Text141 it wraps to Text10, and
                ' from any index above 41 focus stays where it is.
                If T1 < 41 Then
                    Me.Controls("Text1" & T1 + 1).Focus()
                    T1 = T1 + 1
                Else
                    If T1 = 41 Then
                        Text10.Focus()
                        T1 = 0
                    End If
                End If
            End If
            ' PageDown saves the item through LodrQtSaveItem with AMDKIND = "1". In AM and AD
            ' modes, a non-blank Text112 must pass ExpTableStru.WildChrChk, where a WCChk of "R"
            ' rejects it. Outside QTAD and QTAM, Text18 may not be below OLDSHPQ. In any other
            ' mode the item is saved without these checks.
            If e.KeyCode = Keys.Next Then  ''PageDn鍵
                HelpProvider1.SetHelpString(Me, "請點操作說明按鈕[按鈕是黃底紅字]就可看到此畫面的說明及注意事項 !!!")
                If ProSinMdl01.Para2 = "AM" Or ProSinMdl01.Para2 = "AD" Then
                    If Not Trim(Text112.Text) = "" Then
                        ExpTableStru.WCStr = Trim(Text112.Text)
                        ExpTableStru.WildChrChk()
                        If ExpTableStru.WCChk = "R" Then
                            MsgBox("你在編 工廠代碼 時使用了 ~!@#$%^&*...等通用符號, 請重輸入 !!")
                            Text112.Text = ""
                            Text112.Focus()
                        Else
                            If IsNumeric(Text18.Text) Then
                                If Not ProSinMdl01.Para = "QTAD" And Not ProSinMdl01.Para = "QTAM" Then
                                    If CDbl(Text18.Text) < OLDSHPQ Then
                                        MsgBox("此項產品已經出了 " & OLDSHPQ & ", 不能改成少於出貨數量 !!!")
                                        Text18.Text = OLDQTY
                                        Text18.Focus()
                                    Else
                                        AMDKIND = "1"
                                        LodrQtSaveItem()
                                    End If
                                Else
                                    AMDKIND = "1"
                                    LodrQtSaveItem()
                                End If
                            Else
                                ' With Text112 filled, a non-numeric quantity becomes 0 and is
                                ' checked even under QTAD or QTAM. With OLDSHPQ = 5, for example,
                                ' 0 is below it, so Text18 is reset to OLDQTY and nothing is
                                ' saved.
                                Text18.Text = 0
                                If CDbl(Text18.Text) < OLDSHPQ Then
                                    MsgBox("此項產品已經出了 " & OLDSHPQ & ", 不能改成少於出貨數量 !!!")
                                    Text18.Text = OLDQTY
                                    Text18.Focus()
                                Else
                                    AMDKIND = "1"
                                    LodrQtSaveItem()
                                End If
                            End If
                        End If
                    Else
                        If IsNumeric(Text18.Text) Then
                            If Not ProSinMdl01.Para = "QTAD" And Not ProSinMdl01.Para = "QTAM" Then
                                If CDbl(Text18.Text) < OLDSHPQ Then
                                    MsgBox("此項產品已經出了 " & OLDSHPQ & ", 不能改成少於出貨數量 !!!")
                                    Text18.Text = OLDQTY
                                    Text18.Focus()
                                Else
                                    AMDKIND = "1"
                                    LodrQtSaveItem()
                                End If
                            Else
                                AMDKIND = "1"
                                LodrQtSaveItem()
                            End If
                        Else
                            ' With Text112 blank, a non-numeric quantity is saved as typed,
                            ' without the shipped-quantity check.
                            AMDKIND = "1"
                            LodrQtSaveItem()
                        End If
                    End If
                Else
                    AMDKIND = "1"
                    LodrQtSaveItem()
                End If
            End If

            ' Escape in AM mode clears StatuChkMark and TxtROrTextC, then redisplays the item
            ' through LodrQtItemShow.
            If e.KeyCode = Keys.Escape Then
                If ProSinMdl01.Para2 = "AM" Then
                    TxtROrTextC = ""
                    StatuChkMark = ""
                    LodrQtItemShow()
                End If

            End If
        Else
            ' In STATU mode the only action is a repaint of Text111, when Enter or PageDown is
            ' pressed in field 11.
            If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Next Then
                If T1 = 11 Then '只是為了讓卡住回應
                    Text111.Refresh()
                End If
            End If
        End If
    End Sub

End Class
