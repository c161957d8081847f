' Builds a paged view of order lines from the ADODB recordset Rs1 in the grid DGd1, and wires
' three buttons to it. Cmd13 swaps Rs1 between its FCTY and ITMREC indexes, sets BeginShow to "Y"
' and redraws through a show method chosen by Para and CaseType. Cmd14 and Cmd15 set print flags
' and call LodrPrtKind. VsOdrQtyShow positions Rs1 at the saved page start (PageBeginItem, plus
' PageBgnRec under FCTY), reads 15 records through FieldValueAdd into Txt0..Txt16, copies each
' into a grid row and records the page end. The form-level fields Rs1, BeginShow, GG and the Page*
' keys carry this state between calls.
Imports ADODB
Partial Public Class ExpBackOdr
    Inherits System.Windows.Forms.Form

    Private Sub Cmd13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd13.Click
        If (TxtR1Show = "ODQTRCD") Then
        End If
        ' Because of the Or, in VSODR mode the index is toggled whatever TxtR1Show holds.
        If (TxtR1Show = "ODCHK" Or Para = "VSODR") Then
            ' The captions follow the new ordering. In VSODR mode VsOdrQtyShow rewrites Cmd12 and
            ' Cmd13 from Rs1.Index and blanks Cmd14, so the Cmd14 text set here is replaced there.
            If (Rs1.Index = "FCTY") Then
                Rs1.Index = "ITMREC"
                Cmd12.Text = "序號搜尋 "
                Cmd14.Text = "改工廠順序"
            Else
                Rs1.Index = "FCTY"
                Cmd12.Text = "工廠搜尋 "
                Cmd14.Text = "改序號順序"
            End If
            ' The saved page key belongs to the old ordering, so BeginShow "Y" makes the redraw
            ' start again from the first record under the new index.
            BeginShow = "Y"

            ' VSODR redraws with VsOdrQtyShow. Otherwise CaseType "NTU" picks LodrShipQtyShowOLD,
            ' and any other value picks LodrShipQtyShow.
            If Para = "VSODR" Then
                VsOdrQtyShow()
            Else
                If CaseType = "NTU" Then
                    LodrShipQtyShowOLD()
                Else
                    LodrShipQtyShow()
                End If
            End If
        End If

    End Sub

    Private Sub Cmd14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd14.Click

        If (TxtR1Show = "ODQTRCD") Then
        End If
        If (TxtR1Show = "ODCHK") Then
            ' The same three flags are set before LodrPrtKind is called. Cmd15 differs only in
            ' PRTFORM, ODEXCEL instead of ODPRNT.
            FSTPRT = "Y"
            PRTFORM = "ODPRNT"
            ScreenTurns = "3"
            LodrPrtKind()
        End If
    End Sub

    Private Sub Cmd15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd15.Click
        If (TxtR1Show = "ODQTRCD") Then
        End If

        If (TxtR1Show = "ODCHK") Then
            FSTPRT = "Y"
            PRTFORM = "ODEXCEL"
            ScreenTurns = "3"
            LodrPrtKind()
        End If
    End Sub
    ''' <summary>
    ''' Draws one page of 15 rows starting at the saved page key. It changes the current record of
    ''' Rs1 and writes null fields back as "" or 0.
    ''' </summary>
    Sub VsOdrQtyShow()
        Dim I As Integer, J As Double
        Dim TxtShow1, TxtShow2, TxtShow3, TxtShow4, TxtShow5, TxtShow6, TxtShow7, TxtShow8, TxtShow9 As String()
        Dim TxtShow10, TxtShow11, TxtShow12, TxtShow13, TxtShow14, TxtShow15, TxtShow16, TxtShow17 As String()
        Dim Row1 As DataGridViewRow, Row2 As DataGridViewRow, Row3 As DataGridViewRow, Row4 As DataGridViewRow, Row5 As DataGridViewRow
        Dim Row6 As DataGridViewRow, Row7 As DataGridViewRow, Row8 As DataGridViewRow, Row9 As DataGridViewRow, Row10 As DataGridViewRow
        Dim Row11 As DataGridViewRow, Row12 As DataGridViewRow, Row13 As DataGridViewRow, Row14 As DataGridViewRow, Row15 As DataGridViewRow
        Dim Item As Object(), Value As String()
        ' Rows are cleared before the layout is rebuilt, because each call adds exactly 15 new
        ' rows.
        ControlHide()
        DGd1.Rows.Clear()


        CmdReturn0.Visible = True
        ' Vertical sizes are scaled by ScrRate and horizontal ones by ScrRate2. With ScrRate 0.1,
        ' the button's Top is 600 and its Height is 50.
        CmdReturn0.Top = ScrRate * 6000
        CmdReturn0.Left = ScrRate2 * 8500
        CmdReturn0.Height = ScrRate * 500
        CmdReturn0.Width = ScrRate2 * 1100
        CmdReturn0.Text = "結束"

        ' LblExp0..LblExp2 are stacked 300 scaled units apart. With ScrRate 0.1, their tops are
        ' 600, 630 and 660.
        For I = 0 To 2
            Me.Controls("LblExp" & I).Visible = True
            Me.Controls("LblExp" & I).Top = ScrRate * 6000 + ScrRate * 300 * I
            Me.Controls("LblExp" & I).Left = ScrRate2 * 500
            Me.Controls("LblExp" & I).Height = ScrRate * 300
            Me.Controls("LblExp" & I).Width = ScrRate2 * 8500
        Next I
        If (Para = "VSODR") Then
            '1.總體未出貨金額:US$xxxxxx  成本:xxxxxx  2.未出貨材積:xxxx CFT 3. 如要結束查詢資料, 請點右邊 [結束] 按紐, !!
            LblExp0.Text = " 1. 目前未出貨金額   US$" & Format(TAMT, "##,###,##0.00") & "  成本: NT$ " & Format(TCOST, "###,###,##0.00")
            LblExp1.Text = " 1. 目前未出貨材積   " & Format(TMEA, "##,###,##0.00") & " CFT"
            LblExp2.Text = "3. 如要結束查詢資料, 請點右邊 [結束] 按紐, !!"
        End If

        For I = 0 To 5
            Me.Controls("Cmd1" & I).Visible = True
            Me.Controls("Cmd1" & I).Top = ScrRate * 700
            Me.Controls("Cmd1" & I).Left = ScrRate2 * 0 + ScrRate2 * I * 1600
            Me.Controls("Cmd1" & I).Height = ScrRate * 500
            Me.Controls("Cmd1" & I).Width = ScrRate2 * 1600
        Next I
        Cmd10.Text = "上一頁 "
        Cmd11.Text = "下一頁 "
        ' The search and reorder captions always describe the index currently set on Rs1.
        If (Rs1.Index = "FCTY") Then
            Cmd12.Text = "工廠搜尋 "
            Cmd13.Text = "改序號順序"
        Else
            Cmd12.Text = "序號搜尋 "
            Cmd13.Text = "改工廠順序"
        End If
        Cmd14.Text = ""
        Cmd15.Text = ""
        ShowColum = 10

        DGd1.Visible = True
        DGd1.Height = ScrRate * 4050
        DGd1.Width = Me.Width - 20
        DGd1.Top = Cmd10.Top + Cmd10.Height
        DGd1.Left = 20
        ' The grid has 17 columns, one for each Txt0..Txt16 value copied into a row. Only the
        ' first nine have header names.
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False
        ' The header and each of the 15 rows get one sixteenth of the grid height, so together
        ' they fill it. A height of 405 gives 25.3125, which is stored as 25.
        DGd1.ColumnHeadersHeight = DGd1.Height / 16
        DGd1.Columns.Item(0).Name = "序號"
        DGd1.Columns.Item(1).Name = "客序"
        DGd1.Columns.Item(2).Name = "原廠編號"
        DGd1.Columns.Item(3).Name = "工廠編號"
        DGd1.Columns.Item(4).Name = "訂貨量"
        DGd1.Columns.Item(5).Name = "總出貨"
        DGd1.Columns.Item(6).Name = "未出貨"
        DGd1.Columns.Item(7).Name = "工廠"
        DGd1.Columns.Item(8).Name = "品名"
        DGd1.Columns.Item(9).Name = ""
        DGd1.Columns.Item(10).Name = ""
        DGd1.Columns.Item(11).Name = ""
        DGd1.Columns.Item(12).Name = ""
        DGd1.Columns.Item(13).Name = ""
        DGd1.Columns.Item(14).Name = ""
        DGd1.Columns.Item(15).Name = ""
        DGd1.Columns.Item(16).Name = ""

        ' On a fresh start the first record's key is saved. Under FCTY the key is the pair FCTY
        ' plus ITMREC, because the seek below needs both values.
        If BeginShow = "Y" Then
            Rs1.MoveFirst()
            If Rs1.Index = "FCTY" Then
                PageBeginItem = Rs1.Fields("FCTY").Value
                PageBgnRec = Rs1.Fields("ITMREC").Value
            Else
                PageBeginItem = Rs1.Fields("ITMREC").Value
            End If
            BeginShow = "N"
        Else
            ' The page is re-found by seeking its saved key. If nothing matches (EOF), the code
            ' falls back to the first record and saves that key instead.
            If Rs1.Index = "FCTY" Then
                Rs1.Seek(New Object() {PageBeginItem, PageBgnRec}, SeekEnum.adSeekFirstEQ)
            Else
                Rs1.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
            End If
            If Not Rs1.EOF Then
                If Rs1.Index = "FCTY" Then
                    PageBeginItem = Rs1.Fields("FCTY").Value
                    PageBgnRec = Rs1.Fields("ITMREC").Value
                Else
                    PageBeginItem = Rs1.Fields("ITMREC").Value
                End If
            Else
                Rs1.MoveFirst()
                If Rs1.Index = "FCTY" Then
                    PageBeginItem = Rs1.Fields("FCTY").Value
                    PageBgnRec = Rs1.Fields("ITMREC").Value
                Else
                    PageBeginItem = Rs1.Fields("ITMREC").Value
                End If
            End If
        End If

        ' Null fields in the current record are replaced: type 202 (adVarWChar) gets "" and every
        ' other type gets 0. Each replacement is written back with Update.
        For J = 0 To Rs1.Fields.Count - 1
            If IsDBNull((Rs1(J).Value)) Then
                If Rs1(J).Type = 202 Then
                    Rs1(J).Value = ""
                Else
                    Rs1(J).Value = 0
                End If
                Rs1.Update()
            End If
        Next J
        ' Requery re-runs the query and loses the position. The index is set again and the page
        ' start is sought once more before reading.
        If Rs1.Index = "FCTY" Then
            Rs1.Requery()
            Rs1.Index = "FCTY"
            Rs1.Seek(New Object() {PageBeginItem, PageBgnRec}, SeekEnum.adSeekFirstEQ)
        Else
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            Rs1.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
        End If

        ' GG tells FieldValueAdd whether a real record was reached ("1"). "0" means EOF was hit
        ' and the last record was re-read after MovePrevious.
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If


        ' The text boxes are snapshotted into an array before the next record overwrites them
        ' through FieldValueAdd.
        TxtShow1 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' This step repeats 15 times. Past the end, each step moves to EOF and back, so the last
        ' record repeats. With 3 records left, rows 4 to 15 all show the third record with GG "0".
        Rs1.MoveNext()
        '移動下一筆資料
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        TxtShow2 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        '移動下一筆資料
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        TxtShow3 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        '移動下一筆資料
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        TxtShow4 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        '移動下一筆資料
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        TxtShow5 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        '移動下一筆資料
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        TxtShow6 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        '移動下一筆資料
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        TxtShow7 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        '移動下一筆資料
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        TxtShow8 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        '移動下一筆資料
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        TxtShow9 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        '移動下一筆資料
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        TxtShow10 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        '移動下一筆資料
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        TxtShow11 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        '移動下一筆資料
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        TxtShow12 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        '移動下一筆資料
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        TxtShow13 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        '移動下一筆資料
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        TxtShow14 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        '移動下一筆資料
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        TxtShow15 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' Only the 15th step records PageEndItem, taking the key of the record it reached.
        Rs1.MoveNext()
        '移動下一筆資料
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
            If Rs1.Index = "FCTY" Then
                PageEndItem = Rs1.Fields("FCTY").Value
                PageEndRec = Rs1.Fields("ITMREC").Value
            Else
                PageEndItem = Rs1.Fields("ITMREC").Value
            End If
        Else
            ' In the EOF case PageEndItem takes ITMREC even under the FCTY index, and PageEndRec
            ' keeps its earlier value.
            Rs1.MovePrevious()
            PageEndItem = Rs1.Fields("ITMREC").Value
            GG = "0"
            FieldValueAdd()
        End If


        ' Item holds the 15 row arrays, and For Each casts each one back to String() for Rows.Add.
        Item = New Object() {TxtShow1, TxtShow2, TxtShow3, TxtShow4, TxtShow5, TxtShow6, TxtShow7, TxtShow8, TxtShow9,
                             TxtShow10, TxtShow11, TxtShow12, TxtShow13, TxtShow14, TxtShow15}
        For Each Value In Item
            DGd1.Rows.Add(Value)
        Next
        ' Rows.Add does not take a height, so each of the 15 rows is given the same one-sixteenth
        ' height after insertion.
        Row1 = DGd1.Rows(0)
        Row1.Height = DGd1.Height / 16
        Row2 = DGd1.Rows(1)
        Row2.Height = DGd1.Height / 16
        Row3 = DGd1.Rows(2)
        Row3.Height = DGd1.Height / 16
        Row4 = DGd1.Rows(3)
        Row4.Height = DGd1.Height / 16
        Row5 = DGd1.Rows(4)
        Row5.Height = DGd1.Height / 16
        Row6 = DGd1.Rows(5)
        Row6.Height = DGd1.Height / 16
        Row7 = DGd1.Rows(6)
        Row7.Height = DGd1.Height / 16
        Row8 = DGd1.Rows(7)
        Row8.Height = DGd1.Height / 16
        Row9 = DGd1.Rows(8)
        Row9.Height = DGd1.Height / 16
        Row10 = DGd1.Rows(9)
        Row10.Height = DGd1.Height / 16
        Row11 = DGd1.Rows(10)
        Row11.Height = DGd1.Height / 16
        Row12 = DGd1.Rows(11)
        Row12.Height = DGd1.Height / 16
        Row13 = DGd1.Rows(12)
        Row13.Height = DGd1.Height / 16
        Row14 = DGd1.Rows(13)
        Row14.Height = DGd1.Height / 16
        Row15 = DGd1.Rows(14)
        Row15.Height = DGd1.Height / 16
        ' Columns are sized to their contents after the rows exist, so the widths fit the current
        ' page's values.
        DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

    End Sub

End Class
