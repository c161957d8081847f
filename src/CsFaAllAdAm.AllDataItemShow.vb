' Builds one page of a record-browsing screen on this form. It lays out the buttons and
' instruction labels for the mode held in Para2, then fills grid DGd1 with fifteen rows taken from
' the ADO recordset RsAuto, starting at the key saved in PageBeginItem. Each row is made by
' positioning RsAuto, calling FieldValueAdd to load that record into text boxes Txt0 to Txt16, and
' copying those seventeen texts into a string array. The page's first and last keys are kept in
' PageBeginItem and PageEndItem, and BeginShow decides whether the page restarts at the
' recordset's first record.
Option Explicit On
Imports ADODB

Partial Public Class CsFaAllAdAm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Assumes RsAuto is open with at least one record, because MoveFirst and the field reads below
    ''' need a current record.
    ''' </summary>
    Sub AllDataItemShow()
        ControlHide()
        ' Clears the previous page so the fifteen rows added below are the only rows in the grid.
        DGd1.Rows.Clear()
        ' The return button appears in these five modes but not in PR mode.
        If Para2 = "AM" Or Para2 = "CK" Or Para2 = "DL" Or Para2 = "CP" Or Para2 = "TOEXCEL" Then
            CmdReturn0.Visible = True
            ' Vertical sizes are scaled by ScrRate and horizontal ones by ScrRate2, the same
            ' pattern used for every control laid out here.
            CmdReturn0.Top = ScrRate * 6000 : CmdReturn0.Left = Me.Left + ScrRate2 * 8500 : CmdReturn0.Height = ScrRate * 500 : CmdReturn0.Width = ScrRate2 * 1100 : CmdReturn0.Text = "結束"
        End If
        For i = 0 To 2
            Controls("LblExp" & i).Visible = True
            ' Stacks the three labels 300 scaled units apart: with i = 2 the top is ScrRate *
            ' 6600.
            Controls("LblExp" & i).Top = ScrRate * 6000 + ScrRate * 300 * i : Controls("LblExp" & i).Left = Me.Left + ScrRate2 * 500 : Controls("LblExp" & i).Height = ScrRate * 300 : Controls("LblExp" & i).Width = ScrRate2 * 8500
        Next
        ' Only AM, CK, DL, PR and CP set label text here, so in TOEXCEL mode the labels keep
        ' whatever text they already had.
        If Para2 = "AM" Or Para2 = "CK" Then
            LblExp0.Text = "1. 你要修改那一筆, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要改的資料, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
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
        For i = 0 To 3
            Controls("Cmd1" & i).Visible = True
            ' Places the four buttons side by side, each 2400 scaled units wide: with i = 3 the
            ' left edge is Me.Left + ScrRate2 * 7200.
            Controls("Cmd1" & i).Top = ScrRate * 700 : Controls("Cmd1" & i).Left = Me.Left + ScrRate2 * 0 + ScrRate2 * i * 2400 : Controls("Cmd1" & i).Height = ScrRate * 500 : Controls("Cmd1" & i).Width = ScrRate2 * 2400
        Next i
        ' Cmd13's caption shows the current sort order taken from NowIndex.
        Cmd10.Text = "上一頁 " : Cmd11.Text = "下一頁 " : Cmd12.Text = "輸某一編號搜尋 " : Cmd13.Text = "現在依[" & NowIndex & "]排序"
        ' The grid sits directly under the button row because its Top is taken from Cmd10's Top
        ' plus Height.
        DGd1.Visible = True : DGd1.Height = ScrRate * (4050) : DGd1.Width = Me.Width - 20 : DGd1.Top = Cmd10.Top + Cmd10.Height : DGd1.Left = Me.Left + 20
        ' Seventeen columns, one for each of Txt0 to Txt16 copied into every row array below.
        DGd1.ColumnCount = 17 : DGd1.ColumnHeadersVisible = True : DGd1.AllowUserToAddRows = False : DGd1.AllowUserToDeleteRows = False
        DGd1.Columns(0).Name = "原廠編號" : DGd1.Columns(1).Name = "公司編號" : DGd1.Columns(2).Name = "廠牌" : DGd1.Columns(3).Name = "型式 + 年份" : DGd1.Columns(4).Name = "單位"
        DGd1.Columns(5).Name = "品    名" : DGd1.Columns(6).Name = "" : DGd1.Columns(7).Name = "" : DGd1.Columns(8).Name = "" : DGd1.Columns(9).Name = "" : DGd1.Columns(10).Name = ""
        DGd1.Columns(11).Name = "" : DGd1.Columns(12).Name = "" : DGd1.Columns(13).Name = "" : DGd1.Columns(14).Name = "" : DGd1.Columns(15).Name = "" : DGd1.Columns(16).Name = ""
        CC = 1
        ' On the first display the page starts at the first record. Otherwise it seeks the saved
        ' start key and falls back to the first record if that key no longer exists.
        If BeginShow = "Y" Then
            ' The start key is read from the field whose name matches the recordset's current
            ' Index.
            RsAuto.MoveFirst() : PageBeginItem = RsAuto.Fields(RsAuto.Index).Value : BeginShow = "N"
        Else
            RsAuto.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
            If RsAuto.EOF = False Then
                PageBeginItem = RsAuto.Fields(RsAuto.Index).Value
            Else
                RsAuto.MoveFirst() : PageBeginItem = RsAuto.Fields(RsAuto.Index).Value
            End If
        End If
        ' Turns each null field of the current record into an empty string for type 202
        ' (adVarWChar) fields or 0 for other types, and saves it. Only the record the cursor is on
        ' is cleaned.
        For i = 0 To RsAuto.Fields.Count - 1
            If IsDBNull(RsAuto.Fields(i).Value) = True Then
                If RsAuto.Fields(i).Type = 202 Then
                    RsAuto.Fields(i).Value = ""
                Else
                    RsAuto.Fields(i).Value = 0
                End If
                RsAuto.Update()
            End If
        Next i
        ' After the requery the cursor position is lost, so the index is set to IndexField again
        ' and the start key is sought a second time before rows are read.
        RsAuto.Requery(-1)
        RsAuto.Index = IndexField
        RsAuto.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
        ' When a seek or MoveNext hits EOF, the cursor steps back to the last record and GG is set
        ' to "0" instead of "1". If only 10 records remain, rows 11 to 15 all repeat the last
        ' record with GG "0".
        If RsAuto.EOF = False Then
            GG = "1" : FieldValueAdd()
        Else
            RsAuto.MovePrevious() : GG = "0" : FieldValueAdd()
        End If
        ' The text box values are copied into a fresh array at once, because the next
        ' FieldValueAdd call overwrites them.
        Dim Arr0 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' Each MoveNext and EOF check repeats the same step for the next grid row, for fifteen
        ' rows in all (Arr0 to Arr14).
        RsAuto.MoveNext()
        If RsAuto.EOF = False Then
            GG = "1" : FieldValueAdd()
        Else
            RsAuto.MovePrevious() : GG = "0" : FieldValueAdd()
        End If
        Dim Arr1 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        RsAuto.MoveNext()
        If RsAuto.EOF = False Then
            GG = "1" : FieldValueAdd()
        Else
            RsAuto.MovePrevious() : GG = "0" : FieldValueAdd()
        End If
        Dim Arr2 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        RsAuto.MoveNext()
        If RsAuto.EOF = False Then
            GG = "1" : FieldValueAdd()
        Else
            RsAuto.MovePrevious() : GG = "0" : FieldValueAdd()
        End If
        Dim Arr3 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        RsAuto.MoveNext()
        If RsAuto.EOF = False Then
            GG = "1" : FieldValueAdd()
        Else
            RsAuto.MovePrevious() : GG = "0" : FieldValueAdd()
        End If
        Dim Arr4 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        RsAuto.MoveNext()
        If RsAuto.EOF = False Then
            GG = "1" : FieldValueAdd()
        Else
            RsAuto.MovePrevious() : GG = "0" : FieldValueAdd()
        End If
        Dim Arr5 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        RsAuto.MoveNext()
        If RsAuto.EOF = False Then
            GG = "1" : FieldValueAdd()
        Else
            RsAuto.MovePrevious() : GG = "0" : FieldValueAdd()
        End If
        Dim Arr6 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        RsAuto.MoveNext()
        If RsAuto.EOF = False Then
            GG = "1" : FieldValueAdd()
        Else
            RsAuto.MovePrevious() : GG = "0" : FieldValueAdd()
        End If
        Dim Arr7 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        RsAuto.MoveNext()
        If RsAuto.EOF = False Then
            GG = "1" : FieldValueAdd()
        Else
            RsAuto.MovePrevious() : GG = "0" : FieldValueAdd()
        End If
        Dim Arr8 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        RsAuto.MoveNext()
        If RsAuto.EOF = False Then
            GG = "1" : FieldValueAdd()
        Else
            RsAuto.MovePrevious() : GG = "0" : FieldValueAdd()
        End If
        Dim Arr9 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        RsAuto.MoveNext()
        If RsAuto.EOF = False Then
            GG = "1" : FieldValueAdd()
        Else
            RsAuto.MovePrevious() : GG = "0" : FieldValueAdd()
        End If
        Dim Arr10 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        RsAuto.MoveNext()
        If RsAuto.EOF = False Then
            GG = "1" : FieldValueAdd()
        Else
            RsAuto.MovePrevious() : GG = "0" : FieldValueAdd()
        End If
        Dim Arr11 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        RsAuto.MoveNext()
        If RsAuto.EOF = False Then
            GG = "1" : FieldValueAdd()
        Else
            RsAuto.MovePrevious() : GG = "0" : FieldValueAdd()
        End If
        Dim Arr12 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        RsAuto.MoveNext()
        If RsAuto.EOF = False Then
            GG = "1" : FieldValueAdd()
        Else
            RsAuto.MovePrevious() : GG = "0" : FieldValueAdd()
        End If
        Dim Arr13 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' The fifteenth row also records PageEndItem. At EOF it is read after stepping back, so it
        ' is the key of the last real record rather than an EOF position.
        RsAuto.MoveNext()
        If RsAuto.EOF = False Then
            GG = "1" : FieldValueAdd()
            PageEndItem = RsAuto.Fields(RsAuto.Index).Value
        Else
            RsAuto.MovePrevious() : PageEndItem = RsAuto.Fields(RsAuto.Index).Value : GG = "0" : FieldValueAdd()
        End If
        Dim Arr14 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Dim arr As String()
        Dim arrAll As Array
        ' Collects the fifteen row arrays in display order so each becomes one grid row.
        arrAll = New Object() {Arr0, Arr1, Arr2, Arr3, Arr4, Arr5, Arr6, Arr7, Arr8, Arr9, Arr10, Arr11, Arr12, Arr13, Arr14}
        For Each arr In arrAll
            DGd1.Rows.Add(arr)
        Next
        Dim rowNew As DataGridViewRow
        ' Each row gets one fifteenth of the grid height, so the page fills the grid exactly: with
        ' ScrRate 1 the grid is 4050 high and each row is 270.
        rowNew = DGd1.Rows(0) : rowNew.Height = DGd1.Height / 15
        rowNew = DGd1.Rows(1) : rowNew.Height = DGd1.Height / 15
        rowNew = DGd1.Rows(2) : rowNew.Height = DGd1.Height / 15
        rowNew = DGd1.Rows(3) : rowNew.Height = DGd1.Height / 15
        rowNew = DGd1.Rows(4) : rowNew.Height = DGd1.Height / 15
        rowNew = DGd1.Rows(5) : rowNew.Height = DGd1.Height / 15
        rowNew = DGd1.Rows(6) : rowNew.Height = DGd1.Height / 15
        rowNew = DGd1.Rows(7) : rowNew.Height = DGd1.Height / 15
        rowNew = DGd1.Rows(8) : rowNew.Height = DGd1.Height / 15
        rowNew = DGd1.Rows(9) : rowNew.Height = DGd1.Height / 15
        rowNew = DGd1.Rows(10) : rowNew.Height = DGd1.Height / 15
        rowNew = DGd1.Rows(11) : rowNew.Height = DGd1.Height / 15
        rowNew = DGd1.Rows(12) : rowNew.Height = DGd1.Height / 15
        rowNew = DGd1.Rows(13) : rowNew.Height = DGd1.Height / 15
        rowNew = DGd1.Rows(14) : rowNew.Height = DGd1.Height / 15
        ' Column widths are fitted to every cell's content only after all rows are present.
        DGd1.AutoResizeColumns(System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells)
    End Sub
End Class
