' Handles three buttons on the form's listing grid: Cmd10 pages backward, Cmd11 pages forward, and
' Cmd12 switches between views. The view code in TxtR1Show, and for status views TxtROrTextC,
' picks the recordset and index: RsQtst or RsOdst keyed by IndexName, Rs2 keyed by PINUMBER, or
' Rs1 keyed by ITMREC. Each paging handler requeries its recordset, seeks the stored page
' boundary, moves the page-begin key, then clears DGd1 and calls the matching show routine. Status
' views track begin and end rows as an index value plus an ITMREC, because the index value alone
' can repeat.
Imports ADODB

Partial Public Class ExpPiQtStm
    Inherits System.Windows.Forms.Form

    '-----2010.04.20 ADD
    Dim StatuPageBeginItem As String
    ''' <summary>
    ''' End-of-page key for the status views, paired with StatuEndRecNo; Cmd11 reads both to find
    ''' the row after the current page, but these handlers never assign them.
    ''' </summary>
    Dim StatuPageEndItem As String
    ''' <summary>
    ''' ITMREC of the first status row shown; together with StatuPageBeginItem it picks one row out
    ''' of several that share the same index value.
    ''' </summary>
    Dim StatuBeginRecNo As Double
    ''' <summary>
    ''' ITMREC of the last status row shown, matched against the ITMREC field to pin
    ''' StatuPageEndItem to a single row.
    ''' </summary>
    Dim StatuEndRecNo As Double
    '-----2010.04.27 ADD
    Dim YBY, YBY1 As Object

    ''' <summary>
    ''' Pages backward by up to 15 rows from the current page start. Seek only lands on the first
    ''' row carrying the begin key, so status views walk forward through rows with that key until
    ''' ITMREC also matches, then step back from there.
    ''' </summary>
    Private Sub Cmd10_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd10.Click
        If TxtR1Show = "QTSTATU" Or TxtR1Show = "ODSTATU" Then
            If TxtROrTextC = "QTSTATU" Then
                ' Requery first so the page reflects current data, and set Index before Seek
                ' because Seek works against the active index.
                RsQtst.Requery()
                RsQtst.Index = IndexName
                RsQtst.Seek(StatuPageBeginItem, SeekEnum.adSeekFirstEQ)
                ' EOF right after Seek means the begin key no longer exists; the else branch
                ' restarts the page at the first record.
                If Not RsQtst.EOF Then
                    YBY1 = True
                    Do While YBY1
                        ' Exact begin row found, so step back from it. Example: if it is the 20th
                        ' record, 15 MovePrevious calls leave the cursor on the 5th, which becomes
                        ' the new begin row.
                        If (RsQtst.Fields(IndexField).Value = StatuPageBeginItem) And (RsQtst.Fields("ITMREC").Value = StatuBeginRecNo) Then
                            DD = 1
                            Do While (DD <= 15)
                                RsQtst.MovePrevious()
                                ' Reaching BOF means fewer than 15 rows precede the begin row;
                                ' MoveNext returns to the first record and the page starts there.
                                If Not RsQtst.BOF Then
                                    StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                                    DD = DD + 1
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
                        ElseIf RsQtst.Fields(IndexField).Value <> StatuPageBeginItem Then
                            RsQtst.Seek(StatuPageBeginItem, SeekEnum.adSeekFirstEQ)
                            DD = 1
                            Do While (DD <= 15)
                                RsQtst.MovePrevious()
                                If Not RsQtst.BOF Then
                                    StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                                    DD = DD + 1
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
                        Else
                            ' Same key but a different ITMREC: keep scanning. Reaching EOF exits
                            ' and leaves the begin key and record number unchanged.
                            RsQtst.MoveNext()
                            If RsQtst.EOF Then Exit Do
                        End If
                    Loop
                Else
                    RsQtst.MoveFirst()
                    StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                    StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
                End If
                ' The grid is emptied before the show routine refills it from the new begin
                ' position.
                DGd1.Rows.Clear()
                LQtStatuItemShow()
            End If
            ' Repeats the QTSTATU steps on RsOdst. Only one of the two blocks runs, since
            ' TxtROrTextC holds a single value.
            If TxtROrTextC = "ODSTATU" Then
                RsOdst.Requery()
                RsOdst.Index = IndexName
                RsOdst.Seek(StatuPageBeginItem, SeekEnum.adSeekFirstEQ)
                If Not RsOdst.EOF Then
                    YBY1 = True
                    Do While YBY1
                        If (RsOdst.Fields(IndexField).Value = StatuPageBeginItem) And (RsOdst.Fields("ITMREC").Value = StatuBeginRecNo) Then
                            DD = 1
                            Do While (DD <= 15)
                                RsOdst.MovePrevious()
                                If Not RsOdst.BOF Then
                                    StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                                    DD = DD + 1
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
                            RsOdst.Seek(StatuPageBeginItem, SeekEnum.adSeekFirstEQ)
                            DD = 1
                            Do While (DD <= 15)
                                RsOdst.MovePrevious()
                                If Not RsOdst.BOF Then
                                    StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                                    DD = DD + 1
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
                        Else
                            RsOdst.MoveNext()
                            If RsOdst.EOF Then Exit Do
                        End If
                    Loop
                Else
                    RsOdst.MoveFirst()
                    StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                    StatuBeginRecNo = RsOdst.Fields("ITMREC").Value
                End If
                DGd1.Rows.Clear()
                LOdStatuItemShow()
            End If

        Else '-------------------------------------------
            ' In the record view a plain seek on PINUMBER followed by the same 15-step back walk
            ' sets the new begin key.
            If TxtR1Show = "ODQTRCD" Then
                Rs2.Requery()
                Rs2.Index = "PINUMBER"
                Rs2.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
                If Not Rs2.EOF Then
                    DD = 1
                    Do While (DD <= 15)
                        Rs2.MovePrevious()
                        If Not Rs2.BOF Then
                            PageBeginItem = Rs2.Fields("PINUMBER").Value
                            DD = DD + 1
                        Else
                            Rs2.MoveNext()
                            PageBeginItem = Rs2.Fields("PINUMBER").Value
                            DD = 16
                            Exit Do
                        End If
                    Loop
                Else
                    ' On a failed seek the user is told and PageBeginItem is kept, so the grid
                    ' redraws the same page.
                    MsgBox("NOT FOUND, NOT CHANGE !")
                    PageBeginItem = PageBeginItem
                End If
                DGd1.Rows.Clear()
                PiQtRcdShow()
            End If

            ' Item views use the same back walk on Rs1 keyed by ITMREC.
            If TxtR1Show = "ODAM" Or TxtR1Show = "QTAM" Then
                Rs1.Requery()
                Rs1.Index = "ITMREC"
                Rs1.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
                If Not Rs1.EOF Then
                    DD = 1
                    Do While (DD <= 15)
                        Rs1.MovePrevious()
                        If Not Rs1.BOF Then
                            PageBeginItem = Rs1.Fields("ITMREC").Value
                            DD = DD + 1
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
                DGd1.Rows.Clear()
                LodrQtItemShow()
            End If

        End If

    End Sub


    ''' <summary>
    ''' Pages forward. For status views the new page begins on the row after the stored end row,
    ''' found by seeking StatuPageEndItem and scanning for StatuEndRecNo.
    ''' </summary>
    Private Sub Cmd11_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd11.Click
        If TxtR1Show = "QTSTATU" Or TxtR1Show = "ODSTATU" Then
            If TxtROrTextC = "QTSTATU" Then
                RsQtst.Requery()
                RsQtst.Index = IndexName
                RsQtst.Seek(StatuPageEndItem, SeekEnum.adSeekFirstEQ)
                If Not RsQtst.EOF Then
                    YBY = True
                    Do While YBY
                        If (RsQtst.Fields(IndexField).Value = StatuPageEndItem) And (RsQtst.Fields("ITMREC").Value = StatuEndRecNo) Then
                            ' Move past the end row; if a row exists there it becomes the new
                            ' begin row.
                            RsQtst.MoveNext()
                            If Not RsQtst.EOF Then
                                StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                                StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
                            Else
                                ' The end row was the last record, so back up to show the tail.
                                ' From EOF the first MovePrevious reaches the last record and two
                                ' more step back: with 10 records the page begins at record 8,
                                ' while with 2 records BOF triggers MoveFirst and it begins at
                                ' record 1.
                                RsQtst.MovePrevious()
                                If Not RsQtst.BOF Then RsQtst.MovePrevious()
                                If Not RsQtst.BOF Then RsQtst.MovePrevious()
                                If RsQtst.BOF Then RsQtst.MoveFirst()
                                StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                                StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
                            End If
                            YBY = False
                            Exit Do
                        ElseIf RsQtst.Fields(IndexField).Value <> StatuPageEndItem Then
                            RsQtst.Seek(StatuPageEndItem, SeekEnum.adSeekFirstEQ)
                            StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                            StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
                            YBY = False
                            Exit Do
                        Else
                            ' EOF here exits the loop and leaves the begin values as they were.
                            RsQtst.MoveNext()
                            If RsQtst.EOF Then Exit Do
                        End If
                    Loop
                Else
                    ' End key not found: restart from the first record.
                    RsQtst.MoveFirst()
                    StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                    StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
                End If
                DGd1.Rows.Clear()
                LQtStatuItemShow()
            End If
            ' Same forward step on RsOdst for the other status view.
            If TxtROrTextC = "ODSTATU" Then
                RsOdst.Requery()
                RsOdst.Index = IndexName
                RsOdst.Seek(StatuPageEndItem, SeekEnum.adSeekFirstEQ)
                If Not RsOdst.EOF Then
                    YBY = True
                    Do While YBY
                        If (RsOdst.Fields(IndexField).Value = StatuPageEndItem) And (RsOdst.Fields("ITMREC").Value = StatuEndRecNo) Then
                            RsOdst.MoveNext()
                            If Not RsOdst.EOF Then
                                StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                                StatuBeginRecNo = RsOdst.Fields("ITMREC").Value
                            Else
                                RsOdst.MovePrevious()
                                If Not RsOdst.BOF Then RsOdst.MovePrevious()
                                If Not RsOdst.BOF Then RsOdst.MovePrevious()
                                If RsOdst.BOF Then RsOdst.MoveFirst()
                                StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                                StatuBeginRecNo = RsOdst.Fields("ITMREC").Value
                            End If
                            YBY = False
                            Exit Do
                        ElseIf RsOdst.Fields(IndexField).Value <> StatuPageEndItem Then
                            RsOdst.Seek(StatuPageEndItem, SeekEnum.adSeekFirstEQ)
                            StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                            StatuBeginRecNo = RsOdst.Fields("ITMREC").Value
                            YBY = False
                            Exit Do
                        Else
                            RsOdst.MoveNext()
                            If RsOdst.EOF Then Exit Do
                        End If
                    Loop
                Else
                    RsOdst.MoveFirst()
                    StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                    StatuBeginRecNo = RsOdst.Fields("ITMREC").Value
                End If
                DGd1.Rows.Clear()
                LOdStatuItemShow()
            End If

        Else '-------------------------------------------
            If TxtR1Show = "ODQTRCD" Then
                Rs2.Requery()
                Rs2.Index = "PINUMBER"
                Rs2.Seek(PageEndItem, SeekEnum.adSeekFirstEQ)
                If Not Rs2.EOF Then
                    ' The next page starts on the current last item, so that item appears again at
                    ' the top. A failed seek keeps the begin key with no message, unlike Cmd10.
                    PageBeginItem = PageEndItem
                Else
                    PageBeginItem = PageBeginItem
                End If
                DGd1.Rows.Clear()
                PiQtRcdShow()
            End If

            ' Item views page forward the same way on Rs1 keyed by ITMREC.
            If TxtR1Show = "ODAM" Or TxtR1Show = "QTAM" Then
                Rs1.Requery()
                Rs1.Index = "ITMREC"
                Rs1.Seek(PageEndItem, SeekEnum.adSeekFirstEQ)
                If Not Rs1.EOF Then
                    PageBeginItem = PageEndItem
                Else
                    PageBeginItem = PageBeginItem
                End If
                DGd1.Rows.Clear()
                LodrQtItemShow()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Switches views. Leaving a status view returns to the item view that matches the PIQT mode.
    ''' Entering from WKSBASE copies the selected work fields into the item entry boxes. Block order
    ''' matters because TxtR1Show changes partway through the handler.
    ''' </summary>
    Private Sub Cmd12_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd12.Click


        If TxtR1Show = "QTSTATU" Or TxtR1Show = "ODSTATU" Then
            If TxtROrTextC = "QTSTATU" Then
                If ExpTableStru.PIQT = "PI" Then
                    TxtR1Show = "ODAM"
                End If
                If ExpTableStru.PIQT = "QT" Then
                    TxtR1Show = "QTAM"
                End If
                ' Clearing TxtROrTextC stops the ODSTATU block below from also running in this
                ' click.
                TxtROrTextC = ""
                ' The N mark tells the item-view block below to skip LodrQtItmrecSeek once,
                ' because TxtR1Show has just become ODAM or QTAM in this same click.
                StatuChkMark = "N"
                LodQtTextAdd()
            End If
            If TxtROrTextC = "ODSTATU" Then
                If ExpTableStru.PIQT = "PI" Then
                    TxtR1Show = "ODAM"
                End If
                If ExpTableStru.PIQT = "QT" Then
                    TxtR1Show = "QTAM"
                End If
                TxtROrTextC = ""
                StatuChkMark = "N"
                LodQtTextAdd()
            End If
        End If

        '-----------------------------------------
        If TxtR1Show = "ODQTRCD" Then
            RcrdItemSeek()
        End If
        If TxtR1Show = "ODAM" Or TxtR1Show = "QTAM" Then
            ' Consumes the N mark set above. On any later click in the item view the mark is empty
            ' and LodrQtItmrecSeek runs.
            If StatuChkMark = "N" Then
                StatuChkMark = ""
            Else
                LodrQtItmrecSeek()
            End If
        End If

        ' Checked last, so switching from WKSBASE to an item view does not reach the seek above in
        ' the same click.
        If TxtR1Show = "WKSBASE" Then
            ' If Para is neither ODAM nor QTAM, TxtR1Show stays WKSBASE, yet the fields below are
            ' still copied and LodQtTextAdd still runs.
            If ProSinMdl01.Para = "ODAM" Then
                TxtR1Show = "ODAM"
                BeginShow = "Y"
                ShowColum = 8
            End If
            If ProSinMdl01.Para = "QTAM" Then
                TxtR1Show = "QTAM"
                BeginShow = "Y"
                ShowColum = 8
            End If
            StatuChkMark = ""
            Text112.Text = Text80.Text '-----FM PI FM OR NOT
            ' Both Text114 and Text113 receive the ITMREC value from Text82.
            Text114.Text = Text82.Text '-----ITMREC
            Text111.Text = Text88.Text '-----QUANTITY
            Text113.Text = Text82.Text '-----ITMREC
            Text116.Text = Text84.Text '-----SERIAL 1
            Text117.Text = Text85.Text '-----SERIAL 2
            Text115.Text = Text87.Text '-----UNIT
            Text118.Text = Text818.Text '-----WAREHOUSE
            Text119.Text = Text819.Text '-----FM LOCATION
            Text12.Text = Text822.Text '-----HANDLING STOCK
            Text13.Text = Text823.Text '-----REMARK
            LodQtTextAdd()
        End If
    End Sub
End Class
