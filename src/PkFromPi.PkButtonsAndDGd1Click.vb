' Runs the packing-list side of the form that builds a packing list from P/I items. The add, amend
' and delete buttons each set a mode in Para2 ("AD", "AM" or "DL") and set NowOPerType to "PK".
' Each also locks ChosePkBth, highlights its own button and shows a status label with a button
' that leads back. A click on a DGd1 row acts only in "AM" or "DL" mode and seeks the row in Rs1
' by the number in its first cell. A row with an order number but an RCN of 0 is deleted at once
' and the remaining ITMREC values are renumbered; any other row is loaded into the Text1x boxes,
' with its original values kept in the O-prefixed fields. The return button clears Para2 and
' restores "PI", so later grid clicks only show a prompt.
Partial Public Class PkFromPi
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Keys of the row picked in DGd1. PKREC holds the first-cell value used to seek Rs1; RECN and
    ''' PIRCN take the row's RCN when it has an order number and 0 when it does not.
    ''' </summary>
    Private RECN, PKREC, PIRCN As Object
    ''' <summary>
    ''' Values the picked row had before editing, filled by DGd1_CellMouseClick. OCTN1 and OPKTQ end
    ''' up as the derived carton count and total quantity, not as stored fields.
    ''' </summary>
    Private OPK1, OPK2, OCTN1, OPKSQ, OPKTQ As Object
    ''' <summary>
    ''' Original per-carton weights and measure of the picked row, plus OTGW and OTMEA, which are
    ''' the gross weight and measure multiplied by the carton count.
    ''' </summary>
    Private ONW, OGW, OTGW, OMEA, OTMEA As Object

    '從 Pi 添加一項
    Private Sub BtnPkAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPkAdd.Click
        ' DGd1_CellMouseClick acts only on "AM" or "DL", so in add mode grid clicks just show the
        ' prompt message.
        Para2 = "AD"
        NowOPerType = "PK"
        ChosePkBth.Enabled = False
        BtnPkAdd.BackColor = Color.Yellow
        BtnPkAmd.BackColor = Color.LightYellow
        BtnPkDel.BackColor = Color.LightYellow
        BtnInsert.BackColor = Color.LightYellow
        BtnChRs1Size.Enabled = False
        ' Control names are built by concatenation, so D1 0 to 6 reaches Label10–Label16 and
        ' Text10–Text16. LblPkExp only goes up to 5, hence the guard.
        For D1 = 0 To 6
            If D1 <= 5 Then PanelRs1Pk.Controls("LblPkExp" & D1).Visible = False
            PanelRs1Pk.Controls("Label1" & D1).Visible = False
            PanelRs1Pk.Controls("Text1" & D1).Visible = False
        Next
        LblPkStatu.Visible = True
        LblPkStatu.Font = New Font("細明體", 9 * FontRate)
        LblPkStatu.ForeColor = System.Drawing.Color.SeaGreen
        ' The status label is placed under LabelNwGw. Position and size are scaled by ScrRate and
        ' ScrRate2, so the layout follows the screen ratio.
        LblPkStatu.Top = LabelNwGw.Top + LabelNwGw.Height + ScrRate * 300
        LblPkStatu.Left = LabelNwGw.Left
        LblPkStatu.Height = LabelNwGw.Height
        LblPkStatu.Width = LabelNwGw.Width
        ' States that adding from the packing list is limited to several-items-one-carton,
        ' several-items-several-cartons and split-part packing.
        LblPkStatu.Text = "由裝箱單添加只限於[多樣一箱][多樣多箱][零件分裝]"
        BtnRtnToChoPi.Visible = True
        BtnRtnToChoPi.Top = LblPkStatu.Top + LblPkStatu.Height + ScrRate * 100
        BtnRtnToChoPi.Left = LblPkStatu.Left + ScrRate2 * 1500
        BtnRtnToChoPi.Height = ScrRate * 400
        BtnRtnToChoPi.Width = ScrRate2 * 2500
        BtnRtnToChoPi.Text = "回到由 P/I 選項模式"
        ' PiItemShowForPkaddIn fills the P/I side first. Its four hint labels are then stacked
        ' under DGd5, each 280 scaled units below the one before.
        PiItemShowForPkaddIn()
        For D1 = 0 To 3
            PanelRs5Pi.Controls("LblPiExp" & D1).Visible = True
            PanelRs5Pi.Controls("LblPiExp" & D1).Top = DGd5.Top + DGd5.Height + ScrRate * 280 + ScrRate * D1 * 280
            PanelRs5Pi.Controls("LblPiExp" & D1).Left = DGd5.Left
            PanelRs5Pi.Controls("LblPiExp" & D1).Height = ScrRate * 280
            PanelRs5Pi.Controls("LblPiExp" & D1).Width = DGd5.Width
        Next
        LblPiExp0.Text = "1. 首先你要先選擇要加的項目是上面的哪一種裝法 !"
        LblPiExp1.Text = "2. 多樣一箱及多樣多箱是要點選至少兩個 ITEM 或更多 !"
        LblPiExp2.Text = "3. [一樣一箱]及[一樣多箱] 請回到回到[由 P/I 選項模式]做!"
        LblPiExp3.Text = "   目前你是在 [從裝箱單加項的模式 !!"
    End Sub

    '從 Pi 修改
    Private Sub BtnPkAmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPkAmd.Click
        NowOPerType = "PK"
        Para2 = "AM"
        ChosePkBth.Enabled = False
        BtnPkAmd.BackColor = Color.Yellow
        BtnPkAdd.BackColor = Color.LightYellow
        BtnPkDel.BackColor = Color.LightYellow
        BtnInsert.BackColor = Color.LightYellow
        ' Amend works only on the packing-list grid, so the P/I panel is hidden and the packing
        ' panel widened to make room for the edit column placed right of DGd1.
        PanelRs5Pi.Visible = False
        PanelRs1Pk.Width = ScrRate2 * 9000
        DGd1.Width = ScrRate2 * 6400
        BtnShowPi.Enabled = False
        BtnChRs1Size.Enabled = False
        ' The confirm button stays hidden until a row is picked in DGd1.
        BtnCfmDo.Visible = False
        ' 0 to 17 also reaches the description boxes. The index is appended after "1", so names
        ' run Text10–Text19 and then Text110–Text117.
        For D1 = 0 To 17
            If D1 <= 5 Then PanelRs1Pk.Controls("LblPkExp" & D1).Visible = False
            PanelRs1Pk.Controls("Label1" & D1).Visible = False
            PanelRs1Pk.Controls("Text1" & D1).Visible = False
        Next
        LblPkStatu.Visible = True
        LblPkStatu.Font = New Font("細明體", 9 * FontRate)
        LblPkStatu.ForeColor = System.Drawing.Color.SeaGreen
        LblPkStatu.Top = LabelNwGw.Top + LabelNwGw.Height + ScrRate * 300
        LblPkStatu.Left = LabelNwGw.Left
        LblPkStatu.Height = LabelNwGw.Height
        LblPkStatu.Width = LabelNwGw.Width
        LblPkStatu.Text = "進入由裝箱單直接修改模式, 請在裝箱單點選你要修改的那筆資料 !"
        BtnRtnToChoPi.Visible = True
        BtnRtnToChoPi.Top = LblPkStatu.Top + LblPkStatu.Height + ScrRate * 100
        BtnRtnToChoPi.Left = LblPkStatu.Left + ScrRate2 * 1500
        BtnRtnToChoPi.Height = ScrRate * 400
        BtnRtnToChoPi.Width = ScrRate2 * 2500
        BtnRtnToChoPi.Text = "回到由 P/I 選項模式"
    End Sub

    '從 Pi 刪項
    Private Sub BtnPkDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPkDel.Click
        NowOPerType = "PK"
        Para2 = "DL"
        ChosePkBth.Enabled = False
        BtnPkAdd.BackColor = Color.LightYellow
        BtnPkAmd.BackColor = Color.LightYellow
        BtnPkDel.BackColor = Color.Yellow
        BtnInsert.BackColor = Color.LightYellow
        PanelRs5Pi.Visible = False
        PanelRs1Pk.Width = ScrRate2 * 9000
        DGd1.Width = ScrRate2 * 6400
        BtnChRs1Size.Enabled = False
        BtnCfmDo.Visible = False
        For D1 = 0 To 17
            If D1 <= 5 Then PanelRs1Pk.Controls("LblPkExp" & D1).Visible = False
            PanelRs1Pk.Controls("Label1" & D1).Visible = False
            PanelRs1Pk.Controls("Text1" & D1).Visible = False
        Next
        LblPkStatu.Visible = True
        LblPkStatu.Font = New Font("細明體", 9 * FontRate)
        ' Red text and a smaller gap set the delete status apart from the green amend status.
        LblPkStatu.ForeColor = Color.Red
        LblPkStatu.Top = LabelNwGw.Top + LabelNwGw.Height + ScrRate * 100
        LblPkStatu.Left = LabelNwGw.Left
        LblPkStatu.Height = LabelNwGw.Height
        LblPkStatu.Width = LabelNwGw.Width
        LblPkStatu.Text = "進入由裝箱單[刪項] 模式, 請在裝箱單點選你要刪除的那筆資料 !"
        BtnRtnToChoPi.Visible = True
        BtnRtnToChoPi.Top = LblPkStatu.Top + LblPkStatu.Height + ScrRate * 100
        BtnRtnToChoPi.Left = LblPkStatu.Left + ScrRate2 * 1500
        BtnRtnToChoPi.Height = ScrRate * 400
        BtnRtnToChoPi.Width = ScrRate2 * 2500
        BtnRtnToChoPi.Text = "回到由 P/I 選項模式"
    End Sub

    '插項
    Private Sub BtnInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnInsert.Click
        ' Only clears the edit area; Para2 is left as it was, so the previous mode stays active.
        For D1 = 0 To 17
            If D1 <= 5 Then PanelRs1Pk.Controls("LblPkExp" & D1).Visible = False
            PanelRs1Pk.Controls("Label1" & D1).Visible = False
            PanelRs1Pk.Controls("Text1" & D1).Visible = False
        Next
        MsgBox("插項請從 (A) 裝箱單資料修改 程序去做 !!")
    End Sub
    '回到由P/I模式
    Private Sub BtnRtnToChoPi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRtnToChoPi.Click
        ' With Para2 emptied, later DGd1 clicks fall through to the "press amend or delete first"
        ' message.
        ControlHide()
        NowOPerType = "PI"
        Para2 = ""
        ChosePkBth.Enabled = True
        ShowMain()
        ShowNowPkPi()
    End Sub
    '選項修改
    Private Sub DGd1_CellMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DGd1.CellMouseClick
        If Para2 = "AM" Or Para2 = "DL" Then
            ' A click on the column header gives RowIndex -1.
            If e.RowIndex < 0 Then Exit Sub
            PKREC = DGd1.CurrentRow.Cells(0).Value
            ' A blank or non-numeric first cell cannot be used as an ITMREC key, so a message is
            ' shown instead.
            If IsNumeric(PKREC) = True Then
                ' Seek uses Rs1's current index; EOF after it means no matching record, and then
                ' nothing is shown.
                Rs1.Seek(CDbl(PKREC))
                If Rs1.EOF = False Then
                    If (Para2 = "AM" Or Para2 = "DL") Then
                        ' An order number with RCN 0 means the row points at no order line. It is
                        ' deleted right after the message, without asking for confirmation.
                        If IsDBNull(Rs1.Fields("PIODNB").Value) = False AndAlso Rs1.Fields("PIODNB").Value <> "" AndAlso Rs1.Fields("RCN").Value = 0 Then
                            MsgBox("此項有訂單號碼,  但確沒有筆號 !!  要刪除 !!!")
                            ' Requery, setting the ITMREC index and seeking again are repeated
                            ' before each step so the cursor is back on the picked record.
                            Rs1.Requery()
                            Rs1.Index = "ITMREC"
                            Rs1.Seek(CDbl(PKREC))

                            ' When the deleted row carries NMK "L", the mark passes to the row
                            ' before it: a previous "Y" becomes "L". For the first row,
                            ' MovePrevious hits BOF and MoveNext returns to the same "L" row, so
                            ' nothing changes.
                            If Rs1.Fields("NMK").Value = "L" Then
                                Rs1.Requery()
                                Rs1.Index = "ITMREC"
                                Rs1.Seek(CDbl(PKREC))
                                If Rs1.RecordCount > 1 Then
                                    Rs1.MovePrevious()
                                    If Rs1.BOF = True Then Rs1.MoveNext()
                                End If
                                If Rs1.Fields("NMK").Value = "Y" Then
                                    Rs1.Fields("NMK").Value = "L"
                                    Rs1.Update()
                                End If
                            End If

                            Rs1.Requery()
                            Rs1.Index = "ITMREC"
                            Rs1.Seek(CDbl(PKREC))
                            Rs1.Delete()
                            Rs1.Update()
                            ' Renumbers from the end so ITMREC stays 1..N. Example: deleting 3 of
                            ' 1–6 leaves 5 records, so 6→5, 5→4, 4→3, while 2 and 1 keep their
                            ' numbers.
                            PKRECNO = Rs1.RecordCount
                            Rs1.MoveLast()
                            While Rs1.BOF = False
                                Rs1.Fields("ITMREC").Value = PKRECNO
                                PKRECNO = PKRECNO - 1
                                Rs1.MovePrevious()
                            End While
                            ' The row no longer exists, so the edit boxes below are not laid out.
                            Exit Sub
                        Else
                            ' Order-linked rows take their description from the order, so the
                            ' description boxes are only cleared. DEPTCODE comes from OTR5, or
                            ' from DptChoose when OTR5 is blank.
                            If (IsDBNull(Rs1.Fields("PIODNB").Value) = False) AndAlso Trim(Rs1.Fields("PIODNB").Value) <> "" Then
                                If IsDBNull(Rs1.Fields("OTR5").Value) = True OrElse Trim(Rs1.Fields("OTR5").Value) = "" Then
                                    DEPTCODE = DptChoose
                                Else
                                    DEPTCODE = Trim(Rs1.Fields("OTR5").Value)
                                End If
                                PINO = Rs1.Fields("PIODNB").Value
                                PIRCN = Rs1.Fields("RCN").Value
                                RECN = Rs1.Fields("RCN").Value
                                ' D6 8 to 17 clears Text18, Text19 and Text110–Text117.
                                For D6 = 8 To 17
                                    PanelRs1Pk.Controls("Text1" & D6).Text = ""
                                Next D6
                            Else
                                ' Rows without an order have no order line to draw on, so
                                ' DESP1–DESP10 are shown in the description boxes for editing.
                                PINO = ""
                                PIRCN = 0
                                RECN = 0
                                Text18.Text = Rs1.Fields("DESP1").Value
                                Text19.Text = Rs1.Fields("DESP2").Value
                                Text110.Text = Rs1.Fields("DESP3").Value
                                Text111.Text = Rs1.Fields("DESP4").Value
                                Text112.Text = Rs1.Fields("DESP5").Value
                                Text113.Text = Rs1.Fields("DESP6").Value
                                Text114.Text = Rs1.Fields("DESP7").Value
                                Text115.Text = Rs1.Fields("DESP8").Value
                                Text116.Text = Rs1.Fields("DESP9").Value
                                Text117.Text = Rs1.Fields("DESP10").Value
                            End If
                            ' Each box shows the stored field, and its O-prefixed copy keeps the
                            ' original so the save step can compare or reverse totals.
                            Text10.Text = Rs1.Fields("PK1").Value
                            OPK1 = Rs1.Fields("PK1").Value
                            Text11.Text = Rs1.Fields("PK2").Value
                            OPK2 = Rs1.Fields("PK2").Value
                            Text12.Text = Rs1.Fields("SQ").Value
                            OPKSQ = Rs1.Fields("SQ").Value
                            Text13.Text = Rs1.Fields("NW").Value
                            ONW = Rs1.Fields("NW").Value
                            Text14.Text = Rs1.Fields("GW").Value
                            OGW = Rs1.Fields("GW").Value
                            Text15.Text = Rs1.Fields("MEA").Value
                            OMEA = Rs1.Fields("MEA").Value
                            Text16.Text = Rs1.Fields("PKTL").Value
                            ' Text16 shows PKTL, although its label reads as the carton-number
                            ' suffix letter.
                            OCTN1 = Rs1.Fields("CTN1").Value                      '從...箱號
                            Text17.Text = Rs1.Fields("HSCODE").Value
                            ' PK1..PK2 is a carton range. Example: PK1=3, PK2=7, SQ=12, GW=20
                            ' gives 5 cartons, OPKTQ=60 and OTGW=100.
                            If OPK2 <> 0 Then
                                OPKTQ = OPKSQ * (OPK2 - OPK1 + 1)
                                OTGW = OGW * (OPK2 - OPK1 + 1)
                                OTMEA = OMEA * (OPK2 - OPK1 + 1)
                                OCTN1 = OPK2 - OPK1 + 1
                            Else
                                OPKTQ = OPKSQ * 1
                                OTGW = OGW * 1
                                OTMEA = OMEA * 1
                                OCTN1 = 1
                            End If
                            PkItemShow()
                        End If
                    End If
                    ' Puts the seven labels and boxes in a column right of DGd1, starting 1000
                    ' scaled units down and 300 units apart.
                    For D1 = 0 To 6
                        PanelRs1Pk.Controls("Label1" & D1).Visible = True
                        PanelRs1Pk.Controls("Label1" & D1).Top = ScrRate * 1000 + ScrRate * D1 * 300
                        PanelRs1Pk.Controls("Label1" & D1).Left = DGd1.Left + DGd1.Width + ScrRate2 * 100
                        PanelRs1Pk.Controls("Label1" & D1).Height = ScrRate * 300
                        PanelRs1Pk.Controls("Label1" & D1).Width = ScrRate2 * 1500
                        PanelRs1Pk.Controls("Text1" & D1).Visible = True
                        PanelRs1Pk.Controls("Text1" & D1).Top = ScrRate * 1000 + ScrRate * D1 * 300
                        PanelRs1Pk.Controls("Text1" & D1).Left = DGd1.Left + DGd1.Width + ScrRate2 * 1600
                        PanelRs1Pk.Controls("Text1" & D1).Height = ScrRate * 300
                        PanelRs1Pk.Controls("Text1" & D1).Width = ScrRate2 * 600
                    Next D1

                    Label10.Text = "從那一箱開始"
                    Label11.Text = "到那一箱為止"
                    Label12.Text = "每一箱裝多少"
                    Label13.Text = "每一箱的淨重"
                    Label14.Text = "每一箱的毛重"
                    ' FRTCAC "2" labels the measure as CBM; any other value labels it as CFT.
                    If FRTCAC = "2" Then
                        Label15.Text = "每一箱的CBM"
                    Else
                        Label15.Text = "每一箱的CFT"
                    End If
                    Label16.Text = "箱號附加字母"
                    BtnCfmDo.Visible = True
                    BtnCfmDo.Top = Label16.Top + Label16.Height + ScrRate * 150
                    BtnCfmDo.Left = Label16.Left
                    BtnCfmDo.Height = ScrRate * 400
                    BtnCfmDo.Width = Label16.Width + Text16.Width + ScrRate * 150
                    ' The confirm button's text and colour follow the mode: red for delete, blue
                    ' for saving an amendment. Both mention PageDown as an alternative key.
                    If Para2 = "DL" Then
                        BtnCfmDo.ForeColor = Color.Red
                        BtnCfmDo.Text = "請按 PageDown 或點此按鈕 [刪除] 此項"
                    Else
                        BtnCfmDo.ForeColor = Color.Blue
                        BtnCfmDo.Text = "請按 PageDown 或點此按鈕 儲存修改  "
                    End If

                    Text10.Focus()
                End If
            Else
                ' Shown for a row whose first cell holds no record number.
                MsgBox("請不要點沒有序號的格子 !!!")
            End If
        Else
            MsgBox("請先點 [修改] 或 [刪項] !!!!")
        End If
    End Sub
End Class
