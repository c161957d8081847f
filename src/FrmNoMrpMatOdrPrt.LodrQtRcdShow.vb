' Builds two list screens from ADO recordsets held in form fields. MrpRcdShow shows one MRP record
' from RsAuto in the TxtR1 boxes, and LodrQtRcdShow fills the DGd1 grid with fifteen order rows
' from Rs2. Both call ControlHide, then place the return button, three help labels and three Cmd1
' paging buttons, all sized in units scaled by ScrRate (vertical) and ScrRate2 (horizontal), and
' then position the cursor. Paging state is shared through BeginShow, PageBeginItem and
' PageEndItem: BeginShow "Y" starts at the first record and is reset to "N", and later calls seek
' back to PageBeginItem. LodrQtRcdShow sets TxtR1Show and GG before each FieldValueAdd call,
' because FieldValueAdd reads both to decide whether its fresh Txt0–Txt16 boxes get the current
' record's values or stay empty.
Imports ADODB
Partial Public Class FrmNoMrpMatOdrPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows the RsAuto record at PageBeginItem in the TxtR1 boxes and stores the key of the
    ''' following record in PageEndItem. It leaves RsAuto one record past the shown one, which is
    ''' EOF when the shown record is the last.
    ''' </summary>
    Public Sub MrpRcdShow()
        ControlHide()

        CmdReturn(0).Visible = True
        ' Sizes are scaled units: with ScrRate and ScrRate2 both 0.1, the return button sits at
        ' top 600 and left 850, and is 50 high and 110 wide.
        CmdReturn(0).Top = (ScrRate * 6000)
        CmdReturn(0).Left = (ScrRate2 * 8500)
        CmdReturn(0).Height = (ScrRate * 500)
        CmdReturn(0).Width = (ScrRate2 * 1100)
        CmdReturn(0).Text = "結束"

        For II = 0 To 2
            LblExp(II).Visible = True
            ' The help labels stack 300 units apart, at tops 6000, 6300 and 6600 times ScrRate, so
            ' the first is level with the return button.
            LblExp(II).Top = (ScrRate * 6000) + (ScrRate * 300 * II)
            LblExp(II).Left = (ScrRate2 * 500)
            LblExp(II).Height = (ScrRate * 300)
            LblExp(II).Width = (ScrRate2 * 6000)
        Next

        ' Help texts are set only for Para "PUAM"; for any other Para the labels keep whatever
        ' text they already had.
        If Para = "PUAM" Then
            LblExp(0).Text = "1. 你要修改那一份 MRP 單, 就將滑鼠移到那筆資料, 點一下 !!!! "
            LblExp(1).Text = "2. 如果這些資料都不是你想要的單, 可點選上面的按紐去找 !!!! "
            LblExp(2).Text = "3. 如要結束, 請點右邊 [" & "結束" & "] 按紐, !! "
        End If

        For II = 0 To 2
            Cmd1(II).Visible = True
            Cmd1(II).Top = (ScrRate * 700)
            ' The paging buttons sit side by side with no gap: for II = 2 the left edge is 6400 ×
            ' ScrRate2, so the row of buttons ends at 9600 × ScrRate2.
            Cmd1(II).Left = (ScrRate2 * 0) + (ScrRate2 * II * 3200)
            Cmd1(II).Height = (ScrRate * 500)
            Cmd1(II).Width = (ScrRate2 * 3200)
        Next

        Cmd1(0).Text = "上一頁 "
        Cmd1(1).Text = "下一頁 "
        Cmd1(2).Text = "輸某一MRP單編號搜尋 "

        ' TxtR0(i) is the caption for the value put into TxtR1(i) further down; slots 4 to 6 are
        ' blanked in both sets.
        TxtR0(0).Text = "MRP 單號"
        TxtR0(1).Text = "本廠訂單號"
        TxtR0(2).Text = "對應訂單號"
        TxtR0(3).Text = "執行與否"
        TxtR0(4).Text = ""
        TxtR0(5).Text = ""
        TxtR0(6).Text = ""

        ' On the first showing the page starts at the first record, and BeginShow becomes "N" so
        ' that later calls return to PageBeginItem instead.
        If BeginShow = "Y" Then
            RsAuto.MoveFirst()
            PageBeginItem = RsAuto.Fields("MRPNBR").Value
            BeginShow = "N"
        Else
            ' adSeekFirstEQ looks for the first record whose index key equals PageBeginItem. When
            ' none matches, the cursor is at EOF and the page falls back to the first record; on a
            ' match PageBeginItem is given the same key again.
            RsAuto.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
            If RsAuto.EOF <> True Then
                PageBeginItem = RsAuto.Fields("MRPNBR").Value
            Else
                RsAuto.MoveFirst()
                PageBeginItem = RsAuto.Fields("MRPNBR").Value
            End If
        End If

        TxtR1(0).Text = RsAuto.Fields("MRPNBR").Value
        TxtR1(1).Text = RsAuto.Fields("PROODR").Value
        TxtR1(2).Text = RsAuto.Fields("ODRNBR").Value
        TxtR1(3).Text = RsAuto.Fields("RMRP").Value
        TxtR1(4).Text = ""
        TxtR1(5).Text = ""
        TxtR1(6).Text = ""

        ' Stepping one record ahead gives the key of the record after the shown one, and that key
        ' becomes PageEndItem.
        RsAuto.MoveNext()

        ' At the end of the data the cursor steps back, so PageEndItem gets the shown record's own
        ' key, then steps forward to EOF again. CC is set to 16 only in this case. Example: with
        ' records A, B and C and C shown, PageEndItem becomes C.
        If RsAuto.EOF Then
            RsAuto.MovePrevious()
            PageEndItem = RsAuto.Fields("MRPNBR").Value
            RsAuto.MoveNext()
            CC = 16
        Else
            PageEndItem = RsAuto.Fields("MRPNBR").Value
        End If

    End Sub

    ''' <summary>
    ''' Fills DGd1 with fifteen rows taken from consecutive Rs2 records starting at PageBeginItem,
    ''' padding with blank rows once the data runs out, and sets PageEndItem. Each row comes from
    ''' moving Rs2, calling FieldValueAdd and copying the seventeen Txt box texts into a string
    ''' array.
    ''' </summary>
    Public Sub LodrQtRcdShow()
        ControlHide()

        ' FieldValueAdd fills its boxes only while TxtR1Show is "ODQTRCD", so this value must be
        ' set before the first FieldValueAdd call below.
        TxtR1Show = "ODQTRCD"
        CmdReturn(0).Visible = True
        CmdReturn(0).Top = (ScrRate * 6000)
        CmdReturn(0).Left = (ScrRate2 * 8500)
        CmdReturn(0).Height = (ScrRate * 500)
        CmdReturn(0).Width = (ScrRate2 * 1100)
        CmdReturn(0).Text = "結束"

        For II = 0 To 2
            LblExp(II).Visible = True
            LblExp(II).Top = (ScrRate * 6000) + (ScrRate * 300 * II)
            LblExp(II).Left = (ScrRate2 * 500)
            LblExp(II).Height = (ScrRate * 300)
            LblExp(II).Width = (ScrRate2 * 6000)
        Next

        ' Para selects one of the help texts; each check compares against a different value, so at
        ' most one matches. For a Para not listed here, the labels keep their earlier text.
        If Para = "ODAM" Then
            LblExp(0).Text = "1. 你要修改那一份訂單, 就將滑鼠移到那筆資料, 點一下 !!!! "
            LblExp(1).Text = "2. 如果這些資料都不是你想要改的訂單, 可點選上面的按紐去找 !!!! "
            LblExp(2).Text = "3. 如要結束修改資料, 請點右邊 [" & "結束" & "] 按紐, !! "
        End If

        If Para = "ODCHK" Then
            LblExp(0).Text = "1. 你要查詢那一份訂單, 就將滑鼠移到那筆資料, 點一下 !!!! "
            LblExp(1).Text = "2. 如果這些資料都不是你想要改的訂單, 可點選上面的按紐去找 !!!! "
            LblExp(2).Text = "3. 如要結束修改資料, 請點右邊 [" & "結束" & "] 按紐, !! "
        End If

        If Para = "RCDAMD" Then
            LblExp(0).Text = "1. 你要修改那一份訂單, 就將滑鼠移到那筆資料, 點一下 !!!! "
            LblExp(1).Text = "2. 如果這些資料都不是你想要改的訂單, 可點選上面的按紐去找 !!!! "
            LblExp(2).Text = "3. 如要結束修改資料, 請點右邊 [" & "結束" & "] 按紐, !! "
        End If

        If Para = "QTAM" Then
            LblExp(0).Text = "1. 你要修改那一份報價單, 就將滑鼠移到那筆資料, 點一下 !!!! "
            LblExp(1).Text = "2. 如果這些資料都不是你想要改的報價單, 可點選上面的按紐去找 !!!! "
            LblExp(2).Text = "3. 如要結束修改資料, 請點右邊 [" & "結束" & "] 按紐, !! "
        End If

        If Para = "MTN" Then
            LblExp(0).Text = "1. 你要維修那一份訂單, 就將滑鼠移到那筆資料, 點一下 !!!! "
            LblExp(1).Text = "2. 如果這些資料都不是你想要改的訂單, 可點選上面的按紐去找 !!!! "
            LblExp(2).Text = "3. 如要結束維修資料, 請點右邊 [" & "結束" & "] 按紐, !! "
        End If

        If Para = "TOHISTORY" Then
            LblExp(0).Text = "1. 你要將那一份訂單匯入歷史記錄, 就將滑鼠移到那筆資料, 點一下 !!!! "
            LblExp(1).Text = "2. 如果這些資料都不是你想要改的訂單, 可點選上面的按紐去找 !!!! "
            LblExp(2).Text = "3. 如要結束, 請點右邊 [" & "結束" & "] 按紐, !! "
        End If


        For II = 0 To 2
            Cmd1(II).Visible = True
            Cmd1(II).Top = (ScrRate * 700)
            Cmd1(II).Left = (ScrRate2 * 0) + (ScrRate2 * II * 3200)
            Cmd1(II).Height = (ScrRate * 500)
            Cmd1(II).Width = (ScrRate2 * 3200)
        Next

        Cmd1(0).Text = "上一頁 "
        Cmd1(1).Text = "下一頁 "
        Cmd1(2).Text = "輸某一訂單編號搜尋 "

        ' Clearing the rows first makes each call rebuild the page instead of appending to the
        ' previous one.
        Me.DGd1.Rows.Clear()
        Me.DGd1.Visible = True
        Me.DGd1.Height = (ScrRate * 4050)
        Me.DGd1.Width = Me.Width - 20
        ' The grid starts right under the paging buttons: top 700 × ScrRate plus height 500 ×
        ' ScrRate gives 1200 × ScrRate.
        Me.DGd1.Top = Cmd1(0).Top + Cmd1(0).Height
        Me.DGd1.Left = Me.Left + 20
        Me.DGd1.RowHeadersVisible = False
        ' Seventeen columns match the seventeen strings in each row array. Only the first eight
        ' get names, and only Txt0–Txt7 ever receive values in FieldValueAdd.
        Me.DGd1.ColumnCount = 17
        Me.DGd1.ColumnHeadersVisible = True
        Me.DGd1.AllowUserToAddRows = False
        Me.DGd1.AllowUserToDeleteRows = False

        Me.DGd1.Columns(0).Name = "本廠訂單號"
        Me.DGd1.Columns(1).Name = "客戶訂單號"
        Me.DGd1.Columns(2).Name = "客戶代碼"
        Me.DGd1.Columns(3).Name = "客戶簡名"
        Me.DGd1.Columns(4).Name = "國家代碼"
        Me.DGd1.Columns(5).Name = "幣別"
        Me.DGd1.Columns(6).Name = "匯率"
        Me.DGd1.Columns(7).Name = "結案日"
        Me.DGd1.Columns(8).Name = ""
        Me.DGd1.Columns(9).Name = ""
        Me.DGd1.Columns(10).Name = ""
        Me.DGd1.Columns(11).Name = ""
        Me.DGd1.Columns(12).Name = ""
        Me.DGd1.Columns(13).Name = ""
        Me.DGd1.Columns(14).Name = ""
        Me.DGd1.Columns(15).Name = ""
        Me.DGd1.Columns(16).Name = ""

        ' Same start-of-page logic as MrpRcdShow, keyed on MAODNBR.
        If BeginShow = "Y" Then
            Rs2.MoveFirst()
            PageBeginItem = Rs2.Fields("MAODNBR").Value
            BeginShow = "N"
        Else
            Rs2.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
            ' A PageBeginItem that is no longer found sends the page back to the first record.
            If Rs2.EOF <> True Then
                PageBeginItem = Rs2.Fields("MAODNBR").Value
            Else
                Rs2.MoveFirst()
                PageBeginItem = Rs2.Fields("MAODNBR").Value
            End If
        End If

        ' Each Null field of the record under the cursor is overwritten and saved with Update: ADO
        ' type 202 (adVarWChar, a text field) gets an empty string and every other type gets 0.
        ' Only this one record is changed.
        For Lti = 0 To (Rs2.Fields.Count - 1)
            If IsDBNull(Rs2.Fields(Lti).Value) Then
                If Rs2.Fields(Lti).Type = 202 Then
                    Rs2.Fields(Lti).Value = ""
                Else
                    Rs2.Fields(Lti).Value = 0
                End If
                Rs2.Update()
            End If
        Next
        ' Requery re-runs the recordset's query so the saved values show; it moves the cursor,
        ' which is why the index is set and PageBeginItem is sought again below.
        Rs2.Requery()

        Rs2.Index = "MAODNBR"
        ' The seek runs again on the order-number index after the requery. If nothing
        ' matches, the cursor steps back one record before the first row is filled.
        Rs2.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
        ' GG "1" makes FieldValueAdd copy the record, and GG "0" leaves its boxes empty. When the
        ' seek fails, the first row is therefore blank, and every later step also lands past the
        ' end and yields blank rows.
        If Rs2.EOF <> True Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        ' The texts are copied out now because the next FieldValueAdd call replaces Txt0–Txt16
        ' with new boxes.
        Dim List0 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        ' Each following block advances one record and builds the next row the same way. Once
        ' MoveNext reaches EOF, it steps back to the last record and emits an empty row. Example:
        ' with ten records from PageBeginItem to the end, rows 0–9 hold data and rows 10–14 are
        ' blank.
        Rs2.MoveNext()
        If Rs2.EOF <> True Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim List1 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs2.MoveNext()
        If Rs2.EOF <> True Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim List2 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs2.MoveNext()
        If Rs2.EOF <> True Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim List3 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs2.MoveNext()
        If Rs2.EOF <> True Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim List4 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs2.MoveNext()
        If Rs2.EOF <> True Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim List5 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs2.MoveNext()
        If Rs2.EOF <> True Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim List6 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs2.MoveNext()
        If Rs2.EOF <> True Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim List7 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs2.MoveNext()
        If Rs2.EOF <> True Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim List8 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs2.MoveNext()
        If Rs2.EOF <> True Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim List9 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs2.MoveNext()
        If Rs2.EOF <> True Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim List10 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs2.MoveNext()
        If Rs2.EOF <> True Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim List11 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs2.MoveNext()
        If Rs2.EOF <> True Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim List12 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs2.MoveNext()
        If Rs2.EOF <> True Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim List13 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs2.MoveNext()
        If Rs2.EOF <> True Then
            GG = "1"
            FieldValueAdd()
            ' PageEndItem takes the order number of the record the cursor is on after the 15th step. At
            ' the end of the data that is the last record.
            PageEndItem = Rs2.Fields("MAODNBR").Value
        Else
            Rs2.MovePrevious()
            PageEndItem = Rs2.Fields("MAODNBR").Value
            GG = "0"
            FieldValueAdd()
        End If
        Dim List14 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        ' Rows are added in List0–List14 order, so grid row i shows the i-th record counted from
        ' PageBeginItem, with seventeen cells each.
        For Each y As String() In New Object() {List0, List1, List2, List3, List4, List5, List6, List7, List8, List9, List10, List11, List12, List13, List14}
            Me.DGd1.Rows.Add(y)
        Next

        ' Each row gets one sixteenth of the grid height, so the fifteen rows fill fifteen
        ' sixteenths of it. With ScrRate 1 the grid is 4050 high, and each row is 4050 / 16 =
        ' 253.125, stored as 253.
        Me.DGd1.Rows(0).Height = Me.DGd1.Height / 16
        Me.DGd1.Rows(1).Height = Me.DGd1.Height / 16
        Me.DGd1.Rows(2).Height = Me.DGd1.Height / 16
        Me.DGd1.Rows(3).Height = Me.DGd1.Height / 16
        Me.DGd1.Rows(4).Height = Me.DGd1.Height / 16
        Me.DGd1.Rows(5).Height = Me.DGd1.Height / 16
        Me.DGd1.Rows(6).Height = Me.DGd1.Height / 16
        Me.DGd1.Rows(7).Height = Me.DGd1.Height / 16
        Me.DGd1.Rows(8).Height = Me.DGd1.Height / 16
        Me.DGd1.Rows(9).Height = Me.DGd1.Height / 16
        Me.DGd1.Rows(10).Height = Me.DGd1.Height / 16
        Me.DGd1.Rows(11).Height = Me.DGd1.Height / 16
        Me.DGd1.Rows(12).Height = Me.DGd1.Height / 16
        Me.DGd1.Rows(13).Height = Me.DGd1.Height / 16
        Me.DGd1.Rows(14).Height = Me.DGd1.Height / 16



        ' Column widths are then fitted to the widest header or cell in each column.
        Me.DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

    End Sub

    ''' <summary>
    ''' Builds the seventeen row boxes anew and fills them from the current Rs2 record of the
    ''' order file (ODQTRCD view) in the grid's column order. GG "1" fills, GG "0" clears.
    ''' </summary>
    Sub FieldValueAdd()
        ' Every call creates seventeen new TextBox objects instead of reusing the old ones, so the
        ' string arrays already taken by LodrQtRcdShow keep their values. Font size is 12 ×
        ' ScrRate2 points and height is 400 × ScrRate; the boxes are not added to any control
        ' collection here.
        Txt0 = New TextBox : Txt0.Font = New System.Drawing.Font("細明體", CSng(12 * ScrRate2)) : Txt0.Height = 400 * ScrRate
        Txt1 = New TextBox : Txt1.Font = New System.Drawing.Font("細明體", CSng(12 * ScrRate2)) : Txt1.Height = 400 * ScrRate
        Txt2 = New TextBox : Txt2.Font = New System.Drawing.Font("細明體", CSng(12 * ScrRate2)) : Txt2.Height = 400 * ScrRate
        Txt3 = New TextBox : Txt3.Font = New System.Drawing.Font("細明體", CSng(12 * ScrRate2)) : Txt3.Height = 400 * ScrRate
        Txt4 = New TextBox : Txt4.Font = New System.Drawing.Font("細明體", CSng(12 * ScrRate2)) : Txt4.Height = 400 * ScrRate
        Txt5 = New TextBox : Txt5.Font = New System.Drawing.Font("細明體", CSng(12 * ScrRate2)) : Txt5.Height = 400 * ScrRate
        Txt6 = New TextBox : Txt6.Font = New System.Drawing.Font("細明體", CSng(12 * ScrRate2)) : Txt6.Height = 400 * ScrRate
        Txt7 = New TextBox : Txt7.Font = New System.Drawing.Font("細明體", CSng(12 * ScrRate2)) : Txt7.Height = 400 * ScrRate
        Txt8 = New TextBox : Txt8.Font = New System.Drawing.Font("細明體", CSng(12 * ScrRate2)) : Txt8.Height = 400 * ScrRate
        Txt9 = New TextBox : Txt9.Font = New System.Drawing.Font("細明體", CSng(12 * ScrRate2)) : Txt9.Height = 400 * ScrRate
        Txt10 = New TextBox : Txt10.Font = New System.Drawing.Font("細明體", CSng(12 * ScrRate2)) : Txt10.Height = 400 * ScrRate
        Txt11 = New TextBox : Txt11.Font = New System.Drawing.Font("細明體", CSng(12 * ScrRate2)) : Txt11.Height = 400 * ScrRate
        Txt12 = New TextBox : Txt12.Font = New System.Drawing.Font("細明體", CSng(12 * ScrRate2)) : Txt12.Height = 400 * ScrRate
        Txt13 = New TextBox : Txt13.Font = New System.Drawing.Font("細明體", CSng(12 * ScrRate2)) : Txt13.Height = 400 * ScrRate
        Txt14 = New TextBox : Txt14.Font = New System.Drawing.Font("細明體", CSng(12 * ScrRate2)) : Txt14.Height = 400 * ScrRate
        Txt15 = New TextBox : Txt15.Font = New System.Drawing.Font("細明體", CSng(12 * ScrRate2)) : Txt15.Height = 400 * ScrRate
        Txt16 = New TextBox : Txt16.Font = New System.Drawing.Font("細明體", CSng(12 * ScrRate2)) : Txt16.Height = 400 * ScrRate
        ' Both conditions must hold; otherwise all seventeen boxes keep the empty text of a new
        ' TextBox, which gives a blank grid row. Txt8–Txt16 are never filled, so grid columns 8–16
        ' stay empty.
        If TxtR1Show = "ODQTRCD" And GG = "1" Then
            Txt0.Text = Rs2.Fields("MAODNBR").Value
            Txt1.Text = Rs2.Fields("ODRNBR").Value
            Txt2.Text = Rs2.Fields("CSTMCODE").Value
            Txt3.Text = Rs2.Fields("CSTMSNME").Value
            Txt4.Text = Rs2.Fields("CNTY").Value
            Txt5.Text = Rs2.Fields("MDLR").Value
            Txt6.Text = Rs2.Fields("RATE").Value
            ' The zero date means the order is not closed yet.
            If Rs2.Fields("MRPCLOSE").Value <> #12/30/1899 00:00:00# Then Txt7.Text = Rs2.Fields("MRPCLOSE").Value
        End If
    End Sub
End Class
