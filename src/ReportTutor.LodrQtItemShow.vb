' Builds the item-list screen for a quotation or P/I. When the recordset Rs1 is empty, it warns
' the user and switches straight to adding items. Otherwise it lays out the buttons and help
' labels, seeks Rs1 to PageBeginItem on the ITMREC index, and fills the grid DGd1 with a page of
' 15 records. Each grid row is copied from the Txt0–Txt16 boxes right after FieldValueAdd runs on
' the current record, so the cursor walk and that call must stay in step. Para2 chooses the help
' text and OperMode the status caption, while BeginShow, PageBeginItem and PageEndItem carry the
' page position from one call to the next.
Partial Public Class ReportTutor
    Inherits Form

    Sub LodrQtItemShow()
        Dim I, J As Double
        ' An empty table cannot fill the 15-row page, so the user is sent to add mode instead.
        ' Both Para2 and OperMode become "AD" before LOdrQtNbrAdd is called, and the index is set
        ' again after Requery so later Seek calls use ITMREC.
        If Rs1.RecordCount = 0 Then
            Dim xx As Integer
            xx = MsgBox("資料庫沒有資料 ! 請先加資料 !!!")
            Para2 = "AD"
            OperMode = "AD"
            ControlHide()
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            LOdrQtNbrAdd()

        Else

        ControlHide()
        DGd1.Rows.Clear()


        CmdReturn0.Visible = True
        ' Layout values are base units multiplied by ScrRate for vertical sizes and ScrRate2 for
        ' horizontal ones; for example, with ScrRate at 0.1 this button's top would be 600. Left
        ' here is the form's own Left, so positions shift with where the form sits.
        CmdReturn0.Top = ScrRate * 6000
        CmdReturn0.Left = Left + ScrRate2 * 8500
        CmdReturn0.Height = ScrRate * 500
        CmdReturn0.Width = ScrRate2 * 1100
        CmdReturn0.Text = "結束"


        CmdItmCsRec.Visible = True
        ' Placed 100 units below the return button, at 6000 + 500 + 100 = 6600 base units down,
        ' and 800 units further left than it (8500 − 800 = 7700).
        CmdItmCsRec.Top = CmdReturn0.Top + CmdReturn0.Height + ScrRate * 100
        CmdItmCsRec.Height = ScrRate * 300
        CmdItmCsRec.Left = CmdReturn0.Left - ScrRate2 * 800
        CmdItmCsRec.Width = ScrRate2 * 1900
        ' The caption offers the search key not currently in use: with ItmOrCsRec "CSREC" it
        ' offers searching by P/I number, otherwise by the customer's original number.
        If ItmOrCsRec = "CSREC" Then
            CmdItmCsRec.Text = "改以P/I序號找"
        Else
            CmdItmCsRec.Text = "改以客戶原始序號找"
        End If

        ' Four help labels are stacked 300 units apart from 6000, so LblExp3 sits at 6900. The
        ' labels are looked up by name, so renaming any LblExp control breaks this loop.
        For X As Integer = 0 To 3
            Me.Controls("LblExp" & CStr(X)).Visible = True
            Me.Controls("LblExp" & CStr(X)).Top = ScrRate * 6000 + ScrRate * 300 * X
            Me.Controls("LblExp" & CStr(X)).Left = Left + ScrRate2 * 500
            Me.Controls("LblExp" & CStr(X)).Height = ScrRate * 300
            Me.Controls("LblExp" & CStr(X)).Width = ScrRate2 * 8500
        Next X

        ' Para2 picks which three help lines show; for any value other than AM, DL or IN, the
        ' labels keep whatever text they had before.
        If Para2 = "AM" Then
            LblExp0.Text = "1. 你要修改那一筆資料, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要改的資料, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If


        If Para2 = "DL" Then
            ' The range-delete button is made visible only in delete mode and only when MAUT is
            ' "3" or "4".
            If MAUT = "4" Or MAUT = "3" Then

                Cmd07.Visible = True
                Cmd07.Top = ScrRate * 50
                Cmd07.Left = Left + ScrRate2 * 0
                Cmd07.Height = ScrRate * 500
                Cmd07.Width = ScrRate2 * 1200
                Cmd07.Text = "從某一筆珊到某一筆"

            End If

            LblExp0.Text = "1. 你要刪除那一筆資料, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要刪除的資料, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束刪除資料, 請點右邊 [結束] 按紐, !!"
        End If

        If Para2 = "IN" Then
            LblExp0.Text = "1. 你要在那一筆資料後面插入, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要的資料, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束插入資料, 請點右邊 [結束] 按紐, !!"
        End If

        ' The same MMM total is labelled CBM when FRTCAC is "2" and CFT otherwise, with no
        ' conversion done here. The formats add thousands separators and two decimals, so 1234.5
        ' shows as 1,234.50.
        If FRTCAC = "2" Then
            LblExp3.Text = ">>>>>>>目前總金額:" & MQDLR & Format(MAMT, "##,###,##0.00") & "  總材積:" & Format(MMM, "###,##0.00") & " CBM" & "  總毛重:" & Format(MMTGW, "#,###,##0.00") & "KGS"
        Else
            LblExp3.Text = ">>>>>>>目前總金額:" & MQDLR & Format(MAMT, "##,###,##0.00") & "  總材積:" & Format(MMM, "###,##0.00") & " CFT" & "  總毛重:" & Format(MMTGW, "#,###,##0.00") & "KGS"
        End If
        ' Cmd10–Cmd12 sit side by side, each 3200 units wide at offsets 0, 3200 and 6400, so
        ' together they span 9600 units.
        For X As Integer = 0 To 2
            Me.Controls("Cmd1" & CStr(X)).Visible = True
            Me.Controls("Cmd1" & CStr(X)).Top = ScrRate * 700
            Me.Controls("Cmd1" & CStr(X)).Left = Left + ScrRate2 * 0 + ScrRate2 * X * 3200
            Me.Controls("Cmd1" & CStr(X)).Height = ScrRate * 500
            Me.Controls("Cmd1" & CStr(X)).Width = ScrRate2 * 3200

        Next X

        Cmd10.Text = "上一頁 PageUp "
        Cmd11.Text = "下一頁 PageDown"

        ' In insert mode the third button asks for the number to insert after; otherwise it
        ' becomes an F2 search whose key follows ItmOrCsRec as above.
        If Para2 = "IN" Then
            Cmd12.Text = "在某一序號後面插一項"
        Else
            If ItmOrCsRec = "CSREC" Then
                Cmd12.Text = "輸客戶原始序號搜尋 F2 "
            Else
                Cmd12.Text = "輸某一序號搜尋 F2 "
            End If

        End If

        ' PIQT "QT" titles the form as a quotation and any other value as a P/I, with PINO shown
        ' in both cases.
        If PIQT = "QT" Then
            Me.Text = "報價單資料 " & PINO & " 添加, 修改, 刪項, 插項, 印表"

        Else
            Me.Text = "官票資料 " & PINO & " 添加, 修改, 刪項, 插項, 印表"
        End If
        ShowColum = 10
        DGd1.Rows.Clear()
        DGd1.Visible = True
        DGd1.Height = ScrRate * 4050
        DGd1.Width = Me.Width - 20
        ' The grid starts right under the navigation row, at 700 + 500 = 1200 base units down, and
        ' is ScrRate times 4050 high so that 15 rows fit.
        DGd1.Top = Cmd10.Top + Cmd10.Height
        DGd1.Left = Me.Left + 20

        ' Seventeen columns match the 17 Txt values captured for each row; columns 13–16 hold data
        ' but have no header.
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True

        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False

        DGd1.Columns.Item(0).Name = "序號"
        DGd1.Columns.Item(1).Name = "客序"
        DGd1.Columns.Item(2).Name = "原廠編號"
        DGd1.Columns.Item(3).Name = "產品品名"
        DGd1.Columns.Item(4).Name = "訂購數量"
        DGd1.Columns.Item(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGd1.Columns.Item(5).Name = "單位"
        DGd1.Columns.Item(6).Name = "單價"
        DGd1.Columns.Item(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGd1.Columns.Item(7).Name = "工廠"
        DGd1.Columns.Item(8).Name = "報成本"
        DGd1.Columns.Item(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGd1.Columns.Item(9).Name = "利潤"
        DGd1.Columns.Item(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGd1.Columns.Item(10).Name = "採成本"
        DGd1.Columns.Item(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGd1.Columns.Item(11).Name = "工廠幣別"
        DGd1.Columns.Item(12).Name = "兌率"
        DGd1.Columns.Item(13).Name = ""
        DGd1.Columns.Item(14).Name = ""
        DGd1.Columns.Item(15).Name = ""
        DGd1.Columns.Item(16).Name = ""
        ' Index is set again right after each Requery so the Seek calls below use ITMREC.
        Rs1.Requery()
        Rs1.Index = "ITMREC"

        ' On the first display BeginShow is "Y", so the page starts at the first record. The flag
        ' is then cleared so later calls resume from PageBeginItem.
        If BeginShow = "Y" Then
            Rs1.MoveFirst()

            PageBeginItem = Rs1.Fields("ITMREC").Value
            BeginShow = "N"
        Else
            ' When Seek finds no record for PageBeginItem and EOF is set, the page falls back to
            ' the first record, and PageBeginItem is updated to match.
            Rs1.Seek(PageBeginItem)
            If Not Rs1.EOF Then
                PageBeginItem = Rs1.Fields("ITMREC").Value
            Else ' the page first item is the last item of physical 

                Rs1.MoveFirst()
                PageBeginItem = Rs1.Fields("ITMREC").Value

            End If

        End If

        ' Only the current record, the page's first, is cleaned here. Each null field becomes ""
        ' when its ADO type is 202 (adVarWChar) and 0 otherwise, and Update writes each change
        ' back as it is made.
        For I = 0 To Rs1.Fields.Count - 1
            If IsDBNull(Rs1.Fields(I).Value) Then
                If Rs1.Fields(I).Type = 202 Then
                    'should be character field
                    Rs1.Fields(I).Value = ""
                Else
                    Rs1.Fields(I).Value = 0
                End If
                Rs1.Update()
            End If
        Next I
        ' After those writes the recordset is requeried and the seek is repeated, so the walk
        ' below starts again from PageBeginItem.
        Rs1.Requery()
        Rs1.Index = "ITMREC"
        Rs1.Seek(PageBeginItem)
        ' GG tells FieldValueAdd whether the cursor is on a real record ("1") or was stepped back
        ' from EOF to the last record ("0").
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()  'value of every fields is not EOF OR Beginning
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
            'value of every fields is not EOF OR Beginning
        End If

        ' A row is the text of Txt0–Txt16 taken just after FieldValueAdd, so that call must run
        ' before each copy for the row to match the cursor's record.
        Dim FldsValue0() As String
        FldsValue0 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text _
                      , Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text _
                      , Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' Each further step moves one record on; once past the end, MovePrevious returns to the
        ' last record, so the remaining rows repeat it. For example, with only 3 records from
        ' PageBeginItem onward, rows 2 to 14 all show the third record.
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()  'value of every fields is not EOF OR Beginning
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
            'value of every fields is not EOF OR Beginning
        End If
        Dim FldsValue1() As String
        FldsValue1 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text _
                      , Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text _
                      , Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()  'value of every fields is not EOF OR Beginning
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
            'value of every fields is not EOF OR Beginning
        End If
        Dim FldsValue2() As String
        FldsValue2 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text _
                      , Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text _
                      , Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()  'value of every fields is not EOF OR Beginning
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
            'value of every fields is not EOF OR Beginning
        End If
        Dim FldsValue3() As String
        FldsValue3 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text _
                      , Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text _
                      , Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()  'value of every fields is not EOF OR Beginning
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
            'value of every fields is not EOF OR Beginning
        End If
        Dim FldsValue4() As String
        FldsValue4 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text _
                      , Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text _
                      , Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()  'value of every fields is not EOF OR Beginning
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
            'value of every fields is not EOF OR Beginning
        End If

        Dim FldsValue5() As String
        FldsValue5 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text _
                      , Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text _
                      , Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()  'value of every fields is not EOF OR Beginning
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
            'value of every fields is not EOF OR Beginning
        End If
        Dim FldsValue6() As String
        FldsValue6 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text _
                      , Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text _
                      , Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()  'value of every fields is not EOF OR Beginning
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
            'value of every fields is not EOF OR Beginning
        End If
        Dim FldsValue7() As String
        FldsValue7 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text _
                     , Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text _
                     , Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}


        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()  'value of every fields is not EOF OR Beginning
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
            'value of every fields is not EOF OR Beginning
        End If
        Dim FldsValue8() As String
        FldsValue8 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text _
                     , Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text _
                     , Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}


        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()  'value of every fields is not EOF OR Beginning
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
            'value of every fields is not EOF OR Beginning
        End If
        Dim FldsValue9() As String
        FldsValue9 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text _
                     , Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text _
                     , Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}



        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()  'value of every fields is not EOF OR Beginning
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
            'value of every fields is not EOF OR Beginning
        End If
        Dim FldsValue10() As String
        FldsValue10 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text _
                     , Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text _
                     , Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}


        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()  'value of every fields is not EOF OR Beginning
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
            'value of every fields is not EOF OR Beginning
        End If
        Dim FldsValue11() As String
        FldsValue11 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text _
                     , Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text _
                     , Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()  'value of every fields is not EOF OR Beginning
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
            'value of every fields is not EOF OR Beginning
        End If
        Dim FldsValue12() As String
        FldsValue12 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text _
                     , Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text _
                     , Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()  'value of every fields is not EOF OR Beginning
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
            'value of every fields is not EOF OR Beginning
        End If
        Dim FldsValue13() As String
        FldsValue13 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text _
                     , Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text _
                     , Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()  'value of every fields is not EOF OR Beginning
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
            'value of every fields is not EOF OR Beginning
        End If
        Dim FldsValue14() As String
        FldsValue14 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text _
                     , Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text _
                     , Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        ' The fifteenth step also records PageEndItem: the ITMREC of the page's last row, or of
        ' the last record when the table ends sooner. In the fallback path it is read before
        ' FieldValueAdd runs.
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()  'value of every fields is not EOF OR Beginning
            PageEndItem = Rs1.Fields("ITMREC").Value
        Else

            Rs1.MovePrevious()
            PageEndItem = Rs1.Fields("ITMREC").Value
            GG = "0"
            FieldValueAdd()
            'value of every fields is not EOF OR Beginning
        End If

        ' Fifteen arrays of 17 strings, one per grid row, in page order.
        Dim FldsValue(14)() As String
        FldsValue = {FldsValue0, FldsValue1, FldsValue2, FldsValue3, FldsValue4 _
                    , FldsValue5, FldsValue6, FldsValue7, FldsValue8, FldsValue9 _
                    , FldsValue10, FldsValue11, FldsValue12, FldsValue13, FldsValue14}

        Dim Value() As String
        For Each Value In FldsValue

            DGd1.Rows.Add(Value)
        Next
        ' Rows 0–14 always exist because 15 rows were added above whatever the record count. Each
        ' row gets a fifteenth of the grid height, so a grid 4050 high gives rows of 270.
        Dim row As DataGridViewRow = DGd1.Rows(0)
        row.Height = DGd1.Height / 15

        Dim row1 As DataGridViewRow = DGd1.Rows(1)
        row1.Height = DGd1.Height / 15
        Dim row2 As DataGridViewRow = DGd1.Rows(2)
        row2.Height = DGd1.Height / 15
        Dim row3 As DataGridViewRow = DGd1.Rows(3)
        row3.Height = DGd1.Height / 15
        Dim row4 As DataGridViewRow = DGd1.Rows(4)
        row4.Height = DGd1.Height / 15
        Dim row5 As DataGridViewRow = DGd1.Rows(5)
        row5.Height = DGd1.Height / 15
        Dim row6 As DataGridViewRow = DGd1.Rows(6)
        row6.Height = DGd1.Height / 15
        Dim row7 As DataGridViewRow = DGd1.Rows(7)
        row7.Height = DGd1.Height / 15
        Dim row8 As DataGridViewRow = DGd1.Rows(8)
        row8.Height = DGd1.Height / 15
        Dim row9 As DataGridViewRow = DGd1.Rows(9)
        row9.Height = DGd1.Height / 15
        Dim row10 As DataGridViewRow = DGd1.Rows(10)
        row10.Height = DGd1.Height / 15
        Dim row11 As DataGridViewRow = DGd1.Rows(11)
        row11.Height = DGd1.Height / 15
        Dim row12 As DataGridViewRow = DGd1.Rows(12)
        row12.Height = DGd1.Height / 15
        Dim row13 As DataGridViewRow = DGd1.Rows(13)
        row13.Height = DGd1.Height / 15
        Dim row14 As DataGridViewRow = DGd1.Rows(14)
        row14.Height = DGd1.Height / 15
        ' Columns are sized after the rows are added, so the widths fit this page's content.
        DGd1.AutoResizeColumns(System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells)


        ' Cmd00–Cmd06 form one row at 5700 units, ending at 6000 where the help labels begin. Each
        ' is a ninth of 9600 wide (about 1066.7) and placed at X times that offset. Cmd06 is three
        ' ninths wide, so it starts at 6400 and ends at 9600.
        For X As Integer = 0 To 6
            Me.Controls("Cmd0" & CStr(X)).Visible = True
            Me.Controls("Cmd0" & CStr(X)).Top = ScrRate * 5700
            If X = 6 Then
                Me.Controls("Cmd0" & CStr(X)).Left = Me.Left + ScrRate2 * X * 9600 / 9
            Else
                Me.Controls("Cmd0" & CStr(X)).Left = Me.Left + ScrRate2 * X * 9600 / 9
            End If

            Me.Controls("Cmd0" & CStr(X)).Height = ScrRate * 300

            If X = 6 Then
                Me.Controls("Cmd0" & CStr(X)).Width = ScrRate2 * 9600 / 9 * 3
            Else
                Me.Controls("Cmd0" & CStr(X)).Width = ScrRate2 * 9600 / 9
            End If
        Next X

        Cmd00.Text = "新增模式"
        Cmd01.Text = "修改模式"
        Cmd02.Text = "刪除模式"
        Cmd03.Text = "插項模式"
        Cmd04.Text = "資料印表"
        Cmd05.Text = "轉EXCEL"

        ' Cmd06 serves as the status caption for OperMode; an unrecognised mode shows dashes.
        Cmd06.BackColor = Color.LightBlue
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

            Cmd06.Text = "目前操作: --------"

        End If

        End If

        ' This block sits outside the record-count test, so it also runs after the empty-table
        ' branch. With TutorStatus "Y" or "X" and Cmd0Trn "2", the three help lines are replaced
        ' with red tutorial text.
        If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
            If Cmd0Trn = "2" Then
                LblExp0.ForeColor = Color.Red
                LblExp1.ForeColor = Color.Red
                LblExp2.ForeColor = Color.Red
                LblExp0.Text = "這個畫面就是官式發票[P/I]修改資料的選項畫面, 你可以點選某一筆資料進入修改"
                LblExp1.Text = "畫面去看看. 其實就跟你以前看到的輸入資料的畫面是一樣的 !!"
                LblExp2.Text = "點一下右邊的  [結束]  按鈕就可返回主畫面了. 試著操作看看 !!"
            Else
                ' Otherwise, on ReportTurn 2 or 3, tutorial step 4 points the user to the Excel
                ' export button. FlashObj and TextFlash are set before Timer1 starts at a 200 ms
                ' interval, so they are in place for its first tick.
                If ReportTurn = 2 Or ReportTurn = 3 Then
                    LblExp20.Visible = True
                    LblExp20.BorderStyle = BorderStyle.FixedSingle
                    LblExp20.Top = Me.Top + ScrRate * 100
                    LblExp20.Left = Me.Left + ScrRate2 * 4500
                    LblExp20.Height = ScrRate * 400
                    LblExp20.Text = "步驟 4 : 將滑鼠移動到 [轉EXCEL]處, 點一下 !" & vbCrLf & " "
                    ExpBrarorexA.FlashObj = "DGD1TOCMD05"
                    TextFlash.Text = "0"
                    Timer1.Enabled = True
                    Timer1.Interval = 200
                    Timer1.Start()
                End If
            End If
        End If

    End Sub

End Class
