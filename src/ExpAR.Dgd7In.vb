' Builds one fifteen-row page of the Dgd7 grid from the Rs15 recordset, read in CODEARMO index
' order. The page starts at the record keyed by MADOPIMORETLE and PageBeginItem, or at the first
' record when BeginShow is "Y". For each row the cursor is positioned and FieldValueAdd7 is called
' with the form field GG set to "1" for a newly reached record or "0" after the cursor ran past
' the end. The seventeen text boxes Txt0 to Txt16 are then copied into a string array. The key of
' the record after the page is left in PageEndItem, and BeginShow, MADOPIMORETLE and PageBeginItem
' carry the paging position between calls. Rows are added only after all fifteen snapshots are
' taken, then sized, and the columns are auto-fitted.
Partial Public Class ExpAR
    Inherits System.Windows.Forms.Form

    Public Sub Dgd7In()     '20171107   新增科目轉出
        ' Clearing first keeps the grid at exactly the fifteen rows added below, so the later
        ' Rows(0) to Rows(14) indexing always reaches the rows of this page.
        Dgd7.Rows.Clear()

        '更改前一頁下一頁的text
        Cmd10.Visible = True
        Cmd11.Visible = True
        Cmd10.Text = "上一頁 "
        Cmd11.Text = "下一頁 "

        Dgd7.Visible = True                             '顯示内容
        ' Seventeen columns match the seventeen text-box values in each row array. Only columns 0
        ' to 14 get header names and the read-only flag below, so columns 15 and 16 hold Txt15 and
        ' Txt16 under blank headers and stay editable.
        Dgd7.ColumnCount = 17                           ' Grid的列數
        Dgd7.ColumnHeadersVisible = True
        Dgd7.AllowUserToAddRows = False
        Dgd7.AllowUserToDeleteRows = False
        ' The header height is a sixteenth of the grid height, e.g. a 400-pixel grid gives 25. The
        ' Double result is rounded when stored in the Integer property.
        Dgd7.ColumnHeadersHeight = Dgd7.Height / (16)   '列高

        Dgd7.Columns(0).Name = "日期加序號"
        Dgd7.Columns(1).Name = "科目"
        Dgd7.Columns(2).Name = "科目名稱"
        Dgd7.Columns(3).Name = "客戶代碼"
        Dgd7.Columns(4).Name = "客戶名稱"
        Dgd7.Columns(5).Name = "原PI號碼"
        Dgd7.Columns(6).Name = "歸屬批次"
        Dgd7.Columns(7).Name = "金額或餘額"
        Dgd7.Columns(8).Name = "實際收款日"
        Dgd7.Columns(9).Name = "預計收款日"
        Dgd7.Columns(10).Name = "日期"
        '右靠 
        Dgd7.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Dgd7.Columns(11).Name = "單筆沖轉碼"
        Dgd7.Columns(12).Name = "單筆沖轉序"
        Dgd7.Columns(13).Name = "聯合沖轉碼"
        Dgd7.Columns(14).Name = "聯合沖轉序"

        '設定欄位唯讀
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
        '預設第一筆
        If BeginShow = "Y" Then
            ' On first display the recordset is requeried and indexed, then the page starts from
            ' the first record in CODEARMO order.
            Rs15.Requery()
            Rs15.Index = "CODEARMO"
            ' EOF and BOF both true means the recordset has no rows. The keys and BeginShow are
            ' then left unchanged, so the next call again starts from the first record.
            If Rs15.EOF And Rs15.BOF Then
                MsgBox("沒有任何一筆餘額")
            Else
                Rs15.MoveFirst()
                ' CODE and ARDATEPOSINO together form the two-part key passed to Seek. Saving them
                ' here is what lets later calls return to this page start.
                MADOPIMORETLE = Rs15.Fields("CODE").Value
                PageBeginItem = Rs15.Fields("ARDATEPOSINO").Value

                ' The flag is cleared only after a record was found, so later calls resume from
                ' the saved key instead of the top.
                BeginShow = "N"
            End If
        Else
            Rs15.Requery()
            Rs15.Index = "CODEARMO"
            ' Later displays seek the saved page start. A failed Seek leaves EOF true, which the
            ' Else branch handles.
            Rs15.Seek({MADOPIMORETLE, PageBeginItem})
            If (Rs15.EOF = False) Then
                ' Re-reading the key from the found record keeps both saved values in step with
                ' the row actually reached.
                MADOPIMORETLE = Rs15.Fields("CODE").Value
                PageBeginItem = Rs15.Fields("ARDATEPOSINO").Value
            Else
                If Rs15.EOF And Rs15.BOF Then
                    MsgBox("沒有任何一筆餘額")
                Else
                    ' If the saved start record is not found after the requery, the page falls
                    ' back to the first record, and its key replaces the stale one.
                    Rs15.MoveFirst()
                    MADOPIMORETLE = Rs15.Fields("CODE").Value
                    PageBeginItem = Rs15.Fields("ARDATEPOSINO").Value
                End If
            End If
        End If

        ' The cursor is positioned a second time with the now-settled key. Both the first-display
        ' path and the resume path therefore reach the page start the same way before any row is
        ' read.
        Rs15.Requery()
        Rs15.Index = "CODEARMO"
        Rs15.Seek({MADOPIMORETLE, PageBeginItem})

        ' GG is set before each FieldValueAdd7 call. "1" marks that the cursor sits on a record
        ' reached by this step.
        If (Rs15.EOF = False) Then
            GG = "1"
            FieldValueAdd7()
        Else
            If Rs15.EOF And Rs15.BOF Then
            Else
                ' If the seek found nothing on a non-empty recordset, the cursor is stepped back
                ' from the end before FieldValueAdd7 runs with GG "0". On an empty recordset no
                ' move is attempted.
                Rs15.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd7()
        End If

        ' The array copies the text-box values at this moment, so later FieldValueAdd7 calls
        ' cannot change rows already captured.
        Dim Row1 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text,
             Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text,
             Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs15.EOF And Rs15.BOF Then
        Else
            ' Each of the remaining fourteen rows repeats this pattern: step forward, and on
            ' running past the last record step back so the cursor stays on a valid row, then call
            ' FieldValueAdd7 with GG "0".
            Rs15.MoveNext()
        End If
        If (Rs15.EOF = False) Then          'MOVE下一筆
            GG = "1"
            FieldValueAdd7()
        Else
            If Rs15.EOF And Rs15.BOF Then
            Else
                ' Once the end is passed, every following MoveNext reaches EOF again and this
                ' MovePrevious returns the cursor to the last record. Each remaining row is then
                ' built with GG "0". For example, with 12 records from the page start, rows 13 to
                ' 15 all come from calls with GG "0".
                Rs15.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd7()
        End If

        Dim Row2 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text,
             Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text,
             Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs15.EOF And Rs15.BOF Then
        Else
            Rs15.MoveNext()
        End If
        If (Rs15.EOF = False) Then          'MOVE下一筆
            GG = "1"
            FieldValueAdd7()
        Else
            If Rs15.EOF And Rs15.BOF Then
            Else
                Rs15.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd7()
        End If

        Dim Row3 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text,
             Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text,
             Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs15.EOF And Rs15.BOF Then
        Else
            Rs15.MoveNext()
        End If
        If (Rs15.EOF = False) Then          'MOVE下一筆
            GG = "1"
            FieldValueAdd7()
        Else
            If Rs15.EOF And Rs15.BOF Then
            Else
                Rs15.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd7()
        End If

        ' Each RowN array lists its values in column order. Index 7 therefore shows right-aligned
        ' in the amount column, and indexes 15 and 16 land in the unnamed columns.
        Dim Row4 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text,
             Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text,
             Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs15.EOF And Rs15.BOF Then
        Else
            Rs15.MoveNext()
        End If
        If (Rs15.EOF = False) Then          'MOVE下一筆
            GG = "1"
            FieldValueAdd7()
        Else
            If Rs15.EOF And Rs15.BOF Then
            Else
                Rs15.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd7()
        End If

        Dim Row5 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text,
             Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text,
             Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs15.EOF And Rs15.BOF Then
        Else
            Rs15.MoveNext()
        End If
        If (Rs15.EOF = False) Then          'MOVE下一筆
            GG = "1"
            FieldValueAdd7()
        Else
            If Rs15.EOF And Rs15.BOF Then
            Else
                Rs15.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd7()
        End If

        Dim Row6 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text,
             Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text,
             Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs15.EOF And Rs15.BOF Then
        Else
            Rs15.MoveNext()
        End If
        If (Rs15.EOF = False) Then          'MOVE下一筆
            GG = "1"
            FieldValueAdd7()
        Else
            If Rs15.EOF And Rs15.BOF Then
            Else
                Rs15.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd7()
        End If

        Dim Row7 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text,
             Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text,
             Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs15.EOF And Rs15.BOF Then
        Else
            Rs15.MoveNext()
        End If
        If (Rs15.EOF = False) Then          'MOVE下一筆
            GG = "1"
            FieldValueAdd7()
        Else
            If Rs15.EOF And Rs15.BOF Then
            Else
                Rs15.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd7()
        End If

        Dim Row8 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text,
             Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text,
             Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs15.EOF And Rs15.BOF Then
        Else
            Rs15.MoveNext()
        End If
        If (Rs15.EOF = False) Then          'MOVE下一筆
            GG = "1"
            FieldValueAdd7()
        Else
            If Rs15.EOF And Rs15.BOF Then
            Else
                Rs15.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd7()
        End If

        Dim Row9 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text,
             Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text,
             Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs15.EOF And Rs15.BOF Then
        Else
            Rs15.MoveNext()
        End If
        If (Rs15.EOF = False) Then          'MOVE下一筆
            GG = "1"
            FieldValueAdd7()
        Else
            If Rs15.EOF And Rs15.BOF Then
            Else
                Rs15.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd7()
        End If

        Dim Row10 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text,
             Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text,
             Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs15.EOF And Rs15.BOF Then
        Else
            Rs15.MoveNext()
        End If

        If (Rs15.EOF = False) Then          'MOVE下一筆
            GG = "1"
            FieldValueAdd7()
        Else
            If Rs15.EOF And Rs15.BOF Then
            Else
                Rs15.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd7()
        End If

        Dim Row11 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text,
             Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text,
             Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs15.EOF And Rs15.BOF Then
        Else
            Rs15.MoveNext()
        End If
        If (Rs15.EOF = False) Then          'MOVE下一筆
            GG = "1"
            FieldValueAdd7()
        Else
            If Rs15.EOF And Rs15.BOF Then
            Else
                Rs15.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd7()
        End If

        Dim Row12 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text,
             Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text,
             Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs15.EOF And Rs15.BOF Then
        Else
            Rs15.MoveNext()
        End If
        If (Rs15.EOF = False) Then          'MOVE下一筆
            GG = "1"
            FieldValueAdd7()
        Else
            If Rs15.EOF And Rs15.BOF Then
            Else
                Rs15.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd7()
        End If

        Dim Row13 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text,
             Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text,
             Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs15.EOF And Rs15.BOF Then
        Else
            Rs15.MoveNext()
        End If
        If (Rs15.EOF = False) Then          'MOVE下一筆
            GG = "1"
            FieldValueAdd7()
        Else
            If Rs15.EOF And Rs15.BOF Then
            Else
                Rs15.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd7()
        End If

        Dim Row14 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text,
             Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text,
             Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs15.EOF And Rs15.BOF Then
        Else
            Rs15.MoveNext()
        End If
        If (Rs15.EOF = False) Then          'MOVE下一筆
            GG = "1"
            FieldValueAdd7()
        Else
            If Rs15.EOF And Rs15.BOF Then
            Else
                Rs15.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd7()
        End If

        Dim Row15 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text,
             Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text,
             Txt14.Text, Txt15.Text, Txt16.Text}

        ' This sixteenth move is not stored as a grid row. It only reaches the record after the
        ' page so that its ARDATEPOSINO can be kept.
        If Rs15.EOF And Rs15.BOF Then
        Else
            Rs15.MoveNext()
        End If
        If (Rs15.EOF = False) Then          'MOVE下一筆
            GG = "1"
            FieldValueAdd7()
            If Rs15.EOF And Rs15.BOF Then
            Else
                ' With more records available, PageEndItem becomes the key of the record after the
                ' fifteenth row shown, e.g. the sixteenth record when the data has at least
                ' sixteen from the start.
                PageEndItem = Rs15.Fields("ARDATEPOSINO").Value
            End If
        Else
            If Rs15.EOF And Rs15.BOF Then
            Else
                Rs15.MovePrevious()
                ' When the page reaches the end of the data, PageEndItem is the last record's key
                ' instead, e.g. with exactly 15 records from the start it is the fifteenth. An
                ' empty recordset leaves PageEndItem unchanged.
                PageEndItem = Rs15.Fields("ARDATEPOSINO").Value
            End If
            GG = "0"
            FieldValueAdd7()
        End If

        ' Passing each String() to Rows.Add spreads its seventeen values over cells 0 to 16 in
        ' order, because a string array is accepted as the method's object parameter array.
        For Each row As String() In New Object() {Row1, Row2, Row3, Row4, Row5, Row6, Row7, Row8,
            Row9, Row10, Row11, Row12, Row13, Row14, Row15}
            Dgd7.Rows.Add(row)
        Next

        With Dgd7.Rows(0)
            ' Every row gets the same height, scaled by the form field ScrRate. With ScrRate 1 the
            ' value is about 208.33 and is stored as 208. These fifteen statements rely on exactly
            ' fifteen rows having been added above.
            .Height = 3333.3333333333335 * ScrRate / 16
        End With

        With Dgd7.Rows(1)
            .Height = 3333.3333333333335 * ScrRate / 16
        End With

        With Dgd7.Rows(2)
            .Height = 3333.3333333333335 * ScrRate / 16
        End With

        With Dgd7.Rows(3)
            .Height = 3333.3333333333335 * ScrRate / 16
        End With

        With Dgd7.Rows(4)
            .Height = 3333.3333333333335 * ScrRate / 16
        End With

        With Dgd7.Rows(5)
            .Height = 3333.3333333333335 * ScrRate / 16
        End With

        With Dgd7.Rows(6)
            .Height = 3333.3333333333335 * ScrRate / 16
        End With
        With Dgd7.Rows(7)
            .Height = 3333.3333333333335 * ScrRate / 16
        End With
        With Dgd7.Rows(8)
            .Height = 3333.3333333333335 * ScrRate / 16
        End With
        With Dgd7.Rows(9)
            .Height = 3333.3333333333335 * ScrRate / 16
        End With
        With Dgd7.Rows(10)
            .Height = 3333.3333333333335 * ScrRate / 16
        End With
        With Dgd7.Rows(11)
            .Height = 3333.3333333333335 * ScrRate / 16
        End With
        With Dgd7.Rows(12)
            .Height = 3333.3333333333335 * ScrRate / 16
        End With
        With Dgd7.Rows(13)
            .Height = 3333.3333333333335 * ScrRate / 16
        End With
        With Dgd7.Rows(14)
            .Height = 3333.3333333333335 * ScrRate / 16
        End With
        ' Column widths are fitted only after all rows exist, so AllCells mode measures both the
        ' headers and the page's actual values.
        Dgd7.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)


    End Sub
End Class
