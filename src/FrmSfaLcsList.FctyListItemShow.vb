' Builds a fifteen-row page of the ADODB recordset Rs1 in the grid DGd1, and turns a click on that
' grid into a lookup value. FctyListItemShow sets out the buttons and help labels for the mode
' held in Para2. It then places Rs1 at the key saved in PageBeginItem, or at the first record when
' BeginShow is "Y". From there it walks forward one record at a time, saving the seventeen text
' boxes Txt0–Txt16 after each FieldValueAdd call as one grid row. The key of the last row shown
' goes into PageEndItem, so PageBeginItem and PageEndItem bracket the page on screen. Keys come
' from SNME or CODE to match Rs1.Index, and DGd1_MouseClick copies the matching column of the
' clicked row into TxtNbr(0).
Partial Public Class FrmSfaLcsList
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Para2 picks the mode. Every Top and Height is scaled by ScrRate, and every Left and Width by
    ''' ScrRate2.
    ''' </summary>
    Public Sub FctyListItemShow()
        ' Runs before any control is shown, so only the controls this routine turns on below are
        ' set visible here.
        ControlHide()

        ' These five modes all get the end button, at 5800 × ScrRate down and 8500 × ScrRate2
        ' across.
        If Para2 = "AM" Or Para2 = "CK" Or Para2 = "DL" Or Para2 = "CP" Or Para2 = "PR" Then     '選多加一結束鈕    
            CmdReturn(0).Visible = True
            CmdReturn(0).Top = ScrRate * 5800 : CmdReturn(0).Left = ScrRate2 * 8500 : CmdReturn(0).Height = ScrRate * 500 : CmdReturn(0).Width = ScrRate2 * 1100
            CmdReturn(0).Text = "結束"
        End If

        ' The print button appears only in PR mode, placed below the end button (6400 against
        ' 5800).
        If Para2 = "PR" Then
            CmdPrtA.Visible = True
            CmdPrtA.Top = ScrRate * 6400 : CmdPrtA.Left = ScrRate2 * 7600 : CmdPrtA.Height = ScrRate * 500 : CmdPrtA.Width = ScrRate2 * 2000
            CmdPrtA.Text = "選好後點此印表"
        End If

        ' The three help labels stack 300 apart, with tops at 6000, 6300 and 6600 (each ×
        ' ScrRate).
        For Ci As Integer = 0 To 2
            LblExp(Ci).Visible = True
            LblExp(Ci).Top = ScrRate * 6000 + ScrRate * 300 * Ci : LblExp(Ci).Left = ScrRate2 * 500 : LblExp(Ci).Height = ScrRate * 300 : LblExp(Ci).Width = ScrRate2 * 6000
        Next

        ' Help text is set only for the modes tested below. For any other Para2 value the labels
        ' are made visible, but their text is not set here.
        If Para2 = "AM" Or Para2 = "CK" Then
            LblExp(0).Text = "1. 你要修改那一筆, 就將滑鼠移到那筆資料, 點一下 !!!! "
            LblExp(1).Text = "2. 如果這些資料都不是你想要改的資料, 可點選上面的按紐去找 !!!! "
            LblExp(2).Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !! "
        End If

        If Para2 = "DL" Then
            LblExp(0).Text = "1. 你要刪除那一筆, 就將滑鼠移到那筆資料, 點一下 !!!! "
            LblExp(1).Text = "2. 如果這些資料都不是你想要刪的資料, 可點選上面的按紐去找 !!!! "
            LblExp(2).Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !! "
        End If

        If Para2 = "PR" Then
            LblExp(0).Text = "1. 你要印那一筆, 就將滑鼠移到那筆資料, 點一下 !!!! "
            LblExp(1).Text = "2. 如果這些資料都不是你想要印的資料, 可點選上面的按紐去找 !!!! "
            LblExp(2).Text = "3. 如要列印資料, 請點右邊 [印表] 按紐, !! "
        End If

        ' Help text for copy mode.
        If Para2 = "CP" Or Para2 = "CP" Then
            LblExp(0).Text = "1. 你要用那一筆來複製, 就將滑鼠移到那筆資料, 點一下 !!!! "
            LblExp(1).Text = "2. 如果這些資料都不是你想要的資料, 可點選上面的按紐去找 !!!! "
            LblExp(2).Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !! "
        End If

        '5個按鈕設定
        For Ci As Integer = 0 To 4
            ' Each button is 2400 wide and starts at Ci × 2400, so the five sit side by side. For
            ' example, Ci = 4 gives Left 9600 × ScrRate2.
            Cmd1(Ci).Visible = True : Cmd1(Ci).Top = ScrRate * 700 : Cmd1(Ci).Left = ScrRate2 * 0 + ScrRate2 * Ci * 2400
            Cmd1(Ci).Height = ScrRate * 500 : Cmd1(Ci).Width = ScrRate2 * 2400
        Next
        Cmd1(0).Text = "上一頁[PageUp]" : Cmd1(1).Text = "下一頁[PageDown]"
        ' The captions follow the current index. Under SNME, search is by short name and button 3
        ' offers code order; otherwise the reverse.
        If Rs1.Index = "SNME" Then
            Cmd1(2).Text = "簡名搜尋[F2]" : Cmd1(3).Text = "改成代碼順序"
        Else
            Cmd1(2).Text = "代碼搜尋[F2]" : Cmd1(3).Text = "改成簡名順序"
        End If

        DGd1.Rows.Clear()
        ' The grid sits right under the button row, at 700 + 500 = 1200 × ScrRate, and is 4050 ×
        ' ScrRate tall.
        DGd1.Visible = True : DGd1.Height = ScrRate * 4050 : DGd1.Width = Me.Width - 20

        DGd1.Top = Cmd1(0).Top + Cmd1(0).Height : DGd1.Left = Me.Left + 20
        DGd1.RowHeadersVisible = False
        ' The 17 columns match Txt0–Txt16 one for one. Only the first five get headers; columns
        ' 5–16 have blank headers but are still filled.
        DGd1.ColumnCount = 17 : DGd1.ColumnHeadersVisible = True
        DGd1.AllowUserToAddRows = False 'Datagridview加一行刪一行
        DGd1.AllowUserToDeleteRows = False
        DGd1.Columns(0).Name = "工廠代碼" : DGd1.Columns(1).Name = "簡名" : DGd1.Columns(2).Name = "工廠全名" : DGd1.Columns(3).Name = "電話"
        DGd1.Columns(4).Name = "地址" : DGd1.Columns(5).Name = "" : DGd1.Columns(6).Name = ""
        DGd1.Columns(7).Name = "" : DGd1.Columns(8).Name = ""
        DGd1.Columns(9).Name = ""
        DGd1.Columns(10).Name = "" : DGd1.Columns(11).Name = "" : DGd1.Columns(12).Name = "" : DGd1.Columns(13).Name = "" : DGd1.Columns(14).Name = ""
        DGd1.Columns(15).Name = "" : DGd1.Columns(16).Name = ""


        ' On the first call, the page starts at the first record in index order, and the flag is
        ' cleared so later calls resume from PageBeginItem.
        If BeginShow = "Y" Then
            Rs1.MoveFirst()
            If Rs1.Index = "SNME" Then
                PageBeginItem = Rs1.Fields("SNME").Value
            Else
                PageBeginItem = Rs1.Fields("CODE").Value
            End If
            BeginShow = "N"
        Else
            ' adSeekFirstEQ needs an exact key match. If PageBeginItem is not found, EOF is set
            ' and the page falls back to the first record.
            Rs1.Seek(PageBeginItem, ADODB.SeekEnum.adSeekFirstEQ)
            If Rs1.EOF = False Then
                If Rs1.Index = "SNME" Then
                    PageBeginItem = Rs1.Fields("SNME").Value
                Else
                    PageBeginItem = Rs1.Fields("CODE").Value
                End If
            Else
                Rs1.MoveFirst()
                If Rs1.Index = "SNME" Then
                    PageBeginItem = Rs1.Fields("SNME").Value
                Else
                    PageBeginItem = Rs1.Fields("CODE").Value
                End If
            End If
        End If

        ' Only the current record's fields are checked. A null field with type code 202 becomes an
        ' empty string, any other becomes 0, and each change is saved with Update at once.
        For Lti = 0 To Rs1.Fields.Count - 1
            If IsDBNull(Rs1.Fields(Lti).Value) Then
                If Rs1.Fields(Lti).Type = 202 Then
                    Rs1.Fields(Lti).Value = ""
                Else
                    Rs1.Fields(Lti).Value = 0
                End If
                Rs1.Update()
            End If
        Next

        ' Requery reruns the query, so the cursor position is lost and the seek below has to be
        ' repeated. Any index other than SNME is reset to CODE here.
        Rs1.Requery()
        If Rs1.Index = "SNME" Then
            Rs1.Index = "SNME"
        Else
            Rs1.Index = "CODE"
        End If
        Rs1.Seek(PageBeginItem, ADODB.SeekEnum.adSeekFirstEQ)
        ' If the key is gone after the requery, MovePrevious from EOF lands on the last record,
        ' and FieldValueAdd is called with GG set to "0".
        If Rs1.EOF = False Then
            GG = "1" : FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0" : FieldValueAdd()
        End If


        ' The array holds the box texts as they are at this moment, so later FieldValueAdd calls
        ' do not change row1.
        Dim row1 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' Each later row repeats one pattern: move forward, and at EOF step back onto the last
        ' record and pass GG "0". For example, if only 3 records remain from the page start, rows
        ' 4 to 15 are all built with GG "0" while the cursor stays on the last record.
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1" : FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0" : FieldValueAdd()
        End If

        Dim row2 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1" : FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0" : FieldValueAdd()
        End If

        Dim row3 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1" : FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0" : FieldValueAdd()
        End If

        Dim row4 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1" : FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0" : FieldValueAdd()
        End If

        Dim row5 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1" : FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0" : FieldValueAdd()
        End If

        Dim row6 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1" : FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0" : FieldValueAdd()
        End If

        Dim row7 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1" : FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0" : FieldValueAdd()
        End If

        Dim row8 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1" : FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0" : FieldValueAdd()
        End If

        Dim row9 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1" : FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0" : FieldValueAdd()
        End If

        Dim row10 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1" : FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0" : FieldValueAdd()
        End If

        Dim row11 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1" : FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0" : FieldValueAdd()
        End If

        Dim row12 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1" : FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0" : FieldValueAdd()
        End If

        Dim row13 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1" : FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0" : FieldValueAdd()
        End If

        Dim row14 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1" : FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0" : FieldValueAdd()
        End If

        Dim row15 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        ' The fifteenth row closes the page. Its key, or the last record's key once the recordset
        ' has run out, goes into PageEndItem.
        If Rs1.EOF = False Then
            GG = "1" : FieldValueAdd()
            If Rs1.Index = "SNME" Then
                PageEndItem = Rs1.Fields("SNME").Value
            Else
                PageEndItem = Rs1.Fields("CODE").Value
            End If
        Else
            Rs1.MovePrevious()
            If Rs1.Index = "SNME" Then
                PageEndItem = Rs1.Fields("SNME").Value
            Else
                PageEndItem = Rs1.Fields("CODE").Value
            End If
            GG = "0" : FieldValueAdd()
        End If


        ' Rows go into the grid in the order they were read, so row 0 is the record at
        ' PageBeginItem.
        Dim rows As Object() = New Object() {row1, row2, row3, row4, row5, row6, row7, row8, row9, row10,
            row11, row12, row13, row14, row15}

        For Each rowArray As String() In rows
            DGd1.Rows.Add(rowArray)
        Next

        ' The height is split into 16 parts: 15 data rows plus the header row. For example, a
        ' 4050-pixel grid gives 253.125, which is stored as 253.
        Dim row As DataGridViewRow = DGd1.Rows(0) : row.Height = DGd1.Height / 16
        row = DGd1.Rows(1) : row.Height = DGd1.Height / 16
        row = DGd1.Rows(2) : row.Height = DGd1.Height / 16
        row = DGd1.Rows(3) : row.Height = DGd1.Height / 16
        row = DGd1.Rows(4) : row.Height = DGd1.Height / 16
        row = DGd1.Rows(5) : row.Height = DGd1.Height / 16
        row = DGd1.Rows(6) : row.Height = DGd1.Height / 16
        row = DGd1.Rows(7) : row.Height = DGd1.Height / 16
        row = DGd1.Rows(8) : row.Height = DGd1.Height / 16
        row = DGd1.Rows(9) : row.Height = DGd1.Height / 16
        row = DGd1.Rows(10) : row.Height = DGd1.Height / 16
        row = DGd1.Rows(11) : row.Height = DGd1.Height / 16
        row = DGd1.Rows(12) : row.Height = DGd1.Height / 16
        row = DGd1.Rows(13) : row.Height = DGd1.Height / 16
        row = DGd1.Rows(14) : row.Height = DGd1.Height / 16


        ' Columns are sized to their header and cell content, so the blank-header columns shrink
        ' to their data width.
        DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

    End Sub

    ''' <summary>
    ''' Which column is copied, and whether a seek follows, depends on TxtR1Show. CurrentRow is the
    ''' row the click selected.
    ''' </summary>
    Private Sub DGd1_MouseClick(sender As Object, e As MouseEventArgs) Handles DGd1.MouseClick
        ' In FALIST the copied value matches the current index: column 1 (short name) under SNME,
        ' otherwise column 0 (code). CsFaListItemSeek then runs with that value.
        If TxtR1Show = "FALIST" Then
            If Rs1.Index = "SNME" Then
                TxtNbr(0).Text = DGd1.Item(1, DGd1.CurrentRow.Index).Value
            Else
                TxtNbr(0).Text = DGd1.Item(0, DGd1.CurrentRow.Index).Value
            End If
            CsFaListItemSeek()
        ElseIf TxtR1Show = "CSLIST" Then
            TxtNbr(0).Text = DGd1.Item(0, DGd1.CurrentRow.Index).Value
            CsFaListItemSeek()
        End If
        ' These three modes copy only column 1 and call no seek. Any TxtR1Show value not tested in
        ' this handler makes a click do nothing.
        If TxtR1Show = "MATODR" Or TxtR1Show = "PLODR" Or TxtR1Show = "PMODR" Then
            TxtNbr(0).Text = DGd1.Item(1, DGd1.CurrentRow.Index).Value
        End If
    End Sub

End Class
