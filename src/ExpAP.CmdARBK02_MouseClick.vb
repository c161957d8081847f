' Handles two button clicks on the ExpAP form, and both work through form-level recordsets that
' are opened once and marked open by "Y" flags. CmdARBK02 turns DgdARBK01 to its next page. It
' takes a key from the last row shown, seeks it in Rs34, and builds 15 rows by calling
' FieldValueAdd10 at each record and copying Txt0 to Txt16 into an array, with GG telling it
' whether the cursor is on a real next record. CmdARBK03 reopens Rs36 for the code typed in
' TextARBK01, appends every Rs37 record with that ACCT4 value to Rs36 through Rs37ToRs36, and then
' calls Rs36LastDate.
Imports ADODB
Imports ADOX

Partial Public Class ExpAP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows the next 15-row page of Rs34 records in DgdARBK01. The key comes from the last row of
    ''' the current page, and the grid is rebuilt only if that key is found in Rs34.
    ''' </summary>
    Private Sub CmdARBK02_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CmdARBK02.MouseClick
        ' With an empty grid there is no last row to read a key from, so nothing changes.
        If DgdARBK01.Rows.Count = 0 Then Exit Sub

        ' Row 14 is the last row of a 15-row page, and its cells 0, 1 and 3 form the seek key. If
        ' any of the three is empty there is no key to page from, so the handler leaves before
        ' touching the grid or the recordset.
        If DgdARBK01.Rows(14).Cells(0).Value = "" Or DgdARBK01.Rows(14).Cells(1).Value = "" Or DgdARBK01.Rows(14).Cells(3).Value = "" Then
            MsgBox("無法找到下一頁", MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        DgdARBK01.Visible = True
        ' Seventeen columns are needed because every row added below is a 17-element array, one
        ' value per column. Only columns 0 to 14 get names, so columns 15 and 16 keep their
        ' default names.
        DgdARBK01.ColumnCount = 17
        DgdARBK01.ColumnHeadersVisible = True
        DgdARBK01.AllowUserToAddRows = False
        DgdARBK01.AllowUserToDeleteRows = False
        ' The header takes one sixteenth of the grid height. For example, a grid 480 pixels high
        ' gets a 30-pixel header.
        DgdARBK01.ColumnHeadersHeight = DgdARBK01.Height / 16
        DgdARBK01.Columns(0).Name = "日期加序號"
        DgdARBK01.Columns(1).Name = "科目"
        DgdARBK01.Columns(2).Name = "科目名稱"
        DgdARBK01.Columns(3).Name = "工廠代碼"
        DgdARBK01.Columns(4).Name = "工廠名稱"
        DgdARBK01.Columns(5).Name = "原PI號碼"
        DgdARBK01.Columns(6).Name = "歸屬批次"
        DgdARBK01.Columns(7).Name = "金額或餘額"
        DgdARBK01.Columns(8).Name = "實際收款日"
        DgdARBK01.Columns(9).Name = "預計收款日"
        DgdARBK01.Columns(10).Name = "日期"
        ' Column 7 holds the amount or balance, so it is right-aligned.
        DgdARBK01.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DgdARBK01.Columns(11).Name = "單筆沖轉碼"
        DgdARBK01.Columns(12).Name = "單筆沖轉序"
        DgdARBK01.Columns(13).Name = "聯合沖轉碼"
        DgdARBK01.Columns(14).Name = "聯合沖轉序"

        ' Rs34 is opened only when its flag is not "Y", so one open recordset is reused across
        ' clicks.
        If RsOp34 = "Y" Then
        Else
            OpenRs34()
        End If

        ' Requery rereads Rs34 so the seek sees current data. The index has to be set before Seek,
        ' because Seek searches the active index.
        Rs34.Requery()
        Rs34.Index = "ACCT4"
        ' When Rs34 is empty the seek is skipped, EOF stays true, and the check below exits with
        ' the not-found message.
        If Rs34.BOF And Rs34.EOF Then
        Else
            ' The key values are given in the order cell 1, cell 3, cell 0, which is the column
            ' order the ACCT4 index is expected to use. adSeekFirstEQ places the cursor on the
            ' first exact match, or at EOF when nothing matches.
            Rs34.Seek(New Object() {CStr(DgdARBK01.Rows(14).Cells(1).Value), CStr(DgdARBK01.Rows(14).Cells(3).Value), _
            CStr(DgdARBK01.Rows(14).Cells(0).Value)}, SeekEnum.adSeekFirstEQ)
        End If

        ' The page is cleared only after the seek has read its key from row 14.
        If Rs34.EOF Then
            ' Leaving here keeps the current page, because Rows.Clear has not run yet.
            MsgBox("NOT FOUND, NOT CHANGE !")
            Exit Sub
        End If
        ' From here on the grid is empty until the 15 arrays are added at the end, so any
        ' exception in between leaves it blank.
        DgdARBK01.Rows.Clear()

        ' Just after a successful seek the cursor is on the record that was the last row of the
        ' old page. So row 0 of the new page comes from that same record, and consecutive pages
        ' overlap by one record.
        If Not Rs34.EOF And Not Rs34.BOF Then
            GG = "1"
            FieldValueAdd10()
        Else
            If Rs34.BOF And Rs34.EOF Then
            Else
                Rs34.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd10()
        End If

        ' The text boxes act as the transfer buffer for FieldValueAdd10. Their values must be
        ' copied out before the next FieldValueAdd10 call overwrites them.
        Dim Txta(16) As String
        Txta(0) = Txt0.Text
        Txta(1) = Txt1.Text
        Txta(2) = Txt2.Text
        Txta(3) = Txt3.Text
        Txta(4) = Txt4.Text
        Txta(5) = Txt5.Text
        Txta(6) = Txt6.Text
        Txta(7) = Txt7.Text
        Txta(8) = Txt8.Text
        Txta(9) = Txt9.Text
        Txta(10) = Txt10.Text
        Txta(11) = Txt11.Text
        Txta(12) = Txt12.Text
        Txta(13) = Txt13.Text
        Txta(14) = Txt14.Text
        Txta(15) = Txt15.Text
        Txta(16) = Txt16.Text
        ' BOF and EOF are both true only for an empty recordset, and moving in that state would
        ' fail, so the move is skipped.
        If Rs34.BOF And Rs34.EOF Then
        Else
            Rs34.MoveNext()
        End If

        If Not Rs34.EOF And Not Rs34.BOF Then
            GG = "1"
            FieldValueAdd10()
        Else
            ' On reaching EOF the cursor steps back to the last record and FieldValueAdd10 runs
            ' with GG set to "0". Each later block then does the same: MoveNext reaches EOF again
            ' and MovePrevious returns, so all remaining rows come from the last record with GG
            ' "0". For example, with 3 records from the sought one to the end, rows 0 to 2 use GG
            ' "1" and rows 3 to 14 use GG "0".
            If Rs34.BOF And Rs34.EOF Then
            Else
                Rs34.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd10()
        End If

        ' The second page row is captured here. Each block that follows repeats the same step:
        ' move, fill the text boxes, then copy them.
        Dim Txtb(16) As String
        Txtb(0) = Txt0.Text
        Txtb(1) = Txt1.Text
        Txtb(2) = Txt2.Text
        Txtb(3) = Txt3.Text
        Txtb(4) = Txt4.Text
        Txtb(5) = Txt5.Text
        Txtb(6) = Txt6.Text
        Txtb(7) = Txt7.Text
        Txtb(8) = Txt8.Text
        Txtb(9) = Txt9.Text
        Txtb(10) = Txt10.Text
        Txtb(11) = Txt11.Text
        Txtb(12) = Txt12.Text
        Txtb(13) = Txt13.Text
        Txtb(14) = Txt14.Text
        Txtb(15) = Txt15.Text
        Txtb(16) = Txt16.Text
        If Rs34.BOF And Rs34.EOF Then
        Else
            Rs34.MoveNext()
        End If

        If Not Rs34.EOF And Not Rs34.BOF Then
            GG = "1"
            FieldValueAdd10()
        Else
            If Rs34.BOF And Rs34.EOF Then
            Else
                Rs34.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd10()
        End If

        Dim Txtc(16) As String
        Txtc(0) = Txt0.Text
        Txtc(1) = Txt1.Text
        Txtc(2) = Txt2.Text
        Txtc(3) = Txt3.Text
        Txtc(4) = Txt4.Text
        Txtc(5) = Txt5.Text
        Txtc(6) = Txt6.Text
        Txtc(7) = Txt7.Text
        Txtc(8) = Txt8.Text
        Txtc(9) = Txt9.Text
        Txtc(10) = Txt10.Text
        Txtc(11) = Txt11.Text
        Txtc(12) = Txt12.Text
        Txtc(13) = Txt13.Text
        Txtc(14) = Txt14.Text
        Txtc(15) = Txt15.Text
        Txtc(16) = Txt16.Text
        If Rs34.BOF And Rs34.EOF Then
        Else
            Rs34.MoveNext()
        End If

        If Not Rs34.EOF And Not Rs34.BOF Then
            GG = "1"
            FieldValueAdd10()
        Else
            If Rs34.BOF And Rs34.EOF Then
            Else
                Rs34.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd10()
        End If

        Dim Txtd(16) As String
        Txtd(0) = Txt0.Text
        Txtd(1) = Txt1.Text
        Txtd(2) = Txt2.Text
        Txtd(3) = Txt3.Text
        Txtd(4) = Txt4.Text
        Txtd(5) = Txt5.Text
        Txtd(6) = Txt6.Text
        Txtd(7) = Txt7.Text
        Txtd(8) = Txt8.Text
        Txtd(9) = Txt9.Text
        Txtd(10) = Txt10.Text
        Txtd(11) = Txt11.Text
        Txtd(12) = Txt12.Text
        Txtd(13) = Txt13.Text
        Txtd(14) = Txt14.Text
        Txtd(15) = Txt15.Text
        Txtd(16) = Txt16.Text
        If Rs34.BOF And Rs34.EOF Then
        Else
            Rs34.MoveNext()
        End If

        If Not Rs34.EOF And Not Rs34.BOF Then
            GG = "1"
            FieldValueAdd10()
        Else
            If Rs34.BOF And Rs34.EOF Then
            Else
                Rs34.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd10()
        End If

        Dim Txte(16) As String
        Txte(0) = Txt0.Text
        Txte(1) = Txt1.Text
        Txte(2) = Txt2.Text
        Txte(3) = Txt3.Text
        Txte(4) = Txt4.Text
        Txte(5) = Txt5.Text
        Txte(6) = Txt6.Text
        Txte(7) = Txt7.Text
        Txte(8) = Txt8.Text
        Txte(9) = Txt9.Text
        Txte(10) = Txt10.Text
        Txte(11) = Txt11.Text
        Txte(12) = Txt12.Text
        Txte(13) = Txt13.Text
        Txte(14) = Txt14.Text
        Txte(15) = Txt15.Text
        Txte(16) = Txt16.Text
        If Rs34.BOF And Rs34.EOF Then
        Else
            Rs34.MoveNext()
        End If

        If Not Rs34.EOF And Not Rs34.BOF Then
            GG = "1"
            FieldValueAdd10()
        Else
            If Rs34.BOF And Rs34.EOF Then
            Else
                Rs34.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd10()
        End If

        Dim Txtf(16) As String
        Txtf(0) = Txt0.Text
        Txtf(1) = Txt1.Text
        Txtf(2) = Txt2.Text
        Txtf(3) = Txt3.Text
        Txtf(4) = Txt4.Text
        Txtf(5) = Txt5.Text
        Txtf(6) = Txt6.Text
        Txtf(7) = Txt7.Text
        Txtf(8) = Txt8.Text
        Txtf(9) = Txt9.Text
        Txtf(10) = Txt10.Text
        Txtf(11) = Txt11.Text
        Txtf(12) = Txt12.Text
        Txtf(13) = Txt13.Text
        Txtf(14) = Txt14.Text
        Txtf(15) = Txt15.Text
        Txtf(16) = Txt16.Text
        If Rs34.BOF And Rs34.EOF Then
        Else
            Rs34.MoveNext()
        End If

        If Not Rs34.EOF And Not Rs34.BOF Then
            GG = "1"
            FieldValueAdd10()
        Else
            If Rs34.BOF And Rs34.EOF Then
            Else
                Rs34.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd10()
        End If

        Dim Txtg(16) As String
        Txtg(0) = Txt0.Text
        Txtg(1) = Txt1.Text
        Txtg(2) = Txt2.Text
        Txtg(3) = Txt3.Text
        Txtg(4) = Txt4.Text
        Txtg(5) = Txt5.Text
        Txtg(6) = Txt6.Text
        Txtg(7) = Txt7.Text
        Txtg(8) = Txt8.Text
        Txtg(9) = Txt9.Text
        Txtg(10) = Txt10.Text
        Txtg(11) = Txt11.Text
        Txtg(12) = Txt12.Text
        Txtg(13) = Txt13.Text
        Txtg(14) = Txt14.Text
        Txtg(15) = Txt15.Text
        Txtg(16) = Txt16.Text
        If Rs34.BOF And Rs34.EOF Then
        Else
            Rs34.MoveNext()
        End If

        If Not Rs34.EOF And Not Rs34.BOF Then
            GG = "1"
            FieldValueAdd10()
        Else
            If Rs34.BOF And Rs34.EOF Then
            Else
                Rs34.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd10()
        End If

        ' This array becomes row 7, the middle of the page. The cursor has moved forward seven
        ' times, or has stopped at the last record.
        Dim Txth(16) As String
        Txth(0) = Txt0.Text
        Txth(1) = Txt1.Text
        Txth(2) = Txt2.Text
        Txth(3) = Txt3.Text
        Txth(4) = Txt4.Text
        Txth(5) = Txt5.Text
        Txth(6) = Txt6.Text
        Txth(7) = Txt7.Text
        Txth(8) = Txt8.Text
        Txth(9) = Txt9.Text
        Txth(10) = Txt10.Text
        Txth(11) = Txt11.Text
        Txth(12) = Txt12.Text
        Txth(13) = Txt13.Text
        Txth(14) = Txt14.Text
        Txth(15) = Txt15.Text
        Txth(16) = Txt16.Text
        If Rs34.BOF And Rs34.EOF Then
        Else
            Rs34.MoveNext()
        End If

        If Not Rs34.EOF And Not Rs34.BOF Then
            GG = "1"
            FieldValueAdd10()
        Else
            If Rs34.BOF And Rs34.EOF Then
            Else
                Rs34.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd10()
        End If

        Dim Txti(16) As String
        Txti(0) = Txt0.Text
        Txti(1) = Txt1.Text
        Txti(2) = Txt2.Text
        Txti(3) = Txt3.Text
        Txti(4) = Txt4.Text
        Txti(5) = Txt5.Text
        Txti(6) = Txt6.Text
        Txti(7) = Txt7.Text
        Txti(8) = Txt8.Text
        Txti(9) = Txt9.Text
        Txti(10) = Txt10.Text
        Txti(11) = Txt11.Text
        Txti(12) = Txt12.Text
        Txti(13) = Txt13.Text
        Txti(14) = Txt14.Text
        Txti(15) = Txt15.Text
        Txti(16) = Txt16.Text
        If Rs34.BOF And Rs34.EOF Then
        Else
            Rs34.MoveNext()
        End If

        If Not Rs34.EOF And Not Rs34.BOF Then
            GG = "1"
            FieldValueAdd10()
        Else
            If Rs34.BOF And Rs34.EOF Then
            Else
                Rs34.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd10()
        End If

        Dim Txtj(16) As String
        Txtj(0) = Txt0.Text
        Txtj(1) = Txt1.Text
        Txtj(2) = Txt2.Text
        Txtj(3) = Txt3.Text
        Txtj(4) = Txt4.Text
        Txtj(5) = Txt5.Text
        Txtj(6) = Txt6.Text
        Txtj(7) = Txt7.Text
        Txtj(8) = Txt8.Text
        Txtj(9) = Txt9.Text
        Txtj(10) = Txt10.Text
        Txtj(11) = Txt11.Text
        Txtj(12) = Txt12.Text
        Txtj(13) = Txt13.Text
        Txtj(14) = Txt14.Text
        Txtj(15) = Txt15.Text
        Txtj(16) = Txt16.Text
        If Rs34.BOF And Rs34.EOF Then
        Else
            Rs34.MoveNext()
        End If

        If Not Rs34.EOF And Not Rs34.BOF Then
            GG = "1"
            FieldValueAdd10()
        Else
            If Rs34.BOF And Rs34.EOF Then
            Else
                Rs34.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd10()
        End If

        Dim Txtk(16) As String
        Txtk(0) = Txt0.Text
        Txtk(1) = Txt1.Text
        Txtk(2) = Txt2.Text
        Txtk(3) = Txt3.Text
        Txtk(4) = Txt4.Text
        Txtk(5) = Txt5.Text
        Txtk(6) = Txt6.Text
        Txtk(7) = Txt7.Text
        Txtk(8) = Txt8.Text
        Txtk(9) = Txt9.Text
        Txtk(10) = Txt10.Text
        Txtk(11) = Txt11.Text
        Txtk(12) = Txt12.Text
        Txtk(13) = Txt13.Text
        Txtk(14) = Txt14.Text
        Txtk(15) = Txt15.Text
        Txtk(16) = Txt16.Text
        If Rs34.BOF And Rs34.EOF Then
        Else
            Rs34.MoveNext()
        End If

        If Not Rs34.EOF And Not Rs34.BOF Then
            GG = "1"
            FieldValueAdd10()
        Else
            If Rs34.BOF And Rs34.EOF Then
            Else
                Rs34.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd10()
        End If

        ' The pattern continues unchanged through the Txtl, Txtm and Txtn arrays, which become
        ' rows 11 to 13.
        Dim Txtl(16) As String
        Txtl(0) = Txt0.Text
        Txtl(1) = Txt1.Text
        Txtl(2) = Txt2.Text
        Txtl(3) = Txt3.Text
        Txtl(4) = Txt4.Text
        Txtl(5) = Txt5.Text
        Txtl(6) = Txt6.Text
        Txtl(7) = Txt7.Text
        Txtl(8) = Txt8.Text
        Txtl(9) = Txt9.Text
        Txtl(10) = Txt10.Text
        Txtl(11) = Txt11.Text
        Txtl(12) = Txt12.Text
        Txtl(13) = Txt13.Text
        Txtl(14) = Txt14.Text
        Txtl(15) = Txt15.Text
        Txtl(16) = Txt16.Text
        If Rs34.BOF And Rs34.EOF Then
        Else
            Rs34.MoveNext()
        End If

        If Not Rs34.EOF And Not Rs34.BOF Then
            GG = "1"
            FieldValueAdd10()
        Else
            If Rs34.BOF And Rs34.EOF Then
            Else
                Rs34.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd10()
        End If

        Dim Txtm(16) As String
        Txtm(0) = Txt0.Text
        Txtm(1) = Txt1.Text
        Txtm(2) = Txt2.Text
        Txtm(3) = Txt3.Text
        Txtm(4) = Txt4.Text
        Txtm(5) = Txt5.Text
        Txtm(6) = Txt6.Text
        Txtm(7) = Txt7.Text
        Txtm(8) = Txt8.Text
        Txtm(9) = Txt9.Text
        Txtm(10) = Txt10.Text
        Txtm(11) = Txt11.Text
        Txtm(12) = Txt12.Text
        Txtm(13) = Txt13.Text
        Txtm(14) = Txt14.Text
        Txtm(15) = Txt15.Text
        Txtm(16) = Txt16.Text
        If Rs34.BOF And Rs34.EOF Then
        Else
            Rs34.MoveNext()
        End If

        If Not Rs34.EOF And Not Rs34.BOF Then
            GG = "1"
            FieldValueAdd10()
        Else
            If Rs34.BOF And Rs34.EOF Then
            Else
                Rs34.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd10()
        End If

        Dim Txtn(16) As String
        Txtn(0) = Txt0.Text
        Txtn(1) = Txt1.Text
        Txtn(2) = Txt2.Text
        Txtn(3) = Txt3.Text
        Txtn(4) = Txt4.Text
        Txtn(5) = Txt5.Text
        Txtn(6) = Txt6.Text
        Txtn(7) = Txt7.Text
        Txtn(8) = Txt8.Text
        Txtn(9) = Txt9.Text
        Txtn(10) = Txt10.Text
        Txtn(11) = Txt11.Text
        Txtn(12) = Txt12.Text
        Txtn(13) = Txt13.Text
        Txtn(14) = Txt14.Text
        Txtn(15) = Txt15.Text
        Txtn(16) = Txt16.Text
        If Rs34.BOF And Rs34.EOF Then
        Else
            Rs34.MoveNext()
        End If

        If Not Rs34.EOF And Not Rs34.BOF Then
            GG = "1"
            FieldValueAdd10()
        Else
            If Rs34.BOF And Rs34.EOF Then
            Else
                Rs34.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd10()
        End If

        Dim Txto(16) As String
        Txto(0) = Txt0.Text
        Txto(1) = Txt1.Text
        Txto(2) = Txt2.Text
        Txto(3) = Txt3.Text
        Txto(4) = Txt4.Text
        Txto(5) = Txt5.Text
        Txto(6) = Txt6.Text
        Txto(7) = Txt7.Text
        Txto(8) = Txt8.Text
        Txto(9) = Txt9.Text
        Txto(10) = Txt10.Text
        Txto(11) = Txt11.Text
        Txto(12) = Txt12.Text
        Txto(13) = Txt13.Text
        Txto(14) = Txt14.Text
        Txto(15) = Txt15.Text
        Txto(16) = Txt16.Text
        If Rs34.BOF And Rs34.EOF Then
        Else
            Rs34.MoveNext()
        End If

        ' The fifteenth and final block also records PageEndItem from the ARDATEPOSINO field of
        ' the record that row 14 came from.
        If Not Rs34.EOF And Not Rs34.BOF Then
            GG = "1"
            FieldValueAdd10()
            If Rs34.BOF And Rs34.EOF Then
            Else
                ' The value is read after FieldValueAdd10, from the record at the cursor, which is
                ' the one just used for row 14.
                PageEndItem = Rs34.Fields("ARDATEPOSINO").Value
            End If
        Else
            If Rs34.BOF And Rs34.EOF Then
            Else
                ' When the end of the recordset was passed, PageEndItem is taken from the last
                ' record, the same record that the GG "0" call then uses.
                Rs34.MovePrevious()
                PageEndItem = Rs34.Fields("ARDATEPOSINO").Value
            End If
            GG = "0"
            FieldValueAdd10()
        End If

        Dim Txtz() As Object

        ' The order of this array is the row order, so Txta becomes row 0 and Txto becomes row 14.
        Txtz = {Txta, Txtb, Txtc, Txtd, Txte, Txtf, Txtg, Txth, Txti, Txtj, Txtk, Txtl, Txtm, Txtn, Txto}

        Dim i As String()

        For Each i In Txtz
            ' Rows.Add takes a ParamArray of Object, so each String array is passed as that array
            ' and spread across the 17 columns, one element per cell.
            DgdARBK01.Rows.Add(i)
        Next

        With DgdARBK01
            ' Every one of the 15 rows gets the same height. Height is an Integer, so the result
            ' is rounded. For example, when ScrRate is 1 the value is 3333.33 / 16, about 208.33,
            ' and the row height becomes 208.
            .Rows(0).Height = 3333.3333333333335 * ScrRate / 16
            .Rows(1).Height = 3333.3333333333335 * ScrRate / 16
            .Rows(2).Height = 3333.3333333333335 * ScrRate / 16
            .Rows(3).Height = 3333.3333333333335 * ScrRate / 16
            .Rows(4).Height = 3333.3333333333335 * ScrRate / 16
            .Rows(5).Height = 3333.3333333333335 * ScrRate / 16
            .Rows(6).Height = 3333.3333333333335 * ScrRate / 16
            .Rows(7).Height = 3333.3333333333335 * ScrRate / 16
            .Rows(8).Height = 3333.3333333333335 * ScrRate / 16
            .Rows(9).Height = 3333.3333333333335 * ScrRate / 16
            .Rows(10).Height = 3333.3333333333335 * ScrRate / 16
            .Rows(11).Height = 3333.3333333333335 * ScrRate / 16
            .Rows(12).Height = 3333.3333333333335 * ScrRate / 16
            .Rows(13).Height = 3333.3333333333335 * ScrRate / 16
            .Rows(14).Height = 3333.3333333333335 * ScrRate / 16
        End With
        ' Column widths are sized to fit the new cell contents once all rows are in place.
        DgdARBK01.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
    End Sub

    ''' <summary>
    ''' Copies the Rs37 records whose ACCT4 equals the code in TextARBK01 into Rs36, then calls
    ''' Rs36LastDate.
    ''' </summary>
    Private Sub CmdARBK03_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CmdARBK03.MouseClick
        ' Rs37 is opened only when its flag is not "Y", so the same recordset is reused across
        ' clicks.
        If RsOp37 = "Y" Then
        Else
            OpenRs37()
        End If

        If RsOp36 = "Y" Then
            ' Only a completely empty box is rejected, and it is tested before Trim, so a box of
            ' spaces passes and becomes an empty code. An empty box shows a message and leaves
            ' without copying anything.
            If TextARBK01.Text = "" Then
                MsgBox("銀行代碼為空白")
                Exit Sub
            Else
                ' An already open Rs36 and its connection are closed, and the flag is reset to "N"
                ' before reopening. This keeps the flag in line with the closed state if OpenRs36
                ' fails.
                Rs36.Close()
                Conn36.Close()
                RsOp36 = "N"
                ' The trimmed code is stored before OpenRs36 runs, on both branches, and it is
                ' also the key for the Rs37 seek below.
                MAdoOdrAcntAPJANCACCT4 = Trim(TextARBK01.Text)
                OpenRs36()
            End If
        Else
            If TextARBK01.Text = "" Then
                MsgBox("銀行代碼為空白")
                Exit Sub
            Else
                MAdoOdrAcntAPJANCACCT4 = Trim(TextARBK01.Text)
                OpenRs36()
            End If
        End If

        ' Requery rereads Rs37, and the ACCT4 index must be active before Seek can use it.
        Rs37.Requery()
        Rs37.Index = "ACCT4"
        If Rs37.EOF And Rs37.BOF Then
            ' With no records in Rs37 nothing is copied, and execution continues to Rs36LastDate.
            MsgBox("DgdARBK01 Rs37沒有任何一筆11")
        Else
            ' The seek is done on the single trimmed code. adSeekFirstEQ lands on the first
            ' matching record in index order, or at EOF when there is no match.
            Rs37.Seek(MAdoOdrAcntAPJANCACCT4, SeekEnum.adSeekFirstEQ)

            If Rs37.EOF Then
                MsgBox("Rs37沒有任何一筆11沒有該代碼紀錄")
            Else
                ' The code is kept so that the loop can compare each record against it.
                OMAdoOdrAcntAP17ACCT4 = MAdoOdrAcntAPJANCACCT4

                KeyDo = ""
                ' Because the index is ACCT4, records sharing the code sit next to each other. The
                ' loop walks forward from the first match and stops at the first record with a
                ' different code, or at EOF.
                Do Until KeyDo = "N"
                    If OMAdoOdrAcntAP17ACCT4 = Rs37.Fields("ACCT4").Value Then
                        ' Each new Rs36 record starts with its fields pre-set: type 202, which is
                        ' ADO's adVarWChar, gets an empty string and every other type gets 0.
                        ' Rs37ToRs36 then fills in the values it copies.
                        Rs36.AddNew()
                        For i As Integer = 0 To Rs36.Fields.Count - 1
                            If Rs36.Fields(i).Type = 202 Then
                                Rs36.Fields(i).Value = ""
                            Else
                                Rs36.Fields(i).Value = 0
                            End If
                        Next
                        Rs37ToRs36()
                        KeyDo = ""
                        ' The move is skipped only for an empty recordset. This state cannot occur
                        ' here, because the seek found a record.
                        If Rs37.EOF And Rs37.BOF Then
                        Else
                            Rs37.MoveNext()
                        End If
                        ' Passing the last Rs37 record ends the copy.
                        If Rs37.EOF Then
                            KeyDo = "N"
                            Exit Do
                        End If
                    Else
                        ' A record with a different code ends the loop at once, whether or not it
                        ' is at EOF, and that record is not copied.
                        If Rs37.EOF Then
                            KeyDo = "N"
                            Exit Do
                        End If
                        KeyDo = "N"
                        Exit Do
                    End If
                Loop
            End If
        End If
        ' This runs on every path past the bank code check, including an empty Rs37 and a code
        ' that was not found.
        Rs36LastDate()
    End Sub

End Class
