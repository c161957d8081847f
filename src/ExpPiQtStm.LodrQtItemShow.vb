' Builds and fills the item-list screen for one quotation or P/I, driven by the ADODB recordset
' Rs1 and by form-level state such as Para2, OperMode, PageBeginItem and ItmOrCsRec.
' LodrQtItemShow first checks for an empty table and, if so, goes straight to the add path through
' LOdrQtNbrAdd. Otherwise it lays out the buttons, labels and grid, with vertical sizes scaled by
' ScrRate and horizontal ones by ScrRate2. It then seeks Rs1 to the page start on index ITMREC and
' reads fifteen records through FieldValueAdd into grid rows, recording PageEndItem for later
' paging.
Imports ADODB
Imports System.Data.SqlClient
Partial Public Class ExpPiQtStm
    Inherits Form

    ''' <summary>
    ''' Redraws the whole page on each call, clearing DGd1 first, so it can be called again after
    ''' paging or a search once PageBeginItem or BeginShow has been set.
    ''' </summary>
    Public Sub LodrQtItemShow()
        ' An empty table cannot be paged, so the screen switches both Para2 and OperMode to add
        ' mode and hands over to the numbering/add routine instead of drawing the grid.
        If Rs1.RecordCount = 0 Then
            MsgBox("資料庫沒有資料 ! 請先加資料 !!!")
            Para2 = "AD"
            OperMode = "AD"
            'INFO2130923AAC
            ControlHide()
            ' Requery and the ITMREC index are set before LOdrQtNbrAdd so it starts from a fresh
            ' recordset ordered by item number.
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            LOdrQtNbrAdd()
            'INFO2130923AAC
            Exit Sub
        End If
        ControlHide()
        DGd1.Rows.Clear()
        ' The form is pinned to the top of the screen and sized from the two scale factors, e.g.
        ' with ScrRate2 = 0.1 the width is 950 and the left edge 5.
        Me.Top = 0
        Me.Left = ScrRate2 * 50
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9500
        CmdReturn0.Visible = True
        CmdReturn0.Top = ScrRate * 5700
        CmdReturn0.Left = ScrRate2 * 8500
        CmdReturn0.Height = ScrRate * 500
        CmdReturn0.Width = ScrRate2 * 1100
        CmdReturn0.Text = "結束"

        CmdItmCsRec.Visible = True
        ' The search-switch button sits 100 scaled units below the end button and is widened
        ' leftward by 800 so its longer caption fits.
        CmdItmCsRec.Top = CmdReturn0.Top + CmdReturn0.Height + ScrRate * 100
        CmdItmCsRec.Height = ScrRate * 300
        CmdItmCsRec.Left = CmdReturn0.Left - ScrRate2 * 800
        CmdItmCsRec.Width = ScrRate2 * 1900
        ' The caption offers the other search key: in CSREC mode it offers the P/I serial,
        ' otherwise the customer's original serial.
        If ItmOrCsRec = "CSREC" Then
            CmdItmCsRec.Text = "改以P/I序號找"
        Else
            CmdItmCsRec.Text = "改以客戶原始序號找"
        End If

        Dim Ctr As Integer
        ' Four help labels are stacked at 250-unit steps from 5700, so LblExp3 starts at 5700 +
        ' 750 and the last one ends at 6700, inside the 7200 form height.
        For Ctr = 0 To 3
            Me.Controls("LblExp" & Ctr).Visible = True
            Me.Controls("LblExp" & Ctr).Top = ScrRate * 5700 + ScrRate * 250 * Ctr
            Me.Controls("LblExp" & Ctr).Left = ScrRate2 * 500
            Me.Controls("LblExp" & Ctr).Height = ScrRate * 250
            Me.Controls("LblExp" & Ctr).Width = ScrRate2 * 8500
        Next
        ' Only AM, DL and IN set help text; in any other mode the labels keep whatever text they
        ' already had.
        If Para2 = "AM" Then
            LblExp0.Text = "1. 你要修改那一筆資料, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要改的資料, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If

        If Para2 = "DL" Then
            ' The range-delete button appears only in delete mode and only when MAUT is "3" or
            ' "4"; otherwise Cmd07 keeps its earlier visibility.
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

        ' Only the volume unit differs: FRTCAC "2" labels MMM as CBM, any other value as CFT,
        ' while amount and gross weight are formatted the same in both branches.
        If ExpTableStru.FRTCAC = "2" Then
            LblExp3.Text = ">>>>>>>目前總金額:" & ExpTableStru.MQDLR & _
                               Format(MAMT, "##,###,##0.00") & "  總材積:" & Format(MMM, "###,##0.00") & _
                               " CBM  總毛重:" & Format(MMTGW, "#,###,##0.00") & "KGS"
        Else
            LblExp3.Text = ">>>>>>>目前總金額:" & ExpTableStru.MQDLR & _
                                   Format(MAMT, "##,###,##0.00") & "  總材積:" & Format(MMM, "###,##0.00") & _
                                   " CFT  總毛重:" & Format(MMTGW, "#,###,##0.00") & "KGS"
        End If
        ' Cmd10 to Cmd12 share one row, each 3200 wide, at lefts 0, 3200 and 6400, spanning 9600
        ' scaled units.
        For Ctr = 0 To 2
            Me.Controls("Cmd1" & Ctr).Visible = True
            Me.Controls("Cmd1" & Ctr).Top = ScrRate * 700
            Me.Controls("Cmd1" & Ctr).Left = ScrRate2 * 0 + ScrRate2 * Ctr * 3200
            Me.Controls("Cmd1" & Ctr).Height = ScrRate * 500
            Me.Controls("Cmd1" & Ctr).Width = ScrRate2 * 3200
        Next
        Cmd10.Text = "上一頁 PageUp "
        Cmd11.Text = "下一頁 PageDown"
        ' In insert mode the third button picks the item to insert after; otherwise it is a search
        ' whose key follows ItmOrCsRec, matching the switch button above.
        If Para2 = "IN" Then
            Cmd12.Text = "在某一序號後面插一項"
        Else
            If ItmOrCsRec = "CSREC" Then
                Cmd12.Text = "輸客戶原始序號搜尋 F2 "
            Else
                Cmd12.Text = "輸某一序號搜尋 F2 "
            End If
        End If

        ' Any PIQT value other than "QT" is titled as a P/I.
        If ExpTableStru.PIQT = "QT" Then
            Me.Text = "報價單資料 " & ExpTableStru.PINO & " 添加, 修改, 刪項, 插項, 印表"
        Else
            Me.Text = "官票資料 " & ExpTableStru.PINO & " 添加, 修改, 刪項, 插項, 印表"
        End If

        ShowColum = 10
        DGd1.Rows.Clear()
        DGd1.Visible = True
        DGd1.Height = ScrRate * 4150
        DGd1.Width = Me.Width - 20
        DGd1.Top = Cmd10.Top + Cmd10.Height
        DGd1.Left = 20
        DGd1.RowHeadersVisible = False 'MULTIZONEADDNOTE20130103
        ' Seventeen columns match the seventeen text boxes Txt0 to Txt16 that each row is copied
        ' from; columns 14 to 16 get empty headers.
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False
        ' Header and each of the fifteen rows get one eighteenth of the grid height, so 16/18 of
        ' the height holds content.
        DGd1.ColumnHeadersHeight = DGd1.Height / 18
        DGd1.Columns(0).Name = "序號"
        DGd1.Columns(1).Name = "客序"
        DGd1.Columns(2).Name = "原廠編號"
        DGd1.Columns(3).Name = "產品品名"
        DGd1.Columns(4).Name = "訂購數量"
        DGd1.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DGd1.Columns(5).Name = "單位"
        DGd1.Columns(6).Name = "單價"
        DGd1.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DGd1.Columns(7).Name = "工廠"
        DGd1.Columns(8).Name = "報成本"
        DGd1.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DGd1.Columns(9).Name = "利潤"
        DGd1.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DGd1.Columns(10).Name = "採成本"
        DGd1.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DGd1.Columns(11).Name = "工廠幣別"
        DGd1.Columns(12).Name = "兌率"
        ' The shipped-quantity header appears only for P/I; for a quotation column 13 still exists
        ' but its header is blank.
        If ExpTableStru.PIQT = "PI" Then
            DGd1.Columns(13).Name = "已出貨"
            DGd1.Columns(13).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Else
            DGd1.Columns(13).Name = ""
        End If

        DGd1.Columns(14).Name = ""
        DGd1.Columns(15).Name = ""
        DGd1.Columns(16).Name = ""

        ' Requery reloads Rs1 so the page reflects edits made since the last draw.
        Rs1.Requery()

        Rs1.Index = "ITMREC"
        ' BeginShow "Y" starts at the first record and clears the flag; later calls seek the saved
        ' PageBeginItem and fall back to the first record when that item no longer exists, e.g.
        ' after it was deleted.
        If BeginShow = "Y" Then
            Rs1.MoveFirst()
            PageBeginItem = Rs1.Fields("ITMREC").Value
            BeginShow = "N"
        Else
            Rs1.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
            If Not Rs1.EOF Then
                PageBeginItem = Rs1.Fields("ITMREC").Value
            Else
                Rs1.MoveFirst()
                PageBeginItem = Rs1.Fields("ITMREC").Value
            End If

        End If

        Dim xx As Double
        ' Replaces DBNull in the current record only, writing "" to adVarWChar fields and 0 to all
        ' others, with an Update after each replaced field.
        For xx = 0 To Rs1.Fields.Count - 1  'INFO131105B
            If IsDBNull(Rs1.Fields(xx).Value) Then
                If Rs1.Fields(xx).Type = DataTypeEnum.adVarWChar Then
                    Rs1.Fields(xx).Value = ""
                Else
                    Rs1.Fields(xx).Value = 0
                End If
                Rs1.Update()
            End If
        Next

        ' A second requery and seek return to the page start after the updates, with the index set
        ' again before Seek.
        Rs1.Requery()
        Rs1.Index = "ITMREC"
        Rs1.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
        ' Each of the fifteen steps below follows one pattern: GG "1" means the cursor is on a
        ' real record; at EOF the cursor steps back to the last record and GG "0" is passed to
        ' FieldValueAdd instead.
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        ' The row is captured by reading the seventeen text boxes after FieldValueAdd, so the
        ' boxes must be read before the next move overwrites them.
        Dim ARec1 = _
           {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, _
            Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, _
            Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
            Txt15.Text, Txt16.Text}
        ' Advancing once per row keeps the grid in ITMREC order; once EOF is hit, every later step
        ' hits EOF again and stays on the last record.
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim ARec2 = _
            {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, _
              Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, _
              Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
              Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim ARec3 = _
      {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, _
        Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, _
        Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
        Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim ARec4 = _
        {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, _
        Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, _
        Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
        Txt15.Text, Txt16.Text}

        ' With 10 records left from the page start, rows 1 to 10 get GG "1" and rows 11 to 15 are
        ' produced with GG "0" from the last record.
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim ARec5 = _
       {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, _
       Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, _
       Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
       Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim ARec6 = _
       {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, _
       Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, _
       Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
       Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim ARec7 = _
      {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, _
      Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, _
      Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
      Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim ARec8 = _
     {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, _
     Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, _
     Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
     Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim ARec9 = _
     {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, _
     Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, _
     Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
     Txt15.Text, Txt16.Text}


        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim ARec10 = _
 {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, _
 Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, _
 Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
 Txt15.Text, Txt16.Text}


        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim ARec11 = _
 {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, _
 Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, _
 Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
 Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim ARec12 = _
{Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, _
Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, _
Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim ARec13 = _
{Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, _
Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, _
Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim ARec14 = _
{Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, _
Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, _
Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
Txt15.Text, Txt16.Text}

        ' The fifteenth step also records PageEndItem, which is the fifteenth record's ITMREC or,
        ' with a short page, the last record's.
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
        Dim ARec15 = _
{Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, _
Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, _
Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
Txt15.Text, Txt16.Text}
        ' The fifteen snapshots are added in order, so grid row index n holds the record n
        ' positions after PageBeginItem.
        Dim AllRec = {ARec1, ARec2, ARec3, ARec4, ARec5, _
                            ARec6, ARec7, ARec8, ARec9, ARec10, _
                            ARec11, ARec12, ARec13, ARec14, ARec15}
        Dim ARecTmp As String()
        For Each ARecTmp In AllRec
            DGd1.Rows.Add(ARecTmp)

        Next
        ' Rows are given a fixed height after adding because Rows.Add leaves the default height.
        DGd1.Rows(0).Height = DGd1.Height / 18
        DGd1.Rows(1).Height = DGd1.Height / 18
        DGd1.Rows(2).Height = DGd1.Height / 18
        DGd1.Rows(3).Height = DGd1.Height / 18
        DGd1.Rows(4).Height = DGd1.Height / 18
        DGd1.Rows(5).Height = DGd1.Height / 18
        DGd1.Rows(6).Height = DGd1.Height / 18
        DGd1.Rows(7).Height = DGd1.Height / 18
        DGd1.Rows(8).Height = DGd1.Height / 18
        DGd1.Rows(9).Height = DGd1.Height / 18
        DGd1.Rows(10).Height = DGd1.Height / 18
        DGd1.Rows(11).Height = DGd1.Height / 18
        DGd1.Rows(12).Height = DGd1.Height / 18
        DGd1.Rows(13).Height = DGd1.Height / 18
        DGd1.Rows(14).Height = DGd1.Height / 18

        ' Column widths are fitted to the content after all rows are in, so each column is sized
        ' to its widest cell.
        DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

        TxtR1Show = "ODAM"
        ' The bottom bar divides 9600 into ninths: Cmd00 to Cmd05 take one ninth each at lefts 0
        ' to 5/9, and Cmd06 starts at 6/9.
        For Ctr = 0 To 6
            Me.Controls("Cmd0" & Ctr).Visible = True
            Me.Controls("Cmd0" & Ctr).Top = ScrRate * 5400
            If Ctr = 6 Then
                Me.Controls("Cmd0" & Ctr).Left = ScrRate2 * Ctr * 9600 / 9
            Else
                Me.Controls("Cmd0" & Ctr).Left = ScrRate2 * Ctr * 9600 / 9
            End If
            Me.Controls("Cmd0" & Ctr).Height = ScrRate * 300
            ' Cmd06 is three ninths wide, filling the rest of the bar to 9600.
            If Ctr = 6 Then
                Me.Controls("Cmd0" & Ctr).Width = ScrRate2 * 9600 / 9 * 3
            Else
                Me.Controls("Cmd0" & Ctr).Width = ScrRate2 * 9600 / 9
            End If

        Next
        Cmd00.Text = "新增模式"
        Cmd01.Text = "修改模式"
        Cmd02.Text = "刪除模式"
        Cmd03.Text = "插項模式"
        Cmd04.Text = "資料印表"
        Cmd05.Text = "轉EXCEL"
        Cmd06.BackColor = Color.LightBlue
        ' The status caption follows OperMode, not Para2, so the empty-table path that sets both
        ' to AD also shows the add mode; unknown modes show dashes.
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
    End Sub
End Class
