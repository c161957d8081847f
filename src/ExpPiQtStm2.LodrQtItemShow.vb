' Builds the 15-row item page of the quotation or P/I form. It lays out buttons and help labels
' scaled by ScrRate and ScrRate2, sets their captions from Para2 and OperMode, and then fills DGd1
' from recordset Rs1 in ITMREC index order. When Rs1 is empty it switches to add mode and hands
' control to LOdrQtNbrAdd instead. The page position is kept in the shared fields PageBeginItem
' and PageEndItem. The page starts from a seek on PageBeginItem, or from the first record when
' BeginShow is "Y", and it ends by storing the ITMREC of the last record read. Each row is
' captured by letting FieldValueAdd load the current record into Txt0 to Txt16 and then copying
' their text into an array.
Imports ADODB
Partial Public Class ExpPiQtStm2
    Inherits Form

    Sub LodrQtItemShow()
        Dim YY As Double
        ' With no records there is nothing to page. Both Para2 and OperMode become "AD", and Rs1
        ' is requeried and put back on the ITMREC index so LOdrQtNbrAdd starts from a fresh
        ' ordered set. The method then returns without building the grid.
        If Rs1.RecordCount = 0 Then
            MsgBox("資料庫沒有資料 ! 請先加資料 !!!")
            Para2 = "AD"
            OperMode = "AD"
            ControlHide()
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            LOdrQtNbrAdd()
            Exit Sub
        End If
        ControlHide()
        DGd1.Rows.Clear()

        CmdReturn0.Visible = True
        ' Positions are design units multiplied by ScrRate for vertical values and by ScrRate2 for
        ' horizontal ones. With both at 1, this button sits at top 5700 and left 8500 and is 1100
        ' wide.
        CmdReturn0.Top = ScrRate * 5700
        CmdReturn0.Left = ScrRate2 * 8500
        CmdReturn0.Height = ScrRate * 500
        CmdReturn0.Width = ScrRate2 * 1100
        CmdReturn0.Text = "結束"

        CmdItmCsRec.Visible = True
        ' CmdItmCsRec sits 100 units under CmdReturn0 and is shifted 800 to the left. Its wider
        ' 1900 width therefore ends where CmdReturn0 ends: 7700 + 1900 = 8500 + 1100 = 9600 when
        ' ScrRate2 is 1.
        CmdItmCsRec.Top = CmdReturn0.Top + CmdReturn0.Height + ScrRate * 100
        CmdItmCsRec.Height = ScrRate * 300
        CmdItmCsRec.Left = CmdReturn0.Left - ScrRate2 * 800
        CmdItmCsRec.Width = ScrRate2 * 1900
        ' The caption offers the search key that is not in use now. When ItmOrCsRec is "CSREC" it
        ' offers the P/I number, and for any other value it offers the customer's original number.
        If ItmOrCsRec = "CSREC" Then
            CmdItmCsRec.Text = "改以P/I序號找"
        Else
            CmdItmCsRec.Text = "改以客戶原始序號找"
        End If
        ' Me.Controls finds LblExp0 to LblExp3 by name, so these labels must be direct children of
        ' the form. They are stacked 250 units apart from 5700, so LblExp3 has top 5700 + 3 * 250
        ' = 6450 at ScrRate 1.
        For Idx As Integer = 0 To 3
            Me.Controls("LblExp" & CStr(Idx)).Visible = True
            Me.Controls("LblExp" & CStr(Idx)).Top = ScrRate * 5700 + ScrRate * 250 * Idx
            Me.Controls("LblExp" & CStr(Idx)).Left = ScrRate2 * 500
            Me.Controls("LblExp" & CStr(Idx)).Height = ScrRate * 250
            Me.Controls("LblExp" & CStr(Idx)).Width = ScrRate2 * 8500
        Next
        ' Help texts are set only for Para2 values "AM", "DL" and "IN". Any other value, such as
        ' "AD", leaves LblExp0 to LblExp2 with whatever text they already had.
        If Para2 = "AM" Then
            LblExp0.Text = "1. 你要修改那一筆資料, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要改的資料, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If
        If Para2 = "DL" Then
            ' The range-delete button Cmd07 appears only in delete mode and only when MAUT is "3"
            ' or "4". In every other case its visibility is left as ControlHide set it.
            If MAUT = "4" Or MAUT = "3" Then
                Cmd07.Visible = True
                Cmd07.Top = ScrRate * 50
                Cmd07.Left = ScrRate2 * 0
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
        ' Both branches show the totals MAMT, MMM and MMTGW with the currency from
        ' ExpTableStru.MQDLR. FRTCAC "2" labels the volume CBM and any other value labels it CFT.
        ' The number is only formatted, never converted.
        If ExpTableStru.FRTCAC = "2" Then
            LblExp3.Text = ">>>>>>>目前總金額:" & ExpTableStru.MQDLR & Format(MAMT, "##,###,##0.00") & "  總材積:" & Format(MMM, "###,##0.00") & " CBM  總毛重:" & Format(MMTGW, "#,###,##0.00") & "KGS"
        Else
            LblExp3.Text = ">>>>>>>目前總金額:" & ExpTableStru.MQDLR & Format(MAMT, "##,###,##0.00") & "  總材積:" & Format(MMM, "###,##0.00") & " CFT  總毛重:" & Format(MMTGW, "#,###,##0.00") & "KGS"
        End If
        ' Cmd10 to Cmd13 form one row at top 700, each 2400 wide and placed side by side. At
        ' ScrRate2 1, Cmd13 starts at 3 * 2400 = 7200.
        For Idx As Integer = 0 To 3
            Me.Controls("Cmd1" & CStr(Idx)).Visible = True
            Me.Controls("Cmd1" & CStr(Idx)).Top = ScrRate * 700
            Me.Controls("Cmd1" & CStr(Idx)).Left = ScrRate2 * 0 + ScrRate2 * Idx * 2400
            Me.Controls("Cmd1" & CStr(Idx)).Height = ScrRate * 500
            Me.Controls("Cmd1" & CStr(Idx)).Width = ScrRate2 * 2400
        Next Idx
        Cmd10.Text = "上一頁 PageUp "
        Cmd11.Text = "下一頁 PageDown"
        ' In insert mode Cmd12 picks the position to insert after. Otherwise it searches by the
        ' same key that ItmOrCsRec currently selects.
        If Para2 = "IN" Then
            Cmd12.Text = "在某一序號後面插一項"
        Else
            If ItmOrCsRec = "CSREC" Then
                Cmd12.Text = "輸客戶原始序號搜尋 F2 "
            Else
                Cmd12.Text = "輸某一序號搜尋 F2 "
            End If
        End If
        Cmd13.BackColor = Color.Yellow
        Cmd13.ForeColor = Color.Red
        Cmd13.Text = "點此改序號"
        If ExpTableStru.PIQT = "QT" Then
            Text = "報價單資料 " & ExpTableStru.PINO & " 添加, 修改, 刪項, 插項, 印表"
        Else
            Text = "官票資料 " & ExpTableStru.PINO & " 添加, 修改, 刪項, 插項, 印表"
        End If
        ShowColum = 10
        DGd1.Rows.Clear()
        DGd1.Visible = True
        DGd1.Height = ScrRate * 4050
        DGd1.Width = Width - 20
        ' The grid starts right under the Cmd10 button row. Its 4050-unit height is later split
        ' evenly among the 15 rows.
        DGd1.Top = Cmd10.Top + Cmd10.Height
        DGd1.Left = 20
        ' The 17 columns match the 17 Txt values copied into each row array. Changing the column
        ' count means changing every array below as well. The last three columns have blank
        ' headers.
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False
        DGd1.Columns(0).Name = "序號"
        DGd1.Columns(1).Name = "客序"
        DGd1.Columns(2).Name = "原廠編號"
        DGd1.Columns(3).Name = "大分類"
        DGd1.Columns(4).Name = "產品品名"
        DGd1.Columns(5).Name = "訂購數量"
        DGd1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGd1.Columns(6).Name = "單位"
        DGd1.Columns(7).Name = "單價"
        DGd1.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGd1.Columns(8).Name = "工廠"
        DGd1.Columns(9).Name = "報成本"
        DGd1.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGd1.Columns(10).Name = "利潤"
        DGd1.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGd1.Columns(11).Name = "採成本"
        DGd1.Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGd1.Columns(12).Name = "工廠幣別"
        DGd1.Columns(13).Name = "兌率"
        DGd1.Columns(14).Name = ""
        DGd1.Columns(15).Name = ""
        DGd1.Columns(16).Name = ""
        ' Rs1 is requeried and its Index is set again before Seek, because an ADO Seek works on
        ' the current index.
        Rs1.Requery()
        Rs1.Index = "ITMREC"
        ' On the first display the page starts at the first record and BeginShow is cleared. Later
        ' calls seek the stored PageBeginItem. If that key is no longer present, they fall back to
        ' the first record.
        If BeginShow = "Y" Then
            Rs1.MoveFirst()
            PageBeginItem = Rs1.Fields("ITMREC").Value
            BeginShow = "N"
        Else
            Rs1.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
            If Rs1.EOF = False Then
                PageBeginItem = Rs1.Fields("ITMREC").Value
            Else
                Rs1.MoveFirst()
                PageBeginItem = Rs1.Fields("ITMREC").Value
            End If
        End If

        ' This loop walks only the fields of the record under the cursor. Each DBNull value
        ' becomes "" for adVarWChar fields and 0 for every other type, and it is saved with Update
        ' one field at a time.
        For YY = 0 To Rs1.Fields.Count - 1
            If IsDBNull(Rs1.Fields(YY).Value) Then
                If Rs1.Fields(YY).Type = DataTypeEnum.adVarWChar Then
                    Rs1.Fields(YY).Value = ""
                Else
                    Rs1.Fields(YY).Value = 0
                End If
                Rs1.Update()
            End If
        Next
        ' The requery after those updates moves the cursor, so the index is set again and the page
        ' start is found once more with Seek.
        Rs1.Requery()
        Rs1.Index = "ITMREC"
        Rs1.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
        ' GG tells FieldValueAdd which case applies. It is "1" when the cursor is on a record
        ' found normally and "0" after stepping back from EOF.
        If Rs1.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim A0() As String
        ' The Txt texts are copied into A0 now, because the next FieldValueAdd call overwrites the
        ' same boxes.
        A0 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' The same block repeats for rows A1 to A14. Once the end is passed, MovePrevious puts the
        ' cursor back on the last record, so every later MoveNext hits EOF again. All remaining
        ' rows are then built with GG "0". For example, with 5 records from the page start, A0 to
        ' A4 come from records and A5 to A14 take the GG "0" path.
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim A1() As String
        A1 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim A2() As String
        A2 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim A3() As String
        A3 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim A4() As String
        A4 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim A5() As String
        A5 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim A6() As String
        A6 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim A7() As String
        A7 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim A8() As String
        A8 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim A9() As String
        A9 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim A10() As String
        A10 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim A11() As String
        A11 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim A12() As String
        A12 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim A13() As String
        A13 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim A14() As String
        A14 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        ' The fifteenth step also sets PageEndItem. It holds this record's ITMREC, or the last
        ' record's ITMREC when the page ran past the end of Rs1.
        If Rs1.EOF = False Then
            GG = "1"
            Call FieldValueAdd()

            PageEndItem = Rs1.Fields("ITMREC").Value
        Else
            Rs1.MovePrevious()
            PageEndItem = Rs1.Fields("ITMREC").Value
            GG = "0"
            Call FieldValueAdd()
        End If

        ' AF keeps the 15 arrays in page order, so grid row i shows the i-th step of the page.
        Dim AF() As Object = {A0, A1, A2, A3, A4, A5, A6, A7, A8, A9, A10, A11, A12, A13, A14}
        For Each lat1 As String() In AF
            DGd1.Rows.Add(lat1)
        Next

        Dim row As DataGridViewRow
        ' Exactly 15 rows were added, so indexes 0 to 14 exist. Each row gets one fifteenth of the
        ' grid height, for example 4050 / 15 = 270 at ScrRate 1, so the rows fill DGd1 exactly.
        row = DGd1.Rows(0)
        row.Height = DGd1.Height / 15
        row = DGd1.Rows(1)
        row.Height = DGd1.Height / 15
        row = DGd1.Rows(2)
        row.Height = DGd1.Height / 15
        row = DGd1.Rows(3)
        row.Height = DGd1.Height / 15
        row = DGd1.Rows(4)
        row.Height = DGd1.Height / 15
        row = DGd1.Rows(5)
        row.Height = DGd1.Height / 15
        row = DGd1.Rows(6)
        row.Height = DGd1.Height / 15
        row = DGd1.Rows(7)
        row.Height = DGd1.Height / 15
        row = DGd1.Rows(8)
        row.Height = DGd1.Height / 15
        row = DGd1.Rows(9)
        row.Height = DGd1.Height / 15
        row = DGd1.Rows(10)
        row.Height = DGd1.Height / 15
        row = DGd1.Rows(11)
        row.Height = DGd1.Height / 15
        row = DGd1.Rows(12)
        row.Height = DGd1.Height / 15
        row = DGd1.Rows(13)
        row.Height = DGd1.Height / 15
        row = DGd1.Rows(14)
        row.Height = DGd1.Height / 15
        ' Column widths are sized only after all rows are in, so they fit the widest cell on this
        ' page.
        DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
        TxtR1Show = "ODAM"


        ' Cmd00 to Cmd06 form a row at top 5400, each slot 9600 / 9 (about 1066.7) wide at
        ' ScrRate2 1. Both Left branches compute the same value. Cmd06 starts at 6 slots, which is
        ' 6400, and spans three slots, so it ends at 9600.
        For Idx As Integer = 0 To 6
            Me.Controls("Cmd0" & CStr(Idx)).Visible = True
            Me.Controls("Cmd0" & CStr(Idx)).Top = ScrRate * 5400
            If Idx = 6 Then
                Me.Controls("Cmd0" & CStr(Idx)).Left = ScrRate2 * Idx * 9600 / 9
            Else
                Me.Controls("Cmd0" & CStr(Idx)).Left = ScrRate2 * Idx * 9600 / 9
            End If
            Me.Controls("Cmd0" & CStr(Idx)).Height = ScrRate * 300
            If Idx = 6 Then
                Me.Controls("Cmd0" & CStr(Idx)).Width = ScrRate2 * 9600 / 9 * 3
            Else
                Me.Controls("Cmd0" & CStr(Idx)).Width = ScrRate2 * 9600 / 9
            End If
        Next Idx

        Cmd00.Text = "新增模式"
        Cmd01.Text = "修改模式"
        Cmd02.Text = "刪除模式"
        Cmd03.Text = "插項模式"
        Cmd04.Text = "資料印表"
        Cmd05.Text = "轉EXCEL"
        Cmd06.BackColor = Color.LightBlue
        ' The Cmd06 caption shows the current OperMode. Any value other than "AM", "AD", "DL",
        ' "IN" or "PR" shows dashes.
        If OperMode = "AM" Then
            Cmd06.Text = "目前操作: 修改模式"
        Else
            If OperMode = "AD" Then
                Cmd06.Text = "目前操作: 新增模式"
            Else
                If OperMode = "DL" Then
                    Cmd06.Text = "目前操作: 刪除模式"
                Else
                    If OperMode = "IN" Then
                        Cmd06.Text = "目前操作: 插項模式"
                    Else
                        If OperMode = "PR" Then
                            Cmd06.Text = "目前操作: 印表模式"
                        Else
                            Cmd06.Text = "目前操作: --------"
                        End If
                    End If
                End If
            End If
        End If
    End Sub
End Class
