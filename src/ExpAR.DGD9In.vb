' Fills the 17-column grid Dgd9 with one page of 15 records from Rs14. Rs14 is filled only after
' the newest Rs17 entry, by WATERNO, has been found and LoopRS17ToRS14 has run. Each row is taken
' from the Txt0–Txt16 boxes right after FieldValueAdd9 runs on the current Rs14 record. The
' module-level flag GG tells FieldValueAdd9 whether a real record was reached ("1") or the cursor
' ran past the end ("0"). PageEndItem keeps the ARDATEPOSINO of the last record shown, and
' TextBox1–4 keep the first record's WATERNO split into four parts.
Partial Public Class ExpAR
    Inherits System.Windows.Forms.Form

    Sub DGD9In() '顯示項目


        ' The old rows are cleared first, because 15 rows are appended below on every call and the
        ' row heights are set by index 0–14.
        Dgd9.Rows.Clear()
        Dgd9.Visible = True
        ' There are 17 columns to match the 17 Txt values in each row array, but only columns 0–14
        ' get names, so columns 15 and 16 have empty headers.
        Dgd9.ColumnCount = 17
        Dgd9.ColumnHeadersVisible = True
        Dgd9.AllowUserToAddRows = False
        Dgd9.AllowUserToDeleteRows = False
        ' The header height is a sixteenth of the grid height, so a grid 480 pixels high gets a
        ' 30-pixel header. The Double result is converted to an Integer on assignment.
        Dgd9.ColumnHeadersHeight = Dgd9.Height / 16

        Dgd9.Columns(0).Name = "日期加序號"
        Dgd9.Columns(1).Name = "科目"
        Dgd9.Columns(2).Name = "科目名稱"
        Dgd9.Columns(3).Name = "客戶代碼"
        Dgd9.Columns(4).Name = "客戶名稱"
        Dgd9.Columns(5).Name = "原PI號碼"
        Dgd9.Columns(6).Name = "歸屬批次"
        Dgd9.Columns(7).Name = "金額或餘額"
        Dgd9.Columns(8).Name = "實際收款日"
        Dgd9.Columns(9).Name = "預計收款日"
        Dgd9.Columns(10).Name = "日期"
        Dgd9.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Dgd9.Columns(11).Name = "單筆沖轉碼"
        Dgd9.Columns(12).Name = "單筆沖轉序"
        Dgd9.Columns(13).Name = "聯合沖轉碼"
        Dgd9.Columns(14).Name = "聯合沖轉序"

        ' OpenRS17 is called only when RsOp17 is not "Y", and the same test on RsOp14 guards
        ' OpenRS14 below, so both recordsets are open before they are used.
        If RsOp17 = "Y" Then
        Else
            OpenRS17()
        End If
        If RsOp14 = "Y" Then
        Else
            OpenRS14()
        End If
        ' The order here matters: RS14delete runs, then Rs17 is re-read and looped into Rs14, and
        ' only after that is Rs14 requeried and read for the grid.
        RS14delete()
        Rs17.Requery()
        Rs17.Index = "WATERNO"
        ' MoveLast is skipped on an empty recordset (BOF and EOF both true), so moving is never
        ' tried when there is no record.
        If Rs17.BOF And Rs17.EOF Then
        Else
            Rs17.MoveLast()
        End If
        ' After MoveLast on a non-empty recordset, neither flag is set, so this message shows only
        ' when Rs17 has no records at all.
        If Rs17.EOF Or Rs17.BOF Then
            MsgBox("目前無任何RS17")
        Else

            ' Under the WATERNO index, the last record has the highest WATERNO. Its WATERNO,
            ' WATERITMREC and CODE are copied into module-level variables that other methods
            ' share.
            MAdoOdrAcntAR9WATERNO = Rs17.Fields("WATERNO").Value
            OMAdoOdrAcntAR9WATERNO = Rs17.Fields("WATERNO").Value


            MAdoOdrAcntAR9WATERITMREC = Rs17.Fields("WATERITMREC").Value
            MADOPIMORETLE = Rs17.Fields("CODE").Value

            ' Requery resets the cursor, so Seek on the WATERNO index is needed to position on the
            ' record just read. If it is no longer there, Seek leaves the cursor at EOF and the
            ' message below is shown.
            Rs17.Requery()
            Rs17.Index = "WATERNO"
            Rs17.Seek(MAdoOdrAcntAR9WATERNO)
            If Rs17.EOF Then
                MsgBox("DGD9IN 沒有任何RS17")
            Else
                MAdoOdrAcntAR9WATERNO = Rs17.Fields("WATERNO").Value
                OMAdoOdrAcntAR9WATERNO = Rs17.Fields("WATERNO").Value

                ' KeyDo is reset to an empty string just before LoopRS17ToRS14 runs.
                KeyDo = ""
                LoopRS17ToRS14()
            End If
        End If
        ' Rs14 is requeried so the grid sees the rows as they stand after RS14delete and
        ' LoopRS17ToRS14, then read in WATERNO order from the first record.
        Rs14.Requery()
        Rs14.Index = "WATERNO"

        If Rs14.EOF And Rs14.BOF Then
        Else
            Rs14.MoveFirst()
        End If

        If Rs14.EOF = False Then
            GG = "1"
            FieldValueAdd9()

            ' Mid is 1-based, so a WATERNO of "ABCDEFGHIJKL" gives "ABCD", "EF", "GH" and "IJKL"
            ' in TextBox1 to TextBox4. These boxes are set only when Rs14 has at least one record.
            TextBox1.Text = Mid(Rs14.Fields("WATERNO").Value, 1, 4)
            TextBox2.Text = Mid(Rs14.Fields("WATERNO").Value, 5, 2)
            TextBox3.Text = Mid(Rs14.Fields("WATERNO").Value, 7, 2)
            TextBox4.Text = Mid(Rs14.Fields("WATERNO").Value, 9, 4)
        Else '測試
            If Rs14.EOF And Rs14.BOF Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd9()
        End If


        ' The row is a snapshot of the Txt boxes taken now, before the cursor moves, so later
        ' FieldValueAdd9 calls do not change it.
        Dim row0() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs14.EOF And Rs14.BOF Then
        Else
            ' Each block below follows the same step. It moves to the next record, and if that
            ' passes the end, MovePrevious puts the cursor back on the last record and GG becomes
            ' "0". With 3 records, rows 0–2 get GG "1" and rows 3–14 are built with GG "0" on the
            ' last record.
            Rs14.MoveNext()
        End If
        If Rs14.EOF = False Then
            GG = "1"
            FieldValueAdd9()

        Else
            If Rs14.EOF And Rs14.BOF Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd9()
        End If
        Dim row1() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}


        If Rs14.EOF And Rs14.BOF Then
        Else
            Rs14.MoveNext()
        End If
        If Rs14.EOF = False Then
            GG = "1"
            FieldValueAdd9()
        Else
            If Rs14.EOF And Rs14.BOF Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd9()
        End If
        ' The rows run from row0 to row14. They follow record order, and none is skipped, even
        ' when Rs14 has fewer than 15 records.
        Dim row2() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs14.EOF And Rs14.BOF Then
        Else
            Rs14.MoveNext()
        End If
        If Rs14.EOF = False Then
            GG = "1"
            FieldValueAdd9()
        Else
            If Rs14.EOF And Rs14.BOF Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd9()
        End If
        Dim row3() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs14.EOF And Rs14.BOF Then
        Else
            Rs14.MoveNext()
        End If
        If Rs14.EOF = False Then
            GG = "1"
            FieldValueAdd9()
        Else
            If Rs14.EOF And Rs14.BOF Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd9()
        End If
        Dim row4() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}


        If Rs14.EOF And Rs14.BOF Then
        Else
            Rs14.MoveNext()
        End If
        If Rs14.EOF = False Then
            GG = "1"
            FieldValueAdd9()
        Else
            If Rs14.EOF And Rs14.BOF Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd9()
        End If
        Dim row5() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}


        If Rs14.EOF And Rs14.BOF Then
        Else
            Rs14.MoveNext()
        End If
        If Rs14.EOF = False Then
            GG = "1"
            FieldValueAdd9()
        Else
            If Rs14.EOF And Rs14.BOF Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd9()
        End If
        ' Row 6 is the seventh record of the page, or a GG "0" row if the records ran out sooner.
        Dim row6() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs14.EOF And Rs14.BOF Then
        Else
            Rs14.MoveNext()
        End If
        If Rs14.EOF = False Then
            GG = "1"
            FieldValueAdd9()

        Else
            If Rs14.EOF And Rs14.BOF Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd9()
        End If
        Dim row7() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs14.EOF And Rs14.BOF Then
        Else
            Rs14.MoveNext()
        End If
        If Rs14.EOF = False Then
            GG = "1"
            FieldValueAdd9()
        Else
            If Rs14.EOF And Rs14.BOF Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd9()
        End If
        Dim row8() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs14.EOF And Rs14.BOF Then
        Else
            Rs14.MoveNext()
        End If
        If Rs14.EOF = False Then
            GG = "1"
            FieldValueAdd9()
        Else
            If Rs14.EOF And Rs14.BOF Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd9()
        End If
        Dim row9() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs14.EOF And Rs14.BOF Then
        Else
            Rs14.MoveNext()
        End If
        If Rs14.EOF = False Then
            GG = "1"
            FieldValueAdd9()
        Else
            If Rs14.EOF And Rs14.BOF Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd9()
        End If
        ' Row 10 is built the same way. Once EOF has been hit, each later step is MoveNext to EOF
        ' followed by MovePrevious, so the cursor stays on the last record.
        Dim row10() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs14.EOF And Rs14.BOF Then
        Else
            Rs14.MoveNext()
        End If
        If Rs14.EOF = False Then
            GG = "1"
            FieldValueAdd9()
        Else
            If Rs14.EOF And Rs14.BOF Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd9()
        End If
        Dim row11() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs14.EOF And Rs14.BOF Then
        Else
            Rs14.MoveNext()
        End If
        If Rs14.EOF = False Then
            GG = "1"
            FieldValueAdd9()
        Else
            If Rs14.EOF And Rs14.BOF Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd9()
        End If
        Dim row12() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}


        ' The outer and inner tests are the same, so this block advances exactly like the other
        ' steps.
        If Rs14.EOF And Rs14.BOF Then
        Else
            If Rs14.EOF And Rs14.BOF Then
            Else
                Rs14.MoveNext()
            End If
        End If
        If Rs14.EOF = False Then
            GG = "1"
            FieldValueAdd9()
        Else
            If Rs14.EOF And Rs14.BOF Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd9()
        End If
        Dim row13() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs14.EOF And Rs14.BOF Then
        Else
            Rs14.MoveNext()
        End If
        If Rs14.EOF = False Then
            GG = "1"
            FieldValueAdd9()
        Else
            If Rs14.EOF And Rs14.BOF Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd9()
        End If
        Dim row14() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}


        If Rs14.EOF And Rs14.BOF Then
        Else
            Rs14.MoveNext()
        End If
        If Rs14.EOF = False Then
            GG = "1"
            FieldValueAdd9()
            ' PageEndItem takes the ARDATEPOSINO of the 15th record when one exists. Otherwise it
            ' takes that of the last record, after stepping back from EOF. It is not set when Rs14
            ' is empty.
            PageEndItem = Rs14.Fields("ARDATEPOSINO").Value
        Else
            If Rs14.EOF And Rs14.BOF Then
            Else
                Rs14.MovePrevious()
                PageEndItem = Rs14.Fields("ARDATEPOSINO").Value
            End If
            GG = "0"
            FieldValueAdd9()
        End If

        ' The 15 string arrays are gathered so they can be added in order. Each String() is passed
        ' to Rows.Add as its parameter array, giving one cell per element across the 17 columns.
        Dim rows As Object() = New Object() {row0, row1, row2, row3, row4, row5, row6, row7, row8, row9, row10, row11, row12, row13, row14} '顯示15行

        For Each rowArray As String() In rows
            Me.Dgd9.Rows.Add(rowArray)
        Next
        ' Rows 0–14 each get the same height, about 208.33 × ScrRate, which is 3333.3333333333335
        ' / 16. For example, a ScrRate of 0.3 gives about 62.5.
        Dim aaa As DataGridViewRow = Dgd9.Rows(0)
        aaa.Height = 3333.3333333333335 * ScrRate / 16
        Dim bbb As DataGridViewRow = Dgd9.Rows(1)
        bbb.Height = 3333.3333333333335 * ScrRate / 16
        Dim ccc As DataGridViewRow = Dgd9.Rows(2)
        ccc.Height = 3333.3333333333335 * ScrRate / 16
        Dim ddd As DataGridViewRow = Dgd9.Rows(3)
        ddd.Height = 3333.3333333333335 * ScrRate / 16
        Dim eee As DataGridViewRow = Dgd9.Rows(4)
        eee.Height = 3333.3333333333335 * ScrRate / 16
        Dim fff As DataGridViewRow = Dgd9.Rows(5)
        fff.Height = 3333.3333333333335 * ScrRate / 16
        Dim ggg As DataGridViewRow = Dgd9.Rows(6)
        ggg.Height = 3333.3333333333335 * ScrRate / 16
        Dim hhh As DataGridViewRow = Dgd9.Rows(7)
        hhh.Height = 3333.3333333333335 * ScrRate / 16
        Dim iii As DataGridViewRow = Dgd9.Rows(8)
        iii.Height = 3333.3333333333335 * ScrRate / 16
        Dim jjj As DataGridViewRow = Dgd9.Rows(9)
        jjj.Height = 3333.3333333333335 * ScrRate / 16
        Dim kkk As DataGridViewRow = Dgd9.Rows(10)
        kkk.Height = 3333.3333333333335 * ScrRate / 16
        Dim lll As DataGridViewRow = Dgd9.Rows(11)
        lll.Height = 3333.3333333333335 * ScrRate / 16
        Dim mmm As DataGridViewRow = Dgd9.Rows(12)
        mmm.Height = 3333.3333333333335 * ScrRate / 16
        Dim nnn As DataGridViewRow = Dgd9.Rows(13)
        nnn.Height = 3333.3333333333335 * ScrRate / 16
        Dim ooo As DataGridViewRow = Dgd9.Rows(14)
        ooo.Height = 3333.3333333333335 * ScrRate / 16

        ' Columns are sized to both their header and cell contents last, after all rows and
        ' heights are in place, so the widths fit the final data.
        Dgd9.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
    End Sub
End Class
