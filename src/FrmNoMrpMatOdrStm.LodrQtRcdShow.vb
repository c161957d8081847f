' Builds a paged order-list screen. It hides the other controls and lays out a finish button,
' three help labels whose wording depends on the current Para mode, three paging and search
' buttons, and a 17-column grid. It then fills the grid with fifteen rows read from Rs2. Paging
' rests on shared form state: BeginShow chooses between starting at the first record and reseeking
' to PageBeginItem, and after the fifteenth row PageEndItem holds the MAODNBR of the last record
' shown. Each row is built by setting GG, calling FieldValueAdd on the current Rs2 record and then
' copying Txt0 through Txt16.
Partial Public Class FrmNoMrpMatOdrStm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Expects Rs2 to be open, with a MAODNBR field and an index that Seek can use. With no records
    ''' there is no current record to read MAODNBR from after MoveFirst, and ADO raises an error.
    ''' </summary>
    Public Sub LodrQtRcdShow()
        Dim GridArray As Object()

        ControlHide()
        TxtR1Show = "ODQTRCD"

        CmdReturn(0).Visible = True
        ' Positions are design values scaled by ScrRate for vertical measures and ScrRate2 for
        ' horizontal ones, so every control on this screen scales with the same two factors.
        CmdReturn(0).Top = ScrRate * 6000
        CmdReturn(0).Left = ScrRate2 * 8500
        CmdReturn(0).Height = ScrRate * 500
        CmdReturn(0).Width = ScrRate2 * 1100
        CmdReturn(0).Text = "結束"

        For Li As Integer = 0 To 2
            LblExp(Li).Visible = True
            ' Stacks the three labels 300 units apart, starting level with the finish button;
            ' label 2 lands at ScrRate * 6600.
            LblExp(Li).Top = ScrRate * 6000 + ScrRate * 300 * Li
            LblExp(Li).Left = ScrRate2 * 500
            LblExp(Li).Height = ScrRate * 300
            LblExp(Li).Width = ScrRate2 * 6000
        Next

        ' Each mode is tested in its own If, so only the listed Para values set text. Any other
        ' value leaves whatever the labels already held.
        If Para = "EXTEND" Or Para = "CLOSE" Then
            LblExp(0).Text = "1. 你要將那一份訂單結案, 就將滑鼠移到那筆資料, 點一下 !!!! "
            LblExp(1).Text = "2. 如果這些資料都不是你想要改的訂單, 可點選上面的按紐去找 !!!! "
            LblExp(2).Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !! "
        End If

        If Para = "CANCEL" Then
            LblExp(0).Text = "1. 你要將那一份訂單[結案撤銷], 就將滑鼠移到那筆資料, 點一下 !!!! "
            LblExp(1).Text = "2. 如果這些資料都不是你想要改的訂單, 可點選上面的按紐去找 !!!! "
            LblExp(2).Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !! "
        End If

        If (Para = "ODCHK") Then
            LblExp(0).Text = "1. 你要查詢那一份訂單, 就將滑鼠移到那筆資料, 點一下 !!!! "
            LblExp(1).Text = "2. 如果這些資料都不是你想要改的訂單, 可點選上面的按紐去找 !!! !"
            LblExp(2).Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !! "
        End If

        If (Para = "RCDAMD") Then
            LblExp(0).Text = "1. 你要修改那一份訂單, 就將滑鼠移到那筆資料, 點一下 !!!! "
            LblExp(1).Text = "2. 如果這些資料都不是你想要改的訂單, 可點選上面的按紐去找 !!!! "
            LblExp(2).Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !! "
        End If

        If (Para = "ODAM") Then
            LblExp(0).Text = "1. 你要修改那一份報價單, 就將滑鼠移到那筆資料, 點一下 !!!! "
            LblExp(1).Text = "2. 如果這些資料都不是你想要改的報價單, 可點選上面的按紐去找 !!!! "
            LblExp(2).Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !! "
        End If

        If (Para = "MTN") Then
            LblExp(0).Text = "1. 你要維修那一份訂單, 就將滑鼠移到那筆資料, 點一下 !!!! "
            LblExp(1).Text = "2. 如果這些資料都不是你想要改的訂單, 可點選上面的按紐去找 !!!! "
            LblExp(2).Text = "3. 如要結束維修資料, 請點右邊 [結束] 按紐, !! "
        End If

        If (Para = "TOHISTORY") Then
            LblExp(0).Text = "1. 你要將那一份訂單匯入歷史記錄, 就將滑鼠移到那筆資料, 點一下 !!!! "
            LblExp(1).Text = "2. 如果這些資料都不是你想要改的訂單, 可點選上面的按紐去找 !!!! "
            LblExp(2).Text = "3. 如要結束, 請點右邊 [結束] 按紐, !! "
        End If

        For Li As Integer = 0 To 2
            Cmd1(Li).Visible = True
            Cmd1(Li).Top = ScrRate * 700
            ' The buttons are 3200 wide and placed at 0, 3200 and 6400 (times ScrRate2), so they
            ' sit edge to edge in one row.
            Cmd1(Li).Left = ScrRate2 * 0 + ScrRate2 * Li * 3200
            Cmd1(Li).Height = ScrRate * 500
            Cmd1(Li).Width = ScrRate2 * 3200
        Next

        Cmd1(0).Text = "上一頁 "
        Cmd1(1).Text = "下一頁 "
        Cmd1(2).Text = "輸某一訂單編號搜尋 "

        ' Clears the previous page's rows first, so the fifteen rows added below are the only ones
        ' and indexes 0 to 14 refer to this page.
        DGd1.Rows.Clear()

        DGd1.Visible = True
        DGd1.Height = ScrRate * 4050
        DGd1.Width = Width - 20
        ' Places the grid directly under the button row: 700 + 500 gives a top of 1200 times
        ' ScrRate.
        DGd1.Top = Cmd1(0).Top + Cmd1(0).Height
        DGd1.Left = Left + 20
        DGd1.RowHeadersVisible = False
        ' Seventeen columns match the seventeen text boxes copied into each row below; only the
        ' first seven get header names.
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False

        DGd1.Columns(0).Name = "本廠訂單號"
        DGd1.Columns(1).Name = "客戶訂單號"
        DGd1.Columns(2).Name = "客戶代碼"
        DGd1.Columns(3).Name = "匯集合檔"
        DGd1.Columns(4).Name = "結案日期"
        DGd1.Columns(5).Name = "幣別"
        DGd1.Columns(6).Name = "匯率"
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

        ' On the first showing the page starts at the first record and BeginShow is switched off.
        ' Later calls reseek to the saved PageBeginItem instead.
        If (BeginShow = "Y") Then
            Rs2.MoveFirst()
            ' PageBeginItem holds an order number rather than a position, so a later call can find
            ' the page start again with Seek.
            PageBeginItem = Rs2.Fields("MAODNBR").Value
            BeginShow = "N"
        Else
            ' When no record matches the saved order number, Seek leaves Rs2 at EOF, and the page
            ' falls back to the first record.
            Rs2.Seek(PageBeginItem)
            If Not Rs2.EOF Then
                PageBeginItem = Rs2.Fields("MAODNBR").Value
            Else
                Rs2.MoveFirst()
                PageBeginItem = Rs2.Fields("MAODNBR").Value
            End If
        End If

        ' Replaces nulls in the fields of the record under the cursor, the one the page starts on.
        ' adVarWChar fields get empty text and every other type gets zero, and each change is
        ' written back with Update.
        For Lti = 0 To Rs2.Fields.Count - 1
            If IsDBNull(Rs2.Fields(Lti).Value) Then
                If Rs2.Fields(Lti).Type = ADODB.DataTypeEnum.adVarWChar Then
                    Rs2.Fields(Lti).Value = ""
                Else
                    Rs2.Fields(Lti).Value = 0
                End If
                Rs2.Update()
            End If
        Next Lti

        ' Reseeks to the page start after the null replacement, so the cursor is on the first
        ' row's record before copying begins.
        Rs2.Seek(PageBeginItem)
        ' GG is set to "1" when the cursor is on a record it reached and to "0" when it was
        ' stepped back from EOF. FieldValueAdd is called in both cases.
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        ' Copies the seventeen text boxes into a new array right after FieldValueAdd, so this row
        ' keeps its values when the boxes are refilled for the next record.
        Dim Row1 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text,
                                             Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
                                             Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text,
                                             Txt15.Text, Txt16.Text}

        ' Advances one record per grid row; the same move, test and copy repeat for rows 2 through
        ' 15.
        Rs2.MoveNext()

        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            ' At EOF the cursor moves back onto the last record, so the next MoveNext reaches EOF
            ' again and every remaining row takes this branch. For example, with 12 records left
            ' from the page start, rows 1 to 12 get GG "1" and rows 13 to 15 get GG "0".
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim Row2 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text,
                                             Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
                                             Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text,
                                             Txt15.Text, Txt16.Text}

        Rs2.MoveNext()

        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim Row3 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text,
                                             Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
                                             Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text,
                                             Txt15.Text, Txt16.Text}

        Rs2.MoveNext()

        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim Row4 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text,
                                             Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
                                             Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text,
                                             Txt15.Text, Txt16.Text}

        Rs2.MoveNext()

        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim Row5 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text,
                                             Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
                                             Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text,
                                             Txt15.Text, Txt16.Text}

        Rs2.MoveNext()

        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim Row6 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text,
                                             Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
                                             Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text,
                                             Txt15.Text, Txt16.Text}

        Rs2.MoveNext()

        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim Row7 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text,
                                             Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
                                             Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text,
                                             Txt15.Text, Txt16.Text}

        Rs2.MoveNext()

        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim Row8 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text,
                                             Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
                                             Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text,
                                             Txt15.Text, Txt16.Text}

        Rs2.MoveNext()

        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim Row9 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text,
                                             Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
                                             Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text,
                                             Txt15.Text, Txt16.Text}

        Rs2.MoveNext()

        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim Row10 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text,
                                             Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
                                             Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text,
                                             Txt15.Text, Txt16.Text}

        Rs2.MoveNext()

        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim Row11 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text,
                                             Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
                                             Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text,
                                             Txt15.Text, Txt16.Text}

        Rs2.MoveNext()

        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim Row12 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text,
                                             Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
                                             Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text,
                                             Txt15.Text, Txt16.Text}

        Rs2.MoveNext()

        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim Row13 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text,
                                             Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
                                             Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text,
                                             Txt15.Text, Txt16.Text}

        Rs2.MoveNext()

        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim Row14 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text,
                                             Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
                                             Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text,
                                             Txt15.Text, Txt16.Text}

        Rs2.MoveNext()

        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim Row15 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text,
                                             Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
                                             Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text,
                                             Txt15.Text, Txt16.Text}

        ' The fifteenth row also records PageEndItem, the MAODNBR of the record under the cursor.
        Rs2.MoveNext()

        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
            PageEndItem = Rs2.Fields("MAODNBR").Value
        Else
            ' When the records ran out, PageEndItem is read after stepping back, so it holds the
            ' order number of the last record in Rs2.
            Rs2.MovePrevious()
            PageEndItem = Rs2.Fields("MAODNBR").Value
            GG = "0"
            FieldValueAdd()
        End If

        ' Collects the fifteen row arrays in display order; no row is added to the grid until all
        ' of them are built.
        GridArray = New Object() {Row1, Row2, Row3, Row4, Row5, Row6, Row7, Row8, Row9, Row10, Row11, Row12,
                                  Row13, Row14, Row15}

        For Each CellArray As String() In GridArray
            ' Each String array is passed as the row's cell values, one string per column, which
            ' fills all seventeen columns.
            DGd1.Rows.Add(CellArray)
        Next

        ' Divides the grid height by sixteen and gives each of the fifteen rows one part, leaving
        ' one part of the height outside the rows; a 480-pixel grid gives rows of 30 pixels. The
        ' division yields a Double that is rounded to the Integer Height. Indexes 0 to 14 exist
        ' because the grid was cleared and exactly fifteen rows were added.
        DGd1.Rows(0).Height = DGd1.Height / 16
        DGd1.Rows(1).Height = DGd1.Height / 16
        DGd1.Rows(2).Height = DGd1.Height / 16
        DGd1.Rows(3).Height = DGd1.Height / 16
        DGd1.Rows(4).Height = DGd1.Height / 16
        DGd1.Rows(5).Height = DGd1.Height / 16
        DGd1.Rows(6).Height = DGd1.Height / 16
        DGd1.Rows(7).Height = DGd1.Height / 16
        DGd1.Rows(8).Height = DGd1.Height / 16
        DGd1.Rows(9).Height = DGd1.Height / 16
        DGd1.Rows(10).Height = DGd1.Height / 16
        DGd1.Rows(11).Height = DGd1.Height / 16
        DGd1.Rows(12).Height = DGd1.Height / 16
        DGd1.Rows(13).Height = DGd1.Height / 16
        DGd1.Rows(14).Height = DGd1.Height / 16

        ' Widens each column to fit its header and all cell contents once every row is in place.
        DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
    End Sub
End Class
