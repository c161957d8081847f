' Fills the grid DGd1 with one page of fifteen rows taken from the ADO recordset Rs1, and lays out
' the instruction labels, paging buttons and grid using the scale factors ScrRate and ScrRate2.
' For each row, Rs1 is moved to a record, FieldValueAdd is called, and the seventeen text boxes
' Txt0 to Txt16 are copied into a string array that becomes the row. Form-level state links
' successive calls. BeginShow selects the first-show path or the resume path.
' PageBeginItem/PageBeginItem2 and PageEndItem/PageEndItem2 hold page boundary keys, GG is set
' before every FieldValueAdd call, and CCC is counted up.
Imports ADODB

Partial Public Class ExpPkStmA
    Inherits System.Windows.Forms.Form

#Region " Sub DeliveryListShow() 顯示送貨單 -----"
    ''' <summary>
    ''' Rs1 must be open and hold at least one record, because the first-show path and the fallback
    ''' path both call MoveFirst and then read fields. On an empty recordset those field reads fail.
    ''' </summary>
    Sub DeliveryListShow()
        Dim MyI As Integer

        ' Rows are appended further down rather than overwritten, so the previous page must be
        ' cleared first or the grid would grow with every call.
        ControlHide()
        DGd1.Rows.Clear()
        CmdReturn0.Visible = True
        ' Every position is a design-time figure times a scale factor. For example, with ScrRate =
        ' ScrRate2 = 0.1 the button sits at Top 600 and Left 850 and is 110 wide.
        CmdReturn0.Top = ScrRate * 6000
        CmdReturn0.Left = ScrRate2 * 8500
        CmdReturn0.Height = ScrRate * 500
        CmdReturn0.Width = ScrRate2 * 1100
        CmdReturn0.Text = "結束"

        ' Labels LblExp0 to LblExp2 are found by name and stacked 300 units apart; with ScrRate
        ' 0.1 their tops are 600, 630 and 660. If a control is renamed, the lookup returns Nothing
        ' and the property assignment throws.
        For i = 0 To 2
            Me.Controls("LblExp" & i).Visible = True
            Me.Controls("LblExp" & i).Top = ScrRate * 6000 + ScrRate * 300 * i
            Me.Controls("LblExp" & i).Left = ScrRate2 * 500
            Me.Controls("LblExp" & i).Height = ScrRate * 300
            Me.Controls("LblExp" & i).Width = ScrRate2 * 8500
        Next

        ' These If blocks are independent. When none matches Para or PIQT, the labels keep
        ' whatever text they already had.
        If Para = "ODAM" Or Para = "PIR" Or PIQT = "DOCA" Then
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

        ' The three paging buttons sit side by side, each 3200 units wide, so their Left values
        ' are 0, 3200×ScrRate2 and 6400×ScrRate2.
        For i = 0 To 2
            Me.Controls("Cmd4" & i).Visible = True
            Me.Controls("Cmd4" & i).Top = ScrRate * 700
            Me.Controls("Cmd4" & i).Left = ScrRate2 * 0 + ScrRate2 * i * 3200
            Me.Controls("Cmd4" & i).Height = ScrRate * 500
            Me.Controls("Cmd4" & i).Width = ScrRate2 * 3200
        Next

        Cmd40.Text = "上一頁 PageUp"
        Cmd41.Text = "下一頁 PageDown"
        Cmd42.Text = "輸某一P/I編號搜尋 F2"

        ' The grid is placed below Cmd10 with a gap of Cmd40's height. Its height is later split
        ' into sixteen equal slices: one for the header and one for each of the fifteen rows.
        DGd1.Visible = True
        DGd1.Height = ScrRate * 4050
        DGd1.Width = Me.Width - 20
        DGd1.Top = Cmd10.Top + Cmd40.Height
        DGd1.Left = Me.Left + 20

        ' Seventeen columns match the seventeen text boxes copied into each row array. Only the
        ' first seven columns get header names; the other ten are left blank.
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False
        ' Height/16 is a Double assigned to an Integer property, so it is rounded. With a grid
        ' height of 405, the value 25.3125 becomes 25.
        DGd1.ColumnHeadersHeight = DGd1.Height / 16

        DGd1.Columns(0).Name = "訂單編號"
        DGd1.Columns(1).Name = "訂單別號"
        DGd1.Columns(2).Name = "工廠代碼"
        DGd1.Columns(3).Name = "工廠簡名"
        DGd1.Columns(4).Name = "交貨日"
        DGd1.Columns(5).Name = "倉庫"
        DGd1.Columns(6).Name = "代碼"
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

        ' On the first show the page starts at the first record, and BeginShow is set to "N".
        ' Later calls instead seek the remembered PageBeginItem and fall back to the first record
        ' when that key is not found (EOF).
        If BeginShow = "Y" Then
            Rs1.MoveFirst()
            PageBeginItem = Rs1.Fields("PINUMBER").Value
            PageBeginItem2 = Rs1.Fields("FCTY").Value
            BeginShow = "N"
        Else
            Rs1.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
            If Rs1.EOF = False Then
                PageBeginItem = Rs1.Fields("PINUMBER").Value
                PageBeginItem2 = Rs1.Fields("FCTY").Value
            Else
                Rs1.MoveFirst()
                PageBeginItem = Rs1.Fields("PINUMBER").Value
                PageBeginItem2 = Rs1.Fields("FCTY").Value
            End If
        End If

        ' Every Null field of the current record is replaced, with "" for adVarWChar fields and 0
        ' for all other types. Update then writes this back, so building the page changes the
        ' stored record.
        For MyI = 0 To Rs1.Fields.Count - 1
            If IsDBNull(Rs1.Fields(MyI).Value) Then
                If Rs1.Fields(MyI).Type = DataTypeEnum.adVarWChar Then
                    Rs1.Fields(MyI).Value = ""
                Else
                    Rs1.Fields(MyI).Value = 0
                End If
            End If
        Next
        Rs1.Update()

        ' Requery reloads the data and loses the current position. The index is therefore set
        ' again, and the cursor re-seeks the two-part key {PageBeginItem, PageBeginItem2}. The
        ' same pair is used whichever branch runs, and any index other than "PINUMBER" is replaced
        ' with "FCTY".
        If Rs1.Index = "PINUMBER" Then
            Rs1.Requery()
            Rs1.Index = "PINUMBER"
            Rs1.Seek(New Object() {PageBeginItem, PageBeginItem2}, SeekEnum.adSeekFirstEQ)
        Else
            Rs1.Requery()
            Rs1.Index = "FCTY"
            Rs1.Seek(New Object() {PageBeginItem, PageBeginItem2}, SeekEnum.adSeekFirstEQ)
        End If

        ' If the seek missed, the cursor is at EOF. MovePrevious then lands on the last record,
        ' and GG is set to "0" instead of "1" before FieldValueAdd fills the text boxes.
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        ' The strings are copied out of the text boxes at this moment. The next FieldValueAdd call
        ' does not alter this row's array.
        Dim str0 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' The same step repeats for every later row: MoveNext, and at EOF step back to the last
        ' record and use GG "0". For example, with two records left from the page start, rows 3 to
        ' 15 are all built from the last record with GG "0".
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim str11 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim str22 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim str33 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim str44 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim str55 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim str66 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim str77 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim str88 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim str99 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim str10 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim str111 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim str122 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim str133 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim str144 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' The fifteenth row also records a page-end key whose fields depend on the index. Under
        ' "PINUMBER" the key is PINUMBER and FCTY; under any other index it is FCTY and DELDTE.
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
            If Rs1.Index = "PINUMBER" Then
                PageEndItem = Rs1.Fields("PINUMBER").Value
                PageEndItem2 = Rs1.Fields("FCTY").Value
            Else
                PageEndItem = Rs1.Fields("FCTY").Value
                PageEndItem2 = Rs1.Fields("DELDTE").Value
            End If
        Else
            Rs1.MovePrevious()
            If Rs1.Index = "PINUMBER" Then
                PageEndItem = Rs1.Fields("PINUMBER").Value
                PageEndItem2 = Rs1.Fields("FCTY").Value
            Else
                PageEndItem = Rs1.Fields("FCTY").Value
                PageEndItem2 = Rs1.Fields("DELDTE").Value
            End If
            GG = "0"
            FieldValueAdd()
        End If


        ' The arrays are added in page order. str10 holds the eleventh row, between str99 and
        ' str111.
        For Each str As String() In New Object() {str0, str11, str22, str33, str44, str55, str66, str77, str88, str99, str10, str111, str122, str133, str144}
            DGd1.Rows.Add(str)
        Next

        ' Rows(0) to Rows(14) are addressed directly, which relies on exactly fifteen rows having
        ' been added above. Together with the header, each row takes one sixteenth of the grid
        ' height.
        Dim row As DataGridViewRow = DGd1.Rows(0)
        row.Height = DGd1.Height / 16

        Dim row1 As DataGridViewRow = DGd1.Rows(1)
        row1.Height = DGd1.Height / 16

        Dim row2 As DataGridViewRow = DGd1.Rows(2)
        row2.Height = DGd1.Height / 16

        Dim row3 As DataGridViewRow = DGd1.Rows(3)
        row3.Height = DGd1.Height / 16

        Dim row4 As DataGridViewRow = DGd1.Rows(4)
        row4.Height = DGd1.Height / 16

        Dim row5 As DataGridViewRow = DGd1.Rows(5)
        row5.Height = DGd1.Height / 16

        Dim row6 As DataGridViewRow = DGd1.Rows(6)
        row6.Height = DGd1.Height / 16

        Dim row7 As DataGridViewRow = DGd1.Rows(7)
        row7.Height = DGd1.Height / 16

        Dim row8 As DataGridViewRow = DGd1.Rows(8)
        row8.Height = DGd1.Height / 16

        Dim row9 As DataGridViewRow = DGd1.Rows(9)
        row9.Height = DGd1.Height / 16

        Dim row10 As DataGridViewRow = DGd1.Rows(10)
        row10.Height = DGd1.Height / 16

        Dim row11 As DataGridViewRow = DGd1.Rows(11)
        row11.Height = DGd1.Height / 16

        Dim row12 As DataGridViewRow = DGd1.Rows(12)
        row12.Height = DGd1.Height / 16

        Dim row13 As DataGridViewRow = DGd1.Rows(13)
        row13.Height = DGd1.Height / 16

        Dim row14 As DataGridViewRow = DGd1.Rows(14)
        row14.Height = DGd1.Height / 16

        ' Column widths are fitted to the cell content after all rows are in place. CCC is
        ' increased by one on every call.
        DGd1.AutoResizeColumns()
        CCC = CCC + 1

        ' The cursor looks one record past the page. At the end of the data, the page-end key is
        ' taken from the last record, the cursor is left at EOF, and CCC is forced to 16.
        ' Otherwise the page-end key becomes the next page's first record. In both cases PINUMBER
        ' and FCTY are used, replacing the values set at the fifteenth row.
        Rs1.MoveNext()
        If Rs1.EOF = True Then
            Rs1.MovePrevious()
            PageEndItem = Rs1.Fields("PINUMBER").Value
            PageEndItem2 = Rs1.Fields("FCTY").Value
            Rs1.MoveNext()
            CCC = 16
        Else
            PageEndItem = Rs1.Fields("PINUMBER").Value
            PageEndItem2 = Rs1.Fields("FCTY").Value
        End If


    End Sub
#End Region


End Class
