' Validates a date range typed into six text boxes and copies the matching records from Rs12 into
' Rs14. It then reads Rs14 back and fills the 17-column grid Dgd10 with one fixed page of 15 rows.
' Rs12 is read through its "ARDATEC" index, and rows are copied while ARDATE is between the start
' and end dates. Rs14 is then re-read in "ACCT4" order. For each grid row, FieldValueAdd10 runs
' with the cursor positioned and GG set, and the row is a snapshot of Txt0–Txt16 taken right after
' that call. PageEndItem records the ARDATEPOSINO of the last record shown.
Partial Public Class ExpAR
    Inherits Form

    Sub Dgd10In()

        ' Rows are cleared before ColumnCount is set, so a repeated call starts with an empty grid
        ' and does not stack a second page under the first.
        Dgd10.Rows.Clear()
        Dgd10.Visible = True

        Dgd10.ColumnCount = 17
        Dgd10.ColumnHeadersVisible = True
        Dgd10.AllowUserToAddRows = False
        Dgd10.AllowUserToDeleteRows = False

        ' The header takes one sixteenth of the grid height, the same divisor the 15 data rows use
        ' at the end. Height is an Integer, so the Double quotient is rounded: a grid 400 high
        ' gives a header of 25.
        Dgd10.ColumnHeadersHeight = Dgd10.Height / 16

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
        ' Only the amount column is right-aligned. Columns 15 and 16 get no name here but still
        ' receive the Txt15 and Txt16 values.
        Dgd10.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Dgd10.Columns(11).Name = "單筆沖轉碼"
        Dgd10.Columns(12).Name = "單筆沖轉序"
        Dgd10.Columns(13).Name = "聯合沖轉碼"
        Dgd10.Columns(14).Name = "聯合沖轉序"

        ' Rs14 is opened only when its open flag is not "Y". Every later Rs14 call depends on this
        ' step having run.
        If RsOp14 = "Y" Then
        Else
            Call OpenRS14()
        End If
        ' RS14delete runs before the input checks below. If a box is empty or a date is invalid,
        ' this call has already happened when the method exits.
        Call RS14delete()
        ' This form-level value is copied before validation, so it is updated even when the method
        ' later exits on bad input.
        MADOPIMORETLE = TextBox1001.Text

        ' The conditions are joined with Or, so a single empty box is enough to stop. The grid is
        ' then left with its columns and no rows.
        If TextBox1001.Text = "" Or TextBox1002.Text = "" Or TextBox1003.Text = "" Or
                    TextBox1004.Text = "" Or TextBox1005.Text = "" Or TextBox1006.Text = "" Or
                    TextBox1007.Text = "" Then
            MsgBox("欄位中有未填入之項目")
            Exit Sub
        End If

        Dim sDate As Date
        Dim oDate As Date
        ' Each date is built as the text "box/box/box" and checked with IsDate under the current
        ' culture. The same strings are implicitly converted to Date just below, so both steps
        ' read the parts in the same order.
        If IsDate(TextBox1002.Text & "/" & TextBox1003.Text & "/" & TextBox1004.Text) And IsDate(TextBox1005.Text & "/" & TextBox1006.Text & "/" & TextBox1007.Text) Then
        Else
            MsgBox("所輸入的日期格式不符")
            Exit Sub
        End If
        sDate = TextBox1002.Text & "/" & TextBox1003.Text & "/" & TextBox1004.Text
        oDate = TextBox1005.Text & "/" & TextBox1006.Text & "/" & TextBox1007.Text

        ' The start and end dates are kept in form-level fields, and the Seek and every ARDATE
        ' comparison below use these copies.
        MDgd101002to04 = sDate
        MDgd101005to07 = oDate

        If RsOp12 = "Y" Then
        Else
            Call OpenRS12()
        End If

        ' Requery refreshes Rs12 before the search. The index must be set before Seek, because
        ' Seek looks up the key in the current index.
        Rs12.Requery()
        Rs12.Index = "ARDATEC"

        ' An empty Rs12 only shows a message and carries on. The EOF branch below then sets KeyDo
        ' to "N", so nothing is copied, but the 15 grid rows are still built.
        If Rs12.EOF And Rs12.BOF Then
            MsgBox("Dgd10In rs12沒有任何一筆")
        Else
            ' In ADO, the second argument 1 is adSeekFirstEQ: it finds the first record whose key
            ' equals the start date. If no record has exactly that date, the cursor ends at EOF.
            Rs12.Seek(MDgd101002to04, 1)
        End If
        ' Without an exact match, this scans from the first record for the first ARDATE on or
        ' after the start date. Example: records at start−2, start−1 and start+1 days with the end
        ' at start+5. The scan steps past the first two and stops on start+1 with KeyDo "Y". If no
        ' record reaches the start date, KeyDo becomes "N".
        If Rs12.EOF Then
            KeyDo = ""
            If Rs12.EOF And Rs12.BOF Then
                KeyDo = "N"
            Else
                Rs12.MoveFirst()
            End If
            Do Until KeyDo = "N" Or KeyDo = "Y"
                ' While a record is still before the start date, the scan moves forward. It ends
                ' with "N" when it runs off the end.
                If Rs12("ARDATE").Value < MDgd101002to04 Then
                    If Rs12.EOF And Rs12.BOF Then
                    Else
                        Rs12.MoveNext()
                    End If

                    If Rs12.EOF Or Rs12.BOF Then
                        KeyDo = "N"
                    Else
                        KeyDo = ""
                    End If
                Else
                    ' The first record on or after the start date counts only if it is not past
                    ' the end date. Otherwise there is no record in range.
                    If Rs12("ARDATE").Value > MDgd101005to07 Then
                        KeyDo = "N"
                    Else
                        If Rs12.EOF Or Rs12.BOF Then
                            KeyDo = "N"
                        Else
                            KeyDo = "Y"
                        End If
                    End If


                End If

            Loop
        Else
            ' An exact match on the start date still fails when the end date comes before it, for
            ' example when the start date is later than the end date.
            If Rs12("ARDATE").Value > MDgd101005to07 Then
                KeyDo = "N"
            Else
                KeyDo = "Y"
            End If
        End If

        ' From the first in-range record, one Rs14 row is added per Rs12 record. This goes on
        ' until Rs12 reaches EOF or an ARDATE passes the end date.
        If KeyDo = "Y" Then
            KeyDo = ""

            Do Until KeyDo = "N"
                Rs14.AddNew()
                Dim i2 As Integer
                For i2 = 0 To Rs14.Fields.Count - 1
                    ' In ADO, type 202 is adVarWChar. Those fields start as empty strings, and
                    ' every other field starts as 0, so no field of the new row is left unset.
                    If Rs14.Fields(i2).Type = 202 Then
                        Rs14.Fields(i2).Value = ""
                    Else
                        Rs14.Fields(i2).Value = 0
                    End If

                Next
                ' The blank row is saved before RS12toRS14 runs, so that call starts with a stored
                ' row with every field already filled.
                Rs14.Update()

                Call RS12toRS14()
                If Rs12.EOF And Rs12.BOF Then
                Else
                    Rs12.MoveNext()
                End If
                ' Because of the check just above, the next ARDATE is read only when Rs12 is not
                ' at EOF.
                If Rs12.EOF Then
                    KeyDo = "N"
                Else

                    If Rs12("ARDATE").Value > MDgd101005to07 Then
                        KeyDo = "N"
                    Else
                        KeyDo = ""
                    End If

                End If

            Loop

        End If

        ' Requery makes the rows added above visible. The "ACCT4" index then sets the order in
        ' which the grid rows are read.
        Rs14.Requery()
        Rs14.Index = "ACCT4"

        If Rs14.BOF And Rs14.EOF Then
        Else
            Rs14.MoveFirst()
        End If
        ' The pattern used for each grid row: GG is "1" when the cursor is on a record. Past the
        ' end, the cursor steps back onto the last record and GG is "0". If Rs14 is empty, no move
        ' is made and GG is "0". FieldValueAdd10 runs in both cases.
        If Rs14.EOF = False And Rs14.BOF = False Then
            GG = "1"
            Call FieldValueAdd10()
        Else
            If Rs14.BOF And Rs14.EOF Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            Call FieldValueAdd10()
        End If


        ' The snapshot is taken after FieldValueAdd10 and before the cursor moves again, so each
        ' array matches the record chosen just above.
        Dim R0Bd0 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text,
        Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        ' The next 14 blocks repeat the same step. With fewer than 15 records, each block after
        ' the last record moves to EOF, steps back, and runs with GG "0". The trailing rows
        ' therefore come from the last record in that mode.
        If Rs14.BOF And Rs14.EOF Then
        Else
            Rs14.MoveNext()
        End If
        If Rs14.EOF = False And Rs14.BOF = False Then
            GG = "1"
            Call FieldValueAdd10()
        Else
            If Rs14.BOF And Rs14.EOF Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            Call FieldValueAdd10()
        End If


        Dim R0Bd1 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text,
        Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}


        If Rs14.BOF And Rs14.EOF Then
        Else
            Rs14.MoveNext()
        End If
        If Rs14.EOF = False And Rs14.BOF = False Then
            GG = "1"
            Call FieldValueAdd10()
        Else
            If Rs14.BOF And Rs14.EOF Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            Call FieldValueAdd10()
        End If


        Dim R0Bd2 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text,
        Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs14.BOF And Rs14.EOF Then
        Else
            Rs14.MoveNext()
        End If
        If Rs14.EOF = False And Rs14.BOF = False Then
            GG = "1"
            Call FieldValueAdd10()
        Else
            If Rs14.BOF And Rs14.EOF Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            Call FieldValueAdd10()
        End If



        Dim R0Bd3 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text,
        Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs14.BOF And Rs14.EOF Then
        Else
            Rs14.MoveNext()
        End If
        If Rs14.EOF = False And Rs14.BOF = False Then
            GG = "1"
            Call FieldValueAdd10()
        Else
            If Rs14.BOF And Rs14.EOF Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            Call FieldValueAdd10()
        End If


        Dim R0Bd4 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text,
        Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}


        If Rs14.BOF And Rs14.EOF Then
        Else
            Rs14.MoveNext()
        End If
        If Rs14.EOF = False And Rs14.BOF = False Then
            GG = "1"
            Call FieldValueAdd10()
        Else
            If Rs14.BOF And Rs14.EOF Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            Call FieldValueAdd10()
        End If


        Dim R0Bd5 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text,
        Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs14.BOF And Rs14.EOF Then
        Else
            Rs14.MoveNext()
        End If
        If Rs14.EOF = False And Rs14.BOF = False Then
            GG = "1"
            Call FieldValueAdd10()
        Else
            If Rs14.BOF And Rs14.EOF Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            Call FieldValueAdd10()
        End If


        Dim R0Bd6 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text,
        Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs14.BOF And Rs14.EOF Then
        Else
            Rs14.MoveNext()
        End If
        If Rs14.EOF = False And Rs14.BOF = False Then
            GG = "1"
            Call FieldValueAdd10()
        Else
            If Rs14.BOF And Rs14.EOF Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            Call FieldValueAdd10()
        End If


        Dim R0Bd7 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text,
        Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs14.BOF And Rs14.EOF Then
        Else
            Rs14.MoveNext()
        End If
        If Rs14.EOF = False And Rs14.BOF = False Then
            GG = "1"
            Call FieldValueAdd10()
        Else
            If Rs14.BOF And Rs14.EOF Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            Call FieldValueAdd10()
        End If


        Dim R0Bd8 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text,
        Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs14.BOF And Rs14.EOF Then
        Else
            Rs14.MoveNext()
        End If
        If Rs14.EOF = False And Rs14.BOF = False Then
            GG = "1"
            Call FieldValueAdd10()
        Else
            If Rs14.BOF And Rs14.EOF Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            Call FieldValueAdd10()
        End If


        Dim R0Bd9 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text,
        Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs14.BOF And Rs14.EOF Then
        Else
            Rs14.MoveNext()
        End If
        If Rs14.EOF = False And Rs14.BOF = False Then
            GG = "1"
            Call FieldValueAdd10()
        Else
            If Rs14.BOF And Rs14.EOF Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            Call FieldValueAdd10()
        End If


        Dim R0Bd10 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text,
        Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs14.BOF And Rs14.EOF Then
        Else
            Rs14.MoveNext()
        End If
        If Rs14.EOF = False And Rs14.BOF = False Then
            GG = "1"
            Call FieldValueAdd10()
        Else
            If Rs14.BOF And Rs14.EOF Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            Call FieldValueAdd10()
        End If


        Dim R0Bd11 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text,
        Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs14.BOF And Rs14.EOF Then
        Else
            Rs14.MoveNext()
        End If
        If Rs14.EOF = False And Rs14.BOF = False Then
            GG = "1"
            Call FieldValueAdd10()
        Else
            If Rs14.BOF And Rs14.EOF Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            Call FieldValueAdd10()
        End If


        Dim R0Bd12 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text,
        Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs14.BOF And Rs14.EOF Then
        Else
            Rs14.MoveNext()
        End If
        If Rs14.EOF = False And Rs14.BOF = False Then
            GG = "1"
            Call FieldValueAdd10()
        Else
            If Rs14.BOF And Rs14.EOF Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            Call FieldValueAdd10()
        End If


        Dim R0Bd13 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text,
        Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs14.BOF And Rs14.EOF Then
        Else
            Rs14.MoveNext()
        End If
        If Rs14.EOF = False And Rs14.BOF = False Then
            GG = "1"
            Call FieldValueAdd10()
        Else
            If Rs14.BOF And Rs14.EOF Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            Call FieldValueAdd10()
        End If


        Dim R0Bd14 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text,
        Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs14.BOF And Rs14.EOF Then
        Else
            Rs14.MoveNext()
        End If
        If Rs14.EOF = False And Rs14.BOF = False Then
            GG = "1"
            Call FieldValueAdd10()
            ' The fifteenth block also saves the key of the record it shows. With fewer records,
            ' this is the last record, reached by MovePrevious. With an empty Rs14, PageEndItem
            ' keeps its earlier value.
            If Rs14.BOF And Rs14.EOF Then
            Else
                PageEndItem = Rs14.Fields("ARDATEPOSINO").Value
            End If
        Else
            If Rs14.BOF And Rs14.EOF Then
            Else
                Rs14.MovePrevious()
                PageEndItem = Rs14.Fields("ARDATEPOSINO").Value
            End If
            GG = "0"
            Call FieldValueAdd10()
        End If

        ' Data0 always holds exactly 15 arrays of 17 strings each, one per grid row, in the order
        ' they were read.
        Dim Data0 As Object() = {R0Bd0, R0Bd1, R0Bd2, R0Bd3,
                                 R0Bd4, R0Bd5, R0Bd6, R0Bd7,
                                 R0Bd8, R0Bd9, R0Bd10, R0Bd11,
                                 R0Bd12, R0Bd13, R0Bd14}

        Dim Ro As String()
        For Each Ro In Data0
            ' Each String() is passed as the ParamArray of Rows.Add, so each string fills one of
            ' the 17 columns, from left to right.
            Dgd10.Rows.Add(Ro)
        Next

        Dim fRow0 As DataGridViewRow = Dgd10.Rows(0)
        ' Every row gets the same height, derived from ScrRate and divided by 16. Together with
        ' the header, that makes 16 equal bands. The Double is rounded when it is assigned to the
        ' Integer Height.
        fRow0.Height = 3333.3333333333335 * ScrRate / 16
        Dim fRow1 As DataGridViewRow = Dgd10.Rows(1)
        fRow1.Height = 3333.3333333333335 * ScrRate / 16
        Dim fRow2 As DataGridViewRow = Dgd10.Rows(2)
        fRow2.Height = 3333.3333333333335 * ScrRate / 16
        Dim fRow3 As DataGridViewRow = Dgd10.Rows(3)
        fRow3.Height = 3333.3333333333335 * ScrRate / 16
        Dim fRow4 As DataGridViewRow = Dgd10.Rows(4)
        fRow4.Height = 3333.3333333333335 * ScrRate / 16
        Dim fRow5 As DataGridViewRow = Dgd10.Rows(5)
        fRow5.Height = 3333.3333333333335 * ScrRate / 16
        Dim fRow6 As DataGridViewRow = Dgd10.Rows(6)
        fRow6.Height = 3333.3333333333335 * ScrRate / 16
        Dim fRow7 As DataGridViewRow = Dgd10.Rows(7)
        fRow7.Height = 3333.3333333333335 * ScrRate / 16
        Dim fRow8 As DataGridViewRow = Dgd10.Rows(8)
        fRow8.Height = 3333.3333333333335 * ScrRate / 16
        Dim fRow9 As DataGridViewRow = Dgd10.Rows(9)
        fRow9.Height = 3333.3333333333335 * ScrRate / 16
        Dim fRow10 As DataGridViewRow = Dgd10.Rows(10)
        fRow10.Height = 3333.3333333333335 * ScrRate / 16
        Dim fRow11 As DataGridViewRow = Dgd10.Rows(11)
        fRow11.Height = 3333.3333333333335 * ScrRate / 16
        Dim fRow12 As DataGridViewRow = Dgd10.Rows(12)
        fRow12.Height = 3333.3333333333335 * ScrRate / 16
        Dim fRow13 As DataGridViewRow = Dgd10.Rows(13)
        fRow13.Height = 3333.3333333333335 * ScrRate / 16

        Dim fRow14 As DataGridViewRow = Dgd10.Rows(14)
        fRow14.Height = 3333.3333333333335 * ScrRate / 16

        ' The columns are sized to fit both the header and the cell text only after all 15 rows
        ' are present, so the widths cover every value shown.
        Dgd10.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

    End Sub

End Class
