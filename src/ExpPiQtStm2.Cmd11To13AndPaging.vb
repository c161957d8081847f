' Handles paging, seeking and view switching for a form that shows either status lists
' (QTSTATU/ODSTATU over RsQtst/RsOdst) or item and record lists (ODAM, QTAM, ODQTRCD, ALL over
' Rs1, Rs2, RsAuto). The shared flags TxtR1Show and TxtROrTextC decide which recordset, grid and
' show routine each handler uses. Page edges are kept as begin and end keys, and the show routines
' are called after those keys are set. Moving forward re-seeks the last shown key and starts from
' there or from the row after it; moving back steps up to 15 rows before the current start. Status
' views pair each key with an ITMREC value because index values can repeat, and Cmd13 rotates
' their index, storing its name in IndexName so a later requery can restore it.
Partial Public Class ExpPiQtStm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Key of the last row on the current status page; together with StatuEndRecNo it marks one
    ''' exact row, since several rows can share one index value.
    ''' </summary>
    Private StatuPageEndItem As String
    ''' <summary>
    ''' ITMREC of that last status row, compared in Cmd11 to tell apart rows with equal keys.
    ''' </summary>
    Private StatuEndRecNo As Double
    ''' <summary>
    ''' Declared without a type, so it holds Object; Cmd11 sets it True before a scan and False once
    ''' a new page start is chosen.
    ''' </summary>
    Private YBY

    ''' <summary>
    ''' Shows the next page. For status views it requeries, restores the index and looks for the
    ''' exact row that ended the page, then takes the row after it as the new start; for the other
    ''' views the old end key simply becomes the new start key.
    ''' </summary>
    Private Sub Cmd11_Click1(sender As Object, e As EventArgs) Handles Cmd11.Click
        If TxtR1Show = "QTSTATU" Or TxtR1Show = "ODSTATU" Then
            If TxtROrTextC = "QTSTATU" Then
                RsQtst.Requery()
                ' The index must be set again after Requery and before Seek, using the name Cmd13
                ' last stored in IndexName.
                RsQtst.Index = IndexName
                RsQtst.Seek(StatuPageEndItem)
                ' An EOF after the seek means the end key was not located, so the Else branch
                ' restarts the page at the first row.
                If Not RsQtst.EOF Then
                    YBY = True
                    ' Scans forward through rows sharing the end key until ITMREC matches.
                    ' Example: rows keyed A100 with ITMREC 55, 57 and 60, and a page end of
                    ' A100/57: the seek lands on 55, which does not match, so it steps; 57
                    ' matches, it steps once more, and A100/60 becomes the new start.
                    Do While YBY
                        If Not RsQtst.EOF AndAlso (RsQtst.Fields(IndexField).Value = StatuPageEndItem And RsQtst.Fields("ITMREC").Value = StatuEndRecNo) Then
                            RsQtst.MoveNext()
                            If Not RsQtst.EOF Then
                                StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                                StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
                            Else
                                ' The page-end record was the last one, so step back from EOF to
                                ' the third record from the end (or the first) and show the tail again rather
                                ' than an empty page.
                                RsQtst.MovePrevious()
                                If Not RsQtst.BOF Then RsQtst.MovePrevious()
                                If Not RsQtst.BOF Then RsQtst.MovePrevious()
                                If RsQtst.BOF Then RsQtst.MoveFirst()
                                StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                                StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
                            End If
                            YBY = False
                            Exit Do
                        Else
                            ' Ran out of rows with the end key without an ITMREC match, so it
                            ' falls back to the first row holding that key as the new start.
                            If RsQtst.EOF OrElse RsQtst.Fields(IndexField).Value <> StatuPageEndItem Then
                                RsQtst.Seek(StatuPageEndItem)
                                StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                                StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
                                YBY = False
                                Exit Do
                            End If
                        End If
                        ' Same key but a different ITMREC, so the next row is tried.
                        RsQtst.MoveNext()
                    Loop
                Else
                    RsQtst.MoveFirst()
                    StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                    StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
                End If
                ' The grid is emptied before the show routine refills it from the new start.
                DGd1.Rows.Clear()
                LQtStatuItemShow()
            End If
            ' Mirror of the QTSTATU branch for RsOdst; a change to one branch needs the same
            ' change here.
            If TxtROrTextC = "ODSTATU" Then
                RsOdst.Requery()
                RsOdst.Index = IndexName
                RsOdst.Seek(StatuPageEndItem)
                If Not RsOdst.EOF Then
                    YBY = True
                    Do While YBY
                        If Not RsOdst.EOF AndAlso (RsOdst.Fields(IndexField).Value = StatuPageEndItem And RsOdst.Fields("ITMREC").Value = StatuEndRecNo) Then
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
                        Else
                            If RsOdst.EOF OrElse RsOdst.Fields(IndexField).Value <> StatuPageEndItem Then
                                RsOdst.Seek(StatuPageEndItem)
                                StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                                StatuBeginRecNo = RsOdst.Fields("ITMREC").Value
                                YBY = False
                                Exit Do
                            End If
                        End If
                        RsOdst.MoveNext()
                    Loop
                Else
                    RsOdst.MoveFirst()
                    StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                    StatuBeginRecNo = RsOdst.Fields("ITMREC").Value
                End If
                DGd1.Rows.Clear()
                LOdStatuItemShow()
            End If
        Else
            ' Non-status views page by key alone, with no ITMREC check, because each sets a single
            ' index before seeking.
            If TxtR1Show = "ODQTRCD" Then
                Rs2.Requery()
                Rs2.Index = "PINUMBER"
                Rs2.Seek(PageEndItem)
                If Not Rs2.EOF Then
                    PageBeginItem = PageEndItem
                Else
                    PageBeginItem = PageBeginItem
                End If
                DGd1.Rows.Clear()
                PiQtRcdShow()
            End If
            If TxtR1Show = "ODAM" Or TxtR1Show = "QTAM" Then
                Rs1.Requery()
                Rs1.Index = "ITMREC"
                Rs1.Seek(PageEndItem)
                If Not Rs1.EOF Then
                    PageBeginItem = PageEndItem
                Else
                    PageBeginItem = PageBeginItem
                End If
                DGd1.Rows.Clear()
                LodrQtItemShow()
            End If
            ' The ALL view fills DGd9 instead of DGd1 and sets BeginshowAuto to N before
            ' LOdrQtNbrAdd runs.
            If TxtR1Show = "ALL" Then
                RsAuto.Requery()
                RsAuto.Index = "NBR"
                RsAuto.Seek(PageEndItem)
                If Not RsAuto.EOF Then
                    PageBeginItem = PageEndItem
                Else
                    PageBeginItem = PageBeginItem
                End If
                DGd9.Rows.Clear()
                BeginshowAuto = "N"
                LOdrQtNbrAdd()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Leaves a status view for the matching item view, seeks an item in the current view, or moves
    ''' from WKSBASE to an item view after copying field values.
    ''' </summary>
    Private Sub Cmd12_Click1(sender As Object, e As EventArgs) Handles Cmd12.Click
        If TxtR1Show = "QTSTATU" Or TxtR1Show = "ODSTATU" Then
            If TxtROrTextC = "QTSTATU" Then
                ' ExpTableStru.PIQT picks the target view: PI goes to ODAM and QT goes to QTAM.
                If ExpTableStru.PIQT = "PI" Then
                    TxtR1Show = "ODAM"
                End If
                If ExpTableStru.PIQT = "QT" Then
                    TxtR1Show = "QTAM"
                End If
                TxtROrTextC = ""
                ' Setting StatuChkMark to N makes the ODAM/QTAM check further down, which now
                ' matches in this same click, only clear the mark instead of running
                ' LodrQtItmrecSeek.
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
        If TxtR1Show = "ODQTRCD" Then
            RcrdItemSeek()
        End If
        ' This runs after any switch above, since TxtR1Show may have just been changed to ODAM or
        ' QTAM.
        If TxtR1Show = "ODAM" Or TxtR1Show = "QTAM" Then
            If StatuChkMark = "N" Then
                StatuChkMark = ""
            Else
                LodrQtItmrecSeek()
            End If
        End If
        If TxtR1Show = "ALL" Then
            AllItemSeek()
        End If
        ' If ProSinMdl01.Para is neither ODAM nor QTAM, TxtR1Show stays WKSBASE while the copies
        ' below and LodQtTextAdd still run.
        If TxtR1Show = "WKSBASE" Then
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
            ' Copies the Text8x box values into the Text11x, Text12 and Text13 boxes before
            ' LodQtTextAdd reloads.
            Text112.Text = Text80.Text
            Text114.Text = Text82.Text
            Text111.Text = Text88.Text
            Text113.Text = Text82.Text
            Text116.Text = Text84.Text
            Text117.Text = Text85.Text
            Text115.Text = Text87.Text
            Text118.Text = Text818.Text
            Text119.Text = Text819.Text
            Text12.Text = Text822.Text
            Text13.Text = Text823.Text
            LodQtTextAdd()
        End If
    End Sub

    ''' <summary>
    ''' In item views it toggles the sequence-number adjust mode and updates the button caption; in
    ''' status views it rotates the sort index.
    ''' </summary>
    Private Sub Cmd13_Click1(sender As Object, e As EventArgs) Handles Cmd13.Click
        If TxtR1Show = "ODAM" Or TxtR1Show = "QTAM" Then
            ' A VOTP1 value of NOTZERO blocks the mode. The message says this P/I already has
            ' shipment records, so its sequence numbers can no longer change, and the mode is
            ' forced to N.
            If VOTP1 = "NOTZERO" Then
                MsgBox("這張 P/I 已經有出貨紀錄了, 不能變更序號了 !!")
                ChangeItemOrder = "N"
                Cmd13.Text = "不調整序號"
            Else
                If ChangeItemOrder <> "Y" Then
                    ChangeItemOrder = "Y"
                    Cmd13.Text = "調整序號模式"
                Else
                    ChangeItemOrder = "N"
                    Cmd13.Text = "不調整序號"
                End If
            End If
        End If
        ' Both status checks run whatever TxtR1Show holds. The index cycles from OURNB2CSTM to
        ' OURNB2CNTY to OURNB2DATE and back, and any other current index leaves everything
        ' unchanged. NowIndex gets the label of the new order, and IndexName gets the index name
        ' that Cmd11 reapplies after its requery.
        If TxtROrTextC = "QTSTATU" Then
            If RsQtst.Index = "OURNB2CSTM" Then
                NowIndex = "編號-國家-日期"
                IndexField = "OURNB2"
                RsQtst.Requery()
                RsQtst.Index = "OURNB2CNTY"
                IndexName = "OURNB2CNTY"
                LQtStatuItemShow()
            Else
                If RsQtst.Index = "OURNB2CNTY" Then
                    NowIndex = "編號-日期"
                    IndexField = "OURNB2"
                    RsQtst.Requery()
                    RsQtst.Index = "OURNB2DATE"
                    IndexName = "OURNB2DATE"
                    LQtStatuItemShow()
                Else
                    If RsQtst.Index = "OURNB2DATE" Then
                        NowIndex = "編號-客戶-日期"
                        IndexField = "OURNB2"
                        IndexName = "OURNB2CSTM"
                        RsQtst.Requery()
                        RsQtst.Index = "OURNB2CSTM"
                        LQtStatuItemShow()
                    End If
                End If
            End If
        End If
        ' Same index rotation for RsOdst.
        If TxtROrTextC = "ODSTATU" Then
            If RsOdst.Index = "OURNB2CSTM" Then
                NowIndex = "編號-國家-日期"
                IndexField = "OURNB2"
                RsOdst.Requery()
                RsOdst.Index = "OURNB2CNTY"
                IndexName = "OURNB2CNTY"
                LOdStatuItemShow()
            Else
                If RsOdst.Index = "OURNB2CNTY" Then
                    NowIndex = "編號-日期"
                    IndexField = "OURNB2"
                    RsOdst.Requery()
                    RsOdst.Index = "OURNB2DATE"
                    IndexName = "OURNB2DATE"
                    LOdStatuItemShow()
                Else
                    If RsOdst.Index = "OURNB2DATE" Then
                        NowIndex = "編號-客戶-日期"
                        IndexField = "OURNB2"
                        IndexName = "OURNB2CSTM"
                        RsOdst.Requery()
                        RsOdst.Index = "OURNB2CSTM"
                        LOdStatuItemShow()
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Moves back one page by seeking the current start key and walking back up to 15 rows, each
    ''' step making that row the new start. Example: starting at the 10th row, nine steps reach the
    ''' 1st; the tenth step hits BOF, the cursor moves forward again and the first row becomes the
    ''' start. Unlike Cmd11 there is no Requery or index reset, so the recordset's current index is
    ''' used.
    ''' </summary>
    Sub PageUpSub()
        If TxtR1Show = "ODQTRCD" Then
            Rs2.Seek(PageBeginItem)
            ' If the start key is not located, the start stays where it was and a message is
            ' shown; the page is redrawn either way.
            If Not Rs2.EOF Then
                DD = 1
                Do While DD <= 15
                    Rs2.MovePrevious()
                    If Not Rs2.BOF Then
                        PageBeginItem = Rs2.Fields("PINUMBER").Value
                        DD = DD + 1
                    Else
                        ' BOF sits before the first row, so the cursor steps forward onto it
                        ' before the key is read.
                        Rs2.MoveNext()
                        PageBeginItem = Rs2.Fields("PINUMBER").Value
                        DD = 16
                        Exit Do
                    End If
                Loop
            Else
                MsgBox("NOT FOUND, NOT CHANGE !")
                PageBeginItem = PageBeginItem
            End If
            PiQtRcdShow()
        End If
        If TxtR1Show = "ODAM" Or TxtR1Show = "QTAM" Then
            Rs1.Seek(PageBeginItem)
            If Not Rs1.EOF Then
                DD = 1
                Do While DD <= 15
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
            LodrQtItemShow()
        End If
    End Sub
    ''' <summary>
    ''' Moves forward one page by making the last shown key the new start, without the requery and
    ''' index reset that Cmd11 does.
    ''' </summary>
    Sub PageDownSub()
        If TxtR1Show = "ODQTRCD" Then
            Rs2.Seek(PageEndItem)
            If Not Rs2.EOF Then
                PageBeginItem = PageEndItem
            Else
                PageBeginItem = PageBeginItem
            End If
            PiQtRcdShow()
        End If
        If TxtR1Show = "ODAM" Or TxtR1Show = "QTAM" Then
            Rs1.Seek(PageEndItem)
            If Not Rs1.EOF Then
                PageBeginItem = PageEndItem
            Else
                PageBeginItem = PageBeginItem
            End If
            LodrQtItemShow()
        End If
    End Sub

    ''' <summary>
    ''' Routes a seek to the record or item seek routine for the current view; other views do
    ''' nothing.
    ''' </summary>
    Sub SeekItemSub()
        If TxtR1Show = "ODQTRCD" Then
            RcrdItemSeek()
        End If
        If TxtR1Show = "ODAM" Or TxtR1Show = "QTAM" Then
            LodrQtItmrecSeek()
        End If
    End Sub
End Class
