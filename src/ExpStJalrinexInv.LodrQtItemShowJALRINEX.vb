' Builds one 15-row page of the item list for the current P/I or invoice from the ADO recordset
' Rs1 and shows it in grid DGd1, where a row can be picked for editing. It lays out the return
' button, the help labels and four paging and search buttons. It picks the recordset index from
' ExpTableStru.PIQT and ItmOrCsRec, then finds the page's first record from the shared
' PageBeginItem and BeginRecNo. Each row comes from positioning Rs1, calling FieldValueAdd to fill
' Txt0 to Txt16, and copying those texts into an array. The last row's key is kept in PageEndItem
' and EndRecNo, and a BeginShow of "Y" makes the page start at the first record.
Imports ADODB
Imports ADOX
Imports VB = Microsoft.VisualBasic
Partial Public Class ExpStJalrinexInv
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ITMREC value of the first record on the page, paired with PageBeginItem so the same start
    ''' can be found again when the factory-code key repeats across records.
    ''' </summary>
    Private BeginRecNo As Double
    ''' <summary>
    ''' ITMREC value of the last record on the page, set together with PageEndItem at the end of the
    ''' fill.
    ''' </summary>
    Private EndRecNo As Double
    ''' <summary>
    ''' Rebuilds the whole screen and reloads the page from the shared start position, so calling it
    ''' again after PageBeginItem changes shows a different page.
    ''' </summary>
    Public Sub LodrQtItemShowJALRINEX()
        ControlHide()
        CmdReturn0.Visible = True
        ' Vertical values are scaled by ScrRate and horizontal ones by ScrRate2, so the layout
        ' follows the screen; with ScrRate2 = 1 this button spans 8500 to 9600.
        CmdReturn0.Top = ProSinMdl01.ScrRate * 100
        CmdReturn0.Left = ProSinMdl01.ScrRate2 * 8500
        CmdReturn0.Height = ProSinMdl01.ScrRate * 500
        CmdReturn0.Width = ProSinMdl01.ScrRate2 * 1100
        CmdReturn0.Text = "結束"

        Dim m As Double

        ' The four help labels stack 300 units apart from 6000, so label 3 sits at 6900 * ScrRate.
        For m = 0 To 3
            Me.Controls("LblExp" & CStr(m)).Visible = True
            Me.Controls("LblExp" & CStr(m)).Top = ProSinMdl01.ScrRate * 6000 + (ProSinMdl01.ScrRate * 300 * m)
            Me.Controls("LblExp" & CStr(m)).Left = ProSinMdl01.ScrRate2 * 500
            Me.Controls("LblExp" & CStr(m)).Height = ProSinMdl01.ScrRate * 300
            Me.Controls("LblExp" & CStr(m)).Width = ProSinMdl01.ScrRate2 * 8500
        Next m
        ' Help text is written only in ODAM mode; otherwise labels 0 to 2 stay visible with
        ' whatever text they already held, while label 3 is always cleared.
        If TxtR1Show = "ODAM" Then
            LblExp0.Text = "1. 你要修改那一筆資料, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要改的資料, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If
        LblExp3.Text = ""

        ' The four buttons are 2400 wide and placed at m * 2400, so they sit edge to edge; button
        ' 3 spans 7200 to 9600 (times ScrRate2).
        For m = 0 To 3
            Me.Controls("Cmd1" & CStr(m)).Visible = True
            Me.Controls("Cmd1" & CStr(m)).Top = ProSinMdl01.ScrRate * 700
            Me.Controls("Cmd1" & CStr(m)).Left = (ProSinMdl01.ScrRate2 * 0) + ProSinMdl01.ScrRate2 * (m) * 2400
            Me.Controls("Cmd1" & CStr(m)).Height = ProSinMdl01.ScrRate * 500
            Me.Controls("Cmd1" & CStr(m)).Width = ProSinMdl01.ScrRate2 * 2400
        Next m
        Cmd10.Text = "上一頁 PageUp "
        Cmd11.Text = "下一頁 PageDown"
        ' Captions follow the active order: while sorted by factory code, F2 searches by factory
        ' code and Cmd13 offers serial order, and the reverse otherwise. DOCA tests ItmOrCsRec for
        ' "FCTY", other types test for "FCTYITMREC".
        If ExpTableStru.PIQT = "DOCA" Then
            If ItmOrCsRec = "FCTY" Then
                Cmd12.Text = "輸工廠代碼搜尋 F2 "
                Cmd13.Text = "換成序號順序"
            Else
                Cmd12.Text = "輸某一序號搜尋 F2 "
                Cmd13.Text = "換成工廠代碼順序"
            End If
        Else
            If ItmOrCsRec = "FCTYITMREC" Then
                Cmd12.Text = "輸工廠代碼搜尋 F2 "
                Cmd13.Text = "換成序號順序"
            Else
                Cmd12.Text = "輸某一序號搜尋 F2 "
                Cmd13.Text = "換成工廠代碼順序"
            End If
        End If


        If ExpTableStru.PIQT = "DOCA" Then
            Me.Text = "官票 [P/I] " & ExpTableStru.PINO & " 修改報關資料 !!"
        Else
            Me.Text = "INVOICE " & ExpTableStru.PKTRN & ExpTableStru.PINO & " 修改報關資料 !!"
        End If

        DGd1.Rows.Clear()
        DGd1.Visible = True
        DGd1.Height = ProSinMdl01.ScrRate * 4050
        DGd1.Width = Me.Width - 20
        ' The grid starts directly below the row of Cmd1 buttons.
        DGd1.Top = Cmd10.Top + Cmd10.Height
        DGd1.Left = Me.Left + 20
        ' Only columns 0 to 8 get header text, but all 17 must exist because each row array holds
        ' 17 values, one per Txt box.
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True
        DGd1.AllowUserToAddRows = False ' 不自動新增 Row
        DGd1.AllowUserToDeleteRows = False ' 不允許使用者強制刪除 Row
        DGd1.Columns(0).Name = "序號"
        DGd1.Columns(1).Name = "PI筆"
        DGd1.Columns(2).Name = "CCC CODE"
        DGd1.Columns(3).Name = "BRAND"
        DGd1.Columns(4).Name = "JALRINEX 編號"
        DGd1.Columns(5).Name = "CBC品名"
        DGd1.Columns(6).Name = "裝船數量"
        DGd1.Columns(7).Name = "單位"
        DGd1.Columns(8).Name = "工廠"
        DGd1.Columns(9).Name = ""
        DGd1.Columns(10).Name = ""
        DGd1.Columns(11).Name = ""
        DGd1.Columns(12).Name = ""
        DGd1.Columns(13).Name = ""
        DGd1.Columns(14).Name = ""
        DGd1.Columns(15).Name = ""
        DGd1.Columns(16).Name = ""

        ' Requery reloads Rs1 before the index is set, and Seek searches only the index named
        ' here. For the non-DOCA factory order the index is FCTYITMREC while IndexField is FCTY,
        ' the field read back as the page key.
        If ExpTableStru.PIQT = "DOCA" Then
            If ItmOrCsRec = "FCTY" Then
                Rs1.Requery()
                Rs1.Index = "FCTY"
                ProSinMdl01.IndexName = "FCTY"
                ProSinMdl01.IndexField = "FCTY"
            Else
                Rs1.Requery()
                Rs1.Index = "ITMREC"
                ProSinMdl01.IndexName = "ITMREC"
                ProSinMdl01.IndexField = "ITMREC"


            End If
        Else
            If ItmOrCsRec = "FCTYITMREC" Then
                Rs1.Requery()
                Rs1.Index = "FCTYITMREC"
                ProSinMdl01.IndexName = "FCTYITMREC"
                ProSinMdl01.IndexField = "FCTY"
            Else
                Rs1.Requery()
                Rs1.Index = "ITMREC"
                ProSinMdl01.IndexName = "ITMREC"
                ProSinMdl01.IndexField = "ITMREC"
            End If
        End If

        ' On first display the page starts at the first record in the chosen order, and BeginShow
        ' is cleared so later calls reuse the saved start.
        If BeginShow = "Y" Then     '開頭
            Rs1.MoveFirst()
            PageBeginItem = Rs1.Fields(ProSinMdl01.IndexField).Value
            BeginRecNo = Rs1.Fields("ITMREC").Value
            BeginShow = "N"
        Else
            ' With the factory-code key, Seek gets both the key and the ITMREC number, so the page
            ' starts at that exact record and not at the first record of the same factory.
            If ProSinMdl01.IndexField = "FCTY" Then
                Rs1.Seek(New Object() {PageBeginItem, BeginRecNo}, SeekEnum.adSeekFirstEQ)
            Else
                Rs1.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
            End If


            ' If the saved start is no longer found, Seek leaves Rs1 at EOF; the page then falls
            ' back to the first record and the saved start is updated to match.
            If Rs1.EOF = False Then
                PageBeginItem = Rs1.Fields(ProSinMdl01.IndexField).Value
                BeginRecNo = Rs1.Fields("ITMREC").Value
            Else
                Rs1.MoveFirst()
                PageBeginItem = Rs1.Fields(ProSinMdl01.IndexField).Value
                BeginRecNo = Rs1.Fields("ITMREC").Value
            End If
        End If

        ' The index is chosen again by the same rules, so the fill seek below runs on a freshly
        ' requeried recordset with the index just selected.
        If ExpTableStru.PIQT = "DOCA" Then
            If ItmOrCsRec = "FCTY" Then
                Rs1.Requery()
                Rs1.Index = "FCTY"
                ProSinMdl01.IndexName = "FCTY"
                ProSinMdl01.IndexField = "FCTY"
            Else
                Rs1.Requery()
                Rs1.Index = "ITMREC"
                ProSinMdl01.IndexName = "ITMREC"
                ProSinMdl01.IndexField = "ITMREC"
            End If
        Else
            If ItmOrCsRec = "FCTYITMREC" Then
                Rs1.Requery()
                Rs1.Index = "FCTYITMREC"
                ProSinMdl01.IndexName = "FCTYITMREC"
                ProSinMdl01.IndexField = "FCTY"
            Else
                Rs1.Requery()
                Rs1.Index = "ITMREC"
                ProSinMdl01.IndexName = "ITMREC"
                ProSinMdl01.IndexField = "ITMREC"
            End If
        End If
        '由現在的第一筆抓起

        If ProSinMdl01.IndexField = "FCTY" Then
            Rs1.Seek(New Object() {PageBeginItem, BeginRecNo}, SeekEnum.adSeekFirstEQ)
        Else
            Rs1.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
        End If
        ' This pattern repeats for all 15 rows. On a record, GG is set to "1". Past the end, Rs1
        ' steps back to the last record and GG is set to "0" before FieldValueAdd. Because the
        ' next MoveNext hits EOF again, every later row repeats this fallback on the last record.
        If Rs1.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If

        ' FieldValueAdd writes into the Txt boxes, so their texts are copied into an array right
        ' after each call, before the next record overwrites them.
        Dim mTxt0 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Rs1.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If

        Dim mTxt1 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Rs1.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If

        Dim mTxt2 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Rs1.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If

        Dim mTxt3 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Rs1.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim mTxt4 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Rs1.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim mTxt5 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Rs1.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If

        Dim mTxt6 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Rs1.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If

        Dim mTxt7 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Rs1.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If

        Dim mTxt8 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Rs1.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If

        Dim mTxt9 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Rs1.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If

        Dim mTxt10 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Rs1.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If

        Dim mTxt11 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Rs1.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If

        Dim mTxt12 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Rs1.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If

        Dim mTxt13 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Rs1.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If

        Dim mTxt14 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        ' The fifteenth row also records the page's last key and ITMREC; at the end of the data
        ' these come from the last record, after stepping back from EOF.
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
            PageEndItem = Rs1.Fields(ProSinMdl01.IndexField).Value
            EndRecNo = Rs1.Fields("ITMREC").Value
        Else
            Rs1.MovePrevious()

            PageEndItem = Rs1.Fields(ProSinMdl01.IndexField).Value
            EndRecNo = Rs1.Fields("ITMREC").Value
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If

        ' Rows.Add takes each 17-value String array as its value list, so each array becomes one
        ' row with one cell per column, in page order.
        Dim mTxta = New Object() {mTxt0, mTxt1, mTxt2, mTxt3, mTxt4, mTxt5, mTxt6, mTxt7, mTxt8, mTxt9, mTxt10, mTxt11, mTxt12, mTxt13, mTxt14}
        Dim Ri As String()
        For Each VarTmp In mTxta
            Ri = VarTmp
            DGd1.Rows.Add(Ri)
        Next

        ' Each row is set to one fifteenth of the grid height; for example, ScrRate 1 gives 4050 /
        ' 15 = 270 per row.
        Dim DGd1Row0 As DataGridViewRow = DGd1.Rows(0)

        DGd1Row0.Height = DGd1.Height / 15

        Dim DGd1Row1 As DataGridViewRow = DGd1.Rows(1)

        DGd1Row1.Height = DGd1.Height / 15

        Dim DGd1Row2 As DataGridViewRow = DGd1.Rows(2)

        DGd1Row2.Height = DGd1.Height / 15

        Dim DGd1Row3 As DataGridViewRow = DGd1.Rows(3)

        DGd1Row3.Height = DGd1.Height / 15

        Dim DGd1Row4 As DataGridViewRow = DGd1.Rows(4)

        DGd1Row4.Height = DGd1.Height / 15

        Dim DGd1Row5 As DataGridViewRow = DGd1.Rows(5)

        DGd1Row5.Height = DGd1.Height / 15

        Dim DGd1Row6 As DataGridViewRow = DGd1.Rows(6)

        DGd1Row6.Height = DGd1.Height / 15

        Dim DGd1Row7 As DataGridViewRow = DGd1.Rows(7)

        DGd1Row7.Height = DGd1.Height / 15

        Dim DGd1Row8 As DataGridViewRow = DGd1.Rows(8)

        DGd1Row8.Height = DGd1.Height / 15

        Dim DGd1Row9 As DataGridViewRow = DGd1.Rows(9)

        DGd1Row9.Height = DGd1.Height / 15

        Dim DGd1Row10 As DataGridViewRow = DGd1.Rows(10)

        DGd1Row10.Height = DGd1.Height / 15

        Dim DGd1Row11 As DataGridViewRow = DGd1.Rows(11)

        DGd1Row11.Height = DGd1.Height / 15

        Dim DGd1Row12 As DataGridViewRow = DGd1.Rows(12)

        DGd1Row12.Height = DGd1.Height / 15

        Dim DGd1Row13 As DataGridViewRow = DGd1.Rows(13)

        DGd1Row13.Height = DGd1.Height / 15

        Dim DGd1Row14 As DataGridViewRow = DGd1.Rows(14)

        DGd1Row14.Height = DGd1.Height / 15

        ' Auto-sizing runs last and fits row heights to the cell content, so it can replace the
        ' fixed heights set above.
        DGd1.AutoResizeRows(DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders)

    End Sub


End Class
