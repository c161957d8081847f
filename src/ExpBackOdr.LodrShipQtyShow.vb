' Builds one page of a shipment grid from the indexed recordset Rs1, fifteen consecutive records
' at a time. It lays out the end button, three explanation labels and six command buttons, then
' defines the 17-column DGd1 grid. Rs1 is positioned at the page's start key and walked forward,
' calling FieldValueAdd for each record and reading the values back from Txt0–Txt16, so
' FieldValueAdd must fill those boxes from the current record. Paging state is shared through
' BeginShow, PageBeginItem/PageBgnRec and PageEndItem/PageEndRec. The current index name ("FCTY"
' or "ITMREC") decides whether a key is the pair (FCTY, ITMREC) or ITMREC alone.
Partial Public Class ExpBackOdr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ITMREC of the last row shown when Rs1 is ordered by FCTY. It is paired with PageEndItem to
    ''' form the composite end key of the page, and is set only where the fifteenth row is read.
    ''' </summary>
    Dim PageEndRec As Double '序號開頭的"項次" KEY 值 
    ''' <summary>
    ''' Both are declared As Object and are only read in this method, by Format in the "ODCHK"
    ''' branch.
    ''' </summary>
    Dim TMEA, TAMT As Object '總材積 ,總金額 
    ''' <summary>
    ''' Only read by the cost text in the "ODCHK" branch.
    ''' </summary>
    Dim TCOST As Double '總成本 
    ''' <summary>
    ''' Each call clears and rebuilds the whole page. Vertical sizes are scaled by ScrRate and
    ''' horizontal ones by ScrRate2.
    ''' </summary>
    Public Sub LodrShipQtyShow()
        '************************************************************************************************
        '* (是)程式檔案名稱          : LodrShipQtyShow ="出貨資料序號顯示" 
        '* (是)程式說明              : 出貨資料序號顯示 
        '* (是)發展日期時           : 92/07/29-30 
        '************************************************************************************************
        '*
        ControlHide()

        ' Leaves the grid empty so the fifteen rows added later are its only rows. The row-height
        ' code indexes rows 0 to 14 and relies on exactly that count.
        DGd1.Rows.Clear()
        CmdReturn0.Visible = True '結束按鈕
        ' Example: with ScrRate = 0.1 the button's Top is 600 and its Height is 50.
        CmdReturn0.Top = ScrRate * 6000
        CmdReturn0.Left = ScrRate2 * 8500
        CmdReturn0.Height = ScrRate * 500
        CmdReturn0.Width = ScrRate2 * 1100
        CmdReturn0.Text = "結束"
        ' Labels LblExp0..LblExp2 are found by name through Me.Controls, which only searches the
        ' form's direct children. They are stacked 300 units apart, at 6000, 6300 and 6600 times
        ' ScrRate.
        For I As Integer = 0 To 2
            With Me.Controls("LblExp" & I)
                .Visible = True
                .Top = ScrRate * 6000 + ScrRate * 300 * I
                .Left = ScrRate2 * 500
                .Height = ScrRate * 300
                .Width = ScrRate2 * 8500
            End With
        Next

        ' For any other Para value the labels keep whatever text they already had.
        If Para = "ODCHK" Then
            ' The pattern "##,###,##0.00" gives two decimals and thousands separators: 1234567.5
            ' becomes "1,234,567.50".
            LblExp0.Text = " 1. 目前未出貨金額   US$" & Format(TAMT, "##,###,##0.00") & "  成本: NT$ " & Format(TCOST, "###,###,##0.00")
            LblExp1.Text = " 1. 目前未出貨材積   " & Format(TMEA, "##,###,##0.00") & " CFT"
            LblExp2.Text = "3. 如要結束查詢資料, 請點右邊 [結束] 按紐, !!"
        End If

        ' Six buttons Cmd10..Cmd15 sit in one row, each 1600 wide, at lefts 0, 1600, …, 8000 times
        ' ScrRate2.
        For I As Integer = 0 To 5
            With Me.Controls("Cmd1" & I)
                .Visible = True
                .Top = ScrRate * 700
                .Left = ScrRate2 * 0 + ScrRate2 * I * 1600
                .Height = ScrRate * 500
                .Width = ScrRate2 * 1600
            End With
        Next
        Cmd10.Text = "上一頁 "
        Cmd11.Text = "下一頁 "
        ' Cmd12 and Cmd13 follow the current index: under FCTY they search by factory and switch
        ' to serial order, otherwise the reverse.
        If Rs1.Index = "FCTY" Then
            Cmd12.Text = "工廠搜尋 "
            Cmd13.Text = "改序號順序"
        Else
            Cmd12.Text = "序號搜尋 "
            Cmd13.Text = "改工廠順序"
        End If
        Cmd14.Text = "印表"
        Cmd15.Text = "轉EXCEL"
        ShowColum = 10
        DGd1.Visible = True
        DGd1.Height = ScrRate * 4050
        DGd1.Width = Me.Width - 20
        ' Places the grid directly under the button row.
        DGd1.Top = Cmd10.Top + Cmd10.Height
        DGd1.Left = 20
        DGd1.RowHeadersVisible = False
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False
        ' The header takes 1/16 of the grid height, as does each of the fifteen rows, so together
        ' they fill sixteen equal slices. Example: a height of 405 gives 405/16 = 25.3125, stored
        ' as 25.
        DGd1.ColumnHeadersHeight = DGd1.Height / 16
        ' Columns are named by position. Columns 9–16 are four PKG/quantity pairs, and the four
        ' quantity columns share one name, so a lookup by that name returns column 10.
        DGd1.Columns(0).Name = "序號"
        DGd1.Columns(1).Name = "客序"
        DGd1.Columns(2).Name = "原廠編號"
        DGd1.Columns(3).Name = "工廠編號"
        DGd1.Columns(4).Name = "訂貨量"
        DGd1.Columns(5).Name = "總出貨"
        DGd1.Columns(6).Name = "未出貨"
        DGd1.Columns(7).Name = "工廠"
        DGd1.Columns(8).Name = "品名"
        DGd1.Columns(9).Name = "1批PKG"
        DGd1.Columns(10).Name = "數量"
        DGd1.Columns(11).Name = "2批PKG"
        DGd1.Columns(12).Name = "數量"
        DGd1.Columns(13).Name = "3批PKG"
        DGd1.Columns(14).Name = "數量"
        DGd1.Columns(15).Name = "4批PKG"
        DGd1.Columns(16).Name = "數量"
        '序號抓出來的順序不一定是第一筆,所以從第一筆進行
        If BeginShow = "Y" Then '第一次
            ' First display: start at the first record in the current index order and save its key
            ' as the page start. Under FCTY, ITMREC is also saved, because the seek needs both key
            ' parts.
            Rs1.MoveFirst()        '取資料
            If Rs1.Index = "FCTY" Then
                PageBeginItem = Rs1.Fields("FCTY").Value
                PageBgnRec = Rs1.Fields("ITMREC").Value
            Else
                PageBeginItem = Rs1.Fields("ITMREC").Value
            End If
            ' Later calls, such as previous or next page, seek the saved start key instead of
            ' going back to the first record.
            BeginShow = "N"
        Else       '上一頁 下一頁 時之執行
            If Rs1.Index = "FCTY" Then
                ' A composite index is sought with an array of key values in index order. The
                ' ITMREC index takes one value.
                Rs1.Seek(New Object() {PageBeginItem, PageBgnRec})
            Else
                Rs1.Seek(PageBeginItem)
            End If
            ' A seek that finds no matching key leaves Rs1 at EOF. In that case the page falls
            ' back to the first record.
            If Not Rs1.EOF Then
                If Rs1.Index = "FCTY" Then
                    PageBeginItem = Rs1.Fields("FCTY").Value
                    PageBgnRec = Rs1.Fields("ITMREC").Value
                Else
                    PageBeginItem = Rs1.Fields("ITMREC").Value
                End If
            Else '先返回,再搜尋,還沒有就顯示在第一筆
                Rs1.MoveFirst()
                If Rs1.Index = "FCTY" Then
                    PageBeginItem = Rs1.Fields("FCTY").Value
                    PageBgnRec = Rs1.Fields("ITMREC").Value
                Else
                    PageBeginItem = Rs1.Fields("ITMREC").Value
                End If
            End If
        End If
        '
        '始設值, 無資料之域為空白及零
        For I As Double = 0 To Rs1.Fields.Count - 1
            ' Only the fields of the current record are checked. A null becomes "" when the field
            ' is adVarWChar and 0 for every other type, and each replacement is written back with
            ' Update.
            If IsDBNull(Rs1.Fields(I).Value) Then
                If Rs1.Fields(I).Type = ADODB.DataTypeEnum.adVarWChar Then
                    Rs1.Fields(I).Value = ""
                Else
                    Rs1.Fields(I).Value = 0
                End If
                Rs1.Update()
            End If
        Next
        '第一筆
        If Rs1.Index = "FCTY" Then '工廠
            ' The index is assigned again after Requery, before the seek, so the seek uses the
            ' intended key order.
            Rs1.Requery()
            Rs1.Index = "FCTY"
            Rs1.Seek(New Object() {PageBeginItem, PageBgnRec})
        Else
            Rs1.Requery()
            Rs1.Index = "ITMREC" '項次
            Rs1.Seek(PageBeginItem)
        End If

        ' If the start key is no longer found, step back from EOF to the last record and build the
        ' row with GG = "0".
        If Not Rs1.EOF Then
            GG = "1" '現在項次
            ' Fills Txt0–Txt16 from the current record. They are read into FieldSum0 right after.
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0" '前一項次
            FieldValueAdd()
        End If

        ' One array per grid row, each holding 17 strings that line up with the 17 columns.
        Dim FieldSum0(), FieldSum1(), FieldSum2(), FieldSum3(), FieldSum4() As String
        Dim FieldSum5(), FieldSum6(), FieldSum7(), FieldSum8(), FieldSum9() As String
        Dim FieldSum10(), FieldSum11(), FieldSum12(), FieldSum13(), FieldSum14() As String

        ' The snapshot must come before MoveNext, or the row would show the next record.
        FieldSum0 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' Each step uses the same pattern: advance, and on EOF move back to the last record with
        ' GG = "0". Example: if only three records remain from the start, rows 0–2 come from them
        ' and rows 3–14 are all built again from the third record with GG = "0".
        Rs1.MoveNext()

        If Not Rs1.EOF Then
            GG = "1" '現在項次
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0" '前一項次
            FieldValueAdd()
        End If

        FieldSum1 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1" '現在項次
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0" '前一項次
            FieldValueAdd()
        End If

        FieldSum2 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1" '現在項次
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0" '前一項次
            FieldValueAdd()
        End If

        ' Row 3 follows the same advance-or-repeat rule.
        FieldSum3 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()

        If Not Rs1.EOF Then
            GG = "1" '現在項次
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0" '前一項次
            FieldValueAdd()
        End If

        FieldSum4 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1" '現在項次
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0" '前一項次
            FieldValueAdd()
        End If

        FieldSum5 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1" '現在項次
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0" '前一項次
            FieldValueAdd()
        End If

        FieldSum6 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()

        If Not Rs1.EOF Then
            GG = "1" '現在項次
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0" '前一項次
            FieldValueAdd()
        End If

        FieldSum7 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()

        If Not Rs1.EOF Then
            GG = "1" '現在項次
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0" '前一項次
            FieldValueAdd()
        End If

        FieldSum8 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()

        If Not Rs1.EOF Then
            GG = "1" '現在項次
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0" '前一項次
            FieldValueAdd()
        End If

        ' Row 9 follows the same rule.
        FieldSum9 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()

        If Not Rs1.EOF Then
            GG = "1" '現在項次
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0" '前一項次
            FieldValueAdd()
        End If

        FieldSum10 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()

        If Not Rs1.EOF Then
            GG = "1" '現在項次
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0" '前一項次
            FieldValueAdd()
        End If

        FieldSum11 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()

        If Not Rs1.EOF Then
            GG = "1" '現在項次
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0" '前一項次
            FieldValueAdd()
        End If

        FieldSum12 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()

        If Not Rs1.EOF Then
            GG = "1" '現在項次
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0" '前一項次
            FieldValueAdd()
        End If

        FieldSum13 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()

        ' The fifteenth record also supplies the page end key used for the next page.
        If Not Rs1.EOF Then
            GG = "1" '現在項次
            FieldValueAdd()
            If Rs1.Index = "FCTY" Then
                PageEndItem = Rs1.Fields("FCTY").Value
                PageEndRec = Rs1.Fields("ITMREC").Value
            Else
                PageEndItem = Rs1.Fields("ITMREC").Value
            End If
        Else
            ' Past the end, the end key is taken from the last record after stepping back from
            ' EOF.
            Rs1.MovePrevious()
            If Rs1.Index = "FCTY" Then
                PageEndItem = Rs1.Fields("FCTY").Value
                PageEndRec = Rs1.Fields("ITMREC").Value
            Else
                PageEndItem = Rs1.Fields("ITMREC").Value
            End If
            GG = "0" '前一項次
            FieldValueAdd()
        End If

        FieldSum14 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        ' Rows are added in FieldSum0..FieldSum14 order, so the grid order matches the record
        ' order.
        Dim sumsC = New Object() {FieldSum0, FieldSum1, FieldSum2, FieldSum3, FieldSum4, FieldSum5, FieldSum6, FieldSum7, FieldSum8, FieldSum9, FieldSum10, FieldSum11, FieldSum12, FieldSum13, FieldSum14}
        For Each sums As String() In sumsC
            ' Each String() is passed as the whole parameter array of Rows.Add, so its 17 strings
            ' become the row's 17 cells.
            DGd1.Rows.Add(sums)
        Next
        '**********
        Dim rowC0 As DataGridViewRow = DGd1.Rows(0)
        ' Each row is given the same 1/16 slice of the grid height as the header.
        rowC0.Height = DGd1.Height / 16
        Dim rowC1 As DataGridViewRow = DGd1.Rows(1)
        rowC1.Height = DGd1.Height / 16
        Dim rowC2 As DataGridViewRow = DGd1.Rows(2)
        rowC2.Height = DGd1.Height / 16
        Dim rowC3 As DataGridViewRow = DGd1.Rows(3)
        rowC3.Height = DGd1.Height / 16
        Dim rowC4 As DataGridViewRow = DGd1.Rows(4)
        rowC4.Height = DGd1.Height / 16
        Dim rowC5 As DataGridViewRow = DGd1.Rows(5)
        rowC5.Height = DGd1.Height / 16
        Dim rowC6 As DataGridViewRow = DGd1.Rows(6)
        rowC6.Height = DGd1.Height / 16
        Dim rowC7 As DataGridViewRow = DGd1.Rows(7)
        rowC7.Height = DGd1.Height / 16
        Dim rowC8 As DataGridViewRow = DGd1.Rows(8)
        rowC8.Height = DGd1.Height / 16
        Dim rowC9 As DataGridViewRow = DGd1.Rows(9)
        rowC9.Height = DGd1.Height / 16
        Dim rowC10 As DataGridViewRow = DGd1.Rows(10)
        rowC10.Height = DGd1.Height / 16
        Dim rowC11 As DataGridViewRow = DGd1.Rows(11)
        rowC11.Height = DGd1.Height / 16
        Dim rowC12 As DataGridViewRow = DGd1.Rows(12)
        rowC12.Height = DGd1.Height / 16
        Dim rowC13 As DataGridViewRow = DGd1.Rows(13)
        rowC13.Height = DGd1.Height / 16
        Dim rowC14 As DataGridViewRow = DGd1.Rows(14)
        rowC14.Height = DGd1.Height / 16
        ' Runs after all rows are added, so column widths fit both the headers and the fifteen
        ' rows' contents.
        DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
    End Sub

End Class
