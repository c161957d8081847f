' Fills grid Dgd9 with one page of fifteen rows for the WATERNO key that follows the key held in
' TextBox1–TextBox4. It finds that key's last record in Rs37 through the WATERNO index and steps
' one record forward to reach the next key. When no later key exists, it shows a message and wraps
' to the last key. With Rs37 on the first record of the chosen key, it calls LoopRs37ToRs34. It
' then walks Rs34 from its first record, and after each FieldValueAdd9 call it copies the
' seventeen Txt0–Txt16 texts as one grid row. The fields set here (the WATERNO values,
' WATERITMREC, MADOPIMORETLE, KeyDo, GG, PageEndItem) are shared with those helpers.
Imports System.Data.OleDb
Imports System.Math
Imports ADODB
Imports ClsLbrAP
Imports ClsLbrARAP
Imports ClsLbrFANN
Partial Public Class ExpAP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Expects TextBox1–TextBox4 to hold the current key, and leaves them holding the key now
    ''' shown, so repeated calls page forward one key at a time.
    ''' </summary>
    Sub DGD9InNext()

        Dgd9.Rows.Clear()
        Dgd9.Visible = True

        ' Seventeen columns give one cell to each of Txt0–Txt16; only columns 0–14 are named, so
        ' columns 15 and 16 have no header text.
        Dgd9.ColumnCount = 17
        Dgd9.ColumnHeadersVisible = True
        Dgd9.AllowUserToAddRows = False
        Dgd9.AllowUserToDeleteRows = False

        ' The header takes a sixteenth of the grid height, e.g. a 320-pixel grid gives a 20-pixel
        ' header.
        Dgd9.ColumnHeadersHeight = (Dgd9.Height / 16)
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
        Dgd9.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Dgd9.Columns(11).Name = "單筆沖轉碼"
        Dgd9.Columns(12).Name = "單筆沖轉序"
        Dgd9.Columns(13).Name = "聯合沖轉碼"
        Dgd9.Columns(14).Name = "聯合沖轉序"

        ' Rs37 is opened only when RsOp37 isn't "Y"; either way control reaches the Requery at
        ' label 34020, so the search runs on refreshed data.
        If RsOp37 = "Y" Then GoTo 34020 Else OpenRs37()

