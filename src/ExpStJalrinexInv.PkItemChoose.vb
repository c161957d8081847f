' Builds a paged item-picking screen on this form and opens another unit's item database.
' PkItemChoose hides the other controls and lays out guide labels, three action buttons and a
' 17-column grid. It then reads up to 15 records from Rs1 in ITMREC order, starting at
' PageBeginItem. After each FieldValueAdd call it copies the Txt0–Txt16 texts into one row array,
' and it stores the last row's ITMREC in PageEndItem. OpenInvEachPi chooses a directory from
' DEPTCODE and opens the Jet file named by OCMPI into Conn11/Rs11. Cmd20_Click sets PRTFORM
' according to PIQT and then calls CallFile.
Imports ADODB
Partial Public Class ExpStJalrinexInv
    Inherits System.Windows.Forms.Form
    '******************************************
    '****  變數宣告: Private(模組內)
    '******************************************
    Dim Txt0, Txt1, Txt2, Txt3, Txt4, Txt5, Txt6, Txt7, Txt8, Txt9, Txt10, Txt11, Txt12,
        Txt13, Txt14, Txt15, Txt16 As TextBox
    ''' <summary>
    ''' File name, without the .MDB extension, that OpenInvEachPi looks for in the unit's PI-FILE
    ''' folder; it is reset to empty when that file does not exist.
    ''' </summary>
    Dim OCMPI As String
    ''' <summary>
    ''' Compared in FocusItem against the values 1 through 15, which is the number of rows one page
    ''' shows.
    ''' </summary>
    Dim FcsRec As Double  '抓取那一筆資料

    ''' <summary>
    ''' ControlHide runs first so that only this screen's controls stay visible. Vertical sizes are
    ''' multiplied by ScrRate and horizontal sizes by ScrRate2, so the same layout numbers work at
    ''' any screen scale.
    ''' </summary>
    Public Sub PkItemChoose() '開起庫存全部發票選擇
        ControlHide()
        CmdReturn0.Visible = True
        CmdReturn0.Top = ScrRate * 6000
        CmdReturn0.Left = ScrRate2 * 8500
        CmdReturn0.Height = ScrRate * 500
        CmdReturn0.Width = ScrRate2 * 1100
        CmdReturn0.Text = "結束"
        '導引部分 ********
        Dim J As Double
        ' Stacks the guide labels LblExp0–LblExp3 at 300-unit steps from 6000, so J = 2 puts
        ' LblExp2 at ScrRate * 6600. Controls are found by name, and a missing name returns
        ' Nothing and the next property access fails.
        For J = 0 To 3
            Me.Controls("LblExp" & CStr(J)).Visible = True
            Me.Controls("LblExp" & CStr(J)).Top = ScrRate * 6000 + ScrRate * 300 * J
            Me.Controls("LblExp" & CStr(J)).Left = ScrRate2 * 500
            Me.Controls("LblExp" & CStr(J)).Height = ScrRate * 300
            Me.Controls("LblExp" & CStr(J)).Width = ScrRate2 * 8500
        Next
        '導引部分 ********
        If PRTFORM = "PKAM" Then
            If Para2 = "AM" Then
                LblExp0.Text = "1. 你要修改那一筆資料, 就將滑鼠移到那筆資料, 點一下 !!!!"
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
        ' The fourth guide line is cleared in every mode.
        LblExp3.Text = ""
        '動作按鈕 ********START 
        For J = 0 To 2
            ' Places Cmd10, Cmd11 and Cmd12 side by side, each 3200 units wide, at left offsets 0,
            ' 3200 and 6400.
            Me.Controls("Cmd1" & CStr(J)).Visible = True
            Me.Controls("Cmd1" & CStr(J)).Top = ScrRate * 700
            Me.Controls("Cmd1" & CStr(J)).Left = ScrRate2 * 0 + ScrRate2 * J * 3200
            Me.Controls("Cmd1" & CStr(J)).Height = ScrRate * 500
            Me.Controls("Cmd1" & CStr(J)).Width = ScrRate2 * 3200
        Next
        '動作按鈕 ********END 
        Cmd10.Text = "上一頁 "
        Cmd11.Text = "下一頁 "
        ' In insert mode the third button asks for the serial number to insert after; in every
        ' other mode it searches by serial number.
        If Para2 = "IN" Then
            Cmd12.Text = "在某一序號後面插一項"
        Else
            Cmd12.Text = "輸某一序號搜尋 "
        End If
        '資料畫面 ********START
        DGd1.Rows.Clear()
        ' The grid starts right under the button row, at ScrRate * 700 + ScrRate * 500 = ScrRate *
        ' 1200.
        DGd1.Visible = True   '資料顯示部分
        DGd1.Height = ScrRate * 4050
        DGd1.Width = Me.Width - 20
        DGd1.Top = Cmd10.Top + Cmd10.Height + 0
        DGd1.Left = Me.Left + 20
        ' Seventeen columns, one per value in each row array built below. Columns 13–16 get empty
        ' headers.
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False
        DGd1.Columns(0).Name = "序號"
        DGd1.Columns(1).Name = "不出"
        DGd1.Columns(2).Name = "何單出貨"
        ' Column 3's header depends on CaseType: RT shows a customer serial, and every other type
        ' shows a record position.
        If CaseType = "RT" Then
            DGd1.Columns(3).Name = "客序號"
        Else
            DGd1.Columns(3).Name = "第幾筆"
        End If
        DGd1.Columns(4).Name = "箱"
        DGd1.Columns(5).Name = "號"
        DGd1.Columns(6).Name = "箱數"
        DGd1.Columns(7).Name = "數量"
        DGd1.Columns(8).Name = "淨重"
        DGd1.Columns(9).Name = "毛重"
        DGd1.Columns(10).Name = "材積"
        DGd1.Columns(11).Name = "原廠編號"
        DGd1.Columns(12).Name = "品    名"
        DGd1.Columns(13).Name = ""
        DGd1.Columns(14).Name = ""
        DGd1.Columns(15).Name = ""
        DGd1.Columns(16).Name = ""
        ' Requery reloads Rs1, and the Index is set again afterwards because Seek needs an active
        ' index on ITMREC.
        Rs1.Requery()
        Rs1.Index = "ITMREC"
        ' On the first display (BeginShow = "Y") the page starts at the first record, and the flag
        ' is cleared so later calls return to the saved PageBeginItem.
        If BeginShow = "Y" Then
            Rs1.MoveFirst()
            PageBeginItem = Rs1.Fields("ITMREC").Value
            BeginShow = "N"
        Else
            ' If the saved start record no longer exists, Seek leaves Rs1 at EOF and the page
            ' falls back to the first record.
            Rs1.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
            If Rs1.EOF = False Then
                PageBeginItem = Rs1.Fields("ITMREC").Value
            Else
                Rs1.MoveFirst()
                PageBeginItem = Rs1.Fields("ITMREC").Value
            End If
        End If
        ' Requeries and seeks again so that Rs1 sits on PageBeginItem, which was just confirmed or
        ' reset, before the first row is read.
        Rs1.Requery()
        Rs1.Index = "ITMREC"
        Rs1.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
        ' GG is "1" when the cursor is on a real record. At EOF the cursor steps back to the last
        ' record and GG is "0", and FieldValueAdd runs in both cases so that all 15 rows get
        ' values.
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        ' Copies the current Txt texts into the row array. A later assignment to Txt.Text replaces
        ' the string, so this row keeps the values read now.
        Dim TextBox11() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, _
                                     Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' Advances to the next record for row 2. Rows 2 to 15 (TextBox12–TextBox25) repeat this
        ' step. With only 3 records left, rows 4–15 are all read while the cursor is on the last
        ' record with GG = "0".
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            '***** 最後一筆 *****
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim TextBox12() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, _
                                     Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim TextBox13() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, _
                                     Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim TextBox14() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, _
                                     Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim TextBox15() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, _
                                     Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim TextBox16() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, _
                                     Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim TextBox17() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, _
                                     Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim TextBox18() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, _
                                     Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim TextBox19() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, _
                                     Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim TextBox20() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, _
                                     Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim TextBox21() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, _
                                     Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim TextBox22() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, _
                                     Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim TextBox23() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, _
                                     Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim TextBox24() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, _
                                     Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim TextBox25() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, _
                                     Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        ' Row 15 also saves its ITMREC as PageEndItem.
        Rs1.MoveNext()
        If Not Rs1.EOF Then '****分Page 最後一筆
            GG = "1"
            FieldValueAdd()
            PageEndItem = Rs1.Fields("ITMREC").Value
        Else
            '***** 最後一筆 *****
            Rs1.MovePrevious()
            ' At end of data PageEndItem becomes the ITMREC of the last record, because the cursor
            ' has stepped back onto it.
            PageEndItem = Rs1.Fields("ITMREC").Value
            GG = "0"
            FieldValueAdd()
        End If
        ' Holds the 15 row arrays in display order.
        Dim c() As Object = {TextBox11, TextBox12, TextBox13, TextBox14, TextBox15, TextBox16, TextBox17, TextBox18, TextBox19, TextBox20,
                             TextBox21, TextBox22, TextBox23, TextBox24, TextBox25}
        For Each TextBox1 As String() In c
            ' Each String() is passed as the ParamArray of Rows.Add, so its 17 strings fill the
            ' row's 17 cells in order.
            Me.DGd1.Rows.Add(TextBox1)
        Next
        For J = 0 To 14
            ' Splits the grid height evenly over the 15 rows, for example ScrRate * 4050 / 15 =
            ' ScrRate * 270 per row.
            Me.DGd1.Rows(J).Height = DGd1.Height / 15
        Next
        Me.DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
        ' Runs after the fixed heights, so rows can be resized again to fit their cell contents.
        Me.DGd1.AutoResizeRows(DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders)
        '資料畫面 ********END
    End Sub

    Private Sub TxtR1_KeyDown(ByVal Index As Integer, ByVal KeyCode As Integer, ByVal Shift As Integer)

    End Sub
    Public Sub FocusItem()
        If FcsRec = 1 Then
        End If
        If FcsRec = 2 Then
        End If
        If FcsRec = 3 Then
        End If
        If FcsRec = 4 Then
        End If
        If FcsRec = 5 Then
        End If
        If FcsRec = 6 Then
        End If
        If FcsRec = 7 Then
        End If
        If FcsRec = 8 Then
        End If
        If FcsRec = 9 Then
        End If
        If FcsRec = 10 Then
        End If
        If FcsRec = 11 Then
        End If
        If FcsRec = 12 Then
        End If
        If FcsRec = 13 Then
        End If
        If FcsRec = 14 Then
        End If
        If FcsRec = 15 Then
        End If
    End Sub
    Private Sub TxtR1_Click(ByVal Index As Integer)

    End Sub
    Public Sub OpenInvEachPi()  '開其他單位的資料庫 組織對組織
        ' DEPTCODE values "1" to "10", after trimming, pick DistDir1–DistDir10; any other value,
        ' including an empty one, uses DistDir.
        If Trim(DEPTCODE) = "2" Then
            DEPTDIR = DistDir2
        ElseIf Trim(DEPTCODE) = "3" Then
            DEPTDIR = DistDir3
        ElseIf Trim(DEPTCODE) = "4" Then
            DEPTDIR = DistDir4
        ElseIf Trim(DEPTCODE) = "5" Then
            DEPTDIR = DistDir5
        ElseIf Trim(DEPTCODE) = "6" Then
            DEPTDIR = DistDir6
        ElseIf Trim(DEPTCODE) = "7" Then
            DEPTDIR = DistDir7
        ElseIf Trim(DEPTCODE) = "8" Then
            DEPTDIR = DistDir8
        ElseIf Trim(DEPTCODE) = "9" Then
            DEPTDIR = DistDir9
        ElseIf Trim(DEPTCODE) = "10" Then
            DEPTDIR = DistDir10
        ElseIf Trim(DEPTCODE) = "1" Then
            DEPTDIR = DistDir1
        Else
            DEPTDIR = DistDir
        End If
        ' DEPTDIR is joined directly to the subfolder, so the chosen directory must already end
        ' with a path separator.
        NewPiDir = DEPTDIR & "OPERATE\PI-FILE\"
        '即將開的資料檔還在不在
        If Trim(Dir(NewPiDir & OCMPI & ".MDB")) <> "" Then
            ' The trailing semicolon ends the Data Source part, because the password key is
            ' appended right after it in the connection string.
            Mdb11 = NewPiDir & OCMPI & ".MDB" & ";"
            SqlString11 = "TABLE1"
            Conn11 = New ADODB.Connection
            Rs11 = New ADODB.Recordset
            ' Opens the file through the Jet 4.0 OLE DB provider, with PSWD as the database
            ' password.
            Conn11.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb11 & "Jet OLEDB:Database Password=" & PSWD & ";")
            ' A server-side cursor, an index and adCmdTableDirect are what ADO requires for Seek,
            ' so Rs11 can be searched by ITMREC the same way as Rs1.
            Rs11.CursorLocation = CursorLocationEnum.adUseServer
            Rs11.Index = "ITMREC"
            Rs11.Open(SqlString11, Conn11, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOp11 = "Y"
        Else
            OCMPI = ""
        End If
    End Sub

    Private Sub Cmd20_Click(sender As Object, e As EventArgs) Handles Cmd20.Click
        ' DOCA and INVEDIT both route to JALRINEX document handling.
        If PIQT = "DOCA" Then '國際委出 有CMP
            PRTFORM = "JALRINEX"
            CallFile()
        End If
        If PIQT = "INVEDIT" Then '國際委出 有CMP
            PRTFORM = "JALRINEX"
            CallFile()
        End If
        ' PkBthChoose runs first, and PRTFORM and Cmd1Trn are set afterwards, so CallFile sees
        ' PKAM and "1" no matter what PkBthChoose left in them.
        If PIQT = "PKGA" Then '開PKAM  來寫BGA
            PkBthChoose() '開箱單選

            PRTFORM = "PKAM"
            Cmd1Trn = "1"
            CallFile()
        End If

    End Sub
End Class
