' Shows one page of up to fifteen packing-list items from the Rs1 recordset in the DGd1 grid, with
' the buttons, help labels and totals for the current edit mode around it. PkItemChoose lays out
' controls scaled by ScrRate and ScrRate2, then reopens Rs1 on the ITMREC index and finds the page
' start from BeginShow and PageBeginItem. For each slot it calls FieldValueAdd, which fills
' Txt0–Txt16, and copies those texts into a row array. An empty recordset switches Para to "PKAD"
' and hands control to PiNbrChs. PageBeginItem, PageEndItem, BeginShow, GG and the mode strings
' are form state shared with the paging and mode handlers.
Partial Public Class ExpPkReport
    Inherits System.Windows.Forms.Form

    Sub PkItemChoose()

        ' All controls are hidden first so that only those shown below remain on screen, and the
        ' grid is cleared so a redisplay replaces the page rather than appending to it.
        ControlHide()
        DGd1.Rows.Clear()

        CmdReturn0.Visible = True
        ' Positions are design units multiplied by ScrRate for vertical values and ScrRate2 for
        ' horizontal ones, so the layout scales with the screen.
        CmdReturn0.Top = ScrRate * 6000
        CmdReturn0.Left = ScrRate2 * 8500
        CmdReturn0.Height = ScrRate * 500
        CmdReturn0.Width = ScrRate2 * 1100
        CmdReturn0.Text = "結束"

        CmdMea0.Visible = True
        CmdMea0.Top = ScrRate * 6600
        CmdMea0.Left = ScrRate2 * 7500
        CmdMea0.Height = ScrRate * 300
        CmdMea0.Width = ScrRate2 * 2100
        CmdMea0.Text = "查詢工廠材積..."

        ' The four help labels stack 300 units apart, so LblExp3 sits at ScrRate * 6900.
        For i As Integer = 0 To 3

            Me.Controls("LblExp" & i).Visible = True

            Me.Controls("LblExp" & i).Top = ScrRate * 6000 + (ScrRate * 300 * i)
            Me.Controls("LblExp" & i).Left = ScrRate2 * 500
            Me.Controls("LblExp" & i).Height = ScrRate * 300
            Me.Controls("LblExp" & i).Width = ScrRate2 * 8500

        Next

        ' Help text is set only when Para is "PKAM", and only for Para2 values "AM", "IN" and
        ' "DL"; any other value leaves the labels with whatever text they already had.
        If Para = "PKAM" Then

            If Para2 = "AM" Then
                LblExp0.Text = "1. 你要修改那一筆資料, 就將滑鼠移到那筆資料, 點一下 !! 材積有*者, 表示經過轉換 !"
                LblExp1.Text = "2. 如果這些資料都不是你想要改的資料, 可點選上面的按紐去找 !!!!"
                LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
            End If
            If Para2 = "IN" Then
                LblExp0.Text = "1. 你要在那一筆資料後面插一項, 就將滑鼠移到那筆資料, 點一下 !!!!"
                LblExp1.Text = "2. 如果這些資料都不是你想要插的資料, 可點選上面的按紐去找 !!!!"
                LblExp2.Text = "3. 如要結束資料, 請點右邊 [結束] 按紐, !!"
            End If
            If Para2 = "DL" Then
                LblExp0.Text = "1. 你要刪除那一筆資料, 就將滑鼠移到那筆資料, 點一下 !!!!"
                LblExp1.Text = "2. 如果這些資料都不是你想要刪的資料, 可點選上面的按紐去找 !!!!"
                LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
            End If

        End If

        ' TTMEA is shown unchanged; FRTCAC only picks the unit written after it, CBM for "2" and
        ' CFT otherwise.
        If ExpTableStru.FRTCAC = "2" Then
            LblExp3.Text = ">> 目前共: " & TTPKG & " 箱   總材積: " & TTMEA & " CBM" & "  總毛重: " & TTGW & " KGS"
        Else
            LblExp3.Text = ">> 目前共: " & TTPKG & " 箱   總材積: " & TTMEA & " CFT" & "  總毛重: " & TTGW & " KGS"
        End If

        ' Three equal buttons sit side by side at the top, 3200 units wide each, so Cmd12 starts
        ' at ScrRate2 * 6400.
        For i As Integer = 0 To 2

            Me.Controls("Cmd1" & i).Visible = True

            Me.Controls("Cmd1" & i).Top = ScrRate * 700

            Me.Controls("Cmd1" & i).Left = ScrRate2 * 0 + (ScrRate2 * i * 3200)
            Me.Controls("Cmd1" & i).Height = ScrRate * 500
            Me.Controls("Cmd1" & i).Width = ScrRate2 * 3200

        Next

        Cmd10.Text = "上一頁 "
        Cmd11.Text = "下一頁 "

        ' In insert mode the third button is labelled for inserting after a sequence number; in
        ' every other mode it is labelled for searching by number.
        If Para2 = "IN" Then
            Cmd12.Text = "在某一序號後面插一項"
        Else
            Cmd12.Text = "輸某一序號搜尋 "
        End If

        ShowColum = 11

        DGd1.Visible = True
        DGd1.Height = ScrRate * 4050
        DGd1.Width = Me.Width - 20
        ' The grid is placed directly below Cmd10, so the button loop above must run first.
        DGd1.Top = Cmd10.Top + Cmd10.Height
        DGd1.Left = Me.Left + 20

        ' Seventeen columns match the seventeen text boxes copied into each row array below.
        DGd1.ColumnCount = 17

        DGd1.ColumnHeadersVisible = True

        DGd1.AllowUserToAddRows = False

        DGd1.AllowUserToDeleteRows = False

        ' The header and each of the fifteen data rows get one sixteenth of the grid height, about
        ' 253 units each for a height of ScrRate * 4050.
        DGd1.ColumnHeadersHeight = (DGd1.Height / 16)

        DGd1.Columns(0).Name = "序號"
        DGd1.Columns(1).Name = "何單出貨"
        ' Column 2's header depends on CaseType: "RT" gets one label, every other case gets
        ' another.
        If CaseType = "RT" Then
            DGd1.Columns(2).Name = "客序號"
        Else
            DGd1.Columns(2).Name = "第幾筆"
        End If
        DGd1.Columns(3).Name = "箱"
        DGd1.Columns(4).Name = "號"
        DGd1.Columns(5).Name = "箱數"
        DGd1.Columns(6).Name = "數量"
        DGd1.Columns(7).Name = "淨重"
        DGd1.Columns(8).Name = "毛重"
        DGd1.Columns(9).Name = "材積"
        DGd1.Columns(10).Name = "原廠編號"
        DGd1.Columns(11).Name = "品    名"
        DGd1.Columns(12).Name = ""
        DGd1.Columns(13).Name = ""
        DGd1.Columns(14).Name = ""
        DGd1.Columns(15).Name = ""
        DGd1.Columns(16).Name = ""

        ' Seek needs the ITMREC index, so Index is set again after each Requery.
        Rs1.Requery()
        Rs1.Index = "ITMREC"

        ' A list with no items yet has no page to show, so it goes to add mode, as
        ' CallPiRcPkfileForCmd0Trn2 does.
        If Rs1.RecordCount = 0 Then
            MsgBox("此批裝箱單目前沒有任何一筆資料 !! 系統將直接進入添加模式 !!")
            Para = "PKAD"
            PiNbrChs()
            Exit Sub
        End If

        ' BeginShow "Y" opens at the first record and is cleared, so later calls reopen at
        ' PageBeginItem; if Seek finds no such item and leaves EOF, the page falls back to the
        ' first record.
        If BeginShow = "Y" Then
            Rs1.MoveFirst()
            PageBeginItem = Rs1.Fields("ITMREC").Value
            BeginShow = "N"
        Else
            Rs1.Seek(PageBeginItem)

            If Not Rs1.EOF Then
                PageBeginItem = Rs1.Fields("ITMREC").Value
            Else
                Rs1.MoveFirst()
                PageBeginItem = Rs1.Fields("ITMREC").Value
            End If

        End If

        ' Only the record under the cursor is touched: each null field becomes "" for wide-string
        ' fields or 0 for the rest, with an Update after every changed field.
        For i As Integer = 0 To Rs1.Fields.Count - 1

            If IsDBNull(Rs1.Fields(i).Value) Then

                If Rs1.Fields(i).Type = ADODB.DataTypeEnum.adVarWChar Then
                    Rs1.Fields(i).Value = ""
                Else
                    Rs1.Fields(i).Value = 0
                End If
                Rs1.Update()
            End If

        Next

        ' The updates above can move the cursor, so the recordset is reloaded and the page start
        ' is found again before rows are read.
        Rs1.Requery()
        Rs1.Index = "ITMREC"

        Rs1.Seek(PageBeginItem)

        ' GG is "1" when the cursor stands on a new record and "0" when it ran past the end and
        ' was stepped back to the last one; it is set before each FieldValueAdd call.
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        ' The text boxes are copied now because the next FieldValueAdd call overwrites them.
        Dim SY0() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text,
            Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        ' Each later slot repeats the same step; with three records from the page start, slots 0–2
        ' get GG "1" and slots 3–14 all get GG "0", because every MoveNext from the last record
        ' hits EOF again.
        Rs1.MoveNext()

        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim SY1() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text,
                Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()

        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim SY2() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text,
                Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()

        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim SY3() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text,
                Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()

        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim SY4() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text,
                Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()

        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim SY5() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text,
                Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()

        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim SY6() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text,
                Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()

        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim SY7() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text,
                Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()

        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim SY8() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text,
                Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()

        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim SY9() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text,
                Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()

        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim SY10() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text,
                Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()

        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim SY11() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text,
                Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()

        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim SY12() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text,
                Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()

        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim SY13() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text,
                Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()

        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim SY14() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text,
                Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        ' The fifteenth slot also records PageEndItem: the ITMREC of that record, or of the last
        ' record when the list ended earlier.
        Rs1.MoveNext()

        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
            PageEndItem = Rs1.Fields("ITMREC").Value
        Else
            Rs1.MovePrevious()
            PageEndItem = Rs1.Fields("ITMREC").Value
            GG = "0"
            FieldValueAdd()
        End If

        ' All fifteen slots are added every time, so the grid always has rows 0–14.
        For Each sy As String() In New Object() {SY0, SY1, SY2, SY3, SY4, SY5, SY6, SY7, SY8, SY9, SY10, SY11, SY12, SY13, SY14}

            DGd1.Rows.Add(sy)

        Next

        ' Row heights can only be set after the rows exist; these fifteen calls rely on the loop
        ' above always adding fifteen rows.
        DGd1.Rows(0).Height = (DGd1.Height / 16)
        DGd1.Rows(1).Height = (DGd1.Height / 16)
        DGd1.Rows(2).Height = (DGd1.Height / 16)
        DGd1.Rows(3).Height = (DGd1.Height / 16)
        DGd1.Rows(4).Height = (DGd1.Height / 16)
        DGd1.Rows(5).Height = (DGd1.Height / 16)
        DGd1.Rows(6).Height = (DGd1.Height / 16)
        DGd1.Rows(7).Height = (DGd1.Height / 16)
        DGd1.Rows(8).Height = (DGd1.Height / 16)
        DGd1.Rows(9).Height = (DGd1.Height / 16)
        DGd1.Rows(10).Height = (DGd1.Height / 16)
        DGd1.Rows(11).Height = (DGd1.Height / 16)
        DGd1.Rows(12).Height = (DGd1.Height / 16)
        DGd1.Rows(13).Height = (DGd1.Height / 16)
        DGd1.Rows(14).Height = (DGd1.Height / 16)

        ' Columns are sized after the rows are filled so widths fit the loaded content.
        DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

        TxtR1Show = "PKAM"

        ' Seven mode buttons share a row 9600 units wide split into ninths; Cmd06 is three ninths
        ' wide, starting at ScrRate2 * 6400 and ending at 9600.
        For i As Integer = 0 To 6
            Me.Controls("Cmd0" & i).Visible = True
            Me.Controls("Cmd0" & i).Top = ScrRate * 5700
            If i = 6 Then
                Me.Controls("Cmd0" & i).Left = ScrRate2 * i * 9600 / 9
            Else
                Me.Controls("Cmd0" & i).Left = ScrRate2 * i * 9600 / 9
            End If
            Me.Controls("Cmd0" & i).Height = ScrRate * 300
            If i = 6 Then
                Me.Controls("Cmd0" & i).Width = ScrRate2 * 9600 / 9 * 3
            Else
                Me.Controls("Cmd0" & i).Width = ScrRate2 * 9600 / 9
            End If
        Next

        Cmd00.Text = "新增模式"
        Cmd01.Text = "修改模式"
        Cmd02.Text = "刪除模式"
        Cmd03.Text = "插項模式"
        Cmd04.Text = "資料印表"
        Cmd05.Text = "轉EXCEL"

        ' Cmd06 serves as a status label naming the current OperMode; an unknown mode shows
        ' dashes.
        If OperMode = "AM" Then
            Cmd06.Text = "目前操作: 修改模式"
        ElseIf OperMode = "AD" Then
            Cmd06.Text = "目前操作: 新增模式"
        ElseIf OperMode = "DL" Then
            Cmd06.Text = "目前操作: 刪除模式"
        ElseIf OperMode = "IN" Then
            Cmd06.Text = "目前操作: 插項模式"
        ElseIf OperMode = "PR" Then
            Cmd06.Text = "目前操作: 印表模式"
        Else
            Cmd06.Text = "目前操作: ---"
        End If

        If ExpTableStru.Cmd0Trn = "1" Then
        End If

    End Sub

End Class
