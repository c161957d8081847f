' Builds a fifteen-row, read-only page in grid Dgd8 from recordset Rs34, and triggers that build
' from clicks on grid Dgd7. Clicking a non-empty Dgd7 row runs Dgd7toRs34, then Rs34toDgd8, then
' Dgd8toRs34, in that order, but only once Text1(1) holds a valid date. Rs34toDgd8 walks the Rs34
' cursor one record at a time. At each stop it runs FieldValueAdd8 with the form-level flag GG,
' then copies the seventeen text boxes Txt0 to Txt16 into one grid row. It also stores the
' ARDATEPOSINO keys of the page's first and last records in PageBeginItem and PageEndItem, sharing
' these with the rest of the form.
Imports ADODB

Partial Public Class ExpAP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds Dgd8 from scratch on every call: existing rows are cleared, 17 columns are set up
    ''' and exactly 15 rows are added. When fewer than 15 records remain from the starting position,
    ''' the cursor parks on the last record and every later row is captured there with GG "0". For
    ''' example, with 3 records, rows 1 to 3 are taken with GG "1" and rows 4 to 15 are taken with
    ''' GG "0" at the third record.
    ''' </summary>
    Public Sub Rs34toDgd8()
        Dgd8.Enabled = True
        ' Clearing first makes sure the fixed Rows(0) to Rows(14) indexes used below point at this
        ' call's rows, not at rows left over from an earlier page.
        Dgd8.Rows.Clear()
        Cmd81.Visible = True
        Cmd82.Visible = True
        Cmd83.Visible = True
        ' The captions read previous page, next page and exit, each with a trailing space.
        Cmd81.Text = "上一頁 "
        Cmd82.Text = "下一頁 "
        Cmd83.Text = "離開 "

        Dgd8.Visible = True
        ' Seventeen columns match the seventeen text boxes copied per row. Only columns 0 to 14
        ' get names and read-only flags below, so columns 15 and 16 keep their default names and
        ' are not made read-only.
        Dgd8.ColumnCount = 17
        Dgd8.ColumnHeadersVisible = True
        Dgd8.AllowUserToAddRows = False
        Dgd8.AllowUserToDeleteRows = False
        ' The header height is one sixteenth of the grid height. For example, a 320-pixel grid
        ' gives 20-pixel headers, and the Double quotient is rounded into the Integer property.
        Dgd8.ColumnHeadersHeight = Dgd8.Height / 16
        Dgd8.Columns(0).Name = "日期加序號"
        Dgd8.Columns(1).Name = "科目"
        Dgd8.Columns(2).Name = "科目名稱"
        Dgd8.Columns(3).Name = "工廠代碼"
        Dgd8.Columns(4).Name = "工廠名稱"
        Dgd8.Columns(5).Name = "原PI號碼"

        Dgd8.Columns(6).Name = "歸屬批次"
        Dgd8.Columns(7).Name = "金額或餘額"
        Dgd8.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Dgd8.Columns(8).Name = "實際收款日"
        Dgd8.Columns(9).Name = "預計收款日"
        Dgd8.Columns(10).Name = "日期"
        Dgd8.Columns(11).Name = "單筆沖轉碼"
        Dgd8.Columns(12).Name = "單筆沖轉序"
        Dgd8.Columns(13).Name = "聯合沖轉碼"
        Dgd8.Columns(14).Name = "聯合沖轉序"

        Dgd8.Columns(0).ReadOnly = True
        Dgd8.Columns(1).ReadOnly = True
        Dgd8.Columns(2).ReadOnly = True
        Dgd8.Columns(3).ReadOnly = True
        Dgd8.Columns(4).ReadOnly = True
        Dgd8.Columns(5).ReadOnly = True

        Dgd8.Columns(6).ReadOnly = True
        Dgd8.Columns(7).ReadOnly = True
        Dgd8.Columns(8).ReadOnly = True
        Dgd8.Columns(9).ReadOnly = True
        Dgd8.Columns(10).ReadOnly = True


        Dgd8.Columns(11).ReadOnly = True
        Dgd8.Columns(12).ReadOnly = True
        Dgd8.Columns(13).ReadOnly = True
        Dgd8.Columns(14).ReadOnly = True


        Dim Mystr() As String

        ' CODE and ARDATEPOSINO are read from the first record before Requery. So PageBeginItem
        ' holds the recordset's first key, not the key at wherever the cursor stood before the
        ' call.
        Rs34.MoveFirst()
        MADOPIMORETLE = Rs34.Fields("CODE").Value
        PageBeginItem = Rs34.Fields("ARDATEPOSINO").Value '存入第一筆
        BeginShow = "N"
        ' Requery re-reads Rs34 and the CODEARMO index is then applied; the fifteen-step walk
        ' below starts from the cursor position this leaves.
        Rs34.Requery()
        Rs34.Index = "CODEARMO"
        ' Each of the fifteen blocks follows one pattern. On a live record GG is "1"; past the end
        ' the cursor steps back onto the last record and GG is "0". FieldValueAdd8 runs either
        ' way. When EOF and BOF are both true the recordset is empty, so no move is tried and GG
        ' is "0".
        If Not Rs34.EOF Then

            GG = "1"

            FieldValueAdd8()

        Else
            If Rs34.EOF And Rs34.BOF Then


            Else
                Rs34.MovePrevious()

            End If
            GG = "0"
            FieldValueAdd8()
        End If

        ' The array literal copies the current Text values at this moment. Later FieldValueAdd8
        ' calls that change the boxes therefore leave this row's snapshot as it is.
        Dim mystr01() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.EOF And Rs34.BOF Then

        Else
            ' The cursor advances only after the snapshot. If it already sits on the last record,
            ' this MoveNext reaches EOF, and the next block turns that into another GG "0" pass on
            ' the same record.
            Rs34.MoveNext()
        End If

        If Not Rs34.EOF Then

            GG = "1"
            FieldValueAdd8()

        Else
            If Rs34.EOF And Rs34.BOF Then

            Else
                Rs34.MovePrevious()

            End If
            GG = "0"
            FieldValueAdd8()
        End If

        Dim mystr02() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.EOF And Rs34.BOF Then

        Else
            Rs34.MoveNext()
        End If


        If Not Rs34.EOF Then

            GG = "1"
            FieldValueAdd8()

        Else
            If Rs34.EOF And Rs34.BOF Then


            Else
                Rs34.MovePrevious()

            End If
            GG = "0"
            FieldValueAdd8()
        End If

        Dim mystr03() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.EOF And Rs34.BOF Then

        Else
            Rs34.MoveNext()
        End If


        If Not Rs34.EOF Then
            GG = "1"
            FieldValueAdd8()

        Else
            If Rs34.EOF And Rs34.BOF Then


            Else
                Rs34.MovePrevious()

            End If
            GG = "0"
            FieldValueAdd8()
        End If

        Dim mystr04() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.EOF And Rs34.BOF Then

        Else
            Rs34.MoveNext()
        End If


        If Not Rs34.EOF Then
            GG = "1"
            FieldValueAdd8()

        Else
            Rs34.MovePrevious()
            GG = "0"
            FieldValueAdd8()
        End If

        Dim mystr05() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.EOF And Rs34.BOF Then

        Else
            Rs34.MoveNext()
        End If


        If Not Rs34.EOF Then
            GG = "1"
            FieldValueAdd8()

        Else
            If Rs34.EOF And Rs34.BOF Then


            Else
                Rs34.MovePrevious()

            End If
            GG = "0"
            FieldValueAdd8()
        End If

        Dim mystr06() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.EOF And Rs34.BOF Then

        Else
            Rs34.MoveNext()
        End If


        If Not Rs34.EOF Then
            GG = "1"
            FieldValueAdd8()

        Else
            If Rs34.EOF And Rs34.BOF Then


            Else
                Rs34.MovePrevious()

            End If
            GG = "0"
            FieldValueAdd8()
        End If

        Dim mystr07() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.EOF And Rs34.BOF Then

        Else
            Rs34.MoveNext()
        End If


        If Not Rs34.EOF Then
            GG = "1"
            FieldValueAdd8()

        Else
            If Rs34.EOF And Rs34.BOF Then


            Else
                Rs34.MovePrevious()

            End If
            GG = "0"
            FieldValueAdd8()
        End If

        Dim mystr08() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs34.MoveNext()

        If Not Rs34.EOF Then
            GG = "1"
            FieldValueAdd8()

        Else
            Rs34.MovePrevious()
            GG = "0"
            FieldValueAdd8()
        End If

        Dim mystr09() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.EOF And Rs34.BOF Then

        Else
            Rs34.MoveNext()
        End If


        If Not Rs34.EOF Then
            GG = "1"
            FieldValueAdd8()

        Else
            If Rs34.EOF And Rs34.BOF Then


            Else
                Rs34.MovePrevious()

            End If
            GG = "0"
            FieldValueAdd8()
        End If

        Dim mystr10() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.EOF And Rs34.BOF Then

        Else
            Rs34.MoveNext()
        End If


        If Not Rs34.EOF Then
            GG = "1"
            FieldValueAdd8()

        Else
            Rs34.MovePrevious()
            GG = "0"
            FieldValueAdd8()
        End If

        Dim mystr11() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.EOF And Rs34.BOF Then

        Else
            Rs34.MoveNext()
        End If


        If Not Rs34.EOF Then
            GG = "1"
            FieldValueAdd8()

        Else
            If Rs34.EOF And Rs34.BOF Then


            Else
                Rs34.MovePrevious()

            End If
            GG = "0"
            FieldValueAdd8()
        End If

        Dim mystr12() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.EOF And Rs34.BOF Then

        Else
            Rs34.MoveNext()
        End If


        If Not Rs34.EOF Then
            GG = "1"
            FieldValueAdd8()

        Else
            If Rs34.EOF And Rs34.BOF Then


            Else
                Rs34.MovePrevious()

            End If
            GG = "0"
            FieldValueAdd8()
        End If

        Dim mystr13() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.EOF And Rs34.BOF Then

        Else
            Rs34.MoveNext()
        End If


        If Not Rs34.EOF Then
            GG = "1"
            FieldValueAdd8()

        Else
            If Rs34.EOF And Rs34.BOF Then


            Else
                Rs34.MovePrevious()

            End If
            GG = "0"
            FieldValueAdd8()
        End If

        Dim mystr14() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If Rs34.EOF And Rs34.BOF Then

        Else
            Rs34.MoveNext()
        End If


        ' The fifteenth block also sets PageEndItem to the ARDATEPOSINO of the record the final
        ' row came from. This happens whether the cursor is still inside the set or had to step
        ' back from EOF.
        If Not Rs34.EOF Then
            GG = "1"
            FieldValueAdd8()

            If Rs34.EOF And Rs34.BOF Then


            Else
                PageEndItem = Rs34.Fields("ARDATEPOSINO").Value
            End If
        Else
            If Rs34.EOF And Rs34.BOF Then


            Else
                Rs34.MovePrevious()
                PageEndItem = Rs34.Fields("ARDATEPOSINO").Value
            End If
            GG = "0"
            FieldValueAdd8()
        End If

        Dim mystr15() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}


        ' The fifteen snapshots, in cursor order, become rows 0 to 14. Each 17-string array fills
        ' the 17 columns from left to right.
        Dim mystrs() As Object = {mystr01, mystr02, mystr03, mystr04, mystr05, mystr06, mystr07, mystr08, mystr09, mystr10, mystr11, mystr12, mystr13, mystr14, mystr15}

        For Each mystr In mystrs

            Dgd8.Rows.Add(mystr)

        Next


        ' Every row gets the same height, 10000 / 3 * ScrRate / 16. With ScrRate 1 that is 3333.33
        ' / 16 ≈ 208.33, stored as 208. These fixed indexes depend on exactly 15 rows having just
        ' been added.
        With Dgd8.Rows(0)
            .Height = 10000 / 3 * ScrRate / 16 '設定列高
        End With


        With Dgd8.Rows(1)
            .Height = 10000 / 3 * ScrRate / 16 '設定列高
        End With

        With Dgd8.Rows(2)
            .Height = 10000 / 3 * ScrRate / 16 '設定列高
        End With

        With Dgd8.Rows(3)
            .Height = 10000 / 3 * ScrRate / 16 '設定列高
        End With

        With Dgd8.Rows(4)
            .Height = 10000 / 3 * ScrRate / 16 '設定列高
        End With

        With Dgd8.Rows(5)
            .Height = 10000 / 3 * ScrRate / 16 '設定列高
        End With

        With Dgd8.Rows(6)
            .Height = 10000 / 3 * ScrRate / 16 '設定列高
        End With

        With Dgd8.Rows(7)
            .Height = 10000 / 3 * ScrRate / 16 '設定列高
        End With

        With Dgd8.Rows(8)
            .Height = 10000 / 3 * ScrRate / 16 '設定列高
        End With

        With Dgd8.Rows(9)
            .Height = 10000 / 3 * ScrRate / 16 '設定列高
        End With

        With Dgd8.Rows(10)
            .Height = 10000 / 3 * ScrRate / 16 '設定列高
        End With

        With Dgd8.Rows(11)
            .Height = 10000 / 3 * ScrRate / 16 '設定列高
        End With

        With Dgd8.Rows(12)
            .Height = 10000 / 3 * ScrRate / 16 '設定列高
        End With

        With Dgd8.Rows(13)
            .Height = 10000 / 3 * ScrRate / 16 '設定列高
        End With

        With Dgd8.Rows(14)
            .Height = 10000 / 3 * ScrRate / 16 '設定列高
        End With
        ' Widths are sized after the rows exist, measuring every cell including the headers, so
        ' the columns fit this page's data.
        Dgd8.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)


    End Sub


    ''' <summary>
    ''' A click does nothing unless Dgd7 has a current row whose first cell is non-empty. CStr turns
    ''' Nothing into "", so an unset cell is skipped as well.
    ''' </summary>
    Private Sub Dgd7_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Dgd7.MouseClick
        If IsNothing(Dgd7.CurrentRow) Then
        Else
            If CStr(Dgd7(0, Dgd7.CurrentRow.Index).Value) = "" Then

            Else

                ' Text1(1) must be non-empty and accepted by IsDate before anything runs. If
                ' either check fails, a message box is shown and none of the three methods is
                ' called.
                If Text1(1).Text = "" Then
                    MsgBox("請先輸入日期")
                Else

                    If IsDate(Text1(1).Text) = True Then
                        ' The order matters. Dgd7toRs34 runs first. Rs34toDgd8 then rebuilds Dgd8
                        ' from Rs34 and sets PageBeginItem and PageEndItem. Dgd8toRs34 runs last,
                        ' after Dgd8 has been rebuilt.
                        Dgd7toRs34()
                        Rs34toDgd8()
                        Dgd8toRs34()
                    Else
                        MsgBox("日期輸入格式不符")

                    End If


                End If


            End If
        End If

    End Sub




End Class
