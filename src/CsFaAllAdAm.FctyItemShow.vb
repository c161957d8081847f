' FctyItemShow fills the grid DGd1 with one page of 15 records from the recordset Rs1, starting at
' the key held in PageBeginItem, and stores the key of the page's last row in PageEndItem so other
' code can page forward and back. When Rs1 is empty, it switches to add mode and calls FctyNbrAdd
' instead. Para2 is the mode code: it decides which buttons and instruction texts appear. For each
' record, FieldValueAdd is called, and then Txt0 to Txt16 are copied into a row array, so the grid
' shows whatever that call left in those boxes. AllNbrSeek and AllDataNbrSeek only lay out a
' prompt label and the TxtNbr1 input box for a key search; the wording depends on IndexField.
Partial Public Class CsFaAllAdAm
    Inherits System.Windows.Forms.Form

    Public Sub FctyItemShow()
        ' With no records there is nothing to page through, so Para2 becomes "AD", MONBR and MODS1
        ' to MODS10 are blanked, and FctyNbrAdd takes over; nothing below runs in this case.
        If Rs1.RecordCount = 0 Then
            MsgBox("資料庫沒有資料 ! 請先加資料 !!!")
            Para2 = "AD"
            MONBR = ""
            MODS1 = ""
            MODS2 = ""
            MODS3 = ""
            MODS4 = ""
            MODS5 = ""
            MODS6 = ""
            MODS7 = ""
            MODS8 = ""
            MODS9 = ""
            MODS10 = ""
            FctyNbrAdd()
        Else
            ' ControlHide runs before the new layout, and the old rows are cleared so a previous
            ' page never stays in the grid.
            ControlHide()
            DGd1.Rows.Clear()
            ' The return button appears only for the modes AM, CK, DL, CP and PR; any other Para2
            ' value leaves it as ControlHide left it.
            If Para2 = "AM" Or Para2 = "CK" Or Para2 = "DL" Or Para2 = "CP" Or Para2 = "PR" Then
                CmdReturn0.Visible = True
                ' Every position is scaled by ScrRate for vertical values and ScrRate2 for
                ' horizontal values; for example, if ScrRate were 0.1, Top would be 600 pixels.
                CmdReturn0.Top = ScrRate * 6000
                CmdReturn0.Left = ScrRate2 * 8500
                CmdReturn0.Height = ScrRate * 500
                CmdReturn0.Width = ScrRate2 * 1100
                CmdReturn0.Text = "結束"
            End If
            If Para2 = "PR" Then
                ' The print button appears only in PR mode and sits 400 scaled units below the
                ' return button.
                CmdPrtA.Visible = True
                CmdPrtA.Top = ScrRate * 6400
                CmdPrtA.Left = ScrRate2 * 7600
                CmdPrtA.Height = ScrRate * 500
                CmdPrtA.Width = ScrRate2 * 2000
                CmdPrtA.Text = "選好後點此印表"
            End If
            ' The three instruction labels are found by name, so renaming LblExp0 to LblExp2
            ' breaks this lookup at run time; each label is 300 units below the previous one, so
            ' LblExp2 sits at ScrRate * 6600.
            For i As Integer = 0 To 2
                Controls("LblExp" & i).Visible = True
                Controls("LblExp" & i).Top = ScrRate * 6000 + ScrRate * 300 * i
                Controls("LblExp" & i).Left = ScrRate2 * 500
                Controls("LblExp" & i).Height = ScrRate * 300
                Controls("LblExp" & i).Width = ScrRate2 * 8500
            Next
            ' CK shares the edit-mode wording of AM; each later block replaces all three texts for
            ' its own mode.
            If Para2 = "AM" Or Para2 = "CK" Then
                LblExp0.Text = "1. 你要修改那一筆, 就將滑鼠移到那筆資料, 點一下 !!!!"
                LblExp1.Text = "2. 如果這些資料都不是你想要改的資料, 可點選上面的按紐去找 !!!!"
                LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
            End If
            If Para2 = "DL" Then
                LblExp0.Text = "1. 你要刪除那一筆, 就將滑鼠移到那筆資料, 點一下 !!!!"
                LblExp1.Text = "2. 如果這些資料都不是你想要刪的資料, 可點選上面的按紐去找 !!!!"
                LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
            End If
            If Para2 = "PR" Then
                LblExp0.Text = "1. 你要印那一筆, 就將滑鼠移到那筆資料, 點一下 !!!!"
                LblExp1.Text = "2. 如果這些資料都不是你想要印的資料, 可點選上面的按紐去找 !!!!"
                LblExp2.Text = "3. 如要列印資料, 請點右邊 [印表] 按紐, !!"
            End If
            ' CP mode tells the user to pick the record to copy from.
            If Para2 = "CP" Or Para2 = "CP" Then
                LblExp0.Text = "1. 你要用那一筆來複製, 就將滑鼠移到那筆資料, 點一下 !!!!"
                LblExp1.Text = "2. 如果這些資料都不是你想要的資料, 可點選上面的按紐去找 !!!!"
                LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
            End If
            ' Cmd10 to Cmd13 form one row of equal buttons, each 2400 units wide, so Cmd13 starts
            ' at ScrRate2 * 7200.
            For i As Integer = 0 To 3
                Controls("Cmd1" & i).Visible = True
                Controls("Cmd1" & i).Top = ScrRate * 700
                Controls("Cmd1" & i).Left = ScrRate2 * 0 + ScrRate2 * i * 2400
                Controls("Cmd1" & i).Height = ScrRate * 500
                Controls("Cmd1" & i).Width = ScrRate2 * 2400
            Next
            Cmd10.Text = "上一頁 "
            Cmd11.Text = "下一頁 "
            Cmd12.Text = "輸某一編號搜尋 "
            ' The sort button's caption shows the current ordering taken from NowIndex.
            Cmd13.Text = "現在依[" & NowIndex & "]排序"
            DGd1.Visible = True
            DGd1.Height = ScrRate * 4050
            DGd1.Width = Me.ClientSize.Width - 20
            ' The grid starts directly below the button row and fills the client width minus a
            ' 20-pixel margin.
            DGd1.Top = Cmd10.Top + Cmd10.Height
            DGd1.Left = 20
            ' The 17 columns match the 17 text boxes Txt0 to Txt16 copied into each row; columns 8
            ' to 16 have blank headers.
            DGd1.ColumnCount = 17
            DGd1.ColumnHeadersVisible = True
            DGd1.AllowUserToAddRows = False
            DGd1.AllowUserToDeleteRows = False
            DGd1.Columns(0).Name = "原廠編號"
            DGd1.Columns(1).Name = "公司編號"
            DGd1.Columns(2).Name = "工廠編號"
            DGd1.Columns(3).Name = "品名"
            DGd1.Columns(4).Name = "報價"
            DGd1.Columns(5).Name = "報價日"
            DGd1.Columns(6).Name = "幣別"
            DGd1.Columns(7).Name = "材積種類"
            DGd1.Columns(8).Name = ""
            DGd1.Columns(9).Name = ""
            DGd1.Columns(10).Name = ""
            DGd1.Columns(11).Name = ""
            DGd1.Columns(12).Name = ""
            DGd1.Columns(13).Name = ""
            DGd1.Columns(14).Name = ""
            DGd1.Columns(15).Name = ""
            DGd1.Columns(16).Name = ""
            CC = 1
            ' On the first display, paging starts at the first record in index order and its key
            ' becomes PageBeginItem; setting BeginShow to "N" makes later calls reuse
            ' PageBeginItem. The key is read from the field that has the same name as the current
            ' index.
            If BeginShow = "Y" Then
                Rs1.MoveFirst()
                PageBeginItem = Rs1.Fields(Rs1.Index).Value
                BeginShow = "N"
            Else
                ' If the saved start key is not found, the seek leaves Rs1 at EOF, and the page
                ' falls back to the first record.
                Rs1.Seek(PageBeginItem, ADODB.SeekEnum.adSeekFirstEQ)
                If Not Rs1.EOF Then
                    PageBeginItem = Rs1.Fields(Rs1.Index).Value
                Else
                    Rs1.MoveFirst()
                    PageBeginItem = Rs1.Fields(Rs1.Index).Value
                End If
            End If
            ' Only the current record is checked: a null field of type code 202 becomes an empty
            ' string, any other null field becomes 0, and each change is written at once with
            ' Update.
            For i As Integer = 0 To Rs1.Fields.Count - 1
                If IsDBNull(Rs1.Fields(i).Value) Then
                    If Rs1.Fields(i).Type = 202 Then
                        Rs1.Fields(i).Value = ""
                    Else
                        Rs1.Fields(i).Value = 0
                    End If
                    Rs1.Update()
                End If
            Next
            ' Requery reloads the recordset after those writes. The index is then reassigned:
            ' OURNBR and FCTYNBR are kept, and any other index becomes NBR. The cursor no longer
            ' sits on the start record afterwards, so it is sought again below.
            Rs1.Requery()
            If Rs1.Index = "OURNBR" Then
                Rs1.Index = "OURNBR"
            Else
                If Rs1.Index = "FCTYNBR" Then
                    Rs1.Index = "FCTYNBR"
                Else
                    Rs1.Index = "NBR"
                End If
            End If
            Rs1.Seek(PageBeginItem, ADODB.SeekEnum.adSeekFirstEQ)
            ' When the seek fails, MovePrevious from EOF lands on the last record, and GG is set
            ' to "0" instead of "1" before loading it.
            If Not Rs1.EOF Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs1.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If
            ' The text boxes are snapshotted right after FieldValueAdd, so each array holds one
            ' record's display values in column order.
            Dim Ary0 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            ' Each step moves to the next record; at EOF it steps back and reloads the last
            ' record. When fewer than 15 records remain, the last one repeats: starting three
            ' records from the end gives three distinct rows, then rows 3 to 14 all show the final
            ' record.
            Rs1.MoveNext()
            If Not Rs1.EOF Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs1.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If
            Dim Ary1 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            Rs1.MoveNext()
            If Not Rs1.EOF Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs1.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If
            Dim Ary2 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            Rs1.MoveNext()
            If Not Rs1.EOF Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs1.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If
            Dim Ary3 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            Rs1.MoveNext()
            If Not Rs1.EOF Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs1.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If
            Dim Ary4 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            Rs1.MoveNext()
            If Not Rs1.EOF Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs1.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If
            Dim Ary5 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            Rs1.MoveNext()
            If Not Rs1.EOF Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs1.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If
            Dim Ary6 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            Rs1.MoveNext()
            If Not Rs1.EOF Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs1.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If
            Dim Ary7 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            Rs1.MoveNext()
            If Not Rs1.EOF Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs1.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If
            Dim Ary8 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            Rs1.MoveNext()
            If Not Rs1.EOF Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs1.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If
            Dim Ary9 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            Rs1.MoveNext()
            If Not Rs1.EOF Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs1.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If
            Dim Ary10 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            Rs1.MoveNext()
            If Not Rs1.EOF Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs1.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If
            Dim Ary11 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            Rs1.MoveNext()
            If Not Rs1.EOF Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs1.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If
            Dim Ary12 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            Rs1.MoveNext()
            If Not Rs1.EOF Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs1.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If
            Dim Ary13 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            ' The fifteenth row's key, or the last record's key if the data ran out, becomes
            ' PageEndItem for the next-page step.
            Rs1.MoveNext()
            If Not Rs1.EOF Then
                GG = "1"
                FieldValueAdd()
                PageEndItem = Rs1.Fields(Rs1.Index).Value
            Else
                Rs1.MovePrevious()
                PageEndItem = Rs1.Fields(Rs1.Index).Value
                GG = "0"
                FieldValueAdd()
            End If
            Dim Ary14 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            ' The rows are added in reading order, so grid row 0 is the PageBeginItem record.
            For Each Ary As String() In {Ary0, Ary1, Ary2, Ary3, Ary4, Ary5, Ary6, Ary7, Ary8, Ary9, Ary10, Ary11, Ary12, Ary13, Ary14}
                DGd1.Rows.Add(Ary)
            Next
            ' Each of the 15 rows gets one fifteenth of the grid height; for example, a grid 405
            ' pixels high gives rows 27 pixels high, so the page fills the grid without scrolling.
            Dim drow As System.Windows.Forms.DataGridViewRow = DGd1.Rows(0)
            drow.Height = DGd1.Height / 15
            Dim drow1 As System.Windows.Forms.DataGridViewRow = DGd1.Rows(1)
            drow1.Height = DGd1.Height / 15
            Dim drow2 As System.Windows.Forms.DataGridViewRow = DGd1.Rows(2)
            drow2.Height = DGd1.Height / 15
            Dim drow3 As System.Windows.Forms.DataGridViewRow = DGd1.Rows(3)
            drow3.Height = DGd1.Height / 15
            Dim drow4 As System.Windows.Forms.DataGridViewRow = DGd1.Rows(4)
            drow4.Height = DGd1.Height / 15
            Dim drow5 As System.Windows.Forms.DataGridViewRow = DGd1.Rows(5)
            drow5.Height = DGd1.Height / 15
            Dim drow6 As System.Windows.Forms.DataGridViewRow = DGd1.Rows(6)
            drow6.Height = DGd1.Height / 15
            Dim drow7 As System.Windows.Forms.DataGridViewRow = DGd1.Rows(7)
            drow7.Height = DGd1.Height / 15
            Dim drow8 As System.Windows.Forms.DataGridViewRow = DGd1.Rows(8)
            drow8.Height = DGd1.Height / 15
            Dim drow9 As System.Windows.Forms.DataGridViewRow = DGd1.Rows(9)
            drow9.Height = DGd1.Height / 15
            Dim drow10 As System.Windows.Forms.DataGridViewRow = DGd1.Rows(10)
            drow10.Height = DGd1.Height / 15
            Dim drow11 As System.Windows.Forms.DataGridViewRow = DGd1.Rows(11)
            drow11.Height = DGd1.Height / 15
            Dim drow12 As System.Windows.Forms.DataGridViewRow = DGd1.Rows(12)
            drow12.Height = DGd1.Height / 15
            Dim drow13 As System.Windows.Forms.DataGridViewRow = DGd1.Rows(13)
            drow13.Height = DGd1.Height / 15
            Dim drow14 As System.Windows.Forms.DataGridViewRow = DGd1.Rows(14)
            drow14.Height = DGd1.Height / 15
            ' Column widths are fitted to every cell, headers included, after all rows are in
            ' place.
            DGd1.AutoResizeColumns(System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells)
        End If
    End Sub
    ''' <summary>
    ''' This method only prepares the prompt and input box; the label tells the user to press ENTER,
    ''' and no search is done here.
    ''' </summary>
    Public Sub AllNbrSeek()
        '輸入 值 後來找需要的資料
        LblNbr1.Visible = True
        ' With AutoSize on, the label sizes itself to its text, so the Height and Width set next
        ' may not take effect.
        LblNbr1.AutoSize = True
        LblNbr1.Top = ScrRate * 300
        LblNbr1.Left = ScrRate2 * 1000
        LblNbr1.Height = ScrRate * 300
        LblNbr1.Width = ScrRate2 * 6500
        ' Only OURNBR and NBR set a prompt; for any other IndexField the label keeps whatever text
        ' it had.
        If IndexField = "OURNBR" Then
            LblNbr1.Text = "請先輸入一個 [本廠編號] 後, 按 ENTER 鍵 !  "
        Else
            If IndexField = "NBR" Then
                LblNbr1.Text = "請先輸入一個 [原廠編號] 後, 按 ENTER 鍵 !  "
            End If
        End If
        TxtNbr1.Visible = True
        TxtNbr1.Top = ScrRate * 300
        TxtNbr1.Left = ScrRate2 * 6500
        TxtNbr1.Height = ScrRate * 300
        TxtNbr1.Width = ScrRate2 * 2000
        ' The box is emptied and focused so that a new key can be typed straight away; MaxLength
        ' caps the input at 22 characters.
        TxtNbr1.Text = ""
        TxtNbr1.MaxLength = 22
        TxtNbr1.Focus()
    End Sub
    ''' <summary>
    ''' The layout is the same as AllNbrSeek; only the field caption in the OURNBR prompt differs.
    ''' </summary>
    Public Sub AllDataNbrSeek()
        '輸入 值 後來找需要的資料
        LblNbr1.Visible = True
        LblNbr1.AutoSize = True
        LblNbr1.Top = ScrRate * 300
        LblNbr1.Left = ScrRate2 * 1000
        LblNbr1.Height = ScrRate * 300
        LblNbr1.Width = ScrRate2 * 6500
        ' As in AllNbrSeek, an IndexField other than OURNBR or NBR leaves the label text
        ' unchanged.
        If IndexField = "OURNBR" Then
            LblNbr1.Text = "請先輸入一個 [公司編號] 後, 按 ENTER 鍵 !  "
        Else
            If IndexField = "NBR" Then
                LblNbr1.Text = "請先輸入一個 [原廠編號] 後, 按 ENTER 鍵 !  "
            End If
        End If
        TxtNbr1.Visible = True
        TxtNbr1.Top = ScrRate * 300
        TxtNbr1.Left = ScrRate2 * 6500
        TxtNbr1.Height = ScrRate * 300
        TxtNbr1.Width = ScrRate2 * 2000
        ' The input is cleared, limited to 22 characters and focused, ready for the next key.
        TxtNbr1.Text = ""
        TxtNbr1.MaxLength = 22
        TxtNbr1.Focus()
    End Sub

End Class
