' Fills the Dgd9 grid with a fixed page of 15 rows. It first makes sure the Rs37 and Rs34
' recordsets are open and calls Rs34delete. It then finds the highest WATERNO in Rs37 and calls
' LoopRs37ToRs34 from that key. Next it walks Rs34 forward from its first record, one step per
' row: each step sets GG, calls FieldValueAdd9 and copies Txt0 through Txt16 into a 17-element
' array. When the cursor runs past the end it steps back onto the last record and uses GG "0", and
' the final step also records PageEndItem.
Imports VB = Microsoft.VisualBasic
Imports System.Text  '120408
Imports ADODB
Partial Public Class ExpAP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the grid from scratch on every call. It leaves changed, for the caller, the cursor
    ''' positions of Rs37 and Rs34 and the form-level values it sets: GG, KeyDo, PageEndItem and the
    ''' MAdoOdrAcntAP9 variables.
    ''' </summary>
    Sub DGD9In()
        Dgd9.Rows.Clear()
        Dgd9.Visible = True
        ' The 17 columns match the 17 text boxes copied into each row array. Only columns 0 to 14
        ' get names, so columns 15 and 16 stay unnamed but still receive Txt15 and Txt16.
        Dgd9.ColumnCount = 17 '120409
        Dgd9.ColumnHeadersVisible = True
        Dgd9.AllowUserToAddRows = False
        Dgd9.AllowUserToDeleteRows = False
        ' The header takes a sixteenth of the grid height. "/" yields a Double that is converted
        ' back to an integer, so a 400-pixel grid gives 25, and 410 gives 25.625, which rounds to
        ' 26.
        Dgd9.ColumnHeadersHeight = Dgd9.Height / 16
        Dgd9.Columns(0).Name = "日期加序號"
        Dgd9.Columns(1).Name = "科目"
        Dgd9.Columns(2).Name = "科目名稱"
        Dgd9.Columns(3).Name = "工廠代碼"
        Dgd9.Columns(4).Name = "工廠名稱"
        Dgd9.Columns(5).Name = "原PI號碼"
        Dgd9.Columns(6).Name = "歸屬批次"
        Dgd9.Columns(7).Name = "金額或餘額"
        Dgd9.Columns(8).Name = "實際收款日"
        Dgd9.Columns(9).Name = "預計收款日"
        Dgd9.Columns(10).Name = "日期"

        ' Right-aligns only the amount column; the alignment carries over to the rows added later.
        Dgd9.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Dgd9.Columns(11).Name = "單筆沖轉碼"
        Dgd9.Columns(12).Name = "單筆沖轉序"
        Dgd9.Columns(13).Name = "聯合沖轉碼"
        Dgd9.Columns(14).Name = "聯合沖轉序"

        ' RsOp37 and RsOp34 hold "Y" once their recordset is open, so the open routines run only
        ' when the flag holds anything else. Rs34delete then runs on the opened Rs34 before Rs37
        ' is read.
        If RsOp37 = "Y" Then

        Else
            Call OpenRs37()
        End If
        If RsOp34 = "Y" Then

        Else
            Call OpenRs34()
        End If
        Call Rs34delete()

        ' Requery refreshes the data, and the Index is set again after it because the later
        ' MoveLast and Seek depend on WATERNO ordering.
        Rs37.Requery()
        Rs37.Index = "WATERNO"
        ' MoveLast is skipped on an empty recordset, where it would raise an error. The next test
        ' then catches the empty case and shows a message instead of reading fields.
        If Rs37.BOF And Rs37.EOF Then
        Else
            Rs37.MoveLast()
        End If
        If Rs37.EOF Or Rs37.BOF Then
            MsgBox("目前無任何Rs37")
        Else
            ' With the cursor on the last record in WATERNO order, this takes the highest WATERNO,
            ' together with WATERITMREC and CODE from that same record.
            MAdoOdrAcntAP9WATERNO = Rs37.Fields("WATERNO").Value
            OMAdoOdrAcntAP9WATERNO = Rs37.Fields("WATERNO").Value
            MAdoOdrAcntAP9WATERITMREC = Rs37.Fields("WATERITMREC").Value
            MADOPIMORETLE = Rs37.Fields("CODE").Value

            ' Seek with adSeekFirstEQ lands on the first record carrying that WATERNO, which
            ' differs from the last record when several share the key. Only WATERNO is read again
            ' there, so WATERITMREC and CODE still come from the last duplicate.
            Rs37.Requery()
            Rs37.Index = "WATERNO"
            Rs37.Seek(MAdoOdrAcntAP9WATERNO, ADODB.SeekEnum.adSeekFirstEQ)
            ' If Seek finds no match, the cursor is at EOF and LoopRs37ToRs34 is not called.
            If Rs37.EOF Then
                MsgBox("DGD9IN 沒有任何Rs37")
            Else
                MAdoOdrAcntAP9WATERNO = Rs37.Fields("WATERNO").Value  '921229
                OMAdoOdrAcntAP9WATERNO = Rs37.Fields("WATERNO").Value
                ' KeyDo is cleared just before LoopRs37ToRs34 runs, so that routine starts with it
                ' empty.
                KeyDo = ""

                Call LoopRs37ToRs34()  '120929
            End If
        End If

        ' Rs34 is read only after LoopRs37ToRs34, so the requery picks up whatever that call left
        ' in it. The first grid row comes from the first record in WATERNO order.
        Rs34.Requery()
        Rs34.Index = "WATERNO"
        If Rs34.EOF And Rs34.BOF Then
        Else
            Rs34.MoveFirst()
        End If
        ' GG tells FieldValueAdd9 whether a current record exists ("1") or the cursor is past the
        ' end ("0"). The text boxes are read right after each call, so every row holds whatever
        ' the call leaves in Txt0 to Txt16.
        If Rs34.EOF = False Then
            GG = "1"
            Call FieldValueAdd9()
            ' The first WATERNO is split into pieces of 4, 2, 2 and 4 characters; for example,
            ' "ABCDEFGHIJKL" gives "ABCD", "EF", "GH" and "IJKL". These boxes are filled only when
            ' Rs34 has a first record.
            TextBox1.Text = Mid(Rs34.Fields("WATERNO").Value, 1, 4)
            TextBox2.Text = Mid(Rs34.Fields("WATERNO").Value, 5, 2)
            TextBox3.Text = Mid(Rs34.Fields("WATERNO").Value, 7, 2)
            TextBox4.Text = Mid(Rs34.Fields("WATERNO").Value, 9, 4)
        Else
            ' Reached only when Rs34 is empty, so MovePrevious is skipped and FieldValueAdd9 runs
            ' with GG "0".
            If Rs34.EOF And Rs34.BOF Then
            Else
                Rs34.MovePrevious()
            End If

            GG = "0"
            Call FieldValueAdd9()  'CHT
        End If

        ' Each snapshot is a new String array, so later calls that change the text boxes do not
        ' alter rows already captured.
        Dim ARRLINE5 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text,
           Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        '120319
        '----------------------------
        If Rs34.EOF And Rs34.BOF Then
        Else
            ' Each block below repeats one step: advance unless the recordset is empty, then fill
            ' with GG "1". Past the end, it moves back onto the last record and fills with GG "0".
            ' Because the cursor returns to the last record, the next MoveNext passes the end
            ' again. With 3 records, rows 4 to 15 all take the GG "0" path from the third record.
            Rs34.MoveNext()
        End If
        If Rs34.EOF = False Then
            GG = "1"
            Call FieldValueAdd9()  'CHT
        Else
            If Rs34.EOF And Rs34.BOF Then
            Else
                Rs34.MovePrevious()
            End If

            GG = "0"
            Call FieldValueAdd9()  'CHT
        End If

        Dim ARRLINE6 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text,
          Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        '120319
        '---------------------------------
        If Rs34.EOF And Rs34.BOF Then
        Else
            Rs34.MoveNext()
        End If
        If Rs34.EOF = False Then
            GG = "1"
            Call FieldValueAdd9()  'CHT
        Else
            If Rs34.EOF And Rs34.BOF Then
            Else
                Rs34.MovePrevious()
            End If

            GG = "0"
            Call FieldValueAdd9()  'CHT
        End If
        Dim ARRLINE7 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text,
          Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        '----------------------------------120319
        If Rs34.EOF And Rs34.BOF Then
        Else
            Rs34.MoveNext()
        End If
        If Rs34.EOF = False Then
            GG = "1"
            Call FieldValueAdd9()  'CHT
        Else
            If Rs34.EOF And Rs34.BOF Then
            Else
                Rs34.MovePrevious()
            End If

            GG = "0"
            Call FieldValueAdd9()  'CHT
        End If

        Dim ARRLINE8 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text,
          Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        '----------------------------------120319
        If Rs34.EOF And Rs34.BOF Then
        Else
            Rs34.MoveNext()
        End If
        If Rs34.EOF = False Then
            GG = "1"
            Call FieldValueAdd9()  'CHT
        Else
            If Rs34.EOF And Rs34.BOF Then
            Else
                Rs34.MovePrevious()
            End If

            GG = "0"
            Call FieldValueAdd9()  'CHT
        End If

        Dim ARRLINE9 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text,
          Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        '----------------------------------
        If Rs34.EOF And Rs34.BOF Then
        Else
            Rs34.MoveNext()
        End If
        If Rs34.EOF = False Then
            GG = "1"
            Call FieldValueAdd9()  'CHT
        Else
            If Rs34.EOF And Rs34.BOF Then
            Else
                Rs34.MovePrevious()
            End If

            GG = "0"
            Call FieldValueAdd9()  'CHT
        End If

        Dim ARRLINE10 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text,
          Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        '----------------------------------
        If Rs34.EOF And Rs34.BOF Then
        Else
            Rs34.MoveNext()
        End If
        If Rs34.EOF = False Then
            GG = "1"
            Call FieldValueAdd9()  'CHT
        Else
            If Rs34.EOF And Rs34.BOF Then
            Else
                Rs34.MovePrevious()
            End If

            GG = "0"
            Call FieldValueAdd9()  'CHT
        End If

        Dim ARRLINE11 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text,
          Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        '----------------------------------
        If Rs34.EOF And Rs34.BOF Then
        Else
            Rs34.MoveNext()
        End If
        If Rs34.EOF = False Then
            GG = "1"
            Call FieldValueAdd9()  'CHT
        Else
            If Rs34.EOF And Rs34.BOF Then
            Else
                Rs34.MovePrevious()
            End If

            GG = "0"
            Call FieldValueAdd9()  'CHT
        End If

        Dim ARRLINE12 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text,
          Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        '---------------------------------------120319
        If Rs34.EOF And Rs34.BOF Then
        Else
            Rs34.MoveNext()
        End If
        If Rs34.EOF = False Then
            GG = "1"
            Call FieldValueAdd9()  'CHT
        Else
            If Rs34.EOF And Rs34.BOF Then
            Else
                Rs34.MovePrevious()
            End If

            GG = "0"
            Call FieldValueAdd9()  'CHT
        End If

        Dim ARRLINE13 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text,
          Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        '-----------------------------------120319
        If Rs34.EOF And Rs34.BOF Then
        Else
            Rs34.MoveNext()
        End If
        If Rs34.EOF = False Then
            GG = "1"
            Call FieldValueAdd9()  'CHT
        Else
            If Rs34.EOF And Rs34.BOF Then
            Else
                Rs34.MovePrevious()
            End If

            GG = "0"
            Call FieldValueAdd9()  'CHT
        End If

        Dim ARRLINE14 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text,
          Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        '-------------------------------------------120319
        If Rs34.EOF And Rs34.BOF Then
        Else
            Rs34.MoveNext()
        End If
        If Rs34.EOF = False Then
            GG = "1"
            Call FieldValueAdd9()  'CHT
        Else
            If Rs34.EOF And Rs34.BOF Then
            Else
                Rs34.MovePrevious()
            End If

            GG = "0"
            Call FieldValueAdd9()  'CHT
        End If

        Dim ARRLINE15 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text,
          Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        '----------------------------------------120319
        If Rs34.EOF And Rs34.BOF Then
        Else
            Rs34.MoveNext()
        End If
        If Rs34.EOF = False Then
            GG = "1"
            Call FieldValueAdd9()  'CHT
        Else
            If Rs34.EOF And Rs34.BOF Then
            Else
                Rs34.MovePrevious()
            End If

            GG = "0"
            Call FieldValueAdd9()  'CHT
        End If

        Dim ARRLINE16 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text,
          Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        '--------------------------------------120319
        If Rs34.EOF And Rs34.BOF Then
        Else
            Rs34.MoveNext()
        End If
        If Rs34.EOF = False Then
            GG = "1"
            Call FieldValueAdd9()  'CHT
        Else
            If Rs34.EOF And Rs34.BOF Then
            Else
                Rs34.MovePrevious()
            End If

            GG = "0"
            Call FieldValueAdd9()  'CHT
        End If

        Dim ARRLINE17 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text,
          Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        '--------------------------------------
        If Rs34.EOF And Rs34.BOF Then
        Else
            ' The inner test repeats the outer one, so this block advances the cursor the same way
            ' as the others.
            If Rs34.EOF And Rs34.BOF Then
            Else
                Rs34.MoveNext()
            End If
        End If
        If Rs34.EOF = False Then
            GG = "1"
            Call FieldValueAdd9()  'CHT
        Else
            If Rs34.EOF And Rs34.BOF Then
            Else
                Rs34.MovePrevious()
            End If

            GG = "0"
            Call FieldValueAdd9()  'CHT
        End If

        Dim ARRLINE18 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text,
          Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        '--------------------------------------
        If Rs34.EOF And Rs34.BOF Then
        Else
            Rs34.MoveNext()
        End If
        If Rs34.EOF = False Then
            GG = "1"
            Call FieldValueAdd9()  'CHT
        Else
            If Rs34.EOF And Rs34.BOF Then
            Else
                Rs34.MovePrevious()
            End If

            GG = "0"
            Call FieldValueAdd9()  'CHT
        End If

        Dim ARRLINE19 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text,
          Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        '--------------------------------------
        If Rs34.EOF And Rs34.BOF Then
        Else
            Rs34.MoveNext()
        End If
        ' In this last step, PageEndItem takes ARDATEPOSINO from the record behind the fifteenth
        ' row: the current record, or the last one after stepping back.
        If Rs34.EOF = False Then
            GG = "1"
            Call FieldValueAdd9()  'CHT
            If Rs34.EOF And Rs34.BOF Then
            Else
                PageEndItem = Rs34.Fields("ARDATEPOSINO").Value
            End If
        Else
            ' When Rs34 is empty, neither the move nor the read happens, so PageEndItem keeps
            ' whatever value it had before.
            If Rs34.EOF And Rs34.BOF Then
            Else
                Rs34.MovePrevious()
                PageEndItem = Rs34.Fields("ARDATEPOSINO").Value
            End If
            GG = "0"
            Call FieldValueAdd9()  'CHT
        End If

        ' There are always 15 arrays in fixed order, so the grid always gets exactly 15 rows, even
        ' when Rs34 holds fewer records or none.
        Dim ARR = New Object() {ARRLINE5, ARRLINE6, ARRLINE7, ARRLINE8, ARRLINE9, ARRLINE10, ARRLINE11, ARRLINE12, ARRLINE13, ARRLINE14, ARRLINE15, ARRLINE16, ARRLINE17, ARRLINE18, ARRLINE19}
        For Each ARRLINE As String() In ARR
            ' Passing a String array to the ParamArray of Rows.Add fills one cell per element,
            ' from Txt0 in column 0 through Txt16 in column 16.
            Dgd9.Rows.Add(ARRLINE)
        Next

        ' Row indexes 0 to 14 always exist because exactly 15 rows were just added. Each height
        ' scales with ScrRate and is divided by 16, the same divisor used for the header.
        dgd9.rows(0).Height() = 3333.3333333333335 * (ScrRate) / 16 '12516
        dgd9.rows(1).Height() = 3333.3333333333335 * (ScrRate) / 16
        dgd9.rows(2).Height() = 3333.3333333333335 * (ScrRate) / 16
        dgd9.rows(3).Height() = 3333.3333333333335 * (ScrRate) / 16
        dgd9.rows(4).Height() = 3333.3333333333335 * (ScrRate) / 16
        dgd9.rows(5).Height() = 3333.3333333333335 * (ScrRate) / 16
        dgd9.rows(6).Height() = 3333.3333333333335 * (ScrRate) / 16
        dgd9.rows(7).Height() = 3333.3333333333335 * (ScrRate) / 16
        dgd9.rows(8).Height() = 3333.3333333333335 * (ScrRate) / 16
        dgd9.rows(9).Height() = 3333.3333333333335 * (ScrRate) / 16
        dgd9.rows(10).Height() = 3333.3333333333335 * (ScrRate) / 16
        dgd9.rows(11).Height() = 3333.3333333333335 * (ScrRate) / 16
        dgd9.rows(12).Height() = 3333.3333333333335 * (ScrRate) / 16
        dgd9.rows(13).Height() = 3333.3333333333335 * (ScrRate) / 16
        dgd9.rows(14).Height() = 3333.3333333333335 * (ScrRate) / 16 '120120
        ' Column widths are fitted only after all rows are in and sized, so every cell value
        ' counts toward the width.
        Dgd9.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

    End Sub
End Class
