' Handles a click on Cmd1001 by refilling grid Dgd10 with the 15 Rs34 records that come before the
' grid's current first row. It reads the key of that first row from the grid, seeks it in Rs34 on
' index ACCT4, and steps the cursor back up to 15 records. It then walks forward 15 times. Each
' time it sets GG, calls FieldValueAdd10, and copies Txt0 through Txt16 into one row array. The
' Rs34 cursor position, GG, DD and PageEndItem are form-level state that this handler reads or
' changes.
Option Strict Off
Option Explicit On
Imports ADODB
Partial Public Class ExpAP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each FieldValueAdd10 call must come before its textbox snapshot. Each snapshot must be taken
    ''' before the next cursor move, or a row would pick up the wrong record's values.
    ''' </summary>
    Private Sub Cmd1001_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Cmd1001.MouseClick
        ' Stops before Rows(0) is read, since indexing an empty row collection would throw.
        If Dgd10.Rows.Count = 0 Then Exit Sub

        ' The seek key comes from row 0's columns 1, 3 and 0. If any of them is blank, no start
        ' point can be found.
        If Dgd10.Rows(0).Cells(0).Value = "" Or Dgd10.Rows(0).Cells(1).Value = "" Or Dgd10.Rows(0).Cells(3).Value = "" Then
            MsgBox("無法找到上一頁")
            Exit Sub
        End If

        ' Requery refreshes Rs34 so the seek works against current data rather than an older
        ' fetch.
        Rs34.Requery()
        ' Seek uses whichever index is current, so ACCT4 must be selected before the Seek call.
        Rs34.Index = "ACCT4"
        ' On an empty recordset the seek is skipped. EOF is already true then, so control goes to
        ' the not-found branch.
        If Rs34.BOF And Rs34.EOF Then
        Else
            ' The key parts are ordered subject (cell 1), factory code (cell 3), then
            ' date-plus-sequence (cell 0), following the columns of ACCT4. adSeekFirstEQ lands on
            ' the first equal match. With no match the cursor goes to EOF.
            Rs34.Seek(New Object() {CStr(Dgd10.Rows(0).Cells(1).Value), CStr(Dgd10.Rows(0).Cells(3).Value), CStr(Dgd10.Rows(0).Cells(0).Value)}, SeekEnum.adSeekFirstEQ)
        End If

        ' When the seek finds a match, DD counts backward steps. It starts at 1 and the loop runs
        ' while DD is at most 15, so at most 15 MovePrevious calls succeed.
        If Not Rs34.EOF Then
            DD = 1
            While DD <= 15
                Rs34.MovePrevious()
                ' On reaching BOF the cursor steps forward onto the first record and DD jumps to
                ' 16 to end the loop. For example, if only 4 records come before the match, the
                ' page starts at the very first record.
                If Not Rs34.BOF Then DD = DD + 1 Else Rs34.MoveNext() : DD = 16 : Exit While
            End While
        Else
            ' Execution stops here, so the grid keeps the current page.
            MsgBox("NOT FOUND, NOT CHANGE !")
            Exit Sub
        End If

        ' The old rows are cleared only after the new start point is known. On a not-found key the
        ' grid is left as it was.
        Dgd10.Rows.Clear()
        Dgd10.Visible = True

        ' There are 17 columns to match the 17 textbox values in each row array, although only
        ' columns 0 to 14 get names.
        Dgd10.ColumnCount = 17
        Dgd10.ColumnHeadersVisible = True

        Dgd10.AllowUserToAddRows = False
        Dgd10.AllowUserToDeleteRows = False

        ' The header takes a sixteenth of the grid height. For example, a 480-pixel grid gets a
        ' 30-pixel header.
        Dgd10.ColumnHeadersHeight = Dgd10.Height / 16

        Dgd10.Columns(0).Name = "日期加序號"
        Dgd10.Columns(1).Name = "科目"
        Dgd10.Columns(2).Name = "科目名稱"
        Dgd10.Columns(3).Name = "工廠代碼"
        Dgd10.Columns(4).Name = "工廠名稱"
        Dgd10.Columns(5).Name = "原PI號碼"
        Dgd10.Columns(6).Name = "歸屬批次"
        Dgd10.Columns(7).Name = "金額或餘額"
        Dgd10.Columns(8).Name = "實際收款日"
        Dgd10.Columns(9).Name = "預計收款日"
        Dgd10.Columns(10).Name = "日期"
        Dgd10.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Dgd10.Columns(11).Name = "單筆沖轉碼"
        Dgd10.Columns(12).Name = "單筆沖轉序"
        Dgd10.Columns(13).Name = "聯合沖轉碼"
        Dgd10.Columns(14).Name = "聯合沖轉序"

        ' OpenRs34 is called only when RsOp34 is not "Y".
        If RsOp34 = "Y" Then Else Call OpenRs34()

        ' GG is "1" when the cursor sits on a record. It is "0" when the cursor had run past
        ' either end and was moved back one step.
        If Not Rs34.EOF And Not Rs34.BOF Then
            GG = "1"
            Call FieldValueAdd10()
        Else
            ' The MovePrevious is skipped when the recordset is empty, because there is no record
            ' to step back to.
            If Rs34.BOF And Rs34.EOF Then Else Rs34.MovePrevious()
            GG = "0"
            Call FieldValueAdd10()
        End If

        ' Each snapshot copies the textbox texts into a new array, so later FieldValueAdd10 calls
        ' do not change rows already captured.
        Dim Byt1 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        ' Each later block advances one record first. Past the last record, MoveNext yields EOF,
        ' so the else branch steps back onto the last record and sets GG to "0". Every remaining
        ' row is then filled with GG "0" after the same back step.
        If Rs34.BOF And Rs34.EOF Then Else Rs34.MoveNext()
        If Not Rs34.EOF And Not Rs34.BOF Then
            GG = "1"
            Call FieldValueAdd10()
        Else
            If Rs34.BOF And Rs34.EOF Then Else Rs34.MovePrevious()
            GG = "0"
            Call FieldValueAdd10()
        End If

        Dim Byt2 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.BOF And Rs34.EOF Then Else Rs34.MoveNext()
        If Not Rs34.EOF And Not Rs34.BOF Then
            GG = "1"
            Call FieldValueAdd10()
        Else
            If Rs34.BOF And Rs34.EOF Then Else Rs34.MovePrevious()
            GG = "0"
            Call FieldValueAdd10()
        End If

        Dim Byt3 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.BOF And Rs34.EOF Then Else Rs34.MoveNext()
        If Not Rs34.EOF And Not Rs34.BOF Then
            GG = "1"
            Call FieldValueAdd10()
        Else
            If Rs34.BOF And Rs34.EOF Then Else Rs34.MovePrevious()
            GG = "0"
            Call FieldValueAdd10()
        End If

        Dim Byt4 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.BOF And Rs34.EOF Then Else Rs34.MoveNext()
        If Not Rs34.EOF And Not Rs34.BOF Then
            GG = "1"
            Call FieldValueAdd10()
        Else
            If Rs34.BOF And Rs34.EOF Then Else Rs34.MovePrevious()
            GG = "0"
            Call FieldValueAdd10()
        End If

        Dim Byt5 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.BOF And Rs34.EOF Then Else Rs34.MoveNext()
        If Not Rs34.EOF And Not Rs34.BOF Then
            GG = "1"
            Call FieldValueAdd10()
        Else
            If Rs34.BOF And Rs34.EOF Then Else Rs34.MovePrevious()
            GG = "0"
            Call FieldValueAdd10()
        End If

        Dim Byt6 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.BOF And Rs34.EOF Then Else Rs34.MoveNext()
        If Not Rs34.EOF And Not Rs34.BOF Then
            GG = "1"
            Call FieldValueAdd10()
        Else
            If Rs34.BOF And Rs34.EOF Then Else Rs34.MovePrevious()
            GG = "0"
            Call FieldValueAdd10()
        End If

        Dim Byt7 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.BOF And Rs34.EOF Then Else Rs34.MoveNext()
        If Not Rs34.EOF And Not Rs34.BOF Then
            GG = "1"
            Call FieldValueAdd10()
        Else
            If Rs34.BOF And Rs34.EOF Then Else Rs34.MovePrevious()
            GG = "0"
            Call FieldValueAdd10()
        End If

        Dim Byt8 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.BOF And Rs34.EOF Then Else Rs34.MoveNext()
        If Not Rs34.EOF And Not Rs34.BOF Then
            GG = "1"
            Call FieldValueAdd10()
        Else
            If Rs34.BOF And Rs34.EOF Then Else Rs34.MovePrevious()
            GG = "0"
            Call FieldValueAdd10()
        End If

        Dim Byt9 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.BOF And Rs34.EOF Then Else Rs34.MoveNext()
        If Not Rs34.EOF And Not Rs34.BOF Then
            GG = "1"
            Call FieldValueAdd10()
        Else
            If Rs34.BOF And Rs34.EOF Then Else Rs34.MovePrevious()
            GG = "0"
            Call FieldValueAdd10()
        End If

        Dim Byt10 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.BOF And Rs34.EOF Then Else Rs34.MoveNext()
        If Not Rs34.EOF And Not Rs34.BOF Then
            GG = "1"
            Call FieldValueAdd10()
        Else
            If Rs34.BOF And Rs34.EOF Then Else Rs34.MovePrevious()
            GG = "0"
            Call FieldValueAdd10()
        End If

        Dim Byt11 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.BOF And Rs34.EOF Then Else Rs34.MoveNext()
        If Not Rs34.EOF And Not Rs34.BOF Then
            GG = "1"
            Call FieldValueAdd10()
        Else
            If Rs34.BOF And Rs34.EOF Then Else Rs34.MovePrevious()
            GG = "0"
            Call FieldValueAdd10()
        End If

        Dim Byt12 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.BOF And Rs34.EOF Then Else Rs34.MoveNext()
        If Not Rs34.EOF And Not Rs34.BOF Then
            GG = "1"
            Call FieldValueAdd10()
        Else
            If Rs34.BOF And Rs34.EOF Then Else Rs34.MovePrevious()
            GG = "0"
            Call FieldValueAdd10()
        End If

        Dim Byt13 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.BOF And Rs34.EOF Then Else Rs34.MoveNext()
        If Not Rs34.EOF And Not Rs34.BOF Then
            GG = "1"
            Call FieldValueAdd10()
        Else
            If Rs34.BOF And Rs34.EOF Then Else Rs34.MovePrevious()
            GG = "0"
            Call FieldValueAdd10()
        End If

        Dim Byt14 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.BOF And Rs34.EOF Then Else Rs34.MoveNext()
        If Not Rs34.EOF And Not Rs34.BOF Then
            GG = "1"
            Call FieldValueAdd10()
        Else
            If Rs34.BOF And Rs34.EOF Then Else Rs34.MovePrevious()
            GG = "0"
            Call FieldValueAdd10()
        End If

        Dim Byt15 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.BOF And Rs34.EOF Then Else Rs34.MoveNext()
        If Not Rs34.EOF And Not Rs34.BOF Then
            GG = "1"
            Call FieldValueAdd10()
            ' PageEndItem keeps the ARDATEPOSINO value of the record under the cursor after the
            ' fifteenth row is filled.
            If Rs34.BOF And Rs34.EOF Then Else PageEndItem = Rs34.Fields("ARDATEPOSINO").Value
        Else
            ' In this single-line If, both statements after Else run together. Past the end,
            ' PageEndItem therefore takes the key of the last record after the back step.
            If Rs34.BOF And Rs34.EOF Then Else Rs34.MovePrevious() : PageEndItem = Rs34.Fields("ARDATEPOSINO").Value
            GG = "0"
            Call FieldValueAdd10()
        End If

        ' An upper bound of 14 gives 15 slots, one for each snapshot Byt1 to Byt15, in cursor
        ' order.
        Dim InfoArray25 As Object() = New String(14)() {Byt1, Byt2, Byt3, Byt4, Byt5, Byt6, Byt7, Byt8, Byt9, Byt10, Byt11, Byt12, Byt13, Byt14, Byt15}

        ' Each row array holds 17 strings, one per column set above.
        For Each rowArray25 As String() In InfoArray25
            Dgd10.Rows.Add(rowArray25)
        Next

        ' Every row gets the same height. For example, with ScrRate of 1 the value is 10000 / 3 /
        ' 16 ≈ 208.33, which Height stores as 208. All 15 rows exist at this point because exactly
        ' 15 arrays were added.
        Dgd10.Rows(0).Height = 10000 / 3 * ScrRate / 16
        Dgd10.Rows(1).Height = 10000 / 3 * ScrRate / 16
        Dgd10.Rows(2).Height = 10000 / 3 * ScrRate / 16
        Dgd10.Rows(3).Height = 10000 / 3 * ScrRate / 16
        Dgd10.Rows(4).Height = 10000 / 3 * ScrRate / 16
        Dgd10.Rows(5).Height = 10000 / 3 * ScrRate / 16
        Dgd10.Rows(6).Height = 10000 / 3 * ScrRate / 16
        Dgd10.Rows(7).Height = 10000 / 3 * ScrRate / 16
        Dgd10.Rows(8).Height = 10000 / 3 * ScrRate / 16
        Dgd10.Rows(9).Height = 10000 / 3 * ScrRate / 16
        Dgd10.Rows(10).Height = 10000 / 3 * ScrRate / 16
        Dgd10.Rows(11).Height = 10000 / 3 * ScrRate / 16
        Dgd10.Rows(12).Height = 10000 / 3 * ScrRate / 16
        Dgd10.Rows(13).Height = 10000 / 3 * ScrRate / 16
        Dgd10.Rows(14).Height = 10000 / 3 * ScrRate / 16

        ' Columns are sized to fit every cell's content, headers included, after all rows are
        ' present.
        Dgd10.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
    End Sub

End Class
