' Shows one page of fifteen records from the ADO recordset Rs7 in the grid DGd1, together with
' instruction labels, paging buttons and a return button. CmbRcdShow lays out the controls, then
' either starts at the first record or seeks back to the key saved in PageBeginItem and
' PageBeginItem2. For each row it calls FieldValueAdd and copies the Txt0 to Txt16 text boxes into
' a string array. At the end it stores the key where the next page should begin, or PageEndItem
' when the data runs out. The flags BeginShow and GG, and the Para mode, are shared with the rest
' of the form.
Imports ADODB

Partial Public Class ExpPkStm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Seventeen text boxes, one per grid column; after each FieldValueAdd call their Text values
    ''' are copied, in order, into one grid row, so Txt0 fills column 0 and Txt16 fills column 16.
    ''' </summary>
    Dim Txt0 As TextBox
    Dim Txt1 As TextBox
    Dim Txt2 As TextBox
    Dim Txt3 As TextBox
    Dim Txt4 As TextBox
    Dim Txt5 As TextBox
    Dim Txt6 As TextBox
    Dim Txt7 As TextBox
    Dim Txt8 As TextBox
    Dim Txt9 As TextBox
    Dim Txt10 As TextBox
    Dim Txt11 As TextBox
    Dim Txt12 As TextBox
    Dim Txt13 As TextBox
    Dim Txt14 As TextBox
    Dim Txt15 As TextBox
    Dim Txt16 As TextBox
    ''' <summary>
    ''' Rebuilds the page from scratch on every call. A caller moves to another page by changing
    ''' PageBeginItem/PageBeginItem2 or setting BeginShow to "Y" before calling.
    ''' </summary>
    Sub CmbRcdShow()

        ControlHide()
        ' Rows are appended with Rows.Add further down, so without this clear a second call would
        ' add its fifteen rows under the previous page's rows.
        DGd1.Rows.Clear()
        Me.Top = 0
        Me.Left = 0 * ScrRate2
        Me.Height = 7200 * ScrRate
        Me.Width = 9600 * ScrRate2
        CmdReturn0.Visible = True
        CmdReturn0.Top = 6000 * ScrRate
        CmdReturn0.Left = 8500 * ScrRate2
        CmdReturn0.Height = 500 * ScrRate
        CmdReturn0.Width = 1100 * ScrRate2
        CmdReturn0.Text = "結束"
        ' Controls are looked up by name, so LblExp0 to LblExp2 must be direct children of the
        ' form. They stack at 6000, 6300 and 6600 units (times ScrRate), beside the return button.
        For I = 0 To 2 : Me.Controls("LblExp" & I).Visible = True
            Me.Controls("LblExp" & I).Top = 6000 * ScrRate + 300 * ScrRate * I
            Me.Controls("LblExp" & I).Left = 500 * ScrRate2
            Me.Controls("LblExp" & I).Height = 300 * ScrRate
            Me.Controls("LblExp" & I).Width = 8500 * ScrRate2
        Next
        ' Para picks the wording: CMB/PIR for P/I edits, QTAM/QTR for quotations, ODPRNT for
        ' printing orders, ODEXCEL for converting orders. Any other value leaves the label texts
        ' as they were.
        If Para = "CMB" Or Para = "PIR" Then
            LblExp0.Text = "1. 你要修改那一份官票(P/I), 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要改的 P/I, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If
        If Para = "QTAM" Or Para = "QTR" Then
            LblExp0.Text = "1. 你要修改那一份報價單, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要改的報價單, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If
        If Para = "ODPRNT" Then
            LblExp0.Text = "1. 你要列印那一份訂單, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要印的訂單, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If
        If Para = "ODEXCEL" Then
            LblExp0.Text = "1. 你要轉那一份訂單, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要轉的訂單, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If
        For I = 0 To 2 : Me.Controls("Cmd4" & I).Visible = True
            Me.Controls("Cmd4" & I).Top = 450 * ScrRate
            ' Left is I × 3200 scaled, giving 0, 3200 and 6400. With each button 3200 wide they
            ' sit edge to edge across the 9600-wide form.
            Me.Controls("Cmd4" & I).Left = (0 * ScrRate2) + ScrRate2 * I * 3200
            Me.Controls("Cmd4" & I).Height = 500 * ScrRate
            Me.Controls("Cmd4" & I).Width = 3200 * ScrRate2
        Next
        ' The captions name the PageUp, PageDown and F2 keys; this method does not handle those
        ' keys.
        Cmd40.Text = "上一頁 PageUp"
        Cmd41.Text = "下一頁 PageDown"
        Cmd42.Text = "輸某一為首P/I號搜尋 F2"
        DGd1.Visible = True
        DGd1.Height = 4050 * ScrRate
        DGd1.Width = Me.Width - 20
        ' The grid is placed directly under Cmd10, wherever Cmd10 currently sits.
        DGd1.Top = Cmd10.Top + Cmd10.Height
        DGd1.Left = Me.Left + 20

        ' Seventeen columns match the seventeen text boxes per row. Only columns 0 to 11 get names
        ' here; 12 to 16 keep their defaults.
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False
        ' Header plus fifteen data rows share the grid height in sixteen slices. With ScrRate 1,
        ' 4050 / 16 = 253.125, stored as 253.
        DGd1.ColumnHeadersHeight = DGd1.Height / 16
        ' 設定欄名, 便於操作
        DGd1.Columns(0).Name = "為首P/I"
        DGd1.Columns(1).Name = "批"
        DGd1.Columns(2).Name = "部"
        DGd1.Columns(3).Name = "併入PI "
        DGd1.Columns(4).Name = "批"
        DGd1.Columns(5).Name = "部"
        DGd1.Columns(6).Name = "併入PI "
        DGd1.Columns(7).Name = "批"
        DGd1.Columns(8).Name = "部"
        DGd1.Columns(9).Name = "併入PI "
        DGd1.Columns(10).Name = "批"
        DGd1.Columns(11).Name = "部"
        ' "Y" means start at the first record in PINOBTH order and remember its PI01/BTH01 pair as
        ' the page start. The flag is then cleared so later calls resume from the saved key.
        If BeginShow = "Y" Then
            Rs7.Requery()
            Rs7.Index = "PINOBTH"
            Rs7.MoveFirst()
            PageBeginItem = Rs7.Fields("PI01").Value
            PageBeginItem2 = Rs7.Fields("BTH01").Value
            BeginShow = "N"
        Else
            ' adSeekFirstEQ leaves the recordset at EOF when no record matches the saved pair. The
            ' code then falls back to the first record and resets the page start to it.
            Rs7.Seek(New Object() {PageBeginItem, PageBeginItem2}, SeekEnum.adSeekFirstEQ)
            If Rs7.EOF = False Then
                PageBeginItem = Rs7.Fields("PI01").Value
                PageBeginItem2 = Rs7.Fields("BTH01").Value
            Else
                Rs7.MoveFirst()
                PageBeginItem = Rs7.Fields("PI01").Value
                PageBeginItem2 = Rs7.Fields("BTH01").Value

            End If
        End If
        ' Only the current record, the page's first, is touched. A null wide-text (adVarWChar)
        ' field becomes an empty string, a null of any other type becomes 0, and Update writes
        ' that back to the table.
        For i = 0 To Rs7.Fields.Count - 1
            If IsDBNull(Rs7.Fields(i).Value) Then
                If Rs7.Fields(i).Type = DataTypeEnum.adVarWChar Then
                    Rs7.Fields(i).Value = ""
                Else
                    Rs7.Fields(i).Value = 0
                End If
            End If
        Next
        Rs7.Update()
        ' Requery rebuilds the recordset and loses the position, so the index is set again and the
        ' page start is sought once more before reading rows.
        Rs7.Requery()
        Rs7.Index = "PINOBTH"
        Rs7.Seek(New Object() {PageBeginItem, PageBeginItem2}, SeekEnum.adSeekFirstEQ)
        ' GG is "1" for a real record. At EOF, MovePrevious returns to the last record and
        ' FieldValueAdd runs with GG "0". Example: with three records left, rows A to C are real;
        ' at D the move hits EOF and steps back to record three. Every later row repeats that
        ' step, so D to O are all built from the last record with GG "0".
        If Rs7.EOF = False Then GG = "1" : FieldValueAdd() Else Rs7.MovePrevious() : GG = "0" : FieldValueAdd()
        Dim RowA() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text,
                                       Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text,
                                       Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        ' Each MoveNext/check/copy block fills one row, fourteen times after RowA, so a full page
        ' holds fifteen consecutive records.
        Rs7.MoveNext()
        If Rs7.EOF = False Then GG = "1" : FieldValueAdd() Else Rs7.MovePrevious() : GG = "0" : FieldValueAdd()
        Dim RowB() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text,
                                       Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text,
                                       Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs7.MoveNext()
        If Rs7.EOF = False Then GG = "1" : FieldValueAdd() Else Rs7.MovePrevious() : GG = "0" : FieldValueAdd()
        Dim RowC() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text,
                                       Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text,
                                       Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs7.MoveNext()
        If Rs7.EOF = False Then GG = "1" : FieldValueAdd() Else Rs7.MovePrevious() : GG = "0" : FieldValueAdd()
        Dim RowD() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text,
                                          Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text,
                                          Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs7.MoveNext()
        If Rs7.EOF = False Then GG = "1" : FieldValueAdd() Else Rs7.MovePrevious() : GG = "0" : FieldValueAdd()
        Dim RowE() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text,
                                       Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text,
                                       Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs7.MoveNext()
        If Rs7.EOF = False Then GG = "1" : FieldValueAdd() Else Rs7.MovePrevious() : GG = "0" : FieldValueAdd()
        Dim RowF() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text,
                                       Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text,
                                       Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs7.MoveNext()
        If Rs7.EOF = False Then GG = "1" : FieldValueAdd() Else Rs7.MovePrevious() : GG = "0" : FieldValueAdd()
        Dim RowG() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text,
                                           Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text,
                                           Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs7.MoveNext()
        If Rs7.EOF = False Then GG = "1" : FieldValueAdd() Else Rs7.MovePrevious() : GG = "0" : FieldValueAdd()
        Dim RowH() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text,
                                         Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text,
                                         Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs7.MoveNext()
        If Rs7.EOF = False Then GG = "1" : FieldValueAdd() Else Rs7.MovePrevious() : GG = "0" : FieldValueAdd()
        Dim RowI() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text,
                                       Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text,
                                       Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs7.MoveNext()
        If Rs7.EOF = False Then GG = "1" : FieldValueAdd() Else Rs7.MovePrevious() : GG = "0" : FieldValueAdd()
        Dim RowJ() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text,
                                       Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text,
                                       Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs7.MoveNext()
        If Rs7.EOF = False Then GG = "1" : FieldValueAdd() Else Rs7.MovePrevious() : GG = "0" : FieldValueAdd()
        Dim RowK() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text,
                                       Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text,
                                       Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs7.MoveNext()
        If Rs7.EOF = False Then GG = "1" : FieldValueAdd() Else Rs7.MovePrevious() : GG = "0" : FieldValueAdd()
        Dim RowL() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text,
                                       Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text,
                                       Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs7.MoveNext()
        If Rs7.EOF = False Then GG = "1" : FieldValueAdd() Else Rs7.MovePrevious() : GG = "0" : FieldValueAdd()
        Dim RowM() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text,
                                       Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text,
                                       Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs7.MoveNext()
        If Rs7.EOF = False Then GG = "1" : FieldValueAdd() Else Rs7.MovePrevious() : GG = "0" : FieldValueAdd()
        Dim RowN() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text,
                                       Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text,
                                       Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs7.MoveNext()
        If Rs7.EOF = False Then GG = "1" : FieldValueAdd() Else Rs7.MovePrevious() : GG = "0" : FieldValueAdd()
        Dim RowO() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text,
                                       Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text,
                                       Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs7.MoveNext()
        ' On the fifteenth record the page-start key moves to that record, so the next call begins
        ' with the row that ends this page. If the data ran out, the last record's key goes to
        ' PageEndItem instead and the page start is left unchanged.
        If Rs7.EOF = False Then GG = "1" : FieldValueAdd() : PageBeginItem = Rs7.Fields("PI01").Value : PageBeginItem2 = Rs7.Fields("BTH01").Value Else Rs7.MovePrevious() : PageEndItem = Rs7.Fields("PI01").Value : PageEndItem2 = Rs7.Fields("BTH01").Value : GG = "0" : FieldValueAdd()

        ' The fifteen string arrays are held as Object so one loop can add them. Each array's
        ' seventeen strings become the cells of one row, in column order.
        Dim rows() As Object = _
   {RowA, RowB, RowC, RowD, RowE, RowF, RowG, RowH, RowI, RowJ, RowK, RowL, RowM, RowN, RowO}
        For Each row() As String In rows
            DGd1.Rows.Add(row)
        Next
        Dim B1 As DataGridViewRow
        ' Each of the fifteen rows gets the same one-sixteenth height as the header, so the page
        ' fills the grid without a scroll bar in the default case.
        B1 = DGd1.Rows(0)
        B1.Height = DGd1.Height / 16
        Dim B2 As DataGridViewRow
        B2 = DGd1.Rows(1)
        B2.Height = DGd1.Height / 16
        Dim B3 As DataGridViewRow
        B3 = DGd1.Rows(2)
        B3.Height = DGd1.Height / 16
        Dim B4 As DataGridViewRow
        B4 = DGd1.Rows(3)
        B4.Height = DGd1.Height / 16
        Dim B5 As DataGridViewRow
        B5 = DGd1.Rows(4)
        B5.Height = DGd1.Height / 16
        Dim B6 As DataGridViewRow
        B6 = DGd1.Rows(5)
        B6.Height = DGd1.Height / 16
        Dim B7 As DataGridViewRow
        B7 = DGd1.Rows(6)
        B7.Height = DGd1.Height / 16
        Dim B8 As DataGridViewRow
        B8 = DGd1.Rows(7)
        B8.Height = DGd1.Height / 16
        Dim B9 As DataGridViewRow
        B9 = DGd1.Rows(8)
        B9.Height = DGd1.Height / 16
        Dim B10 As DataGridViewRow
        B10 = DGd1.Rows(9)
        B10.Height = DGd1.Height / 16
        Dim B11 As DataGridViewRow
        B11 = DGd1.Rows(10)
        B11.Height = DGd1.Height / 16
        Dim B12 As DataGridViewRow
        B12 = DGd1.Rows(11)
        B12.Height = DGd1.Height / 16
        Dim B13 As DataGridViewRow
        B13 = DGd1.Rows(12)
        B13.Height = DGd1.Height / 16
        Dim B14 As DataGridViewRow
        B14 = DGd1.Rows(13)
        B14.Height = DGd1.Height / 16
        Dim B15 As DataGridViewRow
        B15 = DGd1.Rows(14)
        B15.Height = DGd1.Height / 16
        ' Column widths are fitted last, after all rows exist, so the widest cell text in each
        ' column, header included, decides its width.
        DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

    End Sub
End Class
