' Builds one page of a purchase-statistics browser on the ExpStat form. It lays out buttons, help
' labels and a 17-column grid, then fills the grid with 15 records from the ADODB recordset Rs3,
' in the sort order chosen by OperMode. Paging state lives in shared form fields. PageBeginItem,
' plus PageBeginItem2 for the two-part product-number key, says where the page starts. PageEndItem
' and PageEndItem2 are left holding the key of the record after the page, or of the last record
' when the page reaches the end. Records pass through FieldValueAdd into the Txt0 to Txt16 boxes,
' which are then copied into grid rows, so BeginShow, Para, OperMode and CaseType must already
' hold their values when this runs.
Imports Microsoft.Office.Interop
Imports ADODB
Imports Microsoft.VisualBasic.FileIO
Partial Public Class ExpStat
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Redraws the whole screen on every call, so the same routine serves the first display and
    ''' each later page, driven only by the shared paging fields.
    ''' </summary>
    Sub StatEachItemChkShow()
        ControlHide()
        ' Rows are cleared first because the page is always added as 15 fresh rows; without this,
        ' each call would append below the previous page.
        DGd1.Rows.Clear()
        CmdReturn0.Visible = True
        ' Vertical sizes are multiplied by ScrRate and horizontal ones by ScrRate2, so the layout
        ' units scale to the screen; with ScrRate = 0.1 this button's Top is 600 and its Height is
        ' 50.
        CmdReturn0.Top = ScrRate * 6000
        CmdReturn0.Left = ScrRate2 * 8500
        CmdReturn0.Height = ScrRate * 500
        CmdReturn0.Width = ScrRate2 * 1100
        CmdReturn0.Text = "結束"

        Dim i0 As Integer
        ' The labels are reached by building their names as strings, so each LblExp0 to LblExp3
        ' must be a direct child of the form; a nested or renamed label makes the lookup return
        ' Nothing and the property access throws. They stack 300 units apart, so LblExp3 sits at
        ' 6900 * ScrRate.
        For i0 = 0 To 3
            Me.Controls("LblExp" + CStr(i0)).Visible = True
            Me.Controls("LblExp" + CStr(i0)).Top = ScrRate * 6000 + ScrRate * 300 * i0
            Me.Controls("LblExp" + CStr(i0)).Left = ScrRate2 * 500
            Me.Controls("LblExp" + CStr(i0)).Height = ScrRate * 300
            Me.Controls("LblExp" + CStr(i0)).Width = ScrRate2 * 8500
        Next
        LblExp0.Text = "1. 你要查那一筆資料, 就將滑鼠移到那筆資料, 點一下 !!!!"
        LblExp1.Text = "2. 如果這些資料都不是你想要改的資料, 可點選上面的按紐去找 !!!!"
        LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        ' The fourth help line is left empty here, but it is still made visible and positioned
        ' with the others.
        LblExp3.Text = ""
        Dim i As Integer
        ' Cmd10, Cmd11 and Cmd12 form one row of equal 3200-unit buttons placed edge to edge; for
        ' i = 2, Left is 6400 * ScrRate2, so the row spans 0 to 9600.
        For i = 0 To 2
            Me.Controls("Cmd1" + CStr(i)).Visible = True
            Me.Controls("Cmd1" + CStr(i)).Top = ScrRate * 700
            Me.Controls("Cmd1" + CStr(i)).Left = ScrRate2 * 0 + ScrRate2 * i * 3200
            Me.Controls("Cmd1" + CStr(i)).Height = ScrRate * 500
            Me.Controls("Cmd1" + CStr(i)).Width = ScrRate2 * 3200
        Next
        Cmd10.Text = "上一頁  "
        Cmd11.Text = "下一頁 "
        ' The search button's caption follows the current sort mode, matching the key that the
        ' index below uses.
        If OperMode = "AMT" Then
            Cmd12.Text = "輸某一金額搜尋  "
        ElseIf OperMode = "QTY" Then
            Cmd12.Text = "輸某數量號搜尋  "
        Else
            Cmd12.Text = "輸某一編號搜尋  "
        End If

        DGd1.Visible = True
        DGd1.Height = ScrRate * 4050
        DGd1.Width = Me.Width - 20
        ' The grid starts right at the bottom edge of the Cmd10 row, so moving that row moves the
        ' grid with it.
        DGd1.Top = Cmd10.Top + Cmd10.Height
        DGd1.Left = Me.Left + 20
        ' There is one column per text box Txt0 to Txt16; the NewRow arrays below are declared
        ' with upper bound 16, which gives 17 elements and matches this count.
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False
        DGd1.Columns(0).Name = "原廠編號"
        DGd1.Columns(1).Name = "採購額"
        DGd1.Columns(2).Name = "採購量"
        DGd1.Columns(3).Name = "最後價"
        DGd1.Columns(4).Name = "工  廠"
        DGd1.Columns(5).Name = "後成本"
        DGd1.Columns(6).Name = "利潤%"
        DGd1.Columns(7).Name = "訂單號"
        DGd1.Columns(8).Name = "品名"
        ' Columns 9 to 16 get empty names, so their headers show blank even though the rows carry
        ' Txt9 to Txt16 values into them.
        DGd1.Columns(9).Name = ""
        DGd1.Columns(10).Name = ""
        DGd1.Columns(11).Name = ""
        DGd1.Columns(12).Name = ""
        DGd1.Columns(13).Name = ""
        DGd1.Columns(14).Name = ""
        DGd1.Columns(15).Name = ""
        DGd1.Columns(16).Name = ""
        ' The title is set only for the three Para values TOTAL, CSBUY and FABUY; any other value
        ' leaves the form caption as it was. With TBAMT = 1234567.891 the amount shows as
        ' 1,234,567.89.
        If Para = "TOTAL" Then
            Text = "總體採購統計資料 " + MCSTM + " 查詢, 印表  " + CStr(Trec) + "筆 ---BUY US$ " + Format(TBAMT, "##,###,###.##") + " ---COST NT$ " + Format(TBCOST, "###,###,###.#")
        End If
        If Para = "CSBUY" Then
            Text = "客戶採購統計資料 " + MCSTM + " 查詢, 印表  " + CStr(Trec) + "筆 --- BUY US$ " + Format(TBAMT, "##,###,###.##") + " ---COST NT$ " + Format(TBCOST, "###,###,###.#")
        End If
        If Para = "FABUY" Then
            Text = "工廠下單統計資料 " + MCSTM + " 查詢, 印表  " + CStr(Trec) + "筆 --- BUY US$ " + Format(TBAMT, "##,###,###.##") + " ---COST NT$ " + Format(TBCOST, "###,###,###.#")
        End If
        ' ShowColum and CC are shared form fields that are assigned here but not read in this
        ' method.
        ShowColum = 10
        CC = 1
        ' The recordset is re-queried before the index is chosen so the page reflects current
        ' table contents.
        Rs3.Requery()
        ' The index decides both the row order and the key that Seek uses: amount, quantity, or
        ' the two-field NBR plus PINUMBER key in the default case.
        If OperMode = "AMT" Then
            Rs3.Index = "TBUYAMT"
        Else
            If OperMode = "QTY" Then
                Rs3.Index = "TQTY"
            Else
                Rs3.Index = "NBRPINO"
            End If
        End If
        ' On a first display the page starts at the first record in index order, and that record's
        ' key is stored as the page start. Otherwise the saved start key is looked up again.
        If BeginShow = "Y" Then
            Rs3.MoveFirst()
            If OperMode = "AMT" Then
                PageBeginItem = Rs3.Fields("TBUYAMT").Value
            Else
                If OperMode = "QTY" Then
                    PageBeginItem = Rs3.Fields("TQTY").Value
                Else
                    PageBeginItem = Rs3.Fields("NBR").Value
                    PageBeginItem2 = Rs3.Fields("PINUMBER").Value
                End If
            End If


            ' The flag is cleared so later calls seek the saved PageBeginItem instead of
            ' restarting at the first record.
            BeginShow = "N"
        Else
            If OperMode = "AMT" Then
                ' Seek looks for a record equal to the saved key; if none matches, the recordset
                ' is at EOF and the page falls back to the first record, overwriting the saved
                ' start with that record's key.
                Rs3.Seek(PageBeginItem)
                If Not Rs3.EOF Then
                    PageBeginItem = Rs3.Fields("TBUYAMT").Value
                Else
                    Rs3.MoveFirst()
                    PageBeginItem = Rs3.Fields("TBUYAMT").Value
                End If
            Else
                If OperMode = "QTY" Then
                    Rs3.Seek(PageBeginItem)
                    If Not Rs3.EOF Then
                        PageBeginItem = Rs3.Fields("TQTY").Value
                    Else
                        Rs3.MoveFirst()
                        PageBeginItem = Rs3.Fields("TQTY").Value
                    End If
                Else
                    ' The composite index needs both key parts, passed as an array in index field
                    ' order: NBR first, then PINUMBER.
                    Rs3.Seek(New Object() {PageBeginItem, PageBeginItem2})
                    If Not Rs3.EOF Then
                        PageBeginItem = Rs3.Fields("NBR").Value
                        PageBeginItem2 = Rs3.Fields("PINUMBER").Value
                    Else
                        Rs3.MoveFirst()
                        PageBeginItem = Rs3.Fields("NBR").Value
                        PageBeginItem2 = Rs3.Fields("PINUMBER").Value
                    End If
                End If
            End If

        End If
        ' Only the record at the page start is scanned. Each null field is replaced with an empty
        ' string when its type is 202 (adVarWChar, a Unicode string) and with 0 otherwise, and
        ' each replacement is written back immediately with Update.
        For i = 0 To Rs3.Fields.Count - 1
            If IsDBNull(Rs3.Fields(i).Value) Then
                If Rs3.Fields(i).Type = 202 Then
                    Rs3.Fields(i).Value = ""
                Else
                    Rs3.Fields(i).Value = 0
                End If
                Rs3.Update()
            End If
        Next
        ' After the writes the recordset is re-queried, which repositions the cursor, so the index
        ' is set again and the start key is sought a second time before any row is read.
        Rs3.Requery()
        If OperMode = "AMT" Then
            Rs3.Index = "TBUYAMT"
            Rs3.Seek(PageBeginItem)
        Else
            If OperMode = "QTY" Then
                Rs3.Index = "TQTY"
                Rs3.Seek(PageBeginItem)
            Else
                Rs3.Index = "NBRPINO"
                Rs3.Seek(New Object() {PageBeginItem, PageBeginItem2})
            End If

        End If

        ' GG tells FieldValueAdd whether the cursor found a real record ("1") or had to step back
        ' from EOF ("0"); either way FieldValueAdd refreshes Txt0 to Txt16 for the current
        ' position.
        If Not Rs3.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs3.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        ' The text-box values are copied out at once because the next FieldValueAdd call
        ' overwrites the same boxes.
        Dim NewRow1(16) As String
        NewRow1(0) = Txt0.Text : NewRow1(1) = Txt1.Text : NewRow1(2) = Txt2.Text : NewRow1(3) = Txt3.Text : NewRow1(4) = Txt4.Text
        NewRow1(5) = Txt5.Text : NewRow1(6) = Txt6.Text : NewRow1(7) = Txt7.Text : NewRow1(8) = Txt8.Text : NewRow1(9) = Txt9.Text
        NewRow1(10) = Txt10.Text : NewRow1(11) = Txt11.Text : NewRow1(12) = Txt12.Text : NewRow1(13) = Txt13.Text
        NewRow1(14) = Txt14.Text : NewRow1(15) = Txt15.Text : NewRow1(16) = Txt16.Text
        ' Each following block moves one record forward and reads it. At EOF it steps back onto
        ' the last record with GG = "0". From then on every later block hits EOF again, so the
        ' cursor stays on the final record for the rest of the page.
        Rs3.MoveNext()
        If Not Rs3.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs3.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim NewRow2(16) As String
        NewRow2(0) = Txt0.Text : NewRow2(1) = Txt1.Text : NewRow2(2) = Txt2.Text : NewRow2(3) = Txt3.Text : NewRow2(4) = Txt4.Text
        NewRow2(5) = Txt5.Text : NewRow2(6) = Txt6.Text : NewRow2(7) = Txt7.Text : NewRow2(8) = Txt8.Text : NewRow2(9) = Txt9.Text
        NewRow2(10) = Txt10.Text : NewRow2(11) = Txt11.Text : NewRow2(12) = Txt12.Text : NewRow2(13) = Txt13.Text
        NewRow2(14) = Txt14.Text : NewRow2(15) = Txt15.Text : NewRow2(16) = Txt16.Text
        Rs3.MoveNext()
        If Not Rs3.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs3.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim NewRow3(16) As String
        NewRow3(0) = Txt0.Text : NewRow3(1) = Txt1.Text : NewRow3(2) = Txt2.Text : NewRow3(3) = Txt3.Text : NewRow3(4) = Txt4.Text
        NewRow3(5) = Txt5.Text : NewRow3(6) = Txt6.Text : NewRow3(7) = Txt7.Text : NewRow3(8) = Txt8.Text : NewRow3(9) = Txt9.Text
        NewRow3(10) = Txt10.Text : NewRow3(11) = Txt11.Text : NewRow3(12) = Txt12.Text : NewRow3(13) = Txt13.Text
        NewRow3(14) = Txt14.Text : NewRow3(15) = Txt15.Text : NewRow3(16) = Txt16.Text
        Rs3.MoveNext()
        If Not Rs3.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs3.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim NewRow4(16) As String
        NewRow4(0) = Txt0.Text : NewRow4(1) = Txt1.Text : NewRow4(2) = Txt2.Text : NewRow4(3) = Txt3.Text : NewRow4(4) = Txt4.Text
        NewRow4(5) = Txt5.Text : NewRow4(6) = Txt6.Text : NewRow4(7) = Txt7.Text : NewRow4(8) = Txt8.Text : NewRow4(9) = Txt9.Text
        NewRow4(10) = Txt10.Text : NewRow4(11) = Txt11.Text : NewRow4(12) = Txt12.Text : NewRow4(13) = Txt13.Text
        NewRow4(14) = Txt14.Text : NewRow4(15) = Txt15.Text : NewRow4(16) = Txt16.Text
        Rs3.MoveNext()
        If Not Rs3.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs3.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim NewRow5(16) As String
        NewRow5(0) = Txt0.Text : NewRow5(1) = Txt1.Text : NewRow5(2) = Txt2.Text : NewRow5(3) = Txt3.Text : NewRow5(4) = Txt4.Text
        NewRow5(5) = Txt5.Text : NewRow5(6) = Txt6.Text : NewRow5(7) = Txt7.Text : NewRow5(8) = Txt8.Text : NewRow5(9) = Txt9.Text
        NewRow5(10) = Txt10.Text : NewRow5(11) = Txt11.Text : NewRow5(12) = Txt12.Text : NewRow5(13) = Txt13.Text
        NewRow5(14) = Txt14.Text : NewRow5(15) = Txt15.Text : NewRow5(16) = Txt16.Text
        Rs3.MoveNext()
        If Not Rs3.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs3.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim NewRow6(16) As String
        NewRow6(0) = Txt0.Text : NewRow6(1) = Txt1.Text : NewRow6(2) = Txt2.Text : NewRow6(3) = Txt3.Text : NewRow6(4) = Txt4.Text
        NewRow6(5) = Txt5.Text : NewRow6(6) = Txt6.Text : NewRow6(7) = Txt7.Text : NewRow6(8) = Txt8.Text : NewRow6(9) = Txt9.Text
        NewRow6(10) = Txt10.Text : NewRow6(11) = Txt11.Text : NewRow6(12) = Txt12.Text : NewRow6(13) = Txt13.Text
        NewRow6(14) = Txt14.Text : NewRow6(15) = Txt15.Text : NewRow6(16) = Txt16.Text
        Rs3.MoveNext()
        If Not Rs3.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs3.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim NewRow7(16) As String
        NewRow7(0) = Txt0.Text : NewRow7(1) = Txt1.Text : NewRow7(2) = Txt2.Text : NewRow7(3) = Txt3.Text : NewRow7(4) = Txt4.Text
        NewRow7(5) = Txt5.Text : NewRow7(6) = Txt6.Text : NewRow7(7) = Txt7.Text : NewRow7(8) = Txt8.Text : NewRow7(9) = Txt9.Text
        NewRow7(10) = Txt10.Text : NewRow7(11) = Txt11.Text : NewRow7(12) = Txt12.Text : NewRow7(13) = Txt13.Text
        NewRow7(14) = Txt14.Text : NewRow7(15) = Txt15.Text : NewRow7(16) = Txt16.Text
        Rs3.MoveNext()
        If Not Rs3.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs3.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim NewRow8(16) As String
        NewRow8(0) = Txt0.Text : NewRow8(1) = Txt1.Text : NewRow8(2) = Txt2.Text : NewRow8(3) = Txt3.Text : NewRow8(4) = Txt4.Text
        NewRow8(5) = Txt5.Text : NewRow8(6) = Txt6.Text : NewRow8(7) = Txt7.Text : NewRow8(8) = Txt8.Text : NewRow8(9) = Txt9.Text
        NewRow8(10) = Txt10.Text : NewRow8(11) = Txt11.Text : NewRow8(12) = Txt12.Text : NewRow8(13) = Txt13.Text
        NewRow8(14) = Txt14.Text : NewRow8(15) = Txt15.Text : NewRow8(16) = Txt16.Text
        Rs3.MoveNext()
        If Not Rs3.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs3.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim NewRow9(16) As String
        NewRow9(0) = Txt0.Text : NewRow9(1) = Txt1.Text : NewRow9(2) = Txt2.Text : NewRow9(3) = Txt3.Text : NewRow9(4) = Txt4.Text
        NewRow9(5) = Txt5.Text : NewRow9(6) = Txt6.Text : NewRow9(7) = Txt7.Text : NewRow9(8) = Txt8.Text : NewRow9(9) = Txt9.Text
        NewRow9(10) = Txt10.Text : NewRow9(11) = Txt11.Text : NewRow9(12) = Txt12.Text : NewRow9(13) = Txt13.Text
        NewRow9(14) = Txt14.Text : NewRow9(15) = Txt15.Text : NewRow9(16) = Txt16.Text
        Rs3.MoveNext()
        If Not Rs3.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs3.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim NewRow10(16) As String
        NewRow10(0) = Txt0.Text : NewRow10(1) = Txt1.Text : NewRow10(2) = Txt2.Text : NewRow10(3) = Txt3.Text : NewRow10(4) = Txt4.Text
        NewRow10(5) = Txt5.Text : NewRow10(6) = Txt6.Text : NewRow10(7) = Txt7.Text : NewRow10(8) = Txt8.Text : NewRow10(9) = Txt9.Text
        NewRow10(10) = Txt10.Text : NewRow10(11) = Txt11.Text : NewRow10(12) = Txt12.Text : NewRow10(13) = Txt13.Text
        NewRow10(14) = Txt14.Text : NewRow10(15) = Txt15.Text : NewRow10(16) = Txt16.Text
        Rs3.MoveNext()
        If Not Rs3.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs3.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim NewRow11(16) As String
        NewRow11(0) = Txt0.Text : NewRow11(1) = Txt1.Text : NewRow11(2) = Txt2.Text : NewRow11(3) = Txt3.Text : NewRow11(4) = Txt4.Text
        NewRow11(5) = Txt5.Text : NewRow11(6) = Txt6.Text : NewRow11(7) = Txt7.Text : NewRow11(8) = Txt8.Text : NewRow11(9) = Txt9.Text
        NewRow11(10) = Txt10.Text : NewRow11(11) = Txt11.Text : NewRow11(12) = Txt12.Text : NewRow11(13) = Txt13.Text
        NewRow11(14) = Txt14.Text : NewRow11(15) = Txt15.Text : NewRow11(16) = Txt16.Text
        Rs3.MoveNext()
        If Not Rs3.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs3.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim NewRow12(16) As String
        NewRow12(0) = Txt0.Text : NewRow12(1) = Txt1.Text : NewRow12(2) = Txt2.Text : NewRow12(3) = Txt3.Text : NewRow12(4) = Txt4.Text
        NewRow12(5) = Txt5.Text : NewRow12(6) = Txt6.Text : NewRow12(7) = Txt7.Text : NewRow12(8) = Txt8.Text : NewRow12(9) = Txt9.Text
        NewRow12(10) = Txt10.Text : NewRow12(11) = Txt11.Text : NewRow12(12) = Txt12.Text : NewRow12(13) = Txt13.Text
        NewRow12(14) = Txt14.Text : NewRow12(15) = Txt15.Text : NewRow12(16) = Txt16.Text
        Rs3.MoveNext()
        If Not Rs3.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs3.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim NewRow13(16) As String
        NewRow13(0) = Txt0.Text : NewRow13(1) = Txt1.Text : NewRow13(2) = Txt2.Text : NewRow13(3) = Txt3.Text : NewRow13(4) = Txt4.Text
        NewRow13(5) = Txt5.Text : NewRow13(6) = Txt6.Text : NewRow13(7) = Txt7.Text : NewRow13(8) = Txt8.Text : NewRow13(9) = Txt9.Text
        NewRow13(10) = Txt10.Text : NewRow13(11) = Txt11.Text : NewRow13(12) = Txt12.Text : NewRow13(13) = Txt13.Text
        NewRow13(14) = Txt14.Text : NewRow13(15) = Txt15.Text : NewRow13(16) = Txt16.Text
        Rs3.MoveNext()
        If Not Rs3.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs3.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim NewRow14(16) As String
        NewRow14(0) = Txt0.Text : NewRow14(1) = Txt1.Text : NewRow14(2) = Txt2.Text : NewRow14(3) = Txt3.Text : NewRow14(4) = Txt4.Text
        NewRow14(5) = Txt5.Text : NewRow14(6) = Txt6.Text : NewRow14(7) = Txt7.Text : NewRow14(8) = Txt8.Text : NewRow14(9) = Txt9.Text
        NewRow14(10) = Txt10.Text : NewRow14(11) = Txt11.Text : NewRow14(12) = Txt12.Text : NewRow14(13) = Txt13.Text
        NewRow14(14) = Txt14.Text : NewRow14(15) = Txt15.Text : NewRow14(16) = Txt16.Text
        Rs3.MoveNext()
        If Not Rs3.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs3.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim NewRow15(16) As String
        NewRow15(0) = Txt0.Text : NewRow15(1) = Txt1.Text : NewRow15(2) = Txt2.Text : NewRow15(3) = Txt3.Text : NewRow15(4) = Txt4.Text
        NewRow15(5) = Txt5.Text : NewRow15(6) = Txt6.Text : NewRow15(7) = Txt7.Text : NewRow15(8) = Txt8.Text : NewRow15(9) = Txt9.Text
        NewRow15(10) = Txt10.Text : NewRow15(11) = Txt11.Text : NewRow15(12) = Txt12.Text : NewRow15(13) = Txt13.Text
        NewRow15(14) = Txt14.Text : NewRow15(15) = Txt15.Text : NewRow15(16) = Txt16.Text

        ' A 16th read follows the 15 stored rows. It is not put into the grid; its key becomes
        ' PageEndItem. With 20 records from the page start, rows show records 1 to 15 and
        ' PageEndItem holds record 16's key.
        Rs3.MoveNext()
        If Not Rs3.EOF Then
            GG = "1"
            FieldValueAdd()
            If OperMode = "AMT" Then
                PageEndItem = Rs3.Fields("TBUYAMT").Value
            Else
                If OperMode = "QTY" Then
                    PageEndItem = Rs3.Fields("TQTY").Value
                Else
                    PageEndItem = Rs3.Fields("NBR").Value
                    PageEndItem2 = Rs3.Fields("PINUMBER").Value
                End If
            End If
        Else
            ' When fewer than 16 records remain, the end key is taken from the last record
            ' instead. For example, with 10 records left, PageEndItem equals the key of the tenth.
            Rs3.MovePrevious()
            If OperMode = "AMT" Then
                PageEndItem = Rs3.Fields("TBUYAMT").Value
            Else
                If OperMode = "QTY" Then
                    PageEndItem = Rs3.Fields("TQTY").Value
                Else
                    PageEndItem = Rs3.Fields("NBR").Value
                    PageEndItem2 = Rs3.Fields("PINUMBER").Value
                End If
            End If

            ' FieldValueAdd runs again after the end key is captured, so the text boxes finish
            ' holding that last record's values.
            GG = "0"
            FieldValueAdd()
        End If

        ' The 15 row arrays are gathered into one list. Each String array is accepted by
        ' Rows.Add's object parameter array, so each element fills one cell. The grid always ends
        ' up with exactly 15 rows.
        Dim rows As Object() = New Object() {NewRow1, NewRow2, NewRow3, NewRow4, NewRow5, NewRow6, NewRow7, NewRow8, NewRow9,
        NewRow10, NewRow11, NewRow12, NewRow13, NewRow14, NewRow15}
        For Each rowArray As String() In rows
            DGd1.Rows.Add(rowArray)
        Next
        ' Indexes 0 to 14 are safe because exactly 15 rows were just added. Each height is the
        ' grid height divided by 15, a floating division rounded into the Integer Height property;
        ' a 405-pixel grid gives 27 per row.
        Dim Row00 As DataGridViewRow = DGd1.Rows(0)
        Row00.Height = DGd1.Height / 15
        Dim Row01 As DataGridViewRow = DGd1.Rows(1)
        Row01.Height = DGd1.Height / 15
        Dim Row02 As DataGridViewRow = DGd1.Rows(2)
        Row02.Height = DGd1.Height / 15
        Dim Row03 As DataGridViewRow = DGd1.Rows(3)
        Row03.Height = DGd1.Height / 15
        Dim Row04 As DataGridViewRow = DGd1.Rows(4)
        Row04.Height = DGd1.Height / 15
        Dim Row05 As DataGridViewRow = DGd1.Rows(5)
        Row05.Height = DGd1.Height / 15
        Dim Row06 As DataGridViewRow = DGd1.Rows(6)
        Row06.Height = DGd1.Height / 15
        Dim Row07 As DataGridViewRow = DGd1.Rows(7)
        Row07.Height = DGd1.Height / 15
        Dim Row08 As DataGridViewRow = DGd1.Rows(8)
        Row08.Height = DGd1.Height / 15
        Dim Row09 As DataGridViewRow = DGd1.Rows(9)
        Row09.Height = DGd1.Height / 15
        Dim Row10 As DataGridViewRow = DGd1.Rows(10)
        Row10.Height = DGd1.Height / 15
        Dim Row11 As DataGridViewRow = DGd1.Rows(11)
        Row11.Height = DGd1.Height / 15
        Dim Row12 As DataGridViewRow = DGd1.Rows(12)
        Row12.Height = DGd1.Height / 15
        Dim Row13 As DataGridViewRow = DGd1.Rows(13)
        Row13.Height = DGd1.Height / 15
        Dim Row14 As DataGridViewRow = DGd1.Rows(14)
        Row14.Height = DGd1.Height / 15

        ' Columns are sized to their contents only after all rows are present, so widths fit the
        ' widest value on this page.
        DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

        ' The second button strip Cmd14 to Cmd110 divides 9600 units into nine slots of about
        ' 1066.67. Cmd110 starts at slot 6, so i = 10 gives Left = 6400 * ScrRate2, and it takes
        ' three slots, ending at 9600. Both branches compute the same Left.
        For i = 4 To 10
            Me.Controls("Cmd1" + CStr(i)).Visible = True
            Me.Controls("Cmd1" + CStr(i)).Top = ScrRate * 5700
            If i = 10 Then
                Me.Controls("Cmd1" + CStr(i)).Left = ScrRate2 * (i - 4) * 9600 / 9
            Else
                Me.Controls("Cmd1" + CStr(i)).Left = ScrRate2 * (i - 4) * 9600 / 9
            End If
            Me.Controls("Cmd1" + CStr(i)).Height = ScrRate * 300
            If i = 10 Then
                Me.Controls("Cmd1" + CStr(i)).Width = ScrRate2 * 9600 / 9 * 3
            Else
                Me.Controls("Cmd1" + CStr(i)).Width = ScrRate2 * 9600 / 9
            End If

        Next

        ' Three buttons offer the three sort keys that the OperMode branches above handle. Cmd17
        ' stays visible but carries no caption.
        Cmd14.Text = "編號排序"
        Cmd15.Text = "金額排序"
        Cmd16.Text = "數量排序"
        Cmd17.Text = ""
        ' Cmd18's caption depends on CaseType and is empty for any value other than RT or
        ' VELNETRO.
        If CaseType = "RT" Then
            Cmd18.Text = "轉明細EXCEL"
        ElseIf CaseType = "VELNETRO" Then
            Cmd18.Text = "給客戶專用明細"
        Else
            Cmd18.Text = ""
        End If
        Cmd19.Text = "轉EXCEL"
        ' The wide Cmd110 button is tinted and labeled with the active sort key, mirroring the
        ' OperMode choice used for the index.
        Cmd110.BackColor = Color.Azure
        If OperMode = "AMT" Then
            Cmd110.Text = "排序依照: 採購金額"
        Else
            If OperMode = "QTY" Then
                Cmd110.Text = "排序依照: 採購數量"
            Else
                Cmd110.Text = "目前排序: 產品編號"
            End If
        End If

    End Sub

End Class
