' Builds a fifteen-row page in grid Dgd9 for the entry whose key is typed in TextBox5. The key is
' looked up in Rs17 through its WATERNO index. On a match, values from that record go into shared
' variables and LoopRS17ToRS14 runs. Rs14 is then requeried and walked from its first record. For
' each row, the code sets GG, calls FieldValueAdd9 and copies the Txt0 to Txt16 boxes into a
' string array, so the grid shows whatever those boxes hold at that moment. The last record
' reached is kept in PageEndItem, and row heights are scaled by ScrRate.
Partial Public Class ExpAR
    Inherits System.Windows.Forms.Form
#Region " Windows Form 設計工具產生的程式碼 "

#End Region


    Public Sub DGD9InSearch()      'DGD9InSearch

        ' Clearing first matters because the height code at the end indexes Rows(0) to Rows(14)
        ' and assumes these are exactly the fifteen rows added below.
        Dgd9.Rows.Clear()
        Dgd9.Visible = True
        ' Seventeen columns match the seventeen Txt boxes copied per row. Only columns 0 to 14 are
        ' named below; columns 15 and 16 keep their default names but still receive Txt15 and
        ' Txt16.
        Dgd9.ColumnCount = 17
        Dgd9.ColumnHeadersVisible = True


        ' With the new-row line turned off, the grid adds no extra blank row, so the row count
        ' after filling is exactly fifteen.
        Dgd9.AllowUserToAddRows = False
        Dgd9.AllowUserToDeleteRows = False


        ' The header takes one sixteenth of the grid height, for example 20 for a grid 320 high.
        ' The Double result is converted to an integer on assignment.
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
        Dgd9.Columns(9).Name = "預計收款日" '預計收款日
        Dgd9.Columns(10).Name = "日期"
        ' Column 7 holds the amount or balance and is right-aligned so the figures line up.
        Dgd9.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Dgd9.Columns(11).Name = "單筆沖轉碼"
        Dgd9.Columns(12).Name = "單筆沖轉序"
        Dgd9.Columns(13).Name = "聯合沖轉碼"
        Dgd9.Columns(14).Name = "聯合沖轉序"

        '開啟Rs17  2011/10/31
        If RsOp17 = "Y" Then

        Else
            ' Rs17 is opened only when RsOp17 is not "Y", so later searches reuse the open
            ' recordset.
            OpenRS17()
        End If

        ' Requery reloads the data before the lookup. The Index must be set before Seek, because
        ' ADO Seek searches through the current index.
        Rs17.Requery()
        Rs17.Index = "WATERNO"
        ' The search key is TextBox5 with its surrounding spaces removed.
        MAdoOdrAcntAR9WATERNO = Trim(TextBox5.Text)
        OpenRS14()
        ' OpenRS14 and RS14delete run before the lookup, whether or not the key is then found.
        RS14delete()
        ' adSeekFirstEQ moves to the first record whose WATERNO equals the key. If there is none,
        ' the recordset is left at EOF.
        Rs17.Seek(New Object() {MAdoOdrAcntAR9WATERNO}, ADODB.SeekEnum.adSeekFirstEQ)

        ' With no match, only the message is shown and LoopRS17ToRS14 is skipped. The method still
        ' goes on and builds all fifteen rows from Rs14.
        If Rs17.EOF = True Or Rs17.BOF = True Then
            MsgBox("dgd9insearch沒有找到")
        Else

            ' The stored WATERNO replaces the typed key, and the matched record's values go into
            ' shared variables. KeyDo is cleared before LoopRS17ToRS14 runs.
            MAdoOdrAcntAR9WATERNO = Rs17.Fields("WATERNO").Value
            OMAdoOdrAcntAR9WATERNO = Rs17.Fields("WATERNO").Value
            MAdoOdrAcntAR9WATERITMREC = Rs17.Fields("WATERITMREC").Value
            MADOPIMORETLE = Rs17.Fields("CODE").Value
            KeyDo = ""

            LoopRS17ToRS14()


        End If

        '開啟Rs14並呈現

        Rs14.Requery()
        Rs14.Index = "WATERNO"
        ' EOF and BOF both True means Rs14 is empty, and MoveFirst is then skipped.
        If Rs14.EOF = True And Rs14.BOF = True Then
        Else
            Rs14.MoveFirst()

        End If

        ' The first row is filled with GG "1" when a record is current. TextBox1 to TextBox4
        ' receive slices of that record's WATERNO: "ABCDEFGHIJKL" gives "ABCD", "EF", "GH" and
        ' "IJKL".
        If Rs14.EOF = False Then
            GG = "1"
            FieldValueAdd9()
            TextBox1.Text = Mid(Rs14.Fields("WATERNO").Value, 1, 4)
            TextBox2.Text = Mid(Rs14.Fields("WATERNO").Value, 5, 2)
            TextBox3.Text = Mid(Rs14.Fields("WATERNO").Value, 7, 2)
            TextBox4.Text = Mid(Rs14.Fields("WATERNO").Value, 9, 4)
        Else
            ' If there is no current record, the code steps back onto the last one (unless Rs14 is
            ' empty) and fills the row with GG set to "0" instead.
            If Rs14.EOF = True And Rs14.BOF = True Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd9()
        End If
        ' The box texts are captured right after FieldValueAdd9 runs. Later calls that change the
        ' boxes therefore do not alter this row's array.
        Dim RowNullz As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        ' Each later block repeats the same pattern: move to the next record unless Rs14 is empty,
        ' fill, then capture. With three records, rows 1 to 3 get GG "1". From row 4 on, MoveNext
        ' hits EOF each time and MovePrevious returns to record 3, so every remaining row is
        ' filled with GG "0".
        If Rs14.EOF = True And Rs14.BOF = True Then
        Else
            Rs14.MoveNext()
        End If
        If Rs14.EOF = False Then
            GG = "1"
            FieldValueAdd9()
        Else
            If Rs14.EOF = True And Rs14.BOF = True Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd9()
        End If

        Dim RowNullf As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs14.EOF = True And Rs14.BOF = True Then
        Else
            Rs14.MoveNext()
        End If
        If Rs14.EOF = False Then
            GG = "1"
            FieldValueAdd9()
        Else
            If Rs14.EOF = True And Rs14.BOF = True Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd9()

        End If


        Dim RowNulli As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs14.EOF = True And Rs14.BOF = True Then
        Else
            Rs14.MoveNext()
        End If
        If Rs14.EOF = False Then
            GG = "1"
            FieldValueAdd9()
        Else
            If Rs14.EOF = True And Rs14.BOF = True Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd9()
        End If

        Dim RowNullo As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs14.EOF = True And Rs14.BOF = True Then
        Else
            Rs14.MoveNext()
        End If

        If Rs14.EOF = False Then
            GG = "1"
            FieldValueAdd9()
        Else
            If Rs14.EOF = True And Rs14.BOF = True Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd9()
        End If
        Dim RowNulls As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs14.EOF = True And Rs14.BOF = True Then
        Else
            Rs14.MoveNext()
        End If

        If Rs14.EOF = False Then
            GG = "1"
            FieldValueAdd9()
        Else
            If Rs14.EOF = True And Rs14.BOF = True Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd9()
        End If
        Dim RowNullx As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs14.EOF = True And Rs14.BOF = True Then
        Else
            Rs14.MoveNext()
        End If

        If Rs14.EOF = False Then
            GG = "1"
            FieldValueAdd9()
        Else
            If Rs14.EOF = True And Rs14.BOF = True Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd9()
        End If
        Dim RowNully As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs14.EOF = True And Rs14.BOF = True Then
        Else
            Rs14.MoveNext()
        End If

        If Rs14.EOF = False Then
            GG = "1"
            FieldValueAdd9()
        Else
            If Rs14.EOF = True And Rs14.BOF = True Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd9()
        End If
        Dim RowNullas As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs14.EOF = True And Rs14.BOF = True Then
        Else
            Rs14.MoveNext()
        End If

        If Rs14.EOF = False Then
            GG = "1"
            FieldValueAdd9()
        Else
            If Rs14.EOF = True And Rs14.BOF = True Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd9()
        End If
        Dim RowNullby As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs14.EOF = True And Rs14.BOF = True Then
        Else
            Rs14.MoveNext()
        End If

        If Rs14.EOF = False Then
            GG = "1"
            FieldValueAdd9()
        Else
            If Rs14.EOF = True And Rs14.BOF = True Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd9()
        End If
        Dim RowNullde As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs14.EOF = True And Rs14.BOF = True Then
        Else
            Rs14.MoveNext()
        End If

        If Rs14.EOF = False Then
            GG = "1"
            FieldValueAdd9()
        Else
            If Rs14.EOF = True And Rs14.BOF = True Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd9()
        End If
        Dim RowNulldf As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs14.EOF = True And Rs14.BOF = True Then
        Else
            Rs14.MoveNext()
        End If

        If Rs14.EOF = False Then
            GG = "1"
            FieldValueAdd9()
        Else
            If Rs14.EOF = True And Rs14.BOF = True Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd9()
        End If
        Dim RowNulldg As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs14.EOF = True And Rs14.BOF = True Then
        Else
            Rs14.MoveNext()
        End If

        If Rs14.EOF = False Then
            GG = "1"
            FieldValueAdd9()
        Else
            If Rs14.EOF = True And Rs14.BOF = True Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd9()
        End If
        Dim RowNulldh As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs14.EOF = True And Rs14.BOF = True Then
        Else
            Rs14.MoveNext()
        End If

        If Rs14.EOF = False Then
            GG = "1"
            FieldValueAdd9()
        Else
            If Rs14.EOF = True And Rs14.BOF = True Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd9()
        End If
        Dim RowNulldi As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs14.EOF = True And Rs14.BOF = True Then
        Else
            Rs14.MoveNext()
        End If

        If Rs14.EOF = False Then
            GG = "1"
            FieldValueAdd9()
        Else
            If Rs14.EOF = True And Rs14.BOF = True Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd9()
        End If
        Dim RowNulldj As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs14.EOF = True And Rs14.BOF = True Then
        Else
            Rs14.MoveNext()
        End If

        ' The fifteenth block also records PageEndItem from the record it ends on.
        If Rs14.EOF = False Then
            GG = "1"
            FieldValueAdd9()

            If Rs14.EOF = True And Rs14.BOF = True Then
            Else
                ' EOF is already False in this branch, so the key is read from the fifteenth
                ' record itself.
                PageEndItem = Rs14.Fields("ARDATEPOSINO").Value
            End If


        Else
            If Rs14.EOF = True And Rs14.BOF = True Then
            Else
                ' At EOF, the code steps back so that PageEndItem holds the key of the last
                ' record. When Rs14 is empty, PageEndItem keeps its previous value.
                Rs14.MovePrevious()
                PageEndItem = Rs14.Fields("ARDATEPOSINO").Value
            End If
            GG = "0"
            FieldValueAdd9()
        End If

        ' The order of the arrays here sets the order of the grid rows, from the first record
        ' reached to the last.
        Dim nzz As Object() = New Object() {RowNullz, RowNullf, RowNulli, RowNullo, RowNulls, RowNullx, RowNully, RowNullas, RowNullby, RowNullde, RowNulldf, RowNulldg, RowNulldh, RowNulldi, RowNulldj}
        Dim nz As String()
        For Each nz In nzz
            ' Each String array goes to the ParamArray Object() parameter of Rows.Add and supplies
            ' one value per column, so the 17 values fill all 17 columns.
            Dgd9.Rows.Add(nz)
        Next

        Dim r0 = Dgd9.Rows(0)
        ' Every one of the fifteen rows gets the same height. For ScrRate 1 this is 10000 / 3 /
        ' 16, about 208.33, which becomes 208 when converted to the integer Height.
        r0.Height = 10000 / 3 * ScrRate / 16
        Dim r1 = Dgd9.Rows(1)
        r1.Height = 10000 / 3 * ScrRate / 16
        Dim r2 = Dgd9.Rows(2)
        r2.Height = 10000 / 3 * ScrRate / 16
        Dim r3 = Dgd9.Rows(3)
        r3.Height = 10000 / 3 * ScrRate / 16
        Dim r4 = Dgd9.Rows(4)
        r4.Height = 10000 / 3 * ScrRate / 16
        Dim r5 = Dgd9.Rows(5)
        r5.Height = 10000 / 3 * ScrRate / 16
        Dim r6 = Dgd9.Rows(6)
        r6.Height = 10000 / 3 * ScrRate / 16
        Dim r7 = Dgd9.Rows(7)
        r7.Height = 10000 / 3 * ScrRate / 16
        Dim r8 = Dgd9.Rows(8)
        r8.Height = 10000 / 3 * ScrRate / 16
        Dim r9 = Dgd9.Rows(9)
        r9.Height = 10000 / 3 * ScrRate / 16
        Dim r10 = Dgd9.Rows(10)
        r10.Height = 10000 / 3 * ScrRate / 16
        Dim r11 = Dgd9.Rows(11)
        r11.Height = 10000 / 3 * ScrRate / 16
        Dim r12 = Dgd9.Rows(12)
        r12.Height = 10000 / 3 * ScrRate / 16
        Dim r13 = Dgd9.Rows(13)
        r13.Height = 10000 / 3 * ScrRate / 16
        Dim r14 = Dgd9.Rows(14)
        r14.Height = 10000 / 3 * ScrRate / 16
        ' Column widths are fitted to every cell only after all rows are added, so the widths
        ' reflect the finished page.
        Dgd9.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
    End Sub

End Class
