' Shows records from the shared ADODB recordset Rs2 in the grid DGd2, fifteen at a time, and lets
' the user page up, page down, jump to a typed key or pick a row. PiQtRcdShow is the one redraw
' routine. Each handler first moves the page start BgnItemRs2, which is a PINUMBER key, and then
' calls it. PiQtRcdShow also saves the last key it showed in EndItemRs2 for the next page-down.
' All positioning uses Rs2.Seek on the PINUMBER index, so Rs2 must be open with that index before
' any of this runs. Clicking a row sets PINO and the recordset position to that row's key and then
' either redraws or calls PiQtRcdSeek.
Imports ADODB
Partial Public Class PkStmOneScreen2RT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the whole screen and grid from the current page start. It lays out the toolbar row
    ''' and the grid, puts Rs2 at BgnItemRs2, then reads fifteen records in a row through
    ''' FieldValueAdd. After each call it takes a snapshot of Txt0 to Txt16, and the fifteen
    ''' snapshots become the grid rows. Callers change BgnItemRs2, or set BeginShowRs2 to "Y",
    ''' before calling.
    ''' </summary>
    Public Sub PiQtRcdShow()
        BtnVideo1.Visible = False

        Me.Visible = True
        Me.Top = 0
        Me.Left = 0
        ' ScrRate scales vertical sizes and ScrRate2 scales horizontal ones, so every height below
        ' is multiplied by ScrRate and every width by ScrRate2.
        Me.Height = ScrRate * 8000
        Me.Width = ScrRate2 * 9600
        PanelRs5Pi.Visible = False
        PanelRs1Pk.Visible = False
        ' Only this panel is shown; the other two panels are hidden so they do not overlap it.
        PanelRs2Pirc.Visible = True
        PanelRs2Pirc.AutoScroll = True
        PanelRs2Pirc.AutoSize = True
        ' Places the panel just below BtnMainPi, with a gap of 50 scaled units.
        PanelRs2Pirc.Top = BtnMainPi.Top + BtnMainPi.Height + ScrRate * 50
        PanelRs2Pirc.Left = Me.Left

        ' The grid must be emptied first because the rows are added with Rows.Add further down;
        ' without this, each redraw would stack another fifteen rows under the old ones.
        DGd2.Rows.Clear()

        '===================================
        BtnRs2Up.Visible = True
        ' The toolbar controls share the panel's top and are chained left to right, each Left
        ' being the previous control's Left plus its Width: 800 + 800 + 1500 + 1500 + 2500 = 7100
        ' scaled units, within the 9600-unit form width.
        BtnRs2Up.Top = PanelRs2Pirc.Top
        BtnRs2Up.Left = PanelRs2Pirc.Left
        BtnRs2Up.Height = ScrRate * 250
        BtnRs2Up.Width = ScrRate2 * 800
        BtnRs2Up.Text = "上一頁 "
        '===================================
        BtnRs2Down.Visible = True
        BtnRs2Down.Top = PanelRs2Pirc.Top
        BtnRs2Down.Left = BtnRs2Up.Left + BtnRs2Up.Width
        BtnRs2Down.Height = ScrRate * 250
        BtnRs2Down.Width = ScrRate2 * 800
        BtnRs2Down.Text = "下一頁 "
        '===================================
        LabelRs2Seek.Visible = True
        LabelRs2Seek.AutoEllipsis = True
        LabelRs2Seek.AutoSize = False
        LabelRs2Seek.TextAlign = ContentAlignment.MiddleRight
        LabelRs2Seek.BorderStyle = BorderStyle.FixedSingle
        LabelRs2Seek.BackColor = Color.White
        LabelRs2Seek.ForeColor = Color.Blue
        LabelRs2Seek.Top = PanelRs2Pirc.Top
        LabelRs2Seek.Left = BtnRs2Down.Left + BtnRs2Down.Width
        LabelRs2Seek.Height = ScrRate * 250
        LabelRs2Seek.Width = ScrRate2 * 1500
        LabelRs2Seek.Text = "輸某一PI號碼搜尋->"
        '===================================
        TextRs2Seek.Visible = True
        TextRs2Seek.Top = PanelRs2Pirc.Top
        TextRs2Seek.Left = LabelRs2Seek.Left + LabelRs2Seek.Width
        TextRs2Seek.Width = ScrRate2 * 1500
        TextRs2Seek.Height = ScrRate * 250
        ' Clears the box only when its text is still the control's own name, so a key the user
        ' typed earlier survives a redraw.
        If Trim(TextRs2Seek.Text) = "TextRs2Seek" Then TextRs2Seek.Text = ""
        ' Typed search keys are capped at fourteen characters.
        TextRs2Seek.MaxLength = 14
        '===================================
        LabelRs2Exp.Visible = True
        LabelRs2Exp.AutoEllipsis = True
        LabelRs2Exp.AutoSize = False
        LabelRs2Exp.TextAlign = ContentAlignment.MiddleLeft
        LabelRs2Exp.BorderStyle = BorderStyle.FixedSingle
        LabelRs2Exp.BackColor = Color.White
        LabelRs2Exp.ForeColor = Color.DeepPink
        LabelRs2Exp.Top = PanelRs2Pirc.Top
        LabelRs2Exp.Left = TextRs2Seek.Left + TextRs2Seek.Width
        LabelRs2Exp.Height = ScrRate * 250
        LabelRs2Exp.Width = ScrRate2 * 2500
        LabelRs2Exp.Text = "找到P/I後請在下面的訂單編號處點一下, 然後去選要做哪一批的裝箱單 !"

        DGd2.Visible = True
        ' The grid height is split into sixteen equal slots, one for the header and one for each
        ' of the fifteen rows.
        DGd2.Height = ScrRate * 4500
        DGd2.Width = Me.Width - 20
        DGd2.Top = BtnRs2Up.Top + BtnRs2Up.Height
        DGd2.Left = PanelRs2Pirc.Left + 10
        ' Seventeen columns match the seventeen values in each row array P0 to P14 built below;
        ' only the first fourteen get header names and the first fifteen are made read-only.
        DGd2.ColumnCount = 17
        DGd2.ColumnHeadersVisible = True
        DGd2.AllowUserToAddRows = False '增加空白一列 
        DGd2.AllowUserToDeleteRows = False '刪除空白一列 
        ' The header takes one sixteenth of the grid height; with ScrRate = 1 that is 4500 / 16 =
        ' 281.25, stored as 281.
        DGd2.ColumnHeadersHeight = DGd2.Height / 16

        DGd2.Columns(0).Name = "訂單編號"
        DGd2.Columns(1).Name = "客戶訂單號"
        DGd2.Columns(2).Name = "發文日期"
        DGd2.Columns(3).Name = "客戶簡名"
        DGd2.Columns(4).Name = "國家代碼"
        DGd2.Columns(5).Name = "交貨條件"
        DGd2.Columns(6).Name = "幣別"
        DGd2.Columns(7).Name = "匯率"
        DGd2.Columns(8).Name = "利計"
        DGd2.Columns(9).Name = "小數"
        DGd2.Columns(10).Name = "下單"
        DGd2.Columns(11).Name = "客戶全名"
        DGd2.Columns(12).Name = "地址"
        DGd2.Columns(13).Name = "城市國家"
        DGd2.Columns(0).ReadOnly = True
        DGd2.Columns(1).ReadOnly = True
        DGd2.Columns(2).ReadOnly = True
        DGd2.Columns(3).ReadOnly = True
        DGd2.Columns(4).ReadOnly = True
        DGd2.Columns(5).ReadOnly = True
        DGd2.Columns(6).ReadOnly = True
        DGd2.Columns(7).ReadOnly = True
        DGd2.Columns(8).ReadOnly = True
        DGd2.Columns(9).ReadOnly = True
        DGd2.Columns(10).ReadOnly = True
        DGd2.Columns(11).ReadOnly = True
        DGd2.Columns(12).ReadOnly = True
        DGd2.Columns(13).ReadOnly = True
        DGd2.Columns(14).ReadOnly = True

        ' Picks the page start. On the first showing (BeginShowRs2 = "Y") it is the first record,
        ' and the flag is cleared so later redraws keep the user's place. Otherwise the saved key
        ' is sought again, and the start falls back to the first record if the seek fails.
        If BeginShowRs2 = "Y" Then
            Rs2.MoveFirst()
            BgnItemRs2 = Rs2.Fields("PINUMBER").Value
            BeginShowRs2 = "N"
        Else
            Rs2.Seek(BgnItemRs2, SeekEnum.adSeekFirstEQ)
            If Rs2.EOF = False Then
                BgnItemRs2 = Rs2.Fields("PINUMBER").Value
            Else
                Rs2.MoveFirst()
                BgnItemRs2 = Rs2.Fields("PINUMBER").Value
            End If
        End If
        ' The index is set again after Requery and before the Seek, so the cursor lands on the
        ' page start under PINUMBER order.
        Rs2.Requery()
        Rs2.Index = "PINUMBER"
        Rs2.Seek(BgnItemRs2, SeekEnum.adSeekFirstEQ)
        ' GG is "1" when the cursor is on a record it has just reached and "0" when a move ran
        ' past the end and had to step back onto the last record. It is set just before every
        ' FieldValueAdd call.
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        ' Each Pn captures the seventeen text boxes right after the FieldValueAdd call before it,
        ' so every block keeps the same order: move, set GG, FieldValueAdd, snapshot.
        Dim P0 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' Each block below advances one record. Once MoveNext hits EOF, MovePrevious goes back to
        ' the last record, so if only 10 records remain, slots 11 to 15 are all built from that
        ' last record with GG = "0".
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim P1 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim P2 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim P3 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim P4 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim P5 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim P6 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim P7 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim P8 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim P9 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim P10 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim P11 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim P12 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim P13 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        ' The fifteenth record's key is kept in EndItemRs2, and BtnRs2Down_Click starts the next
        ' page at it; when the data ran out early, it is the last record's key instead.
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
            EndItemRs2 = Rs2.Fields("PINUMBER").Value
        Else
            Rs2.MovePrevious()
            EndItemRs2 = Rs2.Fields("PINUMBER").Value
            GG = "0"
            FieldValueAdd()
        End If
        Dim P14 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '*********************************
        Dim xx = New Object() {P0, P1, P2, P3, P4, P5, P6, P7, P8, P9, P10, P11, P12, P13, P14}

        For Each Row As String() In xx
            DGd2.Rows.Add(Row)
        Next
        ' Each of the fifteen rows gets one sixteenth of the grid height, the same as the header,
        ' filling the sixteen slots the height was divided into.
        Dim dgr0 As DataGridViewRow = DGd2.Rows(0) : dgr0.Height = DGd2.Height / 16
        Dim dgr1 As DataGridViewRow = DGd2.Rows(1) : dgr1.Height = DGd2.Height / 16
        Dim dgr2 As DataGridViewRow = DGd2.Rows(2) : dgr2.Height = DGd2.Height / 16
        Dim dgr3 As DataGridViewRow = DGd2.Rows(3) : dgr3.Height = DGd2.Height / 16
        Dim dgr4 As DataGridViewRow = DGd2.Rows(4) : dgr4.Height = DGd2.Height / 16
        Dim dgr5 As DataGridViewRow = DGd2.Rows(5) : dgr5.Height = DGd2.Height / 16
        Dim dgr6 As DataGridViewRow = DGd2.Rows(6) : dgr6.Height = DGd2.Height / 16
        Dim dgr7 As DataGridViewRow = DGd2.Rows(7) : dgr7.Height = DGd2.Height / 16
        Dim dgr8 As DataGridViewRow = DGd2.Rows(8) : dgr8.Height = DGd2.Height / 16
        Dim dgr9 As DataGridViewRow = DGd2.Rows(9) : dgr9.Height = DGd2.Height / 16
        Dim dgr10 As DataGridViewRow = DGd2.Rows(10) : dgr10.Height = DGd2.Height / 16
        Dim dgr11 As DataGridViewRow = DGd2.Rows(11) : dgr11.Height = DGd2.Height / 16
        Dim dgr12 As DataGridViewRow = DGd2.Rows(12) : dgr12.Height = DGd2.Height / 16
        Dim dgr13 As DataGridViewRow = DGd2.Rows(13) : dgr13.Height = DGd2.Height / 16
        Dim dgr14 As DataGridViewRow = DGd2.Rows(14) : dgr14.Height = DGd2.Height / 16
        ' Column widths are fitted to all cell contents after the rows are in.
        DGd2.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells) '自動調整
    End Sub

    ''' <summary>
    ''' Pages back fifteen records: from the current page start it calls MovePrevious up to fifteen
    ''' times, updating BgnItemRs2 at each step. Starting at the 20th record gives the 5th. Starting
    ''' at the 8th reaches the 1st after seven steps; the eighth step hits BOF, MoveNext returns to
    ''' the first record and the loop stops.
    ''' </summary>
    Private Sub BtnRs2Up_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRs2Up.Click
        Rs2.Seek(BgnItemRs2, SeekEnum.adSeekFirstEQ)
        If Rs2.EOF = False Then
            DD = 1
            While DD <= 15
                Rs2.MovePrevious()
                If Rs2.BOF = False Then
                    BgnItemRs2 = Rs2.Fields("PINUMBER").Value
                    DD = DD + 1
                Else
                    Rs2.MoveNext()
                    BgnItemRs2 = Rs2.Fields("PINUMBER").Value
                    ' Exit While leaves the loop at once; setting DD to 16 alone would also end it
                    ' at the next test.
                    DD = 16
                    Exit While
                End If
            End While
        Else
            ' If the current start key cannot be found, the start is left as it is and the same
            ' page is drawn again.
            MsgBox("NOT FOUND, NOT CHANGE !")
            BgnItemRs2 = BgnItemRs2
        End If

        DGd2.Rows.Clear()
        PiQtRcdShow()
    End Sub

    ''' <summary>
    ''' Pages forward by starting the new page at the last key of the current one, so that record
    ''' appears on both pages: a page showing records 1 to 15 is followed by 15 to 29. At the end of
    ''' the data, EndItemRs2 is the last record, so the next page starts there.
    ''' </summary>
    Private Sub BtnRs2Down_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRs2Down.Click
        Rs2.Seek(EndItemRs2, SeekEnum.adSeekFirstEQ)
        If Rs2.EOF = False Then
            BgnItemRs2 = EndItemRs2
        Else
            ' If EndItemRs2 cannot be found, the page start is kept and the same page is redrawn.
            BgnItemRs2 = BgnItemRs2
        End If
        PiQtRcdShow()
    End Sub

    ''' <summary>
    ''' Enter or PageDown with a non-blank key moves the page start to the typed PI number. If there
    ''' is no exact match, it goes to the nearest neighbour in PINUMBER order. A blank box does
    ''' nothing.
    ''' </summary>
    Private Sub TextRs2Seek_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextRs2Seek.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.PageDown Then
            If Trim(TextRs2Seek.Text) <> "" Then
                Rs2.Requery()
                Rs2.Index = "PINUMBER"
                ' The first try is an exact match on the trimmed text.
                Rs2.Seek(Trim(TextRs2Seek.Text), SeekEnum.adSeekFirstEQ)
                If Rs2.EOF = False Then
                    BgnItemRs2 = Rs2.Fields("PINUMBER").Value
                Else
                    Rs2.Requery()
                    Rs2.Index = "PINUMBER"
                    ' With no exact match, adSeekBeforeEQ lands on the last key below the text and
                    ' MoveNext steps to the first key above it. With keys A100 and A200, typing
                    ' A150 lands on A100 and starts the page at A200. Typing A300 lands on A200,
                    ' MoveNext hits EOF, message [2] is shown and the start is unchanged.
                    Rs2.Seek(Trim(TextRs2Seek.Text), SeekEnum.adSeekBeforeEQ)
                    If Rs2.EOF = False Then
                        Rs2.MoveNext()
                        If Rs2.EOF = False Then
                            BgnItemRs2 = Rs2.Fields("PINUMBER").Value
                        Else
                            MsgBox("找不到此種系列的編號 [2] ! 請再試別的 !! ")
                            BgnItemRs2 = BgnItemRs2
                        End If
                    Else
                        Rs2.Requery()
                        Rs2.Index = "PINUMBER"
                        ' When no key is below the text, adSeekAfterEQ lands on the first key
                        ' above it; MovePrevious then hits BOF and MoveNext returns to that key,
                        ' so typing A050 starts at A100. Message [1] appears only when neither
                        ' seek finds a record.
                        Rs2.Seek(Trim(TextRs2Seek.Text), SeekEnum.adSeekAfterEQ)
                        If Rs2.EOF = False Then
                            Rs2.MovePrevious()
                            If Rs2.BOF = False Then
                                BgnItemRs2 = Rs2.Fields("PINUMBER").Value
                            Else
                                Rs2.MoveNext()
                                BgnItemRs2 = Rs2.Fields("PINUMBER").Value
                            End If
                        Else
                            MsgBox("找不到此種系列的編號 [1] ! 請再試別的 !! ")
                        End If
                    End If
                End If
                ' The page is redrawn after every non-blank search, including failed ones, which
                ' show the unchanged start.
                PiQtRcdShow()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clicking a row acts on the record whose key is in that row's first column.
    ''' </summary>
    Private Sub DGd2_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DGd2.MouseClick
        If DGd2.CurrentRow Is Nothing Then Exit Sub
        ' The key is copied into the search box as well, so it stays visible there after the grid
        ' is redrawn.
        TextRs2Seek.Text = DGd2.Item(0, DGd2.CurrentRow.Index).Value
        If Trim(TextRs2Seek.Text) <> "" Then
            DGd2.Rows.Clear()

            ' PINO keeps the trimmed key, while the Seek below uses the box text as it stands.
            PINO = Trim(TextRs2Seek.Text)
            ' The rows were cleared just above; if this seek finds no record, nothing in this
            ' handler refills the grid.
            Rs2.Seek(TextRs2Seek.Text, SeekEnum.adSeekFirstEQ)
            If Rs2.EOF = False Then
                ' For the ELLEVAN setup, the ordered check is skipped and any invoice goes on to
                ' PiQtRcdSeek.
                If CaseType <> "ELLEVAN" Then
                    ' A record whose trimmed PUMRK is not "P" shows the message and redraws the
                    ' list starting at that record, so the clicked row becomes the top row. Apart
                    ' from the ELLEVAN case, only "P" records reach PiQtRcdSeek.
                    If Trim(Rs2.Fields("PUMRK").Value) <> "P" Then
                        MsgBox("此張 P/I 還沒下單 !!")
                        BgnItemRs2 = Rs2.Fields("PINUMBER").Value
                        PiQtRcdShow()
                    Else
                        PiQtRcdSeek()
                    End If
                Else
                    PiQtRcdSeek()
                End If
            End If
        End If
    End Sub

End Class
