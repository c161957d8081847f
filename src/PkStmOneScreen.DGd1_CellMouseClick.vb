' Runs the packing-item screen, where items in Rs1 are paged by ITMREC, opened from the grid and
' passed to other screens. The up, down and seek handlers move the page start BgnItemRs1 and then
' call PkItemChoose to redraw. A grid click acts according to the mode in Para2: "AM" amends, "DL"
' deletes and "IN" inserts. For "AM" and "DL" it loads the clicked record into the text boxes and
' saves its values in the O* fields, then calls PkItemShow, PkItemAmd or PiodrItemInput. The print
' and Excel buttons close the recordsets, set shared globals, close this form and open a report
' form. The Text20–Text27 click handlers record in T1 which entry box was chosen.
Partial Public Class PkStmOneScreen
    Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' PKREC first holds grid column 0 and then the record's ITMREC; RECN and PIRCN take the record's
  ''' RCN, or 0 when it has no order number; QTYCHK is set only in delete mode.
  ''' </summary>
  Dim RECN, QTYCHK, PKREC, PIRCN As Object
  ''' <summary>
  ''' Snapshot of the clicked record's values, taken before any edit; OPKTQ and OCTN1 are worked out
  ''' from the carton range rather than read directly.
  ''' </summary>
  Dim OPK1, OPK2, OCTN1, OPKSQ, OPKTQ As Object
  Dim ONW, OGW, OTGW, OMEA, OTMEA As Object
  ''' <summary>
  ''' Like QTYCHK, holds the negated Q of the row being deleted.
  ''' </summary>
  Dim QTYCHK2 As Object

    ''' <summary>
    ''' Steps the page start back by up to 20 records. BgnItemRs1 is updated on each step, so with a
    ''' start of 25 the new start is 5. With a start of 8, the eighth step hits BOF, the cursor
    ''' returns to the first record and the start becomes its ITMREC.
    ''' </summary>
    Private Sub BtnRs1Up_Click(sender As Object, e As EventArgs) Handles BtnRs1Up.Click
    ' Requery before Seek so that the index sees rows added, deleted or renumbered elsewhere on
    ' this screen.
    ProSinMdl01.Rs1.Requery()
    ProSinMdl01.Rs1.Index = "ITMREC"
    ProSinMdl01.Rs1.Seek(BgnItemRs1)

    ' If the current start is no longer found, the start stays where it was.
    If ProSinMdl01.Rs1.EOF = False Then
      For ProSinMdl01.DD = 1 To 20
        ProSinMdl01.Rs1.MovePrevious()
                If ProSinMdl01.Rs1.BOF = False Then
                    BgnItemRs1 = ProSinMdl01.Rs1.Fields("ITMREC").Value
                Else
                    ProSinMdl01.Rs1.MoveNext()
                    BgnItemRs1 = ProSinMdl01.Rs1.Fields("ITMREC").Value
                    ' Puts the shared counter past the loop's range before leaving early.
                    ProSinMdl01.DD = 21
                    Exit For
                End If
            Next ProSinMdl01.DD
    Else
      BgnItemRs1 = BgnItemRs1
    End If

    ' Called on every path, so the page is redrawn even when the start did not move.
    PkItemChoose()
  End Sub

    ''' <summary>
    ''' The next page begins at EndItemRs1, but only if that ITMREC still exists; otherwise the
    ''' start is unchanged.
    ''' </summary>
    Private Sub BtnRs1Down_Click(sender As Object, e As EventArgs) Handles BtnRs1Down.Click
    ProSinMdl01.Rs1.Requery()
    ProSinMdl01.Rs1.Index = "ITMREC"
    ProSinMdl01.Rs1.Seek(EndItemRs1)

    If ProSinMdl01.Rs1.EOF = False Then
            BgnItemRs1 = EndItemRs1
        Else
            BgnItemRs1 = BgnItemRs1
        End If

    PkItemChoose()
  End Sub

    ''' <summary>
    ''' Enter and PageDown both jump. If the typed ITMREC exists it becomes the page start; if not,
    ''' a message is shown and the page is not redrawn.
    ''' </summary>
    Private Sub TextRs1Seek_KeyDown(sender As Object, e As KeyEventArgs) Handles TextRs1Seek.KeyDown
    If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.PageDown Then
      ProSinMdl01.Rs1.Requery()
      ProSinMdl01.Rs1.Index = "ITMREC"
      ProSinMdl01.Rs1.Seek(TextRs1Seek.Text)

      If ProSinMdl01.Rs1.EOF = False Then
                BgnItemRs1 = ProSinMdl01.Rs1.Fields("ITMREC").Value
                PkItemChoose()
            Else
                MsgBox("沒有此序號 !!!!")
            End If
        End If
    End Sub

    ''' <summary>
    ''' The order matters: recordsets are closed before this form closes, and PRTFORM, FromAorB and
    ''' Cmd0Trn are set before the print form is shown, so that form can read them.
    ''' </summary>
    Private Sub BtnPrt_Click(sender As Object, e As EventArgs) Handles BtnPrt.Click
        PINO = ProSinMdl01.HeadPino
        PKNO = PKNO
        CloseRsConn()
        PRTFORM = "PKPRNT"
        FromAorB = "D"
        Me.Close()
        Cmd0Trn = "1"
        ExpPkInvPrt.Show()
  End Sub

    ''' <summary>
    ''' Same hand-off as BtnPrt, except that ExpPkInvP is opened instead of ExpPkInvPrt.
    ''' </summary>
    Private Sub BtnExcel_Click(sender As Object, e As EventArgs) Handles BtnExcel.Click
        PINO = ProSinMdl01.HeadPino
        PKNO = PKNO
        CloseRsConn()
        PRTFORM = "PKPRNT"
        FromAorB = "D"
        Me.Close()
        Cmd0Trn = "1"
        ExpPkInvP.Show()
  End Sub

    ''' <summary>
    ''' Works only in the "AM", "DL" or "IN" modes. Header clicks (RowIndex -1) are ignored. Column
    ''' 0 must hold a numeric ITMREC, and Seek uses whatever index Rs1 currently has.
    ''' </summary>
    Private Sub DGd1_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DGd1.CellMouseClick
        If Para2 = "AM" Or Para2 = "DL" Or Para2 = "IN" Then
            If e.RowIndex < 0 Then Exit Sub
            PKREC = DGd1.CurrentRow.Cells(0).Value
            If IsNumeric(PKREC) Then
                ProSinMdl01.Rs1.Seek(CDbl(PKREC))
                If ProSinMdl01.Rs1.EOF = False Then
                    PKREC = ProSinMdl01.Rs1.Fields("ITMREC").Value
                    InsertType = Trim(ProSinMdl01.Rs1.Fields("NMK").Value)
                    ' A record whose CTN is not one of these five codes is rejected with a message
                    ' and left untouched.
                    If Trim(ProSinMdl01.Rs1.Fields("CTN").Value) <> "1O0" And Trim(ProSinMdl01.Rs1.Fields("CTN").Value) <> "2O1" And Trim(ProSinMdl01.Rs1.Fields("CTN").Value) <> "2O2" And Trim(ProSinMdl01.Rs1.Fields("CTN").Value) <> "2O3" And Trim(ProSinMdl01.Rs1.Fields("CTN").Value) <> "3O4" Then
                        MsgBox("此項是由 (A) 添加的, 不能於此做 !!")
                        Exit Sub
                    End If
                    If Para2 = "AM" Or Para2 = "DL" Then
                        ' Under "AM" or "DL", a row with an order number but RCN 0 is deleted at
                        ' once, without asking.
                        If Not IsDBNull(ProSinMdl01.Rs1.Fields("PIODNB").Value) AndAlso ProSinMdl01.Rs1.Fields("PIODNB").Value <> "" AndAlso ProSinMdl01.Rs1.Fields("RCN").Value = 0 Then
                            MsgBox("此項有訂單號碼,  但確沒有筆號 !!  要刪除 !!!")
                            ProSinMdl01.Rs1.Requery()
                            ProSinMdl01.Rs1.Index = "ITMREC"
                            ProSinMdl01.Rs1.Seek(CDbl(PKREC))
                            ' If the row being removed carries NMK "L", the record before it, when
                            ' it is "Y", is changed to "L". When there is no earlier record, the
                            ' BOF fallback brings the cursor back so the row itself is tested.
                            If ProSinMdl01.Rs1.Fields("NMK").Value = "L" Then
                                ProSinMdl01.Rs1.Requery()
                                ProSinMdl01.Rs1.Index = "ITMREC"
                                ProSinMdl01.Rs1.Seek(CDbl(PKREC))
                                If ProSinMdl01.Rs1.RecordCount > 1 Then
                                    ProSinMdl01.Rs1.MovePrevious()
                                    If ProSinMdl01.Rs1.BOF Then
                                        ProSinMdl01.Rs1.MoveNext()
                                    End If
                                End If
                                If ProSinMdl01.Rs1.Fields("NMK").Value = "Y" Then
                                    ProSinMdl01.Rs1.Fields("NMK").Value = "L"
                                    ProSinMdl01.Rs1.Update()
                                End If
                            End If
                            ProSinMdl01.Rs1.Requery()
                            ProSinMdl01.Rs1.Index = "ITMREC"
                            ProSinMdl01.Rs1.Seek(CDbl(PKREC))
                            ' After the delete, the remaining rows are renumbered from RecordCount
                            ' down to 1, walking backwards. For example, deleting item 3 of 5
                            ' leaves 4 rows, and the old items 4 and 5 become 3 and 4. Insert
                            ' mode's last-item check relies on this contiguous numbering.
                            ProSinMdl01.Rs1.Delete()

                            ProSinMdl01.Rs1.Update()
                            PKRECNO = ProSinMdl01.Rs1.RecordCount
                            ProSinMdl01.Rs1.MoveLast()
                            Do While ProSinMdl01.Rs1.BOF = False
                                ProSinMdl01.Rs1.Fields("ITMREC").Value = PKRECNO
                                PKRECNO = PKRECNO - 1
                                ProSinMdl01.Rs1.MovePrevious()
                            Loop
                            PkItemChoose()
                            Exit Sub
                        Else
                            ' For a row linked to an order, DEPTCODE comes from OTR5, or from
                            ' DptChoose when OTR5 is blank. The loop builds the names Text18,
                            ' Text19 and Text110 to Text117, so it clears the same ten description
                            ' boxes that the Else branch fills from DESP1 to DESP10.
                            If Not IsDBNull(ProSinMdl01.Rs1.Fields("PIODNB").Value) AndAlso Trim(ProSinMdl01.Rs1.Fields("PIODNB").Value) <> "" Then
                                If IsDBNull(ProSinMdl01.Rs1.Fields("OTR5").Value) OrElse Trim(ProSinMdl01.Rs1.Fields("OTR5").Value) = "" Then
                                    DEPTCODE = ProSinMdl01.DptChoose
                                Else
                                    DEPTCODE = Trim(ProSinMdl01.Rs1.Fields("OTR5").Value)
                                End If
                                PINO = ProSinMdl01.Rs1.Fields("PIODNB").Value
                                PIRCN = ProSinMdl01.Rs1.Fields("RCN").Value
                                RECN = ProSinMdl01.Rs1.Fields("RCN").Value
                                Text20.Text = PINO
                                Text21.Text = RECN
                                For DI As Integer = 8 To 17 '2011/05/26
                                    PanelText1.Controls("Text1" & DI).Text = "" '2011/05/26
                                Next DI
                            Else
                                PINO = ""
                                PIRCN = 0
                                RECN = 0
                                Text18.Text = ProSinMdl01.Rs1.Fields("DESP1").Value
                                Text19.Text = ProSinMdl01.Rs1.Fields("DESP2").Value
                                Text110.Text = ProSinMdl01.Rs1.Fields("DESP3").Value
                                Text111.Text = ProSinMdl01.Rs1.Fields("DESP4").Value
                                Text112.Text = ProSinMdl01.Rs1.Fields("DESP5").Value
                                Text113.Text = ProSinMdl01.Rs1.Fields("DESP6").Value
                                Text114.Text = ProSinMdl01.Rs1.Fields("DESP7").Value
                                Text115.Text = ProSinMdl01.Rs1.Fields("DESP8").Value
                                Text116.Text = ProSinMdl01.Rs1.Fields("DESP9").Value
                                Text117.Text = ProSinMdl01.Rs1.Fields("DESP10").Value
                            End If
                            Text1147.Text = ProSinMdl01.Rs1.Fields("RCN").Value
                            ' When CSREC is null, the box shows the item number instead.
                            If IsDBNull(ProSinMdl01.Rs1.Fields("CSREC").Value) Then
                                Text118.Text = Format(ProSinMdl01.Rs1.Fields("ITMREC").Value, "####0")
                            Else
                                Text118.Text = ProSinMdl01.Rs1.Fields("CSREC").Value
                            End If
                            ' Each value is shown in its box and kept in the matching O* field, so
                            ' later code can compare the edits against the originals.
                            Text10.Text = ProSinMdl01.Rs1.Fields("PK1").Value
                            OPK1 = ProSinMdl01.Rs1.Fields("PK1").Value

                            Text11.Text = ProSinMdl01.Rs1.Fields("PK2").Value
                            OPK2 = ProSinMdl01.Rs1.Fields("PK2").Value

                            Text12.Text = ProSinMdl01.Rs1.Fields("SQ").Value
                            OPKSQ = ProSinMdl01.Rs1.Fields("SQ").Value

                            Text13.Text = ProSinMdl01.Rs1.Fields("NW").Value
                            ONW = ProSinMdl01.Rs1.Fields("NW").Value

                            Text14.Text = ProSinMdl01.Rs1.Fields("GW").Value
                            OGW = ProSinMdl01.Rs1.Fields("GW").Value

                            Text15.Text = ProSinMdl01.Rs1.Fields("MEA").Value
                            OMEA = ProSinMdl01.Rs1.Fields("MEA").Value

                            Text16.Text = ProSinMdl01.Rs1.Fields("PKTL").Value
                            ' Text22 shows the stored CTN1, but OCTN1 is then replaced below by
                            ' the carton count.
                            OCTN1 = ProSinMdl01.Rs1.Fields("CTN1").Value
                            Text22.Text = OCTN1

                            Text17.Text = ProSinMdl01.Rs1.Fields("HSCODE").Value
                            ' The cartons run from PK1 to PK2, and PK2 = 0 means a single carton.
                            ' For example, PK1 3, PK2 7 and SQ 12 give 5 cartons, OPKTQ 60, OTGW
                            ' 5×GW and OTMEA 5×MEA.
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

                            ' In delete mode, PkItemAmd runs only after Yes; on No the loaded
                            ' values stay on screen.
                            If Para2 = "DL" Then
                                QTYCHK = -ProSinMdl01.Rs1.Fields("Q").Value
                                QTYCHK2 = -ProSinMdl01.Rs1.Fields("Q").Value
                                MSG = "你確定要刪除這一筆資料(是)--YES, (否) NO "
                                STYLE = vbYesNo Or vbMsgBoxRight
                                MSGREPLY = MsgBox(MSG, STYLE)
                                If MSGREPLY = vbYes Then
                                    PkItemAmd()
                                    Exit Sub
                                End If
                            Else
                                ' In amend mode, AmDLTrn "2" is set before PiodrItemInput, and
                                ' focus then goes to the PK1 box.
                                AmDLTrn = "2"
                                PiodrItemInput()
                                Text10.Focus()
                            End If
                        End If
                    End If
                    ' Insert works only on rows with a blank NMK; for other rows the click does
                    ' nothing.
                    If Para2 = "IN" Then
                        If Trim(InsertType) = "" Then
                            ' The last item can't be used as an insert point, because ITMREC
                            ' equals RecordCount only for the final row.
                            If ProSinMdl01.Rs1.Fields("ITMREC").Value = ProSinMdl01.Rs1.RecordCount Then
                                MsgBox("插在最後一項的後面請用新增模式加到最後一項 !!!")
                                PkItemChoose()
                                Exit Sub
                            End If
                            MSG = "你是否要在這一項後面插入資料 !!"
                            STYLE = vbYesNo Or vbMsgBoxRight
                            MSGREPLY = MsgBox(MSG, STYLE)
                            If MSGREPLY = vbYes Then
                                ' The new item goes after this row's last carton number: PK2, or
                                ' PK1 when PK2 is 0. For example, a row packed in cartons 3–7
                                ' gives InsertAfterPkno 7.
                                If ProSinMdl01.Rs1.Fields("PK2").Value <> 0 Then
                                    InsertAfterPkno = ProSinMdl01.Rs1.Fields("PK2").Value
                                Else
                                    InsertAfterPkno = ProSinMdl01.Rs1.Fields("PK1").Value
                                End If
                                InputTrn = "1"
                                PiodrItemInput()
                                Exit Sub
                            Else
                                ' InputTrn is set to "1" whichever answer is given.
                                InputTrn = "1"
                                PkItemChoose()
                                Exit Sub
                            End If
                        Else

                        End If
                    End If
                End If
            Else
                ' Shown when column 0 of the clicked row is not numeric.
                MsgBox("請不要點沒有序號的格子 !!!")
            End If
        Else
            MsgBox("請先點 [修改] 或 [刪項] !!!!")
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Text20 to Text27 each set T1 to their position, from 0 to 7, so other code can tell which
    ''' box was picked.
    ''' </summary>
    Private Sub Text20_Click(sender As Object, e As EventArgs) Handles Text20.Click
        T1 = 0
    End Sub

    Private Sub Text21_Click(sender As Object, e As EventArgs) Handles Text21.Click
        T1 = 1
    End Sub

    Private Sub Text22_Click(sender As Object, e As EventArgs) Handles Text22.Click
        T1 = 2
    End Sub

    Private Sub Text23_Click(sender As Object, e As EventArgs) Handles Text23.Click
        T1 = 3
    End Sub

    Private Sub Text24_Click(sender As Object, e As EventArgs) Handles Text24.Click
        T1 = 4
    End Sub

    Private Sub Text25_Click(sender As Object, e As EventArgs) Handles Text25.Click
        T1 = 5

        ' For ELLEVAN, the Rs5 QTY is kept in OldPiQty before the user edits Text25. The message
        ' tells the user the quantity may only be increased.
        If CaseType = "ELLEVAN" Then
            MsgBox("數量只能加多, 不能減少 !! 改好後按 Enter 鍵 !!")
            OldPiQty = ProSinMdl01.Rs5.Fields("QTY").Value
            ' Focus is put back on Text25 so the new quantity can be typed and confirmed with
            ' Enter.
            Text25.Focus()
        End If
    End Sub

    Private Sub Text26_Click(sender As Object, e As EventArgs) Handles Text26.Click
        T1 = 6
    End Sub

    Private Sub Text27_Click(sender As Object, e As EventArgs) Handles Text27.Click
        T1 = 7
    End Sub
End Class
