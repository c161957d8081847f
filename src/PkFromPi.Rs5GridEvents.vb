' Drives a packing-item grid (DGd5) backed by the ADODB recordset Rs5: buttons choose the FCTY or
' ITMREC index, page up or down, jump to a typed key, toggle NowRs5Size, or mark every row that
' has a positive BQ20. Each navigation handler calls Requery, then sets Index, then calls Seek,
' and only then updates the start keys BgnItemRs5 and BgnRecNoRs5. It then redraws through
' PiItemShowForPkaddIn when NowOPerType is "PK", or through PiItemShow otherwise. Under FCTY the
' position is a compound key (FCTY value, ITMREC value); under ITMREC it is the ITMREC value
' alone. Cell edits force non-numeric input to "0", recompute the derived columns and write QNTY,
' NW, GW or PACK back to the matching Rs5 row.
Partial Public Class PkFromPi
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to "Y" by the index and mark-all buttons just before a redraw.
    ''' </summary>
    Private BeginShowRs5 As Object
    ''' <summary>
    ''' Start key of the page: the ITMREC value under the ITMREC index, or the FCTY value under the
    ''' FCTY index.
    ''' </summary>
    Private BgnItemRs5 As Object
    Private EndItemRs5 As Object
    ''' <summary>
    ''' Second key part (ITMREC) that pairs with BgnItemRs5 under the FCTY index.
    ''' </summary>
    Private BgnRecNoRs5 As Object
    Private EndRecNoRs5 As Object
    Private ChAllRs5Size As Object

    ''' <summary>
    ''' Walks the whole recordset in FCTY order and stamps MEMK with "*" on each row whose BQ20 is
    ''' above zero; other rows keep their MEMK.
    ''' </summary>
    Private Sub BtnChAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnChAll.Click

        ' Requery first so the walk sees current data before rows are updated one by one.
        Rs5.Requery()
        Rs5.Index = "FCTY"
        Rs5.MoveFirst()
        Do Until Rs5.EOF
            If Rs5.Fields("BQ20").Value > 0 Then
                Rs5.Fields("MEMK").Value = "*"
                Rs5.Update()
            End If
            Rs5.MoveNext()
        Loop
        BeginShowRs5 = "Y"
        TxtR1Show = "ODAM"
        PiItemShow()
    End Sub

    ''' <summary>
    ''' Only raises the ChAllRs5Size flag and hands over to ShowChooseBtnChAll.
    ''' </summary>
    Private Sub BtnToPkg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnToPkg.Click
        ChAllRs5Size = "Y"
        ShowChooseBtnChAll()
    End Sub

    ''' <summary>
    ''' Switches to factory ordering; NowIndexRs5 records the choice so the paging and seek handlers
    ''' use the same key shape.
    ''' </summary>
    Private Sub BtnFcty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFcty.Click

        Rs5.Requery()
        Rs5.Index = "FCTY"
        NowIndexRs5 = "FCTY"
        BeginShowRs5 = "Y"
        TxtR1Show = "ODAM"
        If NowOPerType = "PK" Then
            PiItemShowForPkaddIn()
        Else
            PiItemShow()
        End If
    End Sub

    ''' <summary>
    ''' Same as BtnFcty_Click, but orders by ITMREC, so later seeks take a single key.
    ''' </summary>
    Private Sub BtnItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnItem.Click

        Rs5.Requery()
        Rs5.Index = "ITMREC"
        NowIndexRs5 = "ITMREC"
        BeginShowRs5 = "Y"
        TxtR1Show = "ODAM"
        If NowOPerType = "PK" Then
            PiItemShowForPkaddIn()
        Else
            PiItemShow()
        End If
    End Sub

    ''' <summary>
    ''' Moves the page start back by up to 20 records. It seeks the current start key, then steps
    ''' back one record at a time, copying each key it lands on.
    ''' </summary>
    Private Sub BtnRs5Up_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRs5Up.Click

        If NowIndexRs5 = "ITMREC" Then
            Rs5.Requery()
            Rs5.Index = "ITMREC"
            ' If the seek finds nothing, EOF is true and the start key stays as it was.
            Rs5.Seek(BgnItemRs5, ADODB.SeekEnum.adSeekFirstEQ)
            If Not Rs5.EOF Then
                DD = 1
                ' DD counts the steps back. For example, if the start is only 5 records from the
                ' top, five MovePrevious calls succeed, the sixth hits BOF, and MoveNext returns
                ' to the first record, which becomes the new start.
                While DD <= 20
                    Rs5.MovePrevious()
                    If Not Rs5.BOF Then
                        BgnItemRs5 = Rs5.Fields("ITMREC").Value
                        DD = DD + 1
                    Else
                        ' Stepping past the first record leaves no current row, so it moves
                        ' forward once before reading the key.
                        Rs5.MoveNext()
                        BgnItemRs5 = Rs5.Fields("ITMREC").Value
                        DD = 21
                        Exit While
                    End If
                End While
            Else
                BgnItemRs5 = BgnItemRs5
            End If
        Else
            Rs5.Requery()
            Rs5.Index = "FCTY"
            ' Under FCTY the seek needs both key parts as an array in index order.
            Rs5.Seek(New Object() {BgnItemRs5, BgnRecNoRs5}, ADODB.SeekEnum.adSeekFirstEQ)
            If Not Rs5.EOF Then
                DD = 1
                While DD <= 20
                    Rs5.MovePrevious()
                    If Not Rs5.BOF Then
                        BgnItemRs5 = Rs5.Fields("FCTY").Value
                        BgnRecNoRs5 = Rs5.Fields("ITMREC").Value
                        DD = DD + 1
                    Else
                        Rs5.MoveNext()
                        BgnItemRs5 = Rs5.Fields("FCTY").Value
                        BgnRecNoRs5 = Rs5.Fields("ITMREC").Value
                        DD = 21
                        Exit While
                    End If
                End While
            Else
                BgnItemRs5 = BgnItemRs5
                BgnRecNoRs5 = BgnRecNoRs5
            End If
        End If
        If NowOPerType = "PK" Then
            PiItemShowForPkaddIn()
        Else
            PiItemShow()
        End If
    End Sub

    ''' <summary>
    ''' Moves forward one page. The new start is taken from the End keys, but only if a row with
    ''' that key still exists after the requery.
    ''' </summary>
    Private Sub BtnRs5Down_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRs5Down.Click

        If NowIndexRs5 = "ITMREC" Then
            Rs5.Requery()
            Rs5.Index = "ITMREC"
            Rs5.Seek(EndItemRs5, ADODB.SeekEnum.adSeekFirstEQ)
            If Not Rs5.EOF Then
                BgnItemRs5 = EndItemRs5
            Else
                BgnItemRs5 = BgnItemRs5
            End If
        Else
            Rs5.Requery()
            Rs5.Index = "FCTY"
            Rs5.Seek(New Object() {EndItemRs5, EndRecNoRs5}, ADODB.SeekEnum.adSeekFirstEQ)
            If Not Rs5.EOF Then
                BgnItemRs5 = EndItemRs5
                BgnRecNoRs5 = EndRecNoRs5
            Else
                BgnItemRs5 = BgnItemRs5
                BgnRecNoRs5 = BgnRecNoRs5
            End If
        End If
        If NowOPerType = "PK" Then
            PiItemShowForPkaddIn()
        Else
            PiItemShow()
        End If
    End Sub

    ''' <summary>
    ''' Enter or PageDown (Keys.Next) seeks the typed text under the current index. If there is no
    ''' match, it falls back to the first record rather than leaving the page unchanged.
    ''' </summary>
    Private Sub TextRs5Seek_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextRs5Seek.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Next Then
            If NowIndexRs5 = "ITMREC" Then
                Rs5.Requery()
                Rs5.Index = "ITMREC"
                Rs5.Seek(Me.TextRs5Seek.Text, ADODB.SeekEnum.adSeekFirstEQ)
                If Not Rs5.EOF Then
                    BgnItemRs5 = Rs5.Fields("ITMREC").Value
                Else
                    Rs5.MoveFirst()
                    BgnItemRs5 = Rs5.Fields("ITMREC").Value
                End If
            Else
                Rs5.Requery()
                Rs5.Index = "FCTY"
                ' Under FCTY only the FCTY part is given, so the seek matches on that leading key
                ' part.
                Rs5.Seek(Me.TextRs5Seek.Text, ADODB.SeekEnum.adSeekFirstEQ)
                If Not Rs5.EOF Then
                    BgnItemRs5 = Rs5.Fields("FCTY").Value
                    BgnRecNoRs5 = Rs5.Fields("ITMREC").Value
                Else
                    Rs5.MoveFirst()
                    BgnItemRs5 = Rs5.Fields("FCTY").Value
                    BgnRecNoRs5 = Rs5.Fields("ITMREC").Value
                End If
            End If
            If NowOPerType = "PK" Then
                PiItemShowForPkaddIn()
            Else
                PiItemShow()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Flips NowRs5Size between "SMALL" and "BIG"; any other value is left as it is. It then
    ''' re-seeks the current start key so the redraw keeps its place, or goes back to the first
    ''' record if that key is gone.
    ''' </summary>
    Private Sub BtnChRs5Size_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnChRs5Size.Click

        If NowRs5Size = "SMALL" Then
            NowRs5Size = "BIG"
        Else
            If NowRs5Size = "BIG" Then
                NowRs5Size = "SMALL"
            End If
        End If
        If NowIndexRs5 = "ITMREC" Then
            Rs5.Requery()
            Rs5.Index = "ITMREC"
            Rs5.Seek(BgnItemRs5, ADODB.SeekEnum.adSeekFirstEQ)
            If Not Rs5.EOF Then
                BgnItemRs5 = Rs5.Fields("ITMREC").Value
            Else
                Rs5.MoveFirst()
                BgnItemRs5 = Rs5.Fields("ITMREC").Value
            End If
        Else
            Rs5.Requery()
            Rs5.Index = "FCTY"
            Rs5.Seek(New Object() {BgnItemRs5, BgnRecNoRs5}, ADODB.SeekEnum.adSeekFirstEQ)
            If Not Rs5.EOF Then
                BgnItemRs5 = Rs5.Fields("FCTY").Value
                BgnRecNoRs5 = Rs5.Fields("ITMREC").Value
            Else
                Rs5.MoveFirst()
                BgnItemRs5 = Rs5.Fields("FCTY").Value
                BgnRecNoRs5 = Rs5.Fields("ITMREC").Value
            End If
        End If
        If NowOPerType = "PK" Then
            PiItemShowForPkaddIn()
        Else
            PiItemShow()
        End If
    End Sub

    Private Sub DGd5_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DGd5.CellBeginEdit

        If Me.DGd5.CurrentCell.ColumnIndex = 5 Then
        End If
    End Sub

    ''' <summary>
    ''' Each branch keys off the column just edited; the recordset is updated only for columns 8 to
    ''' 11.
    ''' </summary>
    Private Sub DGd5_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGd5.CellEndEdit

        If Me.DGd5.CurrentCell.ColumnIndex = 5 Then
            ' Non-numeric input becomes "0" so the CDbl conversions below cannot fail.
            If Not IsNumeric(Me.DGd5.CurrentCell.Value) Then Me.DGd5.CurrentCell.Value = "0"
            ' Column 5 may not exceed column 4: a larger value is clamped to column 4 and a
            ' message is shown, and the derived columns are then left unchanged.
            If CDbl(Str(Me.DGd5(5, Me.DGd5.CurrentRow.Index).Value)) > CDbl(Str(Me.DGd5(4, Me.DGd5.CurrentRow.Index).Value)) Then
                Me.DGd5(5, Me.DGd5.CurrentRow.Index).Value = Me.DGd5(4, Me.DGd5.CurrentRow.Index).Value
                MsgBox("實出量 不能大於 未出量 !!")
            ElseIf CDbl(Str(Me.DGd5(8, Me.DGd5.CurrentRow.Index).Value)) > 0 And CDbl(Str(Me.DGd5(9, Me.DGd5.CurrentRow.Index).Value)) > 0 And _
                   CDbl(Str(Me.DGd5(10, Me.DGd5.CurrentRow.Index).Value)) > 0 And CDbl(Str(Me.DGd5(11, Me.DGd5.CurrentRow.Index).Value)) > 0 Then
                ' Column 6 is the whole number of column-8 units in column 5, and column 7 is what
                ' remains. For example, 25 and 12 give 2 and 1.
                Me.DGd5(6, Me.DGd5.CurrentRow.Index).Value = Int(CDbl(Str(Me.DGd5(5, Me.DGd5.CurrentRow.Index).Value)) / CDbl(Str(Me.DGd5(8, Me.DGd5.CurrentRow.Index).Value)))
                Me.DGd5(7, Me.DGd5.CurrentRow.Index).Value = Str(Me.DGd5(5, Me.DGd5.CurrentRow.Index).Value - (Int(CDbl(Str(Me.DGd5(5, Me.DGd5.CurrentRow.Index).Value)) / CDbl(Str(Me.DGd5(8, Me.DGd5.CurrentRow.Index).Value))) * CDbl(Str(Me.DGd5(8, Me.DGd5.CurrentRow.Index).Value))))
            End If
        End If
        If Me.DGd5.CurrentCell.ColumnIndex = 8 Then
            If Not IsNumeric(Me.DGd5.CurrentCell.Value) Then Me.DGd5.CurrentCell.Value = "0"
            ' When column 8 changes, a value of zero or less would make the division meaningless,
            ' so columns 6 and 7 are reset to "0" instead.
            If CDbl(Str(Me.DGd5(8, Me.DGd5.CurrentRow.Index).Value)) > 0 Then
                Me.DGd5(6, Me.DGd5.CurrentRow.Index).Value = Int(CDbl(Str(Me.DGd5(5, Me.DGd5.CurrentRow.Index).Value)) / CDbl(Str(Me.DGd5(8, Me.DGd5.CurrentRow.Index).Value)))
                Me.DGd5(7, Me.DGd5.CurrentRow.Index).Value = Str(Me.DGd5(5, Me.DGd5.CurrentRow.Index).Value - (Int(CDbl(Str(Me.DGd5(5, Me.DGd5.CurrentRow.Index).Value)) / CDbl(Str(Me.DGd5(8, Me.DGd5.CurrentRow.Index).Value))) * CDbl(Str(Me.DGd5(8, Me.DGd5.CurrentRow.Index).Value))))
            Else
                Me.DGd5(6, Me.DGd5.CurrentRow.Index).Value = "0"
                Me.DGd5(7, Me.DGd5.CurrentRow.Index).Value = "0"
            End If
            Rs5.Requery()
            Rs5.Index = "FCTY"
            ' Finds the row by FCTY (grid column 2) and ITMREC (grid column 1). If no row matches,
            ' the grid keeps the value but Rs5 is not updated.
            Rs5.Seek(New Object() {CStr(Me.DGd5(2, Me.DGd5.CurrentRow.Index).Value), Str(Me.DGd5(1, Me.DGd5.CurrentRow.Index).Value)}, ADODB.SeekEnum.adSeekFirstEQ)
            If Not Rs5.EOF Then
                Rs5.Fields("QNTY").Value = Me.DGd5.CurrentCell.Value
                Rs5.Update()
            End If
        End If
        ' Column 9 is written to NW; there is no recalculation.
        If Me.DGd5.CurrentCell.ColumnIndex = 9 Then
            If Not IsNumeric(Me.DGd5.CurrentCell.Value) Then Me.DGd5.CurrentCell.Value = "0"
            Rs5.Requery()
            Rs5.Index = "FCTY"
            Rs5.Seek(New Object() {CStr(Me.DGd5(2, Me.DGd5.CurrentRow.Index).Value), Str(Me.DGd5(1, Me.DGd5.CurrentRow.Index).Value)}, ADODB.SeekEnum.adSeekFirstEQ)
            If Not Rs5.EOF Then
                Rs5.Fields("NW").Value = Me.DGd5.CurrentCell.Value
                Rs5.Update()
            End If
        End If
        ' Column 10 is written to GW in the same way.
        If Me.DGd5.CurrentCell.ColumnIndex = 10 Then
            If Not IsNumeric(Me.DGd5.CurrentCell.Value) Then Me.DGd5.CurrentCell.Value = "0"
            Rs5.Requery()
            Rs5.Index = "FCTY"
            Rs5.Seek(New Object() {CStr(Me.DGd5(2, Me.DGd5.CurrentRow.Index).Value), Str(Me.DGd5(1, Me.DGd5.CurrentRow.Index).Value)}, ADODB.SeekEnum.adSeekFirstEQ)
            If Not Rs5.EOF Then
                Rs5.Fields("GW").Value = Me.DGd5.CurrentCell.Value
                Rs5.Update()
            End If
        End If
        ' Column 11 is written to PACK in the same way.
        If Me.DGd5.CurrentCell.ColumnIndex = 11 Then
            If Not IsNumeric(Me.DGd5.CurrentCell.Value) Then Me.DGd5.CurrentCell.Value = "0"
            Rs5.Requery()
            Rs5.Index = "FCTY"
            Rs5.Seek(New Object() {CStr(Me.DGd5(2, Me.DGd5.CurrentRow.Index).Value), Str(Me.DGd5(1, Me.DGd5.CurrentRow.Index).Value)}, ADODB.SeekEnum.adSeekFirstEQ)
            If Not Rs5.EOF Then
                Rs5.Fields("PACK").Value = Me.DGd5.CurrentCell.Value
                Rs5.Update()
            End If
        End If
    End Sub

End Class
