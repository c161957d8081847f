' Drives an item list for a packing record held in the ADO recordset Rs1, which is kept in ITMREC
' order. Paging buttons and a seek box move the first shown item, BgnItemRs1, and then call
' PkItemChoose to redraw the list. A grid click loads the chosen row into the edit boxes, and the
' mode in Para2 decides what happens next: AM amends, DL deletes and IN inserts after the row. The
' print and Excel buttons store the current numbers, close the connection and this form, and then
' open an output form.
Imports System.Runtime.InteropServices
Imports ADODB
Imports System.Data.OleDb
Imports System.Data.SqlClient

Partial Public Class PkStmOneScreen2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Pages back by up to 20 rows. Requery refreshes Rs1, and Index is set again before Seek
    ''' because Seek searches the current index. If BgnItemRs1 is 45 and the numbers have no gaps,
    ''' the new start is 25.
    ''' </summary>
    Private Sub BtnRs1Up_Click(sender As System.Object, e As System.EventArgs) Handles BtnRs1Up.Click
        Rs1.Requery()
        Rs1.Index = "ITMREC"
        Rs1.Seek(BgnItemRs1, 1)
        If Rs1.EOF <> True Then
            DD = 1
SsRs1Up2:
            ' DD counts the steps, and setting it to 21 ends the loop. From item 8, the eighth
            ' step reaches BOF, so the cursor steps forward again and the start becomes the first
            ' record.
            If DD <= 20 Then
                Rs1.MovePrevious()
                If Rs1.BOF <> True Then
                    BgnItemRs1 = Rs1.Fields("ITMREC").Value
                    DD = DD + 1
                    GoTo SsRs1Up2
                Else
                    Rs1.MoveNext()
                    BgnItemRs1 = Rs1.Fields("ITMREC").Value
                    DD = 21
                End If
            End If
        Else
            BgnItemRs1 = BgnItemRs1
        End If
        PkItemChoose()
    End Sub

    ''' <summary>
    ''' Starts the next page at EndItemRs1, but only when that item still exists. Otherwise the
    ''' start stays where it was.
    ''' </summary>
    Private Sub BtnRs1Down_Click(sender As System.Object, e As System.EventArgs) Handles BtnRs1Down.Click
        Rs1.Requery()
        Rs1.Index = "ITMREC"
        Rs1.Seek(EndItemRs1, 1)
        If Rs1.EOF <> True Then
            BgnItemRs1 = EndItemRs1
        Else
            BgnItemRs1 = BgnItemRs1
        End If
        PkItemChoose()
    End Sub

    Private Sub TextRs1Seek_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles TextRs1Seek.KeyDown
        ' Keys.Next is the Page Down key. The text is checked for a number before Seek, so text
        ' that is not a number never reaches the recordset.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Next Then
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            If IsNumeric(TextRs1Seek.Text) = False Then
                MsgBox("沒有此序號 !!!!")
                Exit Sub
            End If
            Rs1.Seek(TextRs1Seek.Text, 1)
            If Rs1.EOF <> True Then
                BgnItemRs1 = Rs1.Fields("ITMREC").Value
                PkItemChoose()
            Else
                MsgBox("沒有此序號 !!!!")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Control returns to this method after Me.Close, so the lines that follow it still set Cmd0Trn
    ''' and open the print form. CloseRsConn runs first, so Rs1 must not be used again after this
    ''' point.
    ''' </summary>
    Private Sub BtnPrt_Click(sender As System.Object, e As System.EventArgs) Handles BtnPrt.Click
        PINO = HeadPino
        PKNO = PKNO
        CloseRsConn()
        PRTFORM = "PKPRNT"
        FromAorB = "E"
        Me.Close()
        Cmd0Trn = "1"
        ExpPkInvPrt.Show()
    End Sub

    Private Sub BtnExcel_Click(sender As System.Object, e As System.EventArgs) Handles BtnExcel.Click
        PINO = HeadPino
        PKNO = PKNO
        CloseRsConn()
        PRTFORM = "PKPRNT"
        FromAorB = "E"
        Me.Close()
        Cmd0Trn = "1"
        ExpPkInvP.Show()
    End Sub

    Private Sub DGd1_CellMouseClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DGd1.CellMouseClick
        ' The edit boxes are enabled before the mode check. A click outside AM, DL or IN therefore
        ' leaves them enabled even though nothing loads.
        Text10.Enabled = True
        Text11.Enabled = True
        Text12.Enabled = True
        Text13.Enabled = True
        Text14.Enabled = True
        Text15.Enabled = True
        Text16.Enabled = True
        Text17.Enabled = True
        If Para2 = "AM" Or Para2 = "DL" Or Para2 = "IN" Then
        Else
            MsgBox("請先點 [修改] 或 [刪項] !!!!")
            GoTo DGd1CellMouseClick
        End If
        ' A click on a header cell has a row index below zero.
        If e.RowIndex < 0 Then Exit Sub
        PKREC = DGd1.CurrentRow.Cells(0).Value
        If IsNumeric(PKREC) = False Then
            MsgBox("請不要點沒有序號的格子 !!!")
            GoTo DGd1CellMouseClick
        End If
        ' Seek uses whatever index Rs1 currently has, so this relies on ITMREC having been set by
        ' an earlier call.
        Rs1.Seek(CDbl(PKREC), 1)
        If Rs1.EOF = True Then
            GoTo DGd1CellMouseClick
        End If
        PKREC = Rs1.Fields("ITMREC").Value
        InsertType = Trim(Rs1.Fields("NMK").Value)

        ' Only rows whose trimmed CTN is one of these five codes can be edited here. Every other
        ' row is rejected.
        If Trim(Rs1.Fields("CTN").Value) <> "1O0" And Trim(Rs1.Fields("CTN").Value) <> "2O1" And Trim(Rs1.Fields("CTN").Value) <> "2O2" And Trim(Rs1.Fields("CTN").Value) <> "2O3" And Trim(Rs1.Fields("CTN").Value) <> "3O4" Then
            MsgBox("此項是由 (A) 添加的, 不能於此做 !!")
            GoTo DGd1CellMouseClick
        End If

        If Para2 = "AM" Or Para2 = "DL" Then
            ' A row with an order number but no RCN is removed at once. This happens whether the
            ' mode is AM or DL.
            If IsDBNull(Rs1.Fields("PIODNB").Value) = False AndAlso Rs1.Fields("PIODNB").Value <> "" AndAlso (IsDBNull(Rs1.Fields("RCN").Value) OrElse Rs1.Fields("RCN").Value = 0) Then
                MsgBox("此項有訂單號碼,  但確沒有筆號 !!  要刪除 !!!")
                Rs1.Requery()
                Rs1.Index = "ITMREC"
                Rs1.Seek(CDbl(PKREC), 1)
                ' If the row being removed is marked L and the row before it is marked Y, that
                ' earlier row becomes L, so the mark moves up one row. With a single record, there
                ' is no step back.
                If Rs1.Fields("NMK").Value = "L" Then
                    Rs1.Requery()
                    Rs1.Index = "ITMREC"
                    Rs1.Seek(CDbl(PKREC), 1)
                    If Rs1.RecordCount > 1 Then
                        Rs1.MovePrevious()
                        If Rs1.BOF = True Then
                            Rs1.MoveNext()
                        End If
                    End If
                    If Rs1.Fields("NMK").Value = "Y" Then
                        Rs1.Fields("NMK").Value = "L"
                        Rs1.Update()
                    End If
                End If
                Rs1.Requery()
                Rs1.Index = "ITMREC"
                Rs1.Seek(CDbl(PKREC), 1)
                Rs1.Delete()
                Rs1.Update()
                ' After the delete, ITMREC is renumbered backwards from RecordCount to 1, so the
                ' numbers stay continuous. For example, deleting row 3 of 5 leaves rows numbered
                ' 4, 3, 2, 1 from the last row up.
                PKRECNO = Rs1.RecordCount
                Rs1.MoveLast()
                Do While Rs1.BOF <> True
                    Rs1.Fields("ITMREC").Value = PKRECNO
                    PKRECNO = PKRECNO - 1
                    Rs1.MovePrevious()
                Loop
                PkItemChoose()
                GoTo DGd1CellMouseClick
            End If
            ' A row linked to an order takes its department from OTR5 and falls back to DptChoose
            ' when OTR5 is empty.
            If IsDBNull(Rs1.Fields("PIODNB").Value) = False AndAlso Trim(Rs1.Fields("PIODNB").Value) <> "" Then
                If IsDBNull(Rs1.Fields("OTR5").Value) = True OrElse Trim(Rs1.Fields("OTR5").Value) = "" Then
                    DEPTCODE = DptChoose
                Else
                    DEPTCODE = Trim(Rs1.Fields("OTR5").Value)
                End If
                PINO = Rs1.Fields("PIODNB").Value
                PIRCN = Rs1.Fields("RCN").Value
                RECN = Rs1.Fields("RCN").Value
                CSRECNO = Rs1.Fields("CSREC").Value
                Text20.Text = PINO
                ' ItmOrCsRec decides whether the reference box shows CSREC or RCN.
                If ItmOrCsRec = "CSREC" Then
                    Text21.Text = CSRECNO
                Else
                    Text21.Text = RECN
                End If
                ' The box names are built from the loop counter, so dj from 8 to 17 clears Text18,
                ' Text19 and Text110 through Text117. These are the same ten boxes that the other
                ' branch fills from DESP1 to DESP10.
                For dj As Integer = 8 To 17
                    PanelText1.Controls("Text1" & dj).Text = ""
                Next
            Else
                PINO = ""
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
            If IsDBNull(Rs1.Fields("CSREC").Value) = True Then
                ' When CSREC is null, the ITMREC number is shown in its place.
                Text118.Text = Format(Rs1.Fields("ITMREC").Value, "####0")
            Else
                Text118.Text = Rs1.Fields("CSREC").Value
            End If

            ' The O-prefixed values keep the row's values as they were before any edit.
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
            ' PK1 and PK2 give a carton range, and a PK2 of 0 means one carton. For example,
            ' PK1=3, PK2=7 and SQ=12 give 5 cartons and a total quantity of 60. The gross weight
            ' and measure are also multiplied by 5.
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

            If Para2 = "DL" Then     'DELETE
                ' The quantity is stored negated, so the amend routine can treat the delete as
                ' taking that quantity away.
                QTYCHK = -Rs1.Fields("Q").Value
                QTYCHK2 = -Rs1.Fields("Q").Value
                MSG = "你確定要刪除這一筆資料(是)--YES, (否) NO "
                STYLE = vbYesNo + vbMsgBoxRight
                MSGREPLY = MsgBox(MSG, STYLE)
                If MSGREPLY = vbYes Then
                    PkItemAmd()
                End If
                ' The DL branch ends here, so the code below it runs only in AM mode.
                GoTo DGd1CellMouseClick
            End If

            AmDLTrn = "2"
            PiodrItemInput()
            Text10.Focus()
        End If

        If Para2 = "IN" Then
            ' Only a row whose NMK is blank can have an item inserted after it.
            If Trim(InsertType) = "" Then       '直接插入 SEQ
                ' This test works because ITMREC runs from 1 to RecordCount, so the last row's
                ' number equals the count.
                If Rs1.Fields("ITMREC").Value = Rs1.RecordCount Then
                    MsgBox("插在最後一項的後面請用新增模式加到最後一項 !!!")
                    PkItemChoose()
                    Exit Sub
                Else
                    MSG = "你是否要在這一項後面插入資料 !!"
                    STYLE = vbYesNo + vbMsgBoxRight
                    MSGREPLY = MsgBox(MSG, STYLE)
                    If MSGREPLY = vbYes Then
                        ' The new item goes after the row's last carton, which is PK2, or PK1 when
                        ' PK2 is 0. For a row covering cartons 3 to 7, InsertAfterPkno becomes 7.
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
                        Exit Sub
                    Else
                        InputTrn = "1"
                        PkItemChoose()
                        Exit Sub
                    End If
                End If
            End If
        End If
