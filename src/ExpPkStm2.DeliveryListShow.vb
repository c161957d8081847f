' Shows one page of up to 15 rows from the ADO recordset Rs1 in the grid DGd1, and lays out the
' form, the help labels and the paging buttons scaled by the ProSinMdl01 screen rates. The page
' start is found by Seek on a two-part key that depends on the current index: (PINUMBER, FCTY) or
' (FCTY, DELDTE). Nulls in the current record are saved out, then the recordset is requeried and
' sought again. Each row comes from FieldValueAdd filling Txt0–Txt16, whose texts are copied into
' a string array. The page's first and last keys are left in PageBeginItem/PageBeginItem2 and
' PageEndItem/PageEndItem2.
Imports ADODB
Partial Public Class ExpPkStm2
    Inherits System.Windows.Forms.Form

    Public Sub DeliveryListShow()
        ControlHide()
        ' The grid is emptied first because the 15 rows are appended with Rows.Add further down
        ' and would otherwise pile up after the previous page.
        DGd1.Rows.Clear()

        Me.Top = 0
        ' Vertical sizes are multiplied by ScrRate and horizontal ones by ScrRate2. For example,
        ' with ScrRate 0.1 the form is 8000 × 0.1 = 800 high.
        Me.Left = ProSinMdl01.ScrRate2 * 50
        Me.Height = ProSinMdl01.ScrRate * 8000
        Me.Width = ProSinMdl01.ScrRate2 * 10000
        ' The return button sits at the same top (6000 units) as the first help label, to the
        ' right of the labels.
        CmdReturn0.Visible = True
        CmdReturn0.Top = ProSinMdl01.ScrRate * 6000
        CmdReturn0.Left = ProSinMdl01.ScrRate2 * 8500
        CmdReturn0.Height = ProSinMdl01.ScrRate * 500
        CmdReturn0.Width = ProSinMdl01.ScrRate2 * 1100
        CmdReturn0.Text = "結束"
        ' The three help labels are found by name, so LblExp0–LblExp2 must be direct children of
        ' the form, or Controls.Item returns Nothing and the property set fails. They stack 300
        ' units apart, with tops at 6000, 6300 and 6600 × ScrRate.
        For P = 0 To 2
            Controls.Item("LblExp" & P).Visible = True
            Controls.Item("LblExp" & P).Top = ProSinMdl01.ScrRate * 6000 + ProSinMdl01.ScrRate * 300 * P
            Controls.Item("LblExp" & P).Left = ProSinMdl01.ScrRate2 * 500
            Controls.Item("LblExp" & P).Height = ProSinMdl01.ScrRate * 300
            Controls.Item("LblExp" & P).Width = ProSinMdl01.ScrRate2 * 8500
        Next
        ' The help text depends on Para (and PIQT). These are separate Ifs, so when two match, for
        ' example PIQT = "DOCA" with Para = "QTAM", the later block's text wins. When none match,
        ' the labels keep whatever text they had.
        If ProSinMdl01.Para = "ODAM" Or ProSinMdl01.Para = "PIR" Or ExpTableStru.PIQT = "DOCA" Then
            LblExp0.Text = "1. 你要修改那一份官票(P/I), 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要改的 P/I, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If
        If ProSinMdl01.Para = "QTAM" Or ProSinMdl01.Para = "QTR" Then
            LblExp0.Text = "1. 你要修改那一份報價單, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要改的報價單, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If
        If ProSinMdl01.Para = "ODPRNT" Then
            LblExp0.Text = "1. 你要列印那一份訂單, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要印的訂單, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If
        If ProSinMdl01.Para = "ODEXCEL" Then
            LblExp0.Text = "1. 你要轉那一份訂單, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要轉的訂單, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If

        ' The four buttons Cmd40–Cmd43 sit side by side, each 2400 units wide, with lefts at 0,
        ' 2400, 4800 and 7200 × ScrRate2.
        For P = 0 To 3
            Controls.Item("Cmd4" & P).Visible = True
            Controls.Item("Cmd4" & P).Top = ProSinMdl01.ScrRate * 700
            Controls.Item("Cmd4" & P).Left = ProSinMdl01.ScrRate2 * 0 + ProSinMdl01.ScrRate2 * P * 2400
            Controls.Item("Cmd4" & P).Height = ProSinMdl01.ScrRate * 500
            Controls.Item("Cmd4" & P).Width = ProSinMdl01.ScrRate2 * 2400
        Next
        Cmd40.Text = "上一頁 PageUp"
        Cmd41.Text = "下一頁 PageDown"
        ' The search and sort captions follow the active index. Under PINUMBER they offer a P/I
        ' search and a switch to factory-code order; under any other index they offer the reverse.
        If Rs1.Index = "PINUMBER" Then
            Cmd42.Text = "輸某一P/I編號搜尋 F2"
            Cmd43.Text = "改成工廠代碼排序"
        Else
            Cmd42.Text = "輸某一工廠代碼搜尋 F2"
            Cmd43.Text = "改成P/I編號排序"
        End If
        DGd1.Visible = True
        DGd1.Height = ProSinMdl01.ScrRate * 4050
        DGd1.Width = Me.Width - 20
        ' The grid starts directly below Cmd10.
        DGd1.Top = Cmd10.Top + Cmd10.Height
        DGd1.Left = Me.Left + 20
        ' Seventeen columns match the seventeen text boxes copied into each row array. Only
        ' columns 0–13 are renamed here.
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False
        ' The header and each of the 15 rows are given one sixteenth of the grid height, so
        ' together they fill it. With ScrRate 1, 4050 / 16 = 253.125, which becomes 253 on
        ' conversion to the integer property.
        DGd1.ColumnHeadersHeight = DGd1.Height / 16
        DGd1.Columns.Item(0).Name = "訂單編號"
        DGd1.Columns.Item(1).Name = "訂單別號"
        DGd1.Columns.Item(2).Name = "工廠代碼"
        DGd1.Columns.Item(3).Name = "工廠簡名"
        DGd1.Columns.Item(4).Name = "交貨日"
        DGd1.Columns.Item(5).Name = "倉庫  'Rs2.Fields(0).Name  "
        DGd1.Columns.Item(6).Name = "代碼"
        DGd1.Columns.Item(7).Name = ""
        DGd1.Columns.Item(8).Name = ""
        DGd1.Columns.Item(9).Name = ""
        DGd1.Columns.Item(10).Name = ""
        DGd1.Columns.Item(11).Name = ""
        DGd1.Columns.Item(12).Name = ""
        DGd1.Columns.Item(13).Name = ""

        ' On the first display the page starts at the first record and takes its key pair from
        ' that record. Setting BeginShow to "N" makes later calls reuse the stored pair.
        If BeginShow = "Y" Then
            Rs1.MoveFirst()
            If Rs1.Index = "PINUMBER" Then
                PageBeginItem = Rs1("PINUMBER").Value
                PageBeginItem2 = Rs1("FCTY").Value
            Else
                PageBeginItem = Rs1("FCTY").Value
                PageBeginItem2 = Rs1("DELDTE").Value
            End If
            BeginShow = "N"
        Else
            If Rs1.Index = "PINUMBER" Then
                ' adSeekFirstEQ needs an exact match on both key parts. When there is none the
                ' recordset is at EOF, so the page falls back to the first record. Either way the
                ' stored pair is refreshed from the record found.
                Rs1.Seek(New Object() {PageBeginItem, PageBeginItem2}, SeekEnum.adSeekFirstEQ)
                If Rs1.EOF = False Then
                    PageBeginItem = Rs1("PINUMBER").Value
                    PageBeginItem2 = Rs1("FCTY").Value
                Else
                    Rs1.MoveFirst()
                    PageBeginItem = Rs1("PINUMBER").Value
                    PageBeginItem2 = Rs1("FCTY").Value
                End If
            Else
                Rs1.Seek(New Object() {PageBeginItem, PageBeginItem2}, SeekEnum.adSeekFirstEQ)
                If Rs1.EOF = False Then
                    PageBeginItem = Rs1("FCTY").Value
                    PageBeginItem2 = Rs1("DELDTE").Value
                Else
                    Rs1.MoveFirst()
                    PageBeginItem = Rs1("FCTY").Value
                    PageBeginItem2 = Rs1("DELDTE").Value
                End If

            End If

        End If

        ' Only the current record is touched. Null fields of type 202 (adVarWChar) become "", and
        ' null fields of every other type become 0.
        For J As Integer = 0 To Rs1.Fields.Count - 1
            If IsDBNull(Rs1.Fields(J).Value) Then
                If Rs1.Fields(J).Type = 202 Then
                    Rs1.Fields(J).Value = ""
                Else
                    Rs1.Fields(J).Value = 0
                End If
            End If
        Next
        ' Update writes those replacements back, and the requery then reloads the data. The index
        ' is set again and the same key pair is sought, so the page starts where it did before.
        Rs1.Update()
        If Rs1.Index = "PINUMBER" Then
            Rs1.Requery(-1)
            Rs1.Index = "PINUMBER"
            Rs1.Seek(New Object() {PageBeginItem, PageBeginItem2}, SeekEnum.adSeekFirstEQ)
        Else
            Rs1.Requery(-1)
            ' Any index other than PINUMBER is reset to FCTY here, which matches the (FCTY,
            ' DELDTE) key pair used in that branch.
            Rs1.Index = "FCTY"
            Rs1.Seek(New Object() {PageBeginItem, PageBeginItem2}, SeekEnum.adSeekFirstEQ)
        End If
        ' If the second seek misses, MovePrevious from EOF lands on the last record. GG is "0" in
        ' that case instead of "1".
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        ' The array captures the text boxes as FieldValueAdd left them for this record. Later
        ' fills do not change it, because the strings are copied.
        Dim red1() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' Each following row moves forward once. Past the end, MovePrevious returns to the last
        ' record, so every later MoveNext hits EOF again. For example, if only 3 records remain,
        ' rows 4–15 all repeat the last record with GG "0".
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim red2() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim red3() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim red4() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim red5() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim red6() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim red7() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim red8() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim red9() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim red10() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim red11() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim red12() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim red13() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim red14() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim red15() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        ' The 15th row also records the page's last key pair in the same shape as the start pair.
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
            If Rs1.Index = "PINUMBER" Then
                PageEndItem = Rs1("PINUMBER").Value
                PageEndItem2 = Rs1("FCTY").Value
            Else
                PageEndItem = Rs1("FCTY").Value
                PageEndItem2 = Rs1("DELDTE").Value
            End If
        Else
            ' At EOF the end pair is read after stepping back, so it names the last real record
            ' rather than EOF.
            Rs1.MovePrevious()
            If Rs1.Index = "PINUMBER" Then
                PageEndItem = Rs1("PINUMBER").Value
                PageEndItem2 = Rs1("FCTY").Value
            Else
                PageEndItem = Rs1("FCTY").Value
                PageEndItem2 = Rs1("DELDTE").Value
            End If

            GG = "0"
            FieldValueAdd()
        End If

        ' Rows are added in reading order, 15 arrays of 17 strings each, one string per column.
        Dim ArrObject As Object() = {red1, red2, red3, red4, red5, red6, red7, red8, red9, red10, red11, red12, red13, red14, red15}
        For Each PArray As String() In ArrObject
            DGd1.Rows.Add(PArray)
        Next
        ' Row heights match the header height set earlier, giving the 16 equal slots.
        DGd1.Rows.Item(0).Height = DGd1.Height / 16
        DGd1.Rows.Item(1).Height = DGd1.Height / 16
        DGd1.Rows.Item(2).Height = DGd1.Height / 16
        DGd1.Rows.Item(3).Height = DGd1.Height / 16
        DGd1.Rows.Item(4).Height = DGd1.Height / 16
        DGd1.Rows.Item(5).Height = DGd1.Height / 16
        DGd1.Rows.Item(6).Height = DGd1.Height / 16
        DGd1.Rows.Item(7).Height = DGd1.Height / 16
        DGd1.Rows.Item(8).Height = DGd1.Height / 16
        DGd1.Rows.Item(9).Height = DGd1.Height / 16
        DGd1.Rows.Item(10).Height = DGd1.Height / 16
        DGd1.Rows.Item(11).Height = DGd1.Height / 16
        DGd1.Rows.Item(12).Height = DGd1.Height / 16
        DGd1.Rows.Item(13).Height = DGd1.Height / 16
        DGd1.Rows.Item(14).Height = DGd1.Height / 16

        ' Columns are sized after the rows are added, so the widths fit the page's data as well as
        ' the headers.
        DGd1.AutoResizeColumns()
    End Sub

End Class
