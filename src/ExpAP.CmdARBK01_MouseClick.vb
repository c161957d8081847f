' Handles a click on CmdARBK01 by paging the DgdARBK01 grid back one screen of records from Rs34.
' The key of the grid's current first row is sought in Rs34 through the ACCT4 index. The cursor is
' then walked back up to 15 records, and 15 consecutive positions are read one at a time. For each
' read, GG is set to "1" when the cursor sits on a record and "0" otherwise, FieldValueAdd10 is
' called, and Txt0 through Txt16 are copied into a row array. The grid always ends with exactly 15
' rows, and PageEndItem holds ARDATEPOSINO of the record behind the last row.
Option Strict Off
Option Explicit On

Partial Public Class ExpAP
    Inherits System.Windows.Forms.Form

    Private Sub CmdARBK01_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CmdARBK01.MouseClick
        ' With no rows there is no first key to seek from, so the click does nothing.
        If DgdARBK01.Rows.Count = 0 Then
            Exit Sub
        End If
        ' Under Option Strict Off these comparisons are late bound, so a cell holding Nothing also
        ' equals "". A first row missing any of the three key values stops the paging with a
        ' message. Or evaluates all three tests, and none of them has side effects.
        If DgdARBK01.Rows(0).Cells(0).Value = "" Or DgdARBK01.Rows(0).Cells(1).Value = "" Or DgdARBK01.Rows(0).Cells(3).Value = "" Then
            MsgBox("無法找到上一頁")
            Exit Sub
        End If

        ' Requery refreshes Rs34 before the lookup. The index must be set before Seek, because
        ' Seek searches on the current index.
        Rs34.Requery()
        Rs34.Index = "ACCT4"

        ' Seek is skipped on an empty recordset. BOF and EOF then both stay true, the message
        ' below is shown, and the grid is left as it was.
        If Rs34.BOF And Rs34.EOF Then
        Else
            ' Key values are passed as column 1, then column 3, then column 0, so this order has
            ' to match the key fields of ACCT4. With adSeekFirstEQ the cursor lands on the first
            ' match, or at EOF when there is none.
            Rs34.Seek(New Object() {CStr(DgdARBK01.Rows(0).Cells(1).Value), CStr(DgdARBK01.Rows(0).Cells(3).Value), CStr(DgdARBK01.Rows(0).Cells(0).Value)}, ADODB.SeekEnum.adSeekFirstEQ)
        End If
        ' A key that is not found leaves the grid unchanged.
        If Rs34.EOF Then
            MsgBox("NOT FOUND, NOT CHANGE !")
            Exit Sub
        Else
            ' Walks back at most 15 records so the new page ends just before the old first row.
            ' For example, from record 30 the cursor reaches record 15, and the page shows records
            ' 15 to 29. If BOF comes first, MoveNext returns to the first record. For example,
            ' from record 8 seven moves succeed and the eighth hits BOF. The cursor then returns
            ' to record 1, and the page shows records 1 to 15, overlapping the old page.
            DD = 1
            Do While DD <= 15
                Rs34.MovePrevious()
                If Not Rs34.BOF Then
                    DD = DD + 1
                Else
                    Rs34.MoveNext()
                    DD = 16
                    Exit Do
                End If
            Loop
        End If
        ' The grid is rebuilt from scratch with 17 columns. Columns 0 to 14 get headings here,
        ' while columns 15 and 16 get no name.
        DgdARBK01.Rows.Clear()
        DgdARBK01.Visible = True
        DgdARBK01.ColumnCount = 17
        DgdARBK01.ColumnHeadersVisible = True
        DgdARBK01.AllowUserToAddRows = False ' 設定不可新增行
        DgdARBK01.AllowUserToDeleteRows = False
        ' The height is split into 16 equal parts: one for the header and one for each of the 15
        ' data rows. Option Strict Off lets the Double quotient be rounded into the Integer
        ' property.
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
        DgdARBK01.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DgdARBK01.Columns(11).Name = "單筆沖轉碼"
        DgdARBK01.Columns(12).Name = "單筆沖轉序"
        DgdARBK01.Columns(13).Name = "聯合沖轉碼"
        DgdARBK01.Columns(14).Name = "聯合沖轉序"

        ' Rs34 is only opened again when RsOp34 is not "Y". This comes after the Seek and
        ' walk-back, so the reads below rely on the cursor still being where the walk-back left
        ' it.
        If RsOp34 = "Y" Then ' <<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<< open
        Else
            OpenRs34()
        End If

        ' First of 15 identical read blocks. On a record, GG is "1" and the row comes from that
        ' record. At EOF the cursor steps back to the last record and GG is "0", so
        ' FieldValueAdd10 runs against the last record again with that flag. When Rs34 is empty,
        ' no move is made at all.
        If Not Rs34.EOf And Not Rs34.BOf Then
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

        ' The Txt controls are copied right after FieldValueAdd10 and before the cursor moves, so
        ' each array is a snapshot of one cursor position.
        Dim RowData0 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' MoveNext is skipped only for an empty recordset. Once the last record has been passed,
        ' each later block moves to EOF and back again. All remaining rows therefore repeat the
        ' last record's position with GG "0". For example, with 4 records left from the start,
        ' rows 0 to 3 use GG "1" and rows 4 to 14 use GG "0".
        If Rs34.BOF And Rs34.EOF Then
        Else
            Rs34.MoveNext()
        End If
        If Not Rs34.EOf And Not Rs34.BOf Then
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

        ' Same pattern as RowData0; only the target array changes from block to block.
        Dim RowData1 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs34.BOF And Rs34.EOF Then
        Else
            Rs34.MoveNext()
        End If
        If Not Rs34.EOf And Not Rs34.BOf Then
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

        Dim RowData2 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs34.BOF And Rs34.EOF Then
        Else
            Rs34.MoveNext()
        End If
        If Not Rs34.EOf And Not Rs34.BOf Then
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

        Dim RowData3 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs34.BOF And Rs34.EOF Then
        Else
            Rs34.MoveNext()
        End If
        If Not Rs34.EOf And Not Rs34.BOf Then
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

        Dim RowData4 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs34.BOF And Rs34.EOF Then
        Else
            Rs34.MoveNext()
        End If
        If Not Rs34.EOf And Not Rs34.BOf Then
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

        Dim RowData5 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs34.BOF And Rs34.EOF Then
        Else
            Rs34.MoveNext()
        End If
        If Not Rs34.EOf And Not Rs34.BOf Then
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

        Dim RowData6 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs34.BOF And Rs34.EOF Then
        Else
            Rs34.MoveNext()
        End If
        If Not Rs34.EOf And Not Rs34.BOf Then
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

        Dim RowData7 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs34.BOF And Rs34.EOF Then
        Else
            Rs34.MoveNext()
        End If
        If Not Rs34.EOf And Not Rs34.BOf Then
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

        Dim RowData8 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs34.BOF And Rs34.EOF Then
        Else
            Rs34.MoveNext()
        End If
        If Not Rs34.EOf And Not Rs34.BOf Then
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

        Dim RowData9 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs34.BOF And Rs34.EOF Then
        Else
            Rs34.MoveNext()
        End If
        If Not Rs34.EOf And Not Rs34.BOf Then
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

        Dim RowData10 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs34.BOF And Rs34.EOF Then
        Else
            Rs34.MoveNext()
        End If
        If Not Rs34.EOf And Not Rs34.BOf Then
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

        Dim RowData11 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs34.BOF And Rs34.EOF Then
        Else
            Rs34.MoveNext()
        End If
        If Not Rs34.EOf And Not Rs34.BOf Then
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

        Dim RowData12 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs34.BOF And Rs34.EOF Then
        Else
            Rs34.MoveNext()
        End If
        If Not Rs34.EOf And Not Rs34.BOf Then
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

        Dim RowData13 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs34.BOF And Rs34.EOF Then
        Else
            Rs34.MoveNext()
        End If
        If Not Rs34.EOf And Not Rs34.BOf Then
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

        Dim RowData14 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs34.BOF And Rs34.EOF Then
        Else
            Rs34.MoveNext()
        End If
        ' The final block also sets PageEndItem. Its value is ARDATEPOSINO of the record the 15th
        ' row came from: the current record, or the last record when the end was passed.
        If Not Rs34.EOf And Not Rs34.BOf Then
            GG = "1"
            FieldValueAdd10()
            If Rs34.BOF And Rs34.EOF Then
            Else
                PageEndItem = Rs34.Fields("ARDATEPOSINO").Value
            End If
        Else
            If Rs34.BOF And Rs34.EOF Then
            Else
                ' PageEndItem is read after stepping back from EOF, since fields cannot be read at
                ' EOF.
                Rs34.MovePrevious()
                PageEndItem = Rs34.Fields("ARDATEPOSINO").Value
            End If
            GG = "0"
            FieldValueAdd10()
        End If

        ' Each array holds 17 values to match ColumnCount. There are always 15 arrays, so the grid
        ' gets exactly 15 rows whatever the record count.
        Dim ArrayAdd As Object() = {RowData0, RowData1, RowData2, RowData3, RowData4, RowData5, RowData6, RowData7, RowData8, RowData9, RowData10, RowData11, RowData12, RowData13, RowData14}

        ' Rows are added in cursor order, so row 0 is the record the walk-back stopped on.
        For Each a As String() In ArrayAdd
            DgdARBK01.Rows.Add(a)
        Next
        Dim row As System.Windows.Forms.DataGridViewRow
        row = DgdARBK01.Rows(0)
        ' Each row gets a sixteenth of 3333.3333333333335 scaled by ScrRate. With ScrRate 1 this
        ' is 208.33, which becomes 208 when stored in the Integer Height. Indexes 0 to 14 always
        ' exist because 15 rows were just added.
        row.Height = 3333.3333333333335 * ScrRate / 16
        row = DgdARBK01.Rows(1)
        row.Height = 3333.3333333333335 * ScrRate / 16
        row = DgdARBK01.Rows(2)
        row.Height = 3333.3333333333335 * ScrRate / 16
        row = DgdARBK01.Rows(3)
        row.Height = 3333.3333333333335 * ScrRate / 16
        row = DgdARBK01.Rows(4)
        row.Height = 3333.3333333333335 * ScrRate / 16
        row = DgdARBK01.Rows(5)
        row.Height = 3333.3333333333335 * ScrRate / 16
        row = DgdARBK01.Rows(6)
        row.Height = 3333.3333333333335 * ScrRate / 16
        row = DgdARBK01.Rows(7)
        row.Height = 3333.3333333333335 * ScrRate / 16
        row = DgdARBK01.Rows(8)
        row.Height = 3333.3333333333335 * ScrRate / 16
        row = DgdARBK01.Rows(9)
        row.Height = 3333.3333333333335 * ScrRate / 16
        row = DgdARBK01.Rows(10)
        row.Height = 3333.3333333333335 * ScrRate / 16
        row = DgdARBK01.Rows(11)
        row.Height = 3333.3333333333335 * ScrRate / 16
        row = DgdARBK01.Rows(12)
        row.Height = 3333.3333333333335 * ScrRate / 16
        row = DgdARBK01.Rows(13)
        row.Height = 3333.3333333333335 * ScrRate / 16
        row = DgdARBK01.Rows(14)
        row.Height = 3333.3333333333335 * ScrRate / 16

        ' Columns are sized to fit every cell only after all rows are in, so the widths follow the
        ' new page's content.
        DgdARBK01.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
    End Sub
End Class
