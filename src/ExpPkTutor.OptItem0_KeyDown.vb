' Drives the guided packing-list entry on this form. Pressing Enter on any of the nine
' packing-type options lays out the item-entry fields for that type, preloads weights and volume
' from the current Rs5 record, and shows a hint in LblExp20. Controls Text10 to Text17 and Label10
' to Label17 are reached by building their names, so the digit after "Text1" is the field slot.
' The delivery and standard-packing options are enabled at the end of that Enter path. Their Click
' handlers then move focus back to the first field the chosen type needs, steered by shared state
' such as BgnPinbrChs, Para and Para2.
Imports ADODB
Partial Public Class ExpPkTutor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When "Y", the KeyDown handler skips the normal layout, checks OptItem8, sets TXT1SHOW to "2"
    ''' and hands entry to PkItemInputForParts.
    ''' </summary>
    Dim InsertType As String
    ''' <summary>
    ''' Set to "N" on every non-insert key press, before the Enter check. The delivery and packing
    ''' Click handlers only route focus to Text10 in that state when Text26 or Text27 is blank.
    ''' </summary>
    Dim BgnPinbrChs As String
    ''' <summary>
    ''' Unit of the current item's volume: "2" means the PACK field is already in CBM, any other
    ''' value means CFT. It is compared with FRTCAC when Text15 is filled.
    ''' </summary>
    Dim MainItemMea As String
    Dim CHK As String
    Dim OTEXPN
    Dim T2 As Integer
    Dim Message, Title, DefaultValue
    Dim Myvalue
    Dim PKRCN
    Dim TEMPI
    Dim TTNW As Double
    Dim IPK1
    Dim PKITMQTY
    Dim PKCHG As String
    Dim PIODQ, OTARQ, OPARQ, OTSHQ, OPSHQ
    Dim OPKTRN As Integer
    Dim NewPkTrn As Integer
    Dim ODDTE, DLDTE As Date
    Dim FASNME As Object
    Dim MaxLen As Double
    Dim ModQty As Double

    ''' <summary>
    ''' Runs for any key on any of the nine options, so Cmd21 is shown and sized to match CmdReturn3
    ''' on every key press, while only Enter rebuilds the entry layout. The option checks below are
    ''' separate Ifs rather than ElseIf, so if more than one option is checked each block runs and
    ''' the last one sets the hint text and focus.
    ''' </summary>
    Private Sub OptItem0_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles OptItem0.KeyDown, OptItem1.KeyDown, OptItem2.KeyDown, OptItem3.KeyDown, OptItem4.KeyDown, OptItem5.KeyDown, OptItem6.KeyDown, OptItem7.KeyDown, OptItem8.KeyDown
        Cmd21.Visible = True
        Cmd21.Top = CmdReturn3.Top + CmdReturn3.Height + ScrRate * 50
        Cmd21.Left = CmdReturn3.Left
        Cmd21.Height = CmdReturn3.Height
        Cmd21.Width = CmdReturn3.Width
        Cmd21.Font = New Font("細明體", CSng(FontRate * 10), FontStyle.Bold)
        Cmd21.ForeColor = Color.Red
        Cmd21.Text = "或點此或點此存檔"
        ' In large-network tutor mode the packing method is checked first, before any layout
        ' changes.
        If NETORSIN = "BIG" And ExpBrarorexA.TutorStatus = "Y" Then
            PkgMethodChecked()
        End If
        T1 = T1
        ' Insert mode always goes to the parts-entry path, whatever key was pressed.
        If InsertType = "Y" Then
            OptItem8.Checked = True
            TXT1SHOW = "2"
            PkItemInputForParts()
        Else
            BgnPinbrChs = "N"
            If e.KeyCode = Keys.Return Then
                TXT1SHOW = "1"
                ' Hides the controls named "Text1" followed by 8 to 17. For example, s = 8 gives
                ' Text18 and s = 10 gives Text110.
                For s As Integer = 8 To 17
                    Me.Controls("Text1" & s).Visible = False
                Next
                Label18.Visible = False
                LblExp20.Visible = True
                LblExp20.ForeColor = Color.Blue
                LblExp20.BorderStyle = BorderStyle.FixedSingle
                ' The hint label sits below Label222 with a gap scaled by ScrRate, so it follows
                ' the form's screen scaling.
                LblExp20.Top = Label222.Top + Label222.Height + ScrRate * 100
                LblExp20.Left = Label222.Left
                LblExp20.Height = ScrRate * 400
                LblExp20.Width = ScrRate2 * 5000
                LblExp20.Text = ""
                ' Single item in one carton: the item's own net weight, gross weight and volume
                ' are preloaded so the user only has to adjust them.
                If OptItem0.Checked = True Then
                    Text13.Text = Rs5.Fields("NW").Value
                    Text14.Text = Rs5.Fields("GW").Value
                    ' FRTCAC "2" means the whole list uses CBM. When the item's unit differs, the
                    ' volume is converted at 35.315 cubic feet per cubic metre and the user is
                    ' told. Example: PACK 100 CFT gives 100 / 35.315 = 2.83166..., shown as 2.8317
                    ' under "#0.####". PACK 2 CBM gives 70.63 CFT under "#0.##".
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
                    ' Slot 1 (the last-carton field) is hidden because a one-item carton has no
                    ' end carton; the other slots are only re-enabled.
                    For d As Integer = 0 To 7
                        If d = 1 Then
                            Me.Controls("Text1" & d).Visible = False
                            Me.Controls("Label1" & d).Visible = False
                        Else
                            ' Only the several-cartons type sets Visible back to True, so a
                            ' field hidden by an earlier choice stays hidden when this packing
                            ' type is picked here.
                            Me.Controls("Text1" & d).Enabled = True
                            Me.Controls("Label1" & d).Enabled = True
                        End If
                    Next
                    LblExp20.Text = "你目前要做的是 [一樣裝一箱], 這箱只裝了一種貨品 ! 所以不用輸入[到那箱為止], 只要輸入" & Chr(13) & Chr(10) & "[從那箱開始, 數量, 淨毛重及材積]  就好 ! 輸好後請按 PageDown 鍵 !"
                    Text10.Focus()
                End If
                ' First item of a mixed carton: only the start carton (slot 0), quantity (slot 2)
                ' and slots 6 and 7 stay usable. Weights and volume wait for the last item.
                If OptItem1.Checked = True Then
                    For d As Integer = 0 To 7
                        If d = 0 Or d = 2 Or d = 6 Or d = 7 Then
                            Me.Controls("Text1" & d).Enabled = True
                            Me.Controls("Label1" & d).Enabled = True
                        Else
                            Me.Controls("Text1" & d).Visible = False
                            Me.Controls("Label1" & d).Visible = False
                        End If
                    Next
                    LblExp20.Text = "你目前要做的是[多樣裝一箱的第一項], 這箱裝了兩種或以上的貨品 ! 第一項只要輸入 [從那箱開始]," & Chr(13) & Chr(10) & "[數量] 就好 ! 輸好後請按 PageDown 鍵 !"
                    Text10.Focus()
                End If
                ' A middle item of a mixed carton needs only a quantity, so focus goes straight to
                ' Text12.
                If OptItem2.Checked = True Then
                    For d As Integer = 0 To 7
                        If d = 2 Or d = 7 Then
                            Me.Controls("Text1" & d).Enabled = True
                            Me.Controls("Label1" & d).Enabled = True
                        Else
                            Me.Controls("Text1" & d).Visible = False
                            Me.Controls("Label1" & d).Visible = False
                        End If
                    Next
                    LblExp20.Text = "你目前要做的是[多樣裝一箱的中間項], 這箱裝了兩種或以上的貨品 ! 中間項只要輸入[數量]" & Chr(13) & Chr(10) & " 就好 ! 輸好後請按 PageDown 鍵 !"
                    Text12.Focus()
                End If
                ' The last item of a mixed carton carries the carton's net weight, gross weight
                ' and volume in slots 3 to 5, along with the quantity.
                If OptItem3.Checked = True Then
                    For d As Integer = 0 To 7
                        If d = 2 Or d = 3 Or d = 4 Or d = 5 Or d = 7 Then
                            Me.Controls("Text1" & d).Enabled = True
                            Me.Controls("Label1" & d).Enabled = True
                        Else
                            Me.Controls("Text1" & d).Visible = False
                            Me.Controls("Label1" & d).Visible = False
                        End If
                    Next
                    LblExp20.Text = "你目前要做的是[多樣裝一箱的最後一項], 這箱裝了兩種或以上的貨品 ! 最後一項只要輸入 [數量]" & Chr(13) & Chr(10) & "[淨重], [毛重]及[材積] 就好 ! 輸好後請按 PageDown 鍵 !"
                    Text12.Focus()
                End If
                ' One item over several cartons uses the same unit conversion as the single-carton
                ' case. It is the only type that makes all eight slots visible again.
                If OptItem4.Checked = True Then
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
                    For d As Integer = 0 To 7
                        Me.Controls("Text1" & d).Visible = True
                        Me.Controls("Label1" & d).Visible = True
                        Me.Controls("Text1" & d).Enabled = True
                        Me.Controls("Label1" & d).Enabled = True
                    Next
                    LblExp20.Text = "你目前要做的是 [一樣裝多箱], 這些箱都裝了一種貨品 ! 所以 [從那箱開始, [到那箱為止]," & Chr(13) & Chr(10) & "[數量], [淨毛重及材積]  就都要要輸入 ! 輸好後請按 PageDown 鍵 !"
                    Text10.Focus()
                End If
                ' Main items of a multi-item, multi-carton group take only a quantity. Label12 and
                ' Label17 are relabelled, and slot 7 serves as a packing-list remark only when
                ' CaseType is "RT".
                If OptItem5.Checked = True Then
                    For d As Integer = 0 To 7
                        If d = 2 Or d = 7 Then
                            Me.Controls("Text1" & d).Enabled = True
                            Me.Controls("Label1" & d).Enabled = True
                            Label12.Text = "此項共出多少"
                            If CaseType = "RT" Then
                                Label17.Text = "裝箱單REMARK"
                            Else
                                Label17.Text = "無用途"
                            End If
                        Else
                            Me.Controls("Text1" & d).Visible = False
                            Me.Controls("Label1" & d).Visible = False
                        End If
                    Next
                    LblExp20.Text = "你目前要做的是[多樣裝多箱的第一項主項], 這個 Item 是要顯示在 Invoice 上的 ! 我們稱之為 [主項] ! " & Chr(13) & Chr(10) & "主項只要輸 [數量] 就好 ! 輸好後請按 PageDown 鍵 !"
                    Text12.Focus()
                End If
                If OptItem6.Checked = True Then
                    For d As Integer = 0 To 7
                        If d = 2 Or d = 7 Then
                            Me.Controls("Text1" & d).Enabled = True
                            Me.Controls("Label1" & d).Enabled = True
                            Label12.Text = "此項共出多少"
                            If CaseType = "RT" Then
                                Label17.Text = "裝箱單REMARK"
                            Else
                                Label17.Text = "無用途"
                            End If
                        Else
                            Me.Controls("Text1" & d).Visible = False
                            Me.Controls("Label1" & d).Visible = False
                        End If
                    Next
                    LblExp20.Text = "你目前要做的是[多樣裝多箱的中間項主項], 這個 Item 是要顯示在 Invoice 上的 ! 我們稱之為 [主項] ! " & Chr(13) & Chr(10) & "主項只要輸 [數量] 就好 ! 輸好後請按 PageDown 鍵 !"
                    Text12.Focus()
                End If
                If OptItem7.Checked = True Then
                    ' Opt7True and Opt8True are set as a pair, so after this block and the
                    ' OptItem8 block at most one of them reads "Y".
                    Opt7True = "Y"
                    Opt8True = ""
                    For d As Integer = 0 To 7
                        If d = 2 Or d = 7 Then
                            Me.Controls("Text1" & d).Enabled = True
                            Me.Controls("Label1" & d).Enabled = True
                            Label12.Text = "此項共出多少"
                            If CaseType = "RT" Then
                                Label17.Text = "裝箱單REMARK"
                            Else
                                Label17.Text = "無用途"
                            End If
                        Else
                            Me.Controls("Text1" & d).Visible = False
                            Me.Controls("Label1" & d).Visible = False
                        End If
                    Next
                    LblExp20.Text = "你目前要做的是[多樣裝多箱的最後一項主項],  ! " & Chr(13) & Chr(10) & "主項只要輸 [數量] 就好 ! 當你按下 PageDown 建後, 就會要你輸入包裝明細 ! "
                    Text12.Focus()
                End If
                ' Parts-packing main item: besides the quantity, CmdMore is placed under Text12 so
                ' the user can flag that more records join the same parts packing.
                If OptItem8.Checked = True Then
                    Opt8True = "Y"
                    Opt7True = ""
                    For d As Integer = 0 To 7
                        If d = 2 Or d = 7 Then
                            Me.Controls("Text1" & d).Enabled = True
                            Me.Controls("Label1" & d).Enabled = True
                            Label12.Text = "此項共出多少"
                            If CaseType = "RT" Then
                                Label17.Text = "裝箱單REMARK"
                            Else
                                Label17.Text = "無用途"
                            End If
                        Else
                            Me.Controls("Text1" & d).Visible = False
                            Me.Controls("Label1" & d).Visible = False
                        End If
                    Next
                    ' The button is positioned from Text12 and scaled by ScrRate and ScrRate2, so
                    ' it follows the quantity field on any screen size.
                    CmdMore.Visible = True
                    CmdMore.Top = Text12.Top + Text12.Height + ScrRate * 200
                    CmdMore.Left = Text12.Left
                    CmdMore.Height = ScrRate * 800
                    CmdMore.Width = ScrRate2 * 2000
                    CmdMore.Text = "如果還有其他筆資料的零件合起來分裝者, 請點此一下 !!"
                    LblExp20.Text = "你目前要做的是[零件分裝的主項], 此 Item 是要顯示在 Invoice 上的, 只要輸 [數量] 就好 !" & Chr(13) & Chr(10) & "請注意數量下方方塊的提示, 點選他就會要求你輸入其他主項 ! 輸好後請按 PageDown 鍵 !"
                    Text12.Focus()
                End If
                ' The delivery and standard-packing choices are enabled once a packing type has
                ' been laid out. SAYO cases default to standard packing, all others to
                ' non-standard.
                FrameDelivery.Enabled = True
                OptWhouse.Enabled = True
                OptFcty.Enabled = True
                FrameStdPk.Enabled = True
                OptStdPk.Enabled = True
                OptNoStd.Enabled = True
                If CaseType = "SAYO" Then
                    OptStdPk.Checked = True
                Else
                    OptNoStd.Checked = True
                End If
            End If
        End If
    End Sub

    Private Sub CmdItemType_MouseEnter(sender As Object, e As EventArgs) Handles CmdItemType.MouseEnter

    End Sub

    ''' <summary>
    ''' Toggles MORE between "Y" and empty, with the button text showing which state is active.
    ''' Focus returns to the quantity field so typing can continue.
    ''' </summary>
    Private Sub CmdMore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdMore.Click
        If MORE = "Y" Then
            MORE = ""
            CmdMore.Text = "如果還有其他筆資料的零件合起來分裝者, 請點此一下 !!"
            Text12.Focus()
        Else
            MORE = "Y"
            CmdMore.Text = "還有其它筆資料要加入零件分裝 ! "
            Text12.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Routes focus after a delivery choice. With Text26 and Text27 both filled and Para "PKAD" or
    ''' Para2 "AD", types 0 and 4 resume at the start-carton field Text10 and the other types at the
    ''' quantity field Text12; otherwise Text10 gets focus. Unlike the other three handlers, this
    ''' one does not check BgnPinbrChs before the filled-fields branch.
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
            If BgnPinbrChs = "N" Then
                Text10.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same focus routing as OptWhouse_Click1, but only while BgnPinbrChs is "N". In any other
    ''' state the option is checked and focus stays where it is.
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
    ''' Repeats the OptFcty_Click1 routing for the standard-packing choice, gated on BgnPinbrChs in
    ''' the same way.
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
    ''' Repeats the OptFcty_Click1 routing for the non-standard-packing choice, gated on BgnPinbrChs
    ''' in the same way.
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
End Class
