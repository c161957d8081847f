' Pages the ADODB recordset Rs1 through the grid one screen at a time and switches its ordering.
' Paging rests on two bookmarks, each an index key plus an ITMREC value: PageBeginItem/BeginRecNo
' marks where the page to draw starts, and PageEndItem/EndRecNo is the row after which the next
' page starts. Each paging routine requeries, sets Rs1.Index from IndexName, seeks the key, walks
' forward to the row with the matching ITMREC, moves from there to set the new begin bookmark, and
' then redraws through QtOdStaItemShowRt when CaseType is "RT" or QtOdStaItemShow otherwise.
' IndexName and IndexField must therefore name a valid index and its key column before any of
' these run. Grid keys and buttons feed the same routines, and a grid click passes the selected
' row's values on to DoShow10SameNbr.
Imports ADODB
Partial Public Class ExpOdQtStatuChk
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Several rows can share one index key, so the scans match this key together with EndRecNo in
    ''' the ITMREC column to find the exact row after which the next page begins.
    ''' </summary>
    Dim PageEndItem As String
    Dim EndRecNo As Double
    ''' <summary>
    ''' Loop flags for the forward scans, set True before a scan and False when it ends; YBY1 serves
    ''' PageUpSub and YBY the page-down scans.
    ''' </summary>
    Dim YBY, YBY1 As Object

    ''' <summary>
    ''' Does the same steps as PageDownSub, but only in ODSTATU or QTSTATU mode; keep the two in
    ''' step when changing either.
    ''' </summary>
    Private Sub Cmd11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd11.Click

        If Para = "ODSTATU" Or Para = "QTSTATU" Then
            Rs1.Requery()
            Rs1.Index = IndexName
            ' adSeekFirstEQ lands on the first row with this key and leaves EOF true when no row
            ' has it, in which case the page restarts at the first row.
            Rs1.Seek(PageEndItem, SeekEnum.adSeekFirstEQ)

            If Rs1.EOF = False Then
                YBY = True
                ' Example: keys A (ITMREC 1), A (2), B (5) with PageEndItem A and EndRecNo 2. The
                ' seek lands on A/1, which fails the match but keeps the key, so the loop moves
                ' on. A/2 matches, MoveNext reaches B/5, and the next page begins at B, 5.
                Do While YBY
                    If Not Rs1.EOF AndAlso (Rs1.Fields(IndexField).Value = PageEndItem And Rs1.Fields("ITMREC").Value = EndRecNo) Then
                        Rs1.MoveNext()
                        If Rs1.EOF = False Then
                            PageBeginItem = Rs1.Fields(IndexField).Value
                            BeginRecNo = Rs1.Fields("ITMREC").Value
                        Else
                            ' Past the last row, back up three rows so the final page still starts
                            ' inside the data: with rows 1 to N, the page starts at row N-2 (or at
                            ' the first row when there are fewer than three).
                            Rs1.MovePrevious()
                            If Not Rs1.BOF Then Rs1.MovePrevious()
                            If Not Rs1.BOF Then Rs1.MovePrevious()
                            If Rs1.BOF Then Rs1.MoveFirst()

                            PageBeginItem = Rs1.Fields(IndexField).Value
                            BeginRecNo = Rs1.Fields("ITMREC").Value
                        End If
                        YBY = False
                        Exit Do
                    Else
                        ' Running off the rows with this key, or off the end, means the saved
                        ' ITMREC is no longer among them, so the page begins at the first row with
                        ' that key instead.
                        If Rs1.EOF OrElse Rs1.Fields(IndexField).Value <> PageEndItem Then
                            Rs1.Seek(PageEndItem, SeekEnum.adSeekFirstEQ)
                            PageBeginItem = Rs1.Fields(IndexField).Value
                            BeginRecNo = Rs1.Fields("ITMREC").Value
                            YBY = False
                            Exit Do
                        End If
                    End If
                    ' Reached only while the key still matches, so the scan stays inside that
                    ' key's run of rows.
                    Rs1.MoveNext()
                Loop

            Else
                Rs1.MoveFirst()
                PageBeginItem = Rs1.Fields(IndexField).Value
                BeginRecNo = Rs1.Fields("ITMREC").Value
            End If

            If CaseType = "RT" Then
                QtOdStaItemShowRt()
            Else
                QtOdStaItemShow()
            End If


        End If
    End Sub

    ''' <summary>
    ''' Runs AllNbrSeek only in ODSTATU or QTSTATU mode; F2 in the grid reaches the same search
    ''' through SeekItemSub without that mode check.
    ''' </summary>
    Private Sub Cmd12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd12.Click
        If Para = "ODSTATU" Or Para = "QTSTATU" Then
            AllNbrSeek()
        End If
    End Sub

    ''' <summary>
    ''' Cycles the ordering. When a customer or country filter is typed, a customer- or date-ordered
    ''' set moves to OURNBRCNTY and a country-ordered set to OURNBRCSTM. When both boxes are blank,
    ''' the set returns to OURNBRDATE. IndexName is kept equal to Rs1.Index because the paging
    ''' routines reapply IndexName after each Requery.
    ''' </summary>
    Private Sub Cmd13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd13.Click

        If Para = "ODSTATU" Or Para = "QTSTATU" Then
            If Trim(Me.TxtCstm.Text) <> "" Or Trim(Me.TxtCnty.Text) <> "" Then
                ' OURNBRDATE is caught here, so from the date ordering with a filter the next
                ' ordering is by country.
                If Rs1.Index = "OURNBRCSTM" Or Rs1.Index = "OURNBRDATE" Then
                    ' NowIndex gets a text label for the chosen ordering. IndexField stays OURNBR
                    ' in every branch, so the seek key column does not change.
                    NowIndex = "編號-國家-日期"
                    IndexField = "OURNBR"
                    Rs1.Requery()
                    Rs1.Index = "OURNBRCNTY"
                    IndexName = "OURNBRCNTY"

                    If CaseType = "RT" Then
                        QtOdStaItemShowRt()
                    Else
                        QtOdStaItemShow()
                    End If

                ElseIf Rs1.Index = "OURNBRCNTY" Or Rs1.Index = "OURNBRDATE" Then
                    NowIndex = "編號-客戶-日期"
                    IndexField = "OURNBR"
                    IndexName = "OURNBRCSTM"
                    Rs1.Requery()
                    Rs1.Index = "OURNBRCSTM"

                    If CaseType = "RT" Then
                        QtOdStaItemShowRt()
                    Else
                        QtOdStaItemShow()
                    End If
                End If
            Else
                NowIndex = "編號-日期"
                IndexField = "OURNBR"
                Rs1.Requery()
                Rs1.Index = "OURNBRDATE"
                IndexName = "OURNBRDATE"
                If CaseType = "RT" Then
                    QtOdStaItemShowRt()
                Else
                    QtOdStaItemShow()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves the page start back by up to 15 rows. It finds the row matching PageBeginItem and
    ''' BeginRecNo the same way the page-down scan finds its end row, then steps back. Example: a
    ''' page starting at row 20 now starts at row 5. A page starting at row 10 steps back nine
    ''' times, hits BOF, moves forward once, and starts at row 1.
    ''' </summary>
    Sub PageUpSub() '  由下網上翻頁
        Rs1.Requery()
        Rs1.Index = IndexName
        Rs1.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)

        If Rs1.EOF = False Then
            YBY1 = True
            Do While YBY1
                If Not Rs1.EOF AndAlso (Rs1.Fields(IndexField).Value = PageBeginItem And Rs1.Fields("ITMREC").Value = BeginRecNo) Then
                    DD = 1
                    ' DD counts successful steps back. On BOF the cursor is put back on the first
                    ' row and DD is set past 15 so the loop ends.
                    Do While DD <= 15
                        Rs1.MovePrevious()
                        If Rs1.BOF = False Then
                            PageBeginItem = Rs1.Fields(IndexField).Value
                            DD = DD + 1
                        Else
                            Rs1.MoveNext()
                            PageBeginItem = Rs1.Fields(IndexField).Value
                            DD = 16
                            Exit Do
                        End If
                    Loop
                    PageBeginItem = Rs1.Fields(IndexField).Value
                    BeginRecNo = Rs1.Fields("ITMREC").Value
                    YBY1 = False
                    Exit Do
                Else
                    ' When the saved ITMREC is not found among the rows with this key, the step
                    ' back starts from the first row with that key.
                    If Rs1.EOF OrElse Rs1.Fields(IndexField).Value <> PageBeginItem Then
                        Rs1.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
                        DD = 1
                        Do While DD <= 15
                            Rs1.MovePrevious()
                            If Rs1.BOF = False Then
                                PageBeginItem = Rs1.Fields(IndexField).Value
                                DD = DD + 1
                            Else
                                Rs1.MoveNext()
                                PageBeginItem = Rs1.Fields(IndexField).Value
                                DD = 16
                                Exit Do
                            End If
                        Loop
                        PageBeginItem = Rs1.Fields(IndexField).Value
                        BeginRecNo = Rs1.Fields("ITMREC").Value
                        YBY1 = False
                        Exit Do
                    End If
                End If
                Rs1.MoveNext()
            Loop

        Else
            ' No row has the key, so the page start falls back to the first row.
            Rs1.MoveFirst()
            PageBeginItem = Rs1.Fields(IndexField).Value
            BeginRecNo = Rs1.Fields("ITMREC").Value
        End If

        If CaseType = "RT" Then
            QtOdStaItemShowRt()
        Else
            QtOdStaItemShow()
        End If


    End Sub

    ''' <summary>
    ''' The next page begins just after the saved end row. When that row is the last one, the start
    ''' backs up as described in Cmd11_Click.
    ''' </summary>
    Sub PageDownSub() '    由上往下翻頁
        Rs1.Requery()
        Rs1.Index = IndexName
        Rs1.Seek(PageEndItem, SeekEnum.adSeekFirstEQ)

        If Rs1.EOF = False Then
            YBY = True
            Do While YBY
                If Not Rs1.EOF AndAlso (Rs1.Fields(IndexField).Value = PageEndItem And Rs1.Fields("ITMREC").Value = EndRecNo) Then
                    Rs1.MoveNext()
                    If Rs1.EOF = False Then
                        PageBeginItem = Rs1.Fields(IndexField).Value
                        BeginRecNo = Rs1.Fields("ITMREC").Value
                    Else
                        Rs1.MovePrevious()
                        If Not Rs1.BOF Then Rs1.MovePrevious()
                        If Not Rs1.BOF Then Rs1.MovePrevious()
                        If Rs1.BOF Then Rs1.MoveFirst()
                        PageBeginItem = Rs1.Fields(IndexField).Value
                        BeginRecNo = Rs1.Fields("ITMREC").Value
                    End If
                    YBY = False
                    Exit Do
                Else
                    If Rs1.EOF OrElse Rs1.Fields(IndexField).Value <> PageEndItem Then
                        Rs1.Seek(PageEndItem, SeekEnum.adSeekFirstEQ)
                        PageBeginItem = Rs1.Fields(IndexField).Value
                        BeginRecNo = Rs1.Fields("ITMREC").Value
                        YBY = False
                        Exit Do
                    End If
                End If
                Rs1.MoveNext()
            Loop

        Else
            Rs1.MoveFirst()
            PageBeginItem = Rs1.Fields(IndexField).Value
            BeginRecNo = Rs1.Fields("ITMREC").Value
        End If

        If CaseType = "RT" Then
            QtOdStaItemShowRt()
        Else
            QtOdStaItemShow()
        End If


    End Sub

    Sub SeekItemSub()
        AllNbrSeek()
    End Sub

    Private Sub DGd1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGd1.KeyDown
        ' PageDown, PageUp and F2 call the paging and search routines directly, without the Para
        ' check the buttons make.
        If e.KeyCode = Keys.PageDown Then PageDownSub()
        If e.KeyCode = Keys.PageUp Then PageUpSub()
        If e.KeyCode = Keys.F2 Then SeekItemSub()
    End Sub

    Private Sub DGd1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGd1.MouseEnter
    End Sub


    Private Sub DGd1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DGd1.MouseMove

    End Sub


    ''' <summary>
    ''' Takes column 0 of the clicked row as the number, and columns 14 and 13 with their text
    ''' prefixes into MON10 and MON09. The number is also copied into MON, so all these values are
    ''' set before DoShow10SameNbr runs.
    ''' </summary>
    Private Sub DGd1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DGd1.Click
        TxtNbr0.Text = DGd1.Item(0, DGd1.CurrentRow.Index).Value
        MON10 = "客:" & DGd1.Item(14, DGd1.CurrentRow.Index).Value
        MON09 = "工:" & DGd1.Item(13, DGd1.CurrentRow.Index).Value
        MON = TxtNbr0.Text
        DoShow10SameNbr()
    End Sub

    Private Sub DGd1_CellMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DGd1.CellMouseMove
    End Sub


End Class
