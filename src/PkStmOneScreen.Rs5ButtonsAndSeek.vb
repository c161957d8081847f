' Event handlers that page a view over recordset Rs5 by one of two indexes: ITMREC, or the
' two-part FCTY index of FCTY plus ITMREC. The form fields BgnItemRs5 and BgnRecNoRs5 hold the key
' where the shown page starts. Each handler calls Requery, sets the index, seeks a key and updates
' those fields. It then redraws through PiItemShowForPkaddIn when NowOPerType is "PK", or through
' PiItemShow otherwise.
Imports ADODB

Partial Public Class PkStmOneScreen
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets the show flags and redraws without moving Rs5 or its start keys.
    ''' </summary>
    Private Sub BtnChAll_Click(sender As Object, e As EventArgs) Handles BtnChAll.Click
        BeginShowRs5 = "Y" : TxtR1Show = "ODAM" : PiItemShow()
    End Sub

    Private Sub BtnToPkg_Click(sender As Object, e As EventArgs) Handles BtnToPkg.Click
        ' Input opens only when merge mode is on and MergeQty is above zero; otherwise a message
        ' box shows and the handler exits.
        If BeginEndMerge = "Y" Then
            If MergeQty > 0 Then
                ChAllRs5Size = "Y" : ShowRs5TextForInput()
            Else
                MsgBox("你沒選任何 ITEM !!!")
                Exit Sub
            End If
        Else
            MsgBox("操作模式不對 !!!")
            Exit Sub
        End If
    End Sub

    Private Sub BtnFcty_Click(sender As Object, e As EventArgs) Handles BtnFcty.Click
        ' NowIndexRs5 records the chosen index so the later up, down, seek and size handlers use
        ' the same key layout.
        Rs5.Requery() : Rs5.Index = "FCTY" : NowIndexRs5 = "FCTY"
        BeginShowRs5 = "Y" : TxtR1Show = "ODAM"
        If NowOPerType = "PK" Then PiItemShowForPkaddIn() Else PiItemShow()
    End Sub

    Private Sub BtnItem_Click(sender As Object, e As EventArgs) Handles BtnItem.Click
        Rs5.Requery() : Rs5.Index = "ITMREC" : NowIndexRs5 = "ITMREC"
        BeginShowRs5 = "Y" : TxtR1Show = "ODAM"
        If NowOPerType = "PK" Then PiItemShowForPkaddIn() Else PiItemShow()
    End Sub

    Private Sub BtnRs5Up_Click(sender As Object, e As EventArgs) Handles BtnRs5Up.Click
        If NowIndexRs5 = "ITMREC" Then
            Rs5.Requery() : Rs5.Index = "ITMREC"
            ' Seek leaves EOF true when no match is found; in that case the start key stays as it
            ' was.
            Rs5.Seek(BgnItemRs5)
            If Rs5.EOF = False Then
                DD = 1
                ' Steps back up to 20 records. If BOF is hit first, MoveNext returns to the first
                ' record and that key becomes the start. Example: starting on the 5th record, four
                ' steps succeed, the fifth reaches BOF, and the start becomes record 1.
                Do While DD <= 20
                    Rs5.MovePrevious()
                    If Rs5.BOF = False Then BgnItemRs5 = Rs5.Fields("ITMREC").Value : DD = DD + 1 Else Rs5.MoveNext() : BgnItemRs5 = Rs5.Fields("ITMREC").Value : DD = 21 : Exit Do
                Loop
            Else
                BgnItemRs5 = BgnItemRs5
            End If
        Else
            Rs5.Requery() : Rs5.Index = "FCTY"
            ' The FCTY index has two parts, so Seek takes an array of FCTY and ITMREC values.
            Rs5.Seek(New Object() {BgnItemRs5, BgnRecNoRs5})
            If Rs5.EOF = False Then
                DD = 1
                Do While DD <= 20
                    Rs5.MovePrevious()
                    If Rs5.BOF = False Then BgnItemRs5 = Rs5.Fields("FCTY").Value : BgnRecNoRs5 = Rs5.Fields("ITMREC").Value : DD = DD + 1 Else Rs5.MoveNext() : BgnItemRs5 = Rs5.Fields("FCTY").Value : BgnRecNoRs5 = Rs5.Fields("ITMREC").Value : DD = 21 : Exit Do
                Loop
            Else
                BgnItemRs5 = BgnItemRs5 : BgnRecNoRs5 = BgnRecNoRs5
            End If
        End If
        If NowOPerType = "PK" Then PiItemShowForPkaddIn() Else PiItemShow()
    End Sub

    Private Sub BtnRs5Down_Click(sender As Object, e As EventArgs) Handles BtnRs5Down.Click
        If NowIndexRs5 = "ITMREC" Then
            Rs5.Requery() : Rs5.Index = "ITMREC"
            ' Paging down makes the current end key the new start, but only if Seek finds it.
            Rs5.Seek(EndItemRs5)
            If Rs5.EOF = False Then BgnItemRs5 = EndItemRs5 Else BgnItemRs5 = BgnItemRs5
        Else
            Rs5.Requery() : Rs5.Index = "FCTY"
            Rs5.Seek(New Object() {EndItemRs5, EndRecNoRs5})
            If Rs5.EOF = False Then BgnItemRs5 = EndItemRs5 : BgnRecNoRs5 = EndRecNoRs5 Else BgnItemRs5 = BgnItemRs5 : BgnRecNoRs5 = BgnRecNoRs5
        End If
        If NowOPerType = "PK" Then PiItemShowForPkaddIn() Else PiItemShow()
    End Sub

    Private Sub TextRs5Seek_KeyDown(sender As Object, e As KeyEventArgs) Handles TextRs5Seek.KeyDown
        ' Keys.Next is Page Down, so either that key or Enter runs the search.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Next Then '回車表示
            If NowIndexRs5 = "ITMREC" Then
                Rs5.Requery() : Rs5.Index = "ITMREC"
                Rs5.Seek(TextRs5Seek.Text)
                ' If the typed key has no match, the view falls back to the first record.
                If Rs5.EOF = False Then BgnItemRs5 = Rs5.Fields("ITMREC").Value Else Rs5.MoveFirst() : BgnItemRs5 = Rs5.Fields("ITMREC").Value
            Else
                Rs5.Requery() : Rs5.Index = "FCTY"
                ' Only the typed text is passed, so the match uses the first part of the FCTY key.
                Rs5.Seek(TextRs5Seek.Text)
                If Rs5.EOF = False Then BgnItemRs5 = Rs5.Fields("FCTY").Value : BgnRecNoRs5 = Rs5.Fields("ITMREC").Value Else Rs5.MoveFirst() : BgnItemRs5 = Rs5.Fields("FCTY").Value : BgnRecNoRs5 = Rs5.Fields("ITMREC").Value
            End If
            If NowOPerType = "PK" Then PiItemShowForPkaddIn() Else PiItemShow()
        Else
            Exit Sub
        End If
    End Sub

    Private Sub BtnChRs5Size_Click(sender As Object, e As EventArgs) Handles BtnChRs5Size.Click
        ' The value switches between SMALL and BIG; any other value is left as it is.
        If NowRs5Size = "SMALL" Then NowRs5Size = "BIG" Else If NowRs5Size = "BIG" Then NowRs5Size = "SMALL"
        If NowIndexRs5 = "ITMREC" Then
            Rs5.Requery() : Rs5.Index = "ITMREC"
            ' Re-seeks the current start so the redraw in the new size begins at the same record,
            ' or at the first record if that one is gone.
            Rs5.Seek(BgnItemRs5)
            If Rs5.EOF = False Then BgnItemRs5 = Rs5.Fields("ITMREC").Value Else Rs5.MoveFirst() : BgnItemRs5 = Rs5.Fields("ITMREC").Value
        Else
            Rs5.Requery() : Rs5.Index = "FCTY"
            Rs5.Seek(New Object() {BgnItemRs5, BgnRecNoRs5})
            If Rs5.EOF = False Then BgnItemRs5 = Rs5.Fields("FCTY").Value : BgnRecNoRs5 = Rs5.Fields("ITMREC").Value Else Rs5.MoveFirst() : BgnItemRs5 = Rs5.Fields("FCTY").Value : BgnRecNoRs5 = Rs5.Fields("ITMREC").Value
        End If
        If NowOPerType = "PK" Then PiItemShowForPkaddIn() Else PiItemShow()
    End Sub

    Private Sub DGd5_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles DGd5.CellBeginEdit
        If NowOPerType <> "PK" Then
            ' Outside PK mode, saves the row's values before the edit. Str then CDbl turns each
            ' numeric cell into a Double; column 8 is stored as it is.
            ODgd5Clm2 = CDbl(Str(DGd5.Item(2, DGd5.CurrentRow.Index).Value))
            ODgd5Clm3 = CDbl(Str(DGd5.Item(3, DGd5.CurrentRow.Index).Value))
            ODgd5Clm13 = CDbl(Str(DGd5.Item(13, DGd5.CurrentRow.Index).Value))
            ODgd5Clm4 = CDbl(Str(DGd5.Item(4, DGd5.CurrentRow.Index).Value))
            ODgd5Clm5 = CDbl(Str(DGd5.Item(5, DGd5.CurrentRow.Index).Value))
            ODgd5Clm6 = CDbl(Str(DGd5.Item(6, DGd5.CurrentRow.Index).Value))
            ODgd5Clm7 = CDbl(Str(DGd5.Item(7, DGd5.CurrentRow.Index).Value))
            ODgd5Clm8 = DGd5.Item(8, DGd5.CurrentRow.Index).Value
            ODgd5Clm11 = CDbl(Str(DGd5.Item(11, DGd5.CurrentRow.Index).Value))
        End If
    End Sub

End Class
