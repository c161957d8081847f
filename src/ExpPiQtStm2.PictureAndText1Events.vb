' Event handlers for the quotation item-entry form: switching the volume unit between CBM and CFT,
' showing the product picture across the whole form, and checking, moving between and saving the
' numbered item fields. Each field box is named "Text1" followed by its index (Text117 is index
' 17) and is reached through Controls("Text1" & index). The shared field T1 holds the index of the
' box in use. Click handlers set it, and the KeyDown handler reads it and updates it as it moves
' focus. Para, Para2 and StatuChkMark decide which checks run before LodrQtSaveItem saves the
' item.
Imports PELNEREX.ProSinMdl01
Imports PELNEREX.ExpTableStru
Imports PELNEREX.ExpOdrToHistory
Partial Public Class ExpPiQtStm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Quantity put back into Text18 when a new quantity is rejected for being below OLDSHPQ.
    ''' </summary>
    Dim OLDQTY As Double
    ''' <summary>
    ''' Lower limit for the quantity in Text18 when Para2 is "AM" and Para is neither "QTAD" nor
    ''' "QTAM".
    ''' </summary>
    Dim OLDSHPQ As Double
    Dim TxtROrTextC As String
    ''' <summary>
    ''' When it holds "STATU", the KeyDown handler skips all checks and navigation and only
    ''' refreshes Text111. Escape clears it.
    ''' </summary>
    Dim StatuChkMark As String
    ''' <summary>
    ''' Set to "1" before every LodrQtSaveItem call in this file.
    ''' </summary>
    Dim AMDKIND As String
    ''' <summary>
    ''' Set to "Y" when a BMP or JPG picture is shown and to "N" when no picture file is found.
    ''' </summary>
    Dim PICTOPON As String
    Dim Txt17 As System.Windows.Forms.TextBox
    Dim NowPiRec As Double, OLDUP As Double, OLDQNTY As Double, OLDMEA As Double, OLDGW As Double, OPUP As Double, OPIC As Double
    Dim CSTMON, CNTYON, MDBCHKON, ChkNbr, OMFA, NowFaDlr, NowFaMea, SPFT, MTIT, PiPict2 As Object
    Dim CNDO As String, FADO As String, FAMEA As String, NewAdd As String
    Dim PageBeginItem2 As String, PageEndItem2 As String
    Dim AllMdbNohave As String

    ''' <summary>
    ''' Closes the unit-selection frame and applies the unit typed in Text711, where "2" means CBM
    ''' and any other value means CFT. With OptItem0 only the label, PiQtMFaMea and the freight rate
    ''' change. With OptItem1 the entered volume figures are converted as well.
    ''' </summary>
    Private Sub Cmd25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd25.Click
        FrameItemType.Visible = False
        Cmd24.Visible = False
        Cmd25.Visible = False
        If OptItem0.Checked = True Then
            If Trim(Text711.Text) = "2" Then
                Text187.Text = "材積" & Text711.Text & ". CBM"
                ' With FRTCAC "1", MFRT is multiplied by CbmToCftRate for CBM and kept unchanged
                ' for CFT. Any other FRTCAC keeps it unchanged for CBM and converts it for CFT.
                If FRTCAC = "1" Then
                    PiQtUseMfrt = MFRT * CbmToCftRate
                Else
                    PiQtUseMfrt = MFRT * 1
                End If
            Else
                Text187.Text = "材積" & Text711.Text & ".CFT"
                If FRTCAC = "1" Then
                    PiQtUseMfrt = MFRT * 1
                Else
                    PiQtUseMfrt = MFRT * 0.02831657935721365
                End If
            End If
            PiQtMFaMea = Text711.Text
            ' The warning says the total volume is only correct after going back to the main
            ' screen and opening this screen again.
            MsgBox("只改材積種類, 總材積要回到主畫面, 再進來次才會正確 !!!!")
        End If
        If OptItem1.Checked = True Then
            If IsNumeric(Text117.Text) = True Then
                If CDbl(Text117.Text) <> (0) Then
                    ' Converts only when the stored unit differs from the new choice. A zero or
                    ' non-numeric Text116 skips both the conversion and the Text115 recalculation,
                    ' so Text117 also stays unconverted.
                    If PiQtMFaMea = "2" And Text711.Text = "1" Then
                        'PiQtMFaMea : 用畫面有輸入材積種類
                        'Text711.Text : 由 CBM 改成 CFT
                        If IsNumeric(Text116.Text) = True Then
                            If CDbl(Text116.Text) <> (0) Then
                                ' "##0.0#" keeps one or two decimals, so 70.456 is shown as
                                ' "70.46".
                                Text117.Text = Format(CDbl(Text117.Text) * CbmToCftRate, "##0.0#")
                                ' Divides the Text117 text just written, which is already rounded,
                                ' by Text116. With Text116 = 4, Text115 becomes a quarter of the
                                ' converted total.
                                Text115.Text = Format(CDbl(Text117.Text) / CDbl(Text116.Text), "##0.0#")
                            End If
                        End If
                    End If
                    If PiQtMFaMea = "1" And Text711.Text = "2" Then
                        'PiQtMFaMea : 用畫面有輸入材積種類
                        'Text711.Text : 由 CFT 改成 CBM
                        If IsNumeric(Text116.Text) = True Then
                            If CDbl(Text116.Text) <> (0) Then
                                ' "#0.0###" keeps one to four decimals, so 0.123456 is shown as
                                ' "0.1235".
                                Text117.Text = Format(CDbl(Text117.Text) * CftToCbmRate, "#0.0###")
                                Text115.Text = Format(CDbl(Text117.Text) / CDbl(Text116.Text), "#0.0###")
                            End If
                        End If
                    End If
                End If
            End If

            ' PiQtMFaMea must be updated only after the checks above, because they compare the old
            ' unit against the new one.
            PiQtMFaMea = Text711.Text
            If Trim(PiQtMFaMea) = "2" Then
                Text187.Text = "材積" & PiQtMFaMea & ". CBM"
                If FRTCAC = "1" Then
                    PiQtUseMfrt = MFRT * CbmToCftRate
                Else
                    PiQtUseMfrt = MFRT * 1
                End If
            Else
                Text187.Text = "材積" & PiQtMFaMea & ".CFT"
                If FRTCAC = "1" Then
                    PiQtUseMfrt = MFRT * 1
                Else
                    PiQtUseMfrt = MFRT * CftToCbmRate
                End If
            End If
        End If

        If OptItem2.Checked = True Then
        End If
        Label20.Visible = False
        Text711.Visible = False
        Cmd21.Visible = True

        ' Shows Text122 to Text143 and their labels again. For example, dm = 22 gives "Text122".
        For dm = 22 To 43
            Controls("Text1" & dm).Visible = True
            Controls("Label1" & dm).Visible = True
        Next dm
        Text10.Focus()
    End Sub
    ''' <summary>
    ''' Hides the fields and buttons, then loads the picture named by MON, trying BMP, then JPG,
    ''' then PNG. The image fills the form until PicItem is clicked.
    ''' </summary>
    Private Sub CmdPict_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdPict.Click
        Text = "要關閉圖片時, 請點圖片一下即可關閉 !!!!"
        ' Hides Text10 to Text143 with their labels. For C1 below 20 it also hides Text170 to
        ' Text189 and Text70 to Text719, including Text711.
        For C1 = 0 To 43
            Controls("Text1" & C1).Visible = False
            Controls("Label1" & C1).Visible = False
            If C1 < 20 Then
                Controls("Text1" & C1 + 70).Visible = False
                Controls("Text7" & C1).Visible = False
            End If
        Next C1
        LblExp0.Visible = False
        LblExp1.Visible = False
        CmdJalrinex.Visible = False
        ChkToDbs.Visible = False
        ChkToDes.Visible = False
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
        ' A blank MON goes straight to PicItem_Click, which puts the normal layout back.
        If Trim(MON) <> "" And Not IsDBNull(MON) Then
            If Dir(PictDir & Trim(MON) & ".BMP", FileAttribute.Normal) <> "" Then
                '用WINDOWS內定讀JPG的方式, 可以將圖片調得比較大, 左右挪動
                Dim PicItem3 As New Bitmap(PictDir & Trim(MON) & ".BMP")
                PicItem.Dock = DockStyle.Fill
                PicItem.Visible = True
                PicItem.AutoSize = True
                PicItem.SizeMode = PictureBoxSizeMode.Zoom
                PicItem.Image = PicItem3
                PICTOPON = "Y"
                PICTOPON = "Y"
            Else
                If Dir(PictDir & Trim(MON) & ".JPG", FileAttribute.Normal) <> "" Then
                    '用WINDOWS內定讀JPG的方式, 可以將圖片調得比較大, 左右挪動
                    Dim PicItem2 As New Bitmap(PictDir & Trim(MON) & ".JPG")
                    PicItem.Dock = DockStyle.Fill
                    PicItem.Visible = True
                    PicItem.AutoSize = True
                    PicItem.SizeMode = PictureBoxSizeMode.Zoom
                    PicItem.Image = PicItem2
                    PICTOPON = "Y"
                Else
                    If Dir(PictDir & Trim(MON) & ".PNG", FileAttribute.Normal) <> "" Then
                        '用WINDOWS內定讀JPG的方式, 可以將圖片調得比較大, 左右挪動
                        Dim PicItem16 As New Bitmap(DistDir + "PICTURE\" & Trim(MON) & ".PNG")
                        PicItem.Dock = DockStyle.Fill
                        PicItem.Visible = True
                        PicItem.AutoSize = True
                        PicItem.SizeMode = PictureBoxSizeMode.Zoom
                        PicItem.Image = PicItem16
                    Else
                        ' No picture file was found, so the layout is put back here and the
                        ' handler exits. Cmd117, Cmd118 and Cmd22 to Cmd25 stay hidden.
                        MsgBox("此公司編號沒有圖片 !!!")
                        For C1 = 0 To 43
                            Controls("Text1" & C1).Visible = True
                            Controls("Label1" & C1).Visible = True
                            If C1 < 20 Then Controls("Text1" & C1 + 70).Visible = True
                        Next C1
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
                        Exit Sub
                    End If
                End If
            End If
        Else
            PicItem_Click(sender, e)
        End If
    End Sub
    ''' <summary>
    ''' Restores the title and the field layout and releases the shown image. It is also called from
    ''' CmdPict_Click when no image was loaded, which is why Image is checked for Nothing first.
    ''' </summary>
    Private Sub PicItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicItem.Click
        Text = "官票資料添加, 修改, 刪項, 插項, 印表"
        PicItem.Visible = False
        ' Disposing releases the image file. Setting Image to Nothing keeps a later click from
        ' disposing the same object again.
        If PicItem.Image IsNot Nothing Then PicItem.Image.Dispose() : PicItem.Image = Nothing
        For C1 = 0 To 43
            Controls("Text1" & C1).Visible = True
            Controls("Label1" & C1).Visible = True
            ' Only Text170 to Text189 come back here. The Text7n boxes, Text711 among them, stay
            ' hidden.
            If C1 < 20 Then Controls("Text1" & C1 + 70).Visible = True
        Next C1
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
    End Sub
    ''' <summary>
    ''' Each click handler stores the index of its box in T1, so Text117 gives 17. Focus that
    ''' reaches a box in any other way leaves T1 at its previous value.
    ''' </summary>
    Private Sub Text10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text10.Click
        T1 = 0
    End Sub
    Private Sub Text11_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text11.Click
        T1 = 1
    End Sub
    Private Sub Text12_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text12.Click
        T1 = 2
    End Sub
    Private Sub Text13_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text13.Click
        T1 = 3
    End Sub
    Private Sub Text14_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text14.Click
        T1 = 4
    End Sub
    Private Sub Text15_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text15.Click
        T1 = 5
    End Sub
    Private Sub Text16_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text16.Click
        T1 = 6
    End Sub
    Private Sub Text17_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text17.Click
        T1 = 7
    End Sub
    Private Sub Text18_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text18.Click
        T1 = 8
    End Sub
    Private Sub Text19_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text19.Click
        T1 = 9
    End Sub
    Private Sub Text110_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text110.Click
        T1 = 10
    End Sub
    Private Sub Text111_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text111.Click
        T1 = 11
    End Sub
    Private Sub Text112_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text112.Click
        T1 = 12
    End Sub
    Private Sub Text113_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text113.Click
        T1 = 13
    End Sub
    Private Sub Text114_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text114.Click
        T1 = 14
    End Sub
    Private Sub Text115_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text115.Click
        T1 = 15
    End Sub
    Private Sub Text116_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text116.Click
        T1 = 16
    End Sub
    Private Sub Text117_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text117.Click
        T1 = 17
    End Sub
    Private Sub Text118_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text118.Click
        T1 = 18
    End Sub
    Private Sub Text119_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text119.Click
        T1 = 19
    End Sub
    Private Sub Text120_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text120.Click
        T1 = 20
    End Sub
    Private Sub Text121_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text121.Click
        T1 = 21
    End Sub
    Private Sub Text122_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text122.Click
        T1 = 22
    End Sub
    Private Sub Text123_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text123.Click
        T1 = 23
    End Sub
    Private Sub Text124_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text124.Click
        T1 = 24
    End Sub
    Private Sub Text125_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text125.Click
        T1 = 25
    End Sub
    Private Sub Text126_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text126.Click
        T1 = 26
    End Sub
    Private Sub Text127_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text127.Click
        T1 = 27
    End Sub
    Private Sub Text128_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text128.Click
        T1 = 28
    End Sub
    Private Sub Text129_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text129.Click
        T1 = 29
    End Sub
    Private Sub Text130_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text130.Click
        T1 = 30
    End Sub
    Private Sub Text131_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text131.Click
        T1 = 31
    End Sub
    Private Sub Text132_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text132.Click
        T1 = 32
    End Sub
    Private Sub Text133_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text133.Click
        T1 = 33
    End Sub
    Private Sub Text134_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text134.Click
        T1 = 34
    End Sub
    Private Sub Text135_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text135.Click
        T1 = 35
    End Sub
    Private Sub Text136_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text136.Click
        T1 = 36
    End Sub
    Private Sub Text137_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text137.Click
        T1 = 37
    End Sub
    Private Sub Text138_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text138.Click
        T1 = 38
    End Sub
    Private Sub Text139_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text139.Click
        T1 = 39
    End Sub
    Private Sub Text140_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text140.Click
        T1 = 40
    End Sub
    Private Sub Text141_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text141.Click
        T1 = 41
    End Sub
    Private Sub Text142_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text142.Click
        T1 = 42
    End Sub
    Private Sub Text143_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text143.Click
        T1 = 43
    End Sub
    Private Sub Text144_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text144.Click
        T1 = 44
    End Sub
    Private Sub Text145_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text145.Click
        T1 = 45
    End Sub
    Private Sub Text146_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text146.Click
        T1 = 46
    End Sub
    Private Sub Text147_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text147.Click
        T1 = 47
    End Sub
    Private Sub Text148_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text148.Click
        T1 = 48
    End Sub
    Private Sub Text149_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text149.Click
        T1 = 49
    End Sub
    ''' <summary>
    ''' Text181 lies outside the 0 to 49 run. The KeyDown handler keeps focus on it while T1 is 81.
    ''' </summary>
    Private Sub Text181_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text181.Click
        T1 = 81
    End Sub

    ''' <summary>
    ''' One handler serves every numbered box, and it acts on the box indexed by T1 rather than on
    ''' sender.
    ''' </summary>
    Private Sub Text10_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles _
    Text181.KeyDown, Text149.KeyDown, Text148.KeyDown, Text147.KeyDown, Text146.KeyDown, Text145.KeyDown, _
    Text144.KeyDown, Text143.KeyDown, Text142.KeyDown, Text141.KeyDown, Text140.KeyDown, Text139.KeyDown, _
    Text138.KeyDown, Text137.KeyDown, Text136.KeyDown, Text135.KeyDown, Text134.KeyDown, Text133.KeyDown, _
    Text132.KeyDown, Text131.KeyDown, Text130.KeyDown, Text129.KeyDown, Text128.KeyDown, Text127.KeyDown, _
    Text126.KeyDown, Text125.KeyDown, Text124.KeyDown, Text123.KeyDown, Text122.KeyDown, Text121.KeyDown, _
    Text120.KeyDown, Text119.KeyDown, Text118.KeyDown, Text117.KeyDown, Text116.KeyDown, Text115.KeyDown, _
    Text114.KeyDown, Text113.KeyDown, Text112.KeyDown, Text111.KeyDown, Text110.KeyDown, Text19.KeyDown, _
    Text18.KeyDown, Text17.KeyDown, Text16.KeyDown, Text15.KeyDown, Text14.KeyDown, Text13.KeyDown, _
    Text12.KeyDown, Text11.KeyDown, Text10.KeyDown

        T1 = T1
        If StatuChkMark <> "STATU" Then
            ' Boxes 20 to 39 allow at most 30 bytes, where a Chinese character counts as 2.
            ' Backspace and Delete skip the check so text can be shortened. The check reads the
            ' text before the pressed key is applied.
            If T1 >= 20 And T1 <= 39 Then
                If e.KeyCode <> Keys.Back And e.KeyCode <> Keys.Delete Then
                    CHRTYPE = Trim(Controls("Text1" & T1).Text)
                    ChrChk()
                    If CCHI + CENG > 30 Then
                        MsgBox("你你輸入的字元有超過 30 個BYTE的, 中文字是 2 個BYTE !")
                        ' CCHI / 2 counts the Chinese characters. With CCHI = 20 and CENG = 12 the
                        ' total of 32 exceeds 30, so the box keeps its first CInt(10 + 12 - 1) =
                        ' 21 characters.
                        Controls("Text1" & T1).Text = Trim(Strings.Left(CHRTYPE, CInt(CCHI / 2 + CENG - 1)))
                        Controls("Text1" & T1).Refresh()
                        Controls("Text1" & T1).Focus()
                    End If
                End If
            End If
            ' These boxes take only numbers or blank. Any other content is cleared on the next key
            ' press.
            If T1 = 8 Or T1 = 10 Or T1 = 11 Or T1 = 13 Or T1 = 14 Or T1 = 15 Or T1 = 16 Or T1 = 17 _
            Or T1 = 18 Or T1 = 19 Or T1 = 40 Then
                If IsNumeric(Controls("Text1" & T1).Text) = False And _
                        Trim(Controls("Text1" & T1).Text) <> "" Then
                    Controls("Text1" & T1).Text = ""
                    MsgBox("上一個欄位要輸數字, 要不然就空白, 請重輸 !!!")
                End If
            End If
            If T1 = 81 Then Text181.Focus() : T1 = 81
            If e.KeyCode = Keys.F1 Then Text1HelpTextExplain()
            ' Up from index 0 stays on Text10.
            If e.KeyCode = Keys.Up Then
                If T1 > 0 Then
                    Controls("Text1" & T1 - 1).Focus()
                    T1 = T1 - 1
                Else
                    Text10.Focus()
                    T1 = 0
                End If
            End If
            ' Down past 41 returns to Text141, so T1 = 45 or 81 both land on index 41.
            If e.KeyCode = Keys.Down Then
                If T1 < 41 Then
                    Controls("Text1" & T1 + 1).Focus()
                    T1 = T1 + 1
                Else
                    Text141.Focus()
                    T1 = 41
                End If
            End If
            If e.KeyCode = Keys.Enter Then
                ' In "AM" mode, unless Para is "QTAD" or "QTAM", the quantity may not drop below
                ' OLDSHPQ. A non-numeric entry is first set to 0, so with OLDSHPQ = 5 it is
                ' rejected and OLDQTY is put back.
                If T1 = 8 Then
                    If Para2 = "AM" Then
                        If Para <> "QTAD" And Para <> "QTAM" Then
                            If IsNumeric(Text18.Text) = True Then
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
                If T1 = 81 Then Text181.Focus() : T1 = 81
                ' Runs whether or not the quantity above was rejected, so after Text18 focus still
                ' moves on to Text19. Index 41 wraps to Text10, and index 81 stays on Text181.
                If T1 < 41 Then
                    Controls("Text1" & T1 + 1).Focus()
                    T1 = T1 + 1
                Else
                    If T1 = 41 Then Text10.Focus() : T1 = 0
                End If
            End If
            ' PageDown saves the item through LodrQtSaveItem. In "AM" or "AD" mode the factory
            ' code in Text112 is rejected first if WildChrChk sets WCChk to "R", and the quantity
            ' limit is then checked the same way whether Text112 is filled or blank.
            If e.KeyCode = Keys.PageDown Then
                HelpProvider1.SetHelpString(Me, "請點操作說明按鈕[按鈕是黃底紅字]就可看到此畫面的說明及注意事項 !!!")
                If Para2 = "AM" Or Para2 = "AD" Then
                    If Trim(Text112.Text) <> "" Then
                        WCStr = Trim(Text112.Text) : WildChrChk()
                        If WCChk = "R" Then
                            MsgBox("你在編 工廠代碼 時使用了 ~!@#$%^&*...等通用符號, 請重輸入 !!")
                            Text112.Text = ""
                            Text112.Focus()
                            Exit Sub
                        End If
                        ' A non-numeric quantity is saved without the shipped-quantity check,
                        ' unlike Enter, which turns it into 0 first.
                        If IsNumeric(Text18.Text) = True Then
                            If Para <> "QTAD" And Para <> "QTAM" Then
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
                            AMDKIND = "1"
                            LodrQtSaveItem()
                        End If
                    Else '沒有輸入工廠編碼
                        If IsNumeric(Text18.Text) = True Then
                            If Para <> "QTAD" And Para <> "QTAM" Then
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
                            AMDKIND = "1"
                            LodrQtSaveItem()
                        End If
                    End If
                Else
                    AMDKIND = "1"
                    LodrQtSaveItem()
                End If
            End If
            ' In "AM" mode, clearing StatuChkMark turns the checks above back on before
            ' LodrQtItemShow is called.
            If e.KeyCode = Keys.Escape Then
                If Para2 = "AM" Then
                    TxtROrTextC = ""
                    StatuChkMark = ""
                    LodrQtItemShow()
                End If
            End If
        Else
            ' While StatuChkMark is "STATU", Enter or PageDown only refreshes Text111, and only
            ' when T1 is 11.
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.PageDown Then
                If T1 = 11 Then
                    Text111.Refresh()
                End If
            End If
        End If
    End Sub
End Class
