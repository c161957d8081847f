' Fills the grid DgdARBALL02 with one fixed page of 15 rows taken from recordset Rs19 in index
' ACCT4 order, starting at the record whose key is "1211" plus PageBeginItemCodeBal.
' DgdARCodeBALIn moves the cursor one record per row. For each row it calls FieldValueAdd19, which
' rebuilds the form fields Txt0 to Txt16 and loads or blanks them according to the shared flag GG,
' and then copies their Text into a 17-string row. Page position lives in form fields:
' BeginShowCodeBal chooses how the start is found, PageBeginItemCodeBal is settled before the
' walk, and PageEndItemCodeBal is written at the 15th row.
Imports ADODB

Partial Public Class ExpAR
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Clears and rebuilds the grid on every call. It always ends with exactly 15 rows, because
    ''' each of the 15 steps adds one row, filled from a record or left blank once the recordset is
    ''' exhausted. It leaves PageBeginItemCodeBal, MADOPIMORETLE and PageEndItemCodeBal set for
    ''' later calls.
    ''' </summary>
    Sub DgdARCodeBALIn()
        '加入客戶應收帳款金額
        DgdARBALL02.Rows.Clear()

        CmdARBALL06.Visible = True
        CmdARBALL07.Visible = True
        CmdARBALL08.Visible = True

        CmdARBALL06.Text = "上一頁 "
        CmdARBALL07.Text = "下一頁 "
        CmdARBALL08.Text = " "

        DgdARBALL02.Visible = True
        ' Seventeen columns match the 17 strings taken from Txt0 to Txt16. Only columns 0 to 14
        ' are named here, and only columns 0 to 2 ever receive text, since FieldValueAdd19 fills
        ' just Txt0 to Txt2.
        DgdARBALL02.ColumnCount = 17
        DgdARBALL02.ColumnHeadersVisible = True
        DgdARBALL02.AllowUserToAddRows = False
        DgdARBALL02.AllowUserToDeleteRows = False
        ' The header takes a sixteenth of the grid's height; for example, a 320-pixel grid gets a
        ' 20-pixel header.
        DgdARBALL02.ColumnHeadersHeight = DgdARBALL02.Height / 16
        DgdARBALL02.Columns(0).Name = "客戶代碼"
        DgdARBALL02.Columns(1).Name = "客戶名稱"
        DgdARBALL02.Columns(2).Name = "金額或餘額"
        DgdARBALL02.Columns(3).Name = "-"
        DgdARBALL02.Columns(4).Name = "-"
        DgdARBALL02.Columns(5).Name = "-"
        DgdARBALL02.Columns(6).Name = "-"
        DgdARBALL02.Columns(7).Name = "-"
        DgdARBALL02.Columns(8).Name = "-"
        DgdARBALL02.Columns(9).Name = "-"
        DgdARBALL02.Columns(10).Name = "-"
        ' Column 2 receives the amount formatted with two decimals, so right alignment lines up
        ' the decimal points.
        DgdARBALL02.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DgdARBALL02.Columns(11).Name = "-"
        DgdARBALL02.Columns(12).Name = "-"
        DgdARBALL02.Columns(13).Name = "-"
        DgdARBALL02.Columns(14).Name = "-"

        ' "Y" starts from the first record of index ACCT4; any other value resumes from the code
        ' already held in PageBeginItemCodeBal.
        If BeginShowCodeBal = "Y" Then


            ' Requery reloads Rs19 so the page shows current data. The Index is then set, because
            ' Seek and the ACCT4 order used below work on the current index.
            Rs19.Requery()     '重新擷取資料
            Rs19.Index = "ACCT4"
            ' On an empty recordset the cursor is left where it is and no CODE is read.
            If Rs19.EOF = True And Rs19.BOF = True Then
            Else
                Rs19.MoveFirst()
                MADOPIMORETLE = Rs19.Fields("CODE").Value
                PageBeginItemCodeBal = Rs19.Fields("CODE").Value
            End If
            ' This clears BeginShow; BeginShowCodeBal, the flag tested above, is not changed here.
            BeginShow = "N"
        Else

            Rs19.Requery()     '重新擷取資料
            Rs19.Index = "ACCT4"
            ' Seek looks up the two-part ACCT4 key made of "1211" and the stored code.
            ' adSeekFirstEQ lands on the first exact match; when there is no match the cursor ends
            ' at EOF, which the next test checks.
            Rs19.Seek(New Object() {"1211", PageBeginItemCodeBal}, SeekEnum.adSeekFirstEQ)
            If Rs19.EOF = False Then
                MADOPIMORETLE = Rs19.Fields("CODE").Value
                PageBeginItemCodeBal = Rs19.Fields("CODE").Value
            Else
                ' With no match, the start falls back to the first record, so a stored code that
                ' is no longer present restarts the page from the top.
                If Rs19.EOF = True And Rs19.BOF = True Then
                Else
                    Rs19.MoveFirst()     '回到第一筆記錄
                End If
                MADOPIMORETLE = Rs19.Fields("CODE").Value
                PageBeginItemCodeBal = Rs19.Fields("CODE").Value
            End If
        End If

        ' The cursor is placed again using the now-settled start code. A found record becomes row
        ' 1 with GG "1"; otherwise a blank row is produced with GG "0".
        Rs19.Requery()     '重新擷取資料
        Rs19.Index = "ACCT4"
        Rs19.Seek(New Object() {"1211", PageBeginItemCodeBal}, SeekEnum.adSeekFirstEQ)
        If Rs19.EOF = False Then
            GG = "1"
            Call FieldValueAdd19()
        Else
            If Rs19.EOF = True And Rs19.BOF = True Then
            Else
                ' A failed Seek leaves the cursor at EOF. MovePrevious steps back onto the last
                ' record, so the later MoveNext calls do not run from EOF, where ADO raises an
                ' error, and instead reach EOF again and keep giving blank rows.
                Rs19.MovePrevious()
            End If
            GG = "0"
            Call FieldValueAdd19()
        End If

        ' Row 1's texts are captured now because the next FieldValueAdd19 call replaces all 17
        ' text boxes.
        Dim aa() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text,
                                    Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
                                    Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs19.EOF = True And Rs19.BOF = True Then
        Else
            ' Each later block repeats one step: advance a record, or, if that passes the end,
            ' step back to the last record and emit a blank row. With 3 records from the start to
            ' the end of the index, rows 1 to 3 hold data and rows 4 to 15 are blank. MoveNext
            ' does not re-check the "1211" key, so rows simply follow index order.
            Rs19.MoveNext()
        End If
        If Rs19.EOF = False Then
            GG = "1"
            Call FieldValueAdd19()
        Else
            If Rs19.EOF = True And Rs19.BOF = True Then
            Else
                Rs19.MovePrevious()
            End If
            GG = "0"
            Call FieldValueAdd19()
        End If

        Dim bb() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text,
                                    Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
                                    Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}


        If Rs19.EOF = True And Rs19.BOF = True Then
        Else
            Rs19.MoveNext()
        End If
        If Rs19.EOF = False Then
            GG = "1"
            Call FieldValueAdd19()
        Else
            If Rs19.EOF = True And Rs19.BOF = True Then
            Else
                Rs19.MovePrevious()
            End If
            GG = "0"
            Call FieldValueAdd19()
        End If

        Dim cc() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text,
                                    Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
                                    Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs19.EOF = True And Rs19.BOF = True Then
        Else
            Rs19.MoveNext()
        End If
        If Rs19.EOF = False Then
            GG = "1"
            Call FieldValueAdd19()
        Else
            If Rs19.EOF = True And Rs19.BOF = True Then
            Else
                Rs19.MovePrevious()
            End If
            GG = "0"
            Call FieldValueAdd19()
        End If

        Dim dd() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text,
                                    Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
                                    Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '如果筆數比第15筆少則將空白的資料加入顯示
        If Rs19.EOF = True And Rs19.BOF = True Then
        Else
            Rs19.MoveNext()
        End If
        If Rs19.EOF = False Then
            GG = "1"
            Call FieldValueAdd19()
        Else
            If Rs19.EOF = True And Rs19.BOF = True Then
            Else
                Rs19.MovePrevious()
            End If
            GG = "0"
            Call FieldValueAdd19()
        End If


        Dim ee() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text,
                                    Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
                                    Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '如果筆數比第15筆少則將空白的資料加入顯示
        If Rs19.EOF = True And Rs19.BOF = True Then
        Else
            Rs19.MoveNext()
        End If
        If Rs19.EOF = False Then
            GG = "1"
            Call FieldValueAdd19()
        Else
            If Rs19.EOF = True And Rs19.BOF = True Then
            Else
                Rs19.MovePrevious()
            End If
            GG = "0"
            Call FieldValueAdd19()
        End If

        Dim ff() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text,
                                    Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
                                    Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '如果筆數比第15筆少則將空白的資料加入顯示
        If Rs19.EOF = True And Rs19.BOF = True Then
        Else
            Rs19.MoveNext()
        End If
        If Rs19.EOF = False Then
            GG = "1"
            Call FieldValueAdd19()
        Else
            If Rs19.EOF = True And Rs19.BOF = True Then
            Else
                Rs19.MovePrevious()
            End If
            GG = "0"
            Call FieldValueAdd19()
        End If

        ' The array is named ggRow rather than following the two-letter pattern because VB names
        ' ignore case: a local gg would hide the GG flag that this method sets and FieldValueAdd19
        ' tests.
        Dim ggRow() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text,
                                    Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
                                    Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '如果筆數比第15筆少則將空白的資料加入顯示
        If Rs19.EOF = True And Rs19.BOF = True Then
        Else
            Rs19.MoveNext()
        End If
        If Rs19.EOF = False Then
            GG = "1"
            Call FieldValueAdd19()
        Else
            If Rs19.EOF = True And Rs19.BOF = True Then
            Else
                Rs19.MovePrevious()
            End If
            GG = "0"
            Call FieldValueAdd19()
        End If

        Dim hh() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text,
                                    Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
                                    Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '如果筆數比第15筆少則將空白的資料加入顯示
        If Rs19.EOF = True And Rs19.BOF = True Then
        Else
            Rs19.MoveNext()
        End If
        If Rs19.EOF = False Then
            GG = "1"
            Call FieldValueAdd19()
        Else
            If Rs19.EOF = True And Rs19.BOF = True Then
            Else
                Rs19.MovePrevious()
            End If
            GG = "0"
            Call FieldValueAdd19()
        End If

        Dim ii() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text,
                                    Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
                                    Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '如果筆數比第15筆少則將空白的資料加入顯示
        If Rs19.EOF = True And Rs19.BOF = True Then
        Else
            Rs19.MoveNext()
        End If
        If Rs19.EOF = False Then
            GG = "1"
            Call FieldValueAdd19()
        Else
            If Rs19.EOF = True And Rs19.BOF = True Then
            Else
                Rs19.MovePrevious()
            End If
            GG = "0"
            Call FieldValueAdd19()
        End If

        Dim jj() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text,
                                    Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
                                    Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '如果筆數比第15筆少則將空白的資料加入顯示
        If Rs19.EOF = True And Rs19.BOF = True Then
        Else
            Rs19.MoveNext()
        End If
        If Rs19.EOF = False Then
            GG = "1"
            Call FieldValueAdd19()
        Else
            If Rs19.EOF = True And Rs19.BOF = True Then
            Else
                Rs19.MovePrevious()
            End If
            GG = "0"
            Call FieldValueAdd19()
        End If

        Dim kk() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text,
                                    Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
                                    Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs19.EOF = True And Rs19.BOF = True Then
        Else
            Rs19.MoveNext()
        End If
        If Rs19.EOF = False Then
            GG = "1"
            Call FieldValueAdd19()
        Else
            If Rs19.EOF = True And Rs19.BOF = True Then
            Else
                Rs19.MovePrevious()
            End If
            GG = "0"
            Call FieldValueAdd19()
        End If

        Dim ll() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text,
                                    Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
                                    Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs19.EOF = True And Rs19.BOF = True Then
        Else
            Rs19.MoveNext()
        End If
        If Rs19.EOF = False Then
            GG = "1"
            Call FieldValueAdd19()
        Else
            If Rs19.EOF = True And Rs19.BOF = True Then
            Else
                Rs19.MovePrevious()
            End If
            GG = "0"
            Call FieldValueAdd19()
        End If

        Dim mm() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text,
                                    Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
                                    Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs19.EOF = True And Rs19.BOF = True Then
        Else
            Rs19.MoveNext()
        End If
        If Rs19.EOF = False Then
            GG = "1"
            Call FieldValueAdd19()
        Else
            If Rs19.EOF = True And Rs19.BOF = True Then
            Else
                Rs19.MovePrevious()
            End If
            GG = "0"
            Call FieldValueAdd19()
        End If

        Dim nn() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text,
                                    Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
                                    Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs19.EOF = True And Rs19.BOF = True Then
        Else
            Rs19.MoveNext()
        End If
        ' The 15th step also stores PageEndItemCodeBal from field ARDATEPOSINO. It is read from
        ' the 15th record, or from the last record when the page ran past the end; on an empty
        ' recordset it is not changed.
        If Rs19.EOF = False Then
            GG = "1"
            Call FieldValueAdd19()
            If Rs19.EOF = True And Rs19.BOF = True Then
            Else
                PageEndItemCodeBal = Rs19.Fields("ARDATEPOSINO").Value
            End If
        Else
            If Rs19.EOF = True And Rs19.BOF = True Then
            Else
                Rs19.MovePrevious()
                PageEndItemCodeBal = Rs19.Fields("ARDATEPOSINO").Value
            End If
            GG = "0"
            Call FieldValueAdd19()
        End If

        Dim oo() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text,
                                    Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
                                    Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        '=========================== 15筆開始寫入 ========================
        For Each row As String() In New Object() {aa, bb, cc, dd, ee, ff, ggRow, hh, ii, jj, kk, ll, mm, nn, oo}
            ' Rows.Add with a string array fills cells from left to right, so each 17-element
            ' array matches the 17 columns exactly. Fifteen arrays are always added, which
            ' guarantees that rows 0 to 14 exist for the height settings.
            DgdARBALL02.Rows.Add(row)
        Next
        Dim a1 As DataGridViewRow = DgdARBALL02.Rows(0)
        ' Each height is 3333.33/16, about 208.33, times ScrRate; for example, a ScrRate of 0.12
        ' gives 25 pixels. The same formula is used for all 15 rows.
        a1.Height = 3333.3333333333335 * ScrRate / 16
        Dim a2 As DataGridViewRow = DgdARBALL02.Rows(1)
        a2.Height = 3333.3333333333335 * ScrRate / 16
        Dim a3 As DataGridViewRow = DgdARBALL02.Rows(2)
        a3.Height = 3333.3333333333335 * ScrRate / 16
        Dim a4 As DataGridViewRow = DgdARBALL02.Rows(3)
        a4.Height = 3333.3333333333335 * ScrRate / 16
        Dim a5 As DataGridViewRow = DgdARBALL02.Rows(4)
        a5.Height = 3333.3333333333335 * ScrRate / 16
        Dim a6 As DataGridViewRow = DgdARBALL02.Rows(5)
        a6.Height = 3333.3333333333335 * ScrRate / 16
        Dim a7 As DataGridViewRow = DgdARBALL02.Rows(6)
        a7.Height = 3333.3333333333335 * ScrRate / 16
        Dim a8 As DataGridViewRow = DgdARBALL02.Rows(7)
        a8.Height = 3333.3333333333335 * ScrRate / 16
        Dim a9 As DataGridViewRow = DgdARBALL02.Rows(8)
        a9.Height = 3333.3333333333335 * ScrRate / 16
        Dim a10 As DataGridViewRow = DgdARBALL02.Rows(9)
        a10.Height = 3333.3333333333335 * ScrRate / 16
        Dim a11 As DataGridViewRow = DgdARBALL02.Rows(10)
        a11.Height = 3333.3333333333335 * ScrRate / 16
        Dim a12 As DataGridViewRow = DgdARBALL02.Rows(11)
        a12.Height = 3333.3333333333335 * ScrRate / 16
        Dim a13 As DataGridViewRow = DgdARBALL02.Rows(12)
        a13.Height = 3333.3333333333335 * ScrRate / 16
        Dim a14 As DataGridViewRow = DgdARBALL02.Rows(13)
        a14.Height = 3333.3333333333335 * ScrRate / 16
        Dim a15 As DataGridViewRow = DgdARBALL02.Rows(14)
        a15.Height = 3333.3333333333335 * ScrRate / 16

        ' Sizing the columns after the rows are in lets the widths follow the loaded codes, names
        ' and amounts as well as the headers.
        DgdARBALL02.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)


    End Sub

    ''' <summary>
    ''' Builds the current row's values from Rs19's current record: GG "1" copies CODE, SNME and the
    ''' formatted UNINVAMTAR into Txt0 to Txt2, and GG "0" blanks them. It never moves the cursor,
    ''' so the caller must place Rs19 and set GG before each call.
    ''' </summary>
    Sub FieldValueAdd19()

        ' New text boxes are created on every call and start with no text, which is why Txt3 to
        ' Txt16 stay empty in every row. They are not placed on the form here; they only carry the
        ' strings that the caller copies.
        Txt0 = New TextBox
        Txt0.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Txt0.Height = ScrRate * 400
        Txt1 = New TextBox
        Txt1.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Txt1.Height = ScrRate * 400
        Txt2 = New TextBox
        Txt2.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Txt2.Height = ScrRate * 400
        Txt3 = New TextBox
        Txt3.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Txt3.Height = ScrRate * 400
        Txt4 = New TextBox
        Txt4.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Txt4.Height = ScrRate * 400
        Txt5 = New TextBox
        Txt5.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Txt5.Height = ScrRate * 400
        Txt6 = New TextBox
        Txt6.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Txt6.Height = ScrRate * 400
        Txt7 = New TextBox
        Txt7.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Txt7.Height = ScrRate * 400
        Txt8 = New TextBox
        Txt8.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Txt8.Height = ScrRate * 400
        Txt9 = New TextBox
        Txt9.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Txt9.Height = ScrRate * 400
        Txt10 = New TextBox
        Txt10.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Txt10.Height = ScrRate * 400
        Txt11 = New TextBox
        Txt11.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Txt11.Height = ScrRate * 400
        Txt12 = New TextBox
        Txt12.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Txt12.Height = ScrRate * 400
        Txt13 = New TextBox
        Txt13.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Txt13.Height = ScrRate * 400
        Txt14 = New TextBox
        Txt14.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Txt14.Height = ScrRate * 400
        Txt15 = New TextBox
        Txt15.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Txt15.Height = ScrRate * 400
        Txt16 = New TextBox
        Txt16.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Txt16.Height = ScrRate * 400

        If GG = "1" Then

            Txt0.Text = Rs19.Fields("CODE").Value
            Txt1.Text = Rs19.Fields("SNME").Value
            ' The format "#########0.00" always shows two decimals, at least one integer digit and
            ' no thousands separators: 1234.5 gives "1234.50" and 0 gives "0.00".
            Txt2.Text = Format(Rs19.Fields("UNINVAMTAR").Value, "#########0.00")

        End If
        ' Any GG value other than "1" leaves the boxes as freshly created, so the "0" branch only
        ' makes the blank row explicit.
        If GG = "0" Then

            Txt0.Text = ""
            Txt1.Text = ""
            Txt2.Text = ""
        End If
    End Sub

End Class
