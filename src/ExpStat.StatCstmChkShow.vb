' Shows one page of fifteen records from the recordset Rs1 in the grid DGd1, sorted by amount,
' quantity or number according to OperMode, and lays out the buttons and help labels around it.
' The page start key PageBeginItem is taken from the first record on the first show, and from a
' Seek on later calls. The page end key PageEndItem is recorded for the paging buttons. For each
' row, the cursor is moved and FieldValueAdd is called, then the texts of Txt0 to Txt16 are copied
' into a string array. Only after all fifteen snapshots exist are they added to the grid.
Imports VB = Microsoft.VisualBasic
Imports System.Runtime.InteropServices
Imports ADODB
Imports ADOX
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.PowerPacks
Imports System.IO.Path
Imports System.Security.AccessControl

Partial Public Class ExpStat
    Inherits System.Windows.Forms.Form

    Public Sub StatCstmChkShow()
        ' ControlHide runs before any layout, and every control this screen uses is made visible
        ' again explicitly below.
        ControlHide()

        ' Old rows must go first. Otherwise Rows.Add appends after them, and the Rows(0) to
        ' Rows(14) height setting further down would size stale rows instead of this page.
        DGd1.Rows.Clear()

        CmdReturn0.Visible = True
        ' Vertical values scale by ScrRate and horizontal values by ScrRate2. With ScrRate 1.2,
        ' for example, this Top becomes 7200.
        CmdReturn0.Top = ScrRate * 6000
        CmdReturn0.Left = ScrRate2 * 8500
        CmdReturn0.Height = ScrRate * 500
        CmdReturn0.Width = ScrRate2 * 1100
        CmdReturn0.Text = "結束"

        Dim I As Integer

        For I = 0 To 3
            Me.Controls("LblExp" & I).Visible = True
            ' The four labels stack 300 units apart. With ScrRate 1, LblExp3 sits at 6000 + 900 =
            ' 6900, just under the return button's top edge.
            Me.Controls("LblExp" & I).Top = ScrRate * 6000 + (ScrRate * 300 * I)
            Me.Controls("LblExp" & I).Left = ScrRate2 * 500
            Me.Controls("LblExp" & I).Height = ScrRate * 300
            Me.Controls("LblExp" & I).Width = ScrRate2 * 8500
        Next

        LblExp0.Text = "1. 你要查那一筆資料, 就將滑鼠移到那筆資料, 點一下 !!!!"
        LblExp1.Text = "2. 如果這些資料都不是你想要改的資料, 可點選上面的按紐去找 !!!!"
        LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        LblExp3.Text = ""

        For I = 0 To 2
            Me.Controls("Cmd1" & I).Visible = True
            Me.Controls("Cmd1" & I).Top = ScrRate * 700
            ' Cmd10 to Cmd12 sit side by side, each 3200 wide, at Left 0, 3200 and 6400, so
            ' together they span 9600 units.
            Me.Controls("Cmd1" & I).Left = ScrRate2 * 0 + (ScrRate2 * I * 3200)
            Me.Controls("Cmd1" & I).Height = ScrRate * 500
            Me.Controls("Cmd1" & I).Width = ScrRate2 * 3200
        Next

        Cmd10.Text = "上一頁  "
        Cmd11.Text = "下一頁 "
        ' The search button's caption follows the same three-way OperMode choice that picks
        ' Rs1.Index below. Any value other than "AMT" or "QTY" falls into the number branch.
        If OperMode = "AMT" Then
            Cmd12.Text = "輸某一金額搜尋  "
        ElseIf OperMode = "QTY" Then
            Cmd12.Text = "輸某數量號搜尋  "
        Else
            Cmd12.Text = "輸某一編號搜尋  "
        End If

        ' The title is rewritten only for these three Para values. For any other value the form
        ' keeps its previous caption.
        If ProSinMdl01.Para = "TOTAL" Then
            ' The totals are formatted with "#" placeholders, so nothing is padded. For example,
            ' TBAMT 1234567.5 shows as 1,234,567.5 and TBCOST 98765.43 as 98,765.4.
            Me.Text = "總體採購統計資料 " & ExpTableStru.MCSTM & " 查詢, 印表  " & Trec & " BUY US$ " & VB.Format(TBAMT, "##,###,###.##") & " COST NT$ " & VB.Format(TBCOST, "###,###,###.#") & " SHIPPED US$ " & VB.Format(TSHAMT, "##,###,###.##") & " SHIP COST NT$ " & VB.Format(TSHCOST, "###,###,###.#")
        End If

        If ProSinMdl01.Para = "CSBUY" Then
            Me.Text = "客戶採購統計資料 " & ExpTableStru.MCSTM & " 查詢, 印表  " & Trec & " BUY US$ " & VB.Format(TBAMT, "##,###,###.##") & " COST NT$ " & VB.Format(TBCOST, "###,###,###.#") & " SHIPPED US$ " & VB.Format(TSHAMT, "##,###,###.##") & " SHIP COST NT$ " & VB.Format(TSHCOST, "###,###,###.#")
        End If

        If ProSinMdl01.Para = "FABUY" Then
            Me.Text = "工廠下單統計資料 " & ExpTableStru.MCSTM & " 查詢, 印表  " & Trec & " BUY US$ " & VB.Format(TBAMT, "##,###,###.##") & " COST NT$ " & VB.Format(TBCOST, "###,###,###.#") & " SHIPPED US$ " & VB.Format(TSHAMT, "##,###,###.##") & " SHIP COST NT$ " & VB.Format(TSHCOST, "###,###,###.#")
        End If

        DGd1.Visible = True
        DGd1.Height = ScrRate * 4050
        DGd1.Width = Me.Width - 20
        ' The grid starts directly under the top button row, at ScrRate * 1200.
        DGd1.Top = Cmd10.Top + Cmd10.Height
        DGd1.Left = Me.Left + 20
        ' Seventeen columns match the seventeen texts, Txt0 to Txt16, captured for every row.
        ' Columns 9 to 16 carry data but have blank headers.
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True
        ' With no new-row placeholder, the grid holds exactly the fifteen added rows, which the
        ' row-height code relies on.
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False
        DGd1.Columns(0).Name = "原廠編號"
        DGd1.Columns(1).Name = "採購額"
        DGd1.Columns(2).Name = "採購量"
        DGd1.Columns(3).Name = "最後價"
        DGd1.Columns(4).Name = "後成本"
        DGd1.Columns(5).Name = "利潤%"
        DGd1.Columns(6).Name = "品名"
        DGd1.Columns(7).Name = "出貨量"
        DGd1.Columns(8).Name = "出貨額"
        DGd1.Columns(9).Name = ""
        DGd1.Columns(10).Name = ""
        DGd1.Columns(11).Name = ""
        DGd1.Columns(12).Name = ""
        DGd1.Columns(13).Name = ""
        DGd1.Columns(14).Name = ""
        DGd1.Columns(15).Name = ""
        DGd1.Columns(16).Name = ""

        CC = 1
        ' The index must be set before any Seek. It selects the key order, TBUYAMT, TQTY or
        ' NBRCSTM, that paging walks through.
        Rs1.Requery()
        If OperMode = "AMT" Then
            Rs1.Index = "TBUYAMT"
        ElseIf OperMode = "QTY" Then
            Rs1.Index = "TQTY"
        Else
            Rs1.Index = "NBRCSTM"
        End If

        ' On the first show, the page starts at the first record in index order, and BeginShow is
        ' cleared so later calls seek from the stored key instead.
        If BeginShow = "Y" Then
            Rs1.MoveFirst()
            If OperMode = "AMT" Then
                PageBeginItem = Rs1.Fields("TBUYAMT").Value
            ElseIf OperMode = "QTY" Then
                PageBeginItem = Rs1.Fields("TQTY").Value
            Else
                PageBeginItem = Rs1.Fields("NBR").Value
            End If
            BeginShow = "N"
        Else
            If OperMode = "AMT" Then
                ' In amount mode only an exact key match is accepted. If nothing matches, the page
                ' falls back to the first record.
                Rs1.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
                If Rs1.EOF = False Then
                    PageBeginItem = Rs1.Fields("TBUYAMT").Value
                Else
                    Rs1.MoveFirst()
                    PageBeginItem = Rs1.Fields("TBUYAMT").Value
                End If
            ElseIf OperMode = "QTY" Then
                ' In quantity mode, adSeekBeforeEQ lands on the matching key or the nearest key
                ' before it.
                Rs1.Seek(PageBeginItem, SeekEnum.adSeekBeforeEQ)
                If Rs1.EOF = False Then
                    PageBeginItem = Rs1.Fields("TQTY").Value
                Else
                    Rs1.MoveFirst()
                    PageBeginItem = Rs1.Fields("TQTY").Value
                End If
            Else
                ' In number mode, adSeekAfterEQ lands on the matching key or the nearest key after
                ' it. Past the end, the page restarts at the first record.
                Rs1.Seek(PageBeginItem, SeekEnum.adSeekAfterEQ)
                If Rs1.EOF = False Then
                    PageBeginItem = Rs1.Fields("NBR").Value
                Else
                    Rs1.MoveFirst()
                    PageBeginItem = Rs1.Fields("NBR").Value
                End If
            End If
        End If

        ' Null fields of the current record, which is the page's first, are overwritten with ""
        ' for adVarWChar fields and with 0 for every other type. Each change is saved at once with
        ' Update. Records further down the page are not touched here.
        For I = 0 To Rs1.Fields.Count - 1
            If IsDBNull(Rs1.Fields(I).Value) Then
                If Rs1.Fields(I).Type = ADODB.DataTypeEnum.adVarWChar Then
                    Rs1.Fields(I).Value = ""
                Else
                    Rs1.Fields(I).Value = 0
                End If
                Rs1.Update()
            End If
        Next

        ' After the writes, the recordset is reloaded and its index set again, so the Seek below
        ' runs in the mode's key order on the updated data.
        Rs1.Requery()
        If OperMode = "AMT" Then
            Rs1.Index = "TBUYAMT"
        ElseIf OperMode = "QTY" Then
            Rs1.Index = "TQTY"
        Else
            Rs1.Index = "NBRCSTM"
        End If

        ' PageBeginItem now holds a key read from an actual record, so this exact-match Seek
        ' normally finds it. If it reaches EOF, MovePrevious steps back to the last record
        ' instead.
        Rs1.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        ' The snapshot must be taken now, because the next FieldValueAdd call overwrites the same
        ' text boxes.
        Dim ColAryStr1() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' Each following row repeats this step. Once EOF is hit, MovePrevious returns to the last
        ' record, so every remaining row is built from that record with GG set to "0".
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim ColAryStr2() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim ColAryStr3() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim ColAryStr4() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim ColAryStr5() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim ColAryStr6() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim ColAryStr7() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim ColAryStr8() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim ColAryStr9() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim ColAryStr10() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim ColAryStr11() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim ColAryStr12() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim ColAryStr13() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim ColAryStr14() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim ColAryStr15() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' The fifteenth step also records PageEndItem as the key of the last row shown, or of the
        ' recordset's last record when the data ended earlier.
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
            If OperMode = "AMT" Then
                PageEndItem = Rs1.Fields("TBUYAMT").Value
            ElseIf OperMode = "QTY" Then
                PageEndItem = Rs1.Fields("TQTY").Value
            Else
                PageEndItem = Rs1.Fields("NBR").Value
            End If
        Else
            Rs1.MovePrevious()
            If OperMode = "AMT" Then
                PageEndItem = Rs1.Fields("TBUYAMT").Value
            ElseIf OperMode = "QTY" Then
                PageEndItem = Rs1.Fields("TQTY").Value
            Else
                PageEndItem = Rs1.Fields("NBR").Value
            End If
            GG = "0"
            FieldValueAdd()
        End If

        ' The rows are added in read order, so grid row 0 is the page's first record.
        For Each Ss As String() In New Object() {ColAryStr1, ColAryStr2, ColAryStr3, ColAryStr4, ColAryStr5, ColAryStr6, ColAryStr7, ColAryStr8, ColAryStr9, ColAryStr10, ColAryStr11, ColAryStr12, ColAryStr13, ColAryStr14, ColAryStr15}
            DGd1.Rows.Add(Ss)
        Next

        Dim DGd1Row1 As DataGridViewRow = DGd1.Rows(0)
        ' Each row gets one fifteenth of the grid height. With ScrRate 1 the grid is 4050 high, so
        ' each row is 270.
        DGd1Row1.Height = DGd1.Height / 15
        Dim DGd1Row2 As DataGridViewRow = DGd1.Rows(1)
        DGd1Row2.Height = DGd1.Height / 15
        Dim DGd1Row3 As DataGridViewRow = DGd1.Rows(2)
        DGd1Row3.Height = DGd1.Height / 15
        Dim DGd1Row4 As DataGridViewRow = DGd1.Rows(3)
        DGd1Row4.Height = DGd1.Height / 15
        Dim DGd1Row5 As DataGridViewRow = DGd1.Rows(4)
        DGd1Row5.Height = DGd1.Height / 15
        Dim DGd1Row6 As DataGridViewRow = DGd1.Rows(5)
        DGd1Row6.Height = DGd1.Height / 15
        Dim DGd1Row7 As DataGridViewRow = DGd1.Rows(6)
        DGd1Row7.Height = DGd1.Height / 15
        Dim DGd1Row8 As DataGridViewRow = DGd1.Rows(7)
        DGd1Row8.Height = DGd1.Height / 15
        Dim DGd1Row9 As DataGridViewRow = DGd1.Rows(8)
        DGd1Row9.Height = DGd1.Height / 15
        Dim DGd1Row10 As DataGridViewRow = DGd1.Rows(9)
        DGd1Row10.Height = DGd1.Height / 15
        Dim DGd1Row11 As DataGridViewRow = DGd1.Rows(10)
        DGd1Row11.Height = DGd1.Height / 15
        Dim DGd1Row12 As DataGridViewRow = DGd1.Rows(11)
        DGd1Row12.Height = DGd1.Height / 15
        Dim DGd1Row13 As DataGridViewRow = DGd1.Rows(12)
        DGd1Row13.Height = DGd1.Height / 15
        Dim DGd1Row14 As DataGridViewRow = DGd1.Rows(13)
        DGd1Row14.Height = DGd1.Height / 15
        Dim DGd1Row15 As DataGridViewRow = DGd1.Rows(14)
        DGd1Row15.Height = DGd1.Height / 15

        ' Columns are sized to their contents only after all fifteen rows exist, so the widths fit
        ' every value on the page.
        DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

        ' Cmd14 to Cmd110 form one row at height 5700. Each slot is 9600/9, about 1066.7 wide, so
        ' Cmd15 starts near 1066.7 and Cmd110, at slot 6, starts at 6400.
        For I = 4 To 10
            Me.Controls("Cmd1" & I).Visible = True
            Me.Controls("Cmd1" & I).Top = ScrRate * 5700
            If I = 10 Then
                Me.Controls("Cmd1" & I).Left = ScrRate2 * (I - 4) * 9600 / 9
            Else
                Me.Controls("Cmd1" & I).Left = ScrRate2 * (I - 4) * 9600 / 9
            End If
            Me.Controls("Cmd1" & I).Height = ScrRate * 300
            If I = 10 Then
                ' Cmd110 spans three slots, 3200 wide, so the row ends at 9600, level with the top
                ' buttons.
                Me.Controls("Cmd1" & I).Width = ScrRate2 * 9600 / 9 * 3
            Else
                Me.Controls("Cmd1" & I).Width = ScrRate2 * 9600 / 9
            End If
        Next

        ' The captions of the three sort buttons follow the three OperMode keys used for Rs1.Index
        ' above.
        Cmd14.Text = "編號排序"
        Cmd15.Text = "金額排序"
        Cmd16.Text = "數量排序"
        Cmd17.Text = ""

        ' Only CaseType "VELNETRO" gets a caption on Cmd18. Otherwise its text is blank.
        If CaseType = "VELNETRO" Then
            Cmd18.Text = "給客戶專用明細"
        Else
            Cmd18.Text = ""
        End If

        Cmd19.Text = "轉EXCEL"

        Cmd110.BackColor = Color.Azure
        ' Cmd110 shows the sort order actually in use, chosen by the same OperMode test as the
        ' index.
        If OperMode = "AMT" Then
            Cmd110.Text = "排序依照: 採購金額"
        ElseIf OperMode = "QTY" Then
            Cmd110.Text = "排序依照: 採購數量"
        Else
            Cmd110.Text = "目前排序: 產品編號"
        End If
    End Sub

End Class
