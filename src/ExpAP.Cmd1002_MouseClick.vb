' Two click handlers on the form. Cmd1002 pages the Dgd10 grid forward: it seeks Rs34 to the key
' held in the grid's last row, then builds 15 new rows by calling FieldValueAdd10 on each record
' and copying the Txt0–Txt16 boxes into a row array. CmdARBALL03 reloads balance data through the
' ARBalance routines, fills two grids when Rs38 has records, and sums UNINVAMTAR over Rs39 into a
' text box. Both handlers rely on shared module state: the open flags RsOp34 and RsOp33, the row
' flag GG, the loop flag KeyDo and the page marker PageEndItem. Each recordset must be open before
' it is requeried or sought, and FieldValueAdd10 must run before each Txt snapshot, because the
' snapshot reads whatever that call left in the boxes.
Imports PELNEREX.ExpModule1
Imports PELNEREX.ProSinMdl01
Imports PELNEREX.ARMOD
Imports PELNEREX.PrnModule

Partial Public Class ExpAP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Moves Dgd10 forward one page. The record shown in the old last row becomes the first row of
    ''' the new page, so consecutive pages overlap by one record.
    ''' </summary>
    Private Sub Cmd1002_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Cmd1002.MouseClick

        ' --- 往後一頁 PAGE DOWN
        If Dgd10.Rows.Count = 0 Then
            Exit Sub
        End If

        ' Row 14 is the 15th and last row of a page. Its date-plus-sequence, subject and factory
        ' code cells are the seek key, so paging stops if any of them is blank. This relies on
        ' every page holding 15 rows, which this method itself guarantees.
        If Dgd10.Rows(14).Cells(0).Value = "" Or Dgd10.Rows(14).Cells(1).Value = "" Or Dgd10.Rows(14).Cells(3).Value = "" Then
            MsgBox("無法找到下一頁")
            Exit Sub
        End If

        ' The grid is set up again on every page turn. It has 17 columns to match the 17 Txt boxes
        ' copied into each row.
        Dgd10.Visible = True
        Dgd10.ColumnCount = 17
        Dgd10.ColumnHeadersVisible = True
        Dgd10.AllowUserToAddRows = False
        Dgd10.AllowUserToDeleteRows = False

        ' The header takes a sixteenth of the grid height, leaving fifteen sixteenths for the 15
        ' data rows. For example, a grid 400 pixels high gets a header of 25.
        Dgd10.ColumnHeadersHeight = Dgd10.Height / 16

        ' Only columns 0 to 14 are named. Columns 15 and 16 stay unnamed but still receive the
        ' values of Txt15 and Txt16.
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

        ' --- JRS

        If RsOp34 = "Y" Then
        Else
            ' Rs34 is opened only when its open flag is not already "Y".
            OpenRs34()
        End If

        ' Requery picks up changes made since the last page. The index must be set to ACCT4 before
        ' Seek, because Seek searches the current index.
        Rs34.Requery() : Rs34.Index = "ACCT4"

        ' On an empty recordset the seek is skipped. EOF is then already true, so the EOF check
        ' below ends the handler.
        If Rs34.BOF = True And Rs34.EOF = True Then
        Else
            ' The key values go in the order subject, factory code, date-plus-sequence, so they
            ' must line up with the key fields of ACCT4. Seek option 1 positions on the record
            ' that matches the old last row.
            Rs34.Seek(New Object() {CStr(Dgd10.Rows(14).Cells(1).Value), CStr(Dgd10.Rows(14).Cells(3).Value), CStr(Dgd10.Rows(14).Cells(0).Value)}, 1)
        End If

        If Rs34.EOF Then
            ' The handler stops here and the current page stays as it is.
            MsgBox("NOT FOUND, NOT CHANGE !")
            Exit Sub
        End If

        ' The rows are cleared only after the seek has found its record. A failed search therefore
        ' leaves the old page on screen.
        Dgd10.Rows.Clear()  'CLEAR JRS24

        If Not Rs34.EOF And Not Rs34.BOF Then
            ' GG is set to "1" when a real record is current. It is set to "0" in the branch where
            ' the cursor ran off the end.
            GG = "1" : FieldValueAdd10()

        Else
            If Rs34.BOF = True And Rs34.EOF = True Then
            Else
                ' When the cursor sits past the end, it steps back onto the last record before
                ' FieldValueAdd10 runs with GG set to "0".
                Rs34.MovePrevious()
            End If
            GG = "0" : FieldValueAdd10()
        End If

        ' The row array is taken from the text boxes immediately after FieldValueAdd10. Reordering
        ' these two steps would put the previous record's values into this row.
        Dim Arr As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, _
                               Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.BOF = True And Rs34.EOF = True Then
        Else
            ' Each later row advances one record. Once the data runs out, every later step goes to
            ' EOF and back to the last record, so all remaining rows on the page are built with GG
            ' set to "0".
            Rs34.MoveNext()
        End If
        If Not Rs34.EOF And Not Rs34.BOF Then
            GG = "1" : FieldValueAdd10()

        Else
            If Rs34.BOF = True And Rs34.EOF = True Then
            Else
                Rs34.MovePrevious()
            End If
            GG = "0" : FieldValueAdd10()
        End If

        Dim Arr2 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, _
                                Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.BOF = True And Rs34.EOF = True Then
        Else
            Rs34.MoveNext()
        End If

        If Not Rs34.EOF And Not Rs34.BOF Then
            GG = "1" : FieldValueAdd10()

        Else
            If Rs34.BOF = True And Rs34.EOF = True Then
            Else
                Rs34.MovePrevious()
            End If
            GG = "0" : FieldValueAdd10()
        End If

        Dim Arr3 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, _
                               Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.BOF = True And Rs34.EOF = True Then
        Else
            Rs34.MoveNext()
        End If

        If Not Rs34.EOF And Not Rs34.BOF Then
            GG = "1" : FieldValueAdd10()

        Else
            If Rs34.BOF = True And Rs34.EOF = True Then
            Else
                Rs34.MovePrevious()
            End If
            GG = "0" : FieldValueAdd10()
        End If

        Dim Arr4 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, _
                               Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.BOF = True And Rs34.EOF = True Then
        Else
            Rs34.MoveNext()
        End If

        If Not Rs34.EOF And Not Rs34.BOF Then
            GG = "1" : FieldValueAdd10()

        Else
            If Rs34.BOF = True And Rs34.EOF = True Then
            Else
                Rs34.MovePrevious()
            End If
            GG = "0" : FieldValueAdd10()
        End If

        Dim Arr5 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, _
                               Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.BOF = True And Rs34.EOF = True Then
        Else
            Rs34.MoveNext()
        End If

        If Not Rs34.EOF And Not Rs34.BOF Then
            GG = "1" : FieldValueAdd10()

        Else
            If Rs34.BOF = True And Rs34.EOF = True Then
            Else
                Rs34.MovePrevious()
            End If
            GG = "0" : FieldValueAdd10()
        End If

        Dim Arr6 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, _
                               Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.BOF = True And Rs34.EOF = True Then
        Else
            Rs34.MoveNext()
        End If

        If Not Rs34.EOF And Not Rs34.BOF Then
            GG = "1" : FieldValueAdd10()

        Else
            If Rs34.BOF = True And Rs34.EOF = True Then
            Else
                Rs34.MovePrevious()
            End If
            GG = "0" : FieldValueAdd10()
        End If

        Dim Arr7 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, _
                               Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.BOF = True And Rs34.EOF = True Then
        Else
            Rs34.MoveNext()
        End If

        If Not Rs34.EOF And Not Rs34.BOF Then
            GG = "1" : FieldValueAdd10()

        Else
            If Rs34.BOF = True And Rs34.EOF = True Then
            Else
                Rs34.MovePrevious()
            End If
            GG = "0" : FieldValueAdd10()
        End If

        Dim Arr8 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, _
                               Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.BOF = True And Rs34.EOF = True Then
        Else
            Rs34.MoveNext()
        End If

        If Not Rs34.EOF And Not Rs34.BOF Then
            GG = "1" : FieldValueAdd10()

        Else
            If Rs34.BOF = True And Rs34.EOF = True Then
            Else
                Rs34.MovePrevious()
            End If
            GG = "0" : FieldValueAdd10()
        End If

        Dim Arr9 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, _
                               Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.BOF = True And Rs34.EOF = True Then
        Else
            Rs34.MoveNext()
        End If

        If Not Rs34.EOF And Not Rs34.BOF Then
            GG = "1" : FieldValueAdd10()

        Else
            If Rs34.BOF = True And Rs34.EOF = True Then
            Else
                Rs34.MovePrevious()
            End If
            GG = "0" : FieldValueAdd10()
        End If

        Dim Arr10 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, _
                               Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.BOF = True And Rs34.EOF = True Then
        Else
            Rs34.MoveNext()
        End If

        If Not Rs34.EOF And Not Rs34.BOF Then
            GG = "1" : FieldValueAdd10()

        Else
            If Rs34.BOF = True And Rs34.EOF = True Then
            Else
                Rs34.MovePrevious()
            End If
            GG = "0" : FieldValueAdd10()
        End If

        Dim Arr11 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, _
                               Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.BOF = True And Rs34.EOF = True Then
        Else
            Rs34.MoveNext()
        End If

        If Not Rs34.EOF And Not Rs34.BOF Then
            GG = "1" : FieldValueAdd10()

        Else
            If Rs34.BOF = True And Rs34.EOF = True Then
            Else
                Rs34.MovePrevious()
            End If
            GG = "0" : FieldValueAdd10()
        End If

        Dim Arr12 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, _
                               Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.BOF = True And Rs34.EOF = True Then
        Else
            Rs34.MoveNext()
        End If

        If Not Rs34.EOF And Not Rs34.BOF Then
            GG = "1" : FieldValueAdd10()

        Else
            If Rs34.BOF = True And Rs34.EOF = True Then
            Else
                Rs34.MovePrevious()
            End If
            GG = "0" : FieldValueAdd10()
        End If

        Dim Arr13 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, _
                               Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.BOF = True And Rs34.EOF = True Then
        Else
            Rs34.MoveNext()
        End If

        If Not Rs34.EOF And Not Rs34.BOF Then
            GG = "1" : FieldValueAdd10()

        Else
            If Rs34.BOF = True And Rs34.EOF = True Then
            Else
                Rs34.MovePrevious()
            End If
            GG = "0" : FieldValueAdd10()
        End If

        Dim Arr14 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, _
                               Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.BOF = True And Rs34.EOF = True Then
        Else
            Rs34.MoveNext()
        End If

        If Not Rs34.EOF And Not Rs34.BOF Then
            GG = "1" : FieldValueAdd10()

        Else
            If Rs34.BOF = True And Rs34.EOF = True Then
            Else
                Rs34.MovePrevious()
            End If
            GG = "0" : FieldValueAdd10()
        End If

        Dim Arr15 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, _
                               Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.BOF = True And Rs34.EOF = True Then
        Else
            Rs34.MoveNext()
        End If
        ' The 15th step also records PageEndItem, the ARDATEPOSINO of the record that ends this
        ' page.
        If Not Rs34.EOF And Not Rs34.BOF Then
            GG = "1" : FieldValueAdd10()

            If Rs34.BOF = True And Rs34.EOF = True Then
            Else
                PageEndItem = Rs34.Fields("ARDATEPOSINO").Value
            End If

        Else
            If Rs34.BOF = True And Rs34.EOF = True Then
            Else
                Rs34.MovePrevious()
                ' When the data ended early, PageEndItem is the ARDATEPOSINO of the last record in
                ' the recordset, taken after stepping back from EOF.
                PageEndItem = Rs34.Fields("ARDATEPOSINO").Value
            End If
            GG = "0" : FieldValueAdd10()
        End If

        ' All 15 snapshots are added only at the end. Each holds 17 strings, one per grid column.
        Dim objArr As Object() = {Arr, Arr2, Arr3, Arr4, Arr5, Arr6, Arr7, Arr8, Arr9, Arr10, Arr11, Arr12, Arr13, Arr14, Arr15}

        For Each RowValues As String() In objArr
            ' The rows are added in cursor order, so row 0 is the sought record and row 14 is the
            ' one the next page turn will seek.
            Dgd10.Rows.Add(RowValues)
        Next

        ' All 15 rows get the same height. With ScrRate equal to 1, the value works out to about
        ' 208.33, which is converted to 208 when assigned to the integer Height.
        Dgd10.Rows(0).Height = 3333.3333333333335 * ScrRate / 16
        Dgd10.Rows(1).Height = 3333.3333333333335 * ScrRate / 16
        Dgd10.Rows(2).Height = 3333.3333333333335 * ScrRate / 16
        Dgd10.Rows(3).Height = 3333.3333333333335 * ScrRate / 16
        Dgd10.Rows(4).Height = 3333.3333333333335 * ScrRate / 16
        Dgd10.Rows(5).Height = 3333.3333333333335 * ScrRate / 16
        Dgd10.Rows(6).Height = 3333.3333333333335 * ScrRate / 16
        Dgd10.Rows(7).Height = 3333.3333333333335 * ScrRate / 16
        Dgd10.Rows(8).Height = 3333.3333333333335 * ScrRate / 16
        Dgd10.Rows(9).Height = 3333.3333333333335 * ScrRate / 16
        Dgd10.Rows(10).Height = 3333.3333333333335 * ScrRate / 16
        Dgd10.Rows(11).Height = 3333.3333333333335 * ScrRate / 16
        Dgd10.Rows(12).Height = 3333.3333333333335 * ScrRate / 16
        Dgd10.Rows(13).Height = 3333.3333333333335 * ScrRate / 16
        Dgd10.Rows(14).Height = 3333.3333333333335 * ScrRate / 16

        ' Column widths are fitted to the new cell contents after the rows and their heights are
        ' in place.
        Dgd10.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

    End Sub

    ''' <summary>
    ''' Refreshes the balance view. It runs ARBalanceBALL and ARBalanceCodeBAL, then shows either
    ''' the two filled grids or an empty state, depending on whether Rs38 has records.
    ''' </summary>
    Private Sub CmdARBALL03_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CmdARBALL03.MouseClick
        ' BeginShowCodeBal is set to "Y" before the balance routines run.
        BeginShowCodeBal = "Y"

        ' RS33 is opened only when its open flag is not already "Y".
        If RsOp33 = "Y" Then
        Else
            OpenRS33()
        End If
        ARBalanceBALL()

        ' KeyDo is cleared before and after ARBalanceCodeBAL, so neither that routine nor the loop
        ' below starts with a leftover "N".
        KeyDo = ""
        ARBalanceCodeBAL()
        KeyDo = ""
        Rs38.Requery()

        ' With no rows in Rs38, both grids are emptied, labels 8 to 11 are hidden, and the first
        ' grid is disabled. This way nothing from the previous factory remains on screen.
        If Rs38.EOF And Rs38.BOF Then
            MsgBox("本工廠無應付帳款餘額")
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
            ' Both grids are filled before Rs39 is rewound for the total, so the sum covers Rs39
            ' from its first record.
            DgdARBALLIn()
            DgdARCodeBALIn()
            Rs39.MoveFirst()

            KeyDo = ""
            MDGDARBALLUNINVATAR = 0
            ' KeyDo serves as the stop flag. Each pass adds the current UNINVAMTAR and then moves
            ' on, so the last record is added before EOF ends the loop. For example, values of
            ' 100, 250 and 0 total 350.
            Do While KeyDo <> "N"
                MDGDARBALLUNINVATAR = Rs39.Fields("UNINVAMTAR").Value + MDGDARBALLUNINVATAR 'DG MDGDARBALLUNINVATAR
                Rs39.MoveNext()
                If Rs39.EOF Or Rs39.BOF Then
                    KeyDo = "N"
                    Exit Do
                End If
            Loop

            If MDGDARBALLUNINVATAR = Nothing Then
                MDGDARBALLUNINVATAR = 0
            End If

            ' The total is shown in TextBoxARBALL02 and then zeroed, so the shared variable
            ' carries no stale sum into the next use.
            TextBoxARBALL02.Text = MDGDARBALLUNINVATAR
            MDGDARBALLUNINVATAR = 0
        End If
    End Sub

End Class
