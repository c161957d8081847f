' Two screen-setup routines for the form's record-paging views over the recordset Rs15. Each hides
' the existing controls and lays out buttons scaled by ScrRate (vertical) and ScrRate2
' (horizontal). Each then places Rs15 on the page start: the first record when BeginShow is "Y",
' otherwise the record found by seeking PageBeginItem. Each finishes by recording PageEndItem from
' the record after the page and setting CCC to 16 when there is none. The second routine also
' fills the 15-row grid DGd1. Each row is taken from Txt0–Txt16 right after FieldValueAdd runs on
' one record. The DataGridViewAutoSizeColumnsMode import lets AllCells be written unqualified.
Imports System.Windows.Forms.DataGridViewAutoSizeColumnsMode
Imports ADODB

Partial Public Class ExpPkStmA
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets up the modify/insert/delete instruction screen and works out the first two keys of the
    ''' current page using the FCTYPINO index. It reads and writes the shared BeginShow,
    ''' PageBeginItem, PageEndItem and CCC.
    ''' </summary>
    Public Sub PkMeaItemChoose()
        ControlHide()

        CmdReturn0.Visible = True
        ' All coordinates are base units multiplied by the screen ratios. With ScrRate2 = 1, the
        ' return button spans 8500 to 9600 horizontally.
        CmdReturn0.Top = ScrRate * 6000
        CmdReturn0.Left = ScrRate2 * 8500
        CmdReturn0.Height = ScrRate * 500
        CmdReturn0.Width = ScrRate2 * 1100
        CmdReturn0.Text = "返回"

        ' Stacks the four instruction labels 300 units apart. With ScrRate = 1 their tops are
        ' 6000, 6300, 6600 and 6900. LblExp3 is made visible but gets no text in this method.
        For I = 0 To 3
            Controls("LblExp" & I).Visible = True
            Controls("LblExp" & I).Top = ScrRate * 6000 + ScrRate * 300 * I
            Controls("LblExp" & I).Left = ScrRate2 * 500
            Controls("LblExp" & I).Height = ScrRate * 300
            Controls("LblExp" & I).Width = ScrRate2 * 8500
        Next
        ' The labels are filled only when Para is "PIMEA". Para2 then picks the wording: AM for
        ' modify, IN for insert after a row, DL for delete. Any other Para or Para2 leaves the
        ' labels with whatever text they already had.
        If Para = "PIMEA" Then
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


        ' Three equal top buttons placed side by side. With ScrRate2 = 1 their lefts are 0, 3200
        ' and 6400.
        For I = 0 To 2
            Controls("Cmd4" & I).Visible = True
            Controls("Cmd4" & I).Top = ScrRate * 700
            Controls("Cmd4" & I).Left = ScrRate2 * 0 + ScrRate2 * I * 3200
            Controls("Cmd4" & I).Height = ScrRate * 500
            Controls("Cmd4" & I).Width = ScrRate2 * 3200
        Next

        Cmd40.Text = "上一頁 "
        Cmd41.Text = "下一頁 "
        Cmd42.Text = "輸某一工廠搜尋 "

        ' CCC counts records walked on this page, starting at 1 for the page's first record.
        ' Requery comes before setting the index, so the Seek below runs against fresh data
        ' ordered by FCTYPINO.
        CCC = 1
        Rs15.Requery()
        Rs15.Index = "FCTYPINO"
        ' BeginShow = "Y" means show from the very first record. It is switched to "N" so later
        ' calls resume at PageBeginItem instead.
        If BeginShow = "Y" Then
            Rs15.MoveFirst()
            PageBeginItem = Rs15.Fields("FCTY").Value
            BeginShow = "N"
        Else
            ' If PageBeginItem has no matching key, Seek leaves the cursor at EOF. The page then
            ' falls back to the first record, so PageBeginItem always ends up holding an existing
            ' FCTY.
            Rs15.Seek(PageBeginItem)
            If Not Rs15.EOF Then
                PageBeginItem = Rs15.Fields("FCTY").Value
            Else
                Rs15.MoveFirst()
                PageBeginItem = Rs15.Fields("FCTY").Value
            End If
        End If

        ' Steps one record forward to find where the page ends. At EOF it reads the last record's
        ' FCTY, then moves forward again so the cursor is left at EOF. CCC = 16 marks that no
        ' further record exists.
        CCC = CCC + 1
        Rs15.MoveNext()
        If Rs15.EOF Then
            Rs15.MovePrevious()
            PageEndItem = Rs15.Fields("FCTY").Value
            Rs15.MoveNext()
            CCC = 16
        Else
            PageEndItem = Rs15.Fields("FCTY").Value
        End If

    End Sub
    ''' <summary>
    ''' Builds the paged list screen for the current Rs15 index, shows up to 15 records in DGd1, and
    ''' sets PageBeginItem and PageEndItem. This method does not set Rs15.Index; it only reads
    ''' whatever index was chosen before the call.
    ''' </summary>
    Public Sub PkBthMeaItemChoose()
        ControlHide()

        CmdReturn0.Visible = True
        CmdReturn0.Top = ScrRate * 6000
        CmdReturn0.Left = ScrRate2 * 8500
        CmdReturn0.Height = ScrRate * 500
        CmdReturn0.Width = ScrRate2 * 1100
        CmdReturn0.Text = "返回"


        ' Four top buttons 2400 units wide, placed at lefts 0, 2400, 4800 and 7200 when ScrRate2 =
        ' 1.
        For I = 0 To 3
            Controls("Cmd4" & I).Visible = True
            Controls("Cmd4" & I).Top = ScrRate * 700
            Controls("Cmd4" & I).Left = ScrRate2 * 0 + ScrRate2 * I * 2400
            Controls("Cmd4" & I).Height = ScrRate * 500
            Controls("Cmd4" & I).Width = ScrRate2 * 2400
        Next

        Cmd40.Text = "上一頁 "
        Cmd41.Text = "下一頁 "

        ' The labels of the search and sort-toggle buttons follow the active index. Any index
        ' other than PINOFCTY gets the factory-search labels.
        If Rs15.Index = "PINOFCTY" Then
            Cmd42.Text = "輸某PI編號搜尋 "
            Cmd43.Text = "改成工廠排序"
        Else
            Cmd42.Text = "輸某工廠代碼搜尋 "
            Cmd43.Text = "改成P/I編號排序"
        End If


        ' Cmd46–Cmd49 sit along the bottom at lefts 0, 2000, 4000 and 6000. They end at 8000, left
        ' of the return button at 8500. Only Cmd48 is given a caption here.
        For I = 6 To 9
            Controls("Cmd4" & I).Visible = True
            Controls("Cmd4" & I).Top = ScrRate * 6000
            Controls("Cmd4" & I).Left = ScrRate2 * 0 + ScrRate2 * (I - 6) * 2000
            Controls("Cmd4" & I).Height = ScrRate * 500
            Controls("Cmd4" & I).Width = ScrRate2 * 2000
        Next

        Cmd46.Text = ""
        Cmd47.Text = ""
        Cmd48.Text = "其它催貨EXCEL"
        Cmd49.Text = ""


        ' The grid sits directly under the top button row and has 17 columns, matching the 17 text
        ' boxes Txt0–Txt16. Only the first ten columns get header names.
        DGd1.Rows.Clear()
        DGd1.Visible = True
        DGd1.Height = ScrRate * 4050
        DGd1.Width = Me.Width - 20
        DGd1.Top = Cmd40.Top + Cmd40.Height
        DGd1.Left = Me.Left + 20
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False
        ' The height is split into 16 equal slices, one for the header and one for each of the 15
        ' data rows. With ScrRate = 1 that is 4050 / 16 = 253.125, stored as 253.
        DGd1.ColumnHeadersHeight = DGd1.Height / 16
        DGd1.Columns(0).Name = "出貨訂單"
        DGd1.Columns(1).Name = "批次"
        DGd1.Columns(2).Name = "工廠"
        DGd1.Columns(3).Name = "簡名"
        DGd1.Columns(4).Name = "交貨日期"
        DGd1.Columns(5).Name = "箱數"
        DGd1.Columns(6).Name = "出材積"
        DGd1.Columns(7).Name = "出金額"
        DGd1.Columns(8).Name = "餘材積"
        DGd1.Columns(9).Name = "餘金額"
        DGd1.Columns(10).Name = ""
        DGd1.Columns(11).Name = ""
        DGd1.Columns(12).Name = ""
        DGd1.Columns(13).Name = ""
        DGd1.Columns(14).Name = ""
        DGd1.Columns(15).Name = ""
        DGd1.Columns(16).Name = ""

        Rs15.Requery()
        ' The page key comes from FCTY under the FCTYPINO index and from PIODNB under any other
        ' index. This keeps the key type in step with the column Seek compares against.
        If BeginShow = "Y" Then
            Rs15.MoveFirst()
            If Rs15.Index = "FCTYPINO" Then
                PageBeginItem = Rs15.Fields("FCTY").Value
            Else
                PageBeginItem = Rs15.Fields("PIODNB").Value
            End If
            BeginShow = "N"
        Else
            Rs15.Seek(PageBeginItem)
            If Not Rs15.EOF Then
                If Rs15.Index = "FCTYPINO" Then
                    PageBeginItem = Rs15.Fields("FCTY").Value
                Else
                    PageBeginItem = Rs15.Fields("PIODNB").Value
                End If
            Else
                Rs15.MoveFirst()
                If Rs15.Index = "FCTYPINO" Then
                    PageBeginItem = Rs15.Fields("FCTY").Value
                Else
                    PageBeginItem = Rs15.Fields("PIODNB").Value
                End If
            End If
        End If


        ' Replaces nulls in the record under the cursor, which is the page's first record.
        ' adVarWChar fields become "" and other types become 0. Each change is written back to the
        ' database with Update.
        For I = 0 To Rs15.Fields.Count - 1
            If IsDBNull(Rs15.Fields(I).Value) Then
                If Rs15.Fields(I).Type = DataTypeEnum.adVarWChar Then
                    Rs15.Fields(I).Value = ""
                Else
                    Rs15.Fields(I).Value = 0
                End If
                Rs15.Update()
            End If
        Next

        ' Requery repositions the recordset, so Seek is run again to return to the page's first
        ' record. An unmatched key leaves EOF, and MovePrevious then steps back to the last
        ' record.
        Rs15.Requery()
        Rs15.Seek(PageBeginItem)
        ' GG tells FieldValueAdd whether the cursor is on a real next record ("1") or was pulled
        ' back from EOF onto the last record ("0").
        If Not Rs15.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs15.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        ' The row is copied out of the text boxes at once, because the next FieldValueAdd call
        ' overwrites them.
        Dim s1() As String = New String() { _
                Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, _
                Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, _
                Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, _
                Txt16.Text}
        ' The same step repeats for rows 2 to 15. Example: with 3 records from the page start,
        ' rows 1–3 use GG = "1". Rows 4–15 each hit EOF, move back to the last record and use GG =
        ' "0".
        Rs15.MoveNext()
        If Not Rs15.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs15.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim s2() As String = New String() { _
                Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, _
                Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, _
                Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, _
                Txt16.Text}

        Rs15.MoveNext()
        If Not Rs15.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs15.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim s3() As String = New String() { _
                Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, _
                Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, _
                Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, _
                Txt16.Text}

        Rs15.MoveNext()
        If Not Rs15.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs15.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim s4() As String = New String() { _
                Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, _
                Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, _
                Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, _
                Txt16.Text}
        Rs15.MoveNext()
        If Not Rs15.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs15.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim s5() As String = New String() { _
                Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, _
                Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, _
                Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, _
                Txt16.Text}

        Rs15.MoveNext()
        If Not Rs15.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs15.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim s6() As String = New String() { _
                Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, _
                Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, _
                Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, _
                Txt16.Text}
        Rs15.MoveNext()
        If Not Rs15.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs15.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim s7() As String = New String() { _
                Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, _
                Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, _
                Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, _
                Txt16.Text}
        Rs15.MoveNext()
        If Not Rs15.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs15.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim s8() As String = New String() { _
                Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, _
                Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, _
                Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, _
                Txt16.Text}
        Rs15.MoveNext()
        If Not Rs15.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs15.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim s9() As String = New String() { _
                Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, _
                Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, _
                Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, _
                Txt16.Text}

        Rs15.MoveNext()
        If Not Rs15.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs15.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim s10() As String = New String() { _
                Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, _
                Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, _
                Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, _
                Txt16.Text}
        Rs15.MoveNext()
        If Not Rs15.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs15.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim s11() As String = New String() { _
                Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, _
                Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, _
                Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, _
                Txt16.Text}
        Rs15.MoveNext()
        If Not Rs15.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs15.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim s12() As String = New String() { _
                Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, _
                Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, _
                Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, _
                Txt16.Text}
        Rs15.MoveNext()
        If Not Rs15.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs15.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim s13() As String = New String() { _
                Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, _
                Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, _
                Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, _
                Txt16.Text}
        Rs15.MoveNext()
        If Not Rs15.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs15.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim s14() As String = New String() { _
                Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, _
                Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, _
                Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, _
                Txt16.Text}
        ' PageEndItem set here is replaced after the grid is filled, by the key of the record that
        ' follows this one.
        Rs15.MoveNext()
        If Not Rs15.EOF Then
            GG = "1"
            FieldValueAdd()
            PageEndItem = Rs15.Fields("FCTY").Value
        Else
            Rs15.MovePrevious()
            PageEndItem = Rs15.Fields("PIODNB").Value
            GG = "0"
            FieldValueAdd()
        End If
        Dim s15() As String = New String() { _
                Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, _
                Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, _
                Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, _
                Txt16.Text}
        ' The 15 snapshots are added in page order, so grid row n shows the n-th record walked
        ' from PageBeginItem.
        Dim rows() As Object = New Object() {s1, s2, s3, s4, s5, _
                                             s6, s7, s8, s9, s10, _
                                             s11, s12, s13, s14, s15}
        For Each row() As String In rows
            DGd1.Rows.Add(row)
        Next

        ' Every data row takes the same 1/16 slice as the header, so all 15 rows fit the grid
        ' height without a scroll bar.
        DGd1.Rows(0).Height = DGd1.Height / 16
        DGd1.Rows(1).Height = DGd1.Height / 16
        DGd1.Rows(2).Height = DGd1.Height / 16
        DGd1.Rows(3).Height = DGd1.Height / 16
        DGd1.Rows(4).Height = DGd1.Height / 16
        DGd1.Rows(5).Height = DGd1.Height / 16
        DGd1.Rows(6).Height = DGd1.Height / 16
        DGd1.Rows(7).Height = DGd1.Height / 16
        DGd1.Rows(8).Height = DGd1.Height / 16
        DGd1.Rows(9).Height = DGd1.Height / 16
        DGd1.Rows(10).Height = DGd1.Height / 16
        DGd1.Rows(11).Height = DGd1.Height / 16
        DGd1.Rows(12).Height = DGd1.Height / 16
        DGd1.Rows(13).Height = DGd1.Height / 16
        DGd1.Rows(14).Height = DGd1.Height / 16

        ' Widens each column to fit its header and all cell contents after the rows are in place.
        DGd1.AutoResizeColumns(AllCells)
        ' Peeks at the record after the 15th row. If one exists, its key becomes PageEndItem.
        ' Otherwise the last record's key is used, the cursor is left at EOF and CCC is set to 16.
        ' The key column follows the same index rule as PageBeginItem.
        CCC = CCC + 1
        Rs15.MoveNext()
        If Rs15.EOF Then
            Rs15.MovePrevious()
            If Rs15.Index = "FCTYPINO" Then
                PageEndItem = Rs15.Fields("FCTY").Value
            Else
                PageEndItem = Rs15.Fields("PIODNB").Value
            End If
            Rs15.MoveNext()
            CCC = 16
        Else
            If Rs15.Index = "FCTYPINO" Then
                PageEndItem = Rs15.Fields("FCTY").Value
            Else
                PageEndItem = Rs15.Fields("PIODNB").Value
            End If
        End If

    End Sub
End Class
