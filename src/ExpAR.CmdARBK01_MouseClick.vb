' Rebuilds the grid with the page of 15 records that comes before the record in the grid's top
' row, read from the shared recordset Rs14. The top row's account, customer-code and
' date-plus-serial cells are the key for a Seek on the ACCT4 index. The cursor then steps back up
' to 15 records, and the grid is cleared and laid out again. Fifteen times, the current record is
' passed to FieldValueAdd10, Txt0 to Txt16 are copied into a string array, and the cursor moves
' on. The shared state is the Rs14 cursor, the GG flag, PageEndItem and the text boxes, and every
' copy must come right after its FieldValueAdd10 call.
Partial Public Class ExpAR
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' The search key comes from the grid's own top row, so a page must already be on screen before
    ''' this handler can go back from it.
    ''' </summary>
    Private Sub CmdARBK01_MouseClick(sender As Object, e As MouseEventArgs) Handles CmdARBK01.MouseClick

        ' An empty grid has no top row to take a key from, so the click does nothing.
        If DgdARBK01.Rows.Count = 0 Then Exit Sub

        ' All three key cells must be filled. Because `Or` does not short-circuit, every cell is
        ' compared even when an earlier one is already blank.
        If DgdARBK01.Rows(0).Cells(0).Value = "" Or DgdARBK01.Rows(0).Cells(1).Value = "" _
           Or DgdARBK01.Rows(0).Cells(3).Value = "" Then
            MsgBox("無法找到上一頁")
            Exit Sub

        End If

        ' Requery refreshes the records before the search, and the index is chosen after the
        ' refresh so that Seek runs against ACCT4.
        Rs14.Requery()
        Rs14.Index = "ACCT4"
        ' On an empty recordset BOF and EOF are both true and Seek is skipped. EOF then stays
        ' true, and the not-found branch below ends the handler.
        If Rs14.BOF = True And Rs14.EOF = True Then
        Else
            ' The values go in the order account, customer code, date-plus-serial, which must
            ' match the key column order of ACCT4. adSeekFirstEQ stops on the first equal record,
            ' and no match leaves the cursor at EOF.
            Rs14.Seek(New Object() {CStr(DgdARBK01.Rows(0).Cells(1).Value), _
                                    CStr(DgdARBK01.Rows(0).Cells(3).Value), _
                                    CStr(DgdARBK01.Rows(0).Cells(0).Value)}, ADODB.SeekEnum.adSeekFirstEQ)
        End If

        If Rs14.EOF = False Then
            DD = 1
            ' DD counts moves from 1 to 15, so there are exactly 15 MovePrevious calls when enough
            ' records come before the found one.
            Do While DD <= 1 * 15
                Rs14.MovePrevious()
                ' Reaching BOF means fewer than 15 records came first, so MoveNext returns to the
                ' first record and the loop ends. Example: if the found record is the 5th, four
                ' moves reach record 1, the fifth hits BOF, and the page starts at record 1.
                If Rs14.BOF = False Then DD = DD + 1 Else Rs14.MoveNext() : DD = 1 * 15 + 1 : Exit Do
            Loop
        Else
            ' Execution stops here, so the grid keeps the current page.
            MsgBox("NOT FOUND, NOT CHANGE !")
            Exit Sub
        End If


        '''顯示表單欄位 從DGRID 塞入
        With DgdARBK01
            ' Clearing first, with user row-adding turned off, leaves exactly the 15 rows added
            ' below at indices 0 to 14, which the height settings at the end rely on.
            .Rows.Clear()
            .Visible = True
            ' The seventeen columns match the seventeen text boxes, Txt0 to Txt16, copied into
            ' each row array.
            .ColumnCount = 17
            .ColumnHeadersVisible = True
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            ' The header takes one sixteenth of the grid height, the same divisor used for the row
            ' heights below.
            .ColumnHeadersHeight = DgdARBK01.Height / 16

            .Columns(0).Name = "日期加序號"
            .Columns(1).Name = "科目"
            .Columns(2).Name = "科目名稱"
            .Columns(3).Name = "客戶代碼"
            .Columns(4).Name = "客戶名稱"
            .Columns(5).Name = "原PI號碼"
            .Columns(6).Name = "歸屬批次"
            .Columns(7).Name = "金額或餘額"
            .Columns(8).Name = "實際收款日"
            .Columns(9).Name = "預計收款日"
            .Columns(10).Name = "日期"
            .Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns(11).Name = "單筆沖轉碼"
            .Columns(12).Name = "單筆沖轉序"
            .Columns(13).Name = "聯合沖轉碼"
            .Columns(14).Name = "聯合沖轉序"

        End With


        If RsOp14 = "Y" Then
        Else
            OpenRS14()
        End If


        ' Each of the fifteen slots follows this pattern. On a real record GG is "1". Past the
        ' end, the cursor is put back on the last record and GG is "0". FieldValueAdd10 runs in
        ' both cases, so every slot yields a row.
        If Rs14.EOF = False And Rs14.BOF = False Then
            GG = "1"
            FieldValueAdd10()
        Else
            ' An empty recordset has no record to step back to, so MovePrevious is skipped.
            If Rs14.BOF = True And Rs14.EOF = True Then
            Else
                Rs14.MovePrevious()
            End If
            ' Only the GG value tells FieldValueAdd10 whether this slot is a real record or one
            ' past the end.
            GG = "0"
            FieldValueAdd10()
        End If


        ' The text boxes are read straight after FieldValueAdd10, so this array holds the first
        ' slot's values, and its element order becomes the grid's column order.
        Dim str1 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text,
              Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text,
                Txt14.Text, Txt15.Text, Txt16.Text}

        ' Moves to the record for the next slot. MoveNext is skipped on an empty recordset, where
        ' ADO would raise an error.
        If Rs14.BOF = True And Rs14.EOF = True Then
        Else
            Rs14.MoveNext()
        End If


        ' Once the data has run out, the cursor bounces each time: MoveNext reaches EOF and
        ' MovePrevious returns to the last record, so every remaining slot gets GG "0".
        If Rs14.EOF = False And Rs14.BOF = False Then
            GG = "1"
            FieldValueAdd10()
        Else
            If Rs14.BOF = True And Rs14.EOF = True Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd10()
        End If

        ' Each array must be taken before the next FieldValueAdd10 call, because that call refills
        ' the same text boxes.
        Dim str2 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text,
        Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text,
          Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs14.BOF = True And Rs14.EOF = True Then
        Else
            Rs14.MoveNext()
        End If


        If Rs14.EOF = False And Rs14.BOF = False Then
            GG = "1"
            FieldValueAdd10()
        Else
            If Rs14.BOF = True And Rs14.EOF = True Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd10()
        End If

        Dim str3 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text,
      Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text,
        Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs14.BOF = True And Rs14.EOF = True Then
        Else
            Rs14.MoveNext()
        End If

        If Rs14.EOF = False And Rs14.BOF = False Then
            GG = "1"
            FieldValueAdd10()
        Else
            If Rs14.BOF = True And Rs14.EOF = True Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd10()
        End If

        Dim str4 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text,
     Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text,
       Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs14.BOF = True And Rs14.EOF = True Then
        Else
            Rs14.MoveNext()
        End If


        If Rs14.EOF = False And Rs14.BOF = False Then
            GG = "1"
            FieldValueAdd10()
        Else
            If Rs14.BOF = True And Rs14.EOF = True Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd10()
        End If

        Dim str5 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text,
    Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text,
      Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs14.BOF = True And Rs14.EOF = True Then
        Else
            Rs14.MoveNext()
        End If


        If Rs14.EOF = False And Rs14.BOF = False Then
            GG = "1"
            FieldValueAdd10()
        Else
            If Rs14.BOF = True And Rs14.EOF = True Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd10()
        End If

        ' The slots in between repeat the same move, load and copy cycle, so moving a field means
        ' editing all fifteen copies alike.
        Dim str6 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text,
   Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text,
     Txt14.Text, Txt15.Text, Txt16.Text}


        If Rs14.BOF = True And Rs14.EOF = True Then
        Else
            Rs14.MoveNext()
        End If

        If Rs14.EOF = False And Rs14.BOF = False Then
            GG = "1"
            FieldValueAdd10()
        Else
            If Rs14.BOF = True And Rs14.EOF = True Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd10()
        End If

        Dim str7 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text,
  Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text,
    Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs14.BOF = True And Rs14.EOF = True Then
        Else
            Rs14.MoveNext()
        End If


        If Rs14.EOF = False And Rs14.BOF = False Then
            GG = "1"
            FieldValueAdd10()
        Else
            If Rs14.BOF = True And Rs14.EOF = True Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd10()
        End If

        Dim str8 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text,
    Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text,
      Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs14.BOF = True And Rs14.EOF = True Then
        Else
            Rs14.MoveNext()
        End If


        If Rs14.EOF = False And Rs14.BOF = False Then
            GG = "1"
            FieldValueAdd10()
        Else
            If Rs14.BOF = True And Rs14.EOF = True Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd10()
        End If

        Dim str9 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text,
      Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text,
        Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs14.BOF = True And Rs14.EOF = True Then
        Else
            Rs14.MoveNext()
        End If


        If Rs14.EOF = False And Rs14.BOF = False Then
            GG = "1"
            FieldValueAdd10()
        Else
            If Rs14.BOF = True And Rs14.EOF = True Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd10()
        End If

        Dim str10 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text,
      Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text,
        Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs14.BOF = True And Rs14.EOF = True Then
        Else
            Rs14.MoveNext()
        End If


        If Rs14.EOF = False And Rs14.BOF = False Then
            GG = "1"
            FieldValueAdd10()
        Else
            If Rs14.BOF = True And Rs14.EOF = True Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd10()
        End If

        Dim str11 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text,
      Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text,
        Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs14.BOF = True And Rs14.EOF = True Then
        Else
            Rs14.MoveNext()
        End If


        If Rs14.EOF = False And Rs14.BOF = False Then
            GG = "1"
            FieldValueAdd10()
        Else
            If Rs14.BOF = True And Rs14.EOF = True Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd10()
        End If

        Dim str12 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text,
      Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text,
        Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs14.BOF = True And Rs14.EOF = True Then
        Else
            Rs14.MoveNext()
        End If


        If Rs14.EOF = False And Rs14.BOF = False Then
            GG = "1"
            FieldValueAdd10()
        Else
            If Rs14.BOF = True And Rs14.EOF = True Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd10()
        End If

        Dim str13 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text,
      Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text,
        Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs14.BOF = True And Rs14.EOF = True Then
        Else
            Rs14.MoveNext()
        End If


        If Rs14.EOF = False And Rs14.BOF = False Then
            GG = "1"
            FieldValueAdd10()
        Else
            If Rs14.BOF = True And Rs14.EOF = True Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd10()
        End If

        Dim str14 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text,
      Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text,
        Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs14.BOF = True And Rs14.EOF = True Then
        Else
            Rs14.MoveNext()
        End If


        If Rs14.EOF = False And Rs14.BOF = False Then
            GG = "1"
            FieldValueAdd10()
        Else
            If Rs14.BOF = True And Rs14.EOF = True Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd10()
        End If

        ' The fourteenth snapshot is complete, and only the fifteenth slot remains.
        Dim str15 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text,
      Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text,
        Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs14.BOF = True And Rs14.EOF = True Then
        Else
            Rs14.MoveNext()
        End If

        ' The fifteenth slot also stores PageEndItem, the ARDATEPOSINO value of the record where
        ' this page ends.
        If Rs14.EOF = False And Rs14.BOF = False Then
            GG = "1"
            FieldValueAdd10()
            If Rs14.BOF = True And Rs14.EOF = True Then

            Else
                ' When the fifteenth slot is a real record, its own key becomes PageEndItem.
                PageEndItem = Rs14.Fields("ARDATEPOSINO").Value
            End If


        Else
            ' When the data ran out before the fifteenth slot, the cursor returns to the last
            ' record and its key is used instead. On an empty recordset PageEndItem keeps its
            ' earlier value.
            If Rs14.BOF = True And Rs14.EOF = True Then
            Else
                Rs14.MovePrevious()
                PageEndItem = Rs14.Fields("ARDATEPOSINO").Value
            End If
            GG = "0"
            FieldValueAdd10()
        End If

        ' The fifteen arrays are kept in page order, and each element is cast back to String() in
        ' the loop.
        Dim ss() As Object = {str1, str2, str3, str4, str5, str6, str7, str8, str9, str10, str11, str12, str13, str14, str15}


        For Each Item As String() In ss
            ' Each array fills its row's cells from left to right. The first slot becomes row 0,
            ' whose key cells the next click on this button reads.
            DgdARBK01.Rows.Add(Item)
        Next


        ' Each row is 50000 / 15 × ScrRate / 16 high. With ScrRate 0.1 that is 3333.33 × 0.1 =
        ' 333.33, divided by 16 = 20.83, which becomes the integer height 21.
        Dim newRow0 As DataGridViewRow = DgdARBK01.Rows(0)
        newRow0.Height = 50000.0 / 15 * ScrRate / 16
        Dim newRow1 As DataGridViewRow = DgdARBK01.Rows(1)
        newRow1.Height = 50000.0 / 15 * ScrRate / 16
        Dim newRow2 As DataGridViewRow = DgdARBK01.Rows(2)
        newRow2.Height = 50000.0 / 15 * ScrRate / 16
        Dim newRow3 As DataGridViewRow = DgdARBK01.Rows(3)
        newRow3.Height = 50000.0 / 15 * ScrRate / 16
        Dim newRow4 As DataGridViewRow = DgdARBK01.Rows(4)
        newRow4.Height = 50000.0 / 15 * ScrRate / 16
        Dim newRow5 As DataGridViewRow = DgdARBK01.Rows(5)
        newRow5.Height = 50000.0 / 15 * ScrRate / 16
        Dim newRow6 As DataGridViewRow = DgdARBK01.Rows(6)
        newRow6.Height = 50000.0 / 15 * ScrRate / 16
        Dim newRow7 As DataGridViewRow = DgdARBK01.Rows(7)
        newRow7.Height = 50000.0 / 15 * ScrRate / 16
        Dim newRow8 As DataGridViewRow = DgdARBK01.Rows(8)
        newRow8.Height = 50000.0 / 15 * ScrRate / 16
        Dim newRow9 As DataGridViewRow = DgdARBK01.Rows(9)
        newRow9.Height = 50000.0 / 15 * ScrRate / 16
        Dim newRow10 As DataGridViewRow = DgdARBK01.Rows(10)
        newRow10.Height = 50000.0 / 15 * ScrRate / 16
        Dim newRow11 As DataGridViewRow = DgdARBK01.Rows(11)
        newRow11.Height = 50000.0 / 15 * ScrRate / 16
        Dim newRow12 As DataGridViewRow = DgdARBK01.Rows(12)
        newRow12.Height = 50000.0 / 15 * ScrRate / 16
        Dim newRow13 As DataGridViewRow = DgdARBK01.Rows(13)
        newRow13.Height = 50000.0 / 15 * ScrRate / 16
        Dim newRow14 As DataGridViewRow = DgdARBK01.Rows(14)
        ' Row 14 always exists here because exactly fifteen rows were added after the clear.
        newRow14.Height = 50000.0 / 15 * ScrRate / 16



        ' Column widths are fitted last, after all rows and heights are set, so every cell's text
        ' counts toward the width.
        DgdARBK01.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

    End Sub

End Class
