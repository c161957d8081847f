' Pages a fixed 15-row receivables grid forward and refreshes a customer balance view on this
' form. The page-down handler seeks recordset Rs14 to the key held in the grid's last row, then
' walks 15 records. For each record, FieldValueAdd10 leaves values in Txt0 through Txt16, which
' are copied into a row array before the next call overwrites them. PageEndItem is set from the
' 15th record. The balance handler runs the balance builders, checks Rs18 for any balance, fills
' two grids and totals the UNINVAMTAR field of Rs19 into TextBoxARBALL02. Both handlers open
' recordsets lazily through the RsOp13 and RsOp14 flags and share the KeyDo loop flag.
Partial Public Class ExpAR
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Builds the next page from the database, not from grid contents, so the grid must already
    ''' hold a full page whose row 14 carries its key.
    ''' </summary>
    Private Sub Cmd1002_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Cmd1002.MouseClick
        ' An empty grid has no key to page from, so nothing happens.
        If Dgd10.Rows.Count = 0 Then   ''GD90
            Exit Sub
        End If
        ''GG72 PAGE DOWN
        If Dgd10.Rows(14).Cells(0).Value = "" Or Dgd10.Rows(14).Cells(1).Value = "" Or Dgd10.Rows(14).Cells(3).Value = "" Then
            MsgBox("無法找到下一頁")
            Exit Sub
        Else
            ''GG72
            Dgd10.Visible = True
            ' Seventeen columns match the 17 text boxes copied into each row, but only columns 0
            ' to 14 are given names here.
            Dgd10.ColumnCount = 17
            Dgd10.ColumnHeadersVisible = True
            Dgd10.AllowUserToAddRows = False
            Dgd10.AllowUserToDeleteRows = False
            ' The header takes one sixteenth of the grid height, for example 30 pixels on a
            ' 480-pixel grid.
            Dgd10.ColumnHeadersHeight = CInt(Dgd10.Height / 16)
            Dgd10.Columns(0).Name = "日期加序號"
            Dgd10.Columns(1).Name = "科目"
            Dgd10.Columns(2).Name = "科目名稱"
            Dgd10.Columns(3).Name = "客戶代碼"
            Dgd10.Columns(4).Name = "客戶名稱"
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
            ' Rs14 is opened only when its flag is not "Y". Requery then refreshes it so the seek
            ' sees current data.
            If RsOp14 <> "Y" Then OpenRS14()
            Rs14.Requery()
            ' Seek works only through an index, so ACCT4 must be selected first. Its key order is
            ' account, customer code, then date-plus-serial, as passed below.
            Rs14.Index = "ACCT4"

            ' Seeking an empty recordset is skipped. It then stays at EOF and is rejected just
            ' below.
            If Rs14.BOF And Rs14.EOF Then
            Else
                ' adSeekFirstEQ lands on the first record whose index key equals the key of the
                ' current last row.
                Rs14.Seek(New Object() {CStr(Dgd10.Rows(14).Cells(1).Value), CStr(Dgd10.Rows(14).Cells(3).Value), CStr(Dgd10.Rows(14).Cells(0).Value)}, ADODB.SeekEnum.adSeekFirstEQ)
            End If
            ' The page is cleared only after the seek has read its key from row 14.
            If Rs14.EOF Then
                ' Exiting before Rows.Clear keeps the old page on screen when the key is no longer
                ' in the table.
                MsgBox("NOT FOUND, NOT CHANGE !")
                Exit Sub
            End If
            Dgd10.Rows.Clear()

            ' The first record read is the one that was in the old row 14. The new page therefore
            ' repeats the previous page's last row as its first row.
            If Not Rs14.EOF And Not Rs14.BOF Then
                GG = "1"
                FieldValueAdd10()
            Else
                ' Past the end, the cursor steps back to the last record so it stays on a valid
                ' row. GG is set to "0" instead of "1" before FieldValueAdd10 is still called.
                If Rs14.BOF And Rs14.EOF Then
                Else
                    Rs14.MovePrevious()
                End If
                GG = "0"
                FieldValueAdd10()
            End If
            ' The text boxes are overwritten by every FieldValueAdd10 call, so their 17 values are
            ' copied into this array now, in column order.
            Dim DATAR01(16) As String
            DATAR01 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

            ' Each MoveNext advances to the record for the next grid row. It is skipped only when
            ' the recordset is empty.
            If Rs14.BOF And Rs14.EOF Then
            Else
                Rs14.MoveNext()
            End If
            If Not Rs14.EOF And Not Rs14.BOF Then
                GG = "1"
                FieldValueAdd10()
            Else
                ' Once the end has been reached, every later block does MoveNext to EOF and then
                ' MovePrevious again. It keeps re-reading the last record, so the page always gets
                ' 15 rows.
                If Rs14.BOF And Rs14.EOF Then
                Else
                    Rs14.MovePrevious()
                End If
                GG = "0"
                FieldValueAdd10()
            End If

            Dim DATAR02(16) As String
            DATAR02 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

            If Rs14.BOF And Rs14.EOF Then
            Else
                Rs14.MoveNext()
            End If
            If Not Rs14.EOF And Not Rs14.BOF Then
                GG = "1"
                FieldValueAdd10()
            Else
                If Rs14.BOF And Rs14.EOF Then
                Else
                    Rs14.MovePrevious()
                End If
                GG = "0"
                FieldValueAdd10()
            End If
            Dim DATAR03(16) As String
            DATAR03 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

            If Rs14.BOF And Rs14.EOF Then
            Else
                Rs14.MoveNext()
            End If
            If Not Rs14.EOF And Not Rs14.BOF Then
                GG = "1"
                FieldValueAdd10()
            Else
                If Rs14.BOF And Rs14.EOF Then
                Else
                    Rs14.MovePrevious()
                End If
                GG = "0"
                FieldValueAdd10()
            End If
            Dim DATAR04(16) As String
            DATAR04 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

            If Rs14.BOF And Rs14.EOF Then
            Else
                Rs14.MoveNext()
            End If
            If Not Rs14.EOF And Not Rs14.BOF Then
                GG = "1"
                FieldValueAdd10()
            Else
                If Rs14.BOF And Rs14.EOF Then
                Else
                    Rs14.MovePrevious()
                End If
                GG = "0"
                FieldValueAdd10()
            End If

            Dim DATAR05(16) As String
            DATAR05 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

            If Rs14.BOF And Rs14.EOF Then
            Else
                Rs14.MoveNext()
            End If
            If Not Rs14.EOF And Not Rs14.BOF Then
                GG = "1"
                FieldValueAdd10()
            Else
                If Rs14.BOF And Rs14.EOF Then
                Else
                    Rs14.MovePrevious()
                End If
                GG = "0"
                FieldValueAdd10()
            End If

            Dim DATAR06(16) As String
            DATAR06 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

            If Rs14.BOF And Rs14.EOF Then
            Else
                Rs14.MoveNext()
            End If
            If Not Rs14.EOF And Not Rs14.BOF Then
                GG = "1"
                FieldValueAdd10()
            Else
                If Rs14.BOF And Rs14.EOF Then
                Else
                    Rs14.MovePrevious()
                End If
                GG = "0"
                FieldValueAdd10()
            End If

            Dim DATAR07(16) As String
            DATAR07 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

            If Rs14.BOF And Rs14.EOF Then
            Else
                Rs14.MoveNext()
            End If
            If Not Rs14.EOF And Not Rs14.BOF Then
                GG = "1"
                FieldValueAdd10()
            Else
                If Rs14.BOF And Rs14.EOF Then
                Else
                    Rs14.MovePrevious()
                End If
                GG = "0"
                FieldValueAdd10()
            End If

            Dim DATAR08(16) As String
            DATAR08 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

            If Rs14.BOF And Rs14.EOF Then
            Else
                Rs14.MoveNext()
            End If
            If Not Rs14.EOF And Not Rs14.BOF Then
                GG = "1"
                FieldValueAdd10()
            Else
                If Rs14.BOF And Rs14.EOF Then
                Else
                    Rs14.MovePrevious()
                End If
                GG = "0"
                FieldValueAdd10()
            End If

            Dim DATAR09(16) As String
            DATAR09 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

            If Rs14.BOF And Rs14.EOF Then
            Else
                Rs14.MoveNext()
            End If
            If Not Rs14.EOF And Not Rs14.BOF Then
                GG = "1"
                FieldValueAdd10()
            Else
                If Rs14.BOF And Rs14.EOF Then
                Else
                    Rs14.MovePrevious()
                End If
                GG = "0"
                FieldValueAdd10()
            End If

            Dim DATAR10(16) As String
            DATAR10 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

            If Rs14.BOF And Rs14.EOF Then
            Else
                Rs14.MoveNext()
            End If
            If Not Rs14.EOF And Not Rs14.BOF Then
                GG = "1"
                FieldValueAdd10()
            Else
                If Rs14.BOF And Rs14.EOF Then
                Else
                    Rs14.MovePrevious()
                End If
                GG = "0"
                FieldValueAdd10()
            End If

            Dim DATAR11(16) As String
            DATAR11 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

            If Rs14.BOF And Rs14.EOF Then
            Else
                Rs14.MoveNext()
            End If
            If Not Rs14.EOF And Not Rs14.BOF Then
                GG = "1"
                FieldValueAdd10()
            Else
                If Rs14.BOF And Rs14.EOF Then
                Else
                    Rs14.MovePrevious()
                End If
                GG = "0"
                FieldValueAdd10()
            End If

            Dim DATAR12(16) As String
            DATAR12 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

            If Rs14.BOF And Rs14.EOF Then
            Else
                Rs14.MoveNext()
            End If
            If Not Rs14.EOF And Not Rs14.BOF Then
                GG = "1"
                FieldValueAdd10()
            Else
                If Rs14.BOF And Rs14.EOF Then
                Else
                    Rs14.MovePrevious()
                End If
                GG = "0"
                FieldValueAdd10()
            End If


            Dim DATAR13(16) As String
            DATAR13 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

            If Rs14.BOF And Rs14.EOF Then
            Else
                Rs14.MoveNext()
            End If
            If Not Rs14.EOF And Not Rs14.BOF Then
                GG = "1"
                FieldValueAdd10()
            Else
                If Rs14.BOF And Rs14.EOF Then
                Else
                    Rs14.MovePrevious()
                End If
                GG = "0"
                FieldValueAdd10()
            End If

            Dim DATAR14(16) As String
            DATAR14 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

            If Rs14.BOF And Rs14.EOF Then
            Else
                Rs14.MoveNext()
            End If
            If Not Rs14.EOF And Not Rs14.BOF Then
                GG = "1"
                FieldValueAdd10()
            Else
                If Rs14.BOF And Rs14.EOF Then
                Else
                    Rs14.MovePrevious()
                End If
                GG = "0"
                FieldValueAdd10()
            End If

            Dim DATAR15(16) As String
            DATAR15 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

            If Rs14.BOF And Rs14.EOF Then
            Else
                Rs14.MoveNext()
            End If
            ' This 15th read is the final row of the new page and the only place PageEndItem is
            ' set.
            If Not Rs14.EOF And Not Rs14.BOF Then
                GG = "1"
                FieldValueAdd10()
                If Rs14.BOF And Rs14.EOF Then
                Else
                    ' The recordset is known here to be neither at BOF nor at EOF, so the
                    ' ARDATEPOSINO of the current, 15th record is stored.
                    PageEndItem = Rs14.Fields("ARDATEPOSINO").Value  ''記錄最後一筆後一筆在待查關鍵檔之記錄號
                End If

            Else
                If Rs14.BOF And Rs14.EOF Then
                Else
                    ' At the end of the data, PageEndItem takes the last record's ARDATEPOSINO
                    ' after the step back.
                    Rs14.MovePrevious()
                    PageEndItem = Rs14.Fields("ARDATEPOSINO").Value  ''記錄最後一筆後一筆在待查關鍵檔之記錄號
                End If
                GG = "0"
                FieldValueAdd10()
            End If

            ' The 15 snapshots are gathered in display order, first record at the top.
            Dim DATAR(14) As Object
            DATAR = {DATAR01, DATAR02, DATAR03, DATAR04, DATAR05, DATAR06, DATAR07, DATAR08, DATAR09, DATAR10,
                    DATAR11, DATAR12, DATAR13, DATAR14, DATAR15}
            For Each DATARX() As String In DATAR
                ' Each String array converts to the Object parameter array of Rows.Add, so its 17
                ' elements fill the 17 cells of one row.
                Dgd10.Rows.Add(DATARX)
            Next

            ' Row heights can be set only after Rows.Add has created the rows. All 15 rows get the
            ' same height scaled by ScrRate. For example, a ScrRate of 0.48 gives 3333.33 × 0.48 /
            ' 16 = 100.
            Dgd10.Rows(0).Height = CInt(3333.3333333333335 * (ScrRate) / 16)
            Dgd10.Rows(1).Height = CInt(3333.3333333333335 * (ScrRate) / 16)
            Dgd10.Rows(2).Height = CInt(3333.3333333333335 * (ScrRate) / 16)
            Dgd10.Rows(3).Height = CInt(3333.3333333333335 * (ScrRate) / 16)
            Dgd10.Rows(4).Height = CInt(3333.3333333333335 * (ScrRate) / 16)
            Dgd10.Rows(5).Height = CInt(3333.3333333333335 * (ScrRate) / 16)
            Dgd10.Rows(6).Height = CInt(3333.3333333333335 * (ScrRate) / 16)
            Dgd10.Rows(7).Height = CInt(3333.3333333333335 * (ScrRate) / 16)
            Dgd10.Rows(8).Height = CInt(3333.3333333333335 * (ScrRate) / 16)
            Dgd10.Rows(9).Height = CInt(3333.3333333333335 * (ScrRate) / 16)
            Dgd10.Rows(10).Height = CInt(3333.3333333333335 * (ScrRate) / 16)
            Dgd10.Rows(11).Height = CInt(3333.3333333333335 * (ScrRate) / 16)
            Dgd10.Rows(12).Height = CInt(3333.3333333333335 * (ScrRate) / 16)
            Dgd10.Rows(13).Height = CInt(3333.3333333333335 * (ScrRate) / 16)
            Dgd10.Rows(14).Height = CInt(3333.3333333333335 * (ScrRate) / 16)
            ' Column widths are fitted after every row is present so that all cells are measured.
            Dgd10.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
        End If
    End Sub

    '2017/2/11
    Private Sub CmdARBALL03_MouseClick(sender As Object, e As MouseEventArgs) Handles CmdARBALL03.MouseClick
        ' BeginShowCodeBal is set to "Y" before the builder calls below run.
        BeginShowCodeBal = "Y"
        ' Rs13 is opened only when its flag is not "Y", as with Rs14 above.
        If RsOp13 <> "Y" Then OpenRS13()
        Call ARBalanceBALL()
        ' KeyDo is a shared loop flag that the builders can leave as "N". It is cleared after each
        ' call so the next step starts clear.
        KeyDo = ""
        Call ARBalanceCodeBAL()
        KeyDo = ""
        ' Requery makes Rs18 reflect what the builders just produced before it is tested for
        ' emptiness.
        Rs18.Requery()
        ' With no records in Rs18, both grids are emptied, labels 8 to 11 are hidden and the first
        ' grid is disabled, so no stale balances remain visible.
        If Rs18.EOF And Rs18.BOF Then
            MsgBox("本客戶無應收帳款餘額")
            DgdARBALL01.Rows.Clear()
            DgdARBALL02.Rows.Clear()
            Label1(8).Visible = False
            Label1(9).Visible = False
            Label1(10).Visible = False
            Label1(11).Visible = False
            DgdARBALL01.Enabled = False
        Else
            Label1(8).Visible = True
            Label1(9).Visible = True
            Label1(10).Visible = True
            Label1(11).Visible = True
            DgdARBALL01.Enabled = True
            ' Both grid fills run before the summing loop reads Rs19.
            Call DgdARBALLIn()
            Call DgdARCodeBALIn()
            ' An empty Rs19 sets KeyDo to "N" so the loop below never runs and the total stays 0.
            If Rs19.EOF And Rs19.BOF Then
                KeyDo = "N"
            Else
                ' MoveFirst makes the sum start at the first record wherever earlier calls left
                ' the cursor.
                Rs19.MoveFirst()
                KeyDo = ""  '' GG02
            End If
            ' The total is reset here so that amounts from a previous click are not added again.
            MDGDARBALLUNINVATAR = 0

            ' Adds each record's UNINVAMTAR until MoveNext reaches EOF. For example, records of
            ' 100, 250 and -50 display 300.
            While KeyDo <> "N"
                MDGDARBALLUNINVATAR = Rs19.Fields("UNINVAMTAR").Value + MDGDARBALLUNINVATAR
                Rs19.MoveNext()
                ' The EOF test comes after MoveNext, so the field is never read from a position
                ' past the last record.
                If Rs19.EOF = True Or Rs19.BOF = True Then
                    KeyDo = "N"
                    Exit While
                End If
            End While
            If MDGDARBALLUNINVATAR = 0 Then MDGDARBALLUNINVATAR = 0
            ' CStr writes the total without thousands separators or fixed decimals.
            TextBoxARBALL02.Text = CStr(MDGDARBALLUNINVATAR)
            ' The shared total is left at 0 after it is shown.
            MDGDARBALLUNINVATAR = 0  '' GG02 add 
        End If
    End Sub
End Class
