' Drives the packing-list entry steps where several items share cartons, in three modes: several
' items in one carton, several items in several cartons, and parts. Each mode button records the
' mode in NowPkgType, zeroes that mode's selection count and shows four instruction labels under
' grid DGd5. BtnChoOk checks the count for the current mode and hands off to that mode's routine.
' In the one-carton mode, PkNoAddFor2to1 lays out the carton entry boxes. Pk2orMorePiLoop then
' walks the marked Rs5 rows, writing one packing record per item before clearing each mark.
Partial Public Class PkStmOneScreen
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Last carton number used; PkNoAddFor2to1 offers LASTPKG + 1 as the next carton number.
    ''' </summary>
    Dim LASTPKG As Object
    ''' <summary>
    ''' Copies of Text10 to Text16 taken before Pk2orMorePiLoop, because the loop overwrites those
    ''' boxes for each item and must restore the user's entries.
    ''' </summary>
    Dim OldText10, OldText11, OldText12, OldText13, OldText14, OldText15, OldText16 As Object


    ''' <summary>
    ''' Puts the form in one-carton mode and zeroes Twoto1Qty, the count BtnChoOk later requires to
    ''' be at least 2.
    ''' </summary>
    Private Sub Btn2to1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn2to1.Click ' 多個項目合裝為一箱
        Dim Iq As Integer

        NowPkgType = "2TO1"
        Twoto1Qty = 0
        Btn2to1.BackColor = Color.Yellow
        Btnmtom.BackColor = Color.LightYellow
        Btnparts.BackColor = Color.LightYellow

        ' Stacks the four labels below DGd5, each ScrRate * 280 high, with a gap of one label
        ' height; with ScrRate = 1, label 2 starts 840 below the grid's bottom.
        For Iq = 0 To 3
            PanelRs5Pi.Controls.Item("LblPiExp" & Iq).Visible = True
            PanelRs5Pi.Controls.Item("LblPiExp" & Iq).Top = DGd5.Top + DGd5.Height + ScrRate * 280 + ScrRate * Iq * 280
            PanelRs5Pi.Controls.Item("LblPiExp" & Iq).Left = DGd5.Left
            PanelRs5Pi.Controls.Item("LblPiExp" & Iq).Height = ScrRate * 280
            PanelRs5Pi.Controls.Item("LblPiExp" & Iq).Width = DGd5.Width
        Next

        LblPiExp0.BackColor = Color.Pink
        LblPiExp1.BackColor = Color.Pink
        LblPiExp2.BackColor = Color.Pink
        LblPiExp3.BackColor = Color.Pink
        LblPiExp0.Text = "1. 多樣一箱要選的 ITEM 是有[餘數] 的 ITEM. 至少要點選 2 項."
        LblPiExp1.Text = "2. 對於[箱數] 大於 0 的 ITEM, 也只會選 [餘數]"
        LblPiExp2.Text = "3. 如何點選:只要在 [選] 的欄位上點一下, 出現 * 號就可以. "
        LblPiExp3.Text = "4. 決定好要裝幾項後請點上面的 [點選完成] 就可輸入箱號材積."
    End Sub

    ''' <summary>
    ''' Puts the form in many-cartons mode and zeroes MtoMQty; the labels use the same stacked
    ''' layout as the one-carton mode.
    ''' </summary>
    Private Sub Btnmtom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btnmtom.Click ' 多個項目分裝成很多箱
        Dim Iq As Integer
        NowPkgType = "MTOM"
        MtoMQty = 0
        Btn2to1.BackColor = Color.LightYellow
        Btnmtom.BackColor = Color.Yellow
        Btnparts.BackColor = Color.LightYellow
        For Iq = 0 To 3
            PanelRs5Pi.Controls.Item("LblPiExp" & Iq).Visible = True
            PanelRs5Pi.Controls.Item("LblPiExp" & Iq).Top = DGd5.Top + DGd5.Height + ScrRate * 280 + ScrRate * Iq * 280
            PanelRs5Pi.Controls.Item("LblPiExp" & Iq).Left = DGd5.Left
            PanelRs5Pi.Controls.Item("LblPiExp" & Iq).Height = ScrRate * 280
            PanelRs5Pi.Controls.Item("LblPiExp" & Iq).Width = DGd5.Width

        Next

        LblPiExp0.BackColor = Color.LightSeaGreen
        LblPiExp1.BackColor = Color.LightSeaGreen
        LblPiExp2.BackColor = Color.LightSeaGreen
        LblPiExp3.BackColor = Color.LightSeaGreen
        LblPiExp0.Text = "1. 多樣多箱要選是[未出量] > 0 的 ITEM. 至少要點選 2 項."

        LblPiExp1.Text = "2. 如何點選:只要在 [選] 的欄位上點一下, 出現 * 號就可以. "
        LblPiExp2.Text = "3. 決定好要裝幾項後請點上面的 [點選完成] 就可輸入箱號材積."
        LblPiExp3.Text = "   及敘述明細[只有 10 列, 300 個位元]."

    End Sub
    ''' <summary>
    ''' Puts the form in parts mode and zeroes PartsQty, which needs only one selected main item to
    ''' pass BtnChoOk.
    ''' </summary>
    Private Sub Btnparts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btnparts.Click ' 零件分箱
        Dim Iq As Integer
        NowPkgType = "PARTS"
        PartsQty = 0
        Btn2to1.BackColor = Color.LightYellow
        Btnmtom.BackColor = Color.LightYellow
        Btnparts.BackColor = Color.Yellow
        For Iq = 0 To 3
            PanelRs5Pi.Controls.Item("LblPiExp" & Iq).Visible = True
            PanelRs5Pi.Controls.Item("LblPiExp" & Iq).Top = DGd5.Top + DGd5.Height + ScrRate * 280 + ScrRate * Iq * 280
            PanelRs5Pi.Controls.Item("LblPiExp" & Iq).Left = DGd5.Left
            PanelRs5Pi.Controls.Item("LblPiExp" & Iq).Height = ScrRate * 280
            PanelRs5Pi.Controls.Item("LblPiExp" & Iq).Width = DGd5.Width

        Next

        LblPiExp0.BackColor = Color.Aqua
        LblPiExp1.BackColor = Color.Aqua
        LblPiExp2.BackColor = Color.Aqua
        LblPiExp3.BackColor = Color.Aqua
        LblPiExp0.Text = "1. 零件分裝要先選主項, 可以一項也可以多項."
        LblPiExp1.Text = "2. 如何點選:只要在 [選] 的欄位上點一下, 出現 * 號就可以. "
        LblPiExp2.Text = "3. 決定好要裝幾項後請點上面的 [點選完成] 就可輸入箱號材積."
        LblPiExp3.Text = "   及敘述明細, 可以視需要一直輸入箱號及敘述.  "

    End Sub

    ''' <summary>
    ''' Each mode branch exits with a message when too few items were chosen; otherwise it calls
    ''' that mode's next step.
    ''' </summary>
    Private Sub BtnChoOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnChoOk.Click
        If NowPkgType = "2TO1" Then
            If Twoto1Qty = 0 Then
                MsgBox("多樣一箱至少要點選 2 項. 你沒選選 ! ")
                Exit Sub
            End If

            If Twoto1Qty = 1 Then
                MsgBox("多樣一箱至少要點選 2 項.")
                Exit Sub
            End If

            Call PkNoAddFor2to1()

        End If

        If NowPkgType = "MTOM" Then
            If MtoMQty < 2 Then
                MsgBox("多樣多箱至少要點選 2 主項.")
                Exit Sub
            End If

            If MtoMQty = 1 Then
                MsgBox("多樣多箱至少要點選 2 項.")
                Exit Sub
            End If

            Call PkmTomMainDesAdd()
        End If

        If NowPkgType = "PARTS" Then
            If PartsQty <= 0 Then
                MsgBox("零件分裝至少要有 1 主項.")
                Exit Sub
            End If

            Call PkPartsMainPiLoop()
        End If

    End Sub
    ''' <summary>
    ''' Moves the packing panel left and the item panel right, then shows seven label and text box
    ''' pairs for entering one carton.
    ''' </summary>
    Sub PkNoAddFor2to1()
        Dim IQN As Integer

        PanelRs1Pk.Left = Me.Left
        PanelRs1Pk.Width = Me.Left + ScrRate2 * 7000
        DGd1.Left = PanelRs1Pk.Left

        PanelRs5Pi.Left = Me.Left + ScrRate2 * 8500
        PanelRs5Pi.Width = ScrRate2 * 2500
        DGd5.Width = ScrRate2 * 2500

        ' Label10 to Label16 and Text10 to Text16 are fetched by name from PanelRs1Pk; a missing
        ' name makes Item return Nothing and the property access fails. Rows start at ScrRate *
        ' 1000 and step down by ScrRate * 300.
        For IQN = 0 To 6
            PanelRs1Pk.Controls.Item("Label1" & IQN).Visible = True
            PanelRs1Pk.Controls.Item("Label1" & IQN).Top = ScrRate * 1000 + ScrRate * IQN * 300
            PanelRs1Pk.Controls.Item("Label1" & IQN).Left = DGd1.Left + DGd1.Width + ScrRate2 * 100
            PanelRs1Pk.Controls.Item("Label1" & IQN).Height = ScrRate * 300
            PanelRs1Pk.Controls.Item("Label1" & IQN).Width = ScrRate2 * 600
            PanelRs1Pk.Controls.Item("Text1" & IQN).Visible = True
            PanelRs1Pk.Controls.Item("Text1" & IQN).Top = ScrRate * 1000 + ScrRate * IQN * 300
            PanelRs1Pk.Controls.Item("Text1" & IQN).Left = DGd1.Left + DGd1.Width + ScrRate2 * 700
            PanelRs1Pk.Controls.Item("Text1" & IQN).Height = ScrRate * 300
            PanelRs1Pk.Controls.Item("Text1" & IQN).Width = ScrRate2 * 600
            PanelRs1Pk.Controls.Item("Text1" & IQN).Text = ""
        Next
        Text10.Text = LASTPKG + 1
        Label10.Text = "箱號"
        Label11.Text = "不用填"
        Label12.Text = "不用填"
        Label13.Text = "淨重"
        Label14.Text = "毛重"

        ' The volume unit follows the freight setting: FRTCAC "2" shows CBM, any other value CFT.
        If ExpTableStru.FRTCAC = "2" Then
            Label15.Text = "CBM"
        Else
            Label15.Text = "CFT"
        End If
        Label16.Text = "附字母"
        BtnCfmDo.Visible = True
        ' The confirm button sits ScrRate * 150 below the last label and is as wide as the label
        ' and text box together plus a margin.
        BtnCfmDo.Top = Label16.Top + Label16.Height + ScrRate * 150
        BtnCfmDo.Left = Label16.Left
        BtnCfmDo.Height = ScrRate * 400
        BtnCfmDo.Width = Label16.Width + Text16.Width + ScrRate * 500
        BtnCfmDo.ForeColor = Color.Blue
        BtnCfmDo.Text = "請按 PageDown 或點此按鈕 儲存到裝箱單"
        Text10.Focus()

    End Sub

    ''' <summary>
    ''' Saves the entered carton values, then writes one packing record per marked item through
    ''' Pk2orMoreTo1pkg, adjusting the text boxes item by item.
    ''' </summary>
    Sub Pk2orMorePiLoop() '多個項目裝成一箱 的 輸入完一個 Item 之後的循環
        Dim IQN As Integer

        ' Twoto1Qty is zeroed after the loop, so its value is kept here to step back over the
        ' newly written Rs1 rows.
        PkBackRec = Twoto1Qty
        OldText10 = Text10.Text
        OldText11 = 0 '不用填
        OldText12 = 0 '不用填
        OldText13 = Text13.Text
        OldText14 = Text14.Text
        OldText15 = Text15.Text
        OldText16 = Text16.Text

        LASTPKG = LASTPKG

        ' Requery refreshes Rs5 and the index is reset to match the current sort before the walk
        ' starts.
        If NowIndexRs5 = "ITMREC" Then
            Rs5.Requery()
            Rs5.Index = "ITMREC"
        Else
            Rs5.Requery()
            Rs5.Index = "FCTY"
        End If

        ' Twoto1Trn counts marked rows, including those with BQ18 of 0 that write nothing, and is
        ' compared with Twoto1Qty to find the first and last item.
        Twoto1Trn = 1
        Rs5.MoveFirst()

        Do Until Rs5.EOF = True
            If Rs5.Fields("MEMK").Value = "*" Then
                RECN = Rs5.Fields("ITMREC").Value
                ExpTableStru.MFA = Rs5.Fields("FCTY").Value
                If Rs5.Fields("BQ18").Value > 0 Then

                    ' The first item keeps the entered carton number and suffix; middle items get
                    ' carton 0 and no suffix. With exactly two items, the second item falls to the
                    ' last-item branch below.
                    If Twoto1Trn = 1 Then
                        Text10.Text = OldText10
                        Text16.Text = OldText16
                        OptItem1.Checked = True
                    Else
                        If Twoto1Trn > 1 And Twoto1Trn < Twoto1Qty Then
                            Text10.Text = 0
                            Text16.Text = ""
                            OptItem2.Checked = True
                        End If

                    End If

                    Text11.Text = 0 '不要填
                    Text12.Text = Rs5.Fields("BQ18").Value '的數量

                    ' Only the last marked item carries the carton's net weight, gross weight and
                    ' volume, saved from the user's entry; earlier items get 0 so the weights are
                    ' not counted twice. With 3 items: item 1 gets the entered carton and zero
                    ' weights, item 2 gets carton 0, item 3 gets carton 0 and the entered weights.
                    If Twoto1Trn = Twoto1Qty Then
                        Text10.Text = 0
                        Text13.Text = OldText13
                        Text14.Text = OldText14
                        Text15.Text = OldText15
                        OptItem3.Checked = True
                    Else
                        Text13.Text = 0
                        Text14.Text = 0
                        Text15.Text = 0
                    End If

                    Call Pk2orMoreTo1pkg()

                End If

                ' The mark and the three quantity fields are cleared for every marked row, so a
                ' row is not handled again.
                Rs5.Fields("MEMK").Value = ""
                Rs5.Fields("BQ20").Value = 0
                Rs5.Fields("BQ19").Value = 0
                Rs5.Fields("BQ18").Value = 0
                Rs5.Update()
                Twoto1Trn = Twoto1Trn + 1

                ' Requery loses the cursor position, so Seek returns to the row just handled, by
                ' ITMREC alone or by factory plus ITMREC depending on the index. MoveNext then
                ' continues from there.
                If NowIndexRs5 = "ITMREC" Then
                    Rs5.Requery()
                    Rs5.Index = "ITMREC"
                    Rs5.Seek(CDbl(RECN), ADODB.SeekEnum.adSeekFirstEQ)
                Else
                    Rs5.Requery()
                    Rs5.Index = "FCTY"
                    Rs5.Seek(New Object() {ExpTableStru.MFA, RECN}, ADODB.SeekEnum.adSeekFirstEQ)
                End If

                Rs5.MoveNext()
            Else
                Rs5.MoveNext()
            End If

        Loop
        Twoto1Qty = 0

        ' Hides the entry pairs and the confirm button once every marked item is written.
        For IQN = 0 To 6
            PanelRs1Pk.Controls.Item("Label1" & IQN).Visible = False
            PanelRs1Pk.Controls.Item("Text1" & IQN).Visible = False

        Next

        BtnCfmDo.Visible = False

        ' Steps back PkBackRec rows from the last Rs1 record in ITMREC order. With 3 items it
        ' stops three rows before the last, and that row's ITMREC becomes the starting item for
        ' the refreshed display.
        If PkBackRec > 0 Then
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            Rs1.MoveLast()
            Do While PkBackRec > 0
                Rs1.MovePrevious()
                PkBackRec = PkBackRec - 1
            Loop
            BgnItemRs1 = Rs1.Fields("ITMREC").Value
            NowRs1Size = "SMALL"
            BeginShowRs1 = "N" '給 Sub PkItemChoose() 做判斷用"Y"= 也顯示上層的 ITEM, "N" = 不顯示上層的 ITEM

            Call PkItemChoose() ' 只顯示出來 不再打開 Form, 主要是 抓回原來的 RS1 的 BGN 的 Item 顯示
            ' After the packing grid is redrawn from BgnItemRs1, the item grid is redrawn in its
            ' small size.
            NowRs5Size = "SMALL"
            Call PiItemShowForPkaddIn()
        End If

    End Sub
End Class
