' Fills the Dgd11 grid with a page of fifteen rows read from the ADO recordset Rs15, starting at
' the record keyed by ARMOD.MADOPIMORETLE and PageBeginItem. Dgd11In first settles the page start:
' the first record when BeginShow is "Y", otherwise the stored key or, if that key is gone, the
' first record. It then seeks the start and walks forward with MoveNext, setting the shared flag
' GG and calling FieldValueAdd11 at each step. After each call it copies the text boxes Txt0 to
' Txt16 into a row array. The key reached on the fifteenth step is kept in PageEndItem, so both
' page fields stay in shared state for the next call.
Imports ADODB

Partial Public Class ExpAR
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rs15 must be open and support Seek under the CODEARMO index, because every positioning step
    ''' below seeks by that index.
    ''' </summary>
    Public Sub Dgd11In()

        ' Clearing first stops repeated calls from stacking rows. The fifteen rows added below
        ' therefore always sit at indexes 0 to 14, which the row-height code addresses directly.
        Dgd11.Rows.Clear()
        Cmd1101.Visible = True
        Cmd1102.Visible = True
        Cmd1103.Visible = True
        Cmd1101.Text = "上一頁 "
        Cmd1102.Text = "下一頁 "
        Cmd1103.Text = "步驟1.搜尋 "
        Dgd11.Visible = True
        ' Seventeen columns match the seventeen text values in each row array. Only columns 0 to
        ' 14 are named below.
        Dgd11.ColumnCount = 17
        Dgd11.ColumnHeadersVisible = True
        Dgd11.AllowUserToAddRows = False
        Dgd11.AllowUserToDeleteRows = False
        ' The header is a sixteenth of the grid height, so a 480-pixel grid gives a 30-pixel
        ' header.
        Dgd11.ColumnHeadersHeight = Dgd11.Height / 16
        Dgd11.Columns(0).Name = "日期加序號"
        Dgd11.Columns(1).Name = "科目"
        Dgd11.Columns(2).Name = "科目名稱"
        Dgd11.Columns(3).Name = "客戶代碼"
        Dgd11.Columns(4).Name = "客戶名稱"
        Dgd11.Columns(5).Name = "原PI號碼"
        Dgd11.Columns(6).Name = "歸屬批次"
        Dgd11.Columns(7).Name = "金額或餘額"
        Dgd11.Columns(8).Name = "實際收款日"
        Dgd11.Columns(9).Name = "預計收款日"
        Dgd11.Columns(10).Name = "日期"
        ' Column 7 holds amounts or balances, so it is right-aligned to line up the digits.
        Dgd11.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Dgd11.Columns(11).Name = "單筆沖轉碼"
        Dgd11.Columns(12).Name = "單筆沖轉序"
        Dgd11.Columns(13).Name = "聯合沖轉碼"
        Dgd11.Columns(14).Name = "聯合沖轉序"

        ' On the first show, the page starts at the first record in CODEARMO order. BeginShow is
        ' switched to "N" so later calls reuse the stored key instead.
        If BeginShow = "Y" Then
            ' ** Begin Show 0310
            Rs15.Requery(-1)
            Rs15.Index = "CODEARMO"
            ' An empty recordset has both EOF and BOF true. In that case the start key is left as
            ' it was.
            If Rs15.EOF And Rs15.BOF Then
            Else
                Rs15.MoveFirst()

                ' The start key has two parts, the CODE value and the ARDATEPOSINO value, matching
                ' the two values passed to every Seek below.
                ARMOD.MADOPIMORETLE = Rs15.Fields("CODE").Value
                PageBeginItem = Rs15.Fields("ARDATEPOSINO").Value
            End If
            BeginShow = "N"
        Else
            ' Re-finds the stored start key. Seek with adSeekFirstEQ lands on the first index
            ' entry equal to both key parts, or leaves EOF true when none matches.
            Rs15.Requery(-1)
            Rs15.Index = "CODEARMO"
            Rs15.Seek(New Object() {ARMOD.MADOPIMORETLE, PageBeginItem}, SeekEnum.adSeekFirstEQ)
            If Rs15.EOF = False Then
                ' Reads the key back from the found record, so the page fields hold the values
                ' stored in the table.
                ARMOD.MADOPIMORETLE = Rs15.Fields("CODE").Value
                PageBeginItem = Rs15.Fields("ARDATEPOSINO").Value
            Else
                ' If the stored start record no longer exists, the page falls back to the first
                ' record. If the recordset is empty, the old key is kept.
                If Rs15.EOF And Rs15.BOF Then
                Else
                    Rs15.MoveFirst()
                    ARMOD.MADOPIMORETLE = Rs15.Fields("CODE").Value
                    PageBeginItem = Rs15.Fields("ARDATEPOSINO").Value
                End If
            End If
        End If
        ' The settled start record is sought once more under the same index. From here the cursor
        ' moves forward one record per row.
        Rs15.Requery(-1)
        Rs15.Index = "CODEARMO"
        Rs15.Seek(New Object() {ARMOD.MADOPIMORETLE, PageBeginItem}, SeekEnum.adSeekFirstEQ)
        ' GG is "1" when the cursor sits on a real record and "0" when the recordset has run out.
        ' FieldValueAdd11 is called in both cases, so each of the fifteen steps produces a row.
        If Rs15.EOF = False Then
            GG = "1"
            FieldValueAdd11()
        Else
            ' When the seek misses, EOF is true, and MovePrevious steps back onto the last record
            ' so the later MoveNext steps start from a valid position. With an empty recordset, no
            ' move is made.
            If Rs15.EOF And Rs15.BOF Then
            Else
                Rs15.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd11()
        End If
        ' The box contents are copied into an array now, because the same boxes are read again
        ' after every later step.
        Dim Theta As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
          Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text,
          Txt15.Text, Txt16.Text}

        ' Each block below repeats one pattern: advance one record, set GG, call FieldValueAdd11,
        ' copy the boxes. For example, with three records from the start onward, rows 1 to 3 use
        ' GG "1". On step 4, MoveNext hits EOF, MovePrevious returns to the third record and GG is
        ' "0". Every later step repeats that same forward-and-back move.
        If Rs15.EOF And Rs15.BOF Then
        Else
            Rs15.MoveNext()
        End If
        If Rs15.EOF = False Then
            GG = "1"
            FieldValueAdd11()
        Else
            If Rs15.EOF And Rs15.BOF Then
            Else
                Rs15.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd11()
        End If
        ' The second row's values come from the record after the start record, or from the last
        ' record with GG "0".
        Dim Tango As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
          Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text,
          Txt15.Text, Txt16.Text}

        If Rs15.EOF And Rs15.BOF Then
        Else
            Rs15.MoveNext()
        End If
        If Rs15.EOF = False Then
            GG = "1"
            FieldValueAdd11()
        Else
            If Rs15.EOF And Rs15.BOF Then
            Else
                Rs15.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd11()
        End If
        Dim Golf As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
          Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text,
          Txt15.Text, Txt16.Text}

        If Rs15.EOF And Rs15.BOF Then
        Else
            Rs15.MoveNext()
        End If
        If Rs15.EOF = False Then
            GG = "1"
            FieldValueAdd11()
        Else
            If Rs15.EOF And Rs15.BOF Then
            Else
                Rs15.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd11()
        End If
        Dim Hotel As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
          Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text,
          Txt15.Text, Txt16.Text}

        If Rs15.EOF And Rs15.BOF Then
        Else
            Rs15.MoveNext()
        End If
        If Rs15.EOF = False Then
            GG = "1"
            FieldValueAdd11()
        Else
            If Rs15.EOF And Rs15.BOF Then
            Else
                Rs15.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd11()
        End If

        Dim Lima As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
          Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text,
          Txt15.Text, Txt16.Text}
        If Rs15.EOF And Rs15.BOF Then
        Else
            Rs15.MoveNext()
        End If

        If Rs15.EOF = False Then
            GG = "1"
            FieldValueAdd11()
        Else
            If Rs15.EOF And Rs15.BOF Then
            Else
                Rs15.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd11()
        End If

        Dim Mike As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
          Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text,
          Txt15.Text, Txt16.Text}
        If Rs15.EOF And Rs15.BOF Then
        Else
            Rs15.MoveNext()
        End If

        If Rs15.EOF = False Then
            GG = "1"
            FieldValueAdd11()
        Else
            If Rs15.EOF And Rs15.BOF Then
            Else
                Rs15.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd11()
        End If

        Dim November As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
          Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text,
          Txt15.Text, Txt16.Text}
        If Rs15.EOF And Rs15.BOF Then
        Else
            Rs15.MoveNext()
        End If
        If Rs15.EOF = False Then
            GG = "1"
            FieldValueAdd11()
        Else
            If Rs15.EOF And Rs15.BOF Then
            Else
                Rs15.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd11()
        End If

        Dim Oscar As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
          Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text,
          Txt15.Text, Txt16.Text}
        If Rs15.EOF And Rs15.BOF Then
        Else
            Rs15.MoveNext()
        End If
        If Rs15.EOF = False Then
            GG = "1"
            FieldValueAdd11()
        Else
            If Rs15.EOF And Rs15.BOF Then
            Else
                Rs15.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd11()
        End If

        Dim Papa As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
          Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text,
          Txt15.Text, Txt16.Text}
        If Rs15.EOF And Rs15.BOF Then
        Else
            Rs15.MoveNext()
        End If
        If Rs15.EOF = False Then
            GG = "1"
            FieldValueAdd11()
        Else
            If Rs15.EOF And Rs15.BOF Then
            Else
                Rs15.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd11()
        End If

        Dim Quebec As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
          Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text,
          Txt15.Text, Txt16.Text}
        If Rs15.EOF And Rs15.BOF Then
        Else
            Rs15.MoveNext()
        End If
        If Rs15.EOF = False Then
            GG = "1"
            FieldValueAdd11()
        Else
            If Rs15.EOF And Rs15.BOF Then
            Else
                Rs15.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd11()
        End If

        Dim Romeo As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
          Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text,
          Txt15.Text, Txt16.Text}
        If Rs15.EOF And Rs15.BOF Then
        Else
            Rs15.MoveNext()
        End If
        If Rs15.EOF = False Then
            GG = "1"
            FieldValueAdd11()
        Else
            If Rs15.EOF And Rs15.BOF Then
            Else
                Rs15.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd11()
        End If

        Dim Sierra As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
          Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text,
          Txt15.Text, Txt16.Text}
        If Rs15.EOF And Rs15.BOF Then
        Else
            Rs15.MoveNext()
        End If
        If Rs15.EOF = False Then
            GG = "1"
            FieldValueAdd11()
        Else
            If Rs15.EOF And Rs15.BOF Then
            Else
                Rs15.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd11()
        End If

        Dim Tango1 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
          Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text,
          Txt15.Text, Txt16.Text}
        If Rs15.EOF And Rs15.BOF Then
        Else
            Rs15.MoveNext()
        End If

        If Rs15.EOF = False Then
            GG = "1"
            FieldValueAdd11()
        Else
            If Rs15.EOF And Rs15.BOF Then
            Else
                Rs15.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd11()
        End If

        Dim Whisky As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
          Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text,
          Txt15.Text, Txt16.Text}
        ' The fifteenth step also records PageEndItem. It is the ARDATEPOSINO of the fifteenth
        ' record, or of the last record when the recordset ends earlier.
        If Rs15.EOF And Rs15.BOF Then
        Else
            Rs15.MoveNext()
        End If
        If Rs15.EOF = False Then
            GG = "1"
            FieldValueAdd11()
            If Rs15.EOF And Rs15.BOF Then
            Else
                PageEndItem = Rs15.Fields("ARDATEPOSINO").Value
            End If
        Else
            ' At EOF the cursor goes back to the last record before the key is read, because
            ' reading fields at EOF has no current record.
            If Rs15.EOF And Rs15.BOF Then
            Else
                Rs15.MovePrevious()
                PageEndItem = Rs15.Fields("ARDATEPOSINO").Value
            End If
            GG = "0"
            FieldValueAdd11()
        End If

        ' This fifteenth copy gives, with Theta through Whisky, exactly fifteen row arrays.
        Dim Zulua As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
          Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text,
          Txt15.Text, Txt16.Text}
        ' The order in Alpha becomes the row order in the grid, following the walk forward from
        ' the start record.
        Dim Alpha As Object() = New Object() {Theta, Tango, Golf, Hotel, Lima, Mike, November, Oscar, Papa, Quebec,
   Romeo, Sierra, Tango1, Whisky, Zulua}


        ' Each String() is passed to Rows.Add as the row's cell values, one string per column.
        For Each Rxd As String() In Alpha
            Dgd11.Rows.Add(Rxd)
        Next
        Dim Row0 As DataGridViewRow = Me.Dgd11.Rows(0)
        ' All fifteen rows get the same height, scaled by ScrRate. With ScrRate 1, 50000 / 15 / 16
        ' is about 208.3, stored as the Integer 208. Indexes 0 to 14 exist because exactly fifteen
        ' arrays were added above.
        Row0.Height = 50000 / 15 * ScrRate / 16
        Dim Row1 As DataGridViewRow = Me.Dgd11.Rows(1)
        Row1.Height = 50000 / 15 * ScrRate / 16
        Dim Row2 As DataGridViewRow = Me.Dgd11.Rows(2)
        Row2.Height = 50000 / 15 * ScrRate / 16
        Dim Row3 As DataGridViewRow = Me.Dgd11.Rows(3)
        Row3.Height = 50000 / 15 * ScrRate / 16
        Dim Row4 As DataGridViewRow = Me.Dgd11.Rows(4)
        Row4.Height = 50000 / 15 * ScrRate / 16
        Dim Row5 As DataGridViewRow = Me.Dgd11.Rows(5)
        Row5.Height = 50000 / 15 * ScrRate / 16
        Dim Row6 As DataGridViewRow = Me.Dgd11.Rows(6)
        Row6.Height = 50000 / 15 * ScrRate / 16

        Dim Row7 As DataGridViewRow = Me.Dgd11.Rows(7)
        Row7.Height = 50000 / 15 * ScrRate / 16
        Dim Row8 As DataGridViewRow = Me.Dgd11.Rows(8)
        Row8.Height = 50000 / 15 * ScrRate / 16
        Dim Row9 As DataGridViewRow = Me.Dgd11.Rows(9)
        Row9.Height = 50000 / 15 * ScrRate / 16
        Dim Row10 As DataGridViewRow = Me.Dgd11.Rows(10)
        Row10.Height = 50000 / 15 * ScrRate / 16
        Dim Row11 As DataGridViewRow = Me.Dgd11.Rows(11)
        Row11.Height = 50000 / 15 * ScrRate / 16
        Dim Row12 As DataGridViewRow = Me.Dgd11.Rows(12)
        Row12.Height = 50000 / 15 * ScrRate / 16
        Dim Row13 As DataGridViewRow = Me.Dgd11.Rows(13)
        Row13.Height = 50000 / 15 * ScrRate / 16
        Dim Row14 As DataGridViewRow = Me.Dgd11.Rows(14)
        Row14.Height = 50000 / 15 * ScrRate / 16
        ' Columns are sized last, after every cell is filled, so each width fits the longest value
        ' in its header or any row.
        Dgd11.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

    End Sub
End Class
