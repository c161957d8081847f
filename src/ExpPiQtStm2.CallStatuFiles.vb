' Loads the order-status and quote-status tables into shared ADO recordsets, and builds a 15-row
' product page in the DGd9 grid from RsAuto. The two Call*File methods pick a connection based on
' GoVer. One path opens a new Jet connection to the MDB file with a password. The other path
' reuses TempConn after CheckDbConnecting. Both methods record the last ITMREC value and then
' leave the recordset on the NBRCSTM index. LOdrQtNbrAdd starts at PageBeginItem, walks RsAuto
' record by record, fills Txt0..Txt16 through FieldValueAdd, copies each result into a grid row,
' and stores PageEndItem for later paging.
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Color
Imports ADODB
Partial Public Class ExpPiQtStm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens RsOdst on the ODSTATU table, stores the last ITMREC value in TRecOdst, and leaves
    ''' RsOdst ordered by NBRCSTM. It also sets NowIndex, IndexField and IndexName for the searches
    ''' that follow.
    ''' </summary>
    Public Sub CallOdstatuFile()

        ' Any GoVer value other than LOCAL or AZURE gets its own ConnOdst connection. LOCAL and
        ' AZURE share TempConn.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            AdoOdstatu()
            ConnOdst = New ADODB.Connection
            RsOdst = New ADODB.Recordset
            ' The file name ends in a semicolon so it can be joined straight into the connection
            ' string before the password key.
            MdbOdst = LoperDir & "ODSTATU.MDB;"
            ConnOdst.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & MdbOdst & "Jet OLEDB:Database Password=" & PSWD & ";")
            RsOdst.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            SqlOdst = "ODSTATU"
            ' adCmdTableDirect opens the whole table by its name instead of by a SQL query. The
            ' client cursor holds all its rows locally.
            RsOdst.Open(SqlOdst, ConnOdst, CursorType:=CursorTypeEnum.adOpenDynamic, LockType:=LockTypeEnum.adLockOptimistic, Options:=CommandTypeEnum.adCmdTableDirect)
            ' Sets the flag that marks RsOdst as open.
            RsOpOdst = "Y"
        Else
            TempMdb = OperDir & "ODSTATU.MDB"
            TempsqlStr = "ODSTATU"
            Me.Text = "系統開擋案 7"
            ' Dir returns an empty string when the MDB file does not exist, so AdoOdstatu runs
            ' only in that case.
            If VB.Trim(Dir(TempMdb)) = "" Then
                AdoOdstatu()
            End If
            CheckDbConnecting()

            RsOdst = New Recordset
            RsOdst.CursorLocation = CursorLocationEnum.adUseClient
            ' The recordset opens on TempConn, so that connection must be usable by the time
            ' CheckDbConnecting returns.
            RsOdst.Open(TempsqlStr, TempConn, CursorType:=CursorTypeEnum.adOpenDynamic, LockType:=LockTypeEnum.adLockOptimistic, Options:=CommandTypeEnum.adCmdTableDirect)
            RsOpOdst = "Y"

        End If
        RsOdst.Requery()
        ' In ITMREC order the last record holds the value copied into TRecOdst below.
        RsOdst.Index = "ITMREC"
        On Error GoTo aaa
        RsOdst.MoveLast()
aaa:
        ' ADO raises 3021 when there is no current record, which happens with an empty table, so
        ' the count becomes 0. On success execution falls through to the label with no error set
        ' and reads the field.
        If Err.Number = 3021 Then
            TRecOdst = 0
        Else
            TRecOdst = RsOdst.Fields("ITMREC").Value
        End If
        ' Requery reloads the rows and resets the position before the index changes to NBRCSTM,
        ' the order used for browsing.
        RsOdst.Requery()
        RsOdst.Index = "NBRCSTM"
        NowIndex = "編號-客戶-日期"
        IndexField = "NBR"
        IndexName = "NBRCSTM"
    End Sub

    ''' <summary>
    ''' Does the same as CallOdstatuFile for QTSTATU, filling RsQtst, ConnQtst and TRecQtst. It sets
    ''' the same shared index globals.
    ''' </summary>
    Public Sub CallQtstatuFile()

        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            AdoQtstatu()
            ConnQtst = New ADODB.Connection
            RsQtst = New ADODB.Recordset
            ' This path builds the file name from OperDir.
            MdbQtst = OperDir & "QTSTATU.MDB;"
            ConnQtst.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & MdbQtst & "Jet OLEDB:Database Password=" & PSWD & ";")
            RsQtst.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            SqlQtst = "QTSTATU"
            RsQtst.Open(SqlQtst, ConnQtst, CursorType:=CursorTypeEnum.adOpenDynamic, LockType:=LockTypeEnum.adLockOptimistic, Options:=CommandTypeEnum.adCmdTableDirect)
            RsOpQtst = "Y"
        Else
            TempMdb = OperDir & "QTSTATU.MDB"
            TempsqlStr = "QTSTATU"
            Me.Text = "系統開擋案 6"
            If VB.Trim(Dir(TempMdb)) = "" Then
                AdoQtstatu()
            End If
            CheckDbConnecting()
            RsQtst = New Recordset
            RsQtst.CursorLocation = CursorLocationEnum.adUseClient
            RsQtst.Open(TempsqlStr, TempConn, CursorType:=CursorTypeEnum.adOpenDynamic, LockType:=LockTypeEnum.adLockOptimistic, Options:=CommandTypeEnum.adCmdTableDirect)
            RsOpQtst = "Y"
        End If
        RsQtst.Requery()
        RsQtst.Index = "ITMREC"
        On Error GoTo aaa
        RsQtst.MoveLast()
aaa:
        ' Same rule as above: an empty QTSTATU table leaves TRecQtst at 0.
        If Err.Number = 3021 Then
            TRecQtst = 0
        Else
            TRecQtst = RsQtst.Fields("ITMREC").Value
        End If
        RsQtst.Requery()
        RsQtst.Index = "NBRCSTM"
        NowIndex = "編號-客戶-日期"
        IndexField = "NBR"
        IndexName = "NBRCSTM"
    End Sub
    ''' <summary>
    ''' When RsAutoNoRec is "Y", this only hides the controls and runs AllItemSeek. Otherwise it
    ''' lays out the browse screen and shows 15 consecutive RsAuto records, starting at
    ''' PageBeginItem, in DGd9.
    ''' </summary>
    Sub LOdrQtNbrAdd() '按客戶編號增加新編號處理 
        If RsAutoNoRec = "Y" Then
            ControlHide()
            AllItemSeek()
            Exit Sub
        End If

        '-----------------------------------------------------
        ControlHide() '去掉所有顯示資料.換頁時先清空
        ChkToDes.Checked = False

        ControlHide()
        TxtR1Show = "ALL"
        NowIndex = "原廠"
        IndexField = "NBR"
        DGd9.Rows.Clear()
        '----------------------------------
        If Para = "ODAM" Or Para = "QTAM" Then  '- 注意, 在此部分要更新完所有資料時要再到 ODSTATU.表中拉出最新資料 - '
            CmdReturn1.Visible = True
            CmdReturn1.Top = ScrRate * 6000
            CmdReturn1.Left = ScrRate2 * 8000
            CmdReturn1.Height = ScrRate * 500
            CmdReturn1.Width = ScrRate2 * 2000
            CmdReturn1.Text = "返回修改模式"
        Else
            CmdReturn0.Visible = True
            CmdReturn0.Top = ScrRate * 6000
            CmdReturn0.Left = ScrRate2 * 8500
            CmdReturn0.Height = ScrRate * 500
            CmdReturn0.Width = ScrRate2 * 1100
            CmdReturn0.Text = "結束"
        End If



        ' The three help labels stack 300 units apart. Scaled by ScrRate, their tops fall at 5500,
        ' 5800 and 6100.
        For ii As Integer = 0 To 2
            Me.Controls("LblExp" & ii).Visible = True
            Me.Controls("LblExp" & ii).Top = ScrRate * 5500 + ScrRate * 300 * ii
            Me.Controls("LblExp" & ii).Left = ScrRate2 * 500
            Me.Controls("LblExp" & ii).Height = ScrRate * 300
            Me.Controls("LblExp" & ii).Width = ScrRate2 * 8500
        Next
        LblExp0.Text = "1. 此部分是將產品檔調出來, 由你輸入某種系列的產品編號, 然後去點選你要的 ITEM."
        LblExp1.Text = "2. 如果此編號產品檔中都沒有, 系統會以新產品去讓你輸入資料. 同時依條件整合個資料庫."
        LblExp2.Text = "3. 本系統輸入 P/I 就同時準備好你要下訂單的作業. 所以沒有 KEY 訂單這回事了. "
        ' Names Cmd10 to Cmd12 are built from "Cmd1" plus ii. Each button is 2400 wide and they
        ' sit at lefts 0, 2400 and 4800, so they touch edge to edge. Cmd13 is not placed by this
        ' loop.
        For ii As Integer = 0 To 2
            Me.Controls("Cmd1" & ii).Visible = True
            Me.Controls("Cmd1" & ii).Top = ScrRate * 700
            Me.Controls("Cmd1" & ii).Left = ScrRate2 * 0 + ScrRate2 * ii * 2400
            Me.Controls("Cmd1" & ii).Height = ScrRate * 500
            Me.Controls("Cmd1" & ii).Width = ScrRate2 * 2400
        Next
        Cmd10.Text = "上一頁 "
        Cmd11.Text = "下一頁 "
        Cmd12.Text = "輸某一編號搜尋"
        Cmd13.Text = ""
        DGd9.Visible = True
        DGd9.Height = ScrRate * 4050
        DGd9.Width = Me.Width - 120
        ' The grid starts right below the button row.
        DGd9.Top = Cmd10.Top + Cmd10.Height
        DGd9.Left = 20
        '------------------

        DGd9.GridColor = Drawing.Color.LightGreen

        ' Seventeen columns match the 17 values Txt0..Txt16 copied for each row. Only the first
        ' six columns have headers.
        DGd9.ColumnCount = 17
        DGd9.ColumnHeadersVisible = True
        DGd9.AllowUserToAddRows = False
        DGd9.AllowUserToDeleteRows = False
        DGd9.Columns(0).Name = "原廠編號"
        DGd9.Columns(1).Name = "公司編號"
        DGd9.Columns(2).Name = "廠牌"
        DGd9.Columns(3).Name = "型式 + 年份"
        DGd9.Columns(4).Name = "單位"
        DGd9.Columns(5).Name = "品    名"
        DGd9.Columns(6).Name = ""
        DGd9.Columns(7).Name = ""
        DGd9.Columns(8).Name = ""
        DGd9.Columns(9).Name = ""
        DGd9.Columns(10).Name = ""
        DGd9.Columns(11).Name = ""
        DGd9.Columns(12).Name = ""
        DGd9.Columns(13).Name = ""
        DGd9.Columns(14).Name = ""
        DGd9.Columns(15).Name = ""
        DGd9.Columns(16).Name = ""

        ' Any value other than "N" is treated as "Y", so an unset flag starts the page at the
        ' first record.
        If BeginshowAuto <> "N" Then BeginshowAuto = "Y"
        CC = 1
        If BeginshowAuto = "Y" Then '開始資料為第一筆
            RsAuto.MoveFirst()
            PageBeginItem = RsAuto.Fields("NBR").Value

            BeginShow = "N"
        Else
            ' If PageBeginItem is no longer found, Seek leaves RsAuto at EOF and the page falls
            ' back to the first record.
            RsAuto.Seek(PageBeginItem)
            If Not (RsAuto.EOF) Then
                PageBeginItem = RsAuto.Fields("NBR").Value
            Else
                RsAuto.MoveFirst()
                PageBeginItem = RsAuto.Fields("NBR").Value
            End If
        End If
        Dim I As Integer

        ' Fills null fields of the current record only, so FieldValueAdd does not fail on them.
        ' Field type 202 is ADO's variable-length Unicode string and gets an empty string; every
        ' other type gets 0.
        For I = 0 To RsAuto.Fields.Count - 1 '空格(DBNULL)異常 避免出錯
            If IsDBNull(RsAuto.Fields(I).Value) Then
                If RsAuto.Fields(I).Type = 202 Then
                    RsAuto.Fields(I).Value = ""
                Else
                    RsAuto.Fields(I).Value = 0
                End If

                RsAuto.Update()
            End If

        Next

        ' Requery loses the position, so the NBR index is set and PageBeginItem is sought again.
        RsAuto.Requery()
        RsAuto.Index = "NBR"
        RsAuto.Seek(PageBeginItem)
        ' GG is "1" when the cursor is on a real record. It is "0" when the cursor ran past the
        ' end and stepped back to the last record.
        If Not RsAuto.EOF Then
            GG = "1"
            FieldValueAdd()
        Else 'new
            RsAuto.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        ' Each array copies the text boxes just filled by FieldValueAdd, which gives one grid row.
        Dim A() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}


        ' The same step repeats 14 more times. Example: if only 3 records remain from
        ' PageBeginItem, rows 1 to 3 hold those records. Each later MoveNext hits EOF and
        ' MovePrevious returns to the last record, so rows 4 to 15 all repeat the last record with
        ' GG "0".
        RsAuto.MoveNext() '0
        If Not RsAuto.EOF Then
            GG = "1"
            FieldValueAdd()
        Else 'new
            RsAuto.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim SS() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}


        RsAuto.MoveNext() '1
        If Not RsAuto.EOF Then
            GG = "1"
            FieldValueAdd()
        Else 'new
            RsAuto.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim B() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}


        RsAuto.MoveNext() '2
        If Not RsAuto.EOF Then
            GG = "1"
            FieldValueAdd()
        Else 'new
            RsAuto.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim D() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        RsAuto.MoveNext() '3 
        If Not RsAuto.EOF Then
            GG = "1"
            FieldValueAdd()
        Else 'new
            RsAuto.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim F() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        RsAuto.MoveNext() '4
        If Not RsAuto.EOF Then
            GG = "1"
            FieldValueAdd()
        Else 'new
            RsAuto.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim H() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        RsAuto.MoveNext() '5
        If Not RsAuto.EOF Then
            GG = "1"
            FieldValueAdd()
        Else 'new
            RsAuto.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim J() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        RsAuto.MoveNext() '6
        If Not RsAuto.EOF Then
            GG = "1"
            FieldValueAdd()
        Else 'new
            RsAuto.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim L() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        RsAuto.MoveNext() '7
        If Not RsAuto.EOF Then
            GG = "1"
            FieldValueAdd()
        Else 'new
            RsAuto.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim N() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        RsAuto.MoveNext() '8
        If Not RsAuto.EOF Then
            GG = "1"
            FieldValueAdd()
        Else 'new
            RsAuto.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim O() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        RsAuto.MoveNext() '9
        If Not RsAuto.EOF Then
            GG = "1"
            FieldValueAdd()
        Else 'new
            RsAuto.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim P() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        RsAuto.MoveNext() '10 
        If Not RsAuto.EOF Then
            GG = "1"
            FieldValueAdd()
        Else 'new
            RsAuto.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim Q() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        RsAuto.MoveNext() '11
        If Not RsAuto.EOF Then
            GG = "1"
            FieldValueAdd()
        Else 'new
            RsAuto.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If


        Dim PR() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        RsAuto.MoveNext()  '12
        If Not RsAuto.EOF Then
            GG = "1"
            FieldValueAdd()
        Else 'new
            RsAuto.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If


        Dim S1() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        RsAuto.MoveNext()  '13
        If Not RsAuto.EOF Then
            GG = "1"
            FieldValueAdd()
        Else 'new
            RsAuto.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If


        Dim S2() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '上面, RsAuto, 移至最下面一筆後再  1  筆 對上和下筆資料要一樣. 看看下頁第一筆資料對不對, 不對即為目前最後一筆.
        RsAuto.MoveNext() '14
        If Not RsAuto.EOF Then
            GG = "1"
            FieldValueAdd()
            ' PageEndItem is the NBR of the fifteenth row, or of the last record when the table
            ' ends first.
            PageEndItem = RsAuto.Fields("NBR").Value
        Else 'new
            RsAuto.MovePrevious()
            PageEndItem = RsAuto.Fields("NBR").Value
            GG = "0"
            FieldValueAdd()
        End If
        '--------------------------------------------------

        Dim S() As Object = {A, SS, B, D, F, H, J, L, N, O, P, Q, PR, S1, S2}
        Dim SSTX As String()

        ' The arrays are added in read order, so grid row k holds the k-th record from
        ' PageBeginItem.
        For Each SSTX In S

            ' Each 17-element string array is passed as the cell values of one new row.
            DGd9.Rows.Add(SSTX)

        Next
        Dim AA, BB, CC2, DD, eE, fF2, H2, I1, J1, B1, C1, ff1, D1, XD, XD2 As DataGridViewRow

        AA = DGd9.Rows.Item(0)
        ' The grid height is ScrRate times 4050, so each of the 15 rows gets ScrRate times 270 and
        ' together they fill the grid.
        AA.Height = DGd9.Height / 15

        BB = DGd9.Rows.Item(1)
        BB.Height = DGd9.Height / 15

        CC2 = DGd9.Rows.Item(2)
        CC2.Height = DGd9.Height / 15

        DD = DGd9.Rows.Item(3)
        DD.Height = DGd9.Height / 15

        eE = DGd9.Rows.Item(4)
        eE.Height = DGd9.Height / 15

        fF2 = DGd9.Rows.Item(5)
        fF2.Height = DGd9.Height / 15


        H2 = DGd9.Rows.Item(6)
        H2.Height = DGd9.Height / 15
        I1 = DGd9.Rows.Item(7)
        I1.Height = DGd9.Height / 15
        J1 = DGd9.Rows.Item(8)
        J1.Height = DGd9.Height / 15

        B1 = DGd9.Rows.Item(9)
        B1.Height = DGd9.Height / 15
        C1 = DGd9.Rows.Item(10)
        C1.Height = DGd9.Height / 15
        ff1 = DGd9.Rows.Item(11)
        ff1.Height = DGd9.Height / 15
        D1 = DGd9.Rows.Item(12)
        D1.Height = DGd9.Height / 15
        XD = DGd9.Rows.Item(13)
        XD.Height = DGd9.Height / 15

        XD2 = DGd9.Rows.Item(14)
        XD2.Height = DGd9.Height / 15


        ' Column widths are fitted to the header and cell text of all 15 rows after the rows are
        ' filled.
        DGd9.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

    End Sub

End Class
