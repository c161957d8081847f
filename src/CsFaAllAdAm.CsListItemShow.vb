' Builds one page of the customer list on this form. It first lays out buttons and three help
' labels according to the mode in Para2, then formats the 17-column grid DGd1. Next it positions
' recordset Rs1 on the SNME key held in PageBeginItem and steps through 15 records, calling
' FieldValueAdd at each one. After each call it copies Txt0..Txt16 into a string array, and the
' arrays become the grid rows. The page's first and last keys are kept in PageBeginItem and
' PageEndItem, and BeginShow selects whether display starts at the first record.
Partial Public Class CsFaAllAdAm
    Inherits System.Windows.Forms.Form

#Region "  物件 TextBox..,是動態產生 "
#End Region
#Region " 顯示列件 Sub ListItemShow() "
    Sub CsListItemShow()
        ' Runs before any layout, so the Visible settings made below are the last ones applied in
        ' this method.
        ControlHide()
        ' Clearing first keeps each page at exactly 15 rows, which the fixed row indexes 0..14
        ' further down rely on.
        DGd1.Rows.Clear()
        ' The return button is shown only for the five modes AM, CK, DL, CP and PR; every other
        ' mode leaves it as ControlHide set it.
        If Para2 = "AM" Or Para2 = "CK" Or Para2 = "DL" Or Para2 = "CP" Or Para2 = "PR" Then
            CmdReturn0.Visible = True
            CmdReturn0.Top = ScrRate * 5800
            CmdReturn0.Left = Me.Left + ScrRate2 * 8500
            CmdReturn0.Height = ScrRate * 500
            CmdReturn0.Width = ScrRate2 * 1100
            CmdReturn0.Text = "結束"
        End If
        If Para2 = "PR" Then
            CmdPrtA.Visible = True
            CmdPrtA.Top = ScrRate * 6400
            CmdPrtA.Left = Me.Left + ScrRate2 * 7600
            CmdPrtA.Height = ScrRate * 500
            CmdPrtA.Width = ScrRate2 * 2000
            CmdPrtA.Text = "選好後點此印表"
        End If
        ' The loop counter e is reused by all three loops below.
        Dim e As Integer
        For e = 0 To 2
            Me.Controls("LblExp" & e).Visible = True
            ' The labels are stacked 300 units apart, scaled by ScrRate: LblExp0 at 6000, LblExp1
            ' at 6300 and LblExp2 at 6600.
            Me.Controls("LblExp" & e).Top = ScrRate * 6000 + ScrRate * 300 * e
            Me.Controls("LblExp" & e).Left = Me.Left + ScrRate2 * 500
            Me.Controls("LblExp" & e).Height = ScrRate * 300
            Me.Controls("LblExp" & e).Width = ScrRate2 * 8500
        Next
        '如果是新增或修改, 在螢幕上顯示説明
        If Para2 = "AM" Or Para2 = "CK" Then
            LblExp0.Text = "1. 你要修改那一筆, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要改的資料, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
            ' HelpCode is set just before the test below reads it, so the help button appears only
            ' when Para is CSLIST in AM or CK mode.
            If Para = "CSLIST" Then
                ExpBrarorexA.HelpCode = "CsListItemShow"
            End If
            If Para = "CSLIST" And ExpBrarorexA.HelpCode = "CsListItemShow" Then
                CmdHelp.Visible = True
                CmdHelp.Top = ScrRate * 100
                CmdHelp.Left = Cmd12.Left
                CmdHelp.Height = ScrRate * 400
                ' 9600 / 6 * 2 comes to 3200, so the help button has the same scaled width as each
                ' Cmd1x button and is aligned under Cmd12.
                CmdHelp.Width = ScrRate2 * 9600 / 6 * 2
                CmdHelp.Text = "您可以點此按鈕看操作說明"
            End If
        End If
        If Para2 = "DL" Then
            LblExp0.Text = "1. 你要刪除那一筆, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要刪的資料, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If
        If Para2 = "PR" Then
            LblExp0.Text = "1. 你要印那一筆, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要印的資料, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要列印資料, 請點右邊 [印表] 按紐, !!"
        End If
        If Para2 = "CP" Or Para2 = "CP" Then
            LblExp0.Text = "1. 你要用那一筆來複製, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要的資料, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If
        For e = 0 To 2
            Me.Controls("Cmd1" & e).Visible = True
            Me.Controls("Cmd1" & e).Top = ScrRate * 700
            ' Places Cmd10, Cmd11 and Cmd12 side by side, with left offsets of 0, 3200 and 6400
            ' times ScrRate2, each 3200 wide.
            Me.Controls("Cmd1" & e).Left = Me.Left + ScrRate2 * 0 + ScrRate2 * e * 3200
            Me.Controls("Cmd1" & e).Height = ScrRate * 500
            Me.Controls("Cmd1" & e).Width = ScrRate2 * 3200
        Next
        Cmd10.Text = "上一頁[PageUp] "
        Cmd11.Text = "下一頁[PageDown] "
        Cmd12.Text = "輸某一客戶簡名搜尋[F2]"

        '下面開始定格式
        DGd1.Visible = True
        DGd1.Height = ScrRate * 4050
        DGd1.Width = Me.Width - 20
        ' Puts the grid directly under the button row, at (700 + 500) × ScrRate = 1200 × ScrRate.
        DGd1.Top = Cmd10.Top + Cmd10.Height
        DGd1.Left = Me.Left + 20
        ' Seventeen columns match the 17 Txt values copied into each row; only the first four get
        ' header names.
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False
        DGd1.Columns(0).Name = "客戶簡名"
        DGd1.Columns(1).Name = "客戶全名"
        DGd1.Columns(2).Name = "所屬國家"
        DGd1.Columns(3).Name = "交貨條件"
        DGd1.Columns(4).Name = ""
        DGd1.Columns(5).Name = ""
        DGd1.Columns(6).Name = ""
        DGd1.Columns(7).Name = ""
        DGd1.Columns(8).Name = ""
        DGd1.Columns(9).Name = ""
        DGd1.Columns(10).Name = ""
        DGd1.Columns(11).Name = ""
        DGd1.Columns(12).Name = ""
        DGd1.Columns(13).Name = ""
        DGd1.Columns(14).Name = ""
        DGd1.Columns(15).Name = ""
        DGd1.Columns(16).Name = ""


        ' On the first display the page starts at the first record, and BeginShow is cleared so
        ' that later calls start from the saved PageBeginItem.
        If BeginShow = "Y" Then
            Rs1.MoveFirst()
            PageBeginItem = Rs1.Fields("SNME").Value
            BeginShow = "N"
        Else
            ' If the seek finds no match the recordset is at EOF, so the page falls back to the
            ' first record.
            Rs1.Seek(PageBeginItem)
            If Not Rs1.EOF Then
                PageBeginItem = Rs1.Fields("SNME").Value
            Else
                Rs1.MoveFirst()
                PageBeginItem = Rs1.Fields("SNME").Value
            End If
        End If
        ' Replaces each null field of the current record with an empty string for adVarWChar
        ' fields, or with 0 for any other type, and writes the change back with Update.
        For e = 0 To Rs1.Fields.Count - 1
            If IsDBNull(Rs1.Fields(e).Value) Then
                If Rs1.Fields(e).Type = ADODB.DataTypeEnum.adVarWChar Then 'MDAC長欄位是這個
                    Rs1.Fields(e).Value = ""
                Else
                    Rs1.Fields(e).Value = 0
                End If
                Rs1.Update()
            End If
        Next
        ' After Requery the Index is set and the seek repeated so that the cursor returns to
        ' PageBeginItem before rows are read.
        Rs1.Requery()
        Rs1.Index = "SNME"
        Rs1.Seek(PageBeginItem)
        If Not Rs1.EOF Then
            GG = "1" : FieldValueAdd()
        Else
            ' When the seek misses, MovePrevious from EOF lands on the last record, and GG is set
            ' to "0" for that call.
            Rs1.MovePrevious() : GG = "0" : FieldValueAdd()
        End If

        ' Each KgN array snapshots Txt0..Txt16 as they stand right after the preceding
        ' FieldValueAdd call, so the 15 arrays hold the values from 15 successive calls.
        Dim Kg0() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        ' At the end of the set, MoveNext reaches EOF and MovePrevious returns to the last record.
        ' The cursor then stays there, and each later step repeats this with GG "0". For example,
        ' with 3 records left, Kg0..Kg2 follow the 3 records and Kg3..Kge all come from calls on
        ' the last record.
        If Not Rs1.EOF Then
            GG = "1" : FieldValueAdd()
        Else
            Rs1.MovePrevious() : GG = "0" : FieldValueAdd()
        End If

        Dim Kg1() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1" : FieldValueAdd()
        Else
            Rs1.MovePrevious() : GG = "0" : FieldValueAdd()
        End If

        Dim Kg2() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1" : FieldValueAdd()
        Else
            Rs1.MovePrevious() : GG = "0" : FieldValueAdd()
        End If

        Dim Kg3() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1" : FieldValueAdd()
        Else
            Rs1.MovePrevious() : GG = "0" : FieldValueAdd()
        End If

        Dim Kg4() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1" : FieldValueAdd()
        Else
            Rs1.MovePrevious() : GG = "0" : FieldValueAdd()
        End If

        Dim Kg5() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1" : FieldValueAdd()
        Else
            Rs1.MovePrevious() : GG = "0" : FieldValueAdd()
        End If

        Dim Kg6() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1" : FieldValueAdd()
        Else
            Rs1.MovePrevious() : GG = "0" : FieldValueAdd()
        End If

        Dim Kg7() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1" : FieldValueAdd()
        Else
            Rs1.MovePrevious() : GG = "0" : FieldValueAdd()
        End If

        Dim Kg8() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1" : FieldValueAdd()
        Else
            Rs1.MovePrevious() : GG = "0" : FieldValueAdd()
        End If

        Dim Kg9() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1" : FieldValueAdd()
        Else
            Rs1.MovePrevious() : GG = "0" : FieldValueAdd()
        End If

        Dim Kga() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1" : FieldValueAdd()
        Else
            Rs1.MovePrevious() : GG = "0" : FieldValueAdd()
        End If

        Dim Kgb() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1" : FieldValueAdd()
        Else
            Rs1.MovePrevious() : GG = "0" : FieldValueAdd()
        End If

        Dim Kgc() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1" : FieldValueAdd()
        Else
            Rs1.MovePrevious() : GG = "0" : FieldValueAdd()
        End If

        Dim Kgd() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1" : FieldValueAdd()
        Else
            Rs1.MovePrevious() : GG = "0" : FieldValueAdd()
        End If

        Dim Kge() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1" : FieldValueAdd()
            ' PageEndItem records the key of the record reached by the 15th MoveNext, or the last
            ' record's key when that move hit EOF.
            PageEndItem = Rs1.Fields("SNME").Value
        Else
            Rs1.MovePrevious()
            PageEndItem = Rs1.Fields("SNME").Value
            GG = "0" : FieldValueAdd()
        End If
        ' Each string array is passed as the cell values of one new row, in column order.
        For Each Row As String() In {Kg0, Kg1, Kg2, Kg3, Kg4, Kg5, Kg6, Kg7, Kg8, Kg9, Kga, Kgb, Kgc, Kgd, Kge}
            DGd1.Rows.Add(Row)
        Next
        Dim Gj As DataGridViewRow
        ' Each of the 15 rows gets one fifteenth of the grid height. With a grid height of 405,
        ' for example, each row is 27 high.
        Gj = DGd1.Rows.Item(0) : Gj.Height = DGd1.Height / 15
        Gj = DGd1.Rows.Item(1) : Gj.Height = DGd1.Height / 15
        Gj = DGd1.Rows.Item(2) : Gj.Height = DGd1.Height / 15
        Gj = DGd1.Rows.Item(3) : Gj.Height = DGd1.Height / 15
        Gj = DGd1.Rows.Item(4) : Gj.Height = DGd1.Height / 15
        Gj = DGd1.Rows.Item(5) : Gj.Height = DGd1.Height / 15
        Gj = DGd1.Rows.Item(6) : Gj.Height = DGd1.Height / 15
        Gj = DGd1.Rows.Item(7) : Gj.Height = DGd1.Height / 15
        Gj = DGd1.Rows.Item(8) : Gj.Height = DGd1.Height / 15
        Gj = DGd1.Rows.Item(9) : Gj.Height = DGd1.Height / 15
        Gj = DGd1.Rows.Item(10) : Gj.Height = DGd1.Height / 15
        Gj = DGd1.Rows.Item(11) : Gj.Height = DGd1.Height / 15
        Gj = DGd1.Rows.Item(12) : Gj.Height = DGd1.Height / 15
        Gj = DGd1.Rows.Item(13) : Gj.Height = DGd1.Height / 15
        Gj = DGd1.Rows.Item(14) : Gj.Height = DGd1.Height / 15

        ' Sizing columns after the rows are added lets each column fit its widest cell, including
        ' the unnamed columns.
        DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
    End Sub
#End Region
End Class
