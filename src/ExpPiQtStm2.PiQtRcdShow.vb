' Builds a 15-row page of records from the shared recordset Rs2, in key order, and shows it in the
' DGd1 grid with scaled layout, help labels and navigation buttons. PiQtRcdShow places Rs2 on the
' page's first key (PageBeginItem). For each row it then calls FieldValueAdd and copies Txt0
' through Txt16 into a 17-element string array, so the text boxes carry the values from the record
' reader to the grid. BeginShow decides whether the page restarts at the first record, and
' PageBeginItem and PageEndItem keep the page's first and last keys between calls. Vertical sizes
' scale by ScrRate and horizontal ones by ScrRate2.
Partial Public Class ExpPiQtStm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Txt0 to Txt16 are the 17 slots read after each FieldValueAdd call, and slot n becomes grid
    ''' column n. Nothing in this file creates or fills them, so that call must leave the current
    ''' record's values in their Text before each row is copied.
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
    ''' Holds the PINUMBER value of the record on the page's first row. It survives between calls,
    ''' so a redraw returns to the same page instead of the first record.
    ''' </summary>
    Dim PageBeginItem As Object
    ''' <summary>
    ''' Holds the key of the record the cursor is on when the fifteenth row is built. When the data
    ''' runs out early, it is the last record's key.
    ''' </summary>
    Dim PageEndItem As Object

    ''' <summary>
    ''' Redraws the whole screen and reloads one page of 15 rows. Rs2 must be open with a PINUMBER
    ''' index. BeginShow must be "Y" for the first display, or any other value to reuse
    ''' PageBeginItem.
    ''' </summary>
    Sub PiQtRcdShow()
        Call ControlHide()
        ' The grid is rebuilt from nothing on each call, and the row indices 0 to 14 used at the
        ' end depend on exactly 15 rows being added after this clear.
        DGd1.Rows.Clear()
        Me.Top = 0
        ' This sets Left outright, so each call places the form at ScrRate2 * 50 from the left.
        Me.Left = ScrRate2 * 50
        ' Example: with ScrRate = 0.1 and ScrRate2 = 0.1, the form becomes 720 by 950 units and
        ' the return button sits at top 600, left 850.
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9500
        CmdReturn0.Visible = True
        CmdReturn0.Top = ScrRate * 6000
        CmdReturn0.Left = ScrRate2 * 8500
        CmdReturn0.Height = ScrRate * 500
        CmdReturn0.Width = ScrRate2 * 1100
        ' The return button is relabelled "結束" here, which is the button the third help line tells
        ' the user to click to finish.
        CmdReturn0.Text = "結束"
        Dim I As Double
        For I = 0 To 2
            Me.Controls("LblExp" & CStr(I)).Visible = True
            Me.Controls("LblExp" & CStr(I)).Top = ScrRate * 6000 + ScrRate * 300 * I
            Me.Controls("LblExp" & CStr(I)).Left = ScrRate2 * 500
            Me.Controls("LblExp" & CStr(I)).Height = ScrRate * 300
            Me.Controls("LblExp" & CStr(I)).Width = ScrRate2 * 8500
        Next I
        ' Para picks the wording of the help text. If it matches none of the values tested below,
        ' the labels keep whatever text they had before.
        If (Para = "ODAM") Or (Para = "PIR") Then
            LblExp0.Text = "1. 你要修改那一份官票(P/I), 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要改的 P/I, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If
        If (Para = "QTAM") Or (Para = "QTR") Then
            LblExp0.Text = "1. 你要修改那一份報價單, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要改的報價單, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If
        If (Para = "ODPRNT") Then
            LblExp0.Text = "1. 你要列印那一份訂單, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要印的訂單, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If
        If (Para = "ODEXCEL") Then
            LblExp0.Text = "1. 你要轉那一份訂單, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要轉的訂單, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If
        For I = 0 To 2
            Me.Controls("Cmd1" & CStr(I)).Visible = True
            Me.Controls("Cmd1" & CStr(I)).Top = ScrRate * 700
            ' Places the three buttons edge to edge in one row, with lefts of 0, 3200 and 6400
            ' times ScrRate2 and a width of 3200 each.
            Me.Controls("Cmd1" & CStr(I)).Left = ScrRate2 * 0 + ScrRate2 * I * 3200
            Me.Controls("Cmd1" & CStr(I)).Height = ScrRate * 500
            Me.Controls("Cmd1" & CStr(I)).Width = ScrRate2 * 3200
        Next I
        ' These labels give Cmd10 to Cmd12 their roles: previous page, next page and search by an
        ' entered order number.
        Cmd10.Text = "上一頁 PageUp"
        Cmd11.Text = "下一頁 PageDown"
        Cmd12.Text = "輸某一訂單編號搜尋 F2"
        DGd1.Visible = True
        DGd1.Height = ScrRate * 4050
        DGd1.Width = Me.Width - 20
        ' Puts the grid directly under the button row, at ScrRate times 1200 (top 700 plus height
        ' 500).
        DGd1.Top = Cmd10.Top + Cmd10.Height
        DGd1.Left = 20
        ' The 17 columns match the 17 slots of each row array, but only columns 0 to 13 get names
        ' below.
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True
        ' Without this setting the grid would add its empty new-row line, giving 16 rows and
        ' breaking the one-sixteenth row sizing.
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False
        ' The header and the 15 rows each take one sixteenth of the grid height, so together they
        ' fill it. With ScrRate = 0.1 the height is 405, and each slot is 405/16 = 25.3125, stored
        ' as 25.
        DGd1.ColumnHeadersHeight = DGd1.Height / 16
        ' Slot n of each row lands in column n, so these names describe Txt0 to Txt13 in that
        ' order.
        DGd1.Columns(0).Name = "訂單編號"
        DGd1.Columns(1).Name = "客戶訂單號"
        DGd1.Columns(2).Name = "發文日期"
        DGd1.Columns(3).Name = "客戶簡名"
        DGd1.Columns(4).Name = "國家代碼"
        DGd1.Columns(5).Name = "交貨條件"
        DGd1.Columns(6).Name = "幣別"
        DGd1.Columns(7).Name = "匯率"
        DGd1.Columns(8).Name = "利計"
        DGd1.Columns(9).Name = "小數"
        DGd1.Columns(10).Name = "下單"
        DGd1.Columns(11).Name = "客戶全名"
        DGd1.Columns(12).Name = "地址"
        DGd1.Columns(13).Name = "城市國家"
        ' On first display, Rs2 is reloaded, switched to the PINUMBER index and the first record
        ' is taken as the page start. BeginShow is then set to "N" so later calls keep the current
        ' page.
        If BeginShow = "Y" Then
            Rs2.Requery()
            Rs2.Index = "PINUMBER"
            Rs2.MoveFirst()
            PageBeginItem = Rs2.Fields("PINUMBER").Value
            BeginShow = "N"
        Else
            ' Later calls look up the saved page start. EOF after Seek is treated as not found,
            ' and the page then restarts at the first record.
            Rs2.Seek(PageBeginItem)
            If Not Rs2.EOF Then
                PageBeginItem = Rs2.Fields("PINUMBER").Value
            Else
                Rs2.MoveFirst()
                PageBeginItem = Rs2.Fields("PINUMBER").Value
            End If
        End If
        ' The recordset is requeried again and re-sought so the rows below read fresh data
        ' starting at PageBeginItem. In the first-display branch, this means Rs2 is requeried
        ' twice.
        Rs2.Requery()
        ' Seek searches on the current index, so the index is set again after the requery and
        ' before seeking.
        Rs2.Index = "PINUMBER"
        Rs2.Seek(PageBeginItem)
        ' If the start key cannot be found here, the cursor steps back to the last record, and
        ' FieldValueAdd runs with GG set to "0" instead of "1".
        If Not Rs2.EOF Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        ' Copies the filled slots into row 0. Each later block repeats the pattern: MoveNext, fill
        ' through FieldValueAdd, then copy into the next array.
        Dim GridArray(16) As String
        GridArray(0) = Txt0.Text
        GridArray(1) = Txt1.Text
        GridArray(2) = Txt2.Text
        GridArray(3) = Txt3.Text
        GridArray(4) = Txt4.Text
        GridArray(5) = Txt5.Text
        GridArray(6) = Txt6.Text
        GridArray(7) = Txt7.Text
        GridArray(8) = Txt8.Text
        GridArray(9) = Txt9.Text
        GridArray(10) = Txt10.Text
        GridArray(11) = Txt11.Text
        GridArray(12) = Txt12.Text
        GridArray(13) = Txt13.Text
        GridArray(14) = Txt14.Text
        GridArray(15) = Txt15.Text
        GridArray(16) = Txt16.Text
        ' In rows 1 to 14, an EOF moves the cursor back onto the last record, so the next MoveNext
        ' hits EOF again. Example: if only records A, B and C follow the page start, rows 0 to 2
        ' hold A, B and C with GG "1", and rows 3 to 14 are all built with the cursor on C and GG
        ' "0".
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim GridArray1(16) As String
        GridArray1(0) = Txt0.Text
        GridArray1(1) = Txt1.Text
        GridArray1(2) = Txt2.Text
        GridArray1(3) = Txt3.Text
        GridArray1(4) = Txt4.Text
        GridArray1(5) = Txt5.Text
        GridArray1(6) = Txt6.Text
        GridArray1(7) = Txt7.Text
        GridArray1(8) = Txt8.Text
        GridArray1(9) = Txt9.Text
        GridArray1(10) = Txt10.Text
        GridArray1(11) = Txt11.Text
        GridArray1(12) = Txt12.Text
        GridArray1(13) = Txt13.Text
        GridArray1(14) = Txt14.Text
        GridArray1(15) = Txt15.Text
        GridArray1(16) = Txt16.Text
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim GridArray2(16) As String
        GridArray2(0) = Txt0.Text
        GridArray2(1) = Txt1.Text
        GridArray2(2) = Txt2.Text
        GridArray2(3) = Txt3.Text
        GridArray2(4) = Txt4.Text
        GridArray2(5) = Txt5.Text
        GridArray2(6) = Txt6.Text
        GridArray2(7) = Txt7.Text
        GridArray2(8) = Txt8.Text
        GridArray2(9) = Txt9.Text
        GridArray2(10) = Txt10.Text
        GridArray2(11) = Txt11.Text
        GridArray2(12) = Txt12.Text
        GridArray2(13) = Txt13.Text
        GridArray2(14) = Txt14.Text
        GridArray2(15) = Txt15.Text
        GridArray2(16) = Txt16.Text
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim GridArray3(16) As String
        GridArray3(0) = Txt0.Text
        GridArray3(1) = Txt1.Text
        GridArray3(2) = Txt2.Text
        GridArray3(3) = Txt3.Text
        GridArray3(4) = Txt4.Text
        GridArray3(5) = Txt5.Text
        GridArray3(6) = Txt6.Text
        GridArray3(7) = Txt7.Text
        GridArray3(8) = Txt8.Text
        GridArray3(9) = Txt9.Text
        GridArray3(10) = Txt10.Text
        GridArray3(11) = Txt11.Text
        GridArray3(12) = Txt12.Text
        GridArray3(13) = Txt13.Text
        GridArray3(14) = Txt14.Text
        GridArray3(15) = Txt15.Text
        GridArray3(16) = Txt16.Text
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim GridArray4(16) As String
        GridArray4(0) = Txt0.Text
        GridArray4(1) = Txt1.Text
        GridArray4(2) = Txt2.Text
        GridArray4(3) = Txt3.Text
        GridArray4(4) = Txt4.Text
        GridArray4(5) = Txt5.Text
        GridArray4(6) = Txt6.Text
        GridArray4(7) = Txt7.Text
        GridArray4(8) = Txt8.Text
        GridArray4(9) = Txt9.Text
        GridArray4(10) = Txt10.Text
        GridArray4(11) = Txt11.Text
        GridArray4(12) = Txt12.Text
        GridArray4(13) = Txt13.Text
        GridArray4(14) = Txt14.Text
        GridArray4(15) = Txt15.Text
        GridArray4(16) = Txt16.Text
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim GridArray5(16) As String
        GridArray5(0) = Txt0.Text
        GridArray5(1) = Txt1.Text
        GridArray5(2) = Txt2.Text
        GridArray5(3) = Txt3.Text
        GridArray5(4) = Txt4.Text
        GridArray5(5) = Txt5.Text
        GridArray5(6) = Txt6.Text
        GridArray5(7) = Txt7.Text
        GridArray5(8) = Txt8.Text
        GridArray5(9) = Txt9.Text
        GridArray5(10) = Txt10.Text
        GridArray5(11) = Txt11.Text
        GridArray5(12) = Txt12.Text
        GridArray5(13) = Txt13.Text
        GridArray5(14) = Txt14.Text
        GridArray5(15) = Txt15.Text
        GridArray5(16) = Txt16.Text
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim GridArray6(16) As String
        GridArray6(0) = Txt0.Text
        GridArray6(1) = Txt1.Text
        GridArray6(2) = Txt2.Text
        GridArray6(3) = Txt3.Text
        GridArray6(4) = Txt4.Text
        GridArray6(5) = Txt5.Text
        GridArray6(6) = Txt6.Text
        GridArray6(7) = Txt7.Text
        GridArray6(8) = Txt8.Text
        GridArray6(9) = Txt9.Text
        GridArray6(10) = Txt10.Text
        GridArray6(11) = Txt11.Text
        GridArray6(12) = Txt12.Text
        GridArray6(13) = Txt13.Text
        GridArray6(14) = Txt14.Text
        GridArray6(15) = Txt15.Text
        GridArray6(16) = Txt16.Text
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim GridArray7(16) As String
        GridArray7(0) = Txt0.Text
        GridArray7(1) = Txt1.Text
        GridArray7(2) = Txt2.Text
        GridArray7(3) = Txt3.Text
        GridArray7(4) = Txt4.Text
        GridArray7(5) = Txt5.Text
        GridArray7(6) = Txt6.Text
        GridArray7(7) = Txt7.Text
        GridArray7(8) = Txt8.Text
        GridArray7(9) = Txt9.Text
        GridArray7(10) = Txt10.Text
        GridArray7(11) = Txt11.Text
        GridArray7(12) = Txt12.Text
        GridArray7(13) = Txt13.Text
        GridArray7(14) = Txt14.Text
        GridArray7(15) = Txt15.Text
        GridArray7(16) = Txt16.Text
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim GridArray8(16) As String
        GridArray8(0) = Txt0.Text
        GridArray8(1) = Txt1.Text
        GridArray8(2) = Txt2.Text
        GridArray8(3) = Txt3.Text
        GridArray8(4) = Txt4.Text
        GridArray8(5) = Txt5.Text
        GridArray8(6) = Txt6.Text
        GridArray8(7) = Txt7.Text
        GridArray8(8) = Txt8.Text
        GridArray8(9) = Txt9.Text
        GridArray8(10) = Txt10.Text
        GridArray8(11) = Txt11.Text
        GridArray8(12) = Txt12.Text
        GridArray8(13) = Txt13.Text
        GridArray8(14) = Txt14.Text
        GridArray8(15) = Txt15.Text
        GridArray8(16) = Txt16.Text
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim GridArray9(16) As String
        GridArray9(0) = Txt0.Text
        GridArray9(1) = Txt1.Text
        GridArray9(2) = Txt2.Text
        GridArray9(3) = Txt3.Text
        GridArray9(4) = Txt4.Text
        GridArray9(5) = Txt5.Text
        GridArray9(6) = Txt6.Text
        GridArray9(7) = Txt7.Text
        GridArray9(8) = Txt8.Text
        GridArray9(9) = Txt9.Text
        GridArray9(10) = Txt10.Text
        GridArray9(11) = Txt11.Text
        GridArray9(12) = Txt12.Text
        GridArray9(13) = Txt13.Text
        GridArray9(14) = Txt14.Text
        GridArray9(15) = Txt15.Text
        GridArray9(16) = Txt16.Text
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim GridArray10(16) As String
        GridArray10(0) = Txt0.Text
        GridArray10(1) = Txt1.Text
        GridArray10(2) = Txt2.Text
        GridArray10(3) = Txt3.Text
        GridArray10(4) = Txt4.Text
        GridArray10(5) = Txt5.Text
        GridArray10(6) = Txt6.Text
        GridArray10(7) = Txt7.Text
        GridArray10(8) = Txt8.Text
        GridArray10(9) = Txt9.Text
        GridArray10(10) = Txt10.Text
        GridArray10(11) = Txt11.Text
        GridArray10(12) = Txt12.Text
        GridArray10(13) = Txt13.Text
        GridArray10(14) = Txt14.Text
        GridArray10(15) = Txt15.Text
        GridArray10(16) = Txt16.Text
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim GridArray11(16) As String
        GridArray11(0) = Txt0.Text
        GridArray11(1) = Txt1.Text
        GridArray11(2) = Txt2.Text
        GridArray11(3) = Txt3.Text
        GridArray11(4) = Txt4.Text
        GridArray11(5) = Txt5.Text
        GridArray11(6) = Txt6.Text
        GridArray11(7) = Txt7.Text
        GridArray11(8) = Txt8.Text
        GridArray11(9) = Txt9.Text
        GridArray11(10) = Txt10.Text
        GridArray11(11) = Txt11.Text
        GridArray11(12) = Txt12.Text
        GridArray11(13) = Txt13.Text
        GridArray11(14) = Txt14.Text
        GridArray11(15) = Txt15.Text
        GridArray11(16) = Txt16.Text
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim GridArray12(16) As String
        GridArray12(0) = Txt0.Text
        GridArray12(1) = Txt1.Text
        GridArray12(2) = Txt2.Text
        GridArray12(3) = Txt3.Text
        GridArray12(4) = Txt4.Text
        GridArray12(5) = Txt5.Text
        GridArray12(6) = Txt6.Text
        GridArray12(7) = Txt7.Text
        GridArray12(8) = Txt8.Text
        GridArray12(9) = Txt9.Text
        GridArray12(10) = Txt10.Text
        GridArray12(11) = Txt11.Text
        GridArray12(12) = Txt12.Text
        GridArray12(13) = Txt13.Text
        GridArray12(14) = Txt14.Text
        GridArray12(15) = Txt15.Text
        GridArray12(16) = Txt16.Text
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim GridArray13(16) As String
        GridArray13(0) = Txt0.Text
        GridArray13(1) = Txt1.Text
        GridArray13(2) = Txt2.Text
        GridArray13(3) = Txt3.Text
        GridArray13(4) = Txt4.Text
        GridArray13(5) = Txt5.Text
        GridArray13(6) = Txt6.Text
        GridArray13(7) = Txt7.Text
        GridArray13(8) = Txt8.Text
        GridArray13(9) = Txt9.Text
        GridArray13(10) = Txt10.Text
        GridArray13(11) = Txt11.Text
        GridArray13(12) = Txt12.Text
        GridArray13(13) = Txt13.Text
        GridArray13(14) = Txt14.Text
        GridArray13(15) = Txt15.Text
        GridArray13(16) = Txt16.Text
        ' The fifteenth row also records the page's end key, read from the cursor position used
        ' for that row.
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            Call FieldValueAdd()
            PageEndItem = Rs2.Fields("PINUMBER").Value
        Else
            ' The cursor steps back before the key is read, because a field cannot be read while
            ' the recordset is at EOF. PageEndItem then holds the last record's key.
            Rs2.MovePrevious()
            PageEndItem = Rs2.Fields("PINUMBER").Value
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim GridArray14(16) As String
        GridArray14(0) = Txt0.Text
        GridArray14(1) = Txt1.Text
        GridArray14(2) = Txt2.Text
        GridArray14(3) = Txt3.Text
        GridArray14(4) = Txt4.Text
        GridArray14(5) = Txt5.Text
        GridArray14(6) = Txt6.Text
        GridArray14(7) = Txt7.Text
        GridArray14(8) = Txt8.Text
        GridArray14(9) = Txt9.Text
        GridArray14(10) = Txt10.Text
        GridArray14(11) = Txt11.Text
        GridArray14(12) = Txt12.Text
        GridArray14(13) = Txt13.Text
        GridArray14(14) = Txt14.Text
        GridArray14(15) = Txt15.Text
        GridArray14(16) = Txt16.Text
        ' RowsData is declared As Object, and the For Each below converts each element back to
        ' String(). Rows.Add takes a ParamArray of Object, so each string array's 17 elements
        ' become the row's 17 cells in column order.
        Dim RowsData(14) As Object
        RowsData(0) = GridArray
        RowsData(1) = GridArray1
        RowsData(2) = GridArray2
        RowsData(3) = GridArray3
        RowsData(4) = GridArray4
        RowsData(5) = GridArray5
        RowsData(6) = GridArray6
        RowsData(7) = GridArray7
        RowsData(8) = GridArray8
        RowsData(9) = GridArray9
        RowsData(10) = GridArray10
        RowsData(11) = GridArray11
        RowsData(12) = GridArray12
        RowsData(13) = GridArray13
        RowsData(14) = GridArray14
        Dim CurrentRow As String()
        For Each CurrentRow In RowsData
            DGd1.Rows.Add(CurrentRow)
        Next
        ' Row heights can only be set once the rows exist. Each of the 15 rows gets the same
        ' one-sixteenth slot as the header, so all rows fit in the grid without scrolling.
        Dim DGRow1 As DataGridViewRow
        DGRow1 = DGd1.Rows(0)
        DGRow1.Height = DGd1.Height / 16
        Dim DGRow2 As DataGridViewRow
        DGRow2 = DGd1.Rows(1)
        DGRow2.Height = DGd1.Height / 16
        Dim DGRow3 As DataGridViewRow
        DGRow3 = DGd1.Rows(2)
        DGRow3.Height = DGd1.Height / 16
        Dim DGRow4 As DataGridViewRow
        DGRow4 = DGd1.Rows(3)
        DGRow4.Height = DGd1.Height / 16
        Dim DGRow5 As DataGridViewRow
        DGRow5 = DGd1.Rows(4)
        DGRow5.Height = DGd1.Height / 16
        Dim DGRow6 As DataGridViewRow
        DGRow6 = DGd1.Rows(5)
        DGRow6.Height = DGd1.Height / 16
        Dim DGRow7 As DataGridViewRow
        DGRow7 = DGd1.Rows(6)
        DGRow7.Height = DGd1.Height / 16
        Dim DGRow8 As DataGridViewRow
        DGRow8 = DGd1.Rows(7)
        DGRow8.Height = DGd1.Height / 16
        Dim DGRow9 As DataGridViewRow
        DGRow9 = DGd1.Rows(8)
        DGRow9.Height = DGd1.Height / 16
        Dim DGRow10 As DataGridViewRow
        DGRow10 = DGd1.Rows(9)
        DGRow10.Height = DGd1.Height / 16
        Dim DGRow11 As DataGridViewRow
        DGRow11 = DGd1.Rows(10)
        DGRow11.Height = DGd1.Height / 16
        Dim DGRow12 As DataGridViewRow
        DGRow12 = DGd1.Rows(11)
        DGRow12.Height = DGd1.Height / 16
        Dim DGRow13 As DataGridViewRow
        DGRow13 = DGd1.Rows(12)
        DGRow13.Height = DGd1.Height / 16
        Dim DGRow14 As DataGridViewRow
        DGRow14 = DGd1.Rows(13)
        DGRow14.Height = DGd1.Height / 16
        Dim DGRow15 As DataGridViewRow
        DGRow15 = DGd1.Rows(14)
        DGRow15.Height = DGd1.Height / 16
        ' Columns are sized last, after the rows are filled, so their widths fit both the headers
        ' and the cell text. This does not change the grid's own width set earlier.
        DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
    End Sub
End Class
