' Pages through the PINUMBER-indexed PIRECORD table into the DGd1 grid, fifteen rows at a time,
' and opens the two Jet databases that hold PIRECORD and CMBRCRD. PiQtRcdShow needs Rs2 to be open
' the way CmbRcChoose opens it: server-side, table-direct, with the PINUMBER index, because the
' ADO Seek calls depend on that. Between calls the page position is kept in the form fields
' BeginShow, PageBeginItem and PageEndItem. Each grid row is a snapshot of the Txt0–Txt16 box
' texts taken after a FieldValueAdd call.
Imports ADOX
Imports JRO
Partial Public Class ExpAcntToExcel
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Rebuilds the screen as one page of 15 records from Rs2, starting at PageBeginItem. The
    ''' paging and search buttons sit above the grid, and the help labels and return button sit
    ''' below it. Every position and size is a base unit times ScrRate (vertical) or ScrRate2
    ''' (horizontal). For example, with both set to 1 the buttons sit at top 700 and the grid starts
    ''' at 700 + 500 = 1200.
    ''' </summary>
    Public Sub PiQtRcdShow()

        ControlHide()
        ' Clearing the rows first stops the fifteen Rows.Add calls below from appending to the
        ' previous page. The row-height code near the end indexes rows 0 to 14 and assumes these
        ' are the only rows.
        DGd1.Rows.Clear()

        CmdReturn(0).Visible = True
        CmdReturn(0).Top = ProSinMdl01.ScrRate * 6000
        CmdReturn(0).Left = ProSinMdl01.ScrRate2 * 8500
        CmdReturn(0).Height = ProSinMdl01.ScrRate * 500
        CmdReturn(0).Width = ProSinMdl01.ScrRate2 * 1100
        CmdReturn(0).Text = "結束"

        ' The three labels stack 300 units apart and are each 300 high, so they cover 6000 to 6900
        ' (scaled). They run beside the return button, which shares the top of 6000.
        For I = 0 To 2
            LblExp(I).Visible = True
            LblExp(I).Top = ProSinMdl01.ScrRate * 6000 + ProSinMdl01.ScrRate * 300 * I
            LblExp(I).Left = ProSinMdl01.ScrRate2 * 500
            LblExp(I).Height = ProSinMdl01.ScrRate * 300
            LblExp(I).Width = ProSinMdl01.ScrRate2 * 7500
        Next
        ' Only the first label differs between the "CAC" and "PAY" modes. For any other PRTFORM
        ' value the labels keep whatever text they already had.
        If ExpTableStru.PRTFORM = "CAC" Then
            LblExp(0).Text = "1. 你要計算那一批貨的貨款, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp(1).Text = "2. 如果這些資料都不是你想要的訂單, 可點選上面的按紐去找 !!!!"
            LblExp(2).Text = "3. 如要結束, 請點右邊 [結束] 按紐, !!"
        End If
        If ExpTableStru.PRTFORM = "PAY" Then
            LblExp(0).Text = "1. 你要入那一批貨的貨款, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp(1).Text = "2. 如果這些資料都不是你想要的訂單, 可點選上面的按紐去找 !!!!"
            LblExp(2).Text = "3. 如要結束, 請點右邊 [結束] 按紐, !!"
        End If
        ' Each button is 3200 wide and placed at I*3200, so the three butt edge to edge at 0, 3200
        ' and 6400 (scaled) with no gap.
        For I = 0 To 2
            Cmd1(I).Visible = True
            Cmd1(I).Top = ProSinMdl01.ScrRate * 700
            Cmd1(I).Left = ProSinMdl01.ScrRate2 * 0 + ProSinMdl01.ScrRate2 * I * 3200
            Cmd1(I).Height = ProSinMdl01.ScrRate * 500
            Cmd1(I).Width = ProSinMdl01.ScrRate2 * 3200
        Next
        Cmd1(0).Text = "上一頁 "
        Cmd1(1).Text = "下一頁 "
        Cmd1(2).Text = "輸某一訂單編號搜尋 "

        DGd1.Visible = True
        DGd1.Height = ProSinMdl01.ScrRate * 4050
        DGd1.Width = Me.Width - 20
        ' The grid starts exactly where the button row ends.
        DGd1.Top = Cmd1(0).Top + Cmd1(0).Height
        DGd1.Left = Me.Left + 20

        'First, we add columns (ALWAYS BEFORE the rows!!!)
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False
        ' The header height and each row height are both Height/16, so the header plus fifteen
        ' rows fill the grid. With ScrRate 1 that is 4050/16 = 253.125, stored as 253.
        DGd1.ColumnHeadersHeight = DGd1.Height / 16

        ' Only columns 0–13 get names. The 17 columns set above match the 17 Txt values in each
        ' row array, so columns 14–16 show data under blank headers.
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

        ' When BeginShow is "Y", the page starts at the first record in key order, and the flag is
        ' cleared so later calls resume from PageBeginItem. Otherwise the saved key is looked up.
        ' If that key no longer exists, Seek leaves EOF true and the page falls back to the first
        ' record.
        If BeginShow = "Y" Then
            ProSinMdl01.Rs2.MoveFirst()
            PageBeginItem = ProSinMdl01.Rs2.Fields("PINUMBER").Value
            BeginShow = "N"
        Else
            ProSinMdl01.Rs2.Seek(PageBeginItem, ADODB.SeekEnum.adSeekFirstEQ)
            If ProSinMdl01.Rs2.EOF = False Then
                PageBeginItem = ProSinMdl01.Rs2.Fields("PINUMBER").Value
            Else
                ProSinMdl01.Rs2.MoveFirst()
                PageBeginItem = ProSinMdl01.Rs2.Fields("PINUMBER").Value
            End If
        End If
        ' Requery re-reads the table and drops the cursor position found above, so the index is
        ' set again and the key is sought once more. The first lookup only settles on a key that
        ' is known to exist.
        ProSinMdl01.Rs2.Requery()
        ProSinMdl01.Rs2.Index = "PINUMBER"
        ProSinMdl01.Rs2.Seek(PageBeginItem, ADODB.SeekEnum.adSeekFirstEQ)
        ' If this Seek misses, MovePrevious steps back from EOF onto the last record. In that case
        ' GG is set to "0" instead of "1" before FieldValueAdd runs.
        If ProSinMdl01.Rs2.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            ProSinMdl01.Rs2.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If

        ' Each snapshot copies the 17 Txt box texts as they stand after the preceding
        ' FieldValueAdd call, so s11 holds the record found at PageBeginItem. Each later block
        ' advances one record and snapshots again. Once the table runs out, MovePrevious keeps the
        ' cursor on the last record, so the remaining rows repeat that record, loaded with GG set
        ' to "0".
        Dim s11 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ProSinMdl01.Rs2.MoveNext()
        If ProSinMdl01.Rs2.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            ProSinMdl01.Rs2.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If

        Dim s21 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ProSinMdl01.Rs2.MoveNext()
        If ProSinMdl01.Rs2.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            ProSinMdl01.Rs2.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If

        Dim s31 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ProSinMdl01.Rs2.MoveNext()
        If ProSinMdl01.Rs2.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            ProSinMdl01.Rs2.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim s41 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ProSinMdl01.Rs2.MoveNext()
        If ProSinMdl01.Rs2.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            ProSinMdl01.Rs2.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim s51 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ProSinMdl01.Rs2.MoveNext()
        If ProSinMdl01.Rs2.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            ProSinMdl01.Rs2.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim s61 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        ProSinMdl01.Rs2.MoveNext()
        If ProSinMdl01.Rs2.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            ProSinMdl01.Rs2.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim s71 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ProSinMdl01.Rs2.MoveNext()
        If ProSinMdl01.Rs2.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            ProSinMdl01.Rs2.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim s81 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ProSinMdl01.Rs2.MoveNext()
        If ProSinMdl01.Rs2.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            ProSinMdl01.Rs2.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim s91 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ProSinMdl01.Rs2.MoveNext()
        If ProSinMdl01.Rs2.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            ProSinMdl01.Rs2.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim s101 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ProSinMdl01.Rs2.MoveNext()
        If ProSinMdl01.Rs2.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            ProSinMdl01.Rs2.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If

        Dim s111 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ProSinMdl01.Rs2.MoveNext()
        If ProSinMdl01.Rs2.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            ProSinMdl01.Rs2.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim s121 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ProSinMdl01.Rs2.MoveNext()
        If ProSinMdl01.Rs2.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            ProSinMdl01.Rs2.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim s131 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ProSinMdl01.Rs2.MoveNext()
        If ProSinMdl01.Rs2.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            ProSinMdl01.Rs2.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim s141 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ProSinMdl01.Rs2.MoveNext()
        If ProSinMdl01.Rs2.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            ProSinMdl01.Rs2.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim s151 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' This is the sixteenth FieldValueAdd call, and its texts go into no row array.
        ' PageEndItem takes the key of that sixteenth record, one past the last row shown, or the
        ' last record's key once the table has ended. For example, keys 1–20 starting at 1 give
        ' rows 1–15 and PageEndItem 16.
        ProSinMdl01.Rs2.MoveNext()
        If ProSinMdl01.Rs2.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
            PageEndItem = ProSinMdl01.Rs2.Fields("PINUMBER").Value
        Else
            ProSinMdl01.Rs2.MovePrevious()
            PageEndItem = ProSinMdl01.Rs2.Fields("PINUMBER").Value
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        ' m lists the fifteen snapshots in cursor order. Each becomes one grid row, with its 17
        ' values filling columns 0–16.
        Dim m As Object() = {s11, s21, s31, s41, s51, s61, s71, s81, s91, s101, s111, s121, s131, s141, s151}
        For Each n As String() In m
            DGd1.Rows.Add(n)
        Next
        ' Rows 0–14 exist here because exactly fifteen were added above.
        Dim row2 As DataGridViewRow = DGd1.Rows(0)
        row2.Height = DGd1.Height / 16
        row2 = DGd1.Rows(1)
        row2.Height = DGd1.Height / 16
        row2 = DGd1.Rows(2)
        row2.Height = DGd1.Height / 16
        row2 = DGd1.Rows(3)
        row2.Height = DGd1.Height / 16
        row2 = DGd1.Rows(4)
        row2.Height = DGd1.Height / 16
        row2 = DGd1.Rows(5)
        row2.Height = DGd1.Height / 16
        row2 = DGd1.Rows(6)
        row2.Height = DGd1.Height / 16
        row2 = DGd1.Rows(7)
        row2.Height = DGd1.Height / 16
        row2 = DGd1.Rows(8)
        row2.Height = DGd1.Height / 16
        row2 = DGd1.Rows(9)
        row2.Height = DGd1.Height / 16
        row2 = DGd1.Rows(10)
        row2.Height = DGd1.Height / 16
        row2 = DGd1.Rows(11)
        row2.Height = DGd1.Height / 16
        row2 = DGd1.Rows(12)
        row2.Height = DGd1.Height / 16
        row2 = DGd1.Rows(13)
        row2.Height = DGd1.Height / 16
        row2 = DGd1.Rows(14)
        row2.Height = DGd1.Height / 16
        ' Columns are sized after the rows are added, so each width fits the longest value on this
        ' page.
        DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

    End Sub
    ''' <summary>
    ''' Opens PIRECORD from OperDir into Conn2/Rs2 and CMBRCRD from PkDir into Conn27/Rs27, both
    ''' with the password ProSinMdl01.PSWD. It shows CMBRCRD through CmbRcdShow only when that table
    ''' has records. With an empty CMBRCRD nothing further happens, and the controls hidden by
    ''' ControlHide stay hidden.
    ''' </summary>
    Public Sub CmbRcChoose()
        ControlHide()
        ExpTableStru.AdoPiRcFile()
        ' The path ends with ";", so the password clause appended in the connection string starts
        ' a new keyword. The CMBRCRD string below relies on the same ";", with no space before
        ' "Jet OLEDB".
        ProSinMdl01.Mdb2 = ProSinMdl01.OperDir & "PIRECORD.MDB;"
        ProSinMdl01.SqlString2 = "PIRECORD"
        ProSinMdl01.Conn2 = New ADODB.Connection
        ProSinMdl01.Rs2 = New ADODB.Recordset
        ProSinMdl01.Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & ProSinMdl01.Mdb2 & " Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
        ' A server-side cursor, an Index set before Open, and adCmdTableDirect on a keyset cursor
        ' are what ADO Seek needs. PiQtRcdShow relies on this for its Seek calls on Rs2; a
        ' client-side or SQL-based recordset does not support Seek.
        ProSinMdl01.Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseServer

        ProSinMdl01.Rs2.Index = "PINUMBER"
        ProSinMdl01.Rs2.Open(ProSinMdl01.SqlString2, ProSinMdl01.Conn2, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        ProSinMdl01.RsOp2 = "Y"

        ExpTableStru.AdoCmbRcFile()
        ProSinMdl01.Mdb27 = ExpTableStru.PkDir & "CMBRCRD.MDB;"
        ProSinMdl01.SqlString27 = "CMBRCRD"
        ProSinMdl01.Conn27 = New ADODB.Connection
        ProSinMdl01.Rs27 = New ADODB.Recordset
        ProSinMdl01.Conn27.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & ProSinMdl01.Mdb27 & "Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
        ProSinMdl01.Rs27.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        ' CMBRCRD is opened the same way as PIRECORD but indexed on PINOBTH.
        ProSinMdl01.Rs27.Index = "PINOBTH"
        ProSinMdl01.Rs27.Open(ProSinMdl01.SqlString27, ProSinMdl01.Conn27, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        ProSinMdl01.RsOp27 = "Y"
        ' BeginShow "Y" is the same flag PiQtRcdShow reads to start from the first record. Here it
        ' is set, along with ShowColum 11 and TxtR1Show "CMBRCRD", before CmbRcdShow is called.
        If ProSinMdl01.Rs27.RecordCount > 0 Then
            BeginShow = "Y"
            ShowColum = 11
            TxtR1Show = "CMBRCRD"
            CmbRcdShow()
        Else
        End If
    End Sub

End Class
