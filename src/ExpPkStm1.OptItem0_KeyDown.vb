' Sets up the packing-entry fields of the ExpPkStm1 form for whichever of nine item packing modes
' the user has picked. A single KeyDown handler, shared by OptItem0 to OptItem8, always shows the
' save button Cmd21. When InsertType is not "Y" and the key is Return, it sets BgnPinbrChs to "N".
' It then shows only the input boxes that mode needs among Text10–Text17, clears and hides the
' rest, fills weights and volume from Rs5 where needed, and writes guidance into LblExp20. The
' delivery and standard-packing option handlers use the same mode, Text26/Text27, Para/Para2 and
' BgnPinbrChs to choose whether focus lands on Text10 or Text12. CmdMore toggles the shared MORE
' flag.
Partial Public Class ExpPkStm1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When "Y", every key on any item option skips the mode-specific setup and goes straight to
    ''' parts input with OptItem8 forced on.
    ''' </summary>
    Dim InsertType As String
    ''' <summary>
    ''' Measurement unit of the current item, compared with "2" against FRTCAC to decide whether the
    ''' volume from Rs5 must be converted between CBM and CFT.
    ''' </summary>
    Dim MainItemMea As String

    ''' <summary>
    ''' Runs on every key down, not only Return, so Cmd21 is repositioned and shown on any
    ''' keystroke; the field layout below changes only on Return and only outside insert mode.
    ''' </summary>
    Private Sub OptItem0_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles OptItem0.KeyDown, OptItem1.KeyDown, OptItem2.KeyDown, OptItem3.KeyDown, OptItem4.KeyDown, OptItem5.KeyDown, OptItem6.KeyDown, OptItem7.KeyDown, OptItem8.KeyDown
        Cmd21.Visible = True
        ' Places Cmd21 directly under CmdReturn3 with a gap scaled by ScrRate, matching its size
        ' so the two buttons line up.
        Cmd21.Top = CmdReturn3.Top + CmdReturn3.Height + ScrRate * 50
        Cmd21.Left = CmdReturn3.Left
        Cmd21.Height = CmdReturn3.Height
        Cmd21.Width = CmdReturn3.Width
        ' Font size scales with FontRate, e.g. FontRate 1.2 gives a 12-point bold font.
        Cmd21.Font = New System.Drawing.Font("細明體", CSng(FontRate * 10), FontStyle.Bold)
        Cmd21.ForeColor = Color.Red
        Cmd21.Text = "或點此或點此存檔"
        ' The tutor check runs only when NETORSIN is "BIG" and ExpBrarorexA.TutorStatus is "Y".
        If NETORSIN = "BIG" And ExpBrarorexA.TutorStatus = "Y" Then
            PkgMethodChecked()
        End If
        T1 = T1
        ' Insert mode bypasses the Return check entirely, so PkItemInputForParts is reached on any
        ' key.
        If InsertType = "Y" Then
            OptItem8.Checked = True
            ' TXT1SHOW records which layout is active: "2" here for parts input, "1" for the
            ' Return-driven layouts below.
            TXT1SHOW = "2"
            Call PkItemInputForParts()
        Else
            ' BgnPinbrChs must be "N" for the delivery and standard-packing handlers to send focus
            ' back to Text10 when Text26 or Text27 is blank.
            BgnPinbrChs = "N"
            If e.KeyCode = Keys.Return Then
                TXT1SHOW = "1"
                ' Hides the controls named "Text1" followed by 8 through 17 before one mode's
                ' subset of Text10–Text17 is made visible again.
                For T1 As Integer = 8 To 17
                    Controls("Text1" & T1).Visible = False
                Next
                Label18.Visible = False
                LblExp20.Visible = True
                LblExp20.ForeColor = Color.Blue
                LblExp20.BorderStyle = BorderStyle.FixedSingle
                ' LblExp20 becomes the instruction panel under Label222, sized from ScrRate and
                ' ScrRate2; it is cleared first so a mode that sets no text leaves it empty.
                LblExp20.Top = Label222.Top + Label222.Height + ScrRate * 100
                LblExp20.Left = Label222.Left
                LblExp20.Height = ScrRate * 400
                LblExp20.Width = ScrRate2 * 5000
                LblExp20.Text = ""
                ' The mode blocks are separate If statements rather than ElseIf, so if more than
                ' one option reports Checked, each block runs in turn and the later one's
                ' visibility settings win.
                If OptItem0.Checked = True Then
                    ' Pre-fills net weight, gross weight and volume from the current Rs5 row for
                    ' the one-item-one-case mode.
                    Text13.Text = Rs5.Fields("NW").Value
                    Text14.Text = Rs5.Fields("GW").Value
                    ' FRTCAC "2" means the packing list totals volume in CBM, going by the
                    ' messages. The item is converted only when its own unit (MainItemMea)
                    ' disagrees.
                    If FRTCAC = "2" Then
                        If MainItemMea = "2" Then
                            Text15.Text = Rs5.Fields("PACK").Value
                        Else
                            ' CFT to CBM: for example 10 / 35.315 = 0.28316…, which the "#0.####"
                            ' format shows as 0.2832.
                            Text15.Text = Format(Rs5.Fields("PACK").Value / 35.315, "#0.####")
                            MsgBox("此 ITEM 是以 CFT 報材積, 但整份 裝箱單是選擇用 CBM 來計算 !! 系統已幫你轉換 !! 輸入時請 以 多少CBM 輸入 !!")
                        End If
                    Else
                        If MainItemMea = "2" Then
                            ' CBM to CFT: for example 2 × 35.315 = 70.63, shown by "#0.##" as
                            ' 70.63. The message box then tells the user to enter the volume in
                            ' the converted unit.
                            Text15.Text = Format(Rs5.Fields("PACK").Value * 35.315, "#0.##")
                            MsgBox("此 ITEM 是以 CBM 報材積, 但整份 裝箱單是選擇用 CFT 來計算 !! 系統已幫你轉換 !! 輸入時請 以 多少CFT 輸入 !!")
                        Else
                            Text15.Text = Rs5.Fields("PACK").Value
                        End If
                    End If
                    ' Index 1 (Text11/Label11) is the only field cleared and hidden here, because
                    ' a single case needs no end-case number; all other fields 0–7 are shown and
                    ' enabled.
                    For T1 As Integer = 0 To 7
                        If T1 = 1 Then
                            Controls("Text1" & T1).Text = ""
                            Controls("Text1" & T1).Visible = False
                            Controls("Label1" & T1).Visible = False
                        Else
                            Controls("Text1" & T1).Visible = True
                            Controls("Text1" & T1).Enabled = True
                            Controls("Label1" & T1).Visible = True
                            Controls("Label1" & T1).Enabled = True
                        End If
                    Next
                    LblExp20.Text = "你目前要做的是 [一樣裝一箱], 這箱只裝了一種貨品 ! 所以不用輸入[到那箱為止], 只要輸入" & Chr(13) + Chr(10) & _
                                    "[從那箱開始, 數量, 淨毛重及材積]  就好 ! 輸好後請按 PageDown 鍵 !"

                    ' Focus goes to Text10 in the modes that ask for a starting case (0, 1 and 4);
                    ' the remaining modes start at Text12.
                    Text10.Focus()
                End If

                If OptItem1.Checked = True Then
                    For T1 As Integer = 0 To 7
                        ' First item of a mixed case: only fields 0, 2, 6 and 7 stay usable, and
                        ' every hidden field is also cleared so stale values are not saved with
                        ' this mode.
                        If T1 = 0 Or T1 = 2 Or T1 = 6 Or T1 = 7 Then
                            Controls("Text1" & T1).Visible = True
                            Controls("Text1" & T1).Enabled = True
                            Controls("Label1" & T1).Visible = True
                            Controls("Label1" & T1).Enabled = True
                        Else
                            Controls("Text1" & T1).Text = ""
                            Controls("Text1" & T1).Visible = False
                            Controls("Label1" & T1).Visible = False
                        End If
                    Next
                    LblExp20.Text = "你目前要做的是[多樣裝一箱的第一項], 這箱裝了兩種或以上的貨品 ! 第一項只要輸入 [從那箱開始]," & Chr(13) + Chr(10) & _
                                    "[數量] 就好 ! 輸好後請按 PageDown 鍵 !"
                    Text10.Focus()
                End If

                If OptItem2.Checked = True Then
                    For T1 As Integer = 0 To 7
                        ' Middle item of a mixed case keeps only fields 2 and 7.
                        If T1 = 2 Or T1 = 7 Then
                            Controls("Text1" & T1).Visible = True
                            Controls("Text1" & T1).Enabled = True
                            Controls("Label1" & T1).Visible = True
                            Controls("Label1" & T1).Enabled = True
                        Else
                            Controls("Text1" & T1).Text = ""
                            Controls("Text1" & T1).Visible = False
                            Controls("Label1" & T1).Visible = False
                        End If
                    Next
                    LblExp20.Text = "你目前要做的是[多樣裝一箱的中間項], 這箱裝了兩種或以上的貨品 ! 中間項只要輸入[數量]" & Chr(13) + Chr(10) & _
                                    " 就好 ! 輸好後請按 PageDown 鍵 !"
                    Text12.Focus()
                End If

                If OptItem3.Checked = True Then
                    For T1 As Integer = 0 To 7
                        ' Last item of a mixed case adds fields 3, 4 and 5 to 2 and 7, so weights
                        ' and volume are entered once for the whole case.
                        If T1 = 2 Or T1 = 3 Or T1 = 4 Or T1 = 5 Or T1 = 7 Then
                            Controls("Text1" & T1).Visible = True
                            Controls("Text1" & T1).Enabled = True
                            Controls("Label1" & T1).Visible = True
                            Controls("Label1" & T1).Enabled = True
                        Else
                            Controls("Text1" & T1).Text = ""
                            Controls("Text1" & T1).Visible = False
                            Controls("Label1" & T1).Visible = False
                        End If
                    Next
                    LblExp20.Text = "你目前要做的是[多樣裝一箱的最後一項], 這箱裝了兩種或以上的貨品 ! 最後一項只要輸入 [數量]" & Chr(13) + Chr(10) & _
                                    "[淨重], [毛重]及[材積] 就好 ! 輸好後請按 PageDown 鍵 !"
                    Text12.Focus()
                End If

                If OptItem4.Checked = True Then
                    ' Many-cases-of-one-item forces standard packing on and then repeats the same
                    ' Rs5 pre-fill and unit conversion as OptItem0.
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

                    ' Unlike every other mode, all eight fields including the end case (Text11)
                    ' are shown.
                    For T1 As Integer = 0 To 7
                        Controls("Text1" & T1).Visible = True
                        Controls("Text1" & T1).Enabled = True
                        Controls("Label1" & T1).Visible = True
                        Controls("Label1" & T1).Enabled = True
                    Next
                    LblExp20.Text = "你目前要做的是 [一樣裝多箱], 這些箱都裝了一種貨品 ! 所以 [從那箱開始, [到那箱為止]," & Chr(13) + Chr(10) & _
                                    "[數量], [淨毛重及材積]  就都要要輸入 ! 輸好後請按 PageDown 鍵 !"
                    Text10.Focus()
                End If

                If OptItem5.Checked = True Then
                    For T1 As Integer = 0 To 7
                        If T1 = 2 Or T1 = 7 Then
                            Controls("Text1" & T1).Visible = True
                            Controls("Text1" & T1).Enabled = True
                            Controls("Label1" & T1).Visible = True
                            Controls("Label1" & T1).Enabled = True
                            ' Relabels Label12 and Label17 for the main-item modes 5–8. Label17
                            ' gets a packing-list remark caption only when CaseType is "RT",
                            ' otherwise a caption marking it as unused. These labels are rewritten
                            ' on each pass of the loop body but end the same.
                            Label12.Text = "此項共出多少"
                            If CaseType = "RT" Then
                                Label17.Text = "裝箱單REMARK"
                            Else
                                Label17.Text = "無用途"
                            End If
                        Else
                            Controls("Text1" & T1).Text = ""
                            Controls("Text1" & T1).Visible = False
                            Controls("Label1" & T1).Visible = False
                        End If
                    Next
                    LblExp20.Text = "你目前要做的是[多樣裝多箱的第一項主項], 這個 Item 是要顯示在 Invoice 上的 ! 我們稱之為 [主項] ! " & Chr(13) + Chr(10) & _
                                    "主項只要輸 [數量] 就好 ! 輸好後請按 PageDown 鍵 !"
                    Text12.Focus()
                End If

                If OptItem6.Checked = True Then
                    For T1 As Integer = 0 To 7
                        If T1 = 2 Or T1 = 7 Then
                            Controls("Text1" & T1).Visible = True
                            Controls("Text1" & T1).Enabled = True
                            Controls("Label1" & T1).Visible = True
                            Controls("Label1" & T1).Enabled = True
                            Label12.Text = "此項共出多少"
                            If CaseType = "RT" Then
                                Label17.Text = "裝箱單REMARK"
                            Else
                                Label17.Text = "無用途"
                            End If
                        Else
                            Controls("Text1" & T1).Text = ""
                            Controls("Text1" & T1).Visible = False
                            Controls("Label1" & T1).Visible = False
                        End If
                    Next
                    LblExp20.Text = "你目前要做的是[多樣裝多箱的中間項主項], 這個 Item 是要顯示在 Invoice 上的 ! 我們稱之為 [主項] ! " & Chr(13) + Chr(10) & _
                                    "主項只要輸 [數量] 就好 ! 輸好後請按 PageDown 鍵 !"
                    Text12.Focus()
                End If

                If OptItem7.Checked = True Then
                    ' Opt7True and Opt8True are kept mutually exclusive: choosing the last main
                    ' item clears the parts flag, and OptItem8 does the reverse.
                    Opt7True = "Y"
                    Opt8True = ""
                    For T1 As Integer = 0 To 7
                        If T1 = 2 Or T1 = 7 Then
                            Controls("Text1" & T1).Visible = True
                            Controls("Text1" & T1).Enabled = True
                            Controls("Label1" & T1).Visible = True
                            Controls("Label1" & T1).Enabled = True
                            Label12.Text = "此項共出多少"
                            If CaseType = "RT" Then
                                Label17.Text = "裝箱單REMARK"
                            Else
                                Label17.Text = "無用途"
                            End If
                        Else
                            Controls("Text1" & T1).Text = ""
                            Controls("Text1" & T1).Visible = False
                            Controls("Label1" & T1).Visible = False
                        End If
                    Next
                    LblExp20.Text = "你目前要做的是[多樣裝多箱的最後一項主項],  ! " & Chr(13) + Chr(10) & _
                                    "主項只要輸 [數量] 就好 ! 當你按下 PageDown 建後, 就會要你輸入包裝明細 ! "
                    Text12.Focus()
                End If

                If OptItem8.Checked = True Then
                    Opt8True = "Y"
                    Opt7True = ""
                    For T1 As Integer = 0 To 7
                        If T1 = 2 Or T1 = 7 Then
                            Controls("Text1" & T1).Visible = True
                            Controls("Text1" & T1).Enabled = True
                            Controls("Label1" & T1).Visible = True
                            Controls("Label1" & T1).Enabled = True
                            Label12.Text = "此項共出多少"
                            If CaseType = "RT" Then
                                Label17.Text = "裝箱單REMARK"
                            Else
                                Label17.Text = "無用途"
                            End If
                        Else
                            Controls("Text1" & T1).Text = ""
                            Controls("Text1" & T1).Visible = False
                            Controls("Label1" & T1).Visible = False
                        End If
                    Next
                    ' Only the parts-split mode shows CmdMore, placed under Text12, so the user
                    ' can mark that parts from other records are combined in the same packing.
                    CmdMore.Visible = True
                    CmdMore.Top = Text12.Top + Text12.Height + (ScrRate * 200)
                    CmdMore.Left = Text12.Left
                    CmdMore.Height = ScrRate * 800
                    CmdMore.Width = ScrRate2 * 2000
                    CmdMore.Text = "如果還有其他筆資料的零件合起來分裝者, 請點此一下 !!"
                    LblExp20.Text = "你目前要做的是[零件分裝的主項], 此 Item 是要顯示在 Invoice 上的, 只要輸 [數量] 就好 !" & Chr(13) + Chr(10) & _
                                    "請注意數量下方方塊的提示, 點選他就會要求你輸入其他主項 ! 輸好後請按 PageDown 鍵 !"
                    Text12.Focus()
                End If
                ' After any Return-driven layout, the delivery-place and standard-packing frames
                ' and their options become usable, which lets the click handlers below run their
                ' focus routing.
                FrameDelivery.Enabled = True
                OptWhouse.Enabled = True
                OptFcty.Enabled = True
                FrameStdPk.Enabled = True
                OptStdPk.Enabled = True
                OptNoStd.Enabled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Toggles MORE between "Y" and empty and swaps the button caption to match. Focus always
    ''' returns to the quantity box Text12, so typing can continue.
    ''' </summary>
    Private Sub CmdMore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdMore.Click
        If MORE <> "Y" Then
            MORE = "Y"
            CmdMore.Text = "還有其它筆資料要加入零件分裝 ! "
            Text12.Focus()
        Else
            MORE = ""
            CmdMore.Text = "如果還有其他筆資料的零件合起來分裝者, 請點此一下 !!"
            Text12.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Focus routing after choosing warehouse delivery. When Text26 and Text27 are both filled and
    ''' Para is "PKAD" or Para2 is "AD", modes 4 and 0 go to Text10 and all others to Text12.
    ''' Without that flag, focus always goes to Text10. If either box is blank, focus moves only
    ''' when BgnPinbrChs is "N".
    ''' </summary>
    Private Sub OptWhouse_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptWhouse.Click
        OptWhouse.Checked = True
        If Trim(Text26.Text) <> "" And Trim(Text27.Text) <> "" Then
            If Para = "PKAD" Or Para2 = "AD" Then
                If OptItem4.Checked = True Then
                    Text10.Focus()
                Else
                    If OptItem0.Checked = True Then
                        Text10.Focus()
                    Else
                        Text12.Focus()
                    End If
                End If
            Else
                Text10.Focus()
            End If
        Else
            ' Unlike the three handlers below, this one does not require BgnPinbrChs to be "N"
            ' when Text26 and Text27 are both filled.
            If BgnPinbrChs = "N" Then
                Text10.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same routing as OptWhouse, but the whole handler is gated on BgnPinbrChs being "N". Until a
    ''' Return on an item option has set it, clicking only checks the option.
    ''' </summary>
    Private Sub OptFcty_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptFcty.Click
        OptFcty.Checked = True
        If BgnPinbrChs = "N" Then
            If Trim(Text26.Text) <> "" And Trim(Text27.Text) <> "" Then
                If Para = "PKAD" Or Para2 = "AD" Then
                    If OptItem4.Checked = True Then
                        Text10.Focus()
                    Else
                        If OptItem0.Checked = True Then
                            Text10.Focus()
                        Else
                            Text12.Focus()
                        End If
                    End If
                Else
                    Text10.Focus()
                End If
            Else
                If BgnPinbrChs = "N" Then
                    Text10.Focus()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same BgnPinbrChs-gated focus routing as OptFcty, applied when standard packing is chosen.
    ''' </summary>
    Private Sub OptStdPk_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptStdPk.Click
        OptStdPk.Checked = True
        If BgnPinbrChs = "N" Then
            If Trim(Text26.Text) <> "" And Trim(Text27.Text) <> "" Then
                If Para = "PKAD" Or Para2 = "AD" Then
                    If OptItem4.Checked = True Then
                        Text10.Focus()
                    Else
                        If OptItem0.Checked = True Then
                            Text10.Focus()
                        Else
                            Text12.Focus()
                        End If
                    End If
                Else
                    Text10.Focus()
                End If
            Else
                If BgnPinbrChs = "N" Then
                    Text10.Focus()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same BgnPinbrChs-gated focus routing as OptFcty, applied when non-standard packing is
    ''' chosen.
    ''' </summary>
    Private Sub OptNoStd_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptNoStd.Click
        OptNoStd.Checked = True
        If BgnPinbrChs = "N" Then
            If Trim(Text26.Text) <> "" And Trim(Text27.Text) <> "" Then
                If Para = "PKAD" Or Para2 = "AD" Then
                    If OptItem4.Checked = True Then
                        Text10.Focus()
                    Else
                        If OptItem0.Checked = True Then
                            Text10.Focus()
                        Else
                            Text12.Focus()
                        End If
                    End If
                Else
                    Text10.Focus()
                End If
            Else
                If BgnPinbrChs = "N" Then
                    Text10.Focus()
                End If
            End If
        End If
    End Sub

    Private Sub CmdItemType_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdItemType.MouseEnter
    End Sub
End Class
