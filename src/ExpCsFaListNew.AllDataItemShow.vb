' Builds one page of the form's list view. It lays out the instruction labels, the paging buttons
' and a 17-column grid to suit the mode in Para2. It then reads up to fifteen consecutive records
' from the ADODB recordset RsAuto in index order, starting at the key held in PageBeginItem.
' FieldValueAdd turns each record into text, which is read back from Txt0 through Txt16 to build
' one grid row. BeginShow decides whether the page starts at the first record or at the saved key.
' GG is set to "1" when a step reached a new record and "0" when it ran past the end, and
' PageBeginItem and PageEndItem are left holding the keys of the first and last records shown.
Imports ADODB

Partial Public Class ExpCsFaListNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' RsAuto must already be open with a usable Index, since every Seek and every key read below
    ''' depends on it.
    ''' </summary>
    Public Sub AllDataItemShow()
        Dim i As Integer

        ' Hiding first means only the controls placed below end up visible for this page.
        Call ControlHide()  ''  先 Hide, 之後再 Show

        ' Each call rebuilds the page from nothing, so the row indexes 0 to 14 used at the end
        ' always refer to the rows added in this call.
        DGd1.Rows.Clear()

        ' The end button appears in modes AM, CK, DL, CP and TOEXCEL but not PR. Vertical sizes
        ' scale by ScrRate and horizontal ones by ScrRate2, so the button shares its top with the
        ' first instruction label.
        If Para2 = "AM" Or Para2 = "CK" Or Para2 = "DL" Or Para2 = "CP" Or Para2 = "TOEXCEL" Then  ''  以下是查過資料後顯示的畫面-BEGIN
            CmdReturn0.Visible = True
            CmdReturn0.Top = ScrRate * 6000
            CmdReturn0.Left = Me.Left + ScrRate2 * 8500
            CmdReturn0.Height = ScrRate * 500
            CmdReturn0.Width = ScrRate2 * 1100
            CmdReturn0.Text = "結束"
        End If

        ' The three labels stack downward in 300-unit steps. For example, with ScrRate = 0.1 their
        ' tops are 600, 630 and 660.
        For i = 0 To 2
            ' Controls.Item looks up a direct child of the form by name, so LblExp0 to LblExp2
            ' must exist under exactly these names, or the lookup returns Nothing and setting
            ' Visible throws.
            Controls.Item("LblExp" & CStr(i)).Visible = True
            Controls.Item("LblExp" & CStr(i)).Top = ScrRate * 6000 + ScrRate * 300 * i
            Controls.Item("LblExp" & CStr(i)).Left = Me.Left + ScrRate2 * 500
            Controls.Item("LblExp" & CStr(i)).Height = ScrRate * 300
            Controls.Item("LblExp" & CStr(i)).Width = ScrRate2 * 8500
        Next

        ' AM and CK share the edit wording. TOEXCEL matches none of these blocks, so in that mode
        ' the labels keep whatever text they already held.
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

        If Para2 = "CP" Or Para2 = "CP" Then
            LblExp0.Text = "1. 你要用那一筆來複製, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要的資料, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If

        ' The four buttons sit side by side, each 2400 wide, with left edges at 0, 2400, 4800 and
        ' 7200 times ScrRate2 from Me.Left.
        For i = 0 To 3
            Controls.Item("Cmd1" & CStr(i)).Visible = True
            Controls.Item("Cmd1" & CStr(i)).Top = ScrRate * 700
            Controls.Item("Cmd1" & CStr(i)).Left = Me.Left + ScrRate2 * 0 + ScrRate2 * i * 2400
            Controls.Item("Cmd1" & CStr(i)).Height = ScrRate * 500
            Controls.Item("Cmd1" & CStr(i)).Width = ScrRate2 * 2400
        Next
        Cmd10.Text = "上一頁 "
        Cmd11.Text = "下一頁 "
        Cmd12.Text = "輸某一編號搜尋 "
        ' The fourth button's caption shows the current sort key NowIndex.
        Cmd13.Text = "現在依[" & NowIndex & "]排序"
        DGd1.Visible = True
        DGd1.Height = ScrRate * 4050
        DGd1.Width = Me.Width - 20
        ' The grid starts directly under the button row, at ScrRate * (700 + 500) = ScrRate *
        ' 1200.
        DGd1.Top = Cmd10.Top + Cmd10.Height
        DGd1.Left = Me.Left + 20

        ' Seventeen columns match the seventeen values in each row array built below. Columns 8 to
        ' 16 get empty headers, and column 7 is titled only when CaseType is "AO".
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False
        DGd1.Columns(0).Name = "原廠編號"
        DGd1.Columns(1).Name = "公司編號"
        DGd1.Columns(2).Name = "廠牌"
        DGd1.Columns(3).Name = "型式 + 年份"
        DGd1.Columns(4).Name = "單位"
        DGd1.Columns(5).Name = "品    名"
        DGd1.Columns(6).Name = "圖片"
        If CaseType = "AO" Then
            DGd1.Columns(7).Name = "超連結"
        Else
            DGd1.Columns(7).Name = ""
        End If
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

        ' An empty recordset ends the method here, leaving a grid with headers and no rows.
        If RsAuto.BOF And RsAuto.EOF Then Exit Sub
        ' The first page starts at the first record in index order. BeginShow is then switched to
        ' "N" so later calls start from the saved key.
        If BeginShow = "Y" Then  ''  用PageBeginItem顯示第一個畫面之第一筆
            RsAuto.MoveFirst()
            ' Using RsAuto.Index as a field name requires a field named the same as the current
            ' index.
            PageBeginItem = RsAuto.Fields(RsAuto.Index).Value

            BeginShow = "N"
        Else   ''  用PageBeginItem顯示第二個或以上的畫面之第一筆
            ' With adSeekFirstEQ, Seek positions on the first record whose key equals
            ' PageBeginItem, or leaves EOF when none does. The fallback to the first record keeps
            ' a missing key from producing an empty page.
            RsAuto.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
            If RsAuto.EOF = False Then
                PageBeginItem = RsAuto.Fields(RsAuto.Index).Value
            Else
                RsAuto.MoveFirst()
                PageBeginItem = RsAuto.Fields(RsAuto.Index).Value
            End If
        End If
        ' Only the record under the cursor, the one that starts the page, is checked. Each null
        ' text field (adVarWChar) becomes "", each other null field becomes 0, and every change is
        ' saved with its own Update.
        For i = 0 To RsAuto.Fields.Count - 1
            If IsDBNull(RsAuto.Fields(i).Value) Then
                If RsAuto.Fields(i).Type = DataTypeEnum.adVarWChar Then
                    RsAuto.Fields(i).Value = ""
                Else
                    RsAuto.Fields(i).Value = 0
                End If
                RsAuto.Update()
            End If
        Next
        ' Requery re-runs the recordset query, so the Index is set again to IndexField and the
        ' page start is sought a second time.
        RsAuto.Requery(-1)
        RsAuto.Index = IndexField

        RsAuto.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
        ' Row 0 comes from the page's starting record. If the Seek now fails, the cursor steps
        ' back from EOF to the last record and GG becomes "0".
        If RsAuto.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            RsAuto.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If

        ' The Txt values are copied into an array at once, because the next FieldValueAdd call
        ' overwrites them.
        Dim row0 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, _
                                             Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, _
                                             Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
                                             Txt15.Text, Txt16.Text}

        ''1
        RsAuto.MoveNext()
        ' Once the end has been passed, every later step moves to EOF and back to the last record,
        ' so the remaining rows are all built from that record with GG "0". For example, with only
        ' three records from the start key, rows 0 to 2 get GG "1" and rows 3 to 14 repeat the
        ' last record with GG "0".
        If RsAuto.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            RsAuto.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If

        Dim row1 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, _
                                             Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, _
                                             Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
                                             Txt15.Text, Txt16.Text}

        ''2
        RsAuto.MoveNext()
        If RsAuto.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            RsAuto.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim row2 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, _
                                             Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, _
                                             Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
                                             Txt15.Text, Txt16.Text}


        ''3
        RsAuto.MoveNext()
        If RsAuto.EOF = False Then
            GG = "1"

            Call FieldValueAdd()
        Else
            RsAuto.MovePrevious()

            GG = "0"

            Call FieldValueAdd()
        End If
        Dim row3 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, _
                                             Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, _
                                             Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
                                             Txt15.Text, Txt16.Text}

        ''4
        RsAuto.MoveNext()
        If RsAuto.EOF = False Then
            GG = "1"

            Call FieldValueAdd()

        Else
            RsAuto.MovePrevious()

            GG = "0"

            Call FieldValueAdd()

        End If
        Dim row4 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, _
                                             Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, _
                                             Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
                                             Txt15.Text, Txt16.Text}

        ''5
        RsAuto.MoveNext()
        If RsAuto.EOF = False Then
            GG = "1"

            Call FieldValueAdd()

        Else
            RsAuto.MovePrevious()

            GG = "0"

            Call FieldValueAdd()

        End If

        Dim row5 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, _
                                             Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, _
                                             Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
                                             Txt15.Text, Txt16.Text}

        ''6
        RsAuto.MoveNext()
        If RsAuto.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            RsAuto.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim row6 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, _
                                             Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, _
                                             Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
                                             Txt15.Text, Txt16.Text}

        ''7
        RsAuto.MoveNext()
        If RsAuto.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            RsAuto.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim row7 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, _
                                             Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, _
                                             Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
                                             Txt15.Text, Txt16.Text}

        ''8
        RsAuto.MoveNext()
        If RsAuto.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            RsAuto.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim row8 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, _
                                             Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, _
                                             Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
                                             Txt15.Text, Txt16.Text}

        ''9
        RsAuto.MoveNext()
        If RsAuto.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            RsAuto.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim row9 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, _
                                             Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, _
                                             Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
                                             Txt15.Text, Txt16.Text}

        ''10
        RsAuto.MoveNext()
        If RsAuto.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            RsAuto.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim row10 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, _
                                             Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, _
                                             Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
                                             Txt15.Text, Txt16.Text}

        ''11
        RsAuto.MoveNext()
        If RsAuto.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            RsAuto.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim row11 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, _
                                             Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, _
                                             Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
                                             Txt15.Text, Txt16.Text}

        ''12
        RsAuto.MoveNext()
        If RsAuto.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            RsAuto.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim row12 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, _
                                             Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, _
                                             Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
                                             Txt15.Text, Txt16.Text}

        ''13
        RsAuto.MoveNext()
        If RsAuto.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            RsAuto.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim row13 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, _
                                             Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, _
                                             Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
                                             Txt15.Text, Txt16.Text}

        ''14
        RsAuto.MoveNext()
        If RsAuto.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
            ' PageEndItem holds the key of the fifteenth record shown.
            PageEndItem = RsAuto.Fields(RsAuto.Index).Value
        Else
            RsAuto.MovePrevious()
            ' When the end was reached, PageEndItem holds the key of the last record in index
            ' order.
            PageEndItem = RsAuto.Fields(RsAuto.Index).Value
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim row14 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, _
                                             Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, _
                                             Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
                                             Txt15.Text, Txt16.Text}

        'Add rows to DataGridView.
        Dim rows As Object() = New Object() {row0, row1, row2, row3, row4, row5, row6, row7, row8, row9, row10, row11, row12, row13, row14}

        ' Each String() is passed as the values array of Rows.Add, one cell per element, so its
        ' seventeen elements fill the seventeen columns in order.
        For Each cust As String() In rows
            DGd1.Rows.Add(cust)
        Next
        Dim row As DataGridViewRow

        row = DGd1.Rows(0)
        ' Each of the fifteen rows gets one fifteenth of the grid height. For example, with
        ' ScrRate = 0.2 the grid is 810 high and each row is 54.
        row.Height = DGd1.Height / 15

        row = DGd1.Rows(1)
        row.Height = DGd1.Height / 15

        row = DGd1.Rows(2)
        row.Height = DGd1.Height / 15

        row = DGd1.Rows(3)
        row.Height = DGd1.Height / 15

        row = DGd1.Rows(4)
        row.Height = DGd1.Height / 15

        row = DGd1.Rows(5)
        row.Height = DGd1.Height / 15

        row = DGd1.Rows(6)
        row.Height = DGd1.Height / 15

        row = DGd1.Rows(7)
        row.Height = DGd1.Height / 15

        row = DGd1.Rows(8)
        row.Height = DGd1.Height / 15

        row = DGd1.Rows(9)
        row.Height = DGd1.Height / 15

        row = DGd1.Rows(10)
        row.Height = DGd1.Height / 15

        row = DGd1.Rows(11)
        row.Height = DGd1.Height / 15

        row = DGd1.Rows(12)
        row.Height = DGd1.Height / 15

        row = DGd1.Rows(13)
        row.Height = DGd1.Height / 15

        row = DGd1.Rows(14)
        row.Height = DGd1.Height / 15

        ' Column widths are fitted to headers and cell contents only after all fifteen rows exist,
        ' so every value is taken into account.
        DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
    End Sub

End Class
