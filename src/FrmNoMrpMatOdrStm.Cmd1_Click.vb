' Pages through a grid of quote and order records, driven by a row of buttons. A button's TabIndex
' selects the action: step back a page, step forward a page, run a search or add step, or cycle
' the sort index. TxtR1Show and TxtROrTextC pick which recordset and which display routine handle
' the click. The status views (RsQtst, RsOdst) track a page start as a key plus an ITMREC value.
' The record views (Rs1, Rs2) track a page start as a single key value. Each branch moves the
' cursor, stores the new start in shared page variables, and then calls the matching show routine,
' which reads those variables.
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6

Partial Public Class FrmNoMrpMatOdrStm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' TabIndex is read from the sender to learn which button in the Cmd1 array was clicked, so the
    ''' renumbering loop below must run before any TabIndex test.
    ''' </summary>
    Private Sub Cmd1_Click(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim N1 As Integer
        ' Resets Cmd1(0) to Cmd1(5) so each button's TabIndex equals its array position. The tests
        ' below compare TabIndex against 0 to 3, so a button moved in the tab order would
        ' otherwise trigger the wrong action.
        For N1 = 0 To 5
            Cmd1(N1).TabIndex = N1
        Next N1
        ' Held as Object, so Tabindex is resolved by late binding at run time; VB member names are
        ' case-insensitive, which is why the lower-case spelling works.
        Dim CMD1V As Object = sender
        ' Status views handle both the quote and order cases. Which recordset is used depends on
        ' TxtROrTextC, not TxtR1Show, so the two values must agree for a click to do anything.
        If TxtR1Show = "QTSTATU" Or TxtR1Show = "ODSTATU" Then
            If TxtROrTextC = "QTSTATU" Then
                ' Previous page. The cursor is placed on the current first row, then moved back up
                ' to 15 rows, and that row becomes the new page start.
                If CMD1V.Tabindex = 0 Then
                    RsQtst.Requery()
                    ' Requery discards the old cursor, so the index must be set again after it.
                    ' Seek needs an active index to work.
                    RsQtst.Index = IndexName
                    ' With ADO's default seek option, the cursor lands on the first record whose
                    ' key equals the value; if none matches, EOF is set. Several records can share
                    ' one key, so ITMREC is compared afterwards to find the exact row.
                    RsQtst.Seek(StatuPageBeginItem)
                    If Not RsQtst.EOF Then
                        YBY1 = True
                        ' Walks forward through records that share the seek key until it finds the
                        ' one whose ITMREC equals StatuBeginRecNo. Reaching a different key or EOF
                        ' first takes the fallback branch instead.
                        Do While YBY1
                            ' AndAlso keeps Fields from being read once the walk has run past the
                            ' last record.
                            If Not RsQtst.EOF AndAlso (RsQtst.Fields(IndexField).Value = StatuPageBeginItem And RsQtst.Fields("ITMREC").Value = StatuBeginRecNo) Then
                                DD = 1
                                ' DD counts steps back, from 1 to 16, so at most 15 MovePrevious
                                ' calls are made. Example: with the exact row at position 20, the
                                ' page then starts at position 5. With only 4 rows before it, the
                                ' fifth step hits BOF, MoveNext returns to the first row, and DD =
                                ' 16 ends the loop.
                                Do While DD <= 15
                                    RsQtst.MovePrevious()
                                    If Not RsQtst.BOF Then
                                        StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                                        DD += 1
                                    Else
                                        ' MovePrevious past the first row leaves the cursor on BOF
                                        ' with no current record, so the code steps forward once
                                        ' before reading a field.
                                        RsQtst.MoveNext()
                                        StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                                        DD = 16
                                        Exit Do
                                    End If
                                Loop
                                ' Stores both key and ITMREC of the row reached, so the next click
                                ' can seek back to this exact record.
                                StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                                StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
                                YBY1 = False
                                Exit Do
                            ElseIf RsQtst.EOF OrElse RsQtst.Fields(IndexField).Value <> StatuPageBeginItem Then
                                RsQtst.Seek(StatuPageBeginItem)
                                DD = 1
                                Do While DD <= 15
                                    RsQtst.MovePrevious()
                                    If Not RsQtst.BOF Then
                                        StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                                        DD += 1
                                    Else
                                        RsQtst.MoveNext()
                                        StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                                        DD = 16
                                        Exit Do
                                    End If
                                Loop
                                StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                                StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
                                YBY1 = False
                                Exit Do
                            End If
                            ' Moves to the next duplicate of the key. The If above decides whether
                            ' to stop.
                            RsQtst.MoveNext()
                        Loop
                    Else
                        ' Seek found no record with the stored start key, so paging restarts from
                        ' the first record in index order.
                        RsQtst.MoveFirst()
                        StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                        StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
                    End If
                    ' Redraws the quote status grid using the updated StatuPageBeginItem and
                    ' StatuBeginRecNo.
                    LQtStatuItemShow()
                End If
                ' Next page. Starts from the stored last row of the current page
                ' (StatuPageEndItem, StatuEndRecNo); this method reads those two values but never
                ' writes them.
                If CMD1V.Tabindex = 1 Then
                    RsQtst.Requery()
                    RsQtst.Index = IndexName
                    RsQtst.Seek(StatuPageEndItem)
                    If Not RsQtst.EOF Then
                        YBY = True
                        Do While YBY
                            ' Walks the duplicates of the end key until ITMREC matches the stored
                            ' end row.
                            If RsQtst.Fields(IndexField).Value = StatuPageEndItem And RsQtst.Fields("ITMREC").Value = StatuEndRecNo Then
                                ' The row after the current last row becomes the new page start.
                                RsQtst.MoveNext()
                                If Not RsQtst.EOF Then
                                    StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                                    StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
                                Else
                                    ' If the last row was the final record, the cursor steps back
                                    ' three rows, so the new page starts three rows before the end
                                    ' of the data.
                                    RsQtst.MovePrevious()
                                    RsQtst.MovePrevious()
                                    RsQtst.MovePrevious()
                                    StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                                    StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
                                End If
                                YBY = False
                                Exit Do
                            ElseIf RsQtst.Fields(IndexField).Value <> StatuPageEndItem Then
                                ' The exact end row was not found, so the page starts at the first
                                ' record carrying the end key.
                                RsQtst.Seek(StatuPageEndItem)
                                StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                                StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
                                YBY = False
                                Exit Do
                            End If
                            RsQtst.MoveNext()
                        Loop
                    Else
                        ' Seek found no record with the end key, so the view wraps to the first
                        ' record.
                        RsQtst.MoveFirst()
                        StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                        StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
                    End If
                    LQtStatuItemShow()
                End If
                ' Clears StatuChkMark before calling LodQtTextAdd, so that routine starts with no
                ' mark set.
                If CMD1V.Tabindex = 2 Then
                    StatuChkMark = ""
                    LodQtTextAdd()
                End If
                ' Cycles the sort index in a fixed ring: OURNB2CSTM, then OURNB2CNTY, then
                ' OURNB2DATE, then back to OURNB2CSTM. IndexField stays OURNB2 in every case.
                ' NowIndex holds the label text for the new order. An index outside the ring
                ' leaves the view unchanged.
                If CMD1V.Tabindex = 3 Then
                    If RsQtst.Index = "OURNB2CSTM" Then
                        NowIndex = "編號-國家-日期"
                        IndexField = "OURNB2"
                        RsQtst.Requery()
                        RsQtst.Index = "OURNB2CNTY"
                        IndexName = "OURNB2CNTY"
                        ' IndexName is kept in step with the recordset index, because the paging
                        ' buttons reapply IndexName after each Requery.
                        LQtStatuItemShow()
                    ElseIf RsQtst.Index = "OURNB2CNTY" Then
                        NowIndex = "編號-日期"
                        IndexField = "OURNB2"
                        RsQtst.Requery()
                        RsQtst.Index = "OURNB2DATE"
                        IndexName = "OURNB2DATE"
                        LQtStatuItemShow()
                    ElseIf RsQtst.Index = "OURNB2DATE" Then
                        NowIndex = "編號-客戶-日期"
                        IndexField = "OURNB2"
                        IndexName = "OURNB2CSTM"
                        RsQtst.Requery()
                        RsQtst.Index = "OURNB2CSTM"
                        LQtStatuItemShow()
                    End If
                End If
            End If

            ' Order status view. It repeats the quote logic above on RsOdst and redraws with
            ' LOdStatuItemShow.
            If TxtROrTextC = "ODSTATU" Then
                If CMD1V.Tabindex = 0 Then
                    RsOdst.Requery()
                    RsOdst.Index = IndexName
                    RsOdst.Seek(StatuPageBeginItem)
                    If Not RsOdst.EOF Then
                        YBY1 = True
                        Do While YBY1
                            ' Unlike the quote branch, this test has no EOF guard, so it relies on
                            ' a record being current when Fields is read.
                            If RsOdst.Fields(IndexField).Value = StatuPageBeginItem And RsOdst.Fields("ITMREC").Value = StatuBeginRecNo Then
                                DD = 1
                                Do While DD <= 15
                                    RsOdst.MovePrevious()
                                    If Not RsOdst.BOF Then
                                        StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                                        DD += 1
                                    Else
                                        RsOdst.MoveNext()
                                        StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                                        DD = 16
                                        Exit Do
                                    End If
                                Loop
                                StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                                StatuBeginRecNo = RsOdst.Fields("ITMREC").Value
                                YBY1 = False
                                Exit Do
                            ElseIf RsOdst.Fields(IndexField).Value <> StatuPageBeginItem Then
                                RsOdst.Seek(StatuPageBeginItem)
                                DD = 1
                                Do While DD <= 15
                                    RsOdst.MovePrevious()
                                    If Not RsOdst.BOF Then
                                        StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                                        DD += 1
                                    Else
                                        RsOdst.MoveNext()
                                        StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                                        DD = 16
                                        Exit Do
                                    End If
                                Loop
                                StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                                StatuBeginRecNo = RsOdst.Fields("ITMREC").Value
                                YBY1 = False
                                Exit Do
                            End If
                            RsOdst.MoveNext()
                        Loop
                    Else
                        RsOdst.MoveFirst()
                        StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                        StatuBeginRecNo = RsOdst.Fields("ITMREC").Value
                    End If
                    LOdStatuItemShow()
                End If
                If CMD1V.Tabindex = 1 Then
                    RsOdst.Requery()
                    RsOdst.Index = IndexName
                    RsOdst.Seek(StatuPageEndItem)
                    If Not RsOdst.EOF Then
                        YBY = True
                        Do While YBY
                            ' Same end-row match as the quote branch: advance one row past the
                            ' end, or step back three rows if the data ends there.
                            If RsOdst.Fields(IndexField).Value = StatuPageEndItem And RsOdst.Fields("ITMREC").Value = StatuEndRecNo Then
                                RsOdst.MoveNext()
                                If Not RsOdst.EOF Then
                                    StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                                    StatuBeginRecNo = RsOdst.Fields("ITMREC").Value
                                Else
                                    RsOdst.MovePrevious()
                                    RsOdst.MovePrevious()
                                    RsOdst.MovePrevious()
                                    StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                                    StatuBeginRecNo = RsOdst.Fields("ITMREC").Value
                                End If
                                YBY = False
                                Exit Do
                            ElseIf RsOdst.Fields(IndexField).Value <> StatuPageEndItem Then
                                RsOdst.Seek(StatuPageEndItem)
                                StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                                StatuBeginRecNo = RsOdst.Fields("ITMREC").Value
                                YBY = False
                                Exit Do
                            End If
                            RsOdst.MoveNext()
                        Loop
                    Else
                        RsOdst.MoveFirst()
                        StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                        StatuBeginRecNo = RsOdst.Fields("ITMREC").Value
                    End If
                    LOdStatuItemShow()
                End If
                ' The order view calls the same LodQtTextAdd routine as the quote view.
                If CMD1V.Tabindex = 2 Then
                    StatuChkMark = ""
                    LodQtTextAdd()
                End If
                ' Cycles through the same three-index ring as the quote view, applied to RsOdst.
                If CMD1V.Tabindex = 3 Then
                    If RsOdst.Index = "OURNB2CSTM" Then
                        NowIndex = "編號-國家-日期"
                        IndexField = "OURNB2"
                        RsOdst.Requery()
                        RsOdst.Index = "OURNB2CNTY"
                        IndexName = "OURNB2CNTY"
                        LOdStatuItemShow()
                    ElseIf RsOdst.Index = "OURNB2CNTY" Then
                        NowIndex = "編號-日期"
                        IndexField = "OURNB2"
                        RsOdst.Requery()
                        RsOdst.Index = "OURNB2DATE"
                        IndexName = "OURNB2DATE"
                        LOdStatuItemShow()
                    ElseIf RsOdst.Index = "OURNB2DATE" Then
                        NowIndex = "編號-客戶-日期"
                        IndexField = "OURNB2"
                        IndexName = "OURNB2CSTM"
                        RsOdst.Requery()
                        RsOdst.Index = "OURNB2CSTM"
                        LOdStatuItemShow()
                    End If
                End If
            End If

        Else
            ' Record view keyed by MAODNBR on Rs2. There is no Requery and no index change here,
            ' so Seek uses whatever index Rs2 already has.
            If TxtR1Show = "ODQTRCD" Then
                If CMD1V.Tabindex = 0 Then
                    ' Previous page. Seeks the current page start, then steps back up to 15
                    ' records, with the same BOF handling as the status views.
                    Rs2.Seek(PageBeginItem)
                    If Not Rs2.EOF Then
                        DD = 1
                        Do While DD <= 15
                            Rs2.MovePrevious()
                            If Not Rs2.BOF Then
                                PageBeginItem = Rs2.Fields("MAODNBR").Value
                                DD += 1
                            Else
                                Rs2.MoveNext()
                                PageBeginItem = Rs2.Fields("MAODNBR").Value
                                DD = 16
                                Exit Do
                            End If
                        Loop
                    Else
                        ' When the start key is missing, the user is told and the page start is
                        ' left as it was before the redraw.
                        MsgBox("NOT FOUND, NOT CHANGE !")
                        PageBeginItem = PageBeginItem
                    End If
                    LodrQtRcdShow()
                End If
                ' Next page. If PageEndItem still exists, it becomes the new first row, so the new
                ' page begins with the previous page's last key.
                If CMD1V.Tabindex = 1 Then
                    Rs2.Seek(PageEndItem)
                    If Not Rs2.EOF Then
                        PageBeginItem = PageEndItem
                    Else
                        PageBeginItem = PageBeginItem
                    End If
                    LodrQtRcdShow()
                End If

                ' The search for this view is handled entirely by RcrdItemSeek.
                If CMD1V.Tabindex = 2 Then
                    RcrdItemSeek()
                End If
            End If
            ' Quote and order item views page Rs1 by ITMREC, with the same 15-row back-step and
            ' end-key forward step used for Rs2.
            If TxtR1Show = "ODAM" Or TxtR1Show = "QTAM" Then
                If CMD1V.Tabindex = 0 Then
                    Rs1.Seek(PageBeginItem)
                    If Not Rs1.EOF Then
                        DD = 1
                        Do While DD <= 15
                            Rs1.MovePrevious()
                            If Not Rs1.BOF Then
                                PageBeginItem = Rs1.Fields("ITMREC").Value
                                DD += 1
                            Else
                                Rs1.MoveNext()
                                PageBeginItem = Rs1.Fields("ITMREC").Value
                                DD = 16
                                Exit Do
                            End If
                        Loop
                    Else
                        MsgBox("NOT FOUND, NOT CHANGE !")
                        PageBeginItem = PageBeginItem
                    End If
                    ' Redraws the item grid from the updated PageBeginItem.
                    LodrQtItemShow()
                End If
                ' If PageEndItem cannot be found, the page start is kept and the grid is simply
                ' redrawn.
                If CMD1V.Tabindex = 1 Then
                    Rs1.Seek(PageEndItem)
                    If Not Rs1.EOF Then
                        PageBeginItem = PageEndItem
                    Else
                        PageBeginItem = PageBeginItem
                    End If
                    LodrQtItemShow()
                End If
                ' The item views share LodrQtItmrecSeek for the search button.
                If CMD1V.Tabindex = 2 Then
                    LodrQtItmrecSeek()
                End If
            End If
            ' The check view also pages Rs1 by ITMREC, but redraws with LodrShipQtyShow.
            If TxtR1Show = "ODCHK" Then
                If CMD1V.Tabindex = 0 Then
                    Rs1.Seek(PageBeginItem)
                    If Not Rs1.EOF Then
                        DD = 1
                        Do While DD <= 15
                            Rs1.MovePrevious()
                            If Not Rs1.BOF Then
                                PageBeginItem = Rs1.Fields("ITMREC").Value
                                DD += 1
                            Else
                                Rs1.MoveNext()
                                PageBeginItem = Rs1.Fields("ITMREC").Value
                                DD = 16
                                Exit Do
                            End If
                        Loop
                    Else
                        MsgBox("NOT FOUND, NOT CHANGE !")
                        PageBeginItem = PageBeginItem
                    End If
                    LodrShipQtyShow()
                End If
                If CMD1V.Tabindex = 1 Then
                    Rs1.Seek(PageEndItem)
                    If Not Rs1.EOF Then
                        PageBeginItem = PageEndItem
                    Else
                        PageBeginItem = PageBeginItem
                    End If
                    LodrShipQtyShow()
                End If
                ' Uses the same search routine as the item views. Button 3 does nothing in this
                ' view.
                If CMD1V.Tabindex = 2 Then
                    LodrQtItmrecSeek()
                End If
                If CMD1V.Tabindex = 3 Then

                End If
            End If
        End If
    End Sub

End Class
