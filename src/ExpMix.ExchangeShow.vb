' Sets up a paged browse screen over the currency records in Rs1 and loads one page of up to 15
' records into the grid DGd1. It first lays out the end button, three help labels, four buttons
' and a 17-column grid, and picks help texts by the Para2 mode. The page starts at the record
' whose DLR key equals PageBeginItem, or at the first record while BeginShow is "Y". Each row is
' filled by calling FieldValueAdd and then copying Txt0 to Txt16. PageBeginItem, PageEndItem,
' BeginShow and GG are shared state read and written here.
Imports ADODB

Partial Public Class ExpMix
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rs1 must be open and hold at least one record, because the first-load path calls MoveFirst
    ''' and reads DLR with no empty check.
    ''' </summary>
    Public Sub ExchangeShow()
        ' ControlHide runs first, and the grid is emptied so that only the 15 rows added below are
        ' shown.
        ControlHide()
        DGd1.Rows.Clear()
        CmdReturn0.Visible = True
        ' Vertical sizes scale by ScrRate and horizontal ones by ScrRate2. With both at 1 the
        ' button sits at top 5800 and 8500 right of Me.Left, and is 500 high and 1100 wide.
        CmdReturn0.Top = ScrRate * 5800
        CmdReturn0.Left = Me.Left + ScrRate2 * 8500
        CmdReturn0.Height = ScrRate * 500
        CmdReturn0.Width = ScrRate2 * 1100
        CmdReturn0.Text = "結束"
        ' Labels are looked up by name, so the form needs controls named LblExp0 to LblExp2. With
        ' ScrRate 1 they stack at tops 6000, 6300 and 6600, each 300 high.
        For I As Integer = 0 To 2
            Me.Controls("LblExp" & CStr(I)).Visible = True
            Me.Controls("LblExp" & CStr(I)).Top = ScrRate * 6000 + ScrRate * 300 * I
            Me.Controls("LblExp" & CStr(I)).Left = Me.Left + ScrRate2 * 500
            Me.Controls("LblExp" & CStr(I)).Height = ScrRate * 300
            Me.Controls("LblExp" & CStr(I)).Width = ScrRate2 * 8500
        Next
        ' These three texts are for modify mode. The Para2 checks below overwrite all three for
        ' DL, PR and CP, and any other Para2 value keeps them.
        LblExp0.Text = "1. 你要修改那一筆, 就將滑鼠移到那筆資料, 點一下 !!!!"
        LblExp1.Text = "2. 如果這些資料都不是你想要改的資料, 可點選上面的按紐去找 !!!!"
        LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        If Para2 = "DL" Then
            LblExp0.Text = "1. 你要刪除那一筆, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要刪的資料, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If
        ' Only print mode points the third help line at a print button instead of the end button.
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
        '-----------------------------------------------------------------------------------------
        For I As Integer = 0 To 3
            Me.Controls("Cmd1" & CStr(I)).Visible = True
            Me.Controls("Cmd1" & CStr(I)).Top = ScrRate * 700
            Me.Controls("Cmd1" & CStr(I)).Left = Me.Left + ScrRate2 * 0 + ScrRate2 * I * (2400)
            Me.Controls("Cmd1" & CStr(I)).Height = ScrRate * 500
            Me.Controls("Cmd1" & CStr(I)).Width = ScrRate2 * 2400
        Next
        Cmd10.Text = "上一頁"
        Cmd11.Text = "下一頁"
        Cmd12.Text = "輸貨幣代碼搜尋"
        Cmd13.Text = "新增一筆"
        DGd1.Visible = True
        DGd1.Height = ScrRate * 4050
        DGd1.Width = Me.Width - (20)
        ' The grid starts right under the button strip, so its top is 700+500 = 1200 times
        ' ScrRate.
        DGd1.Top = Cmd10.Top + Cmd10.Height
        DGd1.Left = Me.Left + (20)
        ' The 17 columns match the 17 boxes Txt0 to Txt16 copied into each row array below. Only
        ' the first six columns get header names.
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True
        '-------------------以下這2行控制不讓User增添及刪除資料---------
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False
        DGd1.Columns(0).Name = "貨幣代碼"
        ' This header is rebuilt from LocUseDolr on every call, so it follows that value's current
        ' contents.
        DGd1.Columns(1).Name = " =" + LocUseDolr + " 多少"
        DGd1.Columns(2).Name = "第幾筆輸入"
        DGd1.Columns(3).Name = "設定日期"
        DGd1.Columns(4).Name = "所在地慣用貨幣"
        DGd1.Columns(5).Name = "貨幣大寫"
        DGd1.Columns(6).Name = ""
        DGd1.Columns(7).Name = ""
        DGd1.Columns(8).Name = ""
        DGd1.Columns(9).Name = ""
        DGd1.Columns(10).Name = ""
        DGd1.Columns(11).Name = ""
        DGd1.Columns(12).Name = ""
        DGd1.Columns(13).Name = ""
        DGd1.Columns(14).Name = ""
        DGd1.Columns(15).Name = ""
        DGd1.Columns(16).Name = ""
        '-----------------------如果第一次讀取時, 讀取第一頁---------------
        If BeginShow = "Y" Then     '第1頁時, 一定要先從第一筆開始一筆一筆讀
            Rs1.MoveFirst()         '將Recordset移到第一筆資料
            PageBeginItem = Rs1.Fields("DLR").Value      '目前顯示頁的 Begin Code
            BeginShow = "N"
        Else
            ' Seek depends on Rs1.Index being the DLR index. If no record equals PageBeginItem,
            ' the cursor lands at EOF and the page falls back to the first record.
            Rs1.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)     '之後就不用從第一頁開始, 改從目前Recordset的現在第一頁的相同的 Begin Code, 開始读档
            If Rs1.EOF = False Then
                PageBeginItem = Rs1.Fields("DLR").Value
            Else
                Rs1.MoveFirst()
                PageBeginItem = Rs1.Fields("DLR").Value
            End If
        End If
        '-------------------紀錄之空白欄改為blank---------------------------------------------------------
        For I As Integer = 0 To Rs1.Fields.Count - 1                       ' 因為沒有加上此行, 故在update Set record後, 此行紀素之空白欄會是null
            If IsDBNull(Rs1.Fields(I).Value) Then
                If Rs1.Fields(I).Type = 202 Then                ' Adtype = 202 表示這是文字屬性
                    Rs1.Fields(I).Value = ""
                Else
                    Rs1.Fields(I).Value = 0
                End If
                Rs1.Update()
            End If
        Next
        ' Requery reloads the recordset, so the index and the cursor position are set again before
        ' the page is read.
        Rs1.Requery()                                                       ' 資料重讀
        Rs1.Index = "DLR"
        Rs1.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)     '之後就不用從第一頁開始, 改從目前Recordset的現在第一頁的相同的 Begin Code, 開始读档
        ' For row 1, GG is "1" when Seek found a record. Otherwise MovePrevious steps back from
        ' EOF to the last record and GG is "0" before FieldValueAdd runs.
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        ' Each row array is a snapshot of Txt0 to Txt16 taken right after FieldValueAdd, so the
        ' row holds whatever that call left in the boxes.
        Dim DG1() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '-----------------------------------------------------------------------
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim DG2() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '-----------------------------------------------------------------------
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim DG3() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '-----------------------------------------------------------------------
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim DG4() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '-----------------------------------------------------------------------
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim DG5() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '-----------------------------------------------------------------------
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim DG6() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '-----------------------------------------------------------------------
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim DG7() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '-----------------------------------------------------------------------
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim DG8() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '-----------------------------------------------------------------------
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim DG9() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '-----------------------------------------------------------------------
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim DG10() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '-----------------------------------------------------------------------
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim DG11() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '-----------------------------------------------------------------------
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim DG12() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '-----------------------------------------------------------------------
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim DG13() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '-----------------------------------------------------------------------
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim DG14() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '-----------------------------------------------------------------------
        Rs1.MoveNext()
        ' On the 15th row, PageEndItem takes the DLR key of the record used. That is the last
        ' record when the recordset ran out earlier.
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
            PageEndItem = Rs1.Fields("DLR").Value
        Else
            Rs1.MovePrevious()
            PageEndItem = Rs1.Fields("DLR").Value
            GG = "0"
            FieldValueAdd()
        End If
        Dim DG15() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '--------------以N筆資料分頁方法, 開始將資料放到DataGridView裡面-------------------------
        Dim row() As Object = {DG1, DG2, DG3, DG4, DG5, DG6, DG7, DG8, DG9, DG10, DG11, DG12, DG13, DG14, DG15}
        For Each StrParam As String() In row
            DGd1.Rows.Add(StrParam)
        Next
        ' Each row first gets a fixed height of one fifteenth of the grid height. With ScrRate 1
        ' that is CInt(4050 / 15) = 270.
        Dim CC As DataGridViewRow = DGd1.Rows(0)
        CC.Height = CInt(DGd1.Height / 15)
        Dim CC1 As DataGridViewRow = DGd1.Rows(1)
        CC1.Height = CInt(DGd1.Height / 15)
        Dim CC2 As DataGridViewRow = DGd1.Rows(2)
        CC2.Height = CInt(DGd1.Height / 15)
        Dim CC3 As DataGridViewRow = DGd1.Rows(3)
        CC3.Height = CInt(DGd1.Height / 15)
        Dim CC4 As DataGridViewRow = DGd1.Rows(4)
        CC4.Height = CInt(DGd1.Height / 15)
        Dim CC5 As DataGridViewRow = DGd1.Rows(5)
        CC5.Height = CInt(DGd1.Height / 15)
        Dim CC6 As DataGridViewRow = DGd1.Rows(6)
        CC6.Height = CInt(DGd1.Height / 15)
        Dim CC7 As DataGridViewRow = DGd1.Rows(7)
        CC7.Height = CInt(DGd1.Height / 15)
        Dim CC8 As DataGridViewRow = DGd1.Rows(8)
        CC8.Height = CInt(DGd1.Height / 15)
        Dim CC9 As DataGridViewRow = DGd1.Rows(9)
        CC9.Height = CInt(DGd1.Height / 15)
        Dim CC10 As DataGridViewRow = DGd1.Rows(10)
        CC10.Height = CInt(DGd1.Height / 15)
        Dim CC11 As DataGridViewRow = DGd1.Rows(11)
        CC11.Height = CInt(DGd1.Height / 15)
        Dim CC12 As DataGridViewRow = DGd1.Rows(12)
        CC12.Height = CInt(DGd1.Height / 15)
        Dim CC13 As DataGridViewRow = DGd1.Rows(13)
        CC13.Height = CInt(DGd1.Height / 15)
        Dim CC14 As DataGridViewRow = DGd1.Rows(14)
        CC14.Height = CInt(DGd1.Height / 15)
        ' AutoResizeRows then sets each row's height from its cell content, ignoring headers, so
        ' the final heights follow the content rather than the fixed value above.
        DGd1.AutoResizeRows(DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders)
    End Sub

End Class
