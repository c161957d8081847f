' Fills the grid Dgd10 with a fixed page of 15 rows, built from Rs32 records whose ARDATE falls
' between a start date and an end date typed into six text boxes. Each matching Rs32 record gets a
' new Rs34 record, whose fields are first set to blank or zero before Rs32toRs34 is called. Rs34
' is then reread in ACCT4 index order. Each grid row comes from positioning Rs34, setting the
' form-level flag GG, calling FieldValueAdd10 and copying the seventeen boxes Txt0–Txt16 into an
' array. The method shares form state with other members: RsOp32, RsOp34, KeyDo, GG,
' MADOPIMORETLE, MDgd101002to04, MDgd101005to07 and PageEndItem.
Partial Public Class ExpAP
    Inherits System.Windows.Forms.Form

    Public Sub Dgd10In()
        ' Clearing first means a repeated call replaces the previous page instead of appending to
        ' it. If a later input check fails, the grid is left empty.
        Dgd10.Rows.Clear()
        Dgd10.Visible = True
        ' Seventeen columns match the seventeen Txt0–Txt16 values captured for every row further
        ' down.
        Dgd10.ColumnCount = 17
        Dgd10.ColumnHeadersVisible = True
        Dgd10.AllowUserToAddRows = False
        Dgd10.AllowUserToDeleteRows = False
        ' The header takes one sixteenth of the grid height, the same share as each of the 15 data
        ' rows.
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
        ' Only column 7 is right-aligned. Every other column keeps the default alignment.
        Dgd10.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Dgd10.Columns(11).Name = "單筆沖轉碼"
        Dgd10.Columns(12).Name = "單筆沖轉序"
        Dgd10.Columns(13).Name = "聯合沖轉碼"
        Dgd10.Columns(14).Name = "聯合沖轉序"
        ' RsOp34 = "Y" skips OpenRs34. Any other value, including empty, opens it. OpenRs34 and
        ' Rs34delete both run before the input checks below, so they happen even when the method
        ' exits on a blank or invalid field.
        If RsOp34 = "Y" Then

        Else
            OpenRs34()
        End If
        Rs34delete()


        ' Keeps the TextBox1001 text in form state. Its only use here is the "ADEL" comparison
        ' before OpenRS32.
        MADOPIMORETLE = TextBox1001.Text

        ' Or, not OrElse, is used, so every box is tested. Any single empty box out of the seven
        ' stops the method with a message and no rows.
        If TextBox1001.Text = "" Or TextBox1002.Text = "" Or TextBox1003.Text = "" Or
            TextBox1004.Text = "" Or TextBox1005.Text = "" Or TextBox1006.Text = "" Or
            TextBox1007.Text = "" Then
            MsgBox("欄位中有未填入之項目")
            Exit Sub
        Else

        End If

        ' The year, month and day boxes are joined with "/" and passed to IsDate. For example, a
        ' day of 31 in a thirty-day month fails, and both dates must pass.
        If IsDate(TextBox1002.Text & "/" & TextBox1003.Text & "/" & TextBox1004.Text) And
            IsDate(TextBox1005.Text & "/" & TextBox1006.Text & "/" & TextBox1007.Text) Then
        Else
            MsgBox("所輸入的日期格式不符")
            Exit Sub
        End If

        ' These joined start and end strings are the bounds compared against ARDATE in every scan
        ' below.
        MDgd101002to04 = TextBox1002.Text & "/" & TextBox1003.Text & "/" & TextBox1004.Text
        MDgd101005to07 = TextBox1005.Text & "/" & TextBox1006.Text & "/" & TextBox1007.Text

        ' As with Rs34, RsOp32 = "Y" means Rs32 is reused without reopening.
        If RsOp32 = "Y" Then

        Else
            If MADOPIMORETLE = "ADEL" Then
                MsgBox("MADOPIMORETLE為ADEL")
            End If
            OpenRS32()
        End If
        ' Requery rereads Rs32 before each page build. Index must be set before Seek, because ADO
        ' Seek searches on the current index.
        Rs32.Requery()
        Rs32.Index = "ARDATEC"
        If Rs32.EOF And Rs32.BOF Then
            MsgBox("Dgd10In Rs32沒有任何一筆")
        Else
            ' adSeekFirstEQ lands on the first record whose key equals the start date. With no
            ' exact match, ADO leaves the recordset at EOF, which selects the scanning branch
            ' below.
            Rs32.Seek(MDgd101002to04, ADODB.SeekEnum.adSeekFirstEQ)
        End If

        If Rs32.EOF = True Then
            ' KeyDo acts as a three-state flag: "" keeps scanning, "Y" means a record inside the
            ' range was found, and "N" means stop with nothing to copy.
            KeyDo = ""  '利用 KeyDo 控制繼續工作與否
            If Rs32.EOF And Rs32.BOF Then
                KeyDo = "N"
            Else
                ' With no exact start-date match, the scan restarts from the first record in index
                ' order and walks forward.
                Rs32.MoveFirst()
            End If

            ' For example, take ARDATE values 1, 3 and 5 with a range of 2 to 4. Record 1 is below
            ' the start, so the cursor moves on. Record 3 is neither below 2 nor above 4, so KeyDo
            ' becomes "Y" with the cursor on 3. With a range of 6 to 9, every record is below the
            ' start and the scan ends at EOF with "N".
            Do While KeyDo <> "N" And KeyDo <> "Y"
                If Rs32.Fields("ARDATE").Value < MDgd101002to04 Then

                    If Rs32.EOF And Rs32.BOF Then

                    Else
                        Rs32.MoveNext()
                    End If

                    If Rs32.EOF = True Or Rs32.BOF = True Then
                        KeyDo = "N"
                    Else
                        KeyDo = ""
                    End If
                Else
                    ' The first record at or past the start but already beyond the end means the
                    ' range holds nothing, so KeyDo becomes "N".
                    If Rs32.Fields("ARDATE").Value > MDgd101005to07 Then
                        KeyDo = "N"
                    Else
                        If Rs32.EOF = True Or Rs32.BOF = True Then
                            KeyDo = "N"
                        Else
                            KeyDo = "Y"
                        End If
                    End If
                End If
            Loop
        Else
            ' An exact start match can still lie beyond the end date when the start is later than
            ' the end. That case yields "N" and no Rs34 records.
            If Rs32.Fields("ARDATE").Value > MDgd101005to07 Then
                KeyDo = "N"
            Else
                KeyDo = "Y"
            End If

        End If

        If KeyDo = "Y" Then
            ' Resets KeyDo so the copy loop runs at least once for the record already under the
            ' Rs32 cursor.
            KeyDo = ""
            Do While KeyDo <> "N"

                ' Every field of the new Rs34 record is set before Update: adVarWChar fields get
                ' "" and all other types get 0. Rs32toRs34 then runs against the saved record.
                Rs34.AddNew()

                For i As Integer = 0 To Rs34.Fields.Count - 1 Step 1
                    If Rs34.Fields.Item(i).Type = ADODB.DataTypeEnum.adVarWChar Then
                        Rs34.Fields.Item(i).Value = ""
                    Else
                        Rs34.Fields.Item(i).Value = 0
                    End If
                Next i
                Rs34.Update()
                Rs32toRs34()

                If Rs32.EOF And Rs32.BOF Then
                Else
                    ' Advances Rs32 after each copy. The loop stops at EOF or at the first ARDATE
                    ' past the end date, relying on the ARDATEC order from the Seek.
                    Rs32.MoveNext()
                End If

                If Rs32.EOF Then
                    KeyDo = "N"
                Else
                    If Rs32.Fields("ARDATE").Value > MDgd101005to07 Then
                        KeyDo = "N"
                    Else
                        KeyDo = ""
                    End If
                End If
            Loop
        End If

        ' Requery makes the records just added visible. Switching Index to ACCT4 sets the order in
        ' which the page rows are read.
        Rs34.Requery()
        Rs34.Index = "ACCT4"

        If Rs34.BOF And Rs34.EOF Then
        Else
            ' Positions Rs34 on its first record for row 1. When Rs34 is empty, GG is "0" and
            ' FieldValueAdd10 still runs, so a row is produced either way.
            Rs34.MoveFirst()
        End If
        If Rs34.EOF = False And Rs34.BOF = False Then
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

        ' A snapshot of the seventeen Txt boxes is taken right after FieldValueAdd10, so this row
        ' holds whatever those boxes contain at that moment.
        Dim o As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        ' Each later row repeats one step: MoveNext, then GG = "1" if a record is current. Once
        ' past the end, MovePrevious returns to the last record and GG = "0". Every later step
        ' then lands on EOF again, so all remaining rows are made with GG = "0".
        If Rs34.BOF And Rs34.EOF Then
        Else
            Rs34.MoveNext()
        End If
        If Rs34.EOF = False And Rs34.BOF = False Then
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

        Dim s As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.BOF And Rs34.EOF Then
        Else
            Rs34.MoveNext()
        End If
        If Rs34.EOF = False And Rs34.BOF = False Then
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

        Dim x As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.BOF And Rs34.EOF Then
        Else
            Rs34.MoveNext()
        End If
        If Rs34.EOF = False And Rs34.BOF = False Then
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

        Dim y As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.BOF And Rs34.EOF Then
        Else
            Rs34.MoveNext()
        End If
        If Rs34.EOF = False And Rs34.BOF = False Then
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

        Dim z As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.BOF And Rs34.EOF Then
        Else
            Rs34.MoveNext()
        End If
        If Rs34.EOF = False And Rs34.BOF = False Then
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

        Dim aa As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.BOF And Rs34.EOF Then
        Else
            Rs34.MoveNext()
        End If
        If Rs34.EOF = False And Rs34.BOF = False Then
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

        Dim bb As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.BOF And Rs34.EOF Then
        Else
            Rs34.MoveNext()
        End If
        If Rs34.EOF = False And Rs34.BOF = False Then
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

        Dim cc As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.BOF And Rs34.EOF Then
        Else
            Rs34.MoveNext()
        End If
        If Rs34.EOF = False And Rs34.BOF = False Then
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

        Dim dd As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.BOF And Rs34.EOF Then
        Else
            Rs34.MoveNext()
        End If
        If Rs34.EOF = False And Rs34.BOF = False Then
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

        Dim ee As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.BOF And Rs34.EOF Then
        Else
            Rs34.MoveNext()
        End If
        If Rs34.EOF = False And Rs34.BOF = False Then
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

        Dim ff As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.BOF And Rs34.EOF Then
        Else
            Rs34.MoveNext()
        End If
        If Rs34.EOF = False And Rs34.BOF = False Then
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

        Dim hh As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.BOF And Rs34.EOF Then
        Else
            Rs34.MoveNext()
        End If
        If Rs34.EOF = False And Rs34.BOF = False Then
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

        Dim ii As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.BOF And Rs34.EOF Then
        Else
            Rs34.MoveNext()
        End If
        If Rs34.EOF = False And Rs34.BOF = False Then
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

        Dim jj As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.BOF And Rs34.EOF Then
        Else
            Rs34.MoveNext()
        End If
        ' The fifteenth step also stores ARDATEPOSINO of the current record in PageEndItem. When
        ' records ran out, that is the last record after MovePrevious. It is skipped only when
        ' Rs34 is empty.
        If Rs34.EOF = False And Rs34.BOF = False Then
            GG = "1"
            FieldValueAdd10()
            If Rs34.BOF And Rs34.EOF Then
            Else
                PageEndItem = Rs34.Fields("ARDATEPOSINO").Value
            End If
        Else
            If Rs34.BOF And Rs34.EOF Then
            Else
                Rs34.MovePrevious()
                PageEndItem = Rs34.Fields("ARDATEPOSINO").Value
            End If
            GG = "0"
            FieldValueAdd10()
        End If

        Dim kk As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        ' The fifteen snapshot arrays, in capture order, become grid rows 0 to 14.
        Dim table As Object() = {o, s, x, y, z, aa, bb, cc, dd, ee, ff, hh, ii, jj, kk}

        For Each element As String() In table
            ' Rows.Add takes a ParamArray of Object, so each String array spreads into seventeen
            ' cells rather than filling one cell with the array.
            Dgd10.Rows.Add(element)
        Next

        With Dgd10.Rows(0)
            ' Every row gets the same height: 3333.3333333333335 × ScrRate ÷ 16. With ScrRate = 1
            ' that is about 208.33, stored as 208 because Height is an Integer.
            .Height = 3333.3333333333335 * ScrRate / 16
        End With

        With Dgd10.Rows(1)
            .Height = 3333.3333333333335 * ScrRate / 16
        End With

        With Dgd10.Rows(2)
            .Height = 3333.3333333333335 * ScrRate / 16
        End With

        With Dgd10.Rows(3)
            .Height = 3333.3333333333335 * ScrRate / 16
        End With

        With Dgd10.Rows(4)
            .Height = 3333.3333333333335 * ScrRate / 16
        End With

        With Dgd10.Rows(5)
            .Height = 3333.3333333333335 * ScrRate / 16
        End With

        With Dgd10.Rows(6)
            .Height = 3333.3333333333335 * ScrRate / 16
        End With

        With Dgd10.Rows(7)
            .Height = 3333.3333333333335 * ScrRate / 16
        End With

        With Dgd10.Rows(8)
            .Height = 3333.3333333333335 * ScrRate / 16
        End With

        With Dgd10.Rows(9)
            .Height = 3333.3333333333335 * ScrRate / 16
        End With

        With Dgd10.Rows(10)
            .Height = 3333.3333333333335 * ScrRate / 16
        End With

        With Dgd10.Rows(11)
            .Height = 3333.3333333333335 * ScrRate / 16
        End With

        With Dgd10.Rows(12)
            .Height = 3333.3333333333335 * ScrRate / 16
        End With

        With Dgd10.Rows(13)
            .Height = 3333.3333333333335 * ScrRate / 16
        End With

        With Dgd10.Rows(14)
            .Height = 3333.3333333333335 * ScrRate / 16
        End With

        ' Columns are sized last, after all fifteen rows exist, so the widths fit both the headers
        ' and every cell value.
        Dgd10.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

    End Sub

End Class
