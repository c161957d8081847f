' Fills the Dgd9 grid with one fifteen-row page of Rs34 records, located from the key typed in
' TextBox1 to TextBox4. The key is looked up in Rs37 and the cursor moves to the record before it,
' or to the first record. That record's fields go into form variables before LoopRs37ToRs34 runs.
' Rs34 is then requeried and walked forward; for each row FieldValueAdd9 is called with GG showing
' whether a record is current, and the Txt0 to Txt16 boxes are copied into a row array. The
' recordsets, flags and text boxes are form-level state, and OpenRs37, OpenRs34 and Rs34delete are
' called before the reads that depend on them.
Partial Public Class ExpAP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the grid on each call in four stages: headers and layout, Rs37 positioning, fifteen
    ''' snapshots of the Txt boxes taken while stepping through Rs34, then row heights and column
    ''' widths. It returns nothing. Its results are the grid contents, PageEndItem, the Rs34 cursor
    ''' position and, when Rs34 has records, the four key text boxes.
    ''' </summary>
    Sub DGD9InFront()

        ' Clearing first means a repeated call replaces the fifteen rows instead of appending
        ' another fifteen after them.
        Dgd9.Rows.Clear()

        Dgd9.Visible = True

        ' Seventeen columns match the seventeen values in each RowTxt array, Txt0 to Txt16.
        Dgd9.ColumnCount = 17

        Dgd9.ColumnHeadersVisible = True

        ' With adding and deleting disabled, the grid holds only the fifteen rows added below,
        ' which the Rows(0) to Rows(14) height settings rely on.
        Dgd9.AllowUserToAddRows = False
        Dgd9.AllowUserToDeleteRows = False

        ' Header height is one sixteenth of the grid height, e.g. a 400-pixel grid gives 25-pixel
        ' headers; the Double result is converted to Integer on assignment.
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

        ' Right-aligns column 7 so its values line up at the right edge.
        Dgd9.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Dgd9.Columns(11).Name = "單筆沖轉碼"
        Dgd9.Columns(12).Name = "單筆沖轉序"
        Dgd9.Columns(13).Name = "聯合沖轉碼"
        Dgd9.Columns(14).Name = "聯合沖轉序"

        ' OpenRs37 is called only when RsOp37 is not "Y", while OpenRs34 runs on every call.
        If RsOp37 = "Y" Then

        Else
            OpenRs37()
        End If

        OpenRs34()

        ' Rs34delete runs before Rs34 is requeried and before LoopRs37ToRs34, so both work on Rs34
        ' after its effect.
        Rs34delete()

        Rs34.Requery()

        ' The index is set after each Requery and before each Seek, because Seek looks up values
        ' on the recordset's current index.
        Rs34.Index = "WATERNO"

        Rs37.Requery()

        Rs37.Index = "WATERNO"

        ' The key is the four boxes joined in order and trimmed as a whole, so inner spaces are
        ' kept; the Rs34 branch further down splits a key back as 4, 2, 2 and 4 characters.
        MAdoOdrAcntAP9WATERNO = Trim(TextBox1.Text & TextBox2.Text & TextBox3.Text & TextBox4.Text)

        Rs37.Seek(MAdoOdrAcntAP9WATERNO)

        ' EOF or BOF after Seek means no Rs37 record has this key, so nothing is taken from Rs37,
        ' though Rs34 is still read and shown below.
        If Rs37.EOF Or Rs37.BOF Then
            MsgBox("dgd9in沒有找到")
        Else
            If Rs37.EOF And Rs37.BOF Then

            Else
                ' Steps to the record just before the matched key, so the hand-off starts from the
                ' preceding WATERNO rather than the typed one.
                Rs37.MovePrevious()
            End If

            ' Landing on BOF means the typed key was the first record; after the message the
            ' recordset is requeried and its first record is used instead.
            If Rs37.EOF Or Rs37.BOF Then
                MsgBox("已經是第一筆")
                Rs37.Requery()

                Rs37.Index = "WATERNO"

                If Rs37.EOF And Rs37.BOF Then

                Else
                    Rs37.MoveFirst()
                End If

                If Rs37.EOF Or Rs37.BOF Then
                    MsgBox("dgd9in沒有正常發揮作用")
                Else
                    ' 把資料顯示出來

                    MAdoOdrAcntAP9WATERNO = Rs37.Fields("WATERNO").Value

                    OMAdoOdrAcntAP9WATERNO = Rs37.Fields("WATERNO").Value

                    MAdoOdrAcntAP9WATERITMREC = Rs37.Fields("WATERITMREC").Value

                    MADOPIMORETLE = Rs37.Fields("CODE").Value

                    KeyDo = ""

                    ' WATERNO, WATERITMREC, CODE and the cleared KeyDo are set in form variables
                    ' first, because LoopRs37ToRs34 takes no arguments and reads its inputs from
                    ' them.
                    LoopRs37ToRs34()

                End If
            Else

                ' The preceding record's key is saved before Requery, which repositions the
                ' cursor, so the Seek can return to that same record in the refreshed data.
                MAdoOdrAcntAP9WATERNO = Rs37.Fields("WATERNO").Value

                Rs37.Requery()

                Rs37.Index = "WATERNO"

                Rs37.Seek(MAdoOdrAcntAP9WATERNO)

                ' A failed Seek here means the saved key was not found after the Requery, and
                ' nothing is handed to LoopRs37ToRs34.
                If Rs37.EOF Or Rs37.BOF Then
                    MsgBox("dgd9in沒有正常發揮作用")
                Else
                    ' 把資料顯示出來

                    MAdoOdrAcntAP9WATERNO = Rs37.Fields("WATERNO").Value

                    OMAdoOdrAcntAP9WATERNO = Rs37.Fields("WATERNO").Value

                    MAdoOdrAcntAP9WATERITMREC = Rs37.Fields("WATERITMREC").Value

                    MADOPIMORETLE = Rs37.Fields("CODE").Value

                    KeyDo = ""

                    LoopRs37ToRs34()

                End If
            End If
        End If

        ' Rs34 is requeried after LoopRs37ToRs34 so the page reads Rs34 as it stands after that
        ' call, starting from its first record.
        Rs34.Requery()

        Rs34.Index = "WATERNO"

        ' Each MoveFirst, MoveNext and MovePrevious is guarded by this EOF-and-BOF test, which is
        ' true only for an empty recordset.
        If Rs34.EOF And Rs34.BOF Then

        Else
            Rs34.MoveFirst()
        End If

        If Not Rs34.EOF Then

            ' GG is "1" when FieldValueAdd9 runs on a current record and "0" once the walk has run
            ' past the end.
            GG = "1"
            FieldValueAdd9()
            ' Only when Rs34 has a record, its first WATERNO is split into the key boxes as
            ' characters 1-4, 5-6, 7-8 and 9-12, the reverse of the earlier join; an empty Rs34
            ' leaves the boxes as typed.
            TextBox1.Text = Mid(Rs34.Fields("WATERNO").Value, 1, 4)
            TextBox2.Text = Mid(Rs34.Fields("WATERNO").Value, 5, 2)
            TextBox3.Text = Mid(Rs34.Fields("WATERNO").Value, 7, 2)
            TextBox4.Text = Mid(Rs34.Fields("WATERNO").Value, 9, 4)
        Else
            If Rs34.EOF And Rs34.BOF Then

            Else
                Rs34.MovePrevious()
            End If

            GG = "0"
            FieldValueAdd9()
        End If


        ' The Txt boxes are reused for every row, so their text is copied into an array now,
        ' before the next FieldValueAdd9 call changes it.
        Dim RowTxt1 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.EOF And Rs34.BOF Then

        Else
            Rs34.MoveNext()
        End If

        ' With three Rs34 records, rows one to three come from records one to three with GG "1".
        ' At the fourth step MoveNext reaches EOF, MovePrevious returns to record three and GG is
        ' "0". Each later step repeats that, so rows four to fifteen are taken with GG "0".
        If Not Rs34.EOF Then

            GG = "1"
            FieldValueAdd9()
        Else
            If Rs34.EOF And Rs34.BOF Then

            Else
                Rs34.MovePrevious()
            End If


            GG = "0"
            FieldValueAdd9()
        End If


        Dim RowTxt2 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.EOF And Rs34.BOF Then

        Else
            Rs34.MoveNext()
        End If

        If Not Rs34.EOF Then

            GG = "1"
            FieldValueAdd9()

        Else
            If Rs34.EOF And Rs34.BOF Then

            Else
                Rs34.MovePrevious()
            End If


            GG = "0"
            FieldValueAdd9()
        End If

        Dim RowTxt3 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.EOF And Rs34.BOF Then

        Else
            Rs34.MoveNext()
        End If

        If Not Rs34.EOF Then

            GG = "1"
            FieldValueAdd9()
        Else
            If Rs34.EOF And Rs34.BOF Then

            Else
                Rs34.MovePrevious()
            End If


            GG = "0"
            FieldValueAdd9()
        End If

        Dim RowTxt4 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.EOF And Rs34.BOF Then

        Else
            Rs34.MoveNext()
        End If

        If Not Rs34.EOF Then

            GG = "1"
            FieldValueAdd9()
        Else
            If Rs34.EOF And Rs34.BOF Then

            Else
                Rs34.MovePrevious()
            End If


            GG = "0"
            FieldValueAdd9()
        End If

        Dim RowTxt5 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.EOF And Rs34.BOF Then

        Else
            Rs34.MoveNext()
        End If

        If Not Rs34.EOF Then

            GG = "1"
            FieldValueAdd9()
        Else
            If Rs34.EOF And Rs34.BOF Then

            Else
                Rs34.MovePrevious()
            End If


            GG = "0"
            FieldValueAdd9()
        End If

        Dim RowTxt6 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.EOF And Rs34.BOF Then

        Else
            Rs34.MoveNext()
        End If

        If Not Rs34.EOF Then

            GG = "1"
            FieldValueAdd9()
        Else
            If Rs34.EOF And Rs34.BOF Then

            Else
                Rs34.MovePrevious()
            End If


            GG = "0"
            FieldValueAdd9()
        End If

        Dim RowTxt7 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.EOF And Rs34.BOF Then

        Else
            Rs34.MoveNext()
        End If

        If Not Rs34.EOF Then

            GG = "1"
            FieldValueAdd9()
        Else
            If Rs34.EOF And Rs34.BOF Then

            Else
                Rs34.MovePrevious()
            End If


            GG = "0"
            FieldValueAdd9()
        End If

        Dim RowTxt8 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.EOF And Rs34.BOF Then

        Else
            Rs34.MoveNext()
        End If

        If Not Rs34.EOF Then

            GG = "1"
            FieldValueAdd9()

        Else
            If Rs34.EOF And Rs34.BOF Then

            Else
                Rs34.MovePrevious()
            End If

            GG = "0"
            FieldValueAdd9()
        End If

        Dim RowTxt9 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.EOF And Rs34.BOF Then

        Else
            Rs34.MoveNext()
        End If


        If Not Rs34.EOF Then

            GG = "1"
            FieldValueAdd9()

        Else
            If Rs34.EOF And Rs34.BOF Then

            Else
                Rs34.MovePrevious()
            End If


            GG = "0"
            FieldValueAdd9()
        End If

        Dim RowTxt10 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.EOF And Rs34.BOF Then

        Else
            Rs34.MoveNext()
        End If


        If Not Rs34.EOF Then

            GG = "1"
            FieldValueAdd9()

        Else
            If Rs34.EOF And Rs34.BOF Then

            Else
                Rs34.MovePrevious()
            End If


            GG = "0"
            FieldValueAdd9()
        End If

        Dim RowTxt11 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.EOF And Rs34.BOF Then

        Else
            Rs34.MoveNext()
        End If

        If Not Rs34.EOF Then

            GG = "1"
            FieldValueAdd9()

        Else
            If Rs34.EOF And Rs34.BOF Then

            Else
                Rs34.MovePrevious()
            End If


            GG = "0"
            FieldValueAdd9()
        End If

        Dim RowTxt12 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.EOF And Rs34.BOF Then

        Else
            Rs34.MoveNext()
        End If

        If Not Rs34.EOF Then

            GG = "1"
            FieldValueAdd9()

        Else
            If Rs34.EOF And Rs34.BOF Then

            Else
                Rs34.MovePrevious()
            End If


            GG = "0"
            FieldValueAdd9()
        End If


        Dim RowTxt13 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.EOF And Rs34.BOF Then

        Else
            Rs34.MoveNext()
        End If

        If Not Rs34.EOF Then

            GG = "1"
            FieldValueAdd9()

        Else
            If Rs34.EOF And Rs34.BOF Then

            Else
                Rs34.MovePrevious()
            End If


            GG = "0"
            FieldValueAdd9()
        End If

        Dim RowTxt14 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.EOF And Rs34.BOF Then

        Else
            Rs34.MoveNext()
        End If

        If Not Rs34.EOF Then

            GG = "1"
            FieldValueAdd9()

        Else
            If Rs34.EOF And Rs34.BOF Then

            Else
                Rs34.MovePrevious()
            End If


            GG = "0"
            FieldValueAdd9()
        End If

        Dim RowTxt15 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.EOF And Rs34.BOF Then

        Else
            Rs34.MoveNext()
        End If

        If Not Rs34.EOF Then

            GG = "1"
            FieldValueAdd9()

            ' After the fifteenth row the cursor moves once more and FieldValueAdd9 runs again
            ' without its text being shown. With 20 records PageEndItem takes record 16's
            ' ARDATEPOSINO and the cursor stays there; with 15 or fewer it takes the last
            ' record's. An empty Rs34 leaves PageEndItem unchanged.
            PageEndItem = Rs34.Fields("ARDATEPOSINO").Value
        Else
            If Rs34.EOF And Rs34.BOF Then

            Else
                Rs34.MovePrevious()

                PageEndItem = Rs34.Fields("ARDATEPOSINO").Value
            End If


            GG = "0"
            FieldValueAdd9()
        End If

        '以上就是資料顯示出來

        Dim TitleTXTM1 = New Object() {RowTxt1, RowTxt2, RowTxt3, RowTxt4, RowTxt5, RowTxt6, RowTxt7, RowTxt8,
                                 RowTxt9, RowTxt10, RowTxt11, RowTxt12, RowTxt13, RowTxt14, RowTxt15}

        ' Rows are added in RowTxt1 to RowTxt15 order, each array giving the seventeen cell values
        ' of one row from left to right.
        For Each stringTXT As String() In TitleTXTM1

            Dgd9.Rows.Add(stringTXT)

        Next

        Dim rows1 As DataGridViewRow = Dgd9.Rows(0)
        ' Every row gets 3333.3333333333335 / 16, about 208.33, times ScrRate, so ScrRate 0.48
        ' gives 100 pixels; Rows(14) exists only because exactly fifteen rows were just added.
        rows1.Height = 3333.3333333333335 * ScrRate / 16

        Dim rows2 As DataGridViewRow = Dgd9.Rows(1)
        rows2.Height = 3333.3333333333335 * ScrRate / 16

        Dim rows3 As DataGridViewRow = Dgd9.Rows(2)
        rows3.Height = 3333.3333333333335 * ScrRate / 16

        Dim rows4 As DataGridViewRow = Dgd9.Rows(3)
        rows4.Height = 3333.3333333333335 * ScrRate / 16

        Dim rows5 As DataGridViewRow = Dgd9.Rows(4)
        rows5.Height = 3333.3333333333335 * ScrRate / 16

        Dim rows6 As DataGridViewRow = Dgd9.Rows(5)
        rows6.Height = 3333.3333333333335 * ScrRate / 16

        Dim rows7 As DataGridViewRow = Dgd9.Rows(6)
        rows7.Height = 3333.3333333333335 * ScrRate / 16

        Dim rows8 As DataGridViewRow = Dgd9.Rows(7)
        rows8.Height = 3333.3333333333335 * ScrRate / 16

        Dim rows9 As DataGridViewRow = Dgd9.Rows(8)
        rows9.Height = 3333.3333333333335 * ScrRate / 16

        Dim rows10 As DataGridViewRow = Dgd9.Rows(9)
        rows10.Height = 3333.3333333333335 * ScrRate / 16

        Dim rows11 As DataGridViewRow = Dgd9.Rows(10)
        rows11.Height = 3333.3333333333335 * ScrRate / 16

        Dim rows12 As DataGridViewRow = Dgd9.Rows(11)
        rows12.Height = 3333.3333333333335 * ScrRate / 16

        Dim rows13 As DataGridViewRow = Dgd9.Rows(12)
        rows13.Height = 3333.3333333333335 * ScrRate / 16

        Dim rows14 As DataGridViewRow = Dgd9.Rows(13)
        rows14.Height = 3333.3333333333335 * ScrRate / 16

        Dim rows15 As DataGridViewRow = Dgd9.Rows(14)
        ' Column widths are fitted to all cells after the heights are set, so the widths account
        ' for the row text as well as the headers.
        rows15.Height = 3333.3333333333335 * ScrRate / 16

        '此段放在dgd9infront最後面
        Dgd9.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

    End Sub

End Class
