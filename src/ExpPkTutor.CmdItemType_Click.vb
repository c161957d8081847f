' Lays out the packing-item entry panel and handles its return buttons. CmdItemType_Click hides
' Text18 to Text117. For the checked OptItem type it hides or enables boxes among Text10 to
' Text17, may prefill weights and volume from the current Rs5 record, and writes instructions into
' LblExp20. The CmdReturn handlers branch on the shared Para and Para2 strings: they either close
' the recordsets that the RsOp flags mark as open and return to EXPALL, or switch to AM mode and
' call PkItemChoose or PiNbrChs. Click and mouse-enter handlers store an index in T1 or T2 for
' Text1Help and Label2Help.
Imports ADODB
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.Office.Interop

Partial Public Class ExpPkTutor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Resets BgnPinbrChs to "N" and TXT1SHOW to "1" before laying out the panel. Each OptItem
    ''' block is an independent If, so the layout comes from whichever options are checked; when
    ''' none is, only the shared steps at the start and end run. The method only hides boxes or
    ''' enables them and never sets Visible back to True, so a box hidden here stays hidden until it
    ''' is shown again elsewhere.
    ''' </summary>
    Private Sub CmdItemType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdItemType.Click
        BgnPinbrChs = "N"
        TXT1SHOW = "1"

        Cmd21.Visible = True '按下 CMDITEMCHS 時, 要把這顆鈕顯示出來(按下 CMDITEMCHS 才顯示, 選完數量才顯示, 所以用在 PIDESPL 及 CMDOK_CLICK)
        ' Cmd21 takes CmdReturn3's left edge and size and sits just below it with a gap of ScrRate
        ' * 50, so it scales with the screen; for example ScrRate = 0.5 leaves a 25-pixel gap.
        Cmd21.Top = CmdReturn3.Top + CmdReturn3.Height + ScrRate * 50
        Cmd21.Left = CmdReturn3.Left
        Cmd21.Height = CmdReturn3.Height
        Cmd21.Width = CmdReturn3.Width
        ' The point size is 10 scaled by FontRate, so FontRate = 1.2 gives a 12-point bold font.
        Cmd21.Font = New System.Drawing.Font("細明體", CSng(FontRate * 10), System.Drawing.FontStyle.Bold)
        Cmd21.ForeColor = Color.Red
        Cmd21.Text = "或點此或點此存檔"

        '========'把 PIDESPL 裏面所增加的欄位, 若是在這邊是不需要的的話, 就要 隱藏起來

        For Z = 8 To 17
            ' Controls are looked up by name: Z = 8 gives "Text18" and Z = 17 gives "Text117".
            ' These extra boxes are hidden for every item type, and Label18 is hidden with them.
            Me.Controls("Text1" & Z).Visible = False
        Next Z
        Label18.Visible = False


        '================== 改變標注框 ===========================
        LblExp20.Visible = True
        LblExp20.ForeColor = Color.Blue
        LblExp20.BorderStyle = BorderStyle.FixedSingle

        ' LblExp20 is placed below Label222, with its height scaled by ScrRate and its width by
        ' ScrRate2. With both rates at 0.5 it is 200 high and 2500 wide.
        LblExp20.Top = Label222.Top + Label222.Height + ScrRate * 100
        LblExp20.Left = Label222.Left
        LblExp20.Height = ScrRate * 400
        LblExp20.Width = ScrRate2 * 5000
        ' Cleared so that no earlier instruction remains when none of the OptItem options below is
        ' checked.
        LblExp20.Text = ""

        ' One kind of goods in one box. NW, GW and PACK are read from the current Rs5 record, so
        ' Rs5 must be open and positioned on the item before this runs.
        If OptItem0.Checked = True Then
            Text13.Text = Rs5("NW").Value
            Text14.Text = Rs5("GW").Value

            '==== 2021/10/11 , 因為主項手動輸入材積的話, 只輸入 CBM, 顯示的欄位假如是 CFT 的話, 就不能輸入 ..... ========
            If FRTCAC = "2" Then
                ' PACK is converted when its unit differs from the packing list's, using 35.315 as
                ' the factor between the two units. FRTCAC "2" with MainItemMea other than "2"
                ' divides: PACK 70.63 becomes 2, formatted with up to four decimals. FRTCAC other
                ' than "2" with MainItemMea "2" multiplies: PACK 2 becomes 70.63, with up to two
                ' decimals. When both or neither are "2", the value is copied as it is. After a
                ' conversion, a message box tells the user which unit to type.
                If MainItemMea = "2" Then
                    Text15.Text = Rs5("PACK").Value
                Else
                    Text15.Text = Format(Rs5("PACK").Value / 35.315, "#0.####")
                    MsgBox("此 ITEM 是以 CFT 報材積, 但整份 裝箱單是選擇用 CBM 來計算 !! 系統已幫你轉換 !! 輸入時請 以 多少CBM 輸入 !!")
                End If
            Else  '== fRTCAC <> 2  即是 Opt.CBM.Checked = True  ======
                If MainItemMea = "2" Then
                    Text15.Text = Format(Rs5("PACK").Value * 35.315, "#0.##")
                    MsgBox("此 ITEM 是以 CBM 報材積, 但整份 裝箱單是選擇用 CFT 來計算 !! 系統已幫你轉換 !! 輸入時請 以 多少CFT 輸入 !!")
                Else
                    Text15.Text = Rs5("PACK").Value
                End If
            End If
            ' Only index 1 (Text11 and Label11) is hidden; indices 0 and 2 to 7 are all enabled.
            For Z = 0 To 7
                Select Case Z
                    Case Is = 1 'L,NO1,NO2,ITEM,QTY,NW,GW,CBM, HSCODE
                        Me.Controls("Text1" & Z).Visible = False
                        Me.Controls("Label1" & Z).Visible = False
                    Case Else
                        Me.Controls("Text1" & Z).Enabled = True
                        Me.Controls("Label1" & Z).Enabled = True
                End Select
            Next Z
            LblExp20.Text = "你目前要做的是 [一樣裝一箱], 這箱只裝了一種貨品 ! 所以不用輸入[到那箱為止], 只要輸入" + vbCrLf + "[從那箱開始, 數量, 淨毛重及材積]  就好 ! 輸好後請按 PageDown 鍵 !"
            ' Text10 gets focus as the first open box, matching the instruction shown in LblExp20.
            Text10.Focus()
        End If

        ' First item of a mixed box. Indices 0, 2, 6 and 7 are enabled and 1, 3, 4 and 5 are
        ' hidden, so no weight or volume is taken for this item, and nothing is prefilled from
        ' Rs5.
        If OptItem1.Checked = True Then
            '因為第一項類, 所以只要顯示 前二個欄位
            For Z = 0 To 7
                Select Case Z
                    Case Is = 0, 2, 6, 7
                        Me.Controls("Text1" & Z).Enabled = True
                        Me.Controls("Label1" & Z).Enabled = True
                    Case Else
                        Me.Controls("Text1" & Z).Visible = False
                        Me.Controls("Label1" & Z).Visible = False
                End Select
            Next Z
            LblExp20.Text = "你目前要做的是[多樣裝一箱的第一項], 這箱裝了兩種或以上的貨品 ! 第一項只要輸入 [從那箱開始]," + vbCrLf + "[數量] 就好 ! 輸好後請按 PageDown 鍵 !"
            Text10.Focus()
        End If

        ' Middle item of a mixed box: only Text12 and Text17 stay usable. Both indices run the
        ' same lines, so Label12 is enabled and Label17's caption is set twice. Label17.Enabled is
        ' not changed in this branch, unlike the branches that enable "Label1" & Z.
        If OptItem2.Checked = True Then
            '因為多樣裝一箱的中間項, 所以只要顯示二個欄位
            For Z = 0 To 7
                Select Case Z
                    Case 2, 7  ' 項目 八及一  .ITEM   QTY              PrePk  PkRemark
                        Me.Controls("Text1" & Z).Enabled = True
                        Label12.Enabled = True
                        ' Label17's caption depends only on CaseType: "RT" labels box 7 as the
                        ' packing-list remark, and any other value labels it as unused.
                        If CaseType = "RT" Then
                            Label17.Text = "裝箱單REMARK"
                        Else
                            Label17.Text = "無用途"
                        End If
                    Case Else
                        Me.Controls("Text1" & Z).Visible = False
                        Me.Controls("Label1" & Z).Visible = False
                End Select
            Next Z
            LblExp20.Text = "你目前要做的是[多樣裝一箱的中間項], 這箱裝了兩種或以上的貨品 ! 中間項只要輸入[數量]" + vbCrLf + " 就好 ! 輸好後請按 PageDown 鍵 !"
            ' Focus goes to Text12 because Text10 is hidden for this type.
            Text12.Focus()
        End If

        ' Last item of a mixed box. Indices 2, 3, 4, 5 and 7 are enabled and 0, 1 and 6 are
        ' hidden, so the box's weights and volume are typed here; unlike OptItem0 and OptItem4,
        ' nothing is prefilled.
        If OptItem3.Checked = True Then
            '因為多樣裝一箱的最後一項, 所以只要顯示三個欄位
            For Z = 0 To 7
                Select Case Z
                    Case Is = 2, 3, 4, 5, 7 'NO., ITEM.,QTY,NW,GW,CBM,HSCODE,REMARK..
                        Me.Controls("Text1" & Z).Enabled = True
                        Me.Controls("Label1" & Z).Enabled = True
                    Case Else
                        Me.Controls("Text1" & Z).Visible = False
                        Me.Controls("Label1" & Z).Visible = False
                End Select
            Next Z
            LblExp20.Text = "你目前要做的是[多樣裝一箱的最後一項], 這箱裝了兩種或以上的貨品 ! 最後一項只要輸入 [數量]" + vbCrLf + "[淨重], [毛重]及[材積] 就好 ! 輸好後請按 PageDown 鍵 !"
            Text12.Focus()
        End If

        ' One kind of goods over several boxes. The same Rs5 prefill as OptItem0 runs, then all of
        ' indices 0 to 7 are enabled and none is hidden, so both the start and end box numbers can
        ' be typed.
        If OptItem4.Checked = True Then
            '顯示全部
            Text13.Text = Rs5("NW").Value
            Text14.Text = Rs5("GW").Value
            '用 CHKMODULE 輸出時, 因為有給於最後一個數字, 所以 ENTER 按下去就不會顯示最後數字
            If FRTCAC = "2" Then
                ' Same unit conversion as in the OptItem0 branch, with the same factor and
                ' formats.
                If MainItemMea = "2" Then
                    Text15.Text = Rs5("PACK").Value
                Else
                    Text15.Text = Format(Rs5("PACK").Value / 35.315, "#0.####")
                    MsgBox("此 ITEM 是以 CFT 報材積, 但整份 裝箱單是選擇用 CBM 來計算 !! 系統已幫你轉換 !! 輸入時請 以 多少CBM 輸入 !!")
                End If
            Else  '== fRTCAC <> 2  即是 Opt.CBM.Checked = True  ======
                If MainItemMea = "2" Then
                    Text15.Text = Format(Rs5("PACK").Value * 35.315, "#0.##")
                    MsgBox("此 ITEM 是以 CBM 報材積, 但整份 裝箱單是選擇用 CFT 來計算 !! 系統已幫你轉換 !! 輸入時請 以 多少CFT 輸入 !!")
                Else
                    Text15.Text = Rs5("PACK").Value
                End If
            End If

            For Z = 0 To 7
                Me.Controls("Text1" & Z).Enabled = True
                Me.Controls("Label1" & Z).Enabled = True
            Next Z
            LblExp20.Text = "你目前要做的是 [一樣裝多箱], 這些箱都裝了一種貨品 ! 所以 [從那箱開始, [到那箱為止]," + vbCrLf + "[數量], [淨毛重及材積]  就都要要輸入 ! 輸好後請按 PageDown 鍵 !"
            Text10.Focus()
        End If

        ' Main item of a multi-box mixed shipment. As in the middle-item case, only indices 2 and
        ' 7 stay usable, and Label12 is recaptioned to ask for this item's total quantity.
        If OptItem5.Checked = True Then
            For Z = 0 To 7
                Select Case Z
                    '.ITEM   QTY              PrePk  PkRemark
                    Case Is = 2, 7
                        Me.Controls("Text1" & Z).Enabled = True
                        Me.Controls("Label1" & Z).Enabled = True
                        Label12.Text = "此項共出多少"
                        If CaseType = "RT" Then
                            Label17.Text = "裝箱單REMARK"
                        Else
                            Label17.Text = "無用途"
                        End If
                    Case Else
                        Me.Controls("Text1" & Z).Visible = False
                        Me.Controls("Label1" & Z).Visible = False
                End Select
            Next Z
            '因為多樣裝多箱的第一項主項, 所以只要顯示P二個欄位
            LblExp20.Text = "你目前要做的是[多樣裝多箱的第一項主項], 這個 Item 是要顯示在 Invoice 上的 ! 我們稱之為 [主項] ! " + vbCrLf + "主項只要輸 [數量] 就好 ! 輸好後請按 PageDown 鍵 !"
            Text12.Focus()
        End If

        ' Same layout as OptItem5; only the instruction text in LblExp20 differs.
        If OptItem6.Checked = True Then
            '因為多樣裝多箱的中間項主項, 所以只要顯示三個欄位
            For Z = 0 To 7
                Select Case Z
                    Case Is = 2, 7  ' 項目 八及一  .ITEM   QTY              PrePk  PkRemark
                        Me.Controls("Text1" & Z).Enabled = True
                        Me.Controls("Label1" & Z).Enabled = True
                        Label12.Text = "此項共出多少"
                        If CaseType = "RT" Then
                            Label17.Text = "裝箱單REMARK"
                        Else
                            Label17.Text = "無用途"
                        End If
                    Case Else
                        Me.Controls("Text1" & Z).Visible = False
                        Me.Controls("Label1" & Z).Visible = False
                End Select
            Next Z
            LblExp20.Text = "你目前要做的是[多樣裝多箱的中間項主項], 這個 Item 是要顯示在 Invoice 上的 ! 我們稱之為 [主項] ! " + vbCrLf + "主項只要輸 [數量] 就好 ! 輸好後請按 PageDown 鍵 !"
            Text12.Focus()
        End If

        ' Last main item. Opt7True is set to "Y" here and this method never resets it, so it stays
        ' "Y" across later calls.
        If OptItem7.Checked = True Then
            Opt7True = "Y"
            '因為多樣裝多箱的第一項主項, 所以只要顯示P二個欄位
            For Z = 0 To 7
                Select Case Z
                    Case Is = 2, 7  ' 項目 八及一  .ITEM   QTY              PrePk  PkRemark
                        Me.Controls("Text1" & Z).Enabled = True
                        Me.Controls("Label1" & Z).Enabled = True
                        Label12.Text = "此項共出多少"
                        If CaseType = "RT" Then
                            Label17.Text = "裝箱單REMARK"
                        Else
                            Label17.Text = "無用途"
                        End If
                    Case Else
                        Me.Controls("Text1" & Z).Visible = False
                        Me.Controls("Label1" & Z).Visible = False
                End Select
            Next Z
            LblExp20.Text = "你目前要做的是[多樣裝多箱的最後一項主項],  ! " + vbCrLf + "主項只要輸 [數量] 就好 ! 當你按下 PageDown 建後, 就會要你輸入包裝明細 ! "
            Text12.Focus()
        End If

        ' Parts packed separately. This uses the same two usable boxes as OptItem5, plus sets
        ' Opt8True to "Y" (never reset here) and shows CmdMore.
        If OptItem8.Checked = True Then
            Opt8True = "Y"
            '因為多樣裝多箱的第一項主項, 所以只要顯示P二個欄位
            For Z = 0 To 7
                Select Case Z
                    Case Is = 2, 7  ' 項目 八及一  .ITEM   QTY              PrePk  PkRemark
                        Me.Controls("Text1" & Z).Enabled = True
                        Me.Controls("Label1" & Z).Enabled = True
                        Label12.Text = "此項共出多少"
                        If CaseType = "RT" Then
                            Label17.Text = "裝箱單REMARK"
                        Else
                            Label17.Text = "無用途"
                        End If
                    Case Else
                        Me.Controls("Text1" & Z).Visible = False
                        Me.Controls("Label1" & Z).Visible = False
                End Select
            Next Z
            ' CmdMore sits below Text12, aligned to its left edge. Its gap is ScrRate * 200, its
            ' height ScrRate * 800 and its width ScrRate2 * 2000; with both rates at 0.5 that
            ' gives a 100 gap, 400 high and 1000 wide.
            CmdMore.Visible = True
            CmdMore.Top = Text12.Top + Text12.Height + ScrRate * 200
            CmdMore.Left = Text12.Left
            CmdMore.Height = ScrRate * 800
            CmdMore.Width = ScrRate2 * 2000
            CmdMore.Text = "如果還有其他筆資料的零件合起來分裝者, 請點此一下 !!"
            LblExp20.Text = "你目前要做的是[零件分裝的主項], 此 Item 是要顯示在 Invoice 上的, 只要輸 [數量] 就好 !" + vbCrLf + _
                            "請注意數量下方方塊的提示, 點選他就會要求你輸入其他主項 ! 輸好後請按 PageDown 鍵 !"
            Text12.Focus()
        End If
        '=========================================='
        FrameDelivery.Enabled = True
        ' This and the steps below run on every call, even when no option is checked, so the
        ' delivery and standard-pack choices are always left enabled.
        OptWhouse.Enabled = True
        OptFcty.Enabled = True

        FrameStdPk.Enabled = True
        OptStdPk.Enabled = True
        OptNoStd.Enabled = True
        ' CaseType "SAYO" preselects OptStdPk; any other value preselects OptNoStd.
        If CaseType = "SAYO" Then
            OptStdPk.Checked = True
        Else
            OptNoStd.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' In "PKAD" and "PKAM" modes this releases recordsets and returns to EXPALL; in "PKMEA" mode
    ''' it goes back to item choosing instead. The PKMEA test must stay after the PKAM test: it sets
    ''' Para to "PKAM", so if placed first it would let the PKAM block close the form in the same
    ''' click.
    ''' </summary>
    Private Sub CmdReturn0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdReturn0.Click
        '  CmdReturn 0        回傳輸入單及明細
        '  CmdReturn 1        回傳輸入明細  ( 目錄表 I )
        '  CmdReturn 2        回傳總輸入單  ( 目錄表 O )
        '  CmdReturn 3        回傳輸入單
        If Para = "PKAD" Then
            '從 Rs1 PkInClck進來的 =====================
            '=== RsPk1  PkLClas
            '=== Rs1   PkExpOrd1
            If RsOp1 = "Y" Then
                ' Each RsOp flag marks whether its recordset is open, so only open ones are
                ' closed, and resetting the flag to "N" keeps a later pass from closing them
                ' again. Each recordset is closed before its connection. Conn1, Conn5 and Conn16
                ' are closed only when GoVer is neither "LOCAL" nor "AZURE", while Conn15 and
                ' Conn18 are always closed with their recordsets.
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
            Me.Close()
            EXPALL.Show()
        End If

        If Para = "PKAM" Then
            '從 Rs2  PkInClck, 新增獨立單號明細或改貨含名稱 PkInCnt, 新增獨立單號外單名稱 PkInCntEtb
            '      Rs2 -->  PkExWh1    INCLNO    PkMain.MDB   PKLCLAS  SUBCLNO   PKINVNO     TwInvd.UDF
            If TxtR1Show = "ODQTRCD" Then
                '從 Rs2 PkInCnt 進來的 ====================
                '=== Rs2   PkExWh1
                Rs2.Close()
                ' Rs2 is closed without checking RsOp2, so Rs2 must be open whenever TxtR1Show is
                ' "ODQTRCD"; RsOp2 is then set to "N".
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                    Conn2.Close()
                End If
                RsOp2 = "N"
            End If

            ' Same close sequence as the PKAD branch, used when TxtR1Show is "PKAM" or "PKAD". For
            ' any other TxtR1Show these recordsets stay open, yet the form still closes below.
            If TxtR1Show = "PKAM" Or TxtR1Show = "PKAD" Then ' 2012/12/21
                '從 Rs1 PkInClck 或 RS2 PkInCnt 進來的 =====================
                '=== RsPk1  PkLClas
                '=== Rs1   PkExpOrd1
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

            Me.Close()
            EXPALL.Show()
        End If
        ' Switches to the AM mode of PKAM with BeginShow "Y" and reruns PkItemChoose, keeping this
        ' form open.
        If Para = "PKMEA" Then
            Para = "PKAM"
            Para2 = "AM"
            OperMode = "AM"
            BeginShow = "Y"
            PkItemChoose()
        End If
    End Sub

    ''' <summary>
    ''' The "PKAD" branch is empty. In "PKAM" mode, Para2 values "AD", "IN", "PR" and "XLS" all
    ''' become "AM" and rerun PkItemChoose; any other Para2, including "AM" itself, leaves the
    ''' screen unchanged.
    ''' </summary>
    Private Sub CmdReturn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdReturn1.Click
        If Para = "PKAD" Then
        End If

        If Para = "PKAM" Then
            '從 Rs2  PkInClck, 新增獨立單號明細或改貨含名稱 PkInCnt, 新增獨立單號外單名稱 PkInCntEtb
            '      Rs2 -->  PkExWh1    INCLNO    PkMain.MDB   PKLCLAS  SUBCLNO   PKINVNO     TwInvd.UDF
            '  項目  0             NO.,LOT
            '  項目  1             ITEM...DESCHINA
            '  項目  2             SUBITEM...
            '  項目  3             SHOES.Q'TY.,PRS/CTN
            '  項目  4             NW
            '  項目  5             GW
            '  項目  6             PREPK
            '  項目  7             PkRemark

            If Para2 = "AD" Or Para2 = "IN" Then
                Para2 = "AM"
                OperMode = "AM"
                PkItemChoose()
            End If
            ' A Para2 of "AD" or "IN" has already been turned into "AM" above, so at most one of
            ' these two branches runs per click.
            If Para2 = "PR" Or Para2 = "XLS" Then
                '從工作表中回來所設的 PkChk.MDB PkXlsPk 時
                '項目  0             NO.,LOT
                '項目  1             ITEM...DESCHINA
                '項目  2             SUBITEM...
                '項目  3             SHOES.Q'TY.,PRS/CTN
                Para2 = "AM"
                OperMode = "AM"
                PkItemChoose()
            End If
        End If

        ' Because this test runs last, the Para and Para2 values it sets cannot trigger the PKAM
        ' branch in the same click.
        If Para = "PKMEA" Then
            Para = "PKAM"
            Para2 = "AM"
            OperMode = "AM"
            BeginShow = "Y"
            PkItemChoose()
        End If
    End Sub

    ''' <summary>
    ''' Every branch is empty, so clicking CmdReturn2 has no effect in any mode.
    ''' </summary>
    Private Sub CmdReturn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdReturn2.Click
        If Para = "PKAD" Then
        End If
        If Para = "PKAM" Then
        End If
        If Para = "PKMEA" Then
        End If
    End Sub

    ''' <summary>
    ''' "PKAD" mode, and "PKAM" mode with Para2 "AD", go to PiNbrChs. "PKAM" with Para2 "AM" or "DL"
    ''' enables Text10 to Text16 and reruns PkItemChoose, leaving Text17 as it was. The PKMEA branch
    ''' is empty.
    ''' </summary>
    Private Sub CmdReturn3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdReturn3.Click
        If Para = "PKAD" Then
            If Para = "PKAD" Then PiNbrChs()
        End If
        If Para = "PKAM" Then
            If Para2 = "AD" Then PiNbrChs()
            If Para2 = "AM" Or Para2 = "DL" Then
                Text10.Enabled = True
                Text11.Enabled = True
                Text12.Enabled = True
                Text13.Enabled = True
                Text14.Enabled = True
                Text15.Enabled = True
                Text16.Enabled = True
                PkItemChoose()
            End If
        End If
        If Para = "PKMEA" Then
            '從 PkItemChoose 中選   "量度計算單"  時 進來 PKINFADD() , 可來回到 PkItemChoose()
        End If
    End Sub

    ''' <summary>
    ''' Clicking or hovering over a label records its group in T2 for Label2Help. Label210 to
    ''' Label214 give 10, Label215 to Label217 give 15, Label218 to Label221 give 18, and Label222
    ''' to Label224 give 22.
    ''' </summary>
    Private Sub Label210_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label210.Click
        T2 = 10
    End Sub

    ''' <summary>
    ''' Handles F1 on Label210 to Label212, but the branch is empty, so the key has no effect here.
    ''' </summary>
    Private Sub Label210_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Label211.KeyDown, Label210.KeyDown, Label212.KeyDown '======
        If e.KeyCode = Keys.F1 Then
        End If
    End Sub

    Private Sub Label210_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label211.MouseEnter, Label210.MouseEnter, Label213.MouseEnter, Label212.MouseEnter, Label214.MouseEnter
        T2 = 10
    End Sub

    Private Sub Label215_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label216.MouseEnter, Label217.MouseEnter, Label215.MouseEnter
        T2 = 15
    End Sub

    Private Sub Label218_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label219.MouseEnter, Label220.MouseEnter, Label218.MouseEnter, Label221.MouseEnter
        T2 = 18
    End Sub

    Private Sub Label222_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label222.MouseEnter, Label223.MouseEnter, Label224.MouseEnter
        T2 = 22
    End Sub

    '======================================================================='
    Sub Label2Help()
        '=======================================================================
        If T2 = 10 Then
            ' Only T2 = 10 attaches text, set on Label210 through HelpProvider1, which shows it
            ' when help is requested on that control. The 15, 18 and 22 branches are empty, so
            ' those label groups get no help string here.
            HelpProvider1.SetHelpString(Label210, "此處是要求你輸入一個原廠或公司或工廠或客戶編號, 然後從那張" + vbCrLf + _
                                        "訂單去找出這個編號出貨 ! 如果你已經有輸入筆號了, 這欄就不用管了 !" + vbCrLf)
        End If

        '============================================================'
        If T2 = 15 Then
        End If

        '============================================================'
        If T2 = 18 Then
        End If

        '============================================================'
        If T2 = 22 Then
        End If

    End Sub

    '======================================================================='
    Sub Text1Help()
        '=======================================================================
        If T1 = 0 Then
        End If
        ' Every branch of Text1Help is empty, so it changes nothing for any T1 value.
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
    ''' Each Text1N click stores N in T1 for Text1Help, where N is the number after "Text1". This
    ''' matches the index used by "Text1" &amp; Z in CmdItemType_Click.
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

    ''' <summary>
    ''' Text18 to Text117 are the boxes CmdItemType_Click always hides, so these handlers fire only
    ''' once those boxes are shown again.
    ''' </summary>
    Private Sub Text18_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text18.Click
        T1 = 8
    End Sub

    Private Sub Text19_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text19.Click
        T1 = 9
    End Sub

    ''' <summary>
    ''' Text110 is "Text1" &amp; 10, so it stores 10, not 110; the same pattern runs up to Text117,
    ''' which stores 17.
    ''' </summary>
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

End Class