34020:  Rs37.Requery()
        ' The index has to be set after each Requery and before Seek, because Seek searches on the
        ' current index.
        Rs37.Index = "WATERNO"
        MAdoOdrAcntAP9WATERNO = Trim(TextBox1.Text & TextBox2.Text & TextBox3.Text & TextBox4.Text)

        OpenRs34()

        ' Runs before the search, so the failure paths below still reach the Rs34 walk without
        ' calling LoopRs37ToRs34.
        Rs34delete()
        ' adSeekLastEQ stops on the last record equal to the key and leaves EOF when none matches;
        ' from the last match, one MoveNext reaches the first record of the next key in index
        ' order.
        Rs37.Seek(New Object() {MAdoOdrAcntAP9WATERNO}, SeekEnum.adSeekLastEQ)


        ' On a missing key, a message is shown, LoopRs37ToRs34 is skipped, and the grid is still
        ' filled from Rs34 as it stands.
        If Rs37.EOF Or Rs37.BOF Then
            MsgBox("dgd9in沒有找到")
        Else
            ' The cursor sits on a record in this branch, so the MoveNext always runs.
            If Rs37.EOF And Rs37.BOF Then Else Rs37.MoveNext()

            ' Passing the end means the searched key was the last one, so the code requeries and
            ' takes the last record's key instead.
            If Rs37.EOF Or Rs37.BOF Then
                MsgBox("已經是最後一筆")

                Rs37.Requery()
                Rs37.Index = "WATERNO"

                If Rs37.EOF And Rs37.BOF Then Else Rs37.MoveLast()

                If Rs37.EOF Or Rs37.BOF Then
                    MsgBox("dgd9in沒有正常發揮作用")
                Else

                    ' Both WATERNO fields get the same value here; WATERITMREC and CODE come from
                    ' the last record of that key.
                    MAdoOdrAcntAP9WATERNO = Rs37.Fields("WATERNO").Value
                    OMAdoOdrAcntAP9WATERNO = Rs37.Fields("WATERNO").Value
                    MAdoOdrAcntAP9WATERITMREC = Rs37.Fields("WATERITMREC").Value
                    MADOPIMORETLE = Rs37.Fields("CODE").Value

                    ' Requery resets the cursor, so the index is set again and adSeekFirstEQ
                    ' returns to that key's first record, where LoopRs37ToRs34 starts.
                    Rs37.Requery()
                    Rs37.Index = "WATERNO"

                    Rs37.Seek(New Object() {MAdoOdrAcntAP9WATERNO}, SeekEnum.adSeekFirstEQ)

                    If Rs37.EOF Or Rs37.BOF Then
                        MsgBox("dgd9in沒有正常發揮作用")
                    Else
                        KeyDo = ""
                        LoopRs37ToRs34()
                    End If
                End If
            Else
                ' The cursor is already on the first record of the next key, so no second Seek is
                ' needed; WATERITMREC and CODE therefore come from that first record, unlike the
                ' wrap path above.
                MAdoOdrAcntAP9WATERNO = Rs37.Fields("WATERNO").Value
                OMAdoOdrAcntAP9WATERNO = Rs37.Fields("WATERNO").Value
                MAdoOdrAcntAP9WATERITMREC = Rs37.Fields("WATERITMREC").Value
                MADOPIMORETLE = Rs37.Fields("CODE").Value
                KeyDo = ""
                LoopRs37ToRs34()

            End If
        End If

        '中間第一筆
        Rs34.Requery()

        ' The index is set after Requery so that MoveFirst lands on the lowest WATERNO.
        Rs34.Index = "WATERNO"

        If Rs34.EOF And Rs34.BOF Then Else Rs34.MoveFirst()

        ' GG is "0" when the move ran past the end and the cursor was stepped back to the last
        ' record, and "1" on a real next record; an empty Rs34 skips both moves and gets "0".
        If Rs34.EOF Then
            If Rs34.EOF And Rs34.BOF Then Else Rs34.MovePrevious()
            GG = "0"
            FieldValueAdd9()
        Else
            GG = "1"
            FieldValueAdd9()
            ' Only runs when Rs34 has a first record; it splits that WATERNO at positions 1–4,
            ' 5–6, 7–8 and 9–12, the reverse of the key built above.
            TextBox1.Text = Mid(Rs34.Fields("WATERNO").Value, 1, 4)
            TextBox2.Text = Mid(Rs34.Fields("WATERNO").Value, 5, 2)
            TextBox3.Text = Mid(Rs34.Fields("WATERNO").Value, 7, 2)
            TextBox4.Text = Mid(Rs34.Fields("WATERNO").Value, 9, 4)
        End If
        ' Snapshots the seventeen texts right after FieldValueAdd9, in the same order as the grid
        ' columns.
        Dim T1 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text,
                                Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '第二筆
        If Rs34.EOF And Rs34.BOF Then Else Rs34.MoveNext()

        ' Each later slot repeats this step. For example, with three Rs34 records, slots 1–3 get
        ' GG "1", and slots 4–15 each run past the end, step back to the third record and get GG
        ' "0".
        If Rs34.EOF Then
            If Rs34.EOF And Rs34.BOF Then Else Rs34.MovePrevious()
            GG = "0"
            FieldValueAdd9()

        Else
            GG = "1"

            FieldValueAdd9()
        End If
        Dim T2 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text,
                                Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '第三筆
        If Rs34.EOF And Rs34.BOF Then Else Rs34.MoveNext()

        If Rs34.EOF Then
            If Rs34.EOF And Rs34.BOF Then Else Rs34.MovePrevious()
            GG = "0"

            FieldValueAdd9()
        Else
            GG = "1"

            FieldValueAdd9()
        End If
        Dim T3 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text,
                                Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '第四筆
        If Rs34.EOF And Rs34.BOF Then Else Rs34.MoveNext()

        If Rs34.EOF Then
            If Rs34.EOF And Rs34.BOF Then Else Rs34.MovePrevious()
            GG = "0"

            FieldValueAdd9()
        Else
            GG = "1"
            FieldValueAdd9()
        End If
        Dim T4 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text,
                                Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '第五筆
        If Rs34.EOF And Rs34.BOF Then Else Rs34.MoveNext()

        If Rs34.EOF Then
            If Rs34.EOF And Rs34.BOF Then Else Rs34.MovePrevious()
            GG = "0"
            FieldValueAdd9()
        Else
            GG = "1"
            FieldValueAdd9()
        End If
        Dim T5 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text,
                                Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        '第六筆
        If Rs34.EOF And Rs34.BOF Then Else Rs34.MoveNext()

        If Rs34.EOF Then
            If Rs34.EOF And Rs34.BOF Then Else Rs34.MovePrevious()
            GG = "0"

            FieldValueAdd9()
        Else
            GG = "1"

            FieldValueAdd9()
        End If
        Dim T6 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text,
                                Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        '第七筆
        If Rs34.EOF And Rs34.BOF Then Else Rs34.MoveNext()

        If Rs34.EOF Then
            If Rs34.EOF And Rs34.BOF Then Else Rs34.MovePrevious()
            GG = "0"
            FieldValueAdd9()
        Else
            GG = "1"
            FieldValueAdd9()
        End If
        Dim T7 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text,
                                Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        '第八筆
        If Rs34.EOF And Rs34.BOF Then Else Rs34.MoveNext()

        If Rs34.EOF Then
            If Rs34.EOF And Rs34.BOF Then Else Rs34.MovePrevious()
            GG = "0"

            FieldValueAdd9()
        Else
            GG = "1"
            FieldValueAdd9()
        End If
        Dim T8 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text,
                                Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        '第九筆
        If Rs34.EOF And Rs34.BOF Then Else Rs34.MoveNext()

        If Rs34.EOF Then
            If Rs34.EOF And Rs34.BOF Then Else Rs34.MovePrevious()
            GG = "0"
            FieldValueAdd9()
        Else
            GG = "1"
            FieldValueAdd9()
        End If
        Dim T9 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text,
                                Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        '第十筆
        If Rs34.EOF And Rs34.BOF Then Else Rs34.MoveNext()

        If Rs34.EOF Then
            If Rs34.EOF And Rs34.BOF Then Else Rs34.MovePrevious()
            GG = "0"
            FieldValueAdd9()
        Else
            GG = "1"
            FieldValueAdd9()

        End If
        Dim T10 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text,
                                Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        '第11筆
        If Rs34.EOF And Rs34.BOF Then Else Rs34.MoveNext()

        If Rs34.EOF Then
            If Rs34.EOF And Rs34.BOF Then Else Rs34.MovePrevious()
            GG = "0"
            FieldValueAdd9()
        Else
            GG = "1"
            FieldValueAdd9()
        End If
        Dim T11 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text,
                                Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        '第12筆
        If Rs34.EOF And Rs34.BOF Then Else Rs34.MoveNext()

        If Rs34.EOF Then
            If Rs34.EOF And Rs34.BOF Then Else Rs34.MovePrevious()
            GG = "0"

            FieldValueAdd9()
        Else
            GG = "1"

            FieldValueAdd9()
        End If
        Dim T12 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text,
                                Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        '第13筆
        If Rs34.EOF And Rs34.BOF Then Else Rs34.MoveNext()

        If Rs34.EOF Then
            If Rs34.EOF And Rs34.BOF Then Else Rs34.MovePrevious()
            GG = "0"

            FieldValueAdd9()
        Else
            GG = "1"

            FieldValueAdd9()
        End If
        Dim T13 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text,
                                Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        '第14筆
        If Rs34.EOF And Rs34.BOF Then Else Rs34.MoveNext()

        If Rs34.EOF Then
            If Rs34.EOF And Rs34.BOF Then Else Rs34.MovePrevious()
            GG = "0"
            FieldValueAdd9()
        Else
            GG = "1"
            FieldValueAdd9()
        End If
        Dim T14 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text,
                                Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}


        '第15筆
        If Rs34.EOF And Rs34.BOF Then Else Rs34.MoveNext()

        ' Slot fifteen also stores PageEndItem from ARDATEPOSINO of the record the cursor rests
        ' on: the fifteenth record, or the last when fewer exist. When Rs34 is empty, PageEndItem
        ' is left unchanged.
        If Rs34.EOF Then
            If Rs34.EOF And Rs34.BOF Then
            Else
                Rs34.MovePrevious()
                PageEndItem = Rs34.Fields("ARDATEPOSINO").Value
            End If
            GG = "0"

            FieldValueAdd9()
        Else
            GG = "1"
            FieldValueAdd9()
            PageEndItem = Rs34.Fields("ARDATEPOSINO").Value
        End If
        Dim T15 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text,
                                Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        ' Ta holds the fifteen String arrays as Object; For Each casts each one back, and Rows.Add
        ' uses its elements as cell values in column order.
        Dim Ta() As Object = {T1, T2, T3, T4, T5, T6, T7, T8, T9, T10, T11, T12, T13, T14, T15}

        For Each t As String() In Ta
            Dgd9.Rows.Add(t)
        Next

        ' The height formula is (40000 / 12) * ScrRate / 16, about 208.33 × ScrRate. For example,
        ' ScrRate 0.1 gives 20.83, which becomes 21 when assigned to the Integer Height. All
        ' fifteen rows always exist, so indices 0–14 are valid.
        Dgd9.Rows(0).Height = (40000 / 12) * ScrRate / 16

        Dgd9.Rows(1).Height = (40000 / 12) * ScrRate / 16

        Dgd9.Rows(2).Height = (40000 / 12) * ScrRate / 16

        Dgd9.Rows(3).Height = (40000 / 12) * ScrRate / 16

        Dgd9.Rows(4).Height = (40000 / 12) * ScrRate / 16

        Dgd9.Rows(5).Height = (40000 / 12) * ScrRate / 16

        Dgd9.Rows(6).Height = (40000 / 12) * ScrRate / 16

        Dgd9.Rows(7).Height = (40000 / 12) * ScrRate / 16

        Dgd9.Rows(8).Height = (40000 / 12) * ScrRate / 16

        Dgd9.Rows(9).Height = (40000 / 12) * ScrRate / 16

        Dgd9.Rows(10).Height = (40000 / 12) * ScrRate / 16

        Dgd9.Rows(11).Height = (40000 / 12) * ScrRate / 16

        Dgd9.Rows(12).Height = (40000 / 12) * ScrRate / 16

        Dgd9.Rows(13).Height = (40000 / 12) * ScrRate / 16

        Dgd9.Rows(14).Height = (40000 / 12) * ScrRate / 16

        ' Runs after all rows are added, so each column is sized to the widest of the fifteen rows
        ' and its header.
        Dgd9.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

    End Sub

End Class
