' Builds the packing-list item picker on the ExpPkTutor form. It lays out buttons, instruction
' labels and a 17-column grid, scaled by ScrRate for Top and Height and by ScrRate2 for Left and
' Width. It then fills the grid with one page of 15 rows read from the ADO recordset Rs1 in ITMREC
' order. The page starts at the shared PageBeginItem, or at the first record when BeginShow is
' "Y", and the key of the last record read is stored in PageEndItem. Each row is a copy of Txt0 to
' Txt16 taken right after a FieldValueAdd call on the current record. An empty recordset instead
' switches Para to "PKAD" and hands control to PiNbrChs.
Imports ADODB
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports VB = Microsoft.VisualBasic
Partial Public Class ExpPkTutor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the whole screen on every call: controls are hidden, placed, captioned, and then
    ''' the grid page is reloaded from the current PageBeginItem.
    ''' </summary>
    Sub PkItemChoose()
        ControlHide()
        ' The page rows are appended with Rows.Add further down, so the grid must be emptied
        ' first. Otherwise a second call would stack a new page under the old one, and Rows(0) to
        ' Rows(14) would still refer to the old rows.
        Me.DGd1.Rows.Clear()
        Me.CmdReturn0.Visible = True
        ' Positions use fixed design units times the scale factors. The return button spans 8500
        ' to 9600 across, which gives it the same right edge as CmdMea0 (7500 + 2100).
        CmdReturn0.Top = ScrRate * 6000
        CmdReturn0.Left = ScrRate2 * 8500
        CmdReturn0.Height = ScrRate * 500
        CmdReturn0.Width = ScrRate2 * 1100
        CmdReturn0.Text = "結束"
        Me.CmdMea0.Visible = True
        CmdMea0.Top = ScrRate * 6600
        CmdMea0.Left = ScrRate2 * 7500
        CmdMea0.Height = ScrRate * 300
        CmdMea0.Width = ScrRate2 * 2100
        CmdMea0.Text = "查詢工廠材積..."

        ' The four labels LblExp0 to LblExp3 are looked up by name and stacked 300 units apart, at
        ' tops of 6000, 6300, 6600 and 6900 before scaling.
        For ii As Integer = 0 To 3 Step 1
            Me.Controls("LblExp" & ii).Visible = True
            Me.Controls("LblExp" & ii).Top = ScrRate * 6000 + ScrRate * 300 * (ii)
            Me.Controls("LblExp" & ii).Left = ScrRate2 * 500
            Me.Controls("LblExp" & ii).Height = ScrRate * 300
            Me.Controls("LblExp" & ii).Width = ScrRate2 * 8500
        Next

        ' Instruction text is set only when Para is "PKAM". Para2 decides what a click on a row
        ' means: AM edits it, IN inserts after it, DL deletes it. For any other Para, this method
        ' leaves LblExp0 to LblExp2 as they were.
        If Para = "PKAM" Then
            If Para2 = "AM" Then
                Me.LblExp0.Text = "1. 你要修改那一筆資料, 就將滑鼠移到那筆資料, 點一下 !! 材積有*者, 表示經過轉換 !"
                Me.LblExp1.Text = "2. 如果這些資料都不是你想要改的資料, 可點選上面的按紐去找 !!!!"
                Me.LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
            End If
            If Para2 = "IN" Then
                Me.LblExp0.Text = "1. 你要在那一筆資料後面插一項, 就將滑鼠移到那筆資料, 點一下 !!!!"
                Me.LblExp1.Text = "2. 如果這些資料都不是你想要插的資料, 可點選上面的按紐去找 !!!!"
                Me.LblExp2.Text = "3. 如要結束資料, 請點右邊 [結束] 按紐, !!"
            End If
            If Para2 = "DL" Then
                Me.LblExp0.Text = "1. 你要刪除那一筆資料, 就將滑鼠移到那筆資料, 點一下 !!!!"
                Me.LblExp1.Text = "2. 如果這些資料都不是你想要刪的資料, 可點選上面的按紐去找 !!!!"
                Me.LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
            End If
        End If

        ' An FRTCAC of "2" labels the total volume TTMEA as CBM, and any other value labels it as
        ' CFT. Only the unit text changes; the number is shown as held.
        If ExpTableStru.FRTCAC = "2" Then
            Me.LblExp3.Text = ">> 目前共: " & TTPKG & " 箱   總材積: " & TTMEA & " CBM  總毛重: " & TTGW & " KGS"
        Else
            Me.LblExp3.Text = ">> 目前共: " & TTPKG & " 箱   總材積: " & TTMEA & " CFT  總毛重: " & TTGW & " KGS"
        End If

        ' Cmd10 to Cmd12 form a top bar of three buttons, each 3200 units wide, at lefts 0, 3200
        ' and 6400, so the bar spans 9600 units like the bottom rows.
        For ii As Integer = 0 To 2 Step 1
            Me.Controls("Cmd1" & ii).Visible = True
            Me.Controls("Cmd1" & ii).Top = ScrRate * 700
            Me.Controls("Cmd1" & ii).Left = ScrRate2 * 0 + ScrRate2 * ii * 3200
            Me.Controls("Cmd1" & ii).Height = ScrRate * 500
            Me.Controls("Cmd1" & ii).Width = ScrRate2 * 3200
        Next
        Me.Cmd10.Text = "上一頁 "
        Me.Cmd11.Text = "下一頁 "
        ' In insert mode the third button inserts after a chosen serial number. In every other
        ' mode it searches by serial number.
        If Para2 = "IN" Then
            Me.Cmd12.Text = "在某一序號後面插一項"
        Else
            Me.Cmd12.Text = "輸某一序號搜尋 "
        End If

        '===================================================================================================================================
        ShowColum = 11
        Me.DGd1.Visible = True
        ' The 4050-unit height is split into 16 equal slices below: one for the header and one for
        ' each of the 15 page rows.
        Me.DGd1.Height = ScrRate * 4050
        Me.DGd1.Width = Me.Width - 20
        ' Depends on Cmd10 already having been placed by the loop above, so the grid starts just
        ' under the top button bar.
        Me.DGd1.Top = Me.Cmd10.Top + Me.Cmd10.Height
        Me.DGd1.Left = Me.Left + 20
        ' The 17 columns match the 17 values (Txt0 to Txt16) in each row array, which Rows.Add
        ' fills by position.
        Me.DGd1.ColumnCount = 17
        Me.DGd1.ColumnHeadersVisible = True
        Me.DGd1.AllowUserToAddRows = False
        Me.DGd1.AllowUserToDeleteRows = False
        Me.DGd1.ColumnHeadersHeight = Me.DGd1.Height / 16

        Me.DGd1.Columns(0).Name = "序號"
        Me.DGd1.Columns(1).Name = "何單出貨"
        ' Column 2 gets a customer serial header when CaseType is "RT" and an ordinal header
        ' otherwise. In both cases its values come from Txt2.
        If CaseType = "RT" Then
            Me.DGd1.Columns(2).Name = "客序號"
        Else
            Me.DGd1.Columns(2).Name = "第幾筆"
        End If
        Me.DGd1.Columns(3).Name = "箱"
        Me.DGd1.Columns(4).Name = "號"
        Me.DGd1.Columns(5).Name = "箱數"
        Me.DGd1.Columns(6).Name = "數量"
        Me.DGd1.Columns(7).Name = "淨重"
        Me.DGd1.Columns(8).Name = "毛重"
        Me.DGd1.Columns(9).Name = "材積"
        '============================================================



        Me.DGd1.Columns(10).Name = "原廠編號"
        Me.DGd1.Columns(11).Name = "品    名"
        ' Columns 12 to 16 get blank headers but still receive Txt12 to Txt16 from each row array.
        Me.DGd1.Columns(12).Name = ""
        Me.DGd1.Columns(13).Name = ""
        Me.DGd1.Columns(14).Name = ""
        Me.DGd1.Columns(15).Name = ""
        Me.DGd1.Columns(16).Name = ""

        ' Requery reloads Rs1 from the database. Index has to be set again afterwards before Seek
        ' can search on the ITMREC key.
        Rs1.Requery(ADODB.ExecuteOptionEnum.adOptionUnspecified)
        Rs1.Index = "ITMREC"
        ' A list with no items yet has no page to show, so it goes to add mode, as
        ' CallPiRcPkfileForCmd0Trn2 does.
        If Rs1.RecordCount = 0 Then
            MsgBox("此批裝箱單目前沒有任何一筆資料 !! 系統將直接進入添加模式 !!", MsgBoxStyle.OkOnly)
            Para = "PKAD"
            PiNbrChs()
            Exit Sub
        End If
        ' On the first display the page starts at the lowest ITMREC. Later calls reuse
        ' PageBeginItem, and if that key is gone, Seek with adSeekFirstEQ leaves EOF set and the
        ' page falls back to the first record.
        If BeginShow = "Y" Then
            Rs1.MoveFirst()
            PageBeginItem = Rs1.Fields("ITMREC").Value
            BeginShow = "N"
        Else
            Rs1.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)  '將記錄指標移至搜尋到的記錄地方
            If Not Rs1.EOF Then
                PageBeginItem = Rs1.Fields("ITMREC").Value
            Else
                Rs1.MoveFirst()
                PageBeginItem = Rs1.Fields("ITMREC").Value
            End If
        End If
        ' Each null field of the current record is overwritten and saved with Update:
        ' wide-character text fields get an empty string, and all other fields get 0. Only the
        ' record the cursor is on is changed, not the rest of the page.
        For ff As Integer = 0 To Rs1.Fields.Count - 1 Step 1
            If IsDBNull(Rs1.Fields(ff).Value) Then
                If Rs1.Fields(ff).Type = ADODB.DataTypeEnum.adVarWChar Then
                    Rs1.Fields(ff).Value = ""
                Else
                    Rs1.Fields(ff).Value = 0
                End If
                Rs1.Update()
            End If
        Next

        ' The recordset is requeried so the saved values are read back. Requery repositions the
        ' cursor, so Index and Seek are redone to return to the page start.
        Rs1.Requery(ExecuteOptionEnum.adOptionUnspecified)
        Rs1.Index = "ITMREC"
        Rs1.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)  '將記錄指標移至搜尋到的記錄地方
        ' If the start key is not found the cursor sits at EOF. MovePrevious then steps back to
        ' the last record, which is loaded with GG set to "0" instead of "1".
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        '=============================
        Dim a1 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text,
                                       Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' Each of the following 14 blocks advances one record and snapshots Txt0 to Txt16 after
        ' FieldValueAdd. Once the end is passed, MovePrevious returns to the last record, so every
        ' later MoveNext hits EOF again and the same record repeats with GG "0". For example, 3
        ' records read from the first give rows 1 to 3 as records 1 to 3, and rows 4 to 15 all as
        ' record 3.
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        '=============================
        Dim a2 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text,
                                       Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        '=============================
        Dim a3 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text,
                                       Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' From this block on, a short list may already be at its last record, so this and later
        ' rows can repeat it.
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        '=============================
        Dim a4 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text,
                                       Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        '=============================
        Dim a5 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text,
                                       Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        '=============================
        Dim a6 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text,
                                       Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        '=============================
        Dim a7 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text,
                                       Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        '=============================
        Dim a8 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text,
                                       Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        '=============================
        Dim a9 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text,
                                       Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        '=============================
        Dim a10 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text,
                                       Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        '=============================
        Dim a11 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text,
                                       Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        '=============================
        Dim a12 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text,
                                       Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        '=============================
        Dim a13 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text,
                                       Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        '=============================
        Dim a14 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text,
                                                  Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        '=============================
        Dim a15 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text,
                                                  Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' The 15th read closes the page. PageEndItem takes the ITMREC of the record the cursor
        ' ends on, so when fewer than 15 records remain it holds the last record's key.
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

        '=============================
        Dim DS() As Object = {a1, a2, a3, a4, a5, a6, a7, a8, a9, a10, a11, a12, a13, a14, a15}
        ' The 15 snapshots are added in reading order, so grid row i shows the i-th read counted
        ' from PageBeginItem.
        For Each a As String() In DS
            DGd1.Rows.Add(a)
        Next a

        ' Each of the 15 rows gets a sixteenth of the grid height, the same as the header, so the
        ' header and the rows together take about the full grid height. For example, with ScrRate
        ' 1 each slice is 4050 / 16, about 253 units.
        Dim rw As DataGridViewRow = Me.DGd1.Rows(0)
        rw.Height = Me.DGd1.Height / 16

        Dim rw1 As DataGridViewRow = Me.DGd1.Rows(1)
        rw1.Height = Me.DGd1.Height / 16

        Dim rw2 As DataGridViewRow = Me.DGd1.Rows(2)
        rw2.Height = Me.DGd1.Height / 16

        Dim rw3 As DataGridViewRow = Me.DGd1.Rows(3)
        rw3.Height = Me.DGd1.Height / 16

        Dim rw4 As DataGridViewRow = Me.DGd1.Rows(4)
        rw4.Height = Me.DGd1.Height / 16

        Dim rw5 As DataGridViewRow = Me.DGd1.Rows(5)
        rw5.Height = Me.DGd1.Height / 16

        Dim rw6 As DataGridViewRow = Me.DGd1.Rows(6)
        rw6.Height = Me.DGd1.Height / 16


        Dim rw7 As DataGridViewRow = Me.DGd1.Rows(7)
        rw7.Height = Me.DGd1.Height / 16

        Dim rw8 As DataGridViewRow = Me.DGd1.Rows(8)
        rw8.Height = Me.DGd1.Height / 16

        Dim rw9 As DataGridViewRow = Me.DGd1.Rows(9)
        rw9.Height = Me.DGd1.Height / 16
        '===================================================
        Dim rw10 As DataGridViewRow = Me.DGd1.Rows(10)
        rw10.Height = Me.DGd1.Height / 16

        Dim rw11 As DataGridViewRow = Me.DGd1.Rows(11)
        rw11.Height = Me.DGd1.Height / 16

        Dim rw12 As DataGridViewRow = Me.DGd1.Rows(12)
        rw12.Height = Me.DGd1.Height / 16

        Dim rw13 As DataGridViewRow = Me.DGd1.Rows(13)
        rw13.Height = Me.DGd1.Height / 16

        Dim rw14 As DataGridViewRow = Me.DGd1.Rows(14)
        rw14.Height = Me.DGd1.Height / 16

        ' Columns are sized to their widest cell only after the rows exist; sizing earlier would
        ' fit them to the headers alone.
        DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
        '=================================================================================================================================
        TxtR1Show = "PKAM"

        ' Cmd00 to Cmd06 sit in one row at 5700. Each is 9600 / 9, about 1067 units wide, at a
        ' left of ii × 1067. Cmd06 is three times as wide, so it runs from 6400 to 9600, matching
        ' the other bars.
        For ii As Integer = 0 To 6 Step 1
            Me.Controls("Cmd0" & ii).Visible = True
            Me.Controls("Cmd0" & ii).Top = ScrRate * 5700
            If ii = 6 Then
                Me.Controls("Cmd0" & ii).Left = ScrRate2 * ii * 9600 / 9
            Else
                Me.Controls("Cmd0" & ii).Left = ScrRate2 * ii * 9600 / 9
            End If
            Me.Controls("Cmd0" & ii).Height = ScrRate * 300
            If ii = 6 Then
                Me.Controls("Cmd0" & ii).Width = ScrRate2 * 9600 / 9 * 3
            Else
                Me.Controls("Cmd0" & ii).Width = ScrRate2 * 9600 / 9
            End If
        Next
        Me.Cmd00.Text = "新增模式"
        Me.Cmd01.Text = "修改模式"
        Me.Cmd02.Text = "刪除模式"
        Me.Cmd03.Text = "插項模式"
        Me.Cmd04.Text = "資料印表"
        Me.Cmd05.Text = "轉EXCEL"

        ' Cmd06 serves as a status caption for OperMode. Any code other than AM, AD, DL, IN or PR
        ' shows dashes.
        If OperMode = "AM" Then
            Me.Cmd06.Text = "目前操作: 修改模式"
        ElseIf OperMode = "AD" Then
            Me.Cmd06.Text = "目前操作: 新增模式"
        ElseIf OperMode = "DL" Then
            Me.Cmd06.Text = "目前操作: 刪除模式"
        ElseIf OperMode = "IN" Then
            Me.Cmd06.Text = "目前操作: 插項模式"
        ElseIf OperMode = "PR" Then
            Me.Cmd06.Text = "目前操作: 印表模式"
        Else
            Me.Cmd06.Text = "目前操作: ---"
        End If
        If ExpTableStru.Cmd0Trn = "1" Then

        End If
    End Sub
End Class
