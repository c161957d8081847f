' Fills the Dgd9 grid with a fifteen-row page that starts one record before the key typed into
' TextBox1 to TextBox4. It finds that key in Rs17 by Seek on the WATERNO index and steps back one
' record. It then sets module-level fields such as MAdoOdrAcntAR9WATERNO, MADOPIMORETLE and KeyDo
' and calls LoopRS17ToRS14, after which Rs14 is requeried and read. Each page row comes from
' positioning Rs14, setting GG, calling FieldValueAdd9 and copying Txt0 through Txt16 into a
' 17-element array. The text boxes and PageEndItem are rewritten from the page's first and last
' Rs14 records, so the next call starts from the new position.
Partial Public Class ExpAR
    Inherits System.Windows.Forms.Form

    Public Sub DGD9InFront()
        ' Clearing first means the fifteen rows added below land at indexes 0 to 14, which the
        ' row-height block relies on; with AllowUserToAddRows off there is no trailing new-row
        ' entry at index 15.
        Dgd9.Rows.Clear()
        Dgd9.Visible = True
        ' Seventeen columns match the 17 text fields Txt0 to Txt16 copied into each row array;
        ' only columns 0 to 14 are named below, so columns 15 and 16 keep their default names.
        Dgd9.ColumnCount = 17
        Dgd9.ColumnHeadersVisible = True
        Dgd9.AllowUserToAddRows = False
        Dgd9.AllowUserToDeleteRows = False

        ' The header takes one sixteenth of the grid height, so a 480-pixel grid gives 30; the
        ' Double quotient is converted to the Integer property.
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
        '打開17號RS

        If RsOp17 = "Y" Then
        Else
            ' Rs17 is opened only when RsOp17 is not "Y"; otherwise the already open recordset is
            ' reused.
            OpenRS17()
        End If

        ' Rs14 is reopened and RS14delete runs on it on every call, before the Rs17 lookup below.
        OpenRS14()
        RS14delete()
        Rs14.Requery()
        ' The index is set again after each Requery so that Seek and the record order both go by
        ' WATERNO; the same pattern follows every Requery in this method.
        Rs14.Index = "WATERNO"

        Rs17.Requery()
        Rs17.Index = "WATERNO"
        ' The key is the four text boxes joined, so "ABCD", "12", "34" and "5678" give
        ' "ABCD12345678". This is the same 4-2-2-4 split that refills the boxes further down. Trim
        ' removes only outer spaces.
        MAdoOdrAcntAR9WATERNO = Trim(TextBox1.Text & TextBox2.Text & TextBox3.Text & TextBox4.Text)
        Rs17.Seek(MAdoOdrAcntAR9WATERNO)
        ' A failed Seek leaves the cursor at EOF, so the message shows and LoopRS17ToRS14 is not
        ' called in this run.
        If Rs17.EOF Or Rs17.BOF Then
            MsgBox("dgd9in沒有找到")
        Else
            ' An empty-set guard before moving; the same "EOF And BOF" test precedes every move in
            ' this method.
            If Rs17.EOF And Rs17.BOF Then
            Else
                ' Stepping back one record from the matched key is what makes the page start in
                ' front of the current key.
                Rs17.MovePrevious()
            End If
            ' BOF here means the matched key was the first record, so after the message Rs17 is
            ' reloaded and the first record is used instead.
            If Rs17.EOF Or Rs17.BOF Then
                MsgBox("已經是第一筆")
                Rs17.Requery()
                Rs17.Index = "WATERNO"

                If Rs17.EOF And Rs17.BOF Then
                Else
                    Rs17.MoveFirst()
                End If
                If Rs17.EOF Or Rs17.BOF Then
                    MsgBox("dgd9in沒有正常發揮作用")
                Else
                    ' Both WATERNO fields get the same value. KeyDo is cleared before
                    ' LoopRS17ToRS14 in this branch and in the other one.
                    MAdoOdrAcntAR9WATERNO = Rs17("WATERNO").Value
                    OMAdoOdrAcntAR9WATERNO = Rs17("WATERNO").Value
                    MAdoOdrAcntAR9WATERITMREC = Rs17("WATERITMREC").Value
                    MADOPIMORETLE = Rs17("CODE").Value
                    KeyDo = ""
                    Call LoopRS17ToRS14()
                End If
            Else
                ' The previous record's key is saved before Requery because Requery re-executes
                ' the query and repositions the cursor. Seek then finds the same record again.
                MAdoOdrAcntAR9WATERNO = Rs17("WATERNO").Value
                Rs17.Requery()
                Rs17.Index = "WATERNO"
                Rs17.Seek(MAdoOdrAcntAR9WATERNO)

                If Rs17.EOF Or Rs17.BOF Then

                    MsgBox("dgd9in沒有正常發揮作用")
                Else
                    MAdoOdrAcntAR9WATERNO = Rs17("WATERNO").Value
                    OMAdoOdrAcntAR9WATERNO = Rs17("WATERNO").Value
                    MAdoOdrAcntAR9WATERITMREC = Rs17("WATERITMREC").Value
                    MADOPIMORETLE = Rs17("CODE").Value
                    KeyDo = ""
                    Call LoopRS17ToRS14()
                End If
            End If
        End If

        Rs14.Requery()
        Rs14.Index = "WATERNO"

        ' MoveFirst is skipped when Rs14 is empty, and the EOF test below then sends control to
        ' the GG "0" branch.
        If Rs14.EOF And Rs14.BOF Then
        Else
            Rs14.MoveFirst()
        End If

        ' For the first page row, GG is "1" when FieldValueAdd9 runs on a current record. It is
        ' "0" when Rs14 is exhausted, which happens after MovePrevious has stepped back onto the
        ' last record or when Rs14 is empty.
        If Rs14.EOF = False Then
            GG = "1"
            Call FieldValueAdd9()
            ' These lines run only when the first record exists. WATERNO "ABCD12345678" becomes
            ' "ABCD", "12", "34" and "5678", which is the key the next call will seek.
            TextBox1.Text = Mid(Rs14("WATERNO").Value, 1, 4)
            TextBox2.Text = Mid(Rs14("WATERNO").Value, 5, 2)
            TextBox3.Text = Mid(Rs14("WATERNO").Value, 7, 2)
            TextBox4.Text = Mid(Rs14("WATERNO").Value, 9, 4)
        Else
            If Rs14.EOF And Rs14.BOF Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            Call FieldValueAdd9()
        End If

        ' A snapshot of Txt0 to Txt16 as left by FieldValueAdd9 becomes grid row 0. Each later
        ' block takes the same snapshot for the next position.
        Dim a As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        ' Every following block moves next, and on EOF steps back onto the last record with GG
        ' "0". With three Rs14 records, rows 3 to 14 therefore all come from FieldValueAdd9 called
        ' with GG "0" on the third record.
        If Rs14.EOF And Rs14.BOF Then
        Else
            Rs14.MoveNext()
        End If

        If Rs14.EOF = False Then
            GG = "1"
            Call FieldValueAdd9()
        Else
            If Rs14.EOF And Rs14.BOF Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            Call FieldValueAdd9()
        End If

        Dim b As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs14.EOF And Rs14.BOF Then
        Else
            Rs14.MoveNext()
        End If

        If Rs14.EOF = False Then
            GG = "1"
            Call FieldValueAdd9()
        Else
            If Rs14.EOF And Rs14.BOF Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            Call FieldValueAdd9()
        End If

        Dim c As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs14.EOF And Rs14.BOF Then
        Else
            Rs14.MoveNext()
        End If

        If Rs14.EOF = False Then
            GG = "1"
            Call FieldValueAdd9()
        Else
            If Rs14.EOF And Rs14.BOF Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            Call FieldValueAdd9()
        End If

        Dim d As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs14.EOF And Rs14.BOF Then
        Else
            Rs14.MoveNext()
        End If

        If Rs14.EOF = False Then
            GG = "1"
            Call FieldValueAdd9()
        Else
            If Rs14.EOF And Rs14.BOF Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            Call FieldValueAdd9()
        End If

        Dim e As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs14.EOF And Rs14.BOF Then
        Else
            Rs14.MoveNext()
        End If

        If Rs14.EOF = False Then
            GG = "1"
            Call FieldValueAdd9()
        Else
            If Rs14.EOF And Rs14.BOF Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            Call FieldValueAdd9()
        End If

        Dim f As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs14.EOF And Rs14.BOF Then
        Else
            Rs14.MoveNext()
        End If

        If Rs14.EOF = False Then
            GG = "1"
            Call FieldValueAdd9()
        Else
            If Rs14.EOF And Rs14.BOF Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            Call FieldValueAdd9()
        End If

        Dim g As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs14.EOF And Rs14.BOF Then
        Else
            Rs14.MoveNext()
        End If

        If Rs14.EOF = False Then
            GG = "1"
            Call FieldValueAdd9()
        Else
            If Rs14.EOF And Rs14.BOF Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            Call FieldValueAdd9()
        End If

        Dim h As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs14.EOF And Rs14.BOF Then
        Else
            Rs14.MoveNext()
        End If

        If Rs14.EOF = False Then
            GG = "1"
            Call FieldValueAdd9()
        Else
            If Rs14.EOF And Rs14.BOF Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            Call FieldValueAdd9()
        End If

        Dim i As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs14.EOF And Rs14.BOF Then
        Else
            Rs14.MoveNext()
        End If

        If Rs14.EOF = False Then
            GG = "1"
            Call FieldValueAdd9()
        Else
            If Rs14.EOF And Rs14.BOF Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            Call FieldValueAdd9()
        End If

        Dim j As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs14.EOF And Rs14.BOF Then
        Else
            Rs14.MoveNext()
        End If

        If Rs14.EOF = False Then
            GG = "1"
            Call FieldValueAdd9()
        Else
            If Rs14.EOF And Rs14.BOF Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            Call FieldValueAdd9()
        End If

        Dim k As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs14.EOF And Rs14.BOF Then
        Else
            Rs14.MoveNext()
        End If

        If Rs14.EOF = False Then
            GG = "1"
            Call FieldValueAdd9()
        Else
            If Rs14.EOF And Rs14.BOF Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            Call FieldValueAdd9()
        End If

        Dim l As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs14.EOF And Rs14.BOF Then
        Else
            Rs14.MoveNext()
        End If

        If Rs14.EOF = False Then
            GG = "1"
            Call FieldValueAdd9()
        Else
            If Rs14.EOF And Rs14.BOF Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            Call FieldValueAdd9()
        End If

        Dim m As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs14.EOF And Rs14.BOF Then
        Else
            Rs14.MoveNext()
        End If

        If Rs14.EOF = False Then
            GG = "1"
            Call FieldValueAdd9()
        Else
            If Rs14.EOF And Rs14.BOF Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            Call FieldValueAdd9()
        End If

        Dim n As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs14.EOF And Rs14.BOF Then
        Else
            Rs14.MoveNext()
        End If

        If Rs14.EOF = False Then
            GG = "1"
            Call FieldValueAdd9()
        Else
            If Rs14.EOF And Rs14.BOF Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            Call FieldValueAdd9()
        End If

        Dim o As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs14.EOF And Rs14.BOF Then
        Else
            Rs14.MoveNext()
        End If

        If Rs14.EOF = False Then
            GG = "1"
            Call FieldValueAdd9()
            ' PageEndItem takes ARDATEPOSINO of the fifteenth record, or of the last record when
            ' Rs14 has fewer than fifteen. When Rs14 is empty, PageEndItem is left unchanged.
            PageEndItem = Rs14("ARDATEPOSINO").Value
        Else
            If Rs14.EOF And Rs14.BOF Then
            Else
                Rs14.MovePrevious()
                PageEndItem = Rs14("ARDATEPOSINO").Value
            End If
            GG = "0"
            Call FieldValueAdd9()
        End If

        ' The fifteen arrays a to o are in page order. A String() passes as Object(), so Rows.Add
        ' receives the 17 strings as the row's cell values one to one.
        Dim arrData As Object() = New Object() {a, b, c, d, e, f, g, h, i, j, k, l, m, n, o}

        For Each rowArray As String() In arrData
            Dgd9.Rows.Add(rowArray)
        Next


        Dim row As DataGridViewRow

        row = Dgd9.Rows(0)
        ' Dividing 3333.3333333333335 by 16 gives about 208.33, so with ScrRate 1 each row becomes
        ' about 208 pixels after conversion to Integer. Rows 0 to 14 are addressed directly, which
        ' works because exactly fifteen rows were added.
        row.Height = 3333.3333333333335 * ScrRate / 16
        row = Dgd9.Rows(1)
        row.Height = 3333.3333333333335 * ScrRate / 16
        row = Dgd9.Rows(2)
        row.Height = 3333.3333333333335 * ScrRate / 16
        row = Dgd9.Rows(3)
        row.Height = 3333.3333333333335 * ScrRate / 16
        row = Dgd9.Rows(4)
        row.Height = 3333.3333333333335 * ScrRate / 16
        row = Dgd9.Rows(5)
        row.Height = 3333.3333333333335 * ScrRate / 16
        row = Dgd9.Rows(6)
        row.Height = 3333.3333333333335 * ScrRate / 16
        row = Dgd9.Rows(7)
        row.Height = 3333.3333333333335 * ScrRate / 16
        row = Dgd9.Rows(8)
        row.Height = 3333.3333333333335 * ScrRate / 16
        row = Dgd9.Rows(9)
        row.Height = 3333.3333333333335 * ScrRate / 16
        row = Dgd9.Rows(10)
        row.Height = 3333.3333333333335 * ScrRate / 16
        row = Dgd9.Rows(11)
        row.Height = 3333.3333333333335 * ScrRate / 16
        row = Dgd9.Rows(12)
        row.Height = 3333.3333333333335 * ScrRate / 16
        row = Dgd9.Rows(13)
        row.Height = 3333.3333333333335 * ScrRate / 16
        row = Dgd9.Rows(14)
        row.Height = 3333.3333333333335 * ScrRate / 16

        ' Column widths are fitted to every cell, including the headers, only after all rows are
        ' present.
        Dgd9.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

    End Sub

End Class
