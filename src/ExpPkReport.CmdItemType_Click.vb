' Drives the packing-list item entry screen. Choosing a packing type shows, hides and enables the
' eight Text10–Text17 entry fields and their labels, prefills weight and volume from the current
' Rs5 record, and writes instructions into LblExp20. The return buttons step back through modes
' held in the shared Para, Para2 and OperMode strings. They either re-enter item selection through
' PkItemChoose or PiNbrChs, or close the open recordsets and connections and hand control back to
' the EXPALL form. Click and mouse-enter handlers record the current field or label group in the
' shared T1 and T2 values, which Text1Help and Label2Help branch on.
Partial Public Class ExpPkReport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lays out the entry screen for whichever OptItem0–OptItem8 boxes are checked. The checks are
    ''' separate If blocks, not ElseIf, so each checked box runs its own branch in order, and a
    ''' later branch overwrites LblExp20 and the focus set by an earlier one.
    ''' </summary>
    Private Sub CmdItemType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdItemType.Click

        BgnPinbrChs = "N"
        TXT1SHOW = "1"
        Cmd21.Visible = True
        ' Cmd21 is stacked directly under CmdReturn3 with the same size, separated by a gap of 50
        ' units scaled by ScrRate so the spacing follows the screen scale.
        Cmd21.Top = CmdReturn3.Top + CmdReturn3.Height + 50 * ScrRate
        Cmd21.Left = CmdReturn3.Left
        Cmd21.Height = CmdReturn3.Height
        Cmd21.Width = CmdReturn3.Width
        Cmd21.Font = New System.Drawing.Font("細明體", CSng(FontRate * 10), System.Drawing.FontStyle.Bold)
        Cmd21.ForeColor = System.Drawing.Color.Red
        Cmd21.Text = "或點此或點此存檔"
        ' Hides Text18 through Text117, because "Text1" & 8 gives "Text18" and "Text1" & 17 gives
        ' "Text117". The loop declares its own T1, so the form-level T1 read by Text1Help is not
        ' changed.
        For T1 As Integer = 8 To 17
            Me.Controls.Item("Text1" & T1).Visible = False
        Next T1
        Label18.Visible = False
        LblExp20.Visible = True
        LblExp20.ForeColor = System.Drawing.Color.Blue
        LblExp20.BorderStyle = 1
        ' LblExp20 becomes a bordered instruction box under Label222. Heights scale by ScrRate and
        ' widths by ScrRate2. It is cleared first, so it stays empty when no option box is
        ' checked.
        LblExp20.Top = Label222.Top + Label222.Height + 100 * ScrRate
        LblExp20.Left = Label222.Left
        LblExp20.Height = 400 * ScrRate
        LblExp20.Width = 5000 * ScrRate2
        LblExp20.Text = ""
        ' For a single item in a single case, weights come straight from Rs5, and volume is
        ' converted when the item's unit differs from the list's unit.
        If OptItem0.Checked = True Then
            Text13.Text = Rs5.Fields("NW").Value
            Text14.Text = Rs5.Fields("GW").Value
            ' 35.315 is cubic feet per cubic metre. So FRTCAC "2" means the list is in cubic
            ' metres and MainItemMea "2" means the item is. For example, PACK 70.63 with the list
            ' in cubic metres and the item in feet gives 70.63 / 35.315 = 2, shown as "2" by
            ' "#0.####".
            If FRTCAC = "2" Then
                If MainItemMea = "2" Then
                    Text15.Text = Rs5.Fields("PACK").Value
                Else
                    Text15.Text = Format(Rs5.Fields("PACK").Value / 35.315, "#0.####")
                    MsgBox("此 ITEM 是以 CFT 報材積, 但整份 裝箱單是選擇用 CBM 來計算 !! 系統已幫你轉換 !! 輸入時請 以 多少CBM 輸入 !!")
                End If
            Else
                If MainItemMea = "2" Then
                    ' Opposite case: an item in cubic metres on a list in cubic feet. For example,
                    ' 1.5 × 35.315 = 52.9725, which "#0.##" rounds to "52.97". The message box
                    ' then asks the user to enter the value in cubic feet.
                    Text15.Text = Format(Rs5.Fields("PACK").Value * 35.315, "#0.##")
                    MsgBox("此 ITEM 是以 CBM 報材積, 但整份 裝箱單是選擇用 CFT 來計算 !! 系統已幫你轉換 !! 輸入時請 以 多少CFT 輸入 !!")
                Else
                    Text15.Text = Rs5.Fields("PACK").Value
                End If
            End If

            ' Field index 1 (Text11 and Label11) is hidden and every other field up to index 7 is
            ' enabled. Fields are only enabled here, not made visible, so one hidden earlier stays
            ' hidden.
            For T1 As Integer = 0 To 7
                If T1 <> 1 Then
                    Me.Controls.Item("Text1" & T1).Enabled = True
                    Me.Controls.Item("Label1" & T1).Enabled = True
                Else
                    Me.Controls.Item("Text1" & T1).Visible = False
                    Me.Controls.Item("Label1" & T1).Visible = False
                End If
            Next T1
            LblExp20.Text = "你目前要做的是 [一樣裝一箱], 這箱只裝了一種貨品 ! 所以不用輸入[到那箱為止], 只要輸入" & vbCrLf &
            "[從那箱開始, 數量, 淨毛重及材積]  就好 ! 輸好後請按 PageDown 鍵 !"
            Text10.Focus()
        End If
        ' Keeps only indices 0, 2, 6 and 7 usable. The other fields and their labels are hidden,
        ' not just disabled.
        If OptItem1.Checked = True Then
            For T1 As Integer = 0 To 7
                If T1 = 0 Or T1 = 2 Or T1 = 6 Or T1 = 7 Then
                    Me.Controls.Item("Text1" & T1).Enabled = True
                    Me.Controls.Item("Label1" & T1).Enabled = True
                Else
                    Me.Controls.Item("Text1" & T1).Visible = False
                    Me.Controls.Item("Label1" & T1).Visible = False
                End If
            Next T1
            LblExp20.Text = "你目前要做的是[多樣裝一箱的第一項], 這箱裝了兩種或以上的貨品 ! 第一項只要輸入 [從那箱開始]," & vbCrLf &
            "[數量] 就好 ! 輸好後請按 PageDown 鍵 !"
            Text10.Focus()
        End If
        ' Leaves only Text12 and Text17 usable. Only Label12 is enabled in this branch, and
        ' Label17 gets its caption from CaseType: the "RT" case type gets the remark caption.
        If OptItem2.Checked = True Then
            For T1 As Integer = 0 To 7
                If T1 = 2 Or T1 = 7 Then
                    Me.Controls.Item("Text1" & T1).Enabled = True
                    Label12.Enabled = True
                    If CaseType = "RT" Then
                        Label17.Text = "裝箱單REMARK"
                    Else
                        Label17.Text = "無用途"
                    End If
                Else
                    Me.Controls.Item("Text1" & T1).Visible = False
                    Me.Controls.Item("Label1" & T1).Visible = False
                End If
            Next T1
            LblExp20.Text = "你目前要做的是[多樣裝一箱的中間項], 這箱裝了兩種或以上的貨品 ! 中間項只要輸入[數量]" & vbCrLf &
            " 就好 ! 輸好後請按 PageDown 鍵 !"
            Text12.Focus()
        End If
        ' Keeps indices 2 to 5 and 7, so quantity, both weights and volume can be typed. Weights
        ' and volume are not prefilled from Rs5 here, unlike OptItem0 and OptItem4.
        If OptItem3.Checked = True Then
            For T1 As Integer = 0 To 7
                If T1 = 2 Or T1 = 3 Or T1 = 4 Or T1 = 5 Or T1 = 7 Then
                    Me.Controls.Item("Text1" & T1).Enabled = True
                    Me.Controls.Item("Label1" & T1).Enabled = True
                Else
                    Me.Controls.Item("Text1" & T1).Visible = False
                    Me.Controls.Item("Label1" & T1).Visible = False
                End If
            Next T1
            LblExp20.Text = "你目前要做的是[多樣裝一箱的最後一項], 這箱裝了兩種或以上的貨品 ! 最後一項只要輸入 [數量]" & vbCrLf &
            "[淨重], [毛重]及[材積] 就好 ! 輸好後請按 PageDown 鍵 !"
            Text12.Focus()
        End If
        ' Forces OptStdPk on before filling the same NW, GW and PACK values, with the same unit
        ' conversion, as the OptItem0 branch.
        If OptItem4.Checked = True Then
            OptStdPk.Checked = True
            Text13.Text = Rs5.Fields("NW").Value
            Text14.Text = Rs5.Fields("GW").Value
            If FRTCAC = "2" Then
                If MainItemMea = "2" Then
                    Text15.Text = Rs5.Fields("PACK").Value
                Else
                    Text15.Text = Format(Rs5.Fields("PACK").Value / 35.315, "#0.####")
                    MsgBox("此 ITEM 是以 CFT 報材積, 但整份 裝箱單是選擇用 CBM 來計算 !! 系統已幫你轉換 !! 輸入時請 以 多少CBM 輸入 !!")
                End If
            Else
                If MainItemMea = "2" Then
                    Text15.Text = Format(Rs5.Fields("PACK").Value * 35.315, "#0.##")
                    MsgBox("此 ITEM 是以 CBM 報材積, 但整份 裝箱單是選擇用 CFT 來計算 !! 系統已幫你轉換 !! 輸入時請 以 多少CFT 輸入 !!")
                Else
                    Text15.Text = Rs5.Fields("PACK").Value
                End If
            End If
            ' This is the only item type that shows and enables all eight fields, from start case
            ' through volume.
            For T1 As Integer = 0 To 7
                Me.Controls.Item("Text1" & T1).Visible = True
                Me.Controls.Item("Label1" & T1).Visible = True
                Me.Controls.Item("Text1" & T1).Enabled = True
                Me.Controls.Item("Label1" & T1).Enabled = True
            Next T1
            LblExp20.Text = "你目前要做的是 [一樣裝多箱], 這些箱都裝了一種貨品 ! 所以 [從那箱開始, [到那箱為止]," & vbCrLf &
            "[數量], [淨毛重及材積]  就都要要輸入 ! 輸好後請按 PageDown 鍵 !"
            Text10.Focus()
        End If
        ' OptItem5 to OptItem8 share one field layout: only Text12 and Text17 plus their labels
        ' stay usable. Label12's caption is replaced, whereas OptItem2 keeps Label12's existing
        ' caption.
        If OptItem5.Checked = True Then
            For T1 As Integer = 0 To 7
                If T1 = 2 Or T1 = 7 Then
                    Me.Controls.Item("Text1" & T1).Enabled = True
                    Me.Controls.Item("Label1" & T1).Enabled = True
                    Label12.Text = "此項共出多少"
                    If CaseType = "RT" Then
                        Label17.Text = "裝箱單REMARK"
                    Else
                        Label17.Text = "無用途"
                    End If
                Else
                    Me.Controls.Item("Text1" & T1).Visible = False
                    Me.Controls.Item("Label1" & T1).Visible = False
                End If
            Next T1
            LblExp20.Text = "你目前要做的是[多樣裝多箱的第一項主項], 這個 Item 是要顯示在 Invoice 上的 ! 我們稱之為 [主項] ! " & vbCrLf &
            "主項只要輸 [數量] 就好 ! 輸好後請按 PageDown 鍵 !"
            Text12.Focus()
        End If
        If OptItem6.Checked = True Then
            For T1 As Integer = 0 To 7
                If T1 = 2 Or T1 = 7 Then
                    Me.Controls.Item("Text1" & T1).Enabled = True
                    Me.Controls.Item("Label1" & T1).Enabled = True
                    Label12.Text = "此項共出多少"
                    If CaseType = "RT" Then
                        Label17.Text = "裝箱單REMARK"
                    Else
                        Label17.Text = "無用途"
                    End If
                Else
                    Me.Controls.Item("Text1" & T1).Visible = False
                    Me.Controls.Item("Label1" & T1).Visible = False
                End If
            Next T1
            LblExp20.Text = "你目前要做的是[多樣裝多箱的中間項主項], 這個 Item 是要顯示在 Invoice 上的 ! 我們稱之為 [主項] ! " & vbCrLf &
            "主項只要輸 [數量] 就好 ! 輸好後請按 PageDown 鍵 !"
            Text12.Focus()
        End If
        ' Opt7True is set to "Y" and is never set back within this handler, so it stays "Y" after
        ' the box is unchecked.
        If OptItem7.Checked = True Then
            Opt7True = "Y"
            For T1 As Integer = 0 To 7
                If T1 = 2 Or T1 = 7 Then
                    Me.Controls.Item("Text1" & T1).Enabled = True
                    Me.Controls.Item("Label1" & T1).Enabled = True
                    Label12.Text = "此項共出多少"
                    If CaseType = "RT" Then
                        Label17.Text = "裝箱單REMARK"
                    Else
                        Label17.Text = "無用途"
                    End If
                Else
                    Me.Controls.Item("Text1" & T1).Visible = False
                    Me.Controls.Item("Label1" & T1).Visible = False
                End If
            Next T1
            LblExp20.Text = "你目前要做的是[多樣裝多箱的最後一項主項],  ! " & vbCrLf &
            "主項只要輸 [數量] 就好 ! 當你按下 PageDown 建後, 就會要你輸入包裝明細 ! "
            Text12.Focus()
        End If
        ' Opt8True is also set and left at "Y". This branch additionally shows CmdMore just under
        ' Text12, with a gap scaled by ScrRate.
        If OptItem8.Checked = True Then
            Opt8True = "Y"
            For T1 As Integer = 0 To 7
                If T1 = 2 Or T1 = 7 Then
                    Me.Controls.Item("Text1" & T1).Enabled = True
                    Me.Controls.Item("Label1" & T1).Enabled = True
                    Label12.Text = "此項共出多少"
                    If CaseType = "RT" Then
                        Label17.Text = "裝箱單REMARK"
                    Else
                        Label17.Text = "無用途"
                    End If
                Else
                    Me.Controls.Item("Text1" & T1).Visible = False
                    Me.Controls.Item("Label1" & T1).Visible = False
                End If
            Next T1
            CmdMore.Visible = True
            CmdMore.Top = Text12.Top + Text12.Height + 200 * ScrRate
            CmdMore.Left = Text12.Left
            CmdMore.Height = 800 * ScrRate
            CmdMore.Width = 2000 * ScrRate2
            CmdMore.Text = "如果還有其他筆資料的零件合起來分裝者, 請點此一下 !!"
            LblExp20.Text = "你目前要做的是[零件分裝的主項], 此 Item 是要顯示在 Invoice 上的, 只要輸 [數量] 就好 !" & vbCrLf &
            "請注意數量下方方塊的提示, 點選他就會要求你輸入其他主項 ! 輸好後請按 PageDown 鍵 !"
            Text12.Focus()
        End If
        ' Runs after every branch, whether or not any option box is checked, so the delivery and
        ' standard-pack choices are always enabled once this button is clicked.
        FrameDelivery.Enabled = True
        OptWhouse.Enabled = True
        OptFcty.Enabled = True
        FrameStdPk.Enabled = True
        OptStdPk.Enabled = True
        OptNoStd.Enabled = True
        ' In the tutorial states "Y" and "X", the flash target is pointed at Cmd21. Timer1 is
        ' started with a 200 ms interval and FlashSec of 6, unless PkItemTrn is 1 or 2, in which
        ' case the timer is turned off instead.
        If TutorStatus = "Y" Or TutorStatus = "X" Then
            FlashObj = "MOVETOCMD21"
            TextFlash.Text = "0"
            If PkItemTrn = 1 Or PkItemTrn = 2 Then
                Timer1.Enabled = False
            Else
                FlashSec = 6
                Timer1.Interval = 200
                Timer1.Enabled = True
                Timer1.Start()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns from the item screen according to Para. "PKAD" and "PKAM" close the form and reopen
    ''' EXPALL, while "PKMEA" drops back to the "AM" item selection without closing.
    ''' </summary>
    Private Sub CmdReturn0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdReturn0.Click
        If Para = "PKAD" Then
            ' Each RsOpN flag marks whether its recordset is open. Checking it before Close and
            ' resetting it to "N" afterwards stops a second return from closing the same recordset
            ' twice.
            If RsOp1 = "Y" Then
                Rs1.Close()
                ' Conn1, Conn5 and Conn16 are left open when GoVer is "LOCAL" or "AZURE". Conn15
                ' and Conn18 are always closed together with their recordsets.
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                    Conn1.Close()
                End If
                RsOp1 = "N"
            End If
            If RsOp5 = "Y" Then
                Rs5.Close()
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                    Conn5.Close()
                End If
                RsOp5 = "N"
            End If
            If RsOp15 = "Y" Then
                Rs15.Close()
                Conn15.Close()
                RsOp15 = "N"
            End If
            If RsOp16 = "Y" Then
                Rs16.Close()
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                    Conn16.Close()
                End If
                RsOp16 = "N"
            End If
            If RsOp18 = "Y" Then
                Rs18.Close()
                Conn18.Close()
                RsOp18 = "N"
            End If
            ' Closes this form before showing EXPALL, after all tracked recordsets have been
            ' released.
            Close()
            My.Forms.EXPALL.Show()
        End If
        If Para = "PKAM" Then
            ' Rs2 is closed on the TxtR1Show value alone; RsOp2 is not checked here, only reset
            ' afterwards.
            If TxtR1Show = "ODQTRCD" Then
                Rs2.Close()
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                    Conn2.Close()
                End If
                RsOp2 = "N"
            End If
            ' The recordset cleanup for Rs1, Rs5, Rs15, Rs16 and Rs18 runs only when TxtR1Show is
            ' "PKAM" or "PKAD". For any other TxtR1Show value, the form closes without releasing
            ' them.
            If TxtR1Show = "PKAM" Or TxtR1Show = "PKAD" Then
                If RsOp1 = "Y" Then
                    Rs1.Close()
                    If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                        Conn1.Close()
                    End If
                    RsOp1 = "N"
                End If
                If RsOp5 = "Y" Then
                    Rs5.Close()
                    If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                        Conn5.Close()
                    End If
                    RsOp5 = "N"
                End If
                If RsOp15 = "Y" Then
                    Rs15.Close()
                    Conn15.Close()
                    RsOp15 = "N"
                End If
                If RsOp16 = "Y" Then
                    Rs16.Close()
                    If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                        Conn16.Close()
                    End If
                    RsOp16 = "N"
                End If
                If RsOp18 = "Y" Then
                    Rs18.Close()
                    Conn18.Close()
                    RsOp18 = "N"
                End If
            End If
            Close()
            My.Forms.EXPALL.Show()
        End If
        ' This block comes after the "PKAM" block, so switching Para to "PKAM" here does not also
        ' trigger the close-and-return path in the same click. BeginShow "Y" is set before
        ' PkItemChoose runs.
        If Para = "PKMEA" Then
            Para = "PKAM"
            Para2 = "AM"
            OperMode = "AM"
            BeginShow = "Y"
            Call PkItemChoose()
        End If
    End Sub

    ''' <summary>
    ''' Steps back to the "AM" item selection without closing the form. Under "PKAM", the sub-modes
    ''' "AD", "IN", "PR" and "XLS" all reset Para2 and OperMode to "AM".
    ''' </summary>
    Private Sub CmdReturn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdReturn1.Click
        If Para = "PKAD" Then
        End If
        If Para = "PKAM" Then
            If Para2 = "AD" Or Para2 = "IN" Then
                Para2 = "AM"
                OperMode = "AM"
                Call PkItemChoose()
            End If
            ' This test runs after the block above may already have set Para2 to "AM". That value
            ' matches neither "PR" nor "XLS", so PkItemChoose is called at most once per click.
            If Para2 = "PR" Or Para2 = "XLS" Then
                Para2 = "AM"
                OperMode = "AM"
                Call PkItemChoose()
            End If
        End If
        ' As in CmdReturn0, the "PKMEA" check is placed last, so the new "PKAM" value is not
        ' reprocessed by the block above.
        If Para = "PKMEA" Then
            Para = "PKAM"
            Para2 = "AM"
            OperMode = "AM"
            BeginShow = "Y"
            Call PkItemChoose()
        End If
    End Sub

    Private Sub CmdReturn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdReturn2.Click
        If Para = "PKAD" Then
        End If
        If Para = "PKAM" Then
        End If
        If Para = "PKMEA" Then
        End If
    End Sub

    ''' <summary>
    ''' In add mode (Para "PKAD", or "PKAM" with Para2 "AD"), returns to PiNbrChs. In the "AM" or
    ''' "DL" sub-modes, it re-enables the item fields and goes back to item selection.
    ''' </summary>
    Private Sub CmdReturn3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdReturn3.Click
        If Para = "PKAD" Then
            If Para = "PKAD" Then
                Call PiNbrChs()
            End If
        End If
        If Para = "PKAM" Then
            If Para2 = "AD" Then
                Call PiNbrChs()
            End If
            ' Re-enables Text10 through Text16 only. Text17 and all labels keep whatever state the
            ' item-type branches left them in.
            If Para2 = "AM" Or Para2 = "DL" Then
                Text10.Enabled = True
                Text11.Enabled = True
                Text12.Enabled = True
                Text13.Enabled = True
                Text14.Enabled = True
                Text15.Enabled = True
                Text16.Enabled = True
                Call PkItemChoose()
            End If
        End If
        If Para = "PKMEA" Then
        End If
    End Sub

    ''' <summary>
    ''' Clicking Label210 selects help group 10, the same group its mouse-enter handler sets.
    ''' </summary>
    Private Sub Label210_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label210.Click
        T2 = 10
    End Sub

    Private Sub Label210_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Label210.KeyDown, Label212.KeyDown, Label211.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.F1 Then
        End If
    End Sub

    ''' <summary>
    ''' Label210 to Label214 form help group 10. T2 holds the group's first label number, which
    ''' Label2Help uses to choose the text.
    ''' </summary>
    Private Sub Label210_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label210.MouseEnter, Label214.MouseEnter, Label213.MouseEnter, Label212.MouseEnter, Label211.MouseEnter
        T2 = 10
    End Sub

    ''' <summary>
    ''' Label215 to Label217 form help group 15.
    ''' </summary>
    Private Sub Label215_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label217.MouseEnter, Label216.MouseEnter, Label215.MouseEnter
        T2 = 15
    End Sub

    ''' <summary>
    ''' Label218 to Label221 form help group 18.
    ''' </summary>
    Private Sub Label218_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label220.MouseEnter, Label221.MouseEnter, Label219.MouseEnter, Label218.MouseEnter
        T2 = 18
    End Sub

    ''' <summary>
    ''' Label222 to Label224 form help group 22.
    ''' </summary>
    Private Sub Label222_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label224.MouseEnter, Label223.MouseEnter, Label222.MouseEnter
        T2 = 22
    End Sub

    ''' <summary>
    ''' Attaches help text through HelpProvider1 for the group last stored in T2. Only group 10 gets
    ''' a string, and it is set on Label210 alone.
    ''' </summary>
    Public Sub Label2Help()
        If T2 = 10 Then
            HelpProvider1.SetHelpString(Me.Label210, "此處是要求你輸入一個原廠或公司或工廠或客戶編號, 然後從那張" & vbCrLf &
            "訂單去找出這個編號出貨 ! 如果你已經有輸入筆號了, 這欄就不用管了 !" & vbCrLf)
        End If
        If T2 = 15 Then
        End If
        If T2 = 18 Then
        End If
        If T2 = 22 Then
        End If
    End Sub

    ''' <summary>
    ''' Branches on the field index held in the form-level T1 by the TextN click handlers. Every
    ''' branch is empty, so calling it has no effect.
    ''' </summary>
    Public Sub Text1Help()
        If T1 = 0 Then
        End If
        If T1 = 1 Then
        End If
        If T1 = 2 Then
        End If
        If T1 = 3 Then
        End If
        If T1 = 4 Then
        End If
        If T1 = 5 Then
        End If
        If T1 = 6 Then
        End If
        If T1 = 7 Then
        End If
        If T1 = 8 Then
        End If
        If T1 = 9 Then
        End If
        If T1 = 10 Then
        End If
        If T1 = 11 Then
        End If
    End Sub

    ''' <summary>
    ''' Each TextN click stores the digits after the "Text1" prefix in T1, so Text10 gives 0 and
    ''' Text110 gives 10. This matches the index used when building names in CmdItemType_Click.
    ''' </summary>
    Private Sub Text10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text10.Click
        T1 = 0
    End Sub

    Private Sub Text11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text11.Click
        T1 = 1
    End Sub

    Private Sub Text12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text12.Click
        T1 = 2
    End Sub

    Private Sub Text13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text13.Click
        T1 = 3
    End Sub

    Private Sub Text14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text14.Click
        T1 = 4
    End Sub

    Private Sub Text15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text15.Click
        T1 = 5
    End Sub

    Private Sub Text16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text16.Click
        T1 = 6
    End Sub

    Private Sub Text17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text17.Click
        T1 = 7
    End Sub

    ''' <summary>
    ''' Text18 and the fields after it are hidden by CmdItemType_Click, so these handlers set T1
    ''' only while those fields are visible.
    ''' </summary>
    Private Sub Text18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text18.Click
        T1 = 8
    End Sub

    Private Sub Text19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text19.Click
        T1 = 9
    End Sub

    ''' <summary>
    ''' Text110 maps to 10 rather than 0, because its name is "Text1" followed by "10".
    ''' </summary>
    Private Sub Text110_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text110.Click
        T1 = 10
    End Sub

    Private Sub Text111_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text111.Click
        T1 = 11
    End Sub

    Private Sub Text112_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text112.Click
        T1 = 12
    End Sub

    Private Sub Text113_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text113.Click
        T1 = 13
    End Sub

    Private Sub Text114_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text114.Click
        T1 = 14
    End Sub

    Private Sub Text115_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text115.Click
        T1 = 15
    End Sub

    Private Sub Text116_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text116.Click
        T1 = 16
    End Sub

    ''' <summary>
    ''' Text117 sets the highest index, 17, the last field in the 8 to 17 range that
    ''' CmdItemType_Click hides.
    ''' </summary>
    Private Sub Text117_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text117.Click
        T1 = 17
    End Sub
End Class
