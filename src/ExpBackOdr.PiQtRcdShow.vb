' Builds a paged order-listing screen on this form and fills its grid with 15 consecutive records
' of Rs2 in PINUMBER order. PiQtRcdShow scales and places the form, an exit button, three
' instruction labels, three buttons in a top row and the DGd1 grid. It then walks the recordset
' one record at a time. After each FieldValueAdd call it copies the seventeen Txt boxes into a
' string array, so the boxes are a staging area between the recordset and the grid. The page
' starts at the shared PageBeginItem key, and the key reached one step past the page is left in
' PageEndItem. BeginShow must be "Y" to start from the first record, and the method sets it to "N"
' once it has done so.
Partial Public Class ExpBackOdr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Seventeen boxes, one per grid column. Each page row is read from Txt0 through Txt16 right
    ''' after FieldValueAdd runs, so their order matches columns 0 to 16 of DGd1.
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
    ''' Key of the record reached after the fifteenth displayed row. It is the sixteenth record from
    ''' the page start, or the last record when the set runs out first.
    ''' </summary>
    Dim PageEndItem As String

    ''' <summary>
    ''' Redraws the layout and the current page on every call. It needs Rs2 open, PageBeginItem
    ''' holding a key whenever BeginShow is not "Y", and Para set to choose the label text.
    ''' </summary>
    Public Sub PiQtRcdShow()
        ControlHide()
        ' Vertical values scale by ScrRate and horizontal ones by ScrRate2. With both rates at
        ' 0.1, the 9600 by 7200 design becomes a 960 by 720 form placed 5 units from the left.
        Me.Top = 0
        Me.Left = 0 + ScrRate2 * 50
        Me.Height = 0 + ScrRate * 7200
        Me.Width = 0 + ScrRate2 * 9600

        CmdReturn0.Visible = True
        ' The exit button's right edge, 8500 plus 1100, lands exactly on the 9600 form width.
        CmdReturn0.Top = 0 + ScrRate * 6000
        CmdReturn0.Left = 0 + ScrRate2 * 8500
        CmdReturn0.Height = 0 + ScrRate * 500
        CmdReturn0.Width = 0 + ScrRate2 * 1100
        CmdReturn0.Text = "結束"
        ' A is a Double, but string concatenation turns 0, 1 and 2 into "LblExp0" to "LblExp2".
        ' Each label sits 300 units below the previous one, at 6000, 6300 and 6600.
        For A As Double = 0 To 2
            Me.Controls("LblExp" & A).Visible = True
            Me.Controls("LblExp" & A).Top = 0 + ScrRate * 6000 + ScrRate * 300 * A
            Me.Controls("LblExp" & A).Left = 0 + ScrRate2 * 500
            Me.Controls("LblExp" & A).Height = 0 + ScrRate * 300
            Me.Controls("LblExp" & A).Width = 0 + ScrRate2 * 8500
        Next A
        ' Only "ODAM", "ODCHK" and "VSODR" set instruction text; any other Para leaves the labels
        ' with whatever text they already had. These lines tell the user to click a row to edit
        ' that order, to use the buttons above to search, and to press the end button to finish.
        If Para = "ODAM" Or Para = "ODCHK" Then
            LblExp0.Text = "1. 你要修改那一份訂單, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要改的訂單, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If

        ' Same three steps, except the first asks the user to pick the VS order whose arrived
        ' quantity is to be edited.
        If Para = "VSODR" Then
            LblExp0.Text = "1. 你要修改那一份VS訂單的到貨數量, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要改的訂單, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If

        ' The names "cmd10" to "cmd12" reach Cmd10 to Cmd12 because the Controls string lookup
        ' ignores case. The buttons sit side by side at 0, 3200 and 6400, each 3200 wide, filling
        ' the 9600-wide top row.
        For A As Double = 0 To 2
            Me.Controls("cmd1" & A).Visible = True
            Me.Controls("cmd1" & A).Top = 0 + ScrRate * 700
            Me.Controls("cmd1" & A).Left = (0 + ScrRate2 * 0) + (ScrRate2 * A * 3200)
            Me.Controls("cmd1" & A).Height = 0 + ScrRate * 500
            Me.Controls("cmd1" & A).Width = 0 + ScrRate2 * 3200
        Next A
        ' Captions read previous page, next page and search by an entered order number.
        Cmd10.Text = "上一頁"
        Cmd11.Text = "下一頁"
        Cmd12.Text = "輸某一訂單編號搜尋"

        ' The grid starts right under the button row (700 plus 500 design units) and is 4050 tall,
        ' so it ends at 5250, above the labels at 6000.
        DGd1.Visible = True
        DGd1.Height = 0 + ScrRate * 4050
        DGd1.Width = Me.Width - 20
        DGd1.Top = Cmd10.Top + Cmd10.Height
        DGd1.Left = 20

        ' Seventeen columns match the seventeen Txt values per row. Only columns 0 to 13 are named
        ' below, so columns 14 to 16 receive data without a name set here.
        DGd1.ColumnCount = 17

        DGd1.ColumnHeadersVisible = True
        ' With the new-row placeholder off, Rows holds exactly the 15 rows added later, which the
        ' fixed Rows(0) to Rows(14) lookups depend on.
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False
        ' The header and the 15 rows each get one sixteenth of the grid height. For a 405-unit
        ' grid that is 25.3125, which is stored as 25.
        DGd1.ColumnHeadersHeight = DGd1.Height / 16
        ' Clearing first keeps repeated calls from stacking a new page under the old one.
        DGd1.Rows.Clear()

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

        ' On the first show, the set is reread and the page starts at the lowest PINUMBER. The
        ' flag is then cleared, so later calls reuse PageBeginItem.
        If BeginShow = "Y" Then
            Rs2.Requery()
            Rs2.Index = "PINUMBER"
            Rs2.MoveFirst()
            PageBeginItem = Rs2.Fields("PINUMBER").Value
            BeginShow = "N"
        Else
            ' This Seek relies on the PINUMBER index set during an earlier call. If it leaves Rs2
            ' at EOF, the page falls back to the first record's key.
            Rs2.Seek(PageBeginItem)
            If Not Rs2.EOF Then
                PageBeginItem = Rs2.Fields("PINUMBER").Value
            Else
                Rs2.MoveFirst()
                PageBeginItem = Rs2.Fields("PINUMBER").Value
            End If
        End If
        ' The set is reread and positioned on PageBeginItem again before any row is read, so rows
        ' come from the requeried data.
        Rs2.Requery()
        Rs2.Index = "PINUMBER"
        Rs2.Seek(PageBeginItem)
        ' GG is "1" when the cursor stands on a record after the move, and "0" after stepping back
        ' from EOF. FieldValueAdd is called in both cases.
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            ' If the reread set no longer reaches PageBeginItem, the cursor steps back from EOF
            ' and the page begins at the record before it.
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        ' Each block copies the seventeen boxes into its own new array and then advances. Captured
        ' rows stay as they were when later FieldValueAdd calls refill the boxes.
        Dim OneItme(16) As String
        OneItme(0) = Txt0.Text
        OneItme(1) = Txt1.Text
        OneItme(2) = Txt2.Text
        OneItme(3) = Txt3.Text
        OneItme(4) = Txt4.Text
        OneItme(5) = Txt5.Text
        OneItme(6) = Txt6.Text
        OneItme(7) = Txt7.Text
        OneItme(8) = Txt8.Text
        OneItme(9) = Txt9.Text
        OneItme(10) = Txt10.Text
        OneItme(11) = Txt11.Text
        OneItme(12) = Txt12.Text
        OneItme(13) = Txt13.Text
        OneItme(14) = Txt14.Text
        OneItme(15) = Txt15.Text
        OneItme(16) = Txt16.Text
        ' Once the set runs out, MovePrevious returns to the last record, and every later block
        ' hits EOF and steps back again. With only 3 records left from the page start, rows 4 to
        ' 15 are taken from the boxes as FieldValueAdd leaves them with the cursor on the third
        ' record.
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim OneItem2(16) As String
        OneItem2(0) = Txt0.Text
        OneItem2(1) = Txt1.Text
        OneItem2(2) = Txt2.Text
        OneItem2(3) = Txt3.Text
        OneItem2(4) = Txt4.Text
        OneItem2(5) = Txt5.Text
        OneItem2(6) = Txt6.Text
        OneItem2(7) = Txt7.Text
        OneItem2(8) = Txt8.Text
        OneItem2(9) = Txt9.Text
        OneItem2(10) = Txt10.Text
        OneItem2(11) = Txt11.Text
        OneItem2(12) = Txt12.Text
        OneItem2(13) = Txt13.Text
        OneItem2(14) = Txt14.Text
        OneItem2(15) = Txt15.Text
        OneItem2(16) = Txt16.Text
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim OneItem3(16) As String
        OneItem3(0) = Txt0.Text
        OneItem3(1) = Txt1.Text
        OneItem3(2) = Txt2.Text
        OneItem3(3) = Txt3.Text
        OneItem3(4) = Txt4.Text
        OneItem3(5) = Txt5.Text
        OneItem3(6) = Txt6.Text
        OneItem3(7) = Txt7.Text
        OneItem3(8) = Txt8.Text
        OneItem3(9) = Txt9.Text
        OneItem3(10) = Txt10.Text
        OneItem3(11) = Txt11.Text
        OneItem3(12) = Txt12.Text
        OneItem3(13) = Txt13.Text
        OneItem3(14) = Txt14.Text
        OneItem3(15) = Txt15.Text
        OneItem3(16) = Txt16.Text
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim OneItem4(16) As String
        OneItem4(0) = Txt0.Text
        OneItem4(1) = Txt1.Text
        OneItem4(2) = Txt2.Text
        OneItem4(3) = Txt3.Text
        OneItem4(4) = Txt4.Text
        OneItem4(5) = Txt5.Text
        OneItem4(6) = Txt6.Text
        OneItem4(7) = Txt7.Text
        OneItem4(8) = Txt8.Text
        OneItem4(9) = Txt9.Text
        OneItem4(10) = Txt10.Text
        OneItem4(11) = Txt11.Text
        OneItem4(12) = Txt12.Text
        OneItem4(13) = Txt13.Text
        OneItem4(14) = Txt14.Text
        OneItem4(15) = Txt15.Text
        OneItem4(16) = Txt16.Text
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim OneItem5(16) As String
        OneItem5(0) = Txt0.Text
        OneItem5(1) = Txt1.Text
        OneItem5(2) = Txt2.Text
        OneItem5(3) = Txt3.Text
        OneItem5(4) = Txt4.Text
        OneItem5(5) = Txt5.Text
        OneItem5(6) = Txt6.Text
        OneItem5(7) = Txt7.Text
        OneItem5(8) = Txt8.Text
        OneItem5(9) = Txt9.Text
        OneItem5(10) = Txt10.Text
        OneItem5(11) = Txt11.Text
        OneItem5(12) = Txt12.Text
        OneItem5(13) = Txt13.Text
        OneItem5(14) = Txt14.Text
        OneItem5(15) = Txt15.Text
        OneItem5(16) = Txt16.Text
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim OneItem6(16) As String
        OneItem6(0) = Txt0.Text
        OneItem6(1) = Txt1.Text
        OneItem6(2) = Txt2.Text
        OneItem6(3) = Txt3.Text
        OneItem6(4) = Txt4.Text
        OneItem6(5) = Txt5.Text
        OneItem6(6) = Txt6.Text
        OneItem6(7) = Txt7.Text
        OneItem6(8) = Txt8.Text
        OneItem6(9) = Txt9.Text
        OneItem6(10) = Txt10.Text
        OneItem6(11) = Txt11.Text
        OneItem6(12) = Txt12.Text
        OneItem6(13) = Txt13.Text
        OneItem6(14) = Txt14.Text
        OneItem6(15) = Txt15.Text
        OneItem6(16) = Txt16.Text
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        ' The same capture-then-advance step repeats. Block n holds the state for the record n-1
        ' steps after PageBeginItem, or for the last record once the set is exhausted.
        Dim OneItem7(16) As String
        OneItem7(0) = Txt0.Text
        OneItem7(1) = Txt1.Text
        OneItem7(2) = Txt2.Text
        OneItem7(3) = Txt3.Text
        OneItem7(4) = Txt4.Text
        OneItem7(5) = Txt5.Text
        OneItem7(6) = Txt6.Text
        OneItem7(7) = Txt7.Text
        OneItem7(8) = Txt8.Text
        OneItem7(9) = Txt9.Text
        OneItem7(10) = Txt10.Text
        OneItem7(11) = Txt11.Text
        OneItem7(12) = Txt12.Text
        OneItem7(13) = Txt13.Text
        OneItem7(14) = Txt14.Text
        OneItem7(15) = Txt15.Text
        OneItem7(16) = Txt16.Text

        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim OneItem8(16) As String
        OneItem8(0) = Txt0.Text
        OneItem8(1) = Txt1.Text
        OneItem8(2) = Txt2.Text
        OneItem8(3) = Txt3.Text
        OneItem8(4) = Txt4.Text
        OneItem8(5) = Txt5.Text
        OneItem8(6) = Txt6.Text
        OneItem8(7) = Txt7.Text
        OneItem8(8) = Txt8.Text
        OneItem8(9) = Txt9.Text
        OneItem8(10) = Txt10.Text
        OneItem8(11) = Txt11.Text
        OneItem8(12) = Txt12.Text
        OneItem8(13) = Txt13.Text
        OneItem8(14) = Txt14.Text
        OneItem8(15) = Txt15.Text
        OneItem8(16) = Txt16.Text
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim OneItem9(16) As String
        OneItem9(0) = Txt0.Text
        OneItem9(1) = Txt1.Text
        OneItem9(2) = Txt2.Text
        OneItem9(3) = Txt3.Text
        OneItem9(4) = Txt4.Text
        OneItem9(5) = Txt5.Text
        OneItem9(6) = Txt6.Text
        OneItem9(7) = Txt7.Text
        OneItem9(8) = Txt8.Text
        OneItem9(9) = Txt9.Text
        OneItem9(10) = Txt10.Text
        OneItem9(11) = Txt11.Text
        OneItem9(12) = Txt12.Text
        OneItem9(13) = Txt13.Text
        OneItem9(14) = Txt14.Text
        OneItem9(15) = Txt15.Text
        OneItem9(16) = Txt16.Text
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If


        Dim OneItem10(16) As String
        OneItem10(0) = Txt0.Text
        OneItem10(1) = Txt1.Text
        OneItem10(2) = Txt2.Text
        OneItem10(3) = Txt3.Text
        OneItem10(4) = Txt4.Text
        OneItem10(5) = Txt5.Text
        OneItem10(6) = Txt6.Text
        OneItem10(7) = Txt7.Text
        OneItem10(8) = Txt8.Text
        OneItem10(9) = Txt9.Text
        OneItem10(10) = Txt10.Text
        OneItem10(11) = Txt11.Text
        OneItem10(12) = Txt12.Text
        OneItem10(13) = Txt13.Text
        OneItem10(14) = Txt14.Text
        OneItem10(15) = Txt15.Text
        OneItem10(16) = Txt16.Text
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim OneItem11(16) As String
        OneItem11(0) = Txt0.Text
        OneItem11(1) = Txt1.Text
        OneItem11(2) = Txt2.Text
        OneItem11(3) = Txt3.Text
        OneItem11(4) = Txt4.Text
        OneItem11(5) = Txt5.Text
        OneItem11(6) = Txt6.Text
        OneItem11(7) = Txt7.Text
        OneItem11(8) = Txt8.Text
        OneItem11(9) = Txt9.Text
        OneItem11(10) = Txt10.Text
        OneItem11(11) = Txt11.Text
        OneItem11(12) = Txt12.Text
        OneItem11(13) = Txt13.Text
        OneItem11(14) = Txt14.Text
        OneItem11(15) = Txt15.Text
        OneItem11(16) = Txt16.Text
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim OneItem12(16) As String
        OneItem12(0) = Txt0.Text
        OneItem12(1) = Txt1.Text
        OneItem12(2) = Txt2.Text
        OneItem12(3) = Txt3.Text
        OneItem12(4) = Txt4.Text
        OneItem12(5) = Txt5.Text
        OneItem12(6) = Txt6.Text
        OneItem12(7) = Txt7.Text
        OneItem12(8) = Txt8.Text
        OneItem12(9) = Txt9.Text
        OneItem12(10) = Txt10.Text
        OneItem12(11) = Txt11.Text
        OneItem12(12) = Txt12.Text
        OneItem12(13) = Txt13.Text
        OneItem12(14) = Txt14.Text
        OneItem12(15) = Txt15.Text
        OneItem12(16) = Txt16.Text
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim OneItem13(16) As String
        OneItem13(0) = Txt0.Text
        OneItem13(1) = Txt1.Text
        OneItem13(2) = Txt2.Text
        OneItem13(3) = Txt3.Text
        OneItem13(4) = Txt4.Text
        OneItem13(5) = Txt5.Text
        OneItem13(6) = Txt6.Text
        OneItem13(7) = Txt7.Text
        OneItem13(8) = Txt8.Text
        OneItem13(9) = Txt9.Text
        OneItem13(10) = Txt10.Text
        OneItem13(11) = Txt11.Text
        OneItem13(12) = Txt12.Text
        OneItem13(13) = Txt13.Text
        OneItem13(14) = Txt14.Text
        OneItem13(15) = Txt15.Text
        OneItem13(16) = Txt16.Text
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim OneItem14(16) As String
        OneItem14(0) = Txt0.Text
        OneItem14(1) = Txt1.Text
        OneItem14(2) = Txt2.Text
        OneItem14(3) = Txt3.Text
        OneItem14(4) = Txt4.Text
        OneItem14(5) = Txt5.Text
        OneItem14(6) = Txt6.Text
        OneItem14(7) = Txt7.Text
        OneItem14(8) = Txt8.Text
        OneItem14(9) = Txt9.Text
        OneItem14(10) = Txt10.Text
        OneItem14(11) = Txt11.Text
        OneItem14(12) = Txt12.Text
        OneItem14(13) = Txt13.Text
        OneItem14(14) = Txt14.Text
        OneItem14(15) = Txt15.Text
        OneItem14(16) = Txt16.Text
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim OneItem15(16) As String
        OneItem15(0) = Txt0.Text
        OneItem15(1) = Txt1.Text
        OneItem15(2) = Txt2.Text
        OneItem15(3) = Txt3.Text
        OneItem15(4) = Txt4.Text
        OneItem15(5) = Txt5.Text
        OneItem15(6) = Txt6.Text
        OneItem15(7) = Txt7.Text
        OneItem15(8) = Txt8.Text
        OneItem15(9) = Txt9.Text
        OneItem15(10) = Txt10.Text
        OneItem15(11) = Txt11.Text
        OneItem15(12) = Txt12.Text
        OneItem15(13) = Txt13.Text
        OneItem15(14) = Txt14.Text
        OneItem15(15) = Txt15.Text
        OneItem15(16) = Txt16.Text
        ' This sixteenth step only serves to find PageEndItem; the boxes it refills are not copied
        ' into any row.
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
            ' Read after FieldValueAdd, this is the key of the record just past the fifteenth row.
            PageEndItem = Rs2.Fields("PINUMBER").Value
        Else
            Rs2.MovePrevious()
            ' At the end of the set, PageEndItem becomes the last record's key, which can also be
            ' a displayed row.
            PageEndItem = Rs2.Fields("PINUMBER").Value
            GG = "0"
            FieldValueAdd()
        End If

        ' A jagged array of the fifteen captured rows in recordset order, so the page's first
        ' record is added at the top of the grid.
        Dim OneItem(14)() As String
        OneItem(0) = OneItme
        OneItem(1) = OneItem2
        OneItem(2) = OneItem3
        OneItem(3) = OneItem4
        OneItem(4) = OneItem5
        OneItem(5) = OneItem6
        OneItem(6) = OneItem7
        OneItem(7) = OneItem8
        OneItem(8) = OneItem9
        OneItem(9) = OneItem10
        OneItem(10) = OneItem11
        OneItem(11) = OneItem12
        OneItem(12) = OneItem13
        OneItem(13) = OneItem14
        OneItem(14) = OneItem15

        ' Each 17-string array fills columns 0 to 16 of one new row.
        For Each x As String() In OneItem
            DGd1.Rows.Add(x)
        Next x
        ' Row heights are set after the rows exist, using the same sixteenth as the header, so the
        ' header and 15 rows together take up the grid's height.
        Dim TRow As DataGridViewRow = DGd1.Rows(0)
        TRow.Height = DGd1.Height / 16

        Dim TRow2 As DataGridViewRow = DGd1.Rows(1)
        TRow2.Height = DGd1.Height / 16

        Dim TRow3 As DataGridViewRow = DGd1.Rows(2)
        TRow3.Height = DGd1.Height / 16

        Dim TRow4 As DataGridViewRow = DGd1.Rows(3)
        TRow4.Height = DGd1.Height / 16

        Dim TRow5 As DataGridViewRow = DGd1.Rows(4)
        TRow5.Height = DGd1.Height / 16

        Dim TRow6 As DataGridViewRow = DGd1.Rows(5)
        TRow6.Height = DGd1.Height / 16

        Dim TRow7 As DataGridViewRow = DGd1.Rows(6)
        TRow7.Height = DGd1.Height / 16

        Dim TRow8 As DataGridViewRow = DGd1.Rows(7)
        TRow8.Height = DGd1.Height / 16

        Dim TRow9 As DataGridViewRow = DGd1.Rows(8)
        TRow9.Height = DGd1.Height / 16

        Dim TRow10 As DataGridViewRow = DGd1.Rows(9)
        TRow10.Height = DGd1.Height / 16

        Dim TRow11 As DataGridViewRow = DGd1.Rows(10)
        TRow11.Height = DGd1.Height / 16

        Dim TRow12 As DataGridViewRow = DGd1.Rows(11)
        TRow12.Height = DGd1.Height / 16

        Dim TRow13 As DataGridViewRow = DGd1.Rows(12)
        TRow13.Height = DGd1.Height / 16

        Dim TRow14 As DataGridViewRow = DGd1.Rows(13)
        TRow14.Height = DGd1.Height / 16

        Dim TRow15 As DataGridViewRow = DGd1.Rows(14)
        TRow15.Height = DGd1.Height / 16

        ' Column widths are fitted to every cell's content only after all values are in place.
        ' Running this earlier would size the columns to empty cells.
        DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

    End Sub

End Class
