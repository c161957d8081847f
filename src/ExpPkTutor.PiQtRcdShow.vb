' Opens the PIRECORD table of PIRECORD.MDB as an updatable recordset indexed on PINUMBER, and
' shows fifteen of its records as one page in the DGd1 grid. The grid sits under three buttons,
' Cmd10 to Cmd12, with three help labels beneath it. CallPiQtRcdFile opens Rs2 either on its own
' Jet connection Conn2 or on the shared TempConn. If the table is empty it turns CmdEnd into a
' message button; otherwise it calls PiQtRcdShow. PiQtRcdShow seeks PageBeginItem and steps
' forward with MoveNext, calling FieldValueAdd for each record and copying Txt0 to Txt16 into one
' grid row, and it stores the fifteenth key in PageEndItem. A grid click reads the clicked order
' number into TxtNbr0 and, depending on TxtR1Show, passes control to PiQtRcdSeek or PkAmItemSeek.
Imports ADODB
Imports Microsoft.VisualBasic.PowerPacks
Imports Microsoft.Office.Interop
Partial Public Class ExpPkTutor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' After each FieldValueAdd call, the Text of these seventeen boxes is copied, in this order,
    ''' into one grid row; this matches DGd1.ColumnCount = 17.
    ''' </summary>
    Dim Txt0, Txt1, Txt2, Txt3, Txt4, Txt5, Txt6, Txt7, Txt8, Txt9, Txt10, Txt11, Txt12, Txt13, Txt14, Txt15, Txt16 As TextBox
    ''' <summary>
    ''' PINUMBER of the fifteenth row shown, or of the table's last record when the page runs past
    ''' the end.
    ''' </summary>
    Dim PageEndItem As String
    Dim ShowColum As Double

    Public Sub CallPiQtRcdFile()
        ' Unless GoVer is LOCAL or AZURE, a private connection Conn2 is opened with PSWD.
        ' Otherwise the shared TempConn from CheckDbConnecting is used and Conn2 is left alone,
        ' which is why the cleanup below tests GoVer again before closing Conn2.
        If Trim(GoVer) <> "LOCAL" And Trim(GoVer) <> "AZURE" Then
            ' In this branch AdoPiRcFile runs every time; in the other branch it runs only when
            ' the MDB file is missing.
            AdoPiRcFile()
            Mdb2 = OperDir & "PIRECORD.MDB;"
            SqlString2 = "PIRECORD"
            Conn2 = New ADODB.Connection
            Rs2 = New ADODB.Recordset
            ' Mdb2 already ends in ";", so the concatenation yields "Data Source=...PIRECORD.MDB;
            ' Jet OLEDB:Database Password=...;".
            Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 & " Jet OLEDB:Database Password=" & PSWD & ";")
            Rs2.CursorLocation = CursorLocationEnum.adUseServer
            ' Seek needs both the index and a server-side cursor on a table opened with
            ' adCmdTableDirect. The open arguments 1 and 3 are adOpenKeyset and adLockOptimistic.
            Rs2.Index = "PINUMBER"
            Rs2.Open(SqlString2, Conn2, 1, 3, CommandTypeEnum.adCmdTableDirect)
            ' RsOp2 = "Y" marks Rs2 as open, for other code that shares it.
            RsOp2 = "Y"
        Else
            TempMdb = OperDir & "PIRECORD.MDB"
            TempsqlStr = "PIRECORD"
            ' Dir returns "" when the file does not exist, so the database is only prepared
            ' through AdoPiRcFile when it is absent.
            If Trim(Dir(TempMdb)) = "" Then
                AdoPiRcFile()
            End If
            CheckDbConnecting()
            Rs2 = New ADODB.Recordset
            Rs2.CursorLocation = CursorLocationEnum.adUseServer
            Rs2.Index = "PINUMBER"
            Rs2.Open(TempsqlStr, TempConn, 1, 3, CommandTypeEnum.adCmdTableDirect)
            RsOp2 = "Y"
        End If

        ' TxtR1Show = "ODQTRCD" selects the branch of DGd1_MouseClick that calls PiQtRcdSeek.
        TxtR1Show = "ODQTRCD"
        Para2 = "ODQTRCD"
        ShowColum = 6
        ' BeginShow = "Y" makes PiQtRcdShow start at the first record; PiQtRcdShow resets it to
        ' "N" so that later calls resume from PageBeginItem.
        BeginShow = "Y"
        ' On an empty table MoveFirst raises ADO error 3021 (no current record) and jumps to L0.
        ' On success control simply falls through to L0 with Err.Number still 0, so the test below
        ' picks the display branch.
        On Error GoTo L0
        Rs2.MoveFirst()
