' Turns the form into a paged picker of item records. It scales every control from base units by
' ScrRate (vertical) and ScrRate2 (horizontal), and sets the help and total labels from the mode
' flags Para, Para2, FRTCAC and OperMode. It then fills a 17-column grid with 15 rows read from
' Rs1, starting at the record keyed by PageBeginItem. Each row is copied from Txt0–Txt16 right
' after FieldValueAdd runs on the current record, so that call must come before each snapshot.
' BeginShow, PageBeginItem and PageEndItem carry the paging position between calls.
Imports ADODB

Partial Public Class ExpPkStm1
    Inherits System.Windows.Forms.Form

    Sub PkItemChoose()

        ' Layout starts from ControlHide; each control this view uses is then made visible on its
        ' own below.
        ControlHide()
        ' With AutoSize and AutoScroll off, the Height and Width set below stay as given.
        Me.AutoSize = False
        Me.AutoScroll = False
        Dim I As Integer
        Dim I4 As Integer

        Me.Visible = True
        Me.Top = 0
        Me.Left = 0
        ' Base units are multiplied by the scale factors; for example, with ScrRate = 0.1 the form
        ' height becomes 720.
        Me.Height = 7200 * ScrRate
        Me.Width = 9600 * ScrRate2

        ' Clearing first means the grid holds only this page's rows, which the row-height block
        ' further down relies on by indexing rows 0 to 14.
        DGd1.Rows.Clear()
        CmdReturn0.Visible = True
        CmdReturn0.Top = 6000 * ScrRate
        CmdReturn0.Left = 8500 * ScrRate2
        CmdReturn0.Height = 500 * ScrRate
        CmdReturn0.Width = 1100 * ScrRate2
        CmdReturn0.Text = "結束"

        CmdMea0.Visible = True
        CmdMea0.Top = 6600 * ScrRate
        CmdMea0.Left = 7500 * ScrRate2
        CmdMea0.Height = 300 * ScrRate
        CmdMea0.Width = 2100 * ScrRate2
        CmdMea0.Text = "查詢工廠材積..."

        ' The four help labels are stacked 300 units apart from 5700; for example, I4 = 2 gives
        ' Top = (5700 + 600) * ScrRate = 6300 * ScrRate.
        For I4 = 0 To 3
            Me.Controls("LblExp" & CStr(I4)).Visible = True
            Me.Controls("LblExp" & CStr(I4)).Top = 5700 * ScrRate + 300 * ScrRate * I4
            Me.Controls("LblExp" & CStr(I4)).Left = 500 * ScrRate2
            Me.Controls("LblExp" & CStr(I4)).Height = 300 * ScrRate
            Me.Controls("LblExp" & CStr(I4)).Width = 8500 * ScrRate2
        Next

        ' Help text is set only when Para is "PKAM" and Para2 is AM, IN or DL; any other
        ' combination leaves LblExp0–LblExp2 with whatever text they already had.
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

        ' Only the unit text depends on FRTCAC: "2" prints CBM and any other value prints CFT,
        ' while TTMEA itself is shown unchanged.
        If FRTCAC = "2" Then
            LblExp3.Text = ">> 目前共: " & CStr(TTPKG) & " 箱   總材積: " & _
                          CStr(TTMEA) & " CBM  總毛重: " & CStr(TTGW) & " KGS"
        Else
            LblExp3.Text = ">> 目前共: " & CStr(TTPKG) & " 箱   總材積: " & _
                           CStr(TTMEA) & " CFT  總毛重: " & CStr(TTGW) & " KGS"
        End If


        ' The three Cmd1 buttons sit side by side, each 3200 units wide; because Me.Left was just
        ' set to 0, I4 = 1 gives Left = 3200 * ScrRate2.
        For I4 = 0 To 2
            Me.Controls("Cmd1" & CStr(I4)).Visible = True
            Me.Controls("Cmd1" & CStr(I4)).Top = 700 * ScrRate
            Me.Controls("Cmd1" & CStr(I4)).Left = Me.Left + _
                   0 * ScrRate2 + ScrRate2 * I4 * 3200
            Me.Controls("Cmd1" & CStr(I4)).Height = 500 * ScrRate
            Me.Controls("Cmd1" & CStr(I4)).Width = 3200 * ScrRate2
        Next

        Cmd10.Text = "上一頁 "
        Cmd11.Text = "下一頁 "
        ' Cmd12's caption follows Para2: in IN mode it offers inserting after a sequence number,
        ' otherwise searching by one.
        If Para2 = "IN" Then
            Cmd12.Text = "在某一序號後面插一項"
        Else
            Cmd12.Text = "輸某一序號搜尋 "
        End If

        ShowColum = 11

        DGd1.Visible = True
        DGd1.Height = 4500 * ScrRate
        DGd1.Width = Me.Width - 20
        ' The grid starts right under the Cmd1 button row, at (700 + 500) * ScrRate.
        DGd1.Top = Cmd10.Top + Cmd10.Height
        DGd1.Left = Me.Left + 20
        ' Seventeen columns match the 17 Txt values copied into each row; columns 12 to 16 are
        ' left with empty names.
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False
        ' Headers take 1/16 of the grid height, while each data row gets 1/18 further down.
        DGd1.ColumnHeadersHeight = DGd1.Height / 16
        DGd1.Columns(0).Name = "序號"
        DGd1.Columns(1).Name = "何單出貨"

        ' Only column 2's header depends on CaseType.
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

        ' Requery refreshes Rs1, and Index must be ITMREC because Seek searches on the current
        ' index. An empty recordset jumps to ItemRowsDone, so no rows are added and the fixed row
        ' indexing is skipped.
        With Rs1
            .Requery()
            .Index = "ITMREC"
            If .BOF And .EOF Then
                GoTo ItemRowsDone
            End If
            ' BeginShow "Y" marks the first display: the page starts at the first record, and the
            ' flag is cleared so later calls resume at PageBeginItem.
            If BeginShow = "Y" Then
                .MoveFirst()
                PageBeginItem = .Fields("ITMREC").Value
                BeginShow = "N"
            Else
                ' If PageBeginItem is no longer found, Seek leaves Rs1 at EOF and the page falls
                ' back to the first record.
                .Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
                If .EOF = False Then
                    PageBeginItem = .Fields("ITMREC").Value
                Else
                    .MoveFirst()
                    PageBeginItem = .Fields("ITMREC").Value
                End If
            End If
        End With

        With Rs1
            ' Null fields of the current record (the page start) are replaced before display:
            ' adVarWChar fields get "" and any other type gets 0, with Update called after each
            ' change.
            For I = 0 To .Fields.Count - 1
                If IsDBNull(.Fields(I).Value) = True Then
                    If .Fields(I).Type = DataTypeEnum.adVarWChar Then
                        .Fields(I).Value = ""
                    Else
                        .Fields(I).Value = 0
                    End If
                    .Update()
                End If
            Next
        End With

        ' Requery and Seek run again after the updates so the cursor is back at the page's first
        ' record before rows are read.
        Rs1.Requery()
        Rs1.Index = "ITMREC"
        Rs1.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)

        ' GG tells FieldValueAdd whether the cursor is on a record reached normally ("1") or was
        ' stepped back from EOF ("0"); FieldValueAdd is called in both cases.
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim DGd101 As String()

        ' Each row is a new array of the Txt texts as they stand now, so the next FieldValueAdd
        ' call cannot change rows already captured.
        DGd101 = New String(16) {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text _
                                 , Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        ' Each of the 15 blocks advances one record, and at EOF steps back to the last one. With
        ' only 3 records from the page start, rows 4 to 15 therefore all repeat the last record,
        ' because each later MoveNext hits EOF and MovePrevious returns to it.
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim DGd102 As String() = New String(16) {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text _
                                    , Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text _
                                    , Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim DGd103 As String() = New String(16) {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text _
                                    , Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text _
                                    , Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim DGd104 As String() = New String(16) {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text _
                                    , Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text _
                                    , Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If


        Dim DGd105 As String() = New String(16) {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text _
                                    , Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text _
                                    , Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim DGd106 As String() = New String(16) {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text _
                                    , Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text _
                                    , Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If


        Dim DGd107 As String() = New String(16) {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text _
                                    , Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text _
                                    , Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim DGd108 As String() = New String(16) {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text _
                                    , Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text _
                                    , Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If


        Dim DGd109 As String() = New String(16) {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text _
                                    , Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text _
                                    , Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim DGd110 As String() = New String(16) {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text _
                                    , Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text _
                                    , Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim DGd111 As String() = New String(16) {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text _
                                    , Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text _
                                    , Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If


        Dim DGd112 As String() = New String(16) {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text _
                                     , Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text _
                                     , Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim DGd113 As String() = New String(16) {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text _
                                     , Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text _
                                     , Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim DGd114 As String() = New String(16) {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text _
                                     , Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text _
                                     , Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim DGd115 As String() = New String(16) {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text _
                                     , Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text _
                                     , Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        ' This extra step reads the record after the 15th row without adding it to the grid. With
        ' records 1–20 and a page starting at 1, rows show 1–15 and PageEndItem becomes 16; with
        ' exactly 15 records it stays 15.
        Rs1.MoveNext()

        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
            PageEndItem = Rs1.Fields("ITMREC").Value
        Else
            Rs1.MovePrevious()
            PageEndItem = Rs1.Fields("ITMREC").Value
            GG = "0"
            FieldValueAdd()
        End If

        ' The 15 row arrays are collected in display order, and each Rows.Add fills the cells in
        ' column order from its array.
        Dim DDGGdd = New Object() {DGd101, DGd102, DGd103, DGd104, DGd105, DGd106, DGd107, DGd108 _
                               , DGd109, DGd110, DGd111, DGd112, DGd113, DGd114, DGd115}

        For Each p In DDGGdd
            Dim dvr As String() = p
            DGd1.Rows.Add(dvr)
        Next

        ' Each of the 15 rows is set to 1/18 of the grid height; the indexes exist because the
        ' grid was cleared and exactly 15 rows were added.
        Dim dr0, dr1, dr2, dr3, dr4, dr5, dr6, dr7, dr8, dr9, dr10, dr11, dr12, dr13, dr14 As DataGridViewRow

        dr0 = DGd1.Rows(0)
        dr0.Height = DGd1.Height / 18
        dr1 = DGd1.Rows(1)
        dr1.Height = DGd1.Height / 18
        dr2 = DGd1.Rows(2)
        dr2.Height = DGd1.Height / 18
        dr3 = DGd1.Rows(3)
        dr3.Height = DGd1.Height / 18
        dr4 = DGd1.Rows(4)
        dr4.Height = DGd1.Height / 18
        dr5 = DGd1.Rows(5)
        dr5.Height = DGd1.Height / 18
        dr6 = DGd1.Rows(6)
        dr6.Height = DGd1.Height / 18
        dr7 = DGd1.Rows(7)
        dr7.Height = DGd1.Height / 18
        dr8 = DGd1.Rows(8)
        dr8.Height = DGd1.Height / 18
        dr9 = DGd1.Rows(9)
        dr9.Height = DGd1.Height / 18
        dr10 = DGd1.Rows(10)
        dr10.Height = DGd1.Height / 18
        dr11 = DGd1.Rows(11)
        dr11.Height = DGd1.Height / 18
        dr12 = DGd1.Rows(12)
        dr12.Height = DGd1.Height / 18
        dr13 = DGd1.Rows(13)
        dr13.Height = DGd1.Height / 18
        dr14 = DGd1.Rows(14)
        dr14.Height = DGd1.Height / 18
' The jump target when Rs1 is empty: the grid keeps only its headers, and the rest of the layout
' still runs.
ItemRowsDone:

        ' Column widths fit all cells, headers included, so an empty grid still sizes its columns
        ' to the header text.
        DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)


        TxtR1Show = "PKAM"

        ' Seven Cmd0 buttons run along the bottom, each 9600/9 units wide except Cmd06, which is
        ' three slots wide. For I4 = 6, Left = 6 * 9600 / 9 = 6400 and Width = 3200 (times
        ' ScrRate2), ending at the form's 9600 base width.
        For I4 = 0 To 6
            Me.Controls("Cmd0" & CStr(I4)).Visible = True
            Me.Controls("Cmd0" & CStr(I4)).Top = 5700 * ScrRate
            If I4 = 6 Then
                Me.Controls("Cmd0" & CStr(I4)).Left = ScrRate2 * I4 * 9600 / 9
            Else
                Me.Controls("Cmd0" & CStr(I4)).Left = ScrRate2 * I4 * 9600 / 9
            End If

            Me.Controls("Cmd0" & CStr(I4)).Height = 300 * ScrRate
            If I4 = 6 Then
                Me.Controls("Cmd0" & CStr(I4)).Width = ScrRate2 * 9600 / 9 * 3
            Else
                Me.Controls("Cmd0" & CStr(I4)).Width = ScrRate2 * 9600 / 9
            End If
        Next

        Cmd00.Text = "新增模式"
        Cmd01.Text = "修改模式"
        Cmd02.Text = "刪除模式"
        Cmd03.Text = "插項模式"
        Cmd04.Text = "資料印表"
        Cmd05.Text = "轉EXCEL"
        ' Cmd06 shows the current OperMode; any value other than AM, AD, DL, IN or PR shows "---".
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
                            Cmd06.Text = "目前操作: ---"
                        End If
                    End If
                End If
            End If
        End If
        If Cmd0Trn = "1" Then
        End If

    End Sub

End Class
