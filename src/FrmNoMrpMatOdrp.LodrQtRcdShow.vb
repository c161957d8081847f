' Lays out the form's paged record views and fills them from two recordsets. LodrQtRcdShow loads
' up to fifteen order records from Rs2 into the DGd1 grid, and MrpRcdShow shows one record from
' RsAuto in the TxtR0/TxtR1 box pairs. Both views start from the first record when BeginShow is
' "Y", otherwise from the PageBeginItem key, and both set PageEndItem; these values are form state
' kept between calls. For each grid row, LodrQtRcdShow sets GG and calls FieldValueAdd, which
' rebuilds Txt0–Txt16 from the current Rs2 record, then copies their text into a row array before
' moving on. Running past the last record gives blank rows rather than a failure.
Imports ADODB
Partial Public Class FrmNoMrpMatOdrp
    Inherits System.Windows.Forms.Form

#Region "Variable"
    ''' <summary>
    ''' Seventeen boxes, one per grid column, used as holders for one row's text. FieldValueAdd
    ''' replaces every one with a new TextBox on each call, and LodrQtRcdShow reads their Text
    ''' straight afterwards.
    ''' </summary>
    Dim Txt0, Txt1, Txt2, _
    Txt3, Txt4, Txt5, Txt6, _
    Txt7, Txt8, Txt9, Txt10, _
    Txt11, Txt12, Txt13, Txt14, _
    Txt15, Txt16 As TextBox
#End Region
#Region "ODQTRCD"
    ''' <summary>
    ''' Shows a fifteen-row page of Rs2 records in DGd1, starting at PageBeginItem, with paging and
    ''' search buttons above and help text below.
    ''' </summary>
    Sub LodrQtRcdShow()
        ControlHide()
        ' Must be set before any FieldValueAdd call, because FieldValueAdd fills the boxes only
        ' when TxtR1Show is "ODQTRCD"; without it every row would come out blank.
        TxtR1Show = "ODQTRCD"
        CmdReturn(0).Visible = True
        ' Vertical metrics (Top, Height) scale by ScrRate and horizontal ones (Left, Width) by
        ' ScrRate2; the return button sits level with the first help label.
        CmdReturn(0).Top = ScrRate * 6000
        CmdReturn(0).Left = ScrRate2 * 8500
        CmdReturn(0).Height = ScrRate * 500
        CmdReturn(0).Width = ScrRate2 * 1100
        CmdReturn(0).Text = "結束"
        ' Three help labels stacked 300 units apart; with ScrRate 1 their tops are 6000, 6300 and
        ' 6600.
        For I As Integer = 0 To 2
            LblExp(I).Visible = True
            LblExp(I).Top = ScrRate * 6000 + ScrRate * 300 * I
            LblExp(I).Left = ScrRate2 * 500
            LblExp(I).Height = ScrRate * 300
            LblExp(I).Width = ScrRate2 * 6000
        Next
        ' Para only picks the help text. The checks are separate Ifs on one value, so at most one
        ' matches; for any other Para the labels keep the text they already had.
        If Para = "ODAM" Then
            LblExp(0).Text = "1. 你要修改那一份訂單, 就將滑鼠移到那筆資料, 點一下 !!!! "
            LblExp(1).Text = "2. 如果這些資料都不是你想要改的訂單, 可點選上面的按紐去找 !!!! "
            LblExp(2).Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !! "
        End If
        If Para = "ODCHK" Then
            LblExp(0).Text = "1. 你要查詢那一份訂單, 就將滑鼠移到那筆資料, 點一下 !!!! "
            LblExp(1).Text = "2. 如果這些資料都不是你想要改的訂單, 可點選上面的按紐去找 !!!! "
            LblExp(2).Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !! "
        End If
        If Para = "RCDAMD" Then
            LblExp(0).Text = "1. 你要修改那一份訂單, 就將滑鼠移到那筆資料, 點一下 !!!! "
            LblExp(1).Text = "2. 如果這些資料都不是你想要改的訂單, 可點選上面的按紐去找 !!!! "
            LblExp(2).Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !! "
        End If
        If Para = "QTAM" Then
            LblExp(0).Text = "1. 你要修改那一份報價單, 就將滑鼠移到那筆資料, 點一下 !!!! "
            LblExp(1).Text = "2. 如果這些資料都不是你想要改的報價單, 可點選上面的按紐去找 !!!! "
            LblExp(2).Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !! "
        End If
        If Para = "MTN" Then
            LblExp(0).Text = "1. 你要維修那一份訂單, 就將滑鼠移到那筆資料, 點一下 !!!! "
            LblExp(1).Text = "2. 如果這些資料都不是你想要改的訂單, 可點選上面的按紐去找 !!!! "
            LblExp(2).Text = "3. 如要結束維修資料, 請點右邊 [結束] 按紐, !! "
        End If
        If Para = "TOHISTORY" Then
            LblExp(0).Text = "1. 你要將那一份訂單匯入歷史記錄, 就將滑鼠移到那筆資料, 點一下 !!!! "
            LblExp(1).Text = "2. 如果這些資料都不是你想要改的訂單, 可點選上面的按紐去找 !!!! "
            LblExp(2).Text = "3. 如要結束, 請點右邊 [結束] 按紐, !! "
        End If
        ' Three buttons side by side, each 3200 wide; their lefts are 0, 3200 and 6400 times
        ' ScrRate2.
        For I As Integer = 0 To 2
            Cmd1(I).Visible = True
            Cmd1(I).Top = ScrRate * 700
            Cmd1(I).Left = ScrRate2 * 0 + ScrRate2 * I * 3200
            Cmd1(I).Height = ScrRate * 500
            Cmd1(I).Width = ScrRate2 * 3200
        Next
        Cmd1(0).Text = "上一頁 "
        Cmd1(1).Text = "下一頁 "
        Cmd1(2).Text = "輸某一訂單編號搜尋 "
        ' Clearing first and turning off the new-row line leaves exactly the fifteen rows added
        ' below, so Rows(0) to Rows(14) exist when the heights are set.
        DGd1.Rows.Clear()
        DGd1.Visible = True
        DGd1.Height = ScrRate * 4050
        DGd1.Width = Me.Width - 20
        DGd1.Top = Cmd1(0).Top + Cmd1(0).Height
        DGd1.Left = Me.Left + 20
        DGd1.RowHeadersVisible = False
        ' Seventeen columns match the seventeen strings in each row array; only the first eight
        ' get headers, and FieldValueAdd only ever fills the first eight boxes.
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False
        DGd1.Columns(0).Name = "本廠訂單號"
        DGd1.Columns(1).Name = "客戶訂單號"
        DGd1.Columns(2).Name = "客戶代碼"
        DGd1.Columns(3).Name = "客戶簡名"
        DGd1.Columns(4).Name = "國家代碼"
        DGd1.Columns(5).Name = "幣別"
        DGd1.Columns(6).Name = "匯率"
        DGd1.Columns(7).Name = "結案日"
        DGd1.Columns(8).Name = ""
        DGd1.Columns(9).Name = ""
        DGd1.Columns(10).Name = ""
        DGd1.Columns(11).Name = ""
        DGd1.Columns(12).Name = ""
        DGd1.Columns(13).Name = ""
        DGd1.Columns(14).Name = ""
        DGd1.Columns(15).Name = ""
        DGd1.Columns(16).Name = ""
        ' A first show starts at the first record and records its key; later shows return to the
        ' saved PageBeginItem, falling back to the first record if that key is no longer found.
        If BeginShow = "Y" Then
            Rs2.MoveFirst()
            PageBeginItem = Rs2.Fields("MAODNBR").Value
            BeginShow = "N"
        Else
            Rs2.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
            If Not Rs2.EOF Then
                PageBeginItem = Rs2.Fields("MAODNBR").Value
            Else
                Rs2.MoveFirst()
                PageBeginItem = Rs2.Fields("MAODNBR").Value
            End If
        End If
        ' Replaces any DBNull in the current record (the page's first) with "" for type 202, ADO's
        ' adVarWChar text type, or 0 for other types. Each change is written back with Update so
        ' the Text assignments in FieldValueAdd get a value for this record.
        For Lti = 0 To Rs2.Fields.Count - 1
            If IsDBNull(Rs2.Fields(Lti).Value) Then
                If Rs2.Fields(Lti).Type = 202 Then
                    Rs2.Fields(Lti).Value = ""
                Else
                    Rs2.Fields(Lti).Value = 0
                End If
                Rs2.Update()
            End If
        Next
        ' After the writes the recordset is reloaded, so the position is restored: Index is set to
        ' MAODNBR, since Seek searches the current index, and the start key is sought again.
        Rs2.Requery()
        Rs2.Index = "MAODNBR"
        Rs2.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
        ' If the start key is not found, the cursor steps back off EOF and GG "0" makes the first
        ' row blank instead of reading at EOF.
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        ' The texts are copied out now because the next FieldValueAdd call replaces all seventeen
        ' boxes.
        Dim rec00() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, _
               Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, _
               Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
               Txt15.Text, Txt16.Text}
        ' Each block advances one record. Once EOF is reached, MovePrevious steps back onto the
        ' last record and the next MoveNext hits EOF again, so every later row is blank. With ten
        ' records from the start, rec00–rec09 are filled and rec10–rec14 are empty.
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim rec01() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, _
               Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, _
               Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
               Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim rec02() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, _
               Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, _
               Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
               Txt15.Text, Txt16.Text}

        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim rec03() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, _
               Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, _
               Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
               Txt15.Text, Txt16.Text}

        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim rec04() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, _
               Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, _
               Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
               Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim rec05() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, _
               Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, _
               Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
               Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim rec06() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, _
               Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, _
               Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
               Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim rec07() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, _
               Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, _
               Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
               Txt15.Text, Txt16.Text}

        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim rec08() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, _
               Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, _
               Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
               Txt15.Text, Txt16.Text}

        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim rec09() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, _
               Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, _
               Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
               Txt15.Text, Txt16.Text}

        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim rec10() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, _
               Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, _
               Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
               Txt15.Text, Txt16.Text}

        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim rec11() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, _
               Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, _
               Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
               Txt15.Text, Txt16.Text}

        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim rec12() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, _
               Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, _
               Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
               Txt15.Text, Txt16.Text}

        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim rec13() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, _
               Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, _
               Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
               Txt15.Text, Txt16.Text}

        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim rec14() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, _
               Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, _
               Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
               Txt15.Text, Txt16.Text}
        ' The fifteenth block also sets PageEndItem: the key of the fifteenth record, or on EOF
        ' the key of the last record. With ten records this is the tenth record's key, even though
        ' the last five rows are blank.
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
            PageEndItem = Rs2.Fields("MAODNBR").Value
        Else
            Rs2.MovePrevious()
            PageEndItem = Rs2.Fields("MAODNBR").Value
            GG = "0"
            FieldValueAdd()
        End If

        ' Each String() is added as one grid row, with its values in column order.
        Dim rows() As Object = {rec00, rec01, rec02, rec03, rec04, rec05, rec06, _
                rec07, rec08, rec09, rec10, rec11, rec12, rec13, rec14}
        Dim X As String()
        For Each X In rows
            DGd1.Rows.Add(X)
        Next
        Dim D As DataGridViewRow
        ' Each row gets a sixteenth of the grid height, leaving one sixteenth over the fifteen
        ' rows. The Double result is stored as an Integer height, so a grid 4050 high gives
        ' 253.125, stored as 253.
        D = DGd1.Rows(0) : D.Height = DGd1.Height / 16
        D = DGd1.Rows(1) : D.Height = DGd1.Height / 16
        D = DGd1.Rows(2) : D.Height = DGd1.Height / 16
        D = DGd1.Rows(3) : D.Height = DGd1.Height / 16
        D = DGd1.Rows(4) : D.Height = DGd1.Height / 16
        D = DGd1.Rows(5) : D.Height = DGd1.Height / 16
        D = DGd1.Rows(6) : D.Height = DGd1.Height / 16
        D = DGd1.Rows(7) : D.Height = DGd1.Height / 16
        D = DGd1.Rows(8) : D.Height = DGd1.Height / 16
        D = DGd1.Rows(9) : D.Height = DGd1.Height / 16
        D = DGd1.Rows(10) : D.Height = DGd1.Height / 16
        D = DGd1.Rows(11) : D.Height = DGd1.Height / 16
        D = DGd1.Rows(12) : D.Height = DGd1.Height / 16
        D = DGd1.Rows(13) : D.Height = DGd1.Height / 16
        D = DGd1.Rows(14) : D.Height = DGd1.Height / 16
        ' Column widths are fitted to header and cell content only after all rows are filled.
        DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
    End Sub

#End Region
#Region "MRP"

    ''' <summary>
    ''' Shows one RsAuto record in the TxtR1 boxes, with captions in TxtR0, using the same button
    ''' and help-label layout as the grid view. It does not set TxtR1Show or use DGd1.
    ''' </summary>
    Sub MrpRcdShow()
        ControlHide()
        CmdReturn(0).Visible = True
        CmdReturn(0).Top = ScrRate * 6000
        CmdReturn(0).Left = ScrRate2 * 8500
        CmdReturn(0).Height = ScrRate * 500
        CmdReturn(0).Width = ScrRate2 * 1100
        CmdReturn(0).Text = "結束"
        For I As Integer = 0 To 2
            LblExp(I).Visible = True
            LblExp(I).Top = ScrRate * 6000 + ScrRate * 300 * I
            LblExp(I).Left = ScrRate2 * 500
            LblExp(I).Height = ScrRate * 300
            LblExp(I).Width = ScrRate2 * 6000
        Next
        ' Only "PUAM" sets help text here; for other values the labels keep their previous text.
        If Para = "PUAM" Then
            LblExp(0).Text = "1. 你要修改那一份 MRP 單, 就將滑鼠移到那筆資料, 點一下 !!!! "
            LblExp(1).Text = "2. 如果這些資料都不是你想要的單, 可點選上面的按紐去找 !!!! "
            LblExp(2).Text = "3. 如要結束, 請點右邊 [結束] 按紐, !! "
        End If
        For I As Integer = 0 To 2
            Cmd1(I).Visible = True
            Cmd1(I).Top = ScrRate * 700
            Cmd1(I).Left = ScrRate2 * 0 + ScrRate2 * I * 3200
            Cmd1(I).Height = ScrRate * 500
            Cmd1(I).Width = ScrRate2 * 3200
        Next
        Cmd1(0).Text = "上一頁 "
        Cmd1(1).Text = "下一頁 "
        Cmd1(2).Text = "輸某一MRP單編號搜尋 "
        ' Each TxtR0 box captions the TxtR1 box with the same index; indexes 4 to 6 are blanked in
        ' both.
        TxtR0(0).Text = "MRP 單號"
        TxtR0(1).Text = "本廠訂單號"
        TxtR0(2).Text = "對應訂單號"
        TxtR0(3).Text = "執行與否"
        TxtR0(4).Text = ""
        TxtR0(5).Text = ""
        TxtR0(6).Text = ""
        ' Same start rule as the grid view, keyed on MRPNBR. Seek searches whatever Index RsAuto
        ' already has, since none is set here.
        If BeginShow = "Y" Then
            RsAuto.MoveFirst()
            PageBeginItem = RsAuto.Fields("MRPNBR").Value
            BeginShow = "N"
        Else
            RsAuto.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
            If Not RsAuto.EOF Then
                PageBeginItem = RsAuto.Fields("MRPNBR").Value
            Else
                RsAuto.MoveFirst()
                PageBeginItem = RsAuto.Fields("MRPNBR").Value
            End If
        End If
        ' Fields go straight into the boxes; no DBNull replacement is done for RsAuto as it is for
        ' Rs2.
        TxtR1(0).Text = RsAuto.Fields("MRPNBR").Value
        TxtR1(1).Text = RsAuto.Fields("PROODR").Value
        TxtR1(2).Text = RsAuto.Fields("ODRNBR").Value
        TxtR1(3).Text = RsAuto.Fields("RMRP").Value
        TxtR1(4).Text = ""
        TxtR1(5).Text = ""
        TxtR1(6).Text = ""
        ' Here PageEndItem is the key of the record after the one shown, not the shown one. On EOF
        ' the cursor steps back to read the last key, then moves forward again to leave RsAuto at
        ' EOF, and CC is set to 16. If the shown record is the last one, PageEndItem equals its
        ' own key.
        RsAuto.MoveNext()
        If RsAuto.EOF Then
            RsAuto.MovePrevious()
            PageEndItem = RsAuto.Fields("MRPNBR").Value
            RsAuto.MoveNext()
            CC = 16
        Else
            PageEndItem = RsAuto.Fields("MRPNBR").Value
        End If
    End Sub
#End Region
    ''' <summary>
    ''' Builds the seventeen row boxes anew and fills them from the current Rs2 record of the
    ''' order file (ODQTRCD view) in the grid's column order. GG "1" fills, GG "0" clears.
    ''' </summary>
    Sub FieldValueAdd()
        ' New boxes on each call keep one row's values from carrying into the next. Font size is
        ' 12 scaled by ScrRate2 and height is 400 scaled by ScrRate. A full page makes fifteen
        ' calls, creating 255 boxes.
        Txt0 = New TextBox : Txt0.Font = New System.Drawing.Font("細明體", CSng(12 * ScrRate2)) : Txt0.Height = 400 * ScrRate
        Txt1 = New TextBox : Txt1.Font = New System.Drawing.Font("細明體", CSng(12 * ScrRate2)) : Txt1.Height = 400 * ScrRate
        Txt2 = New TextBox : Txt2.Font = New System.Drawing.Font("細明體", CSng(12 * ScrRate2)) : Txt2.Height = 400 * ScrRate
        Txt3 = New TextBox : Txt3.Font = New System.Drawing.Font("細明體", CSng(12 * ScrRate2)) : Txt3.Height = 400 * ScrRate
        Txt4 = New TextBox : Txt4.Font = New System.Drawing.Font("細明體", CSng(12 * ScrRate2)) : Txt4.Height = 400 * ScrRate
        Txt5 = New TextBox : Txt5.Font = New System.Drawing.Font("細明體", CSng(12 * ScrRate2)) : Txt5.Height = 400 * ScrRate
        Txt6 = New TextBox : Txt6.Font = New System.Drawing.Font("細明體", CSng(12 * ScrRate2)) : Txt6.Height = 400 * ScrRate
        Txt7 = New TextBox : Txt7.Font = New System.Drawing.Font("細明體", CSng(12 * ScrRate2)) : Txt7.Height = 400 * ScrRate
        Txt8 = New TextBox : Txt8.Font = New System.Drawing.Font("細明體", CSng(12 * ScrRate2)) : Txt8.Height = 400 * ScrRate
        Txt9 = New TextBox : Txt9.Font = New System.Drawing.Font("細明體", CSng(12 * ScrRate2)) : Txt9.Height = 400 * ScrRate
        Txt10 = New TextBox : Txt10.Font = New System.Drawing.Font("細明體", CSng(12 * ScrRate2)) : Txt10.Height = 400 * ScrRate
        Txt11 = New TextBox : Txt11.Font = New System.Drawing.Font("細明體", CSng(12 * ScrRate2)) : Txt11.Height = 400 * ScrRate
        Txt12 = New TextBox : Txt12.Font = New System.Drawing.Font("細明體", CSng(12 * ScrRate2)) : Txt12.Height = 400 * ScrRate
        Txt13 = New TextBox : Txt13.Font = New System.Drawing.Font("細明體", CSng(12 * ScrRate2)) : Txt13.Height = 400 * ScrRate
        Txt14 = New TextBox : Txt14.Font = New System.Drawing.Font("細明體", CSng(12 * ScrRate2)) : Txt14.Height = 400 * ScrRate
        Txt15 = New TextBox : Txt15.Font = New System.Drawing.Font("細明體", CSng(12 * ScrRate2)) : Txt15.Height = 400 * ScrRate
        Txt16 = New TextBox : Txt16.Font = New System.Drawing.Font("細明體", CSng(12 * ScrRate2)) : Txt16.Height = 400 * ScrRate
        ' Both conditions must hold; with GG "0" all seventeen boxes stay empty. Txt8 to Txt16 are
        ' never assigned, so grid columns 8 to 16 are always blank.
        If TxtR1Show = "ODQTRCD" And GG = "1" Then
            Txt0.Text = Rs2.Fields("MAODNBR").Value
            Txt1.Text = Rs2.Fields("ODRNBR").Value
            Txt2.Text = Rs2.Fields("CSTMCODE").Value
            Txt3.Text = Rs2.Fields("CSTMSNME").Value
            Txt4.Text = Rs2.Fields("CNTY").Value
            Txt5.Text = Rs2.Fields("MDLR").Value
            Txt6.Text = Rs2.Fields("RATE").Value
            ' The zero date means the order is not closed yet.
            If Rs2.Fields("MRPCLOSE").Value <> #12/30/1899 00:00:00# Then Txt7.Text = Rs2.Fields("MRPCLOSE").Value
        End If
    End Sub
End Class