L0:
        ' Empty table: Rs2 is closed, and Conn2 is closed only if this routine opened it. CmdEnd
        ' is then sized and shown as a clickable notice that there is nothing to list.
        If Err.Number = 3021 Then
            Rs2.Close()
            If Trim(GoVer) <> "LOCAL" And Trim(GoVer) <> "AZURE" Then
                Conn2.Close()
            End If
            CmdEnd.Visible = True
            CmdEnd.Top = ScrRate * 1000
            CmdEnd.Left = ScrRate2 * 1000
            CmdEnd.Height = ScrRate * 800
            CmdEnd.Width = ScrRate2 * 7600
            CmdEnd.Text = "訂單記錄檔目前沒有任何一筆資料 !! 無法做 !!! 請點此一下返回 !!"
        Else
            ' ShowOrNo01 = "1" selects tutorial step 1 in PiQtRcdShow.
            ShowOrNo01 = "1"
            PiQtRcdShow()
        End If
    End Sub

    Public Sub PiQtRcdShow()
        ControlHide()
        DGd1.Rows.Clear()

        ' Sizes are design units scaled by ScrRate (vertical) and ScrRate2 (horizontal); for
        ' example, with ScrRate 0.1 the form becomes 720 high.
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
        ' Stacks LblExp0 to LblExp2 300 units apart, so with I = 2 the top is ScrRate * 6600.
        For I As Integer = 0 To 2
            Me.Controls("LblExp" & I).Visible = True
            Me.Controls("LblExp" & I).Top = ScrRate * 6000 + ScrRate * 300 * I
            Me.Controls("LblExp" & I).Left = ScrRate2 * 500
            Me.Controls("LblExp" & I).Height = ScrRate * 300
            Me.Controls("LblExp" & I).Width = ScrRate2 * 8500
        Next

        ' Para picks the help wording for adding (PKAD) or amending (PKAM) a packing list; any
        ' other value leaves the label texts as they were.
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

        ' Places Cmd10 to Cmd12 side by side, each 3200 wide; for I = 1 the left edge is ScrRate2
        ' * 3200.
        For I As Integer = 0 To 2
            Me.Controls("Cmd1" & I).Visible = True
            Me.Controls("Cmd1" & I).Top = ScrRate * 700
            Me.Controls("Cmd1" & I).Left = ScrRate2 * 0 + ScrRate2 * I * 3200
            Me.Controls("Cmd1" & I).Height = ScrRate * 500
            Me.Controls("Cmd1" & I).Width = ScrRate2 * 3200
        Next

        Cmd10.Text = "上一頁 "
        Cmd11.Text = "下一頁 "
        Cmd12.Text = "輸某一訂單編號搜尋 "

        DGd1.Visible = True
        DGd1.Height = ScrRate * 4050
        DGd1.Width = Me.Width - 20
        ' Puts the grid directly below the button row.
        DGd1.Top = Cmd10.Top + Cmd10.Height
        DGd1.Left = Me.Left + 20
        ' Seventeen columns take the seventeen values of each row; only columns 0 to 13 get header
        ' names.
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True

        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False
        ' The header and each of the 15 rows get Height / 16, so together they fill the grid. With
        ' ScrRate 0.1 that is 405 / 16 = 25.3125, which rounds to 25 when assigned.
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
        ' The first display starts at the first record. Later displays seek the stored
        ' PageBeginItem and fall back to the first record if the seek ends at EOF.
        If BeginShow = "Y" Then
            Rs2.MoveFirst()
            PageBeginItem = Rs2.Fields!PINUMBER.Value
            BeginShow = "N"
        Else
            Rs2.Seek(PageBeginItem)
            If Not Rs2.EOF Then
                PageBeginItem = Rs2.Fields!PINUMBER.Value
            Else
                Rs2.MoveFirst()
                PageBeginItem = Rs2.Fields!PINUMBER.Value
            End If
        End If
        ' After Requery the index is set again and the start key is sought again, so the rows are
        ' read from refreshed data.
        Rs2.Requery()
        Rs2.Index = "PINUMBER"
        Rs2.Seek(PageBeginItem)
        ' GG = "1" marks a real record. At EOF the cursor steps back to the last record and GG =
        ' "0" is passed to FieldValueAdd.
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            ' MovePrevious from EOF lands on the last record, so the page never reads past the end
            ' of the table.
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        ' Strings are copied out now, because the next FieldValueAdd call follows before the grid
        ' is filled.
        Dim DTRow0 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' Each block below repeats the same move-and-read step. Once EOF is hit, every later
        ' MoveNext reaches EOF again and steps back to the same last record. For example, with 10
        ' records starting at the first one, rows 0 to 9 use GG "1" and rows 10 to 14 all come
        ' from record 10 with GG "0".
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()

        End If
        Dim DTRow1 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim DTRow2 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim DTRow3 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim DTRow4 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()

        End If
        Dim DTRow5 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim DTRow6 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()

        End If
        Dim DTRow7 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim DTRow8 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim DTRow9 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim DTRow10 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim DTRow11 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim DTRow12 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim DTRow13 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        ' The fifteenth read also stores its key in PageEndItem. In the EOF case the key is read
        ' after MovePrevious, so it is the last record's key.
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
            PageEndItem = Rs2.Fields!PINUMBER.Value
        Else
            Rs2.MovePrevious()
            PageEndItem = Rs2.Fields!PINUMBER.Value
            GG = "0"
            FieldValueAdd()
        End If
        Dim DTRow14 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' Each String() is passed to Rows.Add as the row's cell values, giving rows 0 to 14 in
        ' recordset order.
        Dim AllItemSS() As Object = {DTRow0, DTRow1, DTRow2, DTRow3, DTRow4, DTRow5, DTRow6, DTRow7, DTRow8, DTRow9, DTRow10, DTRow11, DTRow12, DTRow13, DTRow14}
        Dim row As String()
        For Each row In AllItemSS
            DGd1.Rows.Add(row)
        Next

        ' Row heights are set only after all fifteen rows exist, because DGd1.Rows(14) must be
        ' present.
        Dim currow0 As DataGridViewRow = DGd1.Rows(0)
        currow0.Height = DGd1.Height / 16
        Dim currow1 As DataGridViewRow = DGd1.Rows(1)
        currow1.Height = DGd1.Height / 16
        Dim currow2 As DataGridViewRow = DGd1.Rows(2)
        currow2.Height = DGd1.Height / 16
        Dim currow3 As DataGridViewRow = DGd1.Rows(3)
        currow3.Height = DGd1.Height / 16
        Dim currow4 As DataGridViewRow = DGd1.Rows(4)
        currow4.Height = DGd1.Height / 16
        Dim currow5 As DataGridViewRow = DGd1.Rows(5)
        currow5.Height = DGd1.Height / 16
        Dim currow6 As DataGridViewRow = DGd1.Rows(6)
        currow6.Height = DGd1.Height / 16
        Dim currow7 As DataGridViewRow = DGd1.Rows(7)
        currow7.Height = DGd1.Height / 16
        Dim currow8 As DataGridViewRow = DGd1.Rows(8)
        currow8.Height = DGd1.Height / 16
        Dim currow9 As DataGridViewRow = DGd1.Rows(9)
        currow9.Height = DGd1.Height / 16
        Dim currow10 As DataGridViewRow = DGd1.Rows(10)
        currow10.Height = DGd1.Height / 16
        Dim currow11 As DataGridViewRow = DGd1.Rows(11)
        currow11.Height = DGd1.Height / 16
        Dim currow12 As DataGridViewRow = DGd1.Rows(12)
        currow12.Height = DGd1.Height / 16
        Dim currow13 As DataGridViewRow = DGd1.Rows(13)
        currow13.Height = DGd1.Height / 16
        Dim currow14 As DataGridViewRow = DGd1.Rows(14)
        currow14.Height = DGd1.Height / 16
        ' Widens every column to fit its header and cell contents.
        DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
        ' In tutorial mode (TutorStatus Y or X), ShowOrNo01 chooses the step text. In each case
        ' FlashObj is set to name the target, TextFlash is reset to "0", and Timer1 is started
        ' ticking every 200 ms.
        If TutorStatus = "Y" Or TutorStatus = "X" Then
            If ShowOrNo01 = "1" Then
                LblExp20.Visible = True
                LblExp20.BorderStyle = BorderStyle.FixedSingle
                LblExp20.Top = Me.Top + ScrRate * 100
                LblExp20.Left = Me.Left + ScrRate2 * 4500
                LblExp20.Height = ScrRate * 400
                LblExp20.Text = "步驟 1 : 將滑鼠移動到 [輸某一訂單編號搜尋] 點一下 !" & vbCrLf & " "
                Cmd12.Text = Cmd12.Text

                FlashObj = "PiQtRcdShow"
                TextFlash.Text = "0"
                Timer1.Enabled = True
                Timer1.Interval = 200
                Timer1.Start()
            End If
            ' ShowOrNo01 = "2" shows step 3 and names DGD1GOTFOCUS in FlashObj instead of
            ' PiQtRcdShow.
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
                Timer1.Interval = 200
                Timer1.Start()
            End If
        End If
    End Sub

    Private Sub DGd1_GotFocusOLD(sender As Object, e As EventArgs)

    End Sub
    ''' <summary>
    ''' Takes column 0 (the order number) of the current row into TxtNbr0. If the value is blank the
    ''' grid is left untouched; otherwise the grid is cleared and the next screen is chosen from
    ''' TxtR1Show.
    ''' </summary>
    Private Sub DGd1_MouseClick(sender As Object, e As MouseEventArgs) Handles DGd1.MouseClick
        If TxtR1Show = "ODQTRCD" Then
            TxtNbr0.Text = DGd1.Item(0, DGd1.CurrentRow.Index).Value
            If Trim(TxtNbr0.Text) <> "" Then
                DGd1.Rows.Clear()
                PiQtRcdSeek()
            End If
        ElseIf TxtR1Show = "PKAM" Then
            TxtNbr0.Text = DGd1.Item(0, DGd1.CurrentRow.Index).Value
            If Trim(TxtNbr0.Text) <> "" Then
                DGd1.Rows.Clear()
                T1 = 0
                PkAmItemSeek()
            End If
        ElseIf TxtR1Show = "PKMEA" Then
            TxtNbr0.Text = DGd1.Item(0, DGd1.CurrentRow.Index).Value
            If Trim(TxtNbr0.Text) <> "" Then
                DGd1.Rows.Clear()
            End If
        End If
    End Sub


End Class
