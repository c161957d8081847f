' Drives paging, sorting and seeking for the Rs5 item list on this form, plus a hook that records
' grid values before an edit. Each navigation handler re-queries Rs5 and sets its index to ITMREC
' or FCTY to match NowIndexRs5. It then positions the cursor with Seek and stores the new
' first-row key in BgnItemRs5, and also in BgnRecNoRs5 for the two-part FCTY key. The list is
' redrawn by PiItemShowForPkaddIn when NowOPerType is "PK" and by PiItemShow otherwise, so those
' shared fields must be set before either redraw is called.
Imports ADODB

Partial Public Class PkFromPi2
    Inherits System.Windows.Forms.Form

    Private Sub BtnChAll_Click(sender As System.Object, e As System.EventArgs) Handles BtnChAll.Click
        ' Unlike the other handlers, this one always calls PiItemShow, even in "PK" mode.
        BeginShowRs5 = "Y" : TxtR1Show = "ODAM" : PiItemShow()
    End Sub

    Private Sub BtnToPkg_Click(sender As System.Object, e As System.EventArgs) Handles BtnToPkg.Click
        ' Both checks must pass before any input is shown: merge mode must be "Y" and at least one
        ' item must be counted in MergeQty; otherwise a message box explains which check failed.
        If BeginEndMerge = "Y" Then
            If MergeQty > 0 Then
                ChAllRs5Size = "Y" : ShowRs5TextForInput()
            Else
                MsgBox("你沒選任何 ITEM !!!")
            End If
        Else
            MsgBox("操作模式不對 !!!")
        End If
    End Sub

    Private Sub BtnFcty_Click(sender As System.Object, e As System.EventArgs) Handles BtnFcty.Click
        ' Requery comes before setting Index and Seek, so the later seeks run against fresh rows;
        ' NowIndexRs5 records the choice for the paging handlers.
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

    Private Sub BtnItem_Click(sender As System.Object, e As System.EventArgs) Handles BtnItem.Click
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
    ''' Pages backwards by stepping up to 20 records before the current first row and making that
    ''' record the new start.
    ''' </summary>
    Private Sub BtnRs5Up_Click(sender As System.Object, e As System.EventArgs) Handles BtnRs5Up.Click
        If NowIndexRs5 = "ITMREC" Then
            Rs5.Requery() : Rs5.Index = "ITMREC"
            ' If the current start key is no longer found, EOF is true and the start is left
            ' unchanged.
            Rs5.Seek(BgnItemRs5, SeekEnum.adSeekFirstEQ)

            If Rs5.EOF = False Then
                DD = 1
                Do While DD <= 20
                    ' Each step back takes that record's key; for example, if the start is the 5th
                    ' record, four steps reach record 1, the fifth hits BOF, MoveNext returns to
                    ' record 1 and the loop ends there.
                    Rs5.MovePrevious()
                    If Rs5.BOF = False Then
                        BgnItemRs5 = Rs5.Fields("ITMREC").Value : DD = DD + 1
                    Else
                        Rs5.MoveNext()
                        BgnItemRs5 = Rs5.Fields("ITMREC").Value : DD = 21 : Exit Do
                    End If
                Loop
            Else
                BgnItemRs5 = BgnItemRs5
            End If
        Else
            Rs5.Requery() : Rs5.Index = "FCTY"
            ' The FCTY index is keyed on two values, so both the FCTY value and the ITMREC number
            ' are passed to locate the exact row.
            Rs5.Seek(New Object() {BgnItemRs5, BgnRecNoRs5}, SeekEnum.adSeekFirstEQ)

            If Rs5.EOF = False Then
                DD = 1
                Do While DD <= 20
                    Rs5.MovePrevious()
                    If Rs5.BOF = False Then
                        BgnItemRs5 = Rs5.Fields("FCTY").Value : BgnRecNoRs5 = Rs5.Fields("ITMREC").Value : DD = DD + 1
                    Else
                        Rs5.MoveNext()
                        BgnItemRs5 = Rs5.Fields("FCTY").Value : BgnRecNoRs5 = Rs5.Fields("ITMREC").Value : DD = 21 : Exit Do
                    End If
                Loop
            Else
                BgnItemRs5 = BgnItemRs5 : BgnRecNoRs5 = BgnRecNoRs5
            End If
        End If

        If NowOPerType = "PK" Then
            PiItemShowForPkaddIn()
        Else
            PiItemShow()
        End If
    End Sub

    ''' <summary>
    ''' Pages forward by making the last shown key (EndItemRs5) the new first row, so that row
    ''' appears again at the top; if it cannot be found, the start stays where it was.
    ''' </summary>
    Private Sub BtnRs5Down_Click(sender As System.Object, e As System.EventArgs) Handles BtnRs5Down.Click
        If NowIndexRs5 = "ITMREC" Then
            Rs5.Requery() : Rs5.Index = "ITMREC"
            Rs5.Seek(EndItemRs5, SeekEnum.adSeekFirstEQ)

            If Rs5.EOF = False Then
                BgnItemRs5 = EndItemRs5
            Else
                BgnItemRs5 = BgnItemRs5
            End If
        Else
            Rs5.Requery() : Rs5.Index = "FCTY"
            Rs5.Seek(New Object() {EndItemRs5, EndRecNoRs5}, SeekEnum.adSeekFirstEQ)

            If Rs5.EOF = False Then
                BgnItemRs5 = EndItemRs5 : BgnRecNoRs5 = EndRecNoRs5
            Else
                BgnItemRs5 = BgnItemRs5 : BgnRecNoRs5 = BgnRecNoRs5
            End If
        End If

        If NowOPerType = "PK" Then
            PiItemShowForPkaddIn()
        Else
            PiItemShow()
        End If
    End Sub

    Private Sub TextRs5Seek_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles TextRs5Seek.KeyDown
        ' Either Enter or PageDown starts the seek.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.PageDown Then
            If NowIndexRs5 = "ITMREC" Then
                Rs5.Requery() : Rs5.Index = "ITMREC"
                Rs5.Seek(TextRs5Seek.Text, SeekEnum.adSeekFirstEQ)

                If Rs5.EOF = False Then
                    BgnItemRs5 = Rs5.Fields("ITMREC").Value
                Else
                    ' When no match is found, the list falls back to the first record instead of
                    ' keeping the old position.
                    Rs5.MoveFirst()
                    BgnItemRs5 = Rs5.Fields("ITMREC").Value
                End If
            Else
                Rs5.Requery() : Rs5.Index = "FCTY"
                ' Only one key is passed here, so the seek matches on the FCTY value alone, and
                ' the row number is read from whichever record is found.
                Rs5.Seek(TextRs5Seek.Text, SeekEnum.adSeekFirstEQ)

                If Rs5.EOF = False Then
                    BgnItemRs5 = Rs5.Fields("FCTY").Value : BgnRecNoRs5 = Rs5.Fields("ITMREC").Value
                Else
                    Rs5.MoveFirst()
                    BgnItemRs5 = Rs5.Fields("FCTY").Value : BgnRecNoRs5 = Rs5.Fields("ITMREC").Value
                End If
            End If

            If NowOPerType = "PK" Then
                PiItemShowForPkaddIn()
            Else
                PiItemShow()
            End If
        End If
    End Sub

    Private Sub BtnChRs5Size_Click(sender As System.Object, e As System.EventArgs) Handles BtnChRs5Size.Click
        ' Toggles between only "SMALL" and "BIG"; any other value is left as is.
        If NowRs5Size = "SMALL" Then
            NowRs5Size = "BIG"
        ElseIf NowRs5Size = "BIG" Then
            NowRs5Size = "SMALL"
        End If

        ' Re-seeks the current first row so the redraw keeps the same starting point in the new
        ' size, falling back to the first record if that row is gone.
        If NowIndexRs5 = "ITMREC" Then
            Rs5.Requery() : Rs5.Index = "ITMREC"
            Rs5.Seek(BgnItemRs5, SeekEnum.adSeekFirstEQ)

            If Rs5.EOF = False Then
                BgnItemRs5 = Rs5.Fields("ITMREC").Value
            Else
                Rs5.MoveFirst()
                BgnItemRs5 = Rs5.Fields("ITMREC").Value
            End If
        Else
            Rs5.Requery() : Rs5.Index = "FCTY"
            Rs5.Seek(New Object() {BgnItemRs5, BgnRecNoRs5}, SeekEnum.adSeekFirstEQ)

            If Rs5.EOF = False Then
                BgnItemRs5 = Rs5.Fields("FCTY").Value : BgnRecNoRs5 = Rs5.Fields("ITMREC").Value
            Else
                Rs5.MoveFirst()
                BgnItemRs5 = Rs5.Fields("FCTY").Value : BgnRecNoRs5 = Rs5.Fields("ITMREC").Value
            End If
        End If

        If NowOPerType = "PK" Then
            PiItemShowForPkaddIn()
        Else
            PiItemShow()
        End If
    End Sub

    ''' <summary>
    ''' Outside "PK" mode, saves the current row's values before the edit starts so later code can
    ''' compare them with the edited ones.
    ''' </summary>
    Private Sub DGd5_CellBeginEdit(sender As System.Object, e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DGd5.CellBeginEdit
        If NowOPerType <> "PK" Then
            ' Str turns each cell into text and CDbl parses it back as a Double.
            ODgd5Clm2 = CDbl(Str(DGd5.Item(2, DGd5.CurrentRow.Index).Value))
            ODgd5Clm3 = CDbl(Str(DGd5.Item(3, DGd5.CurrentRow.Index).Value))
            ODgd5Clm13 = CDbl(Str(DGd5.Item(13, DGd5.CurrentRow.Index).Value))
            ODgd5Clm4 = CDbl(Str(DGd5.Item(4, DGd5.CurrentRow.Index).Value))
            ODgd5Clm5 = CDbl(Str(DGd5.Item(5, DGd5.CurrentRow.Index).Value))
            ODgd5Clm6 = CDbl(Str(DGd5.Item(6, DGd5.CurrentRow.Index).Value))
            ODgd5Clm7 = CDbl(Str(DGd5.Item(7, DGd5.CurrentRow.Index).Value))
            ' Column 8 is stored as its raw cell value, without numeric conversion.
            ODgd5Clm8 = DGd5.Item(8, DGd5.CurrentRow.Index).Value
            ODgd5Clm11 = CDbl(Str(DGd5.Item(11, DGd5.CurrentRow.Index).Value))
        End If
    End Sub
End Class