' Every rejection in the handler jumps to this label, which ends the handler without further
' changes.
DGd1CellMouseClick:
    End Sub

    Private Sub Text20_Click(sender As System.Object, e As System.EventArgs) Handles Text20.Click
        ' T1 records which box was clicked last. Each click handler here stores its own number,
        ' for example 0 for Text20 and 8 for Text28.
        T1 = 0
    End Sub

    Private Sub Text21_Click(sender As System.Object, e As System.EventArgs)
        If Para2 = "IN" Then
            If Text21.Enabled = True Then
            Else
            End If
        End If
    End Sub

    Private Sub Text22_Click(sender As System.Object, e As System.EventArgs)
        T1 = 2
        If Para2 = "IN" Then
            If Text22.Enabled = True Then
            Else
            End If
        End If
    End Sub

    Private Sub Text23_Click(sender As System.Object, e As System.EventArgs)
        T1 = 3
        If Para2 = "IN" Then
            If Text23.Enabled = True Then
            Else
            End If
        End If
    End Sub

    Private Sub Text24_Click(sender As System.Object, e As System.EventArgs)
        T1 = 4
        If Para2 = "IN" Then
            If Text24.Enabled = True Then
            Else
            End If
        End If
    End Sub

    Private Sub Text28_Click(sender As System.Object, e As System.EventArgs)
        T1 = 8
        ' For ELLEVAN the quantity may only grow; OldPiQty keeps the current QTY for that check.
        If CaseType = "ELLEVAN" Then
            MsgBox("數量只能加多, 不能減少 !! 改好後按 Enter 鍵 !!")
            ' The current QTY is read from Rs5, so Rs5 must be positioned on the matching row
            ' before this box is clicked.
            OldPiQty = Rs5.Fields("QTY").Value
            Text28.Focus()
        End If
    End Sub

    Private Sub Text26_Click(sender As System.Object, e As System.EventArgs)
        T1 = 6
    End Sub

    Private Sub Text27_Click(sender As System.Object, e As System.EventArgs)
        T1 = 7
    End Sub

End Class
