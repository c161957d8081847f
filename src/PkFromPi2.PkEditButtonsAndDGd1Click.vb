' Handlers that switch the form between packing-list edit modes and load a clicked packing row for
' editing or deletion. The Add, Amend and Delete buttons set Para2 to "AD", "AM" or "DL" and
' NowOPerType to "PK", disable ChosePkBth, highlight the active button, hide the entry fields, and
' place a status label and a return button under LabelNwGw. The return button restores "PI" mode
' and clears Para2. A grid click works only in "AM" or "DL" mode: it seeks the row in Rs1 by its
' number, then either deletes it at once or loads its fields and keeps their original values for
' later use.
Imports ADODB
Imports System.Windows.Forms.DataGridView
Partial Public Class PkFromPi2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Unlike Amend and Delete, Add keeps PanelRs5Pi visible and fills it through
    ''' PiItemShowForPkaddIn, with four guidance labels stacked under DGd5.
    ''' </summary>
    Private Sub BtnPkAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPkAdd.Click
        Para2 = "AD"  'Add 訂單 Items
        NowOPerType = "PK"
        ChosePkBth.Enabled = False
        BtnPkAdd.BackColor = Color.Yellow
        BtnPkAmd.BackColor = Color.LightYellow
        BtnPkDel.BackColor = Color.LightYellow
        BtnInsert.BackColor = Color.LightYellow
        BtnChRs1Size.Enabled = False

        ' Names are built by concatenation, so j = 3 gives Label13 and Text13; this loop stops at
        ' 6, while the other modes clear up to 17.
        For j = 0 To 6
            If j <= 5 Then PanelRs1Pk.Controls("LblPkExp" & j).Visible = False
            PanelRs1Pk.Controls("Label1" & j).Visible = False
            PanelRs1Pk.Controls("Text1" & j).Visible = False
        Next

        LblPkStatu.Visible = True
        LblPkStatu.Font = New Font("細明體", 9 * FontRate)
        LblPkStatu.ForeColor = Color.SeaGreen
        LblPkStatu.Top = LabelNwGw.Top + LabelNwGw.Height + ScrRate * 300
        LblPkStatu.Left = LabelNwGw.Left
        LblPkStatu.Height = LabelNwGw.Height
        LblPkStatu.Width = LabelNwGw.Width
        LblPkStatu.Text = "由裝箱單添加只限於[多樣一箱][多樣多箱][零件分裝]"


        BtnRtnToChoPi.Visible = True
        BtnRtnToChoPi.Top = LblPkStatu.Top + LblPkStatu.Height + ScrRate * 100
        BtnRtnToChoPi.Left = LblPkStatu.Left + ScrRate2 * 1500
        BtnRtnToChoPi.Height = ScrRate * 400
        BtnRtnToChoPi.Width = ScrRate2 * 2500
        BtnRtnToChoPi.Text = "回到由 P/I 選項模式"

        PiItemShowForPkaddIn()

        ' Each label sits (i + 1) * 280 * ScrRate below DGd5's bottom edge, so i = 2 is placed 840
        ' * ScrRate below it.
        For i = 0 To 3
            PanelRs5Pi.Controls("LblPiExp" & i).Visible = True
            PanelRs5Pi.Controls("LblPiExp" & i).Top = DGd5.Top + DGd5.Height + ScrRate * 280 + ScrRate * i * 280
            PanelRs5Pi.Controls("LblPiExp" & i).Left = DGd5.Left
            PanelRs5Pi.Controls("LblPiExp" & i).Height = ScrRate * 280
            PanelRs5Pi.Controls("LblPiExp" & i).Width = DGd5.Width
        Next

        LblPiExp0.Text = "1. 首先你要先選擇要加的項目是上面的哪一種裝法 !"
        LblPiExp1.Text = "2. 多樣一箱及多樣多箱是要點選至少兩個 ITEM 或更多 !"
        LblPiExp2.Text = "3. [一樣一箱]及[一樣多箱] 請回到回到[由 P/I 選項模式]做!"
        LblPiExp3.Text = "   目前你是在 [從裝箱單加項的模式 !!"

    End Sub

    ''' <summary>
    ''' Amend hides the P/I panel, narrows DGd1 and hides BtnCfmDo until a row is clicked in the
    ''' grid.
    ''' </summary>
    Private Sub BtnPkAmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPkAmd.Click
        NowOPerType = "PK"
        Para2 = "AM"
        ChosePkBth.Enabled = False
        BtnPkAmd.BackColor = Color.Yellow
        BtnPkAdd.BackColor = Color.LightYellow
        BtnPkDel.BackColor = Color.LightYellow
        BtnInsert.BackColor = Color.LightYellow
        PanelRs5Pi.Visible = False
        PanelRs1Pk.Width = ScrRate2 * 9000
        DGd1.Width = ScrRate2 * 6400
        BtnShowPi.Enabled = False
        BtnChRs1Size.Enabled = False
        BtnCfmDo.Visible = False

        ' Running to 17 also reaches the description boxes, since j = 10 builds the name
        ' "Text110".
        For j = 0 To 17
            If j <= 5 Then PanelRs1Pk.Controls("LblPkExp" & j).Visible = False
            PanelRs1Pk.Controls("Label1" & j).Visible = False
            PanelRs1Pk.Controls("Text1" & j).Visible = False
        Next

        LblPkStatu.Visible = True
        LblPkStatu.Font = New Font("細明體", 9 * FontRate)
        LblPkStatu.ForeColor = Color.SeaGreen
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

    ''' <summary>
    ''' Delete repeats the Amend setup, but its status is red, its gap below LabelNwGw is 100 rather
    ''' than 300, and BtnShowPi stays enabled.
    ''' </summary>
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

        For j = 0 To 17
            If j <= 5 Then PanelRs1Pk.Controls("LblPkExp" & j).Visible = False
            PanelRs1Pk.Controls("Label1" & j).Visible = False
            PanelRs1Pk.Controls("Text1" & j).Visible = False
        Next

        LblPkStatu.Visible = True
        LblPkStatu.Font = New Font("細明體", 9 * FontRate)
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

    ''' <summary>
    ''' Para2 is left unchanged here, so later grid clicks still follow whichever mode was chosen
    ''' before.
    ''' </summary>
    Private Sub BtnInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnInsert.Click
        For j = 0 To 17
            If j <= 5 Then
                PanelRs1Pk.Controls("LblPkExp" & j).Visible = False
            End If
            PanelRs1Pk.Controls("Label1" & j).Visible = False
            PanelRs1Pk.Controls("Text1" & j).Visible = False
        Next

        MsgBox("插項請從 (A) 裝箱單資料修改 程序去做 !!")

    End Sub

    ''' <summary>
    ''' Clearing Para2 makes the grid-click handler refuse clicks until Amend or Delete is chosen
    ''' again; NowRs5Size is set before ShowNowPkPi runs.
    ''' </summary>
    Private Sub BtnRtnToChoPi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRtnToChoPi.Click
        ControlHide()

        NowOPerType = "PI"
        Para2 = ""
        ChosePkBth.Enabled = True
        ShowMain()
        NowRs5Size = "SMALL"
        ShowNowPkPi()

    End Sub

    Private Sub DGd1_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DGd1.CellMouseClick
        Dim Dh As Integer
        Dim Dj As Integer

        ' Only Amend and Delete act on a clicked row; Add mode and P/I mode get a message.
        If Para2 <> "AM" And Para2 <> "DL" Then
            MsgBox("請先點 [修改] 或 [刪項] !!!!")
            Exit Sub
        End If
        ' A RowIndex of -1 means the header row was clicked.
        If e.RowIndex < 0 Then Exit Sub
        ' The first cell holds the row number, which is used as the Seek key; blank or text cells
        ' are rejected.
        PKREC = DGd1.CurrentRow.Cells(0).Value
        If IsNumeric(PKREC) = False Then
            MsgBox("請不要點沒有序號的格子 !!!")
            Exit Sub
        End If
        ' ADO Seek works on the recordset's current Index; if no row matches, the handler stops
        ' quietly.
        Rs1.Seek(CDbl(PKREC))
        If Rs1.EOF Then Exit Sub

        If Para2 = "AM" Or Para2 = "DL" Then
            ' A row with an order number but an RCN of 0 is deleted outright, with no confirmation
            ' step.
            If Not IsDBNull(Rs1.Fields("PIODNB").Value) AndAlso Rs1.Fields("PIODNB").Value <> "" AndAlso Rs1.Fields("RCN").Value = 0 Then
                MsgBox("此項有訂單號碼,  但確沒有筆號 !!  要刪除 !!!")
                ' Requery drops the current position, so each Requery here is followed by setting
                ' Index again and a fresh Seek.
                Rs1.Requery()
                Rs1.Index = "ITMREC"
                Rs1.Seek(CDbl(PKREC))
                ' If the row being deleted carries NMK "L", that mark moves to the row before it
                ' when that row has "Y".
                If Rs1.Fields("NMK").Value = "L" Then
                    Rs1.Requery()
                    Rs1.Index = "ITMREC"
                    Rs1.Seek(CDbl(PKREC))
                    ' If the row is first, MovePrevious hits BOF and MoveNext returns to the same
                    ' row, whose NMK is "L", so nothing is changed.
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

                ' Delete runs only after the final Seek puts the cursor back on the clicked row.
                Rs1.Delete()
                Rs1.Update()


                ' The remaining rows are renumbered from the last one backward; with 3 rows left
                ' they get ITMREC 3, 2 and 1.
                PKRECNO = Rs1.RecordCount
                Rs1.MoveLast()
                While Rs1.BOF = False
                    Rs1.Fields("ITMREC").Value = PKRECNO
                    PKRECNO = PKRECNO - 1
                    Rs1.MovePrevious()
                End While
                ' The handler returns before the layout code, so no edit fields are shown after a
                ' delete.
                Exit Sub

            Else

                ' For a row with an order number, the department comes from OTR5, or from
                ' DptChoose when OTR5 is null or blank.
                If Not IsDBNull(Rs1.Fields("PIODNB").Value) AndAlso Trim(Rs1.Fields("PIODNB").Value) <> "" Then
                    If IsDBNull(Rs1.Fields("OTR5").Value) = True OrElse Trim(Rs1.Fields("OTR5").Value) = "" Then
                        DEPTCODE = DptChoose
                    Else
                        DEPTCODE = Trim(Rs1.Fields("OTR5").Value)
                    End If
                    PINO = Rs1.Fields("PIODNB").Value
                    PIRCN = Rs1.Fields("RCN").Value
                    RECN = Rs1.Fields("RCN").Value


                    ' Dh runs 8 to 17, which builds Text18 through Text117, so the ten description
                    ' boxes are cleared.
                    For Dh = 8 To 17
                        PanelRs1Pk.Controls("Text1" & Dh).Text = ""
                    Next


                Else

                    ' A row without an order number has no order links, and its ten descriptions
                    ' DESP1 to DESP10 are loaded into Text18 through Text117.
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

                ' Each shown value is also stored in an O-prefixed variable so the original row
                ' stays available after the user edits the boxes.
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
                OCTN1 = Rs1.Fields("CTN1").Value
                Text17.Text = Rs1.Fields("HSCODE").Value

                ' A nonzero PK2 means a range of cartons: with PK1 = 5, PK2 = 8 and SQ = 12 there
                ' are 4 cartons and a total quantity of 48. This overwrites the CTN1 value read
                ' just above.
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

        ' The seven field rows sit to the right of DGd1, 300 * ScrRate apart, so with ScrRate = 1
        ' row 3 starts at 1900.
        For Dj = 0 To 6
            PanelRs1Pk.Controls("Label1" & Dj).Visible = True
            PanelRs1Pk.Controls("Label1" & Dj).Top = ScrRate * 1000 + ScrRate * Dj * 300
            PanelRs1Pk.Controls("Label1" & Dj).Left = DGd1.Left + DGd1.Width + ScrRate2 * 100
            PanelRs1Pk.Controls("Label1" & Dj).Height = ScrRate * 300
            PanelRs1Pk.Controls("Label1" & Dj).Width = ScrRate2 * 1500
            PanelRs1Pk.Controls("Text1" & Dj).Visible = True
            PanelRs1Pk.Controls("Text1" & Dj).Top = ScrRate * 1000 + ScrRate * Dj * 300
            PanelRs1Pk.Controls("Text1" & Dj).Left = DGd1.Left + DGd1.Width + ScrRate2 * 1600
            PanelRs1Pk.Controls("Text1" & Dj).Height = ScrRate * 300
            PanelRs1Pk.Controls("Text1" & Dj).Width = ScrRate2 * 600
        Next

        Label10.Text = "從那一箱開始"
        Label11.Text = "到那一箱為止"
        Label12.Text = "每一箱裝多少"
        Label13.Text = "每一箱的淨重"
        Label14.Text = "每一箱的毛重"
        ' An FRTCAC of "2" labels the volume field in CBM; any other value labels it in CFT.
        If ExpTableStru.FRTCAC = "2" Then
            Label15.Text = "每一箱的CBM"
        Else
            Label15.Text = "每一箱的CFT"
        End If

        Label16.Text = "箱號附加字母"

        ' The confirm button is placed under the last label and spans the label plus its text box.
        BtnCfmDo.Visible = True
        BtnCfmDo.Top = Label16.Top + Label16.Height + ScrRate * 150
        BtnCfmDo.Left = Label16.Left
        BtnCfmDo.Height = ScrRate * 400
        BtnCfmDo.Width = Label16.Width + Text16.Width + ScrRate * 150

        ' Delete mode shows the button in red with delete wording; Amend shows it in blue with
        ' save wording.
        If Para2 = "DL" Then
            BtnCfmDo.ForeColor = Color.Red
            BtnCfmDo.Text = "請按 PageDown 或點此按鈕 [刪除] 此項"
        Else
            BtnCfmDo.ForeColor = Color.Blue
            BtnCfmDo.Text = "請按 PageDown 或點此按鈕 儲存修改  "
        End If
        ' Focus goes to the first-carton box so editing starts at the top field.
        Text10.Focus()
    End Sub
End Class
