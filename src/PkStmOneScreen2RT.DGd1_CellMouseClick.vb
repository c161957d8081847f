' Drives a packing-item screen over the ADODB recordset Rs1, keyed by ITMREC, covering paging,
' lookup, hand-off to print or Excel, and grid-click editing. The paging buttons and the seek box
' only move the start item BgnItemRs1 and then call PkItemChoose to redraw. A grid click seeks the
' clicked row and acts by the mode in Para2: AM shows the row for amending, DL asks before calling
' PkItemAmd, and IN prepares an insert through PiodrItemInput. Form-level variables such as PKREC,
' InsertType, the O* old values and T1 carry the chosen row and box between handlers.
Imports System.Data.OleDb
Imports ADODB
Imports System.Diagnostics.Process
Imports System.Runtime.InteropServices
Imports System.Array
Imports System.Runtime.InteropServices.Marshal
Partial Public Class PkStmOneScreen2RT
    Inherits System.Windows.Forms.Form

    Private Sub BtnRs1Up_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRs1Up.Click

        ' Requery reloads the current rows, and Index is set to ITMREC before Seek because ADO
        ' Seek searches on the recordset's current index.
        Rs1.Requery()
        Rs1.Index = "ITMREC"
        Rs1.Seek(BgnItemRs1, SeekEnum.adSeekFirstEQ)
        If Not Rs1.EOF Then
            DD = 1
            ' Steps back up to 20 records from the current start so the page moves up one screen;
            ' with the start at ITMREC 25 the loop ends with the start at 5.
            While DD <= 20
                Rs1.MovePrevious()
                If Not Rs1.BOF Then
                    BgnItemRs1 = Rs1.Fields("ITMREC").Value
                    DD += 1
                Else
                    ' Reaching BOF means fewer than 20 earlier rows exist, so the cursor returns
                    ' to the first record and that becomes the start; from ITMREC 8 the start
                    ' becomes 1.
                    Rs1.MoveNext()
                    BgnItemRs1 = Rs1.Fields("ITMREC").Value
                    DD = 21
                    Exit While
                End If
            End While
        Else
            ' When the start item can no longer be found, the page stays where it was.
            BgnItemRs1 = BgnItemRs1
        End If
        PkItemChoose()

    End Sub

    Private Sub BtnRs1Down_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRs1Down.Click


        Rs1.Requery()
        Rs1.Index = "ITMREC"
        ' Paging down makes the current EndItemRs1 the new start, so the next page opens with the
        ' previous page's last row.
        Rs1.Seek(EndItemRs1, SeekEnum.adSeekFirstEQ)
        If Not Rs1.EOF Then
            BgnItemRs1 = EndItemRs1
        Else
            BgnItemRs1 = BgnItemRs1
        End If
        PkItemChoose()
    End Sub

    Private Sub TextRs1Seek_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextRs1Seek.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.PageDown Then

            Rs1.Requery()
            Rs1.Index = "ITMREC"
            ' Non-numeric input and a number with no matching row both end in the same not-found
            ' message.
            If Not IsNumeric(TextRs1Seek.Text) Then
                MsgBox("沒有此序號 !!!!")
                Exit Sub
            End If
            Rs1.Seek(TextRs1Seek.Text, SeekEnum.adSeekFirstEQ)
            If Not Rs1.EOF Then
                BgnItemRs1 = Rs1.Fields("ITMREC").Value
                PkItemChoose()
            Else
                MsgBox("沒有此序號 !!!!")
            End If
        End If
    End Sub

    Private Sub BtnPrt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPrt.Click

        ' Passes the header number through ExpTableStru, closes the recordsets and this form, then
        ' opens the print form; the statements after Me.Close still run in this handler.
        ExpTableStru.PINO = HeadPino              '入倉單
        ExpTableStru.PKNO = ExpTableStru.PKNO
        CloseRsConn()
        ExpTableStru.PRTFORM = "PKPRNT"
        ExpTableStru.FromAorB = "F"
        Me.Close()
        ExpTableStru.Cmd0Trn = "1"
        ExpPkInvPrt.Show()

    End Sub

    ''' <summary>
    ''' Same hand-off as printing, with the same ExpTableStru values, but it opens ExpPkInvP instead
    ''' of ExpPkInvPrt.
    ''' </summary>
    Private Sub BtnExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExcel.Click
        ExpTableStru.PINO = HeadPino
        ExpTableStru.PKNO = ExpTableStru.PKNO
        CloseRsConn()
        ExpTableStru.PRTFORM = "PKPRNT"
        ExpTableStru.FromAorB = "F"
        Me.Close()
        ExpTableStru.Cmd0Trn = "1"
        ExpPkInvP.Show()
    End Sub

    Private Sub DGd1_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DGd1.CellMouseClick

        Dim DL As Integer

        ' The edit boxes Text10 to Text17 are enabled on every click, even when the mode checks
        ' below reject it.
        Text10.Enabled = True
        Text11.Enabled = True
        Text12.Enabled = True
        Text13.Enabled = True
        Text14.Enabled = True
        Text15.Enabled = True
        Text16.Enabled = True
        Text17.Enabled = True
        If Para2 = "AM" Or Para2 = "DL" Then
            ' Only a warning: if PageDown was not used first, processing still goes on with the
            ' clicked row.
            If AmDlPgnDwn <> "Y" Then
                MsgBox("你在修改或刪除資料時沒按 PageDown 鍵 ! 要多點一次才會顯示你點的資料 !!")
            End If
        End If

        If Para2 = "AM" Or Para2 = "DL" Or Para2 = "IN" Then
            ' A click on the header row gives RowIndex -1 and is ignored; the key itself is read
            ' from CurrentRow, not from e.RowIndex.
            If e.RowIndex < 0 Then Exit Sub
            PKREC = DGd1.CurrentRow.Cells(0).Value

            If IsNumeric(PKREC) Then
                ' Seek uses the index Rs1 already has; the other handlers here set it to ITMREC.
                Rs1.Seek(CDbl(PKREC), SeekEnum.adSeekFirstEQ)

                If Not Rs1.EOF Then
                    PKREC = Rs1.Fields("ITMREC").Value
                    InsertType = Trim(Rs1.Fields("NMK").Value)
                    ' Only rows whose CTN is one of 1O0, 2O1, 2O2, 2O3 or 3O4 may be changed here;
                    ' any other CTN stops the click.
                    If Trim(Rs1.Fields("CTN").Value) <> "1O0" And Trim(Rs1.Fields("CTN").Value) <> "2O1" And Trim(Rs1.Fields("CTN").Value) <> "2O2" And Trim(Rs1.Fields("CTN").Value) <> "2O3" And Trim(Rs1.Fields("CTN").Value) <> "3O4" Then
                        MsgBox("此項是由 (A) 添加的, 不能於此做 !!")
                        Exit Sub
                    Else
                        If Para2 = "AM" Or Para2 = "DL" Then
                            ' A row that has an order number in PIODNB but RCN zero is removed
                            ' right after the message, with no yes/no prompt.
                            If Not IsDBNull(Rs1.Fields("PIODNB").Value) AndAlso Rs1.Fields("PIODNB").Value <> "" And Rs1.Fields("RCN").Value = 0 Then
                                '出貨 PI 鍵入**********************************************************************************************************************************************************
                                MsgBox("此項有訂單號碼,  但確沒有筆號 !!  要刪除 !!!")

                                Rs1.Requery()
                                Rs1.Index = "ITMREC"
                                Rs1.Seek(CDbl(PKREC), SeekEnum.adSeekFirstEQ)
                                ' If the removed row has NMK "L" and the row before it has NMK
                                ' "Y", that earlier row becomes "L"; with rows 4 (Y) and 5 (L),
                                ' removing 5 turns 4 into L. On the first row, MovePrevious hits
                                ' BOF and MoveNext returns to the row itself, whose NMK is L, so
                                ' nothing changes.
                                If Rs1.Fields("NMK").Value = "L" Then
                                    Rs1.Requery()
                                    Rs1.Index = "ITMREC"
                                    Rs1.Seek(CDbl(PKREC), SeekEnum.adSeekFirstEQ)
                                    If Rs1.RecordCount > 1 Then
                                        Rs1.MovePrevious()
                                        If Rs1.BOF Then
                                            Rs1.MoveNext()
                                        End If
                                    End If
                                    If Rs1.Fields("NMK").Value = "Y" Then
                                        Rs1.Fields("NMK").Value = "L"               '將其行定爲單行批次
                                        Rs1.Update()
                                    End If
                                End If

                                ' Seeks again after the Update and moves above, so that Delete
                                ' acts on the clicked row.
                                Rs1.Requery()
                                Rs1.Index = "ITMREC"
                                Rs1.Seek(CDbl(PKREC), SeekEnum.adSeekFirstEQ)
                                Rs1.Delete(AffectEnum.adAffectCurrent)
                                Rs1.Update()
                                ' Renumbers from the last row back to the first so ITMREC stays 1
                                ' to n; with 6 rows and row 3 deleted, 5 remain and old row 4
                                ' becomes 3. Each changed value is saved by ADO when the cursor
                                ' moves off the record.
                                PKRECNO = Rs1.RecordCount
                                Rs1.MoveLast()
                                While Not Rs1.BOF
                                    Rs1.Fields("ITMREC").Value = PKRECNO
                                    PKRECNO -= 1
                                    Rs1.MovePrevious()
                                End While
                                PkItemChoose()
                            Else
                                '刪項 及其他但非從出貨 PI 鍵入*****************************************************************************************************************************************************************
                                If Not IsDBNull(Rs1.Fields("PIODNB").Value) AndAlso Trim(Rs1.Fields("PIODNB").Value) <> "" Then
                                    ' The department comes from OTR5 and falls back to DptChoose
                                    ' when OTR5 is null or blank.
                                    If IsDBNull(Rs1.Fields("OTR5").Value) OrElse Trim(Rs1.Fields("OTR5").Value) = "" Then
                                        DEPTCODE = DptChoose
                                    Else
                                        DEPTCODE = Trim(Rs1.Fields("OTR5").Value)
                                    End If
                                    ' For a row linked to an order, the order number, RCN and
                                    ' CSREC are kept, and Text21 shows CSREC or RCN depending on
                                    ' ItmOrCsRec.
                                    ExpTableStru.PINO = Rs1.Fields("PIODNB").Value
                                    PIRCN = Rs1.Fields("RCN").Value
                                    RECN = Rs1.Fields("RCN").Value
                                    CSRECNO = Rs1.Fields("CSREC").Value
                                    Text20.Text = ExpTableStru.PINO
                                    If ItmOrCsRec = "CSREC" Then
                                        Text21.Text = CSRECNO
                                    Else
                                        Text21.Text = RECN
                                    End If
                                    ' The names are built by joining "Text1" and DL, so DL 8 gives
                                    ' Text18, 10 gives Text110 and 17 gives Text117, the same ten
                                    ' boxes the other branch fills from DESP1 to DESP10. They are
                                    ' looked up in PanelText1.Controls, so they must sit directly
                                    ' in that panel.
                                    For DL = 8 To 17                                '出貨 PI 項不顯示品名介紹 ( 在入倉單中顯示)
                                        Me.PanelText1.Controls("Text1" & DL).Text = ""
                                    Next DL
                                Else
                                    ' A row with no order number clears the link values to empty
                                    ' or zero and shows its ten description lines.
                                    ExpTableStru.PINO = ""
                                    PIRCN = 0
                                    RECN = 0
                                    CSRECNO = 0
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
                                Text1147.Text = Rs1.Fields("RCN").Value
                                If IsDBNull(Rs1.Fields("CSREC").Value) Then
                                    ' When CSREC is null, ITMREC is shown with no decimals, so 7
                                    ' shows as "7".
                                    Text118.Text = Format(Rs1.Fields("ITMREC").Value, "####0")
                                Else
                                    Text118.Text = Rs1.Fields("CSREC").Value
                                End If

                                ' Each shown value is also kept in an O* variable, holding the row
                                ' as it was before editing.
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
                                Text22.Text = OCTN1
                                Text17.Text = Rs1.Fields("HSCODE").Value
                                ' The carton count is PK2 - PK1 + 1; with PK1 11, PK2 15, SQ 20
                                ' and GW 12.5 this gives 5 cartons, OPKTQ 100 and OTGW 62.5. PK2
                                ' zero means a single carton, and OCTN1 is replaced by this count
                                ' after its field value was put in Text22.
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
                                If Para2 = "AM" Then
                                    PkItemShow()
                                End If

                                If Para2 = "DL" Then
                                    ' The quantity is kept negated because the row is being taken
                                    ' away.
                                    QTYCHK = -Rs1.Fields("Q").Value
                                    QTYCHK2 = -Rs1.Fields("Q").Value
                                    MSG = "你確定要刪除這一筆資料(是)--YES, (否) NO "
                                    ' 4 asks Yes/No and 524288 is MsgBoxStyle.MsgBoxRight, which
                                    ' right-aligns the text.
                                    STYLE = 4 + 524288
                                    MSGREPLY = MsgBox(MSG, STYLE)
                                    ' Answering No leaves the row untouched, and the IN check
                                    ' below does not apply in DL mode.
                                    If MSGREPLY = vbYes Then
                                        PkItemAmd()
                                        Exit Sub
                                    End If
                                Else
                                    ' The AM path ends here: after PkItemShow it marks AmDLTrn
                                    ' "2", opens input and puts focus on the first carton box.
                                    AmDLTrn = "2"
                                    PiodrItemInput()
                                    Text10.Focus()
                                    Exit Sub
                                End If

                            End If
                        End If

                        If Para2 = "IN" Then
                            ' Inserting is allowed only after rows whose NMK is blank.
                            If Trim(InsertType) = "" Then
                                ' Comparing ITMREC with RecordCount finds the last row, which
                                ' holds only while ITMREC runs 1 to n, as the renumbering above
                                ' keeps it.
                                If Rs1.Fields("ITMREC").Value = Rs1.RecordCount Then
                                    MsgBox("插在最後一項的後面請用新增模式加到最後一項 !!!")
                                    PkItemChoose()
                                    Exit Sub
                                End If
                                MSG = "你是否要在這一項後面插入資料 !!"
                                STYLE = 4 + 524288
                                MSGREPLY = MsgBox(MSG, STYLE)
                                If MSGREPLY = vbYes Then
                                    ' The insert point is the row's last carton number: PK2 for a
                                    ' range, such as 15 for cartons 11 to 15, else PK1.
                                    If Rs1.Fields("PK2").Value <> 0 Then
                                        InsertAfterPkno = Rs1.Fields("PK2").Value
                                    Else
                                        InsertAfterPkno = Rs1.Fields("PK1").Value
                                    End If
                                    InputTrn = "1"
                                    Text20.Enabled = True
                                    Text21.Enabled = True
                                    Text22.Enabled = True
                                    Text23.Enabled = True
                                    Text24.Enabled = True
                                    Text25.Enabled = True
                                    Text26.Enabled = True
                                    Text27.Enabled = True
                                    Text28.Enabled = True
                                    Text29.Enabled = True
                                    Text210.Enabled = True
                                    Text10.Enabled = True
                                    Text11.Enabled = True
                                    Text12.Enabled = True
                                    Text13.Enabled = True
                                    Text14.Enabled = True
                                    Text15.Enabled = True
                                    Text16.Enabled = True
                                    Text17.Enabled = True
                                    PiodrItemInput()
                                Else
                                    ' Answering No also sets InputTrn to "1" and redraws the list.
                                    InputTrn = "1"
                                    PkItemChoose()
                                End If
                            End If
                        End If
                    End If
                End If
            Else
                ' The first cell of the clicked row held no number.
                MsgBox("請不要點沒有序號的格子 !!!")
            End If

        Else
            ' Any mode other than AM, DL or IN is refused.
            MsgBox("請先點 [修改] 或 [刪項] !!!!")
        End If
    End Sub

    Private Sub Text20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text20.Click

        ' T1 records which box was clicked last, 0 standing for Text20.
        T1 = 0

    End Sub

    Private Sub Text21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Text21 to Text25 set T1 to their own number; these handlers declare no Handles clause.
        T1 = 1
        If Para2 = "IN" Then
            If Text21.Enabled = False Then
                Return
            End If
        End If

    End Sub

    Private Sub Text22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        T1 = 2
        If Para2 = "IN" Then
            If Text22.Enabled = False Then
                Return
            End If
        End If
    End Sub

    Private Sub Text23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        T1 = 3
        '若入倉單是由出貨貨通過來, 應是灰色, 不能更改
        If Para2 = "IN" Then
            If Text23.Enabled = False Then
                Return
            End If
        End If
    End Sub

    Private Sub Text24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        T1 = 4
        If Para2 = "IN" Then
            If Text24.Enabled = False Then
                Return
            End If
        End If

    End Sub

    Private Sub Text25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        T1 = 5
        If Para2 = "IN" Then
            If Text25.Enabled = False Then
                Return
            End If
        End If
    End Sub

    Private Sub Text28_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' For one CaseType value only, the user is told the quantity may only be raised, and focus
        ' returns to Text28.
        T1 = 8
        If CaseType = "ELLEVAN" Then
            MsgBox("數量只能加多, 不能減少 !! 改好後按 Enter 鍵 !!")
            ' For ELLEVAN, the current QTY from Rs5 is kept in OldPiQty before editing, so that
            ' Rs5 must already be on the matching row.
            OldPiQty = Rs5.Fields("QTY").Value
            Text28.Focus()
        End If

    End Sub

End Class
