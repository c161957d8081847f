' Shows one page of fifteen grid rows for the WATERNO group that follows the key typed into
' TextBox1 to TextBox4. The method seeks the last Rs17 record carrying that key and steps one
' record past it. At the end of Rs17 it falls back to the last group. It prepares Rs14 with
' OpenRS14 and RS14delete, then LoopRS17ToRS14 copies the chosen group into it. It then walks Rs14
' in WATERNO order, calling FieldValueAdd9 at each stop to refill Txt0 to Txt16, and snapshots
' those seventeen boxes as one row array. The arrays go into Dgd9 in order, rows are sized from
' ScrRate, and PageEndItem records where the walk stopped.
Imports ADODB
Partial Public Class ExpAR
    Inherits System.Windows.Forms.Form

    '資料顯示設定___________________IN
    Sub DGD9InNext() '調整billingSet的顯示格式
        ' Clearing first means each call replaces the page instead of appending to it, so the
        ' fixed row indexes used at the end always refer to this call's rows.
        Dgd9.Rows.Clear() '清空DaTagrid

        Dgd9.Visible = True
        ' Seventeen columns match the seventeen Txt values held in each row array added later, one
        ' cell per text box.
        Dgd9.ColumnCount = 17
        Dgd9.ColumnHeadersVisible = True  '要設定顯示欄位的名稱，必須設定為true    
        ' With no new-row placeholder, Rows holds only the rows added below, so Rows(0) to
        ' Rows(14) are exactly this page's fifteen rows.
        Dgd9.AllowUserToAddRows = False '設定不自動產生新的一行
        Dgd9.AllowUserToDeleteRows = False '唯獨不可以在讀入時增列與刪列
        '===============================
        '設定欄的顯示行
        Dgd9.ColumnHeadersHeight = Dgd9.Height / 16 'Dgd9顯示欄的大小

        ' The header height set above is Dgd9.Height / 16, e.g. a 320-pixel grid gives 20. Only
        ' columns 0 to 14 are named here; columns 15 and 16 keep their default names but still
        ' receive Txt15 and Txt16.
        Dgd9.Columns(0).Name = "日期加序號"   'Dgd9的Columnn的name
        Dgd9.Columns(1).Name = "科目"   'Dgd9的Columnn的name
        Dgd9.Columns(2).Name = "科目名稱"   'Dgd9的Columnn的name
        Dgd9.Columns(3).Name = "客戶代碼"   'Dgd9的Columnn的name
        Dgd9.Columns(4).Name = "客戶名稱"   'Dgd9的Columnn的name
        Dgd9.Columns(5).Name = "原PI號碼"   'Dgd9的Columnn的name 
        Dgd9.Columns(6).Name = "歸屬批次"   'Dgd9的Columnn的name 
        Dgd9.Columns(7).Name = "金額或餘額"   'Dgd9的Columnn的name
        Dgd9.Columns(8).Name = "實際收款日"   'Dgd9的Columnn的name 
        Dgd9.Columns(9).Name = "預計收款日"   'Dgd9的Columnn的name 
        Dgd9.Columns(10).Name = "日期"   'Dgd9的Columnn的name 
        ' Column 7 carries the amount or balance, so its cells are right-aligned as numbers.
        Dgd9.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Dgd9.Columns(11).Name = "單筆沖轉碼"   'Dgd9的Columnn的name 
        Dgd9.Columns(12).Name = "單筆沖轉序"   'Dgd9的Columnn的name 
        Dgd9.Columns(13).Name = "聯合沖轉碼"   'Dgd9的Columnn的name 
        Dgd9.Columns(14).Name = "聯合沖轉序"   'Dgd9的Columnn的name
        '--------------------------
        If RsOp17 = "Y" Then
        Else
            '檢查RS17有沒有被打開
            Call OpenRS17()
        End If
        ' Requery refreshes Rs17 and resets its cursor, so the index is set after it. Seek
        ' searches on the current index, so WATERNO must be in place before the Seek below.
        Rs17.Requery()
        Rs17.Index = "WATERNO"
        ' The key is the four boxes joined and trimmed, e.g. "ABCD", "12", "34" and "5678" give
        ' "ABCD12345678". The same four slices are written back from Rs14 further down, so the
        ' boxes keep naming the page on screen.
        MAdoOdrAcntAR9WATERNO = Trim(TextBox1.Text & TextBox2.Text & TextBox3.Text & TextBox4.Text)
        ' Rs14 is opened and passed through RS14delete before LoopRS17ToRS14 writes into it. Any
        ' copy made below lands in an Rs14 already prepared by these two calls.
        Call OpenRS14()  '檢查OACHDZAR資料庫開啟
        Call RS14delete()   '將OACHDZAR資料庫2個gg訊息清除    
        ' adSeekLastEQ lands on the last record with this key, so the MoveNext below reaches the
        ' first record of the following WATERNO in index order, not another record of the current
        ' key.
        Rs17.Seek(New Object() {MAdoOdrAcntAR9WATERNO}, SeekEnum.adSeekLastEQ) '  .....seek命令會讓所在筆位移到符合的條件
        ' A failed seek leaves the cursor at EOF or BOF. Only the message is shown and
        ' LoopRS17ToRS14 is not called.
        If (Rs17.EOF = True) Or (Rs17.BOF = True) Then
            MsgBox("dgd9in沒有找到")
        Else
            If Rs17.EOF = True And Rs17.BOF = True Then
            Else
                ' In this branch the cursor stands on a record, so the guard always passes and the
                ' step to the next record always happens.
                Rs17.MoveNext()
            End If

            ' Stepping past the last record means no later group exists, so the block below shows
            ' the final group of Rs17 instead.
            If (Rs17.EOF = True) Or (Rs17.BOF = True) Then
                MsgBox("已經是最後一筆")
                ' Requery resets the cursor, so the index is set again before MoveLast picks the
                ' final record in WATERNO order.
                Rs17.Requery()
                Rs17.Index = "WATERNO"
                If Rs17.EOF = True And Rs17.BOF = True Then
                Else
                    Rs17.MoveLast()
                End If
                If (Rs17.EOF = True) Or (Rs17.BOF = True) Then
                    MsgBox("dgd9in沒有正常發揮作用")
                Else
                    ' The final record's WATERNO, its copy in OMAdoOdrAcntAR9WATERNO, WATERITMREC
                    ' and CODE become the current selection before the copy into Rs14.
                    MAdoOdrAcntAR9WATERNO = Rs17("WATERNO").Value
                    OMAdoOdrAcntAR9WATERNO = Rs17("WATERNO").Value
                    MAdoOdrAcntAR9WATERITMREC = Rs17("WATERITMREC").Value
                    MADOPIMORETLE = Rs17("CODE").Value
                    Rs17.Requery()
                    Rs17.Index = "WATERNO"
                    ' A Seek with the default option goes to the first record with this key.
                    ' LoopRS17ToRS14 therefore starts at the head of the last group rather than at
                    ' the record MoveLast found.
                    Rs17.Seek(New Object() {MAdoOdrAcntAR9WATERNO})
                    If (Rs17.EOF = True) Or (Rs17.BOF = True) Then
                        MsgBox("dgd9in沒有正常發揮作用")
                    Else
                        ' KeyDo is emptied before LoopRS17ToRS14 in both paths that reach it.
                        KeyDo = ""
                        Call LoopRS17ToRS14() '將原本RS珍的資料存入RS14
                    End If
                End If
            Else
                ' Here MoveNext has already left the cursor on the first record of the next key,
                ' because the seek stopped on the last record of the previous key. No second seek
                ' is needed before the copy.
                MAdoOdrAcntAR9WATERNO = Rs17("WATERNO").Value
                OMAdoOdrAcntAR9WATERNO = Rs17("WATERNO").Value
                MAdoOdrAcntAR9WATERITMREC = Rs17("WATERITMREC").Value
                MADOPIMORETLE = Rs17("CODE").Value
                KeyDo = ""
                Call LoopRS17ToRS14()
            End If
        End If

        '先將OACHdZAR 依 原PI號碼加序號 INDEX
        '1.按dgd9要顯示的第一筆資料 2.1會有2種。1公司應收2公司預收(後續則只要有公司資料就行)
        '-------------------
        '做單一筆顯示
        Rs14.Requery()   'OACHDZAR
        ' Rs14 is walked in WATERNO order. MoveFirst runs only when the set has records, since ADO
        ' raises an error when moving in an empty recordset.
        Rs14.Index = "WATERNO"
        If Rs14.EOF = True And Rs14.BOF = True Then
        Else
            Rs14.MoveFirst()   '在OACHDZAR中定位該筆資料
        End If
        ' Just before each FieldValueAdd9 call, GG is set to "1" when the step reached a record
        ' and "0" when it ran past the end. Every later block repeats this pattern.
        If Rs14.EOF <> True Then
            GG = "1"
            FieldValueAdd9()
            ' Only the first displayed record rewrites the key boxes, slicing WATERNO at
            ' characters 1-4, 5-6, 7-8 and 9-12. For example, "ABCD12345678" gives "ABCD", "12",
            ' "34", "5678". The next call to this method seeks from that key, so paging continues
            ' from the group now shown.
            TextBox1.Text = Mid(Rs14("WATERNO").Value, 1, 4)
            TextBox2.Text = Mid(Rs14("WATERNO").Value, 5, 2)
            TextBox3.Text = Mid(Rs14("WATERNO").Value, 7, 2)
            TextBox4.Text = Mid(Rs14("WATERNO").Value, 9, 4)
        Else
            ' This branch runs only when Rs14 is empty, because MoveFirst leaves a non-empty set
            ' on a record. The guard then skips the move and only GG "0" applies.
            If Rs14.EOF = True And Rs14.BOF = True Then
            Else
                Rs14.MovePrevious()   '在OACHDZAR中定位該筆資料
            End If
            GG = "0"
            FieldValueAdd9()
        End If

        '''''''''''''''''''''''''''''''''''''''''''''


        Dim rientro0() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' The array just above froze the current record's Txt values. Each block like this one
        ' advances one record, refills the boxes, and is frozen as the next row, fifteen rows in
        ' all.
        If Rs14.EOF = True And Rs14.BOF = True Then
        Else
            Rs14.MoveNext()   '在OACHDZAR中定位該筆資料
        End If
        ' Past the end, MovePrevious returns to the last record and GG becomes "0". The next
        ' block's MoveNext hits EOF again, so every later block takes this same branch with the
        ' cursor on the last record.
        If Rs14.EOF <> True Then
            GG = "1"
            FieldValueAdd9()
        Else
            If Rs14.EOF = True And Rs14.BOF = True Then
            Else
                Rs14.MovePrevious()   '在OACHDZAR中定位該筆資料
            End If
            GG = "0"
            FieldValueAdd9()
        End If
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Dim rientro1() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs14.EOF = True And Rs14.BOF = True Then
        Else
            Rs14.MoveNext()   '在OACHDZAR中定位該筆資料
        End If
        ' Worked case with three records in Rs14: rientro0 to rientro2 come from records 1 to 3
        ' with GG "1". The fourth advance hits EOF, so rientro3 to rientro14 are all taken with GG
        ' "0" while the cursor stays on record 3.
        If Rs14.EOF <> True Then
            GG = "1"
            FieldValueAdd9()
        Else
            If Rs14.EOF = True And Rs14.BOF = True Then
            Else
                Rs14.MovePrevious()   '在OACHDZAR中定位該筆資料
            End If
            GG = "0"
            FieldValueAdd9()
        End If
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Dim rientro2() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs14.EOF = True And Rs14.BOF = True Then
        Else
            Rs14.MoveNext()   '在OACHDZAR中定位該筆資料
        End If
        If Rs14.EOF <> True Then
            GG = "1"
            FieldValueAdd9()
        Else
            If Rs14.EOF = True And Rs14.BOF = True Then
            Else
                Rs14.MovePrevious()   '在OACHDZAR中定位該筆資料
            End If
            GG = "0"
            FieldValueAdd9()
        End If
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Dim rientro3() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs14.EOF = True And Rs14.BOF = True Then
        Else
            Rs14.MoveNext()   '在OACHDZAR中定位該筆資料
        End If
        If Rs14.EOF <> True Then
            GG = "1"
            FieldValueAdd9()
        Else
            If Rs14.EOF = True And Rs14.BOF = True Then
            Else
                Rs14.MovePrevious()   '在OACHDZAR中定位該筆資料
            End If
            GG = "0"
            FieldValueAdd9()
        End If
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Dim rientro4() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs14.EOF = True And Rs14.BOF = True Then
        Else
            Rs14.MoveNext()   '在OACHDZAR中定位該筆資料
        End If
        If Rs14.EOF <> True Then
            GG = "1"
            FieldValueAdd9()
        Else
            If Rs14.EOF = True And Rs14.BOF = True Then
            Else
                Rs14.MovePrevious()   '在OACHDZAR中定位該筆資料
            End If
            GG = "0"
            FieldValueAdd9()
        End If
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Dim rientro5() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs14.EOF = True And Rs14.BOF = True Then
        Else
            Rs14.MoveNext()   '在OACHDZAR中定位該筆資料
        End If
        If Rs14.EOF <> True Then
            GG = "1"
            FieldValueAdd9()
        Else
            If Rs14.EOF = True And Rs14.BOF = True Then
            Else
                Rs14.MovePrevious()   '在OACHDZAR中定位該筆資料
            End If
            GG = "0"
            FieldValueAdd9()
        End If
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Dim rientro6() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs14.EOF = True And Rs14.BOF = True Then
        Else
            Rs14.MoveNext()   '在OACHDZAR中定位該筆資料
        End If
        If Rs14.EOF <> True Then
            GG = "1"
            FieldValueAdd9()
        Else
            If Rs14.EOF = True And Rs14.BOF = True Then
            Else
                Rs14.MovePrevious()   '在OACHDZAR中定位該筆資料
            End If
            GG = "0"
            FieldValueAdd9()
        End If
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Dim rientro7() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs14.EOF = True And Rs14.BOF = True Then
        Else
            Rs14.MoveNext()   '在OACHDZAR中定位該筆資料
        End If
        If Rs14.EOF <> True Then
            GG = "1"
            FieldValueAdd9()
        Else
            If Rs14.EOF = True And Rs14.BOF = True Then
            Else
                Rs14.MovePrevious()   '在OACHDZAR中定位該筆資料
            End If
            GG = "0"
            FieldValueAdd9()
        End If
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Dim rientro8() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs14.EOF = True And Rs14.BOF = True Then
        Else
            Rs14.MoveNext()   '在OACHDZAR中定位該筆資料
        End If
        If Rs14.EOF <> True Then
            GG = "1"
            FieldValueAdd9()
        Else
            If Rs14.EOF = True And Rs14.BOF = True Then
            Else
                Rs14.MovePrevious()   '在OACHDZAR中定位該筆資料
            End If
            GG = "0"
            FieldValueAdd9()
        End If
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Dim rientro9() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs14.EOF = True And Rs14.BOF = True Then
        Else
            Rs14.MoveNext()   '在OACHDZAR中定位該筆資料
        End If
        If Rs14.EOF <> True Then
            GG = "1"
            FieldValueAdd9()
        Else
            If Rs14.EOF = True And Rs14.BOF = True Then
            Else
                Rs14.MovePrevious()   '在OACHDZAR中定位該筆資料
            End If
            GG = "0"
            FieldValueAdd9()
        End If
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Dim rientro10() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs14.EOF = True And Rs14.BOF = True Then
        Else
            Rs14.MoveNext()   '在OACHDZAR中定位該筆資料
        End If
        If Rs14.EOF <> True Then
            GG = "1"
            FieldValueAdd9()
        Else
            If Rs14.EOF = True And Rs14.BOF = True Then
            Else
                Rs14.MovePrevious()   '在OACHDZAR中定位該筆資料
            End If
            GG = "0"
            FieldValueAdd9()
        End If
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Dim rientro11() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs14.EOF = True And Rs14.BOF = True Then
        Else
            Rs14.MoveNext()   '在OACHDZAR中定位該筆資料
        End If
        If Rs14.EOF <> True Then
            GG = "1"
            FieldValueAdd9()
        Else
            If Rs14.EOF = True And Rs14.BOF = True Then
            Else
                Rs14.MovePrevious()   '在OACHDZAR中定位該筆資料
            End If
            GG = "0"
            FieldValueAdd9()
        End If
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Dim rientro12() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs14.EOF = True And Rs14.BOF = True Then
        Else
            Rs14.MoveNext()   '在OACHDZAR中定位該筆資料
        End If
        If Rs14.EOF <> True Then
            GG = "1"
            FieldValueAdd9()
        Else
            If Rs14.EOF = True And Rs14.BOF = True Then
            Else
                Rs14.MovePrevious()   '在OACHDZAR中定位該筆資料
            End If
            GG = "0"
            FieldValueAdd9()
        End If
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Dim rientro13() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs14.EOF = True And Rs14.BOF = True Then
        Else
            Rs14.MoveNext()   '在OACHDZAR中定位該筆資料
        End If
        If Rs14.EOF <> True Then
            GG = "1"
            FieldValueAdd9()
        Else
            If Rs14.EOF = True And Rs14.BOF = True Then
            Else
                Rs14.MovePrevious()   '在OACHDZAR中定位該筆資料
            End If
            GG = "0"
            FieldValueAdd9()
        End If
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Dim rientro14() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' This sixteenth advance runs after rientro14 has been taken. Its FieldValueAdd9 result
        ' goes into no row array, and its position only decides PageEndItem.
        If Rs14.EOF = True And Rs14.BOF = True Then
        Else
            Rs14.MoveNext()   '在OACHDZAR中定位該筆資料
        End If
        If Rs14.EOF <> True Then
            GG = "1"
            FieldValueAdd9()
            ' PageEndItem takes ARDATEPOSINO from the record this final advance reached. When Rs14
            ' holds at least sixteen records, that is the sixteenth in WATERNO order, one past the
            ' last row shown.
            PageEndItem = Rs14("ARDATEPOSINO").Value
        Else
            If Rs14.EOF = True And Rs14.BOF = True Then
            Else
                Rs14.MovePrevious()   '在OACHDZAR中定位該筆資料
                ' When the walk has already run off the end, PageEndItem takes ARDATEPOSINO from
                ' the last record of Rs14. On an empty Rs14 the guard skips both lines and
                ' PageEndItem keeps its earlier value.
                PageEndItem = Rs14("ARDATEPOSINO").Value
            End If
            GG = "0"
            FieldValueAdd9()
        End If
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        Dim r() As Object = {rientro0, rientro1, rientro2, rientro3, rientro4, rientro5, rientro6, rientro7, rientro8, rientro9, rientro10, rientro11, rientro12, rientro13, rientro14}

        ' Each of the fifteen arrays becomes one grid row in capture order, seventeen cells each,
        ' matching the seventeen columns set at the top.
        For Each rientro As String() In r
            Dgd9.Rows.Add(rientro)
        Next


        ' Every row gets the same height, 3333.3333333333335 * ScrRate / 16. With ScrRate 0.3 that
        ' is 62.5, which rounds to 62 when stored in the integer Height. Rows(0) to Rows(14) exist
        ' because exactly fifteen arrays were added and no new-row placeholder is kept.
        Dim row As DataGridViewRow = Dgd9.Rows(0)
        row.Height = 3333.3333333333335 * ScrRate / 16
        Dim row1 As DataGridViewRow = Dgd9.Rows(1)
        row1.Height = 3333.3333333333335 * ScrRate / 16
        Dim row2 As DataGridViewRow = Dgd9.Rows(2)
        row2.Height = 3333.3333333333335 * ScrRate / 16
        Dim row3 As DataGridViewRow = Dgd9.Rows(3)
        row3.Height = 3333.3333333333335 * ScrRate / 16
        Dim row4 As DataGridViewRow = Dgd9.Rows(4)
        row4.Height = 3333.3333333333335 * ScrRate / 16
        Dim row5 As DataGridViewRow = Dgd9.Rows(5)
        row5.Height = 3333.3333333333335 * ScrRate / 16
        Dim row6 As DataGridViewRow = Dgd9.Rows(6)
        row6.Height = 3333.3333333333335 * ScrRate / 16
        Dim row7 As DataGridViewRow = Dgd9.Rows(7)
        row7.Height = 3333.3333333333335 * ScrRate / 16
        Dim row8 As DataGridViewRow = Dgd9.Rows(8)
        row8.Height = 3333.3333333333335 * ScrRate / 16
        Dim row9 As DataGridViewRow = Dgd9.Rows(9)
        row9.Height = 3333.3333333333335 * ScrRate / 16
        Dim row10 As DataGridViewRow = Dgd9.Rows(10)
        row10.Height = 3333.3333333333335 * ScrRate / 16
        Dim row11 As DataGridViewRow = Dgd9.Rows(11)
        row11.Height = 3333.3333333333335 * ScrRate / 16
        Dim row12 As DataGridViewRow = Dgd9.Rows(12)
        row12.Height = 3333.3333333333335 * ScrRate / 16
        Dim row13 As DataGridViewRow = Dgd9.Rows(13)
        row13.Height = 3333.3333333333335 * ScrRate / 16
        Dim row14 As DataGridViewRow = Dgd9.Rows(14)
        row14.Height = 3333.3333333333335 * ScrRate / 16
        ' Widths are fitted to all cells only after the rows are in, so they reflect this page's
        ' values and not the previous page's.
        Dgd9.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

    End Sub
End Class
