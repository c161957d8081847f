' Fills the DgdARBK01 grid with up to fifteen receivable records for one bank account code whose
' ARDATE lies between two dates typed on the form. Records pass through three recordsets. Rs17 is
' sought by the code and its matching rows are copied into Rs16. Rs16 is scanned to the first
' record inside the date range, and that range is copied into Rs14. Rs14 is then walked record by
' record through FieldValueAddARBK01, and the Txt0–Txt16 texts it leaves become the grid rows. The
' shared field KeyDo carries loop state between steps, and the value left by the date scan decides
' whether Rs14 is filled.
Imports ADODB
Imports JRO
Imports System.Runtime.Versioning

Partial Public Class ExpAR
    Inherits System.Windows.Forms.Form

#Region "step.9.1"

    ''' <summary>
    ''' No input check stops this method. A message box only warns, and later steps run with
    ''' whatever code and dates the fields already hold. PageEndItem is left at the ARDATEPOSINO of
    ''' the last record shown, unless Rs14 is empty.
    ''' </summary>
    Public Sub DgdARBK01In()
        'step.2 'Add.DataGridView title---------------------------------------
        DgdARBK01.Rows.Clear()
        DgdARBK01.Visible = True
        ' Seventeen columns match the seventeen Txt texts captured for each row; only the first
        ' fifteen get names here, so columns 15 and 16 stay unnamed.
        DgdARBK01.ColumnCount = 17
        DgdARBK01.ColumnHeadersVisible = True
        DgdARBK01.AllowUserToAddRows = False
        DgdARBK01.AllowUserToDeleteRows = False
        ' Height is an Integer, so the quotient is rounded back on assignment; a 400-pixel grid
        ' gives a 25-pixel header, one sixteenth of the grid.
        DgdARBK01.ColumnHeadersHeight = DgdARBK01.Height / 16

        DgdARBK01.Columns(0).Name = "日期加序號"
        DgdARBK01.Columns(1).Name = "科目"
        DgdARBK01.Columns(2).Name = "科目名稱"
        DgdARBK01.Columns(3).Name = "客戶代碼"
        DgdARBK01.Columns(4).Name = "客戶名稱"
        DgdARBK01.Columns(5).Name = "原PI號碼"

        DgdARBK01.Columns(6).Name = "歸屬批次"
        DgdARBK01.Columns(7).Name = "金額或餘額"
        DgdARBK01.Columns(8).Name = "實際收款日"
        DgdARBK01.Columns(9).Name = "預計收款日"
        DgdARBK01.Columns(10).Name = "日期"

        ' Right alignment applies to the amount-or-balance column only.
        DgdARBK01.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DgdARBK01.Columns(11).Name = "單筆沖轉碼"
        DgdARBK01.Columns(12).Name = "單筆沖轉序"
        DgdARBK01.Columns(13).Name = "聯合沖轉碼"
        DgdARBK01.Columns(14).Name = "聯合沖轉序"
        'step.3------------------------------------------------------------------
        If RsOp17 = "Y" Then
        Else
            ' Rs17 is opened only when RsOp17 is not "Y"; the Requery and Seek in step 4 need it
            ' open.
            OpenRS17()
        End If

        ' The typed code is taken unless the box is empty. MsgBox does not stop the method, so an
        ' empty box still reaches the Seek below with the code held before.
        If TextARBK01.Text = "" Then
            MsgBox("請輸入銀行科目代碼")
        Else
            MAdoOdrAcntARJANCACCT4 = TextARBK01.Text  '由轉入
        End If

        ' If any start date part is blank, neither the start nor the end date is updated, even
        ' when the end boxes are filled, so both keep their earlier values.
        If TextARBK02.Text = "" Or TextARBK03.Text = "" Or TextARBK04.Text = "" Then
            MsgBox("有日期為空白")
        Else
            ' IsDate is tested first so CDate never gets text it cannot convert; on a bad date
            ' MDgd101002to04 keeps its earlier value. The parts are joined with slashes in box
            ' order, so how they parse follows the culture's date order.
            If IsDate(TextARBK02.Text & "/" & TextARBK03.Text & "/" & TextARBK04.Text) = True Then
                MDgd101002to04 = CDate(TextARBK02.Text & "/" & TextARBK03.Text & "/" & TextARBK04.Text)
            Else
                MsgBox("你所輸入的時間日期格式不符")
            End If

            ' The end date boxes are not checked for blanks; three empty boxes give "//", which
            ' fails IsDate and shows the format message.
            If IsDate(TextARBK05.Text & "/" & TextARBK06.Text & "/" & TextARBK07.Text) = True Then
                MDgd101005to07 = CDate(TextARBK05.Text & "/" & TextARBK06.Text & "/" & TextARBK07.Text)
            Else
                MsgBox("你所輸入的時間日期格式不符")
            End If
        End If

#Region "------------------step.4------------------------------"
        'step.4------------------------------------------------------------------
        If RsOp16 = "Y" Then
        Else
            ' Rs16 is opened on demand like Rs17, and RS16delete is called before the copy loop
            ' adds rows from Rs17.
            OpenRS16()
        End If
        If TextARBK01.Text = "" Then
            MsgBox("銀行代碼為空白")
        Else
            ' The Seek below uses MAdoOdrAcntARJANCACCT4 from step 3, not this trimmed copy, so a
            ' code with surrounding spaces is sought as typed.
            MAdoOdrAcntAR17ACCT4 = Trim(TextARBK01.Text)
        End If
        RS16delete()

        'step.4------------------------------------------------------------------
        Rs17.Requery()
        ' Seek works on the current index, so the index is set after Requery and before Seek.
        ' Under ACCT4 all rows with one code lie next to each other, which lets the loop below
        ' stop at the first row with another code.
        Rs17.Index = "ACCT4"
        If Rs17.EOF And Rs17.BOF Then
            MsgBox("DgdARBK01 rs17沒有任何一筆11")
        Else
            Rs17.Seek(MAdoOdrAcntARJANCACCT4)
            ' Seek leaves the cursor at EOF when no row carries the code.
            If Rs17.EOF Then
                MsgBox("rs17沒有任何一筆11沒有該代碼紀錄")
            Else
                ' The sought code is held separately so every row the loop visits is compared
                ' against the same value.
                OMAdoOdrAcntAR17ACCT4 = MAdoOdrAcntARJANCACCT4
                KeyDo = ""
                While KeyDo <> "N"
                    If OMAdoOdrAcntAR17ACCT4 = Rs17.Fields("ACCT4").Value Then
                        Rs16.AddNew()
                        For i = 0 To Rs16.Fields.Count - 1
                            ' Each field gets a starting value before RS17ToRS16 runs. Type 202 is
                            ' ADO's adVarWChar and is set to an empty string, and every other type
                            ' is set to 0.
                            If Rs16.Fields(i).Type = 202 Then
                                Rs16.Fields(i).Value = ""
                            Else
                                Rs16.Fields(i).Value = 0
                            End If
                        Next
                        RS17ToRS16()
                        KeyDo = ""
                        If Rs17.EOF And Rs17.BOF Then
                        Else
                            Rs17.MoveNext()
                        End If

                        ' Reaching the end of Rs17 after a matching row ends the copy.
                        If Rs17.EOF Then
                            KeyDo = "N"
                            Exit While
                        End If
                    Else '不同客戶傳票
                        ' A row with a different code ends the copy whether or not Rs17 is at its
                        ' end; both paths set KeyDo to "N" and leave the loop.
                        If Rs17.EOF Then
                            KeyDo = "N"
                            Exit While
                        End If
                        KeyDo = "N"
                        Exit While
                    End If
                End While
            End If
        End If

#End Region

        ' Requery reloads Rs16 with the rows just added, and MoveFirst under the ACCT4 index puts
        ' the cursor on the first of them for the date scan.
        Rs16.Requery()
        Rs16.Index = "ACCT4"
        KeyDo = ""
        If Rs16.EOF And Rs16.BOF Then
        Else
            Rs16.MoveFirst()
        End If
        KeyDo = ""
        ' The scan ends with KeyDo "Y" when the cursor rests on the first record whose ARDATE lies
        ' between the two dates, or "N" when none is found. It expects ascending ARDATE under the
        ' index, since the first record after the end date stops it. Example: with dates 3/1, 3/5
        ' and 3/9 and a range of 3/4 to 3/8, it stops on 3/5 with "Y". With a range of 3/6 to 3/8,
        ' it skips to 3/9, finds it past the end and gives "N".
        While Not (KeyDo = "N" Or KeyDo = "Y")
            If Rs16.EOF And Rs16.BOF Then
                MsgBox("RS16並無任何一筆")
                KeyDo = "N"
            ElseIf Rs16.Fields("ARDATE").Value < MDgd101002to04 Then
                Rs16.MoveNext()
                If Rs16.EOF Or Rs16.BOF Then
                    KeyDo = "N"
                Else
                    KeyDo = ""
                End If
            Else
                ' This branch is reached only with the cursor on a record whose date is not before
                ' the start, so the EOF/BOF test yields "Y" for any in-range record.
                If Rs16.Fields("ARDATE").Value > MDgd101005to07 Then
                    KeyDo = "N"
                ElseIf Rs16.EOF Or Rs16.BOF Then
                    KeyDo = "N"
                Else
                    KeyDo = "Y"
                End If
            End If
        End While
#Region "------------------step.5------------------------------"
        'step.5---------------用rs16計算  miss check----------------------------------
        If RsOp14 = "Y" Then
        Else
            ' Rs14 is opened on demand like the other recordsets, and RS14delete is called before
            ' this call's rows are added.
            OpenRS14()
        End If

        RS14delete()
        ' KeyDo still holds the scan's result: "Y" means Rs16 sits on the first in-range record,
        ' so copying starts there.
        If KeyDo = "Y" Then
            KeyDo = ""
            While KeyDo <> "N"
                ' Fields get the same starting values as in the Rs17-to-Rs16 copy: an empty string
                ' for type 202 and 0 for all others.
                Rs14.AddNew()
                For i = 0 To Rs14.Fields.Count - 1
                    If Rs14.Fields(i).Type = 202 Then
                        Rs14.Fields(i).Value = ""
                    Else
                        Rs14.Fields(i).Value = 0
                    End If
                Next
                RS16ToRS14()
                Rs14.Update()
                If Rs16.EOF And Rs16.BOF Then
                Else
                    Rs16.MoveNext()
                End If
                ' Copying stops at the end of Rs16 or at the first record past the end date, so
                ' Rs14 holds the in-range run that starts at the scan's record.
                If Rs16.EOF Then
                    KeyDo = "N"
                ElseIf Rs16.Fields("ARDATE").Value > MDgd101005to07 Then
                    KeyDo = "N"
                Else
                    KeyDo = ""
                End If

            End While
        Else
            ' After the scan KeyDo is only "Y" or "N", so this message shows whenever no record
            ' falls in the range, including when Rs16 is empty.
            If KeyDo = "N" Then
                MsgBox("沒有找到任何一筆符合結果")
            End If
        End If

        ' Requery reloads Rs14, and MoveFirst places the cursor on its first record, which becomes
        ' the first grid row.
        Rs14.Requery()
        Rs14.Index = "ACCT4"
        If Rs14.BOF And Rs14.EOF Then
        Else
            Rs14.MoveFirst()
        End If


#End Region

#Region "-----step.6----------------------------------------"
        '-----step.6----------------------------------------
        If Not Rs14.EOF And Not Rs14.BOF Then
            ' GG is "1" when the cursor is on a real Rs14 record and "0" otherwise.
            ' FieldValueAddARBK01 runs in both cases, and the snapshot below captures the
            ' Txt0–Txt16 texts it leaves.
            GG = "1"
            FieldValueAddARBK01()

        Else
            If Rs14.BOF And Rs14.EOF Then
            Else
                ' Past the last record the cursor steps back onto it, so the call made with GG "0"
                ' finds the cursor on that record rather than at EOF.
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAddARBK01()

        End If

        ' The array copies the seventeen texts at this moment, so later FieldValueAddARBK01 calls
        ' can change the boxes without affecting s1.
        Dim s1 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs14.BOF And Rs14.EOF Then
        Else
            ' This advance-then-fill block repeats fourteen times to build s2 through s15. Once
            ' the records run out, each block steps back to the last one. With three records, rows
            ' 1–3 use GG "1" on records one to three, and each of rows 4–15 moves to EOF, steps
            ' back to record three and uses GG "0". With an empty Rs14, all fifteen calls use GG
            ' "0" without moving.
            Rs14.MoveNext()
        End If

        If Not Rs14.EOF And Not Rs14.BOF Then
            GG = "1"
            FieldValueAddARBK01()
        Else
            If Rs14.BOF And Rs14.EOF Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAddARBK01()
        End If
        Dim s2 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs14.BOF And Rs14.EOF Then
        Else
            Rs14.MoveNext()
        End If

        If Not Rs14.EOF And Not Rs14.BOF Then
            GG = "1"
            FieldValueAddARBK01()
        Else
            If Rs14.BOF And Rs14.EOF Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAddARBK01()
        End If

        Dim s3 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs14.BOF And Rs14.EOF Then
        Else
            Rs14.MoveNext()
        End If

        If Not Rs14.EOF And Not Rs14.BOF Then
            GG = "1"
            FieldValueAddARBK01()
        Else
            If Rs14.BOF And Rs14.EOF Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAddARBK01()
        End If
        Dim s4 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs14.BOF And Rs14.EOF Then
        Else
            Rs14.MoveNext()
        End If

        If Not Rs14.EOF And Not Rs14.BOF Then
            GG = "1"
            FieldValueAddARBK01()
        Else
            If Rs14.BOF And Rs14.EOF Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAddARBK01()
        End If
        Dim s5 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs14.BOF And Rs14.EOF Then
        Else
            Rs14.MoveNext()
        End If

        If Not Rs14.EOF And Not Rs14.BOF Then
            GG = "1"
            FieldValueAddARBK01()
        Else
            If Rs14.BOF And Rs14.EOF Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAddARBK01()
        End If
        Dim s6 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs14.BOF And Rs14.EOF Then
        Else
            Rs14.MoveNext()
        End If

        If Not Rs14.EOF And Not Rs14.BOF Then
            GG = "1"
            FieldValueAddARBK01()
        Else
            If Rs14.BOF And Rs14.EOF Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAddARBK01()
        End If
        Dim s7 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs14.BOF And Rs14.EOF Then
        Else
            Rs14.MoveNext()
        End If

        If Not Rs14.EOF And Not Rs14.BOF Then
            GG = "1"
            FieldValueAddARBK01()
        Else
            If Rs14.BOF And Rs14.EOF Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAddARBK01()
        End If
        Dim s8 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs14.BOF And Rs14.EOF Then
        Else
            Rs14.MoveNext()
        End If

        If Not Rs14.EOF And Not Rs14.BOF Then
            GG = "1"
            FieldValueAddARBK01()
        Else
            If Rs14.BOF And Rs14.EOF Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAddARBK01()
        End If
        Dim s9 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs14.BOF And Rs14.EOF Then
        Else
            Rs14.MoveNext()
        End If

        If Not Rs14.EOF And Not Rs14.BOF Then
            GG = "1"
            FieldValueAddARBK01()
        Else
            If Rs14.BOF And Rs14.EOF Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAddARBK01()
        End If
        Dim s10 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs14.BOF And Rs14.EOF Then
        Else
            Rs14.MoveNext()
        End If

        If Not Rs14.EOF And Not Rs14.BOF Then
            GG = "1"
            FieldValueAddARBK01()
        Else
            If Rs14.BOF And Rs14.EOF Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAddARBK01()
        End If
        Dim s11 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs14.BOF And Rs14.EOF Then
        Else
            Rs14.MoveNext()
        End If

        If Not Rs14.EOF And Not Rs14.BOF Then
            GG = "1"
            FieldValueAddARBK01()
        Else
            If Rs14.BOF And Rs14.EOF Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAddARBK01()
        End If
        Dim s12 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs14.BOF And Rs14.EOF Then
        Else
            Rs14.MoveNext()
        End If

        If Not Rs14.EOF And Not Rs14.BOF Then
            GG = "1"
            FieldValueAddARBK01()
        Else
            If Rs14.BOF And Rs14.EOF Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAddARBK01()
        End If
        Dim s13 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs14.BOF And Rs14.EOF Then
        Else
            Rs14.MoveNext()
        End If

        If Not Rs14.EOF And Not Rs14.BOF Then
            GG = "1"
            FieldValueAddARBK01()
        Else
            If Rs14.BOF And Rs14.EOF Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAddARBK01()
        End If
        Dim s14 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs14.BOF And Rs14.EOF Then
        Else
            Rs14.MoveNext()
        End If

        If Not Rs14.EOF And Not Rs14.BOF Then
            GG = "1"
            FieldValueAddARBK01()
        Else
            If Rs14.BOF And Rs14.EOF Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAddARBK01()
        End If
        Dim s15 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs14.BOF And Rs14.EOF Then
        Else
            Rs14.MoveNext()
        End If

        If Not Rs14.EOF And Not Rs14.BOF Then
            GG = "1"
            FieldValueAddARBK01()
            ' PageEndItem takes the ARDATEPOSINO of the record behind the fifteenth row, or of the
            ' last record when there are fewer than fifteen; an empty Rs14 leaves it unchanged.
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
            FieldValueAddARBK01()
        End If
        ' Each element is a String array of seventeen texts, and Rows.Add takes it as its
        ' parameter array, so each text fills one cell in column order.
        Dim TempStore() As Object = {s1, s2, s3, s4, s5, s6, s7, s8, s9, s10, s11, s12, s13, s14, s15}
        For Each CellValue() As String In TempStore
            DgdARBK01.Rows.Add(CellValue)
        Next

        ' Exactly fifteen rows exist after Clear with AllowUserToAddRows off, so indexes 0 to 14
        ' are all valid.
        Dim newRow As DataGridViewRow = DgdARBK01.Rows(0)
        ' Each row gets one sixteenth of 3333.3333333333335 times ScrRate, rounded to an Integer
        ' on assignment; with ScrRate 1 that is 208.33, which gives 208.
        newRow.Height = 3333.3333333333335 * ScrRate / 16
        newRow = DgdARBK01.Rows(1)
        newRow.Height = 3333.3333333333335 * ScrRate / 16
        newRow = DgdARBK01.Rows(2)
        newRow.Height = 3333.3333333333335 * ScrRate / 16
        newRow = DgdARBK01.Rows(3)
        newRow.Height = 3333.3333333333335 * ScrRate / 16
        newRow = DgdARBK01.Rows(4)
        newRow.Height = 3333.3333333333335 * ScrRate / 16
        newRow = DgdARBK01.Rows(5)
        newRow.Height = 3333.3333333333335 * ScrRate / 16
        newRow = DgdARBK01.Rows(6)
        newRow.Height = 3333.3333333333335 * ScrRate / 16
        newRow = DgdARBK01.Rows(7)
        newRow.Height = 3333.3333333333335 * ScrRate / 16
        newRow = DgdARBK01.Rows(8)
        newRow.Height = 3333.3333333333335 * ScrRate / 16
        newRow = DgdARBK01.Rows(9)
        newRow.Height = 3333.3333333333335 * ScrRate / 16
        newRow = DgdARBK01.Rows(10)
        newRow.Height = 3333.3333333333335 * ScrRate / 16
        newRow = DgdARBK01.Rows(11)
        newRow.Height = 3333.3333333333335 * ScrRate / 16
        newRow = DgdARBK01.Rows(12)
        newRow.Height = 3333.3333333333335 * ScrRate / 16
        newRow = DgdARBK01.Rows(13)
        newRow.Height = 3333.3333333333335 * ScrRate / 16
        newRow = DgdARBK01.Rows(14)
        newRow.Height = 3333.3333333333335 * ScrRate / 16

        ' Column widths are sized after the rows are added, so every cell's text sets the width,
        ' not only the header text.
        DgdARBK01.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
#End Region
    End Sub
#End Region

End Class
