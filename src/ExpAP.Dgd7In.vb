' Builds one 15-row page of balance records in the Dgd7 grid from the indexed recordset Rs35. Each
' page begins at the key pair held in MADOPIMORETLE and PageBeginItem. BeginShow = "Y" takes the
' first record instead, then switches to "N" so later calls reuse the stored key. For each row,
' FieldValueAdd7 runs with GG marking whether the cursor is on a fresh record, then the Txt0–Txt16
' boxes are copied into the row. The page's last record key is left in PageEndItem for the paging
' buttons to use.
Imports ADODB
Imports ADOX

Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.ControlChars
Partial Public Class ExpAP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the grid on every call: the column layout, start-key resolution, a walk over up to
    ''' 15 records, and then row sizing.
    ''' </summary>
    Public Sub Dgd7In()
        ' Clearing first guarantees that the later Rows(0)–Rows(14) lookups hit exactly the 15
        ' rows added below.
        Dgd7.Rows.Clear()
        CMD10P.Visible = True
        CMD11P.Visible = True
        CMD10P.Text = "上一頁 "
        CMD11P.Text = "下一頁 "
        Dgd7.Visible = True
        ' Seventeen columns match the 17 text values in each row array; only columns 0–14 are
        ' named and locked, so Txt15 and Txt16 land in the two unnamed columns.
        Dgd7.ColumnCount = 17
        Dgd7.ColumnHeadersVisible = True
        Dgd7.AllowUserToAddRows = False
        Dgd7.AllowUserToDeleteRows = False
        ' Header height is one sixteenth of the grid height, e.g. 480 / 16 = 30 pixels; a fraction
        ' such as 500 / 16 = 31.25 is rounded when stored.
        Dgd7.ColumnHeadersHeight = Dgd7.Height() / 16
        Dgd7.Columns(0).Name = "日期加序號"
        Dgd7.Columns(1).Name = "科目"
        Dgd7.Columns(2).Name = "科目名稱"
        Dgd7.Columns(3).Name = "工廠代碼"
        Dgd7.Columns(4).Name = "工廠名稱"
        Dgd7.Columns(5).Name = "原PI號碼"
        Dgd7.Columns(6).Name = "歸屬批次"
        Dgd7.Columns(7).Name = "金額或餘額"
        Dgd7.Columns(8).Name = "實際收款日"
        Dgd7.Columns(9).Name = "預計收款日"
        Dgd7.Columns(10).Name = "日期"
        ' Column 7 holds the amount or balance, so it is right-aligned for easier number
        ' comparison.
        Dgd7.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Dgd7.Columns(11).Name = "單筆沖轉碼"
        Dgd7.Columns(12).Name = "單筆沖轉序"
        Dgd7.Columns(13).Name = "聯合沖轉碼"
        Dgd7.Columns(14).Name = "聯合沖轉序"
        Dgd7.Columns(0).ReadOnly = True
        Dgd7.Columns(1).ReadOnly = True
        Dgd7.Columns(2).ReadOnly = True
        Dgd7.Columns(3).ReadOnly = True
        Dgd7.Columns(4).ReadOnly = True
        Dgd7.Columns(5).ReadOnly = True
        Dgd7.Columns(6).ReadOnly = True
        Dgd7.Columns(7).ReadOnly = True
        Dgd7.Columns(8).ReadOnly = True
        Dgd7.Columns(9).ReadOnly = True
        Dgd7.Columns(10).ReadOnly = True
        Dgd7.Columns(11).ReadOnly = True
        Dgd7.Columns(12).ReadOnly = True
        Dgd7.Columns(13).ReadOnly = True
        Dgd7.Columns(14).ReadOnly = True

        ' First display: anchor the page on the first record in CODEARMO index order, and clear
        ' the flag so later calls seek from the saved key.
        If BeginShow = "Y" Then
            Rs35.Requery()
            Rs35.Index = "CODEARMO"
            ' Both EOF and BOF true means the recordset is empty; the key variables keep their old
            ' values and the walk below produces rows with GG = "0".
            If Rs35.EOF And Rs35.BOF Then
                MsgBox("沒有任何一筆餘額")
            Else
                Rs35.MoveFirst()
                MADOPIMORETLE = Rs35.Fields("CODE").Value
                PageBeginItem = Rs35.Fields("ARDATEPOSINO").Value
                BeginShow = "N"
            End If
        Else
            ' Later displays: check that the saved start key still exists after the requery, since
            ' the record may have been removed meanwhile.
            Rs35.Requery()
            Rs35.Index = "CODEARMO"
            ' Seek looks up the composite index by (code, date-serial) pair; ADO's default seek
            ' needs an exact match and leaves EOF true when there is none.
            Rs35.Seek(New Object() {MADOPIMORETLE, _
            PageBeginItem})
            ' Found: the key variables are reloaded from the located record itself.
            If Not Rs35.EOF Then
                MADOPIMORETLE = Rs35.Fields("CODE").Value
                PageBeginItem = Rs35.Fields("ARDATEPOSINO").Value
            Else
                ' Not found: fall back to the first record unless the set is empty, so the page
                ' never starts from a missing key.
                If Rs35.EOF And Rs35.BOF Then
                    MsgBox("沒有任何一筆餘額")
                Else
                    Rs35.MoveFirst()
                    MADOPIMORETLE = Rs35.Fields("CODE").Value
                    PageBeginItem = Rs35.Fields("ARDATEPOSINO").Value
                End If
            End If
        End If

        ' Position the cursor on the resolved start key for the actual walk; the index is set
        ' again after the requery, before Seek uses it.
        Rs35.Requery()
        Rs35.Index = "CODEARMO"
        Rs35.Seek(New Object() {MADOPIMORETLE, _
        PageBeginItem})
        ' GG = "1" tells FieldValueAdd7 that the cursor sits on a real record for this row.
        If Not Rs35.EOF Then
            GG = "1"
            FieldValueAdd7()
        Else
            ' Past the end: step back onto the last record, if there is one, so the cursor is
            ' valid, and flag GG = "0" for this row.
            If Rs35.EOF And Rs35.BOF Then
            Else
                Rs35.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd7()
        End If

        Dim ArrMulti1 As String()
        ' The row is taken from the text boxes right after FieldValueAdd7, so this copy must
        ' happen before the next move changes the cursor.
        ArrMulti1 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        ' Skip the move on an empty set, where MoveNext would have no record to leave.
        If Rs35.EOF And Rs35.BOF Then
        Else
            ' Each following block advances one record and repeats the same test; this block feeds
            ' row 2.
            Rs35.MoveNext()
        End If
        If Not Rs35.EOF Then
            GG = "1"
            FieldValueAdd7()
        Else
            If Rs35.EOF And Rs35.BOF Then
            Else
                ' Once the end is reached, every later block bounces the cursor between EOF and
                ' the last record. With 5 records left, rows 6–15 all get GG = "0" with the cursor
                ' on record 5.
                Rs35.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd7()
        End If

        Dim ArrMulti2 As String()
        ArrMulti2 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        ' Rows 3 through 14 follow the same advance, test and capture pattern.
        If Rs35.EOF And Rs35.BOF Then
        Else
            Rs35.MoveNext()
        End If
        If Not Rs35.EOF Then
            GG = "1"
            FieldValueAdd7()
        Else
            If Rs35.EOF And Rs35.BOF Then
            Else
                Rs35.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd7()
        End If

        Dim ArrMulti3 As String()
        ArrMulti3 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs35.EOF And Rs35.BOF Then
        Else
            Rs35.MoveNext()
        End If
        If Not Rs35.EOF Then
            GG = "1"
            FieldValueAdd7()
        Else
            If Rs35.EOF And Rs35.BOF Then
            Else
                Rs35.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd7()
        End If

        Dim ArrMulti4 As String()
        ArrMulti4 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs35.EOF And Rs35.BOF Then
        Else
            Rs35.MoveNext()
        End If
        If Not Rs35.EOF Then
            GG = "1"
            FieldValueAdd7()
        Else
            If Rs35.EOF And Rs35.BOF Then
            Else
                Rs35.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd7()
        End If

        Dim ArrMulti5 As String()
        ArrMulti5 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs35.EOF And Rs35.BOF Then
        Else
            Rs35.MoveNext()
        End If
        If Not Rs35.EOF Then
            GG = "1"
            FieldValueAdd7()
        Else
            If Rs35.EOF And Rs35.BOF Then
            Else
                Rs35.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd7()
        End If

        Dim ArrMulti6 As String()
        ArrMulti6 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs35.EOF And Rs35.BOF Then
        Else
            Rs35.MoveNext()
        End If
        If Not Rs35.EOF Then
            GG = "1"
            FieldValueAdd7()
        Else
            If Rs35.EOF And Rs35.BOF Then
            Else
                Rs35.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd7()
        End If

        Dim ArrMulti7 As String()
        ArrMulti7 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs35.EOF And Rs35.BOF Then
        Else
            Rs35.MoveNext()
        End If
        If Not Rs35.EOF Then
            GG = "1"
            FieldValueAdd7()
        Else
            If Rs35.EOF And Rs35.BOF Then
            Else
                Rs35.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd7()
        End If

        Dim ArrMulti8 As String()
        ArrMulti8 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs35.EOF And Rs35.BOF Then
        Else
            Rs35.MoveNext()
        End If
        If Not Rs35.EOF Then
            GG = "1"
            FieldValueAdd7()
        Else
            If Rs35.EOF And Rs35.BOF Then
            Else
                Rs35.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd7()
        End If

        Dim ArrMulti9 As String()
        ArrMulti9 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs35.EOF And Rs35.BOF Then
        Else
            Rs35.MoveNext()
        End If
        If Not Rs35.EOF Then
            GG = "1"
            FieldValueAdd7()
        Else
            If Rs35.EOF And Rs35.BOF Then
            Else
                Rs35.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd7()
        End If

        Dim ArrMulti10 As String()
        ArrMulti10 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs35.EOF And Rs35.BOF Then
        Else
            Rs35.MoveNext()
        End If
        If Not Rs35.EOF Then
            GG = "1"
            FieldValueAdd7()
        Else
            If Rs35.EOF And Rs35.BOF Then
            Else
                Rs35.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd7()
        End If

        Dim ArrMulti11 As String()
        ArrMulti11 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs35.EOF And Rs35.BOF Then
        Else
            Rs35.MoveNext()
        End If
        If Not Rs35.EOF Then
            GG = "1"
            FieldValueAdd7()
        Else
            If Rs35.EOF And Rs35.BOF Then
            Else
                Rs35.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd7()
        End If

        Dim ArrMulti12 As String()
        ArrMulti12 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs35.EOF And Rs35.BOF Then
        Else
            Rs35.MoveNext()
        End If
        If Not Rs35.EOF Then
            GG = "1"
            FieldValueAdd7()
        Else
            If Rs35.EOF And Rs35.BOF Then
            Else
                Rs35.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd7()
        End If

        Dim ArrMulti13 As String()
        ArrMulti13 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs35.EOF And Rs35.BOF Then
        Else
            Rs35.MoveNext()
        End If
        If Not Rs35.EOF Then
            GG = "1"
            FieldValueAdd7()
        Else
            If Rs35.EOF And Rs35.BOF Then
            Else
                Rs35.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd7()
        End If

        Dim ArrMulti14 As String()
        ArrMulti14 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        ' This block positions row 15, the last row of the page, and records where the page ends.
        If Rs35.EOF And Rs35.BOF Then
        Else
            Rs35.MoveNext()
        End If
        If Not Rs35.EOF Then
            GG = "1"
            FieldValueAdd7()
            If Rs35.EOF And Rs35.BOF Then
            Else
                ' When a 15th record exists, its date-serial becomes the page end key.
                PageEndItem = Rs35.Fields("ARDATEPOSINO").Value
            End If
        Else
            ' With fewer than 15 records left, the end key becomes that of the last record. For
            ' example, with 9 records from the start, this is record 9.
            If Rs35.EOF And Rs35.BOF Then
            Else
                Rs35.MovePrevious()
                ' On an empty set neither branch runs, so PageEndItem keeps its previous value.
                PageEndItem = Rs35.Fields("ARDATEPOSINO").Value
            End If
            GG = "0"
            FieldValueAdd7()
        End If

        Dim ArrMulti15 As String()
        ArrMulti15 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        ' The fifteen captured arrays are gathered in page order so one loop can add them.
        Dim arrValue As Object() = {ArrMulti1, ArrMulti2, ArrMulti3, ArrMulti4, ArrMulti5, ArrMulti6, ArrMulti7, ArrMulti8, ArrMulti9, ArrMulti10, ArrMulti11, ArrMulti12, ArrMulti13, ArrMulti14, ArrMulti15}

        ' Each String() is passed whole as the row's cell values, so element i goes into column i.
        For Each multi As String() In arrValue
            Dgd7.Rows.Add(multi)
        Next

        ' Every row gets the same height, scaled by ScrRate. With ScrRate = 1 that is 3333.33 / 16
        ' ≈ 208.33, stored as 208 pixels.
        Dim Row1 As DataGridViewRow = Dgd7.Rows(0)
        Row1.Height = 3333.3333333333335 * ScrRate / 16
        Dim Row2 As DataGridViewRow = Dgd7.Rows(1)
        Row2.Height = 3333.3333333333335 * ScrRate / 16
        Dim Row3 As DataGridViewRow = Dgd7.Rows(2)
        Row3.Height = 3333.3333333333335 * ScrRate / 16
        Dim Row4 As DataGridViewRow = Dgd7.Rows(3)
        Row4.Height = 3333.3333333333335 * ScrRate / 16
        Dim Row5 As DataGridViewRow = Dgd7.Rows(4)
        Row5.Height = 3333.3333333333335 * ScrRate / 16
        Dim Row6 As DataGridViewRow = Dgd7.Rows(5)
        Row6.Height = 3333.3333333333335 * ScrRate / 16
        Dim Row7 As DataGridViewRow = Dgd7.Rows(6)
        Row7.Height = 3333.3333333333335 * ScrRate / 16
        Dim Row8 As DataGridViewRow = Dgd7.Rows(7)
        Row8.Height = 3333.3333333333335 * ScrRate / 16
        Dim Row9 As DataGridViewRow = Dgd7.Rows(8)
        Row9.Height = 3333.3333333333335 * ScrRate / 16
        Dim Row10 As DataGridViewRow = Dgd7.Rows(9)
        Row10.Height = 3333.3333333333335 * ScrRate / 16
        Dim Row11 As DataGridViewRow = Dgd7.Rows(10)
        Row11.Height = 3333.3333333333335 * ScrRate / 16
        Dim Row12 As DataGridViewRow = Dgd7.Rows(11)
        Row12.Height = 3333.3333333333335 * ScrRate / 16
        Dim Row13 As DataGridViewRow = Dgd7.Rows(12)
        Row13.Height = 3333.3333333333335 * ScrRate / 16
        Dim Row14 As DataGridViewRow = Dgd7.Rows(13)
        Row14.Height = 3333.3333333333335 * ScrRate / 16
        Dim Row15 As DataGridViewRow = Dgd7.Rows(14)
        Row15.Height = 3333.3333333333335 * ScrRate / 16

        ' Column widths are fitted to the header and all cell contents once the rows are filled,
        ' so widths follow the longest value on this page.
        Dgd7.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
    End Sub
End Class
