' Fills the 15-row grid DgdARBK01 with receivable records for one bank account code and a date
' range taken from text boxes. Data passes through three recordsets: the Rs37 records matching the
' code are copied into Rs36, the Rs36 records from the start date up to the end date are copied
' into Rs34, and the first 15 Rs34 records become grid rows. Each row is read from Txt0–Txt16
' after FieldValueAddARBK01 runs with Rs34 on a record, and GG is "1" for a real record or "0"
' once records run out. KeyDo is reused as the loop flag for every stage. A failed input check
' only shows a message box, and the method then carries on with whatever values the shared fields
' already hold.
Imports ADODB

Partial Public Class ExpAP
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Builds the grid from scratch on every call: existing rows are cleared first, so calling it
    ''' again replaces the page rather than appending to it.
    ''' </summary>
    Public Sub DgdARBK01In()
        DgdARBK01.Rows.Clear()
        DgdARBK01.Visible = True
        ' Seventeen columns match the 17 values in each row array built from Txt0–Txt16 below.
        ' Only columns 0–14 get names here, so columns 15 and 16 keep the names the grid gives
        ' them.
        DgdARBK01.ColumnCount = 17
        DgdARBK01.ColumnHeadersVisible = True
        DgdARBK01.AllowUserToAddRows = False
        DgdARBK01.AllowUserToDeleteRows = False

        ' Header height is a sixteenth of the grid height; for example, a 400-pixel grid gives a
        ' 25-pixel header.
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

        ' Rs37 is opened only when the RsOp37 flag is not "Y", so an already open recordset is
        ' reused as is.
        If RsOp37 = "Y" Then Else OpenRs37()

        '有入新的銀行代碼
        If TextARBK01.Text = "" Then
            ' An empty code only warns. MAdoOdrAcntAPJANCACCT4 keeps its previous value and is
            ' still used for the Seek below.
            MsgBox("請輸入銀行科目代碼")
        Else
            MAdoOdrAcntAPJANCACCT4 = TextARBK01.Text
        End If

        ' The start date is read only when all three start boxes are filled. The end boxes 05–07
        ' are checked only inside this branch, so an empty start box leaves both dates unchanged.
        If TextARBK02.Text = "" Or TextARBK03.Text = "" Or TextARBK04.Text = "" Then
            MsgBox("有日期為空白")
        Else
            ' The three boxes are joined with "/" as year/month/day before IsDate. An impossible
            ' value such as month 13 fails the check and leaves MDgd101002to04 at its old value.
            If IsDate(TextARBK02.Text & "/" & TextARBK03.Text & "/" & TextARBK04.Text) Then
                MDgd101002to04 = CDate(TextARBK02.Text & "/" & TextARBK03.Text & "/" & TextARBK04.Text)
            Else
                MsgBox("你所輸入的時間日期格式不符")
            End If

            ' Same check for the end date. MDgd101005to07 is the inclusive upper bound used by
            ' both scans below.
            If IsDate(TextARBK05.Text & "/" & TextARBK06.Text & "/" & TextARBK07.Text) Then
                MDgd101005to07 = CDate(TextARBK05.Text & "/" & TextARBK06.Text & "/" & TextARBK07.Text)
            Else
                MsgBox("你所輸入的時間日期格式不符")
            End If
        End If


        If RsOp36 = "Y" Then Else OpenRs36()

        If TextARBK01.Text = "" Then
            MsgBox("銀行代碼為空白")
        Else
            MAdoOdrAcntAP17ACCT4 = Trim(TextARBK01.Text)
        End If


        ' Runs before any records are added to Rs36, so Rs36 is meant to hold only what this call
        ' copies in.
        Rs36delete()


        ' The Index is set after Requery. ADO's Seek needs an Index on the recordset, and the Seek
        ' below depends on this order.
        Rs37.Requery()
        Rs37.Index = "ACCT4"


        ' EOF and BOF both true means Rs37 has no records at all, so there is nothing to seek.
        If Rs37.EOF And Rs37.BOF Then
            MsgBox("DgdARBK01 Rs37沒有任何一筆11")
        Else
            ' adSeekFirstEQ places the cursor on the first index entry equal to the code. If there
            ' is no match, the cursor lands on EOF, which the next test catches.
            Rs37.Seek(MAdoOdrAcntAPJANCACCT4, SeekEnum.adSeekFirstEQ)
            If Rs37.EOF Then
                MsgBox("Rs37沒有任何一筆11沒有該代碼紀錄")
            Else

                ' All records with the same key sit next to each other in the ACCT4 index. The
                ' loop copies them one by one and stops at the first record with a different key
                ' or at the end.
                OMAdoOdrAcntAP17ACCT4 = MAdoOdrAcntAPJANCACCT4
                KeyDo = ""
                While KeyDo <> "N"
                    If OMAdoOdrAcntAP17ACCT4 = Rs37.Fields("ACCT4").Value Then
                        Rs36.AddNew()
                        ' Every new Rs36 field is preset to an empty string when its Type is 202
                        ' and to 0 otherwise, so fields that Rs37ToRs36 does not set still get a
                        ' value.
                        For II As Integer = 0 To Rs36.Fields.Count - 1
                            If Rs36(II).Type = 202 Then
                                Rs36(II).Value = ""
                            Else
                                Rs36(II).Value = 0
                            End If
                        Next

                        Rs37ToRs36()


                        KeyDo = ""

                        If Rs37.EOF And Rs37.BOF Then
                        Else
                            Rs37.MoveNext()
                        End If

                        ' Reaching EOF after MoveNext means the matching block ran to the end of
                        ' Rs37, so the copy loop ends.
                        If Rs37.EOF Then
                            KeyDo = "N"
                            Exit While
                        End If


                    Else
                        ' Both branches end the loop. A record whose key differs means the
                        ' matching block is over, whether or not the cursor is at EOF.
                        If Rs37.EOF Then
                            KeyDo = "N"
                            Exit While
                        Else
                            KeyDo = "N"
                            Exit While
                        End If
                    End If


                End While

            End If
        End If

        ' Requery reloads Rs36 so the records just added are seen before the date scan.
        Rs36.Requery()
        Rs36.Index = "ACCT4"


        KeyDo = ""
        If Rs36.EOF And Rs36.BOF Then
        Else
            Rs36.MoveFirst()
        End If

        KeyDo = ""
        If Rs36.EOF And Rs36.BOF Then
            MsgBox("Rs36並無任何一筆")
            KeyDo = "N"
        End If

        ' Skips forward past records dated before the start date. KeyDo "Y" means the cursor is on
        ' the first record inside the range. KeyDo "N" means the scan reached the end of the data
        ' or a record dated after the end date.
        While KeyDo <> "N" And KeyDo <> "Y"
            ' Example: with a start date of the 5th and records dated the 3rd, 4th and 6th, two
            ' MoveNext calls happen and the loop stops with "Y" on the 6th.
            If Rs36.Fields("ARDATE").Value < MDgd101002to04 Then
                If Rs36.EOF And Rs36.BOF Then
                    MsgBox("Rs36並無任何一筆")
                    KeyDo = "N"
                Else
                    Rs36.MoveNext()
                    If Rs36.EOF Or Rs36.BOF Then
                        KeyDo = "N"
                    Else
                        KeyDo = ""
                    End If
                End If
            Else
                ' The first record on or after the start date that is also past the end date stops
                ' the scan. Records after it are never examined.
                If Rs36.Fields("ARDATE").Value > MDgd101005to07 Then
                    KeyDo = "N"
                Else
                    If Rs36.EOF Or Rs36.BOF Then
                        KeyDo = "N"
                    Else
                        KeyDo = "Y"
                    End If
                End If
            End If
        End While


        ' Rs34 is opened if needed and emptied through Rs34delete before the copy, so it holds
        ' only this call's selection.
        If RsOp34 = "Y" Then Else OpenRs34()
        Rs34delete()
        ' Copying starts at the record where the scan stopped with "Y". It continues until EOF or
        ' until a record is dated after the end date, so the range is inclusive at both ends.
        If KeyDo = "Y" Then
            KeyDo = ""
            While KeyDo <> "N"

                ' New Rs34 fields get the same empty-string-or-zero defaults as Rs36 before
                ' Rs36ToRs34 fills them, and each record is saved with Update right away.
                Rs34.AddNew()
                For II As Integer = 0 To Rs34.Fields.Count - 1
                    If Rs34(II).Type = 202 Then
                        Rs34(II).Value = ""
                    Else
                        Rs34(II).Value = 0
                    End If
                Next

                Rs36ToRs34()
                Rs34.Update()

                If Rs36.EOF And Rs36.BOF Then
                Else
                    Rs36.MoveNext()

                End If
                If Rs36.EOF Then
                    KeyDo = "N"

                Else
                    If Rs36.Fields("ARDATE").Value > MDgd101005to07 Then
                        KeyDo = "N"
                    Else
                        KeyDo = ""
                    End If
                End If

            End While

        Else
            ' "N" here means the scan found no record in the range, and Rs34 stays empty.
            If KeyDo = "N" Then
                MsgBox("沒有找到任何一筆符合結果")
            End If

        End If

        ' The Index is set again after Requery, and the cursor is moved to the first record before
        ' the 15 rows are read.
        Rs34.Requery()
        Rs34.Index = "ACCT4"
        If Rs34.BOF And Rs34.EOF Then
        Else
            Rs34.MoveFirst()
        End If
        ' Checks that the cursor is on a record. With at least one record, row 1 is built from the
        ' first record with GG "1".
        If Rs34.EOF = False And Rs34.BOF = False Then '第二筆以後
            GG = "1"
            FieldValueAddARBK01()
        Else
            ' Reached only when Rs34 is empty, because the recordset was just moved to its first
            ' record. No move is made, and the row is built with GG "0".
            If Rs34.BOF And Rs34.EOF Then
            Else
                Rs34.MovePrevious()
            End If
            GG = "0"
            FieldValueAddARBK01()
        End If


        ' Each row array is a snapshot of Txt0–Txt16 taken right after FieldValueAddARBK01, so the
        ' text in those boxes at this point becomes the grid row.
        Dim s1() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}


        ' Each further row moves one record forward. Past the last record, the cursor steps back
        ' onto it and the row is built with GG "0". Example: with 3 records, rows 1–3 use records
        ' 1–3 with GG "1", and rows 4–15 all sit on record 3 with GG "0".
        If Rs34.BOF And Rs34.EOF Then
        Else
            Rs34.MoveNext()
        End If

        If Rs34.EOF = False And Rs34.BOF = False Then '第二筆以後
            GG = "1"
            FieldValueAddARBK01()
        Else
            If Rs34.BOF And Rs34.EOF Then
            Else
                Rs34.MovePrevious()
            End If
            GG = "0"
            FieldValueAddARBK01()
        End If
        Dim s2() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.BOF And Rs34.EOF Then
        Else
            Rs34.MoveNext()
        End If

        If Rs34.EOF = False And Rs34.BOF = False Then '第二筆以後
            GG = "1"
            FieldValueAddARBK01()
        Else
            If Rs34.BOF And Rs34.EOF Then
            Else
                Rs34.MovePrevious()
            End If
            GG = "0"
            FieldValueAddARBK01()
        End If
        Dim s3() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}


        If Rs34.BOF And Rs34.EOF Then
        Else
            Rs34.MoveNext()
        End If

        If Rs34.EOF = False And Rs34.BOF = False Then '第二筆以後
            GG = "1"
            FieldValueAddARBK01()
        Else
            If Rs34.BOF And Rs34.EOF Then
            Else
                Rs34.MovePrevious()
            End If
            GG = "0"
            FieldValueAddARBK01()
        End If
        Dim s4() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}


        If Rs34.BOF And Rs34.EOF Then
        Else
            Rs34.MoveNext()
        End If

        If Rs34.EOF = False And Rs34.BOF = False Then '第二筆以後
            GG = "1"
            FieldValueAddARBK01()
        Else
            If Rs34.BOF And Rs34.EOF Then
            Else
                Rs34.MovePrevious()
            End If
            GG = "0"
            FieldValueAddARBK01()
        End If
        Dim s5() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}


        If Rs34.BOF And Rs34.EOF Then
        Else
            Rs34.MoveNext()
        End If

        If Rs34.EOF = False And Rs34.BOF = False Then '第二筆以後
            GG = "1"
            FieldValueAddARBK01()
        Else
            If Rs34.BOF And Rs34.EOF Then
            Else
                Rs34.MovePrevious()
            End If
            GG = "0"
            FieldValueAddARBK01()
        End If
        Dim s6() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}


        If Rs34.BOF And Rs34.EOF Then
        Else
            Rs34.MoveNext()
        End If

        If Rs34.EOF = False And Rs34.BOF = False Then '第二筆以後
            GG = "1"
            FieldValueAddARBK01()
        Else
            If Rs34.BOF And Rs34.EOF Then
            Else
                Rs34.MovePrevious()
            End If
            GG = "0"
            FieldValueAddARBK01()
        End If
        Dim s7() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}


        If Rs34.BOF And Rs34.EOF Then
        Else
            Rs34.MoveNext()
        End If

        If Rs34.EOF = False And Rs34.BOF = False Then '第二筆以後
            GG = "1"
            FieldValueAddARBK01()
        Else
            If Rs34.BOF And Rs34.EOF Then
            Else
                Rs34.MovePrevious()
            End If
            GG = "0"
            FieldValueAddARBK01()
        End If
        Dim s8() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}


        If Rs34.BOF And Rs34.EOF Then
        Else
            Rs34.MoveNext()
        End If

        If Rs34.EOF = False And Rs34.BOF = False Then '第二筆以後
            GG = "1"
            FieldValueAddARBK01()
        Else
            If Rs34.BOF And Rs34.EOF Then
            Else
                Rs34.MovePrevious()
            End If
            GG = "0"
            FieldValueAddARBK01()
        End If
        Dim s9() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}


        If Rs34.BOF And Rs34.EOF Then
        Else
            Rs34.MoveNext()
        End If

        If Rs34.EOF = False And Rs34.BOF = False Then '第二筆以後
            GG = "1"

            FieldValueAddARBK01()
        Else
            If Rs34.BOF And Rs34.EOF Then
            Else
                Rs34.MovePrevious()
            End If
            GG = "0"

            FieldValueAddARBK01()
        End If
        Dim s10() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}


        If Rs34.BOF And Rs34.EOF Then
        Else
            Rs34.MoveNext()
        End If

        If Rs34.EOF = False And Rs34.BOF = False Then '第二筆以後
            GG = "1"
            FieldValueAddARBK01()
        Else
            If Rs34.BOF And Rs34.EOF Then
            Else
                Rs34.MovePrevious()
            End If
            GG = "0"
            FieldValueAddARBK01()
        End If
        Dim s11() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}


        If Rs34.BOF And Rs34.EOF Then
        Else
            Rs34.MoveNext()
        End If

        If Rs34.EOF = False And Rs34.BOF = False Then '第二筆以後
            GG = "1"
            FieldValueAddARBK01()
        Else
            If Rs34.BOF And Rs34.EOF Then
            Else
                Rs34.MovePrevious()
            End If
            GG = "0"
            FieldValueAddARBK01()
        End If
        Dim s12() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}


        If Rs34.BOF And Rs34.EOF Then
        Else
            Rs34.MoveNext()
        End If

        If Rs34.EOF = False And Rs34.BOF = False Then '第二筆以後
            GG = "1"
            FieldValueAddARBK01()
        Else
            If Rs34.BOF And Rs34.EOF Then
            Else
                Rs34.MovePrevious()
            End If
            GG = "0"
            FieldValueAddARBK01()
        End If
        Dim s13() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}


        If Rs34.BOF And Rs34.EOF Then
        Else
            Rs34.MoveNext()
        End If

        If Rs34.EOF = False And Rs34.BOF = False Then '第二筆以後
            GG = "1"
            FieldValueAddARBK01()
        Else
            If Rs34.BOF And Rs34.EOF Then
            Else
                Rs34.MovePrevious()
            End If
            GG = "0"
            FieldValueAddARBK01()
        End If
        Dim s14() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}


        If Rs34.BOF And Rs34.EOF Then
        Else
            Rs34.MoveNext()
        End If

        If Rs34.EOF = False And Rs34.BOF = False Then '第二筆以後
            GG = "1"

            FieldValueAddARBK01()
            If Rs34.BOF And Rs34.EOF Then
            Else
                ' PageEndItem keeps the ARDATEPOSINO of the record under the 15th row: the 15th
                ' record when there are at least 15, otherwise the last record, and unchanged when
                ' Rs34 is empty.
                PageEndItem = Rs34.Fields("ARDATEPOSINO").Value
            End If

        Else
            If Rs34.BOF And Rs34.EOF Then
            Else
                Rs34.MovePrevious()
                PageEndItem = Rs34.Fields("ARDATEPOSINO").Value
            End If
            GG = "0"

            FieldValueAddARBK01()
        End If
        Dim s15() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}


        ' The grid always gets exactly 15 rows, whatever the number of records, so the fixed
        ' Rows(0)–Rows(14) below always exist.
        Dim SS() As Object = {s1, s2, s3, s4, s5, s6, s7, s8, s9, s10, s11, s12, s13, s14, s15}
        For Each row As Object() In SS
            DgdARBK01.Rows.Add(row)
        Next

        ' Every row gets the same height, 3333.3333333333335 times ScrRate divided by 16.
        Dim SRow1 As DataGridViewRow = DgdARBK01.Rows(0)
        SRow1.Height = 3333.3333333333335 * ScrRate / 16
        Dim SRow2 As DataGridViewRow = DgdARBK01.Rows(1)
        SRow2.Height = 3333.3333333333335 * ScrRate / 16
        Dim SRow3 As DataGridViewRow = DgdARBK01.Rows(2)
        SRow3.Height = 3333.3333333333335 * ScrRate / 16
        Dim SRow4 As DataGridViewRow = DgdARBK01.Rows(3)
        SRow4.Height = 3333.3333333333335 * ScrRate / 16
        Dim SRow5 As DataGridViewRow = DgdARBK01.Rows(4)
        SRow5.Height = 3333.3333333333335 * ScrRate / 16
        Dim SRow6 As DataGridViewRow = DgdARBK01.Rows(5)
        SRow6.Height = 3333.3333333333335 * ScrRate / 16
        Dim SRow7 As DataGridViewRow = DgdARBK01.Rows(6)
        SRow7.Height = 3333.3333333333335 * ScrRate / 16
        Dim SRow8 As DataGridViewRow = DgdARBK01.Rows(7)
        SRow8.Height = 3333.3333333333335 * ScrRate / 16
        Dim SRow9 As DataGridViewRow = DgdARBK01.Rows(8)
        SRow9.Height = 3333.3333333333335 * ScrRate / 16
        Dim SRow10 As DataGridViewRow = DgdARBK01.Rows(9)
        SRow10.Height = 3333.3333333333335 * ScrRate / 16
        Dim SRow11 As DataGridViewRow = DgdARBK01.Rows(10)
        SRow11.Height = 3333.3333333333335 * ScrRate / 16
        Dim SRow12 As DataGridViewRow = DgdARBK01.Rows(11)
        SRow12.Height = 3333.3333333333335 * ScrRate / 16
        Dim SRow13 As DataGridViewRow = DgdARBK01.Rows(12)
        SRow13.Height = 3333.3333333333335 * ScrRate / 16
        Dim SRow14 As DataGridViewRow = DgdARBK01.Rows(13)
        SRow14.Height = 3333.3333333333335 * ScrRate / 16
        Dim SRow15 As DataGridViewRow = DgdARBK01.Rows(14)
        SRow15.Height = 3333.3333333333335 * ScrRate / 16

        ' Column widths are fitted to the header and cell text only after all rows are added, so
        ' the widths cover the final contents.
        DgdARBK01.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

    End Sub
End Class
