' Event handlers for a packing-list entry form. Choosing a packing type lays out the input fields.
' The return buttons release open recordsets, then either leave the form or go back to item
' selection. The label and text-box events record which field was hovered or clicked.
' CmdItemType_Click reads the current item's weights and volume from Rs5, so Rs5 must be open and
' positioned on that item before it runs. Para, Para2, OperMode, TxtR1Show and the RsOp flags are
' shared form state: the return handlers branch on them and, before calling PkItemChoose, reset
' the modes to AM.
Imports ADODB
Imports Microsoft.Office.Interop

Partial Public Class ExpPkStm1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Lays out the entry fields for whichever OptItem option is checked. Each option is tested in
    ''' its own If, not ElseIf. Each block shows or enables a subset of Text10 to Text17, with the
    ''' label of the same index (Label10 to Label17) following its text box, then moves focus to the
    ''' first field to type.
    ''' </summary>
    Private Sub CmdItemType_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CmdItemType.Click
        BgnPinbrChs = "N"  '原本不給輸入訂單筆號, 因為怕混亂客戶, 現在可以不理客戶寫的號, 因為由出的號使用便不會有其他人也有同一號去客戶端比對 ! 原則上不開放
        TXT1SHOW = "1"
        Cmd21.Visible = True
        ' Cmd21 copies CmdReturn3's size and sits just below it. The 50 gap is multiplied by
        ' ScrRate, like the other offsets in this handler, so the layout scales with the screen.
        Cmd21.Top = (CmdReturn3.Top + CmdReturn3.Height + 50 * ScrRate)
        Cmd21.Left = CmdReturn3.Left
        Cmd21.Height = CmdReturn3.Height
        Cmd21.Width = CmdReturn3.Width
        Cmd21.Font = New Font("細明體", CSng(10 * FontRate), FontStyle.Bold)
        Cmd21.ForeColor = Color.Red
        Cmd21.Text = "或點此或點此存檔"
        ' Names are built by concatenation, so X = 8 gives Text18 and X = 10 gives Text110. This
        ' loop therefore hides Text18, Text19 and Text110 to Text117, leaving Text10 to Text17 for
        ' the item fields. Controls are looked up by Name, so renaming one breaks every lookup
        ' here.
        For X As Integer = 8 To 17
            Controls("Text1" & X).Visible = False
        Next X

        Label18.Visible = False
        LblExp20.Visible = True
        LblExp20.ForeColor = Color.Blue
        LblExp20.BorderStyle = BorderStyle.FixedSingle
        LblExp20.Top = Label222.Top + Label222.Height + (100 * ScrRate)
        LblExp20.Left = Label222.Left
        LblExp20.Height = 400 * ScrRate
        LblExp20.Width = 5000 * ScrRate2
        LblExp20.Text = ""
        ' One item in one carton: net and gross weight are copied from Rs5. The volume is
        ' converted whenever the item's unit differs from the unit chosen for the whole packing
        ' list.
        If OptItem0.Checked = True Then
            Text13.Text = Rs5("NW").Value
            Text14.Text = Rs5("GW").Value
            ' 35.315 is the number of cubic feet in a cubic metre. With FRTCAC = 2 the list is in
            ' CBM, so an item whose MainItemMea is not 2 holds CFT and is divided. For example,
            ' 70.63 / 35.315 = 2 shows "2", and "#0.####" keeps at most four decimals.
            If FRTCAC = "2" Then
                If MainItemMea = "2" Then
                    Text15.Text = Rs5("PACK").Value
                Else
                    Text15.Text = Format(Rs5("PACK").Value / 35.315, "#0.####")
                    MsgBox("此 ITEM 是以 CFT 報材積, 但整份 裝箱單是選擇用 CBM 來計算 !! 系統已幫你轉換 !! 輸入時請 以 多少CBM 輸入 !!")
                End If
            Else
                ' Opposite case: the list is in CFT and the item in CBM, so the value is
                ' multiplied and cut to two decimals. For example, 1.5 × 35.315 = 52.9725 shows
                ' "52.97". When the units match, the stored value is copied unchanged.
                If MainItemMea = "2" Then
                    Text15.Text = Format(Rs5("PACK").Value * 35.315, "#0.##")
                    MsgBox("此 ITEM 是以 CBM 報材積, 但整份 裝箱單是選擇用 CFT 來計算 !! 系統已幫你轉換 !! 輸入時請 以 多少CFT 輸入 !!")
                Else
                    Text15.Text = Rs5("PACK").Value
                End If
            End If
            For X As Integer = 0 To 7
                If Not X = 1 Then
                    Me.Controls("Text1" & X).Enabled = True
                    Me.Controls("Label1" & X).Enabled = True
                Else
                    ' The item-number field is hidden rather than disabled for a single item in
                    ' one carton. Only the several-cartons type makes Text10 to Text17 visible again.
                    Me.Controls("Text1" & X).Visible = False
                    Me.Controls("Label1" & X).Visible = False
                End If
            Next X
            LblExp20.Text = "你目前要做的是 [一樣裝一箱], 這箱只裝了一種貨品 ! 所以不用輸入[到那箱為止], 只要輸入" & vbCrLf & _
                            "[從那箱開始, 數量, 淨毛重及材積]  就好 ! 輸好後請按 PageDown 鍵 !"
            Text10.Focus()
        End If
        ' First line of a carton holding several kinds of goods. Only indices 0, 2, 6 and 7 stay
        ' usable. Weights and volume belong to the carton's last line, so Text13 to Text15 are
        ' hidden and not filled from Rs5 here.
        If OptItem1.Checked = True Then
            For X As Integer = 0 To 7
                If X = 0 Or X = 2 Or X = 6 Or X = 7 Then
                    Me.Controls("Text1" & X).Enabled = True
                    Me.Controls("Label1" & X).Enabled = True
                Else
                    Me.Controls("Text1" & X).Visible = False
                    Me.Controls("Label1" & X).Visible = False
                End If
            Next X
            LblExp20.Text = "你目前要做的是[多樣裝一箱的第一項], 這箱裝了兩種或以上的貨品 ! 第一項只要輸入 [從那箱開始]," & vbCrLf & _
                            "[數量] 就好 ! 輸好後請按 PageDown 鍵 !"
            Text10.Focus()
        End If
        ' Middle line of a mixed carton: only quantity (Text12) and Text17 remain. Label17's
        ' caption depends on CaseType; for RT cases it marks Text17 as a packing-list remark.
        If OptItem2.Checked = True Then
            For X As Integer = 0 To 7
                If X = 2 Or X = 7 Then
                    Me.Controls("Text1" & X).Enabled = True
                    Label12.Enabled = True
                    If (CaseType = "RT") Then
                        Label17.Text = "裝箱單REMARK"
                    Else
                        Label17.Text = "無用途"
                    End If
                Else
                    Me.Controls("Text1" & X).Visible = False
                    Me.Controls("Label1" & X).Visible = False
                End If
            Next X
            LblExp20.Text = "你目前要做的是[多樣裝一箱的中間項], 這箱裝了兩種或以上的貨品 ! 中間項只要輸入[數量]" & vbCrLf & _
                            " 就好 ! 輸好後請按 PageDown 鍵 !"
            Text12.Focus()
        End If
        ' Last line of a mixed carton keeps quantity, both weights, volume and Text17, because the
        ' carton's totals are entered once on its closing line. Unlike OptItem0 and OptItem4,
        ' nothing is prefilled from Rs5.
        If OptItem3.Checked = True Then
            For X As Integer = 0 To 7
                If X = 2 Or X = 3 Or X = 4 Or X = 5 Or X = 7 Then
                    Me.Controls("Text1" & X).Enabled = True
                    Me.Controls("Label1" & X).Enabled = True
                Else
                    Me.Controls("Text1" & X).Visible = False
                    Me.Controls("Label1" & X).Visible = False
                End If
            Next X
            LblExp20.Text = "你目前要做的是[多樣裝一箱的最後一項], 這箱裝了兩種或以上的貨品 ! 最後一項只要輸入 [數量]" & vbCrLf & _
                            "[淨重], [毛重]及[材積] 就好 ! 輸好後請按 PageDown 鍵 !"
            Text12.Focus()
        End If
        If OptItem4.Checked = True Then
            ' Several of the same kind of item in cartons forces standard packing on before the
            ' weights are copied. All eight fields are then shown and enabled because start carton,
            ' end carton, quantity, weights and volume are all required.
            OptStdPk.Checked = True
            Text13.Text = Rs5("NW").Value
            Text14.Text = Rs5("GW").Value
            If FRTCAC = "2" Then
                If MainItemMea = "2" Then
                    Text15.Text = Rs5("PACK").Value
                Else
                    Text15.Text = Format(Rs5("PACK").Value / 35.315, "#0.####")
                    MsgBox("此 ITEM 是以 CFT 報材積, 但整份 裝箱單是選擇用 CBM 來計算 !! 系統已幫你轉換 !! 輸入時請 以 多少CBM 輸入 !!")
                End If
            Else
                If MainItemMea = "2" Then
                    Text15.Text = Format(Rs5("PACK").Value * 35.315, "#0.##")
                    MsgBox("此 ITEM 是以 CBM 報材積, 但整份 裝箱單是選擇用 CFT 來計算 !! 系統已幫你轉換 !! 輸入時請 以 多少CFT 輸入 !!")
                Else
                    Text15.Text = Rs5("PACK").Value
                End If
            End If
            ' Sets Visible as well as Enabled, so all eight fields, Text11 included, come back
            ' even if an earlier choice hid them.
            For X As Integer = 0 To 7
                Me.Controls("Text1" & X).Visible = True
                Me.Controls("Label1" & X).Visible = True
                Me.Controls("Text1" & X).Enabled = True
                Me.Controls("Label1" & X).Enabled = True
            Next X
            LblExp20.Text = "你目前要做的是 [一樣裝多箱], 這些箱都裝了一種貨品 ! 所以 [從那箱開始, [到那箱為止]," & vbCrLf & _
                            "[數量], [淨毛重及材積]  就都要要輸入 ! 輸好後請按 PageDown 鍵 !"
            Text10.Focus()
        End If
        ' OptItem5 to OptItem8 share one layout: only quantity and Text17, with Label12 retitled.
        ' They differ in the guidance text in LblExp20, in the Opt7True and Opt8True flags, and in
        ' the CmdMore button that only OptItem8 shows.
        If OptItem5.Checked = True Then
            For X As Integer = 0 To 7
                If X = 2 Or X = 7 Then
                    Me.Controls("Text1" & X).Enabled = True
                    Me.Controls("Label1" & X).Enabled = True
                    Label12.Text = "此項共出多少"
                    If (CaseType = "RT") Then Label17.Text = "裝箱單REMARK" Else Label17.Text = "無用途"
                Else
                    Me.Controls("Text1" & X).Visible = False
                    Me.Controls("Label1" & X).Visible = False
                End If
            Next X
            LblExp20.Text = "你目前要做的是[多樣裝多箱的第一項主項], 這個 Item 是要顯示在 Invoice 上的 ! 我們稱之為 [主項] ! " & vbCrLf & _
                            "主項只要輸 [數量] 就好 ! 輸好後請按 PageDown 鍵 !"
            Text12.Focus()
        End If
        If OptItem6.Checked = True Then
            For X As Integer = 0 To 7
                If X = 2 Or X = 7 Then
                    Me.Controls("Text1" & X).Enabled = True
                    Me.Controls("Label1" & X).Enabled = True
                    Label12.Text = "此項共出多少"
                    If (CaseType = "RT") Then Label17.Text = "裝箱單REMARK" Else Label17.Text = "無用途"
                Else
                    Me.Controls("Text1" & X).Visible = False
                    Me.Controls("Label1" & X).Visible = False
                End If
            Next X
            LblExp20.Text = "你目前要做的是[多樣裝多箱的中間項主項], 這個 Item 是要顯示在 Invoice 上的 ! 我們稱之為 [主項] ! " & vbCrLf & _
                            "主項只要輸 [數量] 就好 ! 輸好後請按 PageDown 鍵 !"
            Text12.Focus()
        End If
        If OptItem7.Checked = True Then
            ' Opt7True is set to Y here and is not cleared anywhere in this file.
            Opt7True = "Y"
            For X As Integer = 0 To 7
                If X = 2 Or X = 7 Then
                    Me.Controls("Text1" & X).Enabled = True
                    Me.Controls("Label1" & X).Enabled = True
                    Label12.Text = "此項共出多少"
                    If (CaseType = "RT") Then Label17.Text = "裝箱單REMARK" Else Label17.Text = "無用途"
                Else
                    Me.Controls("Text1" & X).Visible = False
                    Me.Controls("Label1" & X).Visible = False
                End If
            Next X
            LblExp20.Text = "你目前要做的是[多樣裝多箱的最後一項主項],  ! " & vbCrLf & _
                            "主項只要輸 [數量] 就好 ! 當你按下 PageDown 建後, 就會要你輸入包裝明細 ! "
            Text12.Focus()
        End If
        If OptItem8.Checked = True Then
            Opt8True = "Y"
            For X As Integer = 0 To 7
                If X = 2 Or X = 7 Then
                    Me.Controls("Text1" & X).Enabled = True
                    Me.Controls("Label1" & X).Enabled = True
                    Label12.Text = "此項共出多少"
                    If (CaseType = "RT") Then Label17.Text = "裝箱單REMARK" Else Label17.Text = "無用途"
                Else
                    Me.Controls("Text1" & X).Visible = False
                    Me.Controls("Label1" & X).Visible = False
                End If
            Next X
            ' CmdMore is placed 200 scaled units below the quantity box. Its height scales by
            ' ScrRate and its width by ScrRate2, the same way LblExp20 is sized above.
            CmdMore.Visible = True
            CmdMore.Top = (Text12.Top + Text12.Height + 200 * ScrRate)
            CmdMore.Left = Text12.Left
            CmdMore.Height = 800 * ScrRate
            CmdMore.Width = 2000 * ScrRate2
            CmdMore.Text = "如果還有其他筆資料的零件合起來分裝者, 請點此一下 !!"
            LblExp20.Text = "你目前要做的是[零件分裝的主項], 此 Item 是要顯示在 Invoice 上的, 只要輸 [數量] 就好 !" & vbCrLf & _
                            "請注意數量下方方塊的提示, 點選他就會要求你輸入其他主項 ! 輸好後請按 PageDown 鍵 !"
            Text12.Focus()
        End If
        ' Runs after all the option blocks, so the delivery and standard-packing choices become
        ' editable even when no OptItem option is checked.
        FrameDelivery.Enabled = True
        OptWhouse.Enabled = True
        OptFcty.Enabled = True
        FrameStdPk.Enabled = True
        OptStdPk.Enabled = True
        OptNoStd.Enabled = True
    End Sub

    ''' <summary>
    ''' Behaviour depends on Para. In PKAD and PKAM, each recordset whose RsOp flag is Y is closed
    ''' first, then its connection, and the flag is set to N so a later exit skips it. Conn1, Conn5
    ''' and Conn16 stay open when GoVer is LOCAL or AZURE. Conn15 and Conn18 are always closed
    ''' together with their recordsets.
    ''' </summary>
    Private Sub CmdReturn0_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CmdReturn0.Click
        If Para = "PKAD" Then
            If RsOp1 = "Y" Then
                Rs1.Close()
                If Not GoVer = "LOCAL" And Not GoVer = "AZURE" Then
                    Conn1.Close()
                End If
                RsOp1 = "N"
            End If
            If RsOp5 = "Y" Then
                Rs5.Close()
                If Not GoVer = "LOCAL" And Not GoVer = "AZURE" Then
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
                If Not GoVer = "LOCAL" And Not GoVer = "AZURE" Then
                    Conn16.Close()
                End If
                RsOp16 = "N"
            End If
            If RsOp18 = "Y" Then
                Rs18.Close()
                Conn18.Close()
                RsOp18 = "N"
            End If
            ' This form closes before EXPALL is shown, so control goes back to EXPALL after this
            ' form's tracked recordsets are released.
            Me.Close()
            EXPALL.Show()
        End If

        If Para = "PKAM" Then
            ' Rs2 is released only on the ODQTRCD path. The RsOp-tracked recordsets are released
            ' only when TxtR1Show is PKAM or PKAD.
            If TxtR1Show = "ODQTRCD" Then
                Rs2.Close()
                If Not GoVer = "LOCAL" And Not GoVer = "AZURE" Then
                    Conn2.Close()
                End If
                RsOp2 = "N"
            End If
            If TxtR1Show = "PKAM" Or TxtR1Show = "PKAD" Then
                If RsOp1 = "Y" Then
                    Rs1.Close()
                    If Not GoVer = "LOCAL" And Not GoVer = "AZURE" Then
                        Conn1.Close()
                    End If
                    RsOp1 = "N"
                End If
                If RsOp5 = "Y" Then
                    Rs5.Close()
                    If Not GoVer = "LOCAL" And Not GoVer = "AZURE" Then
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
                    If Not GoVer = "LOCAL" And Not GoVer = "AZURE" Then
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
            Me.Close()
            EXPALL.Show()
        End If
        ' This test comes after the PKAM block, so switching Para to PKAM here does not also run
        ' that exit code. The form stays open and returns to item selection in AM mode with
        ' BeginShow = Y.
        If Para = "PKMEA" Then
            Para = "PKAM"
            Para2 = "AM"
            OperMode = "AM"
            TxtR1Show = "PKAM"
            BeginShow = "Y"
            PkItemChoose()
        End If
    End Sub

    ''' <summary>
    ''' Returns from the AD, IN, PR or XLS sub-modes to AM and calls PkItemChoose. The two tests run
    ''' one after the other, but the first one sets Para2 to AM, so PkItemChoose runs at most once
    ''' per click.
    ''' </summary>
    Private Sub CmdReturn1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CmdReturn1.Click
        If Para = "PKAD" Then
        End If
        If Para = "PKAM" Then
            If Para2 = "AD" Or Para2 = "IN" Then
                Para2 = "AM"
                OperMode = "AM"
                PkItemChoose()
            End If
            If Para2 = "PR" Or Para2 = "XLS" Then
                Para2 = "AM"
                OperMode = "AM"
                PkItemChoose()
            End If
        End If

        If Para = "PKMEA" Then
            Para = "PKAM"
            Para2 = "AM"
            OperMode = "AM"
            TxtR1Show = "PKAM"
            BeginShow = "Y"
            PkItemChoose()
        End If
    End Sub

    Private Sub CmdReturn2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CmdReturn2.Click
        If Para = "PKAD" Then
        End If
        If Para = "PKAM" Then
        End If
        If Para = "PKMEA" Then
        End If

    End Sub

    ''' <summary>
    ''' In PKAD, and in PKAM with Para2 = AD, this goes to PiNbrChs. In PKAM with AM or DL, it
    ''' re-enables Text10 to Text16 before calling PkItemChoose, and leaves Text17 as it was.
    ''' </summary>
    Private Sub CmdReturn3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CmdReturn3.Click
        If Para = "PKAD" Then
            If Para = "PKAD" Then
                PiNbrChs()
            End If

        End If
        If Para = "PKAM" Then
            If Para2 = "AD" Then
                PiNbrChs()
            End If
            If Para2 = "AM" Or Para2 = "DL" Then
                Text10.Enabled = True   '項次
                Text11.Enabled = True   '貨品編號
                Text12.Enabled = True   '數量
                Text13.Enabled = True   '淨重
                Text14.Enabled = True   '毛重
                Text15.Enabled = True   '材積
                Text16.Enabled = True
                PkItemChoose()
            End If
        End If
        If Para = "PKMEA" Then
        End If
    End Sub

    Private Sub Label210_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Label210.Click
        T2 = 10
    End Sub
    Private Sub Label210_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Label210.KeyDown, Label211.KeyDown, Label212.KeyDown
        If e.KeyCode = Keys.F1 Then
        End If
    End Sub

    ''' <summary>
    ''' T2 records the group of the label last hovered or clicked: 10 for Label210 to Label214, 15
    ''' for Label215 to Label217, 18 for Label218 to Label221, and 22 for Label222 to Label224.
    ''' Label2Help reads it.
    ''' </summary>
    Private Sub Label210_MouseEnter(ByVal sender As Object, _
                   ByVal e As System.EventArgs) Handles Label210.MouseEnter, Label211.MouseEnter, Label212.MouseEnter, Label213.MouseEnter, Label214.MouseEnter
        T2 = 10
    End Sub

    Private Sub Label215_MouseEnter(ByVal sender As Object, _
                   ByVal e As System.EventArgs) Handles Label215.MouseEnter, Label216.MouseEnter, Label217.MouseEnter
        T2 = 15
    End Sub
    Private Sub Label218_MouseEnter(ByVal sender As Object, _
                  ByVal e As System.EventArgs) Handles Label218.MouseEnter, Label219.MouseEnter, Label220.MouseEnter, Label221.MouseEnter
        T2 = 18
    End Sub
    Private Sub Label222_MouseEnter(ByVal sender As Object, _
                   ByVal e As System.EventArgs) Handles Label222.MouseEnter, Label223.MouseEnter, Label224.MouseEnter
        T2 = 22
    End Sub

    ''' <summary>
    ''' When T2 is 10, stores a help string for Label210 in HelpProvider1, which shows it when F1 is
    ''' pressed on that label. The other T2 values set no text.
    ''' </summary>
    Sub Label2Help()
        If T2 = 10 Then
            HelpProvider1.SetHelpString(Label210, "此處是要求你輸入一個原廠或公司或工廠或客戶編號, 然後從那張" & vbCrLf & "訂單去找出這個編號出貨 ! 如果你已經有輸入筆號了, 這欄就不用管了 !" & vbCrLf)
        End If
        If T2 = 15 Then
        End If
        If T2 = 18 Then
        End If
        If T2 = 22 Then
        End If
    End Sub
    'Text1說明
    Sub Text1Help()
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
    ''' T1 takes the numeric suffix after "Text1": Text10 sets 0, Text110 sets 10 and Text117 sets
    ''' 17. Text1Help branches on this value.
    ''' </summary>
    Private Sub Text10_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Text10.Click
        T1 = 0
    End Sub
    Private Sub Text11_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Text11.Click
        T1 = 1
    End Sub
    Private Sub Text12_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Text12.Click
        T1 = 2
    End Sub
    Private Sub Text13_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Text13.Click
        T1 = 3
    End Sub
    Private Sub Text14_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Text14.Click
        T1 = 4
    End Sub
    Private Sub Text15_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Text15.Click
        T1 = 5
    End Sub
    Private Sub Text16_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Text16.Click
        T1 = 6
    End Sub
    Private Sub Text17_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Text17.Click
        T1 = 7
    End Sub
    Private Sub Text18_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Text18.Click
        T1 = 8
    End Sub
    Private Sub Text19_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Text19.Click
        T1 = 9
    End Sub

    Private Sub Text110_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Text110.Click
        T1 = 10
    End Sub
    Private Sub Text111_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Text111.Click
        T1 = 11
    End Sub
    Private Sub Text112_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Text112.Click
        T1 = 12
    End Sub
    Private Sub Text113_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Text113.Click
        T1 = 13
    End Sub
    Private Sub Text114_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Text114.Click
        T1 = 14
    End Sub
    Private Sub Text115_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Text115.Click
        T1 = 15
    End Sub
    Private Sub Text116_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Text116.Click
        T1 = 16
    End Sub
    Private Sub Text117_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Text117.Click
        T1 = 17
    End Sub

End Class
