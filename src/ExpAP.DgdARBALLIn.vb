' Fills the grid DgdARBALL01 with one page of 15 rows read from the recordset Rs38 in the order of
' its CODEARMO index, and shows the three paging buttons. The start of the page is kept between
' calls in MADOPIMORETLE and PageBeginItem, which are the two key parts passed to Seek. Setting
' BeginShow to "Y" resets the start to the first record. Each row is built by moving Rs38, setting
' GG, calling FieldValueAdd13 and then copying the 17 text boxes Txt0 to Txt16, so a row holds
' whatever that call leaves in them. After the page is read, PageEndItem holds the key of the last
' record reached.
Partial Public Class ExpAP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rs38 must already be open and able to take Index and Seek. The grid is rebuilt from scratch
    ''' on each call, so no row from the previous page survives. If fewer than 15 records follow the
    ''' start, the cursor stays on the last record and the remaining rows are still added, each one
    ''' built with GG set to "0".
    ''' </summary>
    Public Sub DgdARBALLIn()

        ' Clearing first means Rows(0) to Rows(14) below point at this page's rows, because
        ' exactly 15 rows are added further down.
        DgdARBALL01.Rows.Clear()

        CmdARBALL01.Visible = True
        CmdARBALL02.Visible = True
        CmdARBALL03.Visible = True
        ' The captions read previous page, next page and step 1 search, and the trailing space in
        ' each is part of the text.
        CmdARBALL01.Text = "上一頁 "
        CmdARBALL02.Text = "下一頁 "
        CmdARBALL03.Text = "步驟1.搜尋 "

        '04.設定顯示明細
        '物件設定.Visible
        DgdARBALL01.Visible = True
        ' Seventeen columns match the 17 text box values in each row array. Only columns 0 to 14
        ' are named here.
        DgdARBALL01.ColumnCount = 17
        '顯示欄位名
        DgdARBALL01.ColumnHeadersVisible = True
        DgdARBALL01.AllowUserToAddRows = False
        DgdARBALL01.AllowUserToDeleteRows = False
        ' The header height is a sixteenth of the grid height, so a grid 400 pixels high gets a 25
        ' pixel header. The Double result is converted on assignment to the Integer property.
        DgdARBALL01.ColumnHeadersHeight = DgdARBALL01.Height / 16
        DgdARBALL01.Columns.Item(0).Name = "日期加序號"
        DgdARBALL01.Columns.Item(1).Name = "科目"
        DgdARBALL01.Columns.Item(2).Name = "科目名稱"
        DgdARBALL01.Columns.Item(3).Name = "工廠代碼"
        DgdARBALL01.Columns.Item(4).Name = "工廠名稱"
        DgdARBALL01.Columns.Item(5).Name = "原PI號碼"
        DgdARBALL01.Columns.Item(6).Name = "歸屬批次"
        DgdARBALL01.Columns.Item(7).Name = "金額或餘額"
        DgdARBALL01.Columns.Item(8).Name = "實際收款日"
        DgdARBALL01.Columns.Item(9).Name = "預計收款日"
        DgdARBALL01.Columns.Item(10).Name = "日期"
        '欄位靠右
        DgdARBALL01.Columns.Item(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DgdARBALL01.Columns.Item(11).Name = "單筆沖轉碼"
        DgdARBALL01.Columns.Item(12).Name = "單筆沖轉序"
        DgdARBALL01.Columns.Item(13).Name = "聯合沖轉碼"
        DgdARBALL01.Columns.Item(14).Name = "聯合沖轉序"
        '槽入資料
        If BeginShow = "Y" Then
            ' With BeginShow set to "Y" the page starts over at the first record of the index. The
            ' flag is then cleared so that later calls keep the stored position.
            Rs38.Requery()
            Rs38.Index = "CODEARMO"
            ' An empty recordset has both EOF and BOF set, and in that case the stored start keys
            ' are left as they were.
            If Rs38.EOF And Rs38.BOF Then
            Else
                Rs38.MoveFirst()
                MADOPIMORETLE = Rs38.Fields.Item("CODE").Value
                PageBeginItem = Rs38.Fields.Item("ARDATEPOSINO").Value
            End If
            BeginShow = "N"
        Else
            '從第一個日期開始查詢
            Rs38.Requery()
            Rs38.Index = "CODEARMO"
            ' The key array must follow the key columns of the CODEARMO index, with the code first
            ' and the date plus serial second. If no record matches, Seek leaves Rs38 at EOF.
            Rs38.Seek(New Object() {MADOPIMORETLE, PageBeginItem})
            If Not Rs38.EOF Then
                MADOPIMORETLE = Rs38.Fields.Item("CODE").Value
                PageBeginItem = Rs38.Fields.Item("ARDATEPOSINO").Value
            Else
                If Rs38.EOF And Rs38.BOF Then
                Else
                    ' When the stored key matches no record, the page falls back to the first
                    ' record of the index.
                    Rs38.MoveFirst()
                    MADOPIMORETLE = Rs38.Fields.Item("CODE").Value
                    PageBeginItem = Rs38.Fields.Item("ARDATEPOSINO").Value
                End If
            End If
        End If

        ' The block above only chose the start key. This requery and seek put Rs38 on that key
        ' before the first row is read.
        Rs38.Requery()
        Rs38.Index = "CODEARMO"
        Rs38.Seek(New Object() {MADOPIMORETLE, PageBeginItem})
        ' GG is "1" when the cursor reached a record for this row and "0" when it ran past the
        ' end. FieldValueAdd13 is called in both cases.
        If Not Rs38.EOF Then
            '第一筆記錄
            GG = "1"
            FieldValueAdd13()
        Else
            If Rs38.EOF And Rs38.BOF Then
            Else
                ' From EOF, MovePrevious lands on the last record, so the row is built from that
                ' record with GG set to "0". On an empty recordset no move is made.
                Rs38.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd13()
        End If

        ' The text box values are copied into a new array right after FieldValueAdd13, because the
        ' next step refills the same text boxes for the following record.
        Dim VarTtt As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text,
            Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text,
            Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs38.EOF And Rs38.BOF Then
        Else
            ' MoveNext is skipped on an empty recordset, since there is no current record to move
            ' from.
            Rs38.MoveNext()
        End If
        If Not Rs38.EOF Then
            GG = "1"
            FieldValueAdd13()
        Else
            If Rs38.EOF And Rs38.BOF Then
            Else
                ' Past the last record the cursor is stepped back onto it. Every later block then
                ' repeats the same cycle of MoveNext to EOF and MovePrevious, and builds its row
                ' with GG set to "0". For example, with three records from the start, rows 0 to 2
                ' use GG "1" and rows 3 to 14 use GG "0".
                Rs38.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd13()
        End If

        Dim VarTtt01 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text,
            Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text,
            Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' Every block guards MoveNext with the same EOF and BOF test. EOF alone cannot be set
        ' here, because the previous block always steps back off EOF.
        If Rs38.EOF And Rs38.BOF Then
        Else
            Rs38.MoveNext()
        End If
        If Not Rs38.EOF Then
            GG = "1"
            FieldValueAdd13()
        Else
            If Rs38.EOF And Rs38.BOF Then
            Else
                Rs38.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd13()
        End If

        Dim VarTtt02 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text,
            Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text,
            Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs38.EOF And Rs38.BOF Then
        Else
            Rs38.MoveNext()
        End If
        If Not Rs38.EOF Then
            GG = "1"
            FieldValueAdd13()
        Else
            If Rs38.EOF And Rs38.BOF Then
            Else
                Rs38.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd13()
        End If

        Dim VarTtt03 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text,
            Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text,
            Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs38.EOF And Rs38.BOF Then
        Else
            Rs38.MoveNext()
        End If
        If Not Rs38.EOF Then
            GG = "1"
            FieldValueAdd13()
        Else
            If Rs38.EOF And Rs38.BOF Then
            Else
                Rs38.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd13()
        End If

        ' Each of the blocks from VarTtt01 to VarTtt14 must take its snapshot before the next
        ' move, or two rows would show the same values.
        Dim VarTtt04 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text,
            Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text,
            Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs38.EOF And Rs38.BOF Then
        Else
            Rs38.MoveNext()
        End If
        If Not Rs38.EOF Then
            GG = "1"
            FieldValueAdd13()
        Else
            If Rs38.EOF And Rs38.BOF Then
            Else
                Rs38.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd13()
        End If

        Dim VarTtt05 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text,
            Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text,
            Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs38.EOF And Rs38.BOF Then
        Else
            Rs38.MoveNext()
        End If
        If Not Rs38.EOF Then
            GG = "1"
            FieldValueAdd13()
        Else
            If Rs38.EOF And Rs38.BOF Then
            Else
                Rs38.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd13()
        End If

        Dim VarTtt06 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text,
            Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text,
            Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs38.EOF And Rs38.BOF Then
        Else
            Rs38.MoveNext()
        End If
        If Not Rs38.EOF Then
            GG = "1"
            FieldValueAdd13()
        Else
            If Rs38.EOF And Rs38.BOF Then
            Else
                Rs38.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd13()
        End If

        Dim VarTtt07 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text,
            Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text,
            Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs38.EOF And Rs38.BOF Then
        Else
            Rs38.MoveNext()
        End If
        If Not Rs38.EOF Then
            GG = "1"
            FieldValueAdd13()
        Else
            If Rs38.EOF And Rs38.BOF Then
            Else
                Rs38.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd13()
        End If

        Dim VarTtt08 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text,
            Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text,
            Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs38.EOF And Rs38.BOF Then
        Else
            Rs38.MoveNext()
        End If
        If Not Rs38.EOF Then
            GG = "1"
            FieldValueAdd13()
        Else
            If Rs38.EOF And Rs38.BOF Then
            Else
                Rs38.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd13()
        End If

        Dim VarTtt09 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text,
            Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text,
            Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs38.EOF And Rs38.BOF Then
        Else
            Rs38.MoveNext()
        End If
        If Not Rs38.EOF Then
            GG = "1"
            FieldValueAdd13()
        Else
            If Rs38.EOF And Rs38.BOF Then
            Else
                Rs38.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd13()
        End If

        Dim VarTtt10 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text,
            Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text,
            Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs38.EOF And Rs38.BOF Then
        Else
            Rs38.MoveNext()
        End If
        If Not Rs38.EOF Then
            GG = "1"
            FieldValueAdd13()
        Else
            If Rs38.EOF And Rs38.BOF Then
            Else
                Rs38.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd13()
        End If

        Dim VarTtt11 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text,
            Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text,
            Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs38.EOF And Rs38.BOF Then
        Else
            Rs38.MoveNext()
        End If
        If Not Rs38.EOF Then
            GG = "1"
            FieldValueAdd13()
        Else
            If Rs38.EOF And Rs38.BOF Then
            Else
                Rs38.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd13()
        End If

        Dim VarTtt12 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text,
            Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text,
            Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs38.EOF And Rs38.BOF Then
        Else
            Rs38.MoveNext()
        End If
        If Not Rs38.EOF Then
            GG = "1"
            FieldValueAdd13()
        Else
            If Rs38.EOF And Rs38.BOF Then
            Else
                Rs38.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd13()
        End If

        Dim VarTtt13 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text,
            Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text,
            Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs38.EOF And Rs38.BOF Then
        Else
            Rs38.MoveNext()
        End If
        If Not Rs38.EOF Then
            GG = "1"
            FieldValueAdd13()
        Else
            If Rs38.EOF And Rs38.BOF Then
            Else
                Rs38.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd13()
        End If

        Dim VarTtt14 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text,
            Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text,
            Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs38.EOF And Rs38.BOF Then
        Else
            Rs38.MoveNext()
        End If
        If Not Rs38.EOF Then
            GG = "1"
            FieldValueAdd13()
            If Rs38.EOF And Rs38.BOF Then
            Else
                ' The fifteenth record reached becomes PageEndItem, the key of the last row on the
                ' page.
                PageEndItem = Rs38.Fields.Item("ARDATEPOSINO").Value
            End If
        Else
            If Rs38.EOF And Rs38.BOF Then
            Else
                Rs38.MovePrevious()
                ' When the data ran out, PageEndItem is instead the key of the last record in the
                ' index. On an empty recordset it keeps its old value.
                PageEndItem = Rs38.Fields.Item("ARDATEPOSINO").Value
            End If
            GG = "0"
            FieldValueAdd13()
        End If

        ' Rows are added only after all 15 arrays are built, in cursor order. Each String array is
        ' passed as the cell values of one row, one element per column.
        For Each Dra As String() In New Object() {VarTtt, VarTtt01, VarTtt02, VarTtt03, VarTtt04, VarTtt05, VarTtt06, VarTtt07,
            VarTtt08, VarTtt09, VarTtt10, VarTtt11, VarTtt12, VarTtt13, VarTtt14}
            DgdARBALL01.Rows.Add(Dra)
        Next

        Dim WDrTtt As DataGridViewRow
        WDrTtt = DgdARBALL01.Rows(0)
        ' All 15 rows get the same height, a sixteenth of the constant scaled by ScrRate. With
        ' ScrRate 1 that is about 208.33, which becomes 208 when stored in the Integer Height.
        WDrTtt.Height = 3333.3333333333335 * ScrRate / 16

        WDrTtt = DgdARBALL01.Rows(1)
        WDrTtt.Height = 3333.3333333333335 * ScrRate / 16

        WDrTtt = DgdARBALL01.Rows(2)
        WDrTtt.Height = 3333.3333333333335 * ScrRate / 16

        WDrTtt = DgdARBALL01.Rows(3)
        WDrTtt.Height = 3333.3333333333335 * ScrRate / 16

        WDrTtt = DgdARBALL01.Rows(4)
        WDrTtt.Height = 3333.3333333333335 * ScrRate / 16

        WDrTtt = DgdARBALL01.Rows(5)
        WDrTtt.Height = 3333.3333333333335 * ScrRate / 16

        WDrTtt = DgdARBALL01.Rows(6)
        WDrTtt.Height = 3333.3333333333335 * ScrRate / 16

        WDrTtt = DgdARBALL01.Rows(7)
        WDrTtt.Height = 3333.3333333333335 * ScrRate / 16

        WDrTtt = DgdARBALL01.Rows(8)
        WDrTtt.Height = 3333.3333333333335 * ScrRate / 16

        WDrTtt = DgdARBALL01.Rows(9)
        WDrTtt.Height = 3333.3333333333335 * ScrRate / 16

        WDrTtt = DgdARBALL01.Rows(10)
        WDrTtt.Height = 3333.3333333333335 * ScrRate / 16

        WDrTtt = DgdARBALL01.Rows(11)
        WDrTtt.Height = 3333.3333333333335 * ScrRate / 16

        WDrTtt = DgdARBALL01.Rows(12)
        WDrTtt.Height = 3333.3333333333335 * ScrRate / 16

        WDrTtt = DgdARBALL01.Rows(13)
        WDrTtt.Height = 3333.3333333333335 * ScrRate / 16

        WDrTtt = DgdARBALL01.Rows(14)
        WDrTtt.Height = 3333.3333333333335 * ScrRate / 16

        ' Column widths are fitted after the rows exist, so the widths cover the loaded cell text
        ' as well as the headers.
        DgdARBALL01.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

    End Sub
End Class
