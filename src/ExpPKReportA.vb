' Opens the PIRECORD Access table as ADO recordset Rs2 on its PINUMBER index and shows it fifteen
' records at a time in grid DGd1 so the user can pick one by clicking. CallPiQtRcdFile opens Rs2
' on either its own Jet connection Conn2 or the shared TempConn, depending on GoVer. On an empty
' table it shows a return button; otherwise it sets the paging fields and calls PiQtRcdShow.
' PiQtRcdShow lays out the controls, seeks to PageBeginItem, builds each row from the values
' FieldValueAdd leaves in Txt0–Txt16, and records PageEndItem. A click on a row copies its first
' cell into TxtNbr0 and branches on TxtR1Show, so TxtR1Show and the paging fields must be set
' before the grid is shown or clicked.
Partial Public Class ExpPkReport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Txt0 to Txt16 are a staging area for one record: after each FieldValueAdd call, PiQtRcdShow
    ''' copies their 17 texts into a row array, in this order.
    ''' </summary>
    Dim Txt0 As TextBox
    Dim Txt1 As TextBox
    Dim Txt2 As TextBox
    Dim Txt3 As TextBox
    Dim Txt4 As TextBox
    Dim Txt5 As TextBox
    Dim Txt6 As TextBox
    Dim Txt7 As TextBox
    Dim Txt8 As TextBox
    Dim Txt9 As TextBox
    Dim Txt10 As TextBox
    Dim Txt11 As TextBox
    Dim Txt12 As TextBox
    Dim Txt13 As TextBox
    Dim Txt14 As TextBox
    Dim Txt15 As TextBox
    Dim Txt16 As TextBox
    ''' <summary>
    ''' Reset to 0 just before PkAmItemSeek runs from a grid click.
    ''' </summary>
    Dim T1 As Integer
    ''' <summary>
    ''' PINUMBER of the first row on the current page; each redisplay seeks back to it unless
    ''' BeginShow is "Y".
    ''' </summary>
    Dim PageBeginItem As String
    ''' <summary>
    ''' PINUMBER of the fifteenth row, or of the last record when the table ends sooner.
    ''' </summary>
    Dim PageEndItem As String
    ''' <summary>
    ''' "Y" makes the next PiQtRcdShow start from the first record; PiQtRcdShow then sets it to "N"
    ''' so later calls reuse PageBeginItem.
    ''' </summary>
    Dim BeginShow As String
    ''' <summary>
    ''' Chooses what a click on a grid row does: "ODQTRCD", "PKAM" or "PKMEA".
    ''' </summary>
    Dim TxtR1Show As String
    Dim ShowColum As Double
    Public Sub CallPiQtRcdFile()
        ' Outside the LOCAL and AZURE modes, the form opens its own password-protected Jet
        ' connection Conn2, and it must close Conn2 itself when the table is empty.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            ' In this branch AdoPiRcFile runs every time. The other branch calls it only when the
            ' database file is missing.
            Call AdoPiRcFile()
            Mdb2 = OperDir & "PIRECORD.MDB;"
            SqlString2 = "PIRECORD"
            Conn2 = New ADODB.Connection
            Rs2 = New ADODB.Recordset
            Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & _
            Mdb2 & " Jet OLEDB:Database Password=" & PSWD & ";")
            Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs2.Index = "PINUMBER"
            ' A server-side cursor opened with adCmdTableDirect is what lets ADO use Rs2.Index and
            ' Rs2.Seek on PINUMBER later. A client cursor or a SQL query would make those calls
            ' fail.
            Rs2.Open(SqlString2, Conn2, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            ' RsOp2 is set to "Y" to record that Rs2 is now open.
            RsOp2 = "Y"
        Else
            TempMdb = OperDir & "PIRECORD.MDB"
            TempsqlStr = "PIRECORD"
            ' Dir returns an empty string when the file does not exist, so in that case
            ' AdoPiRcFile runs before the connection is used.
            If Trim(Dir(TempMdb)) = "" Then
                Call AdoPiRcFile()
            End If
            ' Here Rs2 opens on the shared TempConn, not on a connection of its own, so the
            ' empty-table path below closes only Rs2.
            Call CheckDbConnecting()
            Rs2 = New ADODB.Recordset
            Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs2.Index = "PINUMBER"
            Rs2.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp2 = "Y"
        End If
        ' MoveFirst on an empty recordset raises error 3021 (BOF or EOF) and jumps to L0. On a
        ' non-empty table control also falls into L0, with Err.Number 0, so the Else branch runs.
        On Error GoTo L0
        Rs2.MoveFirst()
L0:
        If Err.Number = 3021 Then
            Rs2.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn2.Close()
            End If
            ' Empty table: CmdEnd becomes a wide banner button telling the user the order record
            ' file has no data and to click it to go back. The grid is never shown.
            CmdEnd.Visible = True
            CmdEnd.Top = ScrRate * 1000
            CmdEnd.Left = ScrRate2 * 1000
            CmdEnd.Height = ScrRate * 800
            CmdEnd.Width = ScrRate2 * 7600
            CmdEnd.Text = "訂單記錄檔目前沒有任何一筆資料 !! 無法做 !!! 請點此一下返回 !!"
        Else
            ' "ODQTRCD" routes grid clicks to PiQtRcdSeek. BeginShow "Y" starts at the first
            ' record, and ShowOrNo01 "1" selects tutorial step 1.
            TxtR1Show = "ODQTRCD"
            Para2 = "ODQTRCD"
            ShowColum = 6
            BeginShow = "Y"
            ShowOrNo01 = "1"
            Call PiQtRcdShow()
        End If
    End Sub
    ''' <summary>
    ''' Fills DGd1 with one page of fifteen records starting at PageBeginItem. Rs2 must already be
    ''' open and non-empty, because MoveFirst and the field reads here have no error handling.
    ''' </summary>
    Public Sub PiQtRcdShow()
        Call ControlHide()
        DGd1.Rows.Clear()
        ' Vertical sizes are scaled by ScrRate and horizontal ones by ScrRate2. For example, with
        ' both at 1 the form is 9600 wide and 7200 high.
        Me.Top = 0
        Me.Left = ScrRate2 * 50
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600
        CmdReturn0.Visible = True
        CmdReturn0.Top = ScrRate * 6000
        CmdReturn0.Left = ScrRate2 * 8500
        CmdReturn0.Height = ScrRate * 500
        CmdReturn0.Width = ScrRate2 * 1100
        CmdReturn0.Text = "結束"
        ' LblExp0 to LblExp2 stack 300 units apart: their tops are ScrRate times 6000, 6300 and
        ' 6600.
        For I As Integer = 0 To 2 Step 1
            Me.Controls("LblExp" & I).Visible = True
            Me.Controls("LblExp" & I).Top = ScrRate * 6000 + ScrRate * 300 * I
            Me.Controls("LblExp" & I).Left = ScrRate2 * 500
            Me.Controls("LblExp" & I).Height = ScrRate * 300
            Me.Controls("LblExp" & I).Width = ScrRate2 * 8500
        Next I
        ' Only Para values "PKAD" and "PKAM" set the help text; any other value leaves the labels'
        ' previous text in place.
        If Para = "PKAD" Then
            LblExp0.Text = "1. 你要添加那一份裝箱單資料, 就將滑鼠移到那筆 P/I, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要改的裝箱單, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If
        If Para = "PKAM" Then
            LblExp0.Text = "1. 你要修改那一份裝箱單, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要改的裝箱單, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If
        ' Cmd10 to Cmd12 sit side by side, each 3200 wide, at lefts 0, 3200 and 6400 (times
        ' ScrRate2).
        For X As Integer = 0 To 2 Step 1
            Me.Controls("Cmd1" & X).Visible = True
            Me.Controls("Cmd1" & X).Top = ScrRate * 700
            Me.Controls("Cmd1" & X).Left = ScrRate2 * 0 + ScrRate2 * X * 3200
            Me.Controls("Cmd1" & X).Height = ScrRate * 500
            Me.Controls("Cmd1" & X).Width = ScrRate2 * 3200
        Next X
        Cmd10.Text = "上一頁 "
        Cmd11.Text = "下一頁 "
        Cmd12.Text = "輸某一訂單編號搜尋 "
        DGd1.Visible = True
        DGd1.Height = ScrRate * 4050
        DGd1.Width = Me.Width - 20
        DGd1.Top = Cmd10.Top + Cmd10.Height
        DGd1.Left = Me.Left + 20
        ' There are 17 columns to match the 17 values in each row array, but only columns 0 to 13
        ' get header names here.
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False
        ' The header and the fifteen rows each take one sixteenth of the grid height, so one page
        ' fills the grid exactly.
        DGd1.ColumnHeadersHeight = DGd1.Height / 16
        DGd1.Columns(0).Name = "訂單編號"
        DGd1.Columns(1).Name = "客戶訂單號"
        DGd1.Columns(2).Name = "發文日期"
        DGd1.Columns(3).Name = "客戶簡名"
        DGd1.Columns(4).Name = "國家代碼"
        DGd1.Columns(5).Name = "交貨條件"
        DGd1.Columns(6).Name = "幣別"
        DGd1.Columns(7).Name = "匯率"
        DGd1.Columns(8).Name = "利計"
        DGd1.Columns(9).Name = "小數"
        DGd1.Columns(10).Name = "下單"
        DGd1.Columns(11).Name = "客戶全名"
        DGd1.Columns(12).Name = "地址"
        DGd1.Columns(13).Name = "城市國家"
        ' The first display starts at the first record. Later displays seek PageBeginItem and fall
        ' back to the first record when no record with that PINUMBER exists any longer.
        If BeginShow = "Y" Then
            Rs2.MoveFirst()
            PageBeginItem = Rs2.Fields("PINUMBER").Value
            BeginShow = "N"
        Else
            Rs2.Seek(PageBeginItem, ADODB.SeekEnum.adSeekFirstEQ)
            If Not Rs2.EOF Then
                PageBeginItem = Rs2.Fields("PINUMBER").Value
            Else
                Rs2.MoveFirst()
                PageBeginItem = Rs2.Fields("PINUMBER").Value
            End If
        End If
        ' Requery refreshes Rs2 from the table, and the index is set again before the second Seek
        ' positions the cursor on the page's first record.
        Rs2.Requery()
        Rs2.Index = "PINUMBER"
        Rs2.Seek(PageBeginItem, ADODB.SeekEnum.adSeekFirstEQ)
        ' GG "1" tells FieldValueAdd it is on a real record. At EOF the cursor steps back to the
        ' last record and GG is "0". In a three-record table, rows 1–3 get GG "1". Every later
        ' step hits EOF again, moves back to record 3, and gets GG "0".
        If Not Rs2.EOF Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        ' A row is a snapshot of Txt0–Txt16, taken before the next FieldValueAdd call overwrites
        ' those boxes.
        Dim XX1() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, _
                              Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, _
                              Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim XX2() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, _
                             Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, _
                             Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim XX3() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, _
                              Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, _
                              Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim XX4() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, _
                             Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, _
                             Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim XX5() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, _
                             Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, _
                             Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim XX6() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, _
                            Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, _
                            Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim XX7() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, _
                           Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, _
                           Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim XX8() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, _
                         Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, _
                         Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim XX9() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, _
                       Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, _
                       Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim XX10() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, _
                  Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, _
                  Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim XX11() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, _
                 Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, _
                 Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim XX12() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, _
                      Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, _
                      Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim XX13() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, _
                     Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, _
                     Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim XX14() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, _
                    Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, _
                    Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim XX15() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, _
                    Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, _
                    Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' The fifteenth step also saves PageEndItem. When the table has run out, that is the last
        ' record's PINUMBER, read after stepping back from EOF.
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            Call FieldValueAdd()
            PageEndItem = Rs2.Fields("PINUMBER").Value
        Else
            Rs2.MovePrevious()
            PageEndItem = Rs2.Fields("PINUMBER").Value
            GG = "0"
            Call FieldValueAdd()
        End If
        ' Exactly fifteen arrays are added, so rows 0 to 14 always exist for the height loop
        ' below, whatever the table size.
        Dim TmpItem() As Object = {XX1, XX2, XX3, XX4, XX5, XX6, XX7, XX8, XX9, XX10, XX11, XX12, XX13, XX14, XX15}
        Dim TmpLine As String()
        For Each TmpLine In TmpItem
            DGd1.Rows.Add(TmpLine)
        Next
        ' Each row gets a height of DGd1.Height / 16. For example, a 4050-high grid gives 253.125,
        ' which is stored as 253 because row height is an integer.
        Dim RowA0 As DataGridViewRow = DGd1.Rows(0)
        RowA0.Height = DGd1.Height / 16
        Dim RowA1 As DataGridViewRow = DGd1.Rows(1)
        RowA1.Height = DGd1.Height / 16
        Dim RowA2 As DataGridViewRow = DGd1.Rows(2)
        RowA2.Height = DGd1.Height / 16
        Dim RowA3 As DataGridViewRow = DGd1.Rows(3)
        RowA3.Height = DGd1.Height / 16
        Dim RowA4 As DataGridViewRow = DGd1.Rows(4)
        RowA4.Height = DGd1.Height / 16
        Dim RowA5 As DataGridViewRow = DGd1.Rows(5)
        RowA5.Height = DGd1.Height / 16
        Dim RowA6 As DataGridViewRow = DGd1.Rows(6)
        RowA6.Height = DGd1.Height / 16
        Dim RowA7 As DataGridViewRow = DGd1.Rows(7)
        RowA7.Height = DGd1.Height / 16
        Dim RowA8 As DataGridViewRow = DGd1.Rows(8)
        RowA8.Height = DGd1.Height / 16
        Dim RowA9 As DataGridViewRow = DGd1.Rows(9)
        RowA9.Height = DGd1.Height / 16
        Dim RowA10 As DataGridViewRow = DGd1.Rows(10)
        RowA10.Height = DGd1.Height / 16
        Dim RowA11 As DataGridViewRow = DGd1.Rows(11)
        RowA11.Height = DGd1.Height / 16
        Dim RowA12 As DataGridViewRow = DGd1.Rows(12)
        RowA12.Height = DGd1.Height / 16
        Dim RowA13 As DataGridViewRow = DGd1.Rows(13)
        RowA13.Height = DGd1.Height / 16
        Dim RowA14 As DataGridViewRow = DGd1.Rows(14)
        RowA14.Height = DGd1.Height / 16
        ' Columns are resized only after all rows are in, so the widths fit the longest cell of
        ' the page.
        DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
        ' Tutorial mode runs when TutorStatus is "Y" or "X". ShowOrNo01 picks which step's caption
        ' to show and what Timer1 flashes.
        If TutorStatus = "Y" Or TutorStatus = "X" Then
            ' Step 1 turns Cmd12 red and starts Timer1 every 300 ms, with FlashObj naming
            ' "PiQtRcdShow" and TextFlash reset to "0" for the timer handler.
            If ShowOrNo01 = "1" Then
                LblExp20.Visible = True
                LblExp20.BorderStyle = BorderStyle.FixedSingle
                LblExp20.Top = Me.Top + ScrRate * 100
                LblExp20.Left = Me.Left + ScrRate2 * 100
                LblExp20.Height = ScrRate * 400
                LblExp20.Text = "步驟 1 : 將滑鼠移動到 [輸某一訂單編號搜尋] 點一下 ! [此部驟現在遊系統來做 !!" & vbCrLf & _
                                "         你看著就好 !!!!"
                Cmd12.ForeColor = Color.Red
                Cmd12.Text = Cmd12.Text
                FlashObj = "PiQtRcdShow"
                TextFlash.Text = "0"
                Timer1.Enabled = True
                Timer1.Interval = 300
                Timer1.Start()
            End If
            ' Step 3 moves the caption right and starts Timer1 at 500 ms with FlashObj
            ' "DGD1GOTFOCUS", pointing the user at the grid rows.
            If ShowOrNo01 = "2" Then
                LblExp20.Visible = True
                LblExp20.BorderStyle = BorderStyle.FixedSingle
                LblExp20.Top = Me.Top + ScrRate * 100
                LblExp20.Left = Me.Left + ScrRate2 * 4500
                LblExp20.Height = ScrRate * 400
                LblExp20.Text = "步驟 3 : 將滑鼠移動到 你要找的那張 P/I 或報價單處,  點一下 !" & vbCrLf & " "
                FlashObj = "DGD1GOTFOCUS"
                TextFlash.Text = "0"
                Timer1.Enabled = True
                Timer1.Interval = 500
                Timer1.Start()
            End If
        End If
    End Sub
    Private Sub DGd1_GotFocusold(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' Reads the first cell of the clicked row (the order number column) into TxtNbr0. A blank
    ''' value does nothing. The grid is cleared before the follow-up search, so that search shows
    ''' its own data in an empty grid.
    ''' </summary>
    Private Sub DGd1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DGd1.MouseClick
        If TxtR1Show = "ODQTRCD" Then
            TxtNbr0.Text = DGd1(0, DGd1.CurrentRow.Index).Value
            If Trim(TxtNbr0.Text) <> "" Then
                DGd1.Rows.Clear()
                Call PiQtRcdSeek()
            End If
        ElseIf TxtR1Show = "PKAM" Then
            TxtNbr0.Text = DGd1(0, DGd1.CurrentRow.Index).Value
            If Trim(TxtNbr0.Text) <> "" Then
                DGd1.Rows.Clear()
                T1 = 0
                Call PkAmItemSeek()
            End If
        ElseIf TxtR1Show = "PKMEA" Then
            TxtNbr0.Text = DGd1(0, DGd1.CurrentRow.Index).Value
            If Trim(TxtNbr0.Text) <> "" Then
                DGd1.Rows.Clear()
            End If
        End If
    End Sub

End Class
