' Lays out a paged record picker on the form and fills a 17-column grid with fifteen rows read
' from the ADO recordset Rs7. CmbRcdShow places the hint labels, the end button and three paging
' buttons, with the wording chosen by Para, then seeks Rs7 to the page start kept in PageBeginItem
' and PageBeginItem2 (values of PI01 and BTH01). For each row, FieldValueAdd loads the current
' record into Txt0–Txt16 and those texts are copied into the grid; reads past the end repeat the
' last record with GG set to "0". The record after the fifteenth becomes the next page start, so a
' later call continues from there, while BeginShow = "Y" restarts from the first record.
Partial Public Class ExpPkStmA
    Inherits System.Windows.Forms.Form

    Public Sub CmbRcdShow()
        '包裝第一個欄位(主檔)
        '清空上次的暫存
        ControlHide()
        ShowColum = 11   '一頁共秀幾筆
        CmdReturn0.Visible = True
        ' Vertical positions and heights scale by ScrRate and horizontal ones by ScrRate2, so the
        ' layout units stretch on each axis separately; the end button sits at the right, level
        ' with the first hint label.
        CmdReturn0.Top = ScrRate * 6000
        CmdReturn0.Left = ScrRate2 * 8500
        CmdReturn0.Height = ScrRate * 500
        CmdReturn0.Width = ScrRate2 * 1100
        CmdReturn0.Text = "結束"

        ' Controls(name) finds the labels by name in the form's own Controls collection, so
        ' LblExp0–LblExp2 must be direct children of the form; an unknown name returns Nothing and
        ' the property access throws. Each Top steps by 300 scaled units, equal to the height, so
        ' the lines stack with no gap: 6000, 6300 and 6600 when ScrRate is 1.
        For i = 0 To 2 Step 1
            Controls("LblExp" & i).Visible = True
            Controls("LblExp" & i).Top = ScrRate * 6000 + ScrRate * 300 * i
            Controls("LblExp" & i).Left = ScrRate2 * 500
            Controls("LblExp" & i).Height = ScrRate * 300
            Controls("LblExp" & i).Width = ScrRate2 * 8500
        Next
        ' Para picks the hint wording; a value matching none of these branches leaves the label
        ' texts as they were.
        If Para = "CMB" Or Para = "PIR" Then
            LblExp0.Text = "1. 你要修改那一份官票(P/I), 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要改的 P/I, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If

        If Para = "QTAM" Or Para = "QTR" Then
            LblExp0.Text = "1. 你要修改那一份報價單, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要改的報價單, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If
        If Para = "ODPRNT" Then
            LblExp0.Text = "1. 你要列印那一份訂單, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要印的訂單, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If
        If Para = "ODEXCEL" Then
            LblExp0.Text = "1. 你要轉那一份訂單, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要轉的訂單, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If

        ' The three paging buttons share one row: Left is i times 3200 and the width is 3200, so
        ' they sit edge to edge at 0, 3200 and 6400 scaled units.
        For i = 0 To 2 Step 1
            Controls("Cmd4" & i).Visible = True
            Controls("Cmd4" & i).Top = ScrRate * 700
            Controls("Cmd4" & i).Left = ScrRate2 * 0 + ScrRate2 * i * 3200
            Controls("Cmd4" & i).Height = ScrRate * 500
            Controls("Cmd4" & i).Width = ScrRate2 * 3200
        Next
        Cmd40.Text = "上一頁 PageUp"
        Cmd41.Text = "下一頁 PageDown"
        Cmd42.Text = "輸某一為首P/I號搜尋 F2"

        '包裝第二個欄位(附檔)
        '清空上次的暫存
        ControlHide()
        CmdReturn0.Visible = True
        CmdReturn0.Top = ScrRate * 6000
        CmdReturn0.Left = ScrRate2 * 8500
        CmdReturn0.Height = ScrRate * 500
        CmdReturn0.Width = ScrRate2 * 1100
        CmdReturn0.Text = "結束"

        For i = 0 To 2 Step 1
            Controls("LblExp" & i).Visible = True
            Controls("LblExp" & i).Top = ScrRate * 6000 + ScrRate * 300 * i
            Controls("LblExp" & i).Left = ScrRate2 * 500
            Controls("LblExp" & i).Height = ScrRate * 300
            Controls("LblExp" & i).Width = ScrRate2 * 8500
        Next
        If Para = "MEA" Or Para = "PIR" Then
            LblExp0.Text = "1. 你要修改那一份官票(P/I), 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要改的 P/I, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If

        If Para = "QTAM" Or Para = "QTR" Then
            LblExp0.Text = "1. 你要修改那一份報價單, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要改的報價單, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If
        If Para = "ODPRNT" Then
            LblExp0.Text = "1. 你要列印那一份訂單, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要印的訂單, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If
        If Para = "ODEXCEL" Then
            LblExp0.Text = "1. 你要轉那一份訂單, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要轉的訂單, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If

        For i = 0 To 2 Step 1
            Controls("Cmd4" & i).Visible = True
            Controls("Cmd4" & i).Top = ScrRate * 700
            Controls("Cmd4" & i).Left = ScrRate2 * 0 + ScrRate2 * i * 3200
            Controls("Cmd4" & i).Height = ScrRate * 500
            Controls("Cmd4" & i).Width = ScrRate2 * 3200
        Next
        Cmd40.Text = "上一頁 PageUp"
        Cmd41.Text = "下一頁 PageDown"
        Cmd42.Text = "輸某一為首P/I號搜尋 F2"

        '包裝第三個欄位(Data Grid View)
        DGd1.Visible = True
        ' The grid sits directly below Cmd10. Its 17 columns match the 17 Txt values copied into
        ' each row, and columns 12–16 are left with blank names.
        DGd1.Height = ScrRate * 4050
        DGd1.Width = Me.Width - 20
        DGd1.Top = Cmd10.Top + Cmd10.Height
        DGd1.Left = Me.Left + 20
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False
        DGd1.Columns(0).Name = "為首P/I"
        DGd1.Columns(1).Name = "批"
        DGd1.Columns(2).Name = "部"
        DGd1.Columns(3).Name = "併入PI "
        DGd1.Columns(4).Name = "批"
        DGd1.Columns(5).Name = "部"
        DGd1.Columns(6).Name = "併入PI"
        DGd1.Columns(7).Name = "批"
        DGd1.Columns(8).Name = "部"
        DGd1.Columns(9).Name = "併入PI"
        DGd1.Columns(10).Name = "批"
        DGd1.Columns(11).Name = "部"
        DGd1.Columns(12).Name = ""
        DGd1.Columns(13).Name = ""
        DGd1.Columns(14).Name = ""
        DGd1.Columns(15).Name = ""
        DGd1.Columns(16).Name = ""

        ' "Y" restarts at the first record and clears the flag. Otherwise the saved page-start key
        ' is sought again, falling back to the first record when that key is no longer found. That
        ' Seek uses the index already set on Rs7, which this method assigns as PINOBTH further
        ' down on each run.
        If BeginShow = "Y" Then
            Rs7.MoveFirst()
            PageBeginItem = Rs7.Fields("PI01").Value
            PageBeginItem2 = Rs7.Fields("BTH01").Value
            BeginShow = "N"
        Else
            Rs7.Seek(New Object() {PageBeginItem, PageBeginItem2}, ADODB.SeekEnum.adSeekFirstEQ)
            If Rs7.EOF = False Then
                PageBeginItem = Rs7.Fields("PI01").Value
                PageBeginItem2 = Rs7.Fields("BTH01").Value
            Else
                Rs7.MoveFirst()
                PageBeginItem = Rs7.Fields("PI01").Value
                PageBeginItem2 = Rs7.Fields("BTH01").Value
            End If
        End If

        Dim iiy As Integer
        ' Only the current record, the page start, is scanned: a null Unicode text field becomes
        ' an empty string and any other null becomes 0, then Update writes the change back. After
        ' Requery the index is set again before Seek, which needs one, and the same key is looked
        ' up so reading starts from the page start.
        For iiy = 0 To Rs7.Fields.Count - 1
            If IsDBNull(Rs7.Fields(iiy).Value) Then
                If Rs7.Fields(iiy).Type = ADODB.DataTypeEnum.adVarWChar Then
                    Rs7.Fields(iiy).Value = ""
                Else
                    Rs7.Fields(iiy).Value = 0
                End If
            End If
        Next
        Rs7.Update()
        Rs7.Requery()
        Rs7.Index = "PINOBTH"
        Rs7.Seek(New Object() {PageBeginItem, PageBeginItem2}, ADODB.SeekEnum.adSeekFirstEQ)
        ' If the seek misses, EOF is true and MovePrevious steps back onto the last record, which
        ' is then loaded with GG = "0".
        If Rs7.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs7.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        ' Each ArrN is a snapshot of Txt0–Txt16 taken right after FieldValueAdd, so the text boxes
        ' carry each record from FieldValueAdd into the grid, in column order.
        Dim Arr1() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' The same step repeats for fifteen rows. Once the cursor passes the last record,
        ' MovePrevious steps back, and the next MoveNext hits EOF again, so every remaining row
        ' repeats the last record with GG = "0". Example: with 4 records from the page start
        ' onward, rows 1–4 use GG = "1", and rows 5–15 all show the fourth record with GG = "0".
        Rs7.MoveNext()
        If Rs7.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs7.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Arr2() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs7.MoveNext()
        If Rs7.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs7.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Arr3() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs7.MoveNext()
        If Rs7.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs7.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Arr4() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs7.MoveNext()
        If Rs7.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs7.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Arr5() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs7.MoveNext()
        If Rs7.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs7.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Arr6() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs7.MoveNext()
        If Rs7.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs7.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Arr7() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs7.MoveNext()
        If Rs7.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs7.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Arr8() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs7.MoveNext()
        If Rs7.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs7.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Arr9() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs7.MoveNext()
        If Rs7.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs7.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim ArrA() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs7.MoveNext()
        If Rs7.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs7.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim ArrB() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs7.MoveNext()
        If Rs7.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs7.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim ArrC() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs7.MoveNext()
        If Rs7.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs7.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim ArrD() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs7.MoveNext()
        If Rs7.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs7.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim ArrE() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs7.MoveNext()
        If Rs7.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs7.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim ArrF() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' A sixteenth read looks one record past the page. If that record exists, its key becomes
        ' PageBeginItem and PageBeginItem2, so the next call starts the following page there. If
        ' not, the last record's key goes to PageEndItem and PageEndItem2, and the page start
        ' keeps its earlier value. FieldValueAdd still runs, so Txt0–Txt16 end up holding this
        ' extra read rather than the last grid row.
        Rs7.MoveNext()
        If Rs7.EOF = False Then
            GG = "1"
            FieldValueAdd()
            PageBeginItem = Rs7.Fields("PI01").Value
            PageBeginItem2 = Rs7.Fields("BTH01").Value
        Else
            Rs7.MovePrevious()
            PageEndItem = Rs7.Fields("PI01").Value
            PageEndItem2 = Rs7.Fields("BTH01").Value
            GG = "0"
            FieldValueAdd()
        End If

        ' AllAllArr is typed Object() so that For Each can cast each element back to String().
        ' Each String() is passed to Rows.Add as its whole value list, which gives one row of 17
        ' cells.
        Dim AllAllArr() As Object = {Arr1, Arr2, Arr3, Arr4, Arr5, Arr6, Arr7, Arr8, Arr9, ArrA, ArrB, ArrC, ArrD, ArrE, ArrF}

        For Each SingleArr As String() In AllAllArr
            DGd1.Rows.Add(SingleArr)
        Next
        ' Each of the fifteen rows gets one sixteenth of the grid height, which leaves one share
        ' for the header. Example: with ScrRate 1 the grid is 4050 high, 4050 / 16 = 253.125, and
        ' the Integer Height takes 253.
        Dim RR1 As DataGridViewRow = DGd1.Rows(0)
        RR1.Height = DGd1.Height / 16
        Dim RR2 As DataGridViewRow = DGd1.Rows(1)
        RR2.Height = DGd1.Height / 16
        Dim RR3 As DataGridViewRow = DGd1.Rows(2)
        RR3.Height = DGd1.Height / 16
        Dim RR4 As DataGridViewRow = DGd1.Rows(3)
        RR4.Height = DGd1.Height / 16
        Dim RR5 As DataGridViewRow = DGd1.Rows(4)
        RR5.Height = DGd1.Height / 16
        Dim RR6 As DataGridViewRow = DGd1.Rows(5)
        RR6.Height = DGd1.Height / 16
        Dim RR7 As DataGridViewRow = DGd1.Rows(6)
        RR7.Height = DGd1.Height / 16
        Dim RR8 As DataGridViewRow = DGd1.Rows(7)
        RR8.Height = DGd1.Height / 16
        Dim RR9 As DataGridViewRow = DGd1.Rows(8)
        RR9.Height = DGd1.Height / 16
        Dim RRA As DataGridViewRow = DGd1.Rows(9)
        RRA.Height = DGd1.Height / 16
        Dim RRB As DataGridViewRow = DGd1.Rows(10)
        RRB.Height = DGd1.Height / 16
        Dim RRC As DataGridViewRow = DGd1.Rows(11)
        RRC.Height = DGd1.Height / 16
        Dim RRD As DataGridViewRow = DGd1.Rows(12)
        RRD.Height = DGd1.Height / 16
        Dim RRE As DataGridViewRow = DGd1.Rows(13)
        RRE.Height = DGd1.Height / 16
        Dim RRF As DataGridViewRow = DGd1.Rows(14)
        RRF.Height = DGd1.Height / 16
        ' Column widths are fitted to the widest cell or header text, so this call must stay after
        ' all rows are added.
        DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
    End Sub

End Class
