' Shows one page of up to 15 records from the shared ADO recordset ProSinMdl01.Rs1 in the grid
' DGd1, with layout and captions set by the mode held in ProSinMdl01.Para2. The return button,
' print button, help labels and paging buttons are sized from two scale factors, ScrRate for
' vertical values and ScrRate2 for horizontal ones. The page starts at the first record when
' BeginShow is "Y", or otherwise at the key stored in PageBeginItem. It ends by saving the key of
' its fifteenth row in PageEndItem. Each grid row is copied from Txt0 to Txt16 after FieldValueAdd
' runs with the cursor on that record. Rs1's position and Index, GG, and those text boxes are
' therefore state shared by these calls.
Partial Public Class CsFaAllAdAm
    Inherits System.Windows.Forms.Form

    Public Sub FctyListItemShow()
        ' ControlHide runs before any layout, so each control this page uses is made visible again
        ' below.
        Me.ControlHide()
        ' Old rows are removed so the fifteen rows added later become rows 0 to 14, which the
        ' row-height code indexes directly.
        Me.DGd1.Rows.Clear()

        ' The return button appears in all five list modes. Positions are base units times the
        ' scale factors: with ScrRate 0.1, its top is 580 and its height is 50.
        If ProSinMdl01.Para2 = "AM" Or ProSinMdl01.Para2 = "CK" Or ProSinMdl01.Para2 = "DL" Or ProSinMdl01.Para2 = "CP" Or ProSinMdl01.Para2 = "PR" Then
            Me.CmdReturn0.Visible = True
            Me.CmdReturn0.Top = ProSinMdl01.ScrRate * 5800
            Me.CmdReturn0.Left = Me.Left + ProSinMdl01.ScrRate2 * 8500
            Me.CmdReturn0.Height = ProSinMdl01.ScrRate * 500
            Me.CmdReturn0.Width = ProSinMdl01.ScrRate2 * 1100
            Me.CmdReturn0.Text = "結束"
        End If

        ' Only print mode gets this button. It sits 600 units below the return button and shares
        ' its right edge, since 7600 + 2000 equals 8500 + 1100.
        If ProSinMdl01.Para2 = "PR" Then
            Me.CmdPrtA.Visible = True
            Me.CmdPrtA.Top = ProSinMdl01.ScrRate * 6400
            Me.CmdPrtA.Left = Me.Left + ProSinMdl01.ScrRate2 * 7600
            Me.CmdPrtA.Height = ProSinMdl01.ScrRate * 500
            Me.CmdPrtA.Width = ProSinMdl01.ScrRate2 * 2000
            Me.CmdPrtA.Text = "選好後點此印表"
        End If

        ' The three help labels LblExp0 to LblExp2 are 300 units tall and 300 apart, so they stack
        ' without overlap. With ScrRate 0.1, their tops are 600, 630 and 660.
        For I As Integer = 0 To 2
            Me.Controls("LblExp" & CStr(I)).Visible = True
            Me.Controls("LblExp" & CStr(I)).Top = ProSinMdl01.ScrRate * 6000 + ProSinMdl01.ScrRate * 300 * I
            Me.Controls("LblExp" & CStr(I)).Left = Me.Left + ProSinMdl01.ScrRate2 * 500
            Me.Controls("LblExp" & CStr(I)).Height = ProSinMdl01.ScrRate * 300
            Me.Controls("LblExp" & CStr(I)).Width = ProSinMdl01.ScrRate2 * 8500
        Next I

        ' Modes AM and CK share the same instructions: click a row to choose the record to change.
        If ProSinMdl01.Para2 = "AM" Or ProSinMdl01.Para2 = "CK" Then
            Me.LblExp0.Text = "1. 你要修改那一筆, 就將滑鼠移到那筆資料, 點一下 !!!!"
            Me.LblExp1.Text = "2. 如果這些資料都不是你想要改的資料, 可點選上面的按紐去找 !!!!"
            Me.LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If

        ' Delete mode uses the same three-line pattern, asking for the record to delete.
        If ProSinMdl01.Para2 = "DL" Then
            Me.LblExp0.Text = "1. 你要刪除那一筆, 就將滑鼠移到那筆資料, 點一下 !!!!"
            Me.LblExp1.Text = "2. 如果這些資料都不是你想要刪的資料, 可點選上面的按紐去找 !!!!"
            Me.LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If

        ' In print mode, the third line points to the print button instead of the return button.
        If ProSinMdl01.Para2 = "PR" Then
            Me.LblExp0.Text = "1. 你要印那一筆, 就將滑鼠移到那筆資料, 點一下 !!!!"
            Me.LblExp1.Text = "2. 如果這些資料都不是你想要印的資料, 可點選上面的按紐去找 !!!!"
            Me.LblExp2.Text = "3. 如要列印資料, 請點右邊 [印表] 按紐, !!"
        End If

        ' Copy mode asks which record to use as the source for a copy.
        If ProSinMdl01.Para2 = "CP" Or ProSinMdl01.Para2 = "CP" Then
            Me.LblExp0.Text = "1. 你要用那一筆來複製, 就將滑鼠移到那筆資料, 點一下 !!!!"
            Me.LblExp1.Text = "2. 如果這些資料都不是你想要的資料, 可點選上面的按紐去找 !!!!"
            Me.LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If


        ' Cmd10 to Cmd13 form one row near the top, each 2400 units wide and 2400 apart, so they
        ' sit edge to edge. With ScrRate2 0.1, their left offsets from Me.Left are 0, 240, 480 and
        ' 720.
        For I As Integer = 0 To 3
            Me.Controls("Cmd1" & CStr(I)).Visible = True
            Me.Controls("Cmd1" & CStr(I)).Top = ProSinMdl01.ScrRate * 700
            Me.Controls("Cmd1" & CStr(I)).Left = Me.Left + ProSinMdl01.ScrRate2 * 0 + ProSinMdl01.ScrRate2 * I * 2400
            Me.Controls("Cmd1" & CStr(I)).Height = ProSinMdl01.ScrRate * 500
            Me.Controls("Cmd1" & CStr(I)).Width = ProSinMdl01.ScrRate2 * 2400
        Next I


        Me.Cmd10.Text = "上一頁[PageUp]"
        Me.Cmd11.Text = "下一頁[PageDown]"

        ' Rs1.Index picks the search caption and the ordering the toggle button offers. Any index
        ' other than "SNME" is treated as code order, here and in the key lookups below.
        If ProSinMdl01.Rs1.Index = "SNME" Then
            Me.Cmd12.Text = "輸工廠簡名搜尋[F2]"
            Me.Cmd13.Text = "改依代碼順序"
        Else
            Me.Cmd12.Text = "輸工廠代碼搜尋[F2]"
            Me.Cmd13.Text = "改依簡名順序"
        End If

        ' The grid sits directly under the button row. Its scaled height of 4050 units is later
        ' split into fifteen equal row heights.
        Me.DGd1.Visible = True
        Me.DGd1.Height = CInt(ProSinMdl01.ScrRate * 4050)
        Me.DGd1.Width = Me.Width - 20
        Me.DGd1.Top = Me.Cmd10.Top + Me.Cmd10.Height
        Me.DGd1.Left = Me.Left + 20

        ' The seventeen columns match, in order, the seventeen text boxes Txt0 to Txt16 copied
        ' into each row array.
        Me.DGd1.ColumnCount = 17
        Me.DGd1.ColumnHeadersVisible = True
        Me.DGd1.AllowUserToAddRows = False
        Me.DGd1.AllowUserToDeleteRows = False

        Me.DGd1.Columns(0).Name = "代碼"
        Me.DGd1.Columns(1).Name = "簡名"
        Me.DGd1.Columns(2).Name = "工廠全名"
        Me.DGd1.Columns(3).Name = "電話"
        Me.DGd1.Columns(4).Name = "地     址"
        Me.DGd1.Columns(5).Name = "幣別"
        Me.DGd1.Columns(6).Name = "材積"
        Me.DGd1.Columns(7).Name = ""
        Me.DGd1.Columns(8).Name = ""
        Me.DGd1.Columns(9).Name = ""
        Me.DGd1.Columns(10).Name = ""
        Me.DGd1.Columns(11).Name = ""
        Me.DGd1.Columns(12).Name = ""
        Me.DGd1.Columns(13).Name = ""
        Me.DGd1.Columns(14).Name = ""
        Me.DGd1.Columns(15).Name = ""
        Me.DGd1.Columns(16).Name = ""

        ' BeginShow "Y" marks the first display. The page starts at the first record, and the flag
        ' is cleared so later calls resume from PageBeginItem.
        If Me.BeginShow = "Y" Then
            ' When BOF and EOF are both true, Rs1 is empty. The method stops with headers and no
            ' rows, and PageBeginItem and PageEndItem keep their earlier values.
            If ProSinMdl01.Rs1.BOF = True And ProSinMdl01.Rs1.EOF = True Then
                Exit Sub
            End If
            ProSinMdl01.Rs1.MoveFirst()
            If ProSinMdl01.Rs1.Index = "SNME" Then
                ' The key is read from the field named like the active index, so a later Seek on
                ' that index can return to this record.
                Me.PageBeginItem = ProSinMdl01.Rs1.Fields("SNME").Value
            Else
                Me.PageBeginItem = ProSinMdl01.Rs1.Fields("CODE").Value
            End If
            Me.BeginShow = "N"
        Else
            ' Seek looks up the saved key on the active index. If it leaves the cursor at EOF, the
            ' page falls back to the first record.
            ProSinMdl01.Rs1.Seek(Me.PageBeginItem)
            If ProSinMdl01.Rs1.EOF = False Then
                If ProSinMdl01.Rs1.Index = "SNME" Then
                    Me.PageBeginItem = ProSinMdl01.Rs1.Fields("SNME").Value
                Else
                    Me.PageBeginItem = ProSinMdl01.Rs1.Fields("CODE").Value
                End If
            Else
                ProSinMdl01.Rs1.MoveFirst()
                If ProSinMdl01.Rs1.Index = "SNME" Then
                    Me.PageBeginItem = ProSinMdl01.Rs1.Fields("SNME").Value
                Else
                    Me.PageBeginItem = ProSinMdl01.Rs1.Fields("CODE").Value
                End If
            End If
        End If

        ' Each field of the current record that holds Null is set to "" for adVarWChar fields and
        ' 0 for other types, then saved with Update. Only the record under the cursor is checked.
        For I As Integer = 0 To ProSinMdl01.Rs1.Fields.Count - 1
            If IsDBNull(ProSinMdl01.Rs1.Fields(I).Value) = True Then
                If ProSinMdl01.Rs1.Fields(I).Type = ADODB.DataTypeEnum.adVarWChar Then
                    ProSinMdl01.Rs1.Fields(I).Value = ""
                Else
                    ProSinMdl01.Rs1.Fields(I).Value = 0
                End If
                ProSinMdl01.Rs1.Update()
            End If
        Next I
        ' Requery reloads Rs1 after these updates and moves the cursor. That is why PageBeginItem
        ' was captured first: it is sought again below.
        ProSinMdl01.Rs1.Requery()

        ' The index is reassigned by its current name, so the Seek below runs in the same order
        ' that was used to choose PageBeginItem.
        If ProSinMdl01.Rs1.Index = "SNME" Then
            ProSinMdl01.Rs1.Index = "SNME"
        Else
            ProSinMdl01.Rs1.Index = "CODE"
        End If

        ' If the start key is found, GG is "1". If not, the cursor steps back from EOF to the last
        ' record and GG is "0" before FieldValueAdd runs.
        ProSinMdl01.Rs1.Seek(Me.PageBeginItem)
        If ProSinMdl01.Rs1.EOF = False Then
            ProSinMdl01.GG = "1"
            Me.FieldValueAdd()
        Else
            ProSinMdl01.Rs1.MovePrevious()
            ProSinMdl01.GG = "0"
            Me.FieldValueAdd()
        End If

        ' Each RecordNN snapshot reads Txt0 to Txt16 right after FieldValueAdd, giving one grid
        ' row of 17 strings.
        Dim Record01() As String = {Me.Txt0.Text, Me.Txt1.Text, Me.Txt2.Text, Me.Txt3.Text, Me.Txt4.Text, _
                                         Me.Txt5.Text, Me.Txt6.Text, Me.Txt7.Text, Me.Txt8.Text, Me.Txt9.Text, Me.Txt10.Text, _
                                         Me.Txt11.Text, Me.Txt12.Text, Me.Txt13.Text, Me.Txt14.Text, Me.Txt15.Text, Me.Txt16.Text}

        ' This step repeats for rows 2 to 15: MoveNext, then FieldValueAdd with GG "1". Past the
        ' end, MovePrevious returns to the last record and GG is "0". Example: with 10 records
        ' left from the start, rows 11 to 15 are all built on the last record with GG "0".
        ProSinMdl01.Rs1.MoveNext()
        If ProSinMdl01.Rs1.EOF = False Then
            ProSinMdl01.GG = "1"
            Me.FieldValueAdd()
        Else
            ProSinMdl01.Rs1.MovePrevious()
            ProSinMdl01.GG = "0"
            Me.FieldValueAdd()
        End If

        Dim Record02() As String = {Me.Txt0.Text, Me.Txt1.Text, Me.Txt2.Text, Me.Txt3.Text, Me.Txt4.Text, _
                                         Me.Txt5.Text, Me.Txt6.Text, Me.Txt7.Text, Me.Txt8.Text, Me.Txt9.Text, Me.Txt10.Text, _
                                         Me.Txt11.Text, Me.Txt12.Text, Me.Txt13.Text, Me.Txt14.Text, Me.Txt15.Text, Me.Txt16.Text}

        ProSinMdl01.Rs1.MoveNext()
        If ProSinMdl01.Rs1.EOF = False Then
            ProSinMdl01.GG = "1"
            Me.FieldValueAdd()
        Else
            ProSinMdl01.Rs1.MovePrevious()
            ProSinMdl01.GG = "0"
            Me.FieldValueAdd()
        End If

        Dim Record03() As String = {Me.Txt0.Text, Me.Txt1.Text, Me.Txt2.Text, Me.Txt3.Text, Me.Txt4.Text, _
                                         Me.Txt5.Text, Me.Txt6.Text, Me.Txt7.Text, Me.Txt8.Text, Me.Txt9.Text, Me.Txt10.Text, _
                                         Me.Txt11.Text, Me.Txt12.Text, Me.Txt13.Text, Me.Txt14.Text, Me.Txt15.Text, Me.Txt16.Text}

        ProSinMdl01.Rs1.MoveNext()
        If ProSinMdl01.Rs1.EOF = False Then
            ProSinMdl01.GG = "1"
            Me.FieldValueAdd()
        Else
            ProSinMdl01.Rs1.MovePrevious()
            ProSinMdl01.GG = "0"
            Me.FieldValueAdd()
        End If

        Dim Record04() As String = {Me.Txt0.Text, Me.Txt1.Text, Me.Txt2.Text, Me.Txt3.Text, Me.Txt4.Text, _
                                         Me.Txt5.Text, Me.Txt6.Text, Me.Txt7.Text, Me.Txt8.Text, Me.Txt9.Text, Me.Txt10.Text, _
                                         Me.Txt11.Text, Me.Txt12.Text, Me.Txt13.Text, Me.Txt14.Text, Me.Txt15.Text, Me.Txt16.Text}

        ProSinMdl01.Rs1.MoveNext()
        If ProSinMdl01.Rs1.EOF = False Then
            ProSinMdl01.GG = "1"
            Me.FieldValueAdd()
        Else
            ProSinMdl01.Rs1.MovePrevious()
            ProSinMdl01.GG = "0"
            Me.FieldValueAdd()
        End If

        Dim Record05() As String = {Me.Txt0.Text, Me.Txt1.Text, Me.Txt2.Text, Me.Txt3.Text, Me.Txt4.Text, _
                                         Me.Txt5.Text, Me.Txt6.Text, Me.Txt7.Text, Me.Txt8.Text, Me.Txt9.Text, Me.Txt10.Text, _
                                         Me.Txt11.Text, Me.Txt12.Text, Me.Txt13.Text, Me.Txt14.Text, Me.Txt15.Text, Me.Txt16.Text}

        ProSinMdl01.Rs1.MoveNext()
        If ProSinMdl01.Rs1.EOF = False Then
            ProSinMdl01.GG = "1"
            Me.FieldValueAdd()
        Else
            ProSinMdl01.Rs1.MovePrevious()
            ProSinMdl01.GG = "0"
            Me.FieldValueAdd()
        End If

        Dim Record06() As String = {Me.Txt0.Text, Me.Txt1.Text, Me.Txt2.Text, Me.Txt3.Text, Me.Txt4.Text, _
                                         Me.Txt5.Text, Me.Txt6.Text, Me.Txt7.Text, Me.Txt8.Text, Me.Txt9.Text, Me.Txt10.Text, _
                                         Me.Txt11.Text, Me.Txt12.Text, Me.Txt13.Text, Me.Txt14.Text, Me.Txt15.Text, Me.Txt16.Text}

        ProSinMdl01.Rs1.MoveNext()
        If ProSinMdl01.Rs1.EOF = False Then
            ProSinMdl01.GG = "1"
            Me.FieldValueAdd()
        Else
            ProSinMdl01.Rs1.MovePrevious()
            ProSinMdl01.GG = "0"
            Me.FieldValueAdd()
        End If

        Dim Record07() As String = {Me.Txt0.Text, Me.Txt1.Text, Me.Txt2.Text, Me.Txt3.Text, Me.Txt4.Text, _
                                         Me.Txt5.Text, Me.Txt6.Text, Me.Txt7.Text, Me.Txt8.Text, Me.Txt9.Text, Me.Txt10.Text, _
                                         Me.Txt11.Text, Me.Txt12.Text, Me.Txt13.Text, Me.Txt14.Text, Me.Txt15.Text, Me.Txt16.Text}

        ProSinMdl01.Rs1.MoveNext()
        If ProSinMdl01.Rs1.EOF = False Then
            ProSinMdl01.GG = "1"
            Me.FieldValueAdd()
        Else
            ProSinMdl01.Rs1.MovePrevious()
            ProSinMdl01.GG = "0"
            Me.FieldValueAdd()
        End If

        Dim Record08() As String = {Me.Txt0.Text, Me.Txt1.Text, Me.Txt2.Text, Me.Txt3.Text, Me.Txt4.Text, _
                                         Me.Txt5.Text, Me.Txt6.Text, Me.Txt7.Text, Me.Txt8.Text, Me.Txt9.Text, Me.Txt10.Text, _
                                         Me.Txt11.Text, Me.Txt12.Text, Me.Txt13.Text, Me.Txt14.Text, Me.Txt15.Text, Me.Txt16.Text}

        ProSinMdl01.Rs1.MoveNext()
        If ProSinMdl01.Rs1.EOF = False Then
            ProSinMdl01.GG = "1"
            Me.FieldValueAdd()
        Else
            ProSinMdl01.Rs1.MovePrevious()
            ProSinMdl01.GG = "0"
            Me.FieldValueAdd()
        End If

        Dim Record09() As String = {Me.Txt0.Text, Me.Txt1.Text, Me.Txt2.Text, Me.Txt3.Text, Me.Txt4.Text, _
                                         Me.Txt5.Text, Me.Txt6.Text, Me.Txt7.Text, Me.Txt8.Text, Me.Txt9.Text, Me.Txt10.Text, _
                                         Me.Txt11.Text, Me.Txt12.Text, Me.Txt13.Text, Me.Txt14.Text, Me.Txt15.Text, Me.Txt16.Text}

        ProSinMdl01.Rs1.MoveNext()
        If ProSinMdl01.Rs1.EOF = False Then
            ProSinMdl01.GG = "1"
            Me.FieldValueAdd()
        Else
            ProSinMdl01.Rs1.MovePrevious()
            ProSinMdl01.GG = "0"
            Me.FieldValueAdd()
        End If

        Dim Record10() As String = {Me.Txt0.Text, Me.Txt1.Text, Me.Txt2.Text, Me.Txt3.Text, Me.Txt4.Text, _
                                         Me.Txt5.Text, Me.Txt6.Text, Me.Txt7.Text, Me.Txt8.Text, Me.Txt9.Text, Me.Txt10.Text, _
                                         Me.Txt11.Text, Me.Txt12.Text, Me.Txt13.Text, Me.Txt14.Text, Me.Txt15.Text, Me.Txt16.Text}

        ProSinMdl01.Rs1.MoveNext()
        If ProSinMdl01.Rs1.EOF = False Then
            ProSinMdl01.GG = "1"
            Me.FieldValueAdd()
        Else
            ProSinMdl01.Rs1.MovePrevious()
            ProSinMdl01.GG = "0"
            Me.FieldValueAdd()
        End If

        Dim Record11() As String = {Me.Txt0.Text, Me.Txt1.Text, Me.Txt2.Text, Me.Txt3.Text, Me.Txt4.Text, _
                                         Me.Txt5.Text, Me.Txt6.Text, Me.Txt7.Text, Me.Txt8.Text, Me.Txt9.Text, Me.Txt10.Text, _
                                         Me.Txt11.Text, Me.Txt12.Text, Me.Txt13.Text, Me.Txt14.Text, Me.Txt15.Text, Me.Txt16.Text}

        ProSinMdl01.Rs1.MoveNext()
        If ProSinMdl01.Rs1.EOF = False Then
            ProSinMdl01.GG = "1"
            Me.FieldValueAdd()
        Else
            ProSinMdl01.Rs1.MovePrevious()
            ProSinMdl01.GG = "0"
            Me.FieldValueAdd()
        End If

        Dim Record12() As String = {Me.Txt0.Text, Me.Txt1.Text, Me.Txt2.Text, Me.Txt3.Text, Me.Txt4.Text, _
                                         Me.Txt5.Text, Me.Txt6.Text, Me.Txt7.Text, Me.Txt8.Text, Me.Txt9.Text, Me.Txt10.Text, _
                                         Me.Txt11.Text, Me.Txt12.Text, Me.Txt13.Text, Me.Txt14.Text, Me.Txt15.Text, Me.Txt16.Text}

        ProSinMdl01.Rs1.MoveNext()
        If ProSinMdl01.Rs1.EOF = False Then
            ProSinMdl01.GG = "1"
            Me.FieldValueAdd()
        Else
            ProSinMdl01.Rs1.MovePrevious()
            ProSinMdl01.GG = "0"
            Me.FieldValueAdd()
        End If

        Dim Record13() As String = {Me.Txt0.Text, Me.Txt1.Text, Me.Txt2.Text, Me.Txt3.Text, Me.Txt4.Text, _
                                         Me.Txt5.Text, Me.Txt6.Text, Me.Txt7.Text, Me.Txt8.Text, Me.Txt9.Text, Me.Txt10.Text, _
                                         Me.Txt11.Text, Me.Txt12.Text, Me.Txt13.Text, Me.Txt14.Text, Me.Txt15.Text, Me.Txt16.Text}

        ProSinMdl01.Rs1.MoveNext()
        If ProSinMdl01.Rs1.EOF = False Then
            ProSinMdl01.GG = "1"
            Me.FieldValueAdd()
        Else
            ProSinMdl01.Rs1.MovePrevious()
            ProSinMdl01.GG = "0"
            Me.FieldValueAdd()
        End If

        Dim Record14() As String = {Me.Txt0.Text, Me.Txt1.Text, Me.Txt2.Text, Me.Txt3.Text, Me.Txt4.Text, _
                                         Me.Txt5.Text, Me.Txt6.Text, Me.Txt7.Text, Me.Txt8.Text, Me.Txt9.Text, Me.Txt10.Text, _
                                         Me.Txt11.Text, Me.Txt12.Text, Me.Txt13.Text, Me.Txt14.Text, Me.Txt15.Text, Me.Txt16.Text}

        ' On the fifteenth step, the current record's key is saved as PageEndItem. If the set ran
        ' out, the last record's key is saved instead. Either way, it marks where this page ends.
        ProSinMdl01.Rs1.MoveNext()
        If ProSinMdl01.Rs1.EOF = False Then
            ProSinMdl01.GG = "1"
            Me.FieldValueAdd()
            If ProSinMdl01.Rs1.Index = "SNME" Then
                Me.PageEndItem = ProSinMdl01.Rs1.Fields("SNME").Value
            Else
                Me.PageEndItem = ProSinMdl01.Rs1.Fields("CODE").Value
            End If
        Else
            ProSinMdl01.Rs1.MovePrevious()
            If ProSinMdl01.Rs1.Index = "SNME" Then
                Me.PageEndItem = ProSinMdl01.Rs1.Fields("SNME").Value
            Else
                Me.PageEndItem = ProSinMdl01.Rs1.Fields("CODE").Value
            End If
            ProSinMdl01.GG = "0"
            Me.FieldValueAdd()
        End If

        Dim Record15() As String = {Me.Txt0.Text, Me.Txt1.Text, Me.Txt2.Text, Me.Txt3.Text, Me.Txt4.Text, _
                                         Me.Txt5.Text, Me.Txt6.Text, Me.Txt7.Text, Me.Txt8.Text, Me.Txt9.Text, Me.Txt10.Text, _
                                         Me.Txt11.Text, Me.Txt12.Text, Me.Txt13.Text, Me.Txt14.Text, Me.Txt15.Text, Me.Txt16.Text}


        ' The fifteen string arrays are gathered into one Object array so a single loop can add
        ' them. Each becomes one grid row, filling the 17 columns left to right.
        Dim Record() As Object = {Record01, Record02, Record03, Record04, Record05, Record06, Record07, Record08, _
                                  Record09, Record10, Record11, Record12, Record13, Record14, Record15}

        For Each rec() As String In Record
            Me.DGd1.Rows.Add(rec)
        Next rec

        ' Each of the 15 rows gets one fifteenth of the grid height. With ScrRate 0.1, the grid is
        ' 405 tall and each row is 27.
        Dim row As DataGridViewRow
        row = Me.DGd1.Rows(0)
        row.Height = Me.DGd1.Height / 15
        row = Me.DGd1.Rows(1)
        row.Height = Me.DGd1.Height / 15
        row = Me.DGd1.Rows(2)
        row.Height = Me.DGd1.Height / 15
        row = Me.DGd1.Rows(3)
        row.Height = Me.DGd1.Height / 15
        row = Me.DGd1.Rows(4)
        row.Height = Me.DGd1.Height / 15
        row = Me.DGd1.Rows(5)
        row.Height = Me.DGd1.Height / 15
        row = Me.DGd1.Rows(6)
        row.Height = Me.DGd1.Height / 15
        row = Me.DGd1.Rows(7)
        row.Height = Me.DGd1.Height / 15
        row = Me.DGd1.Rows(8)
        row.Height = Me.DGd1.Height / 15
        row = Me.DGd1.Rows(9)
        row.Height = Me.DGd1.Height / 15
        row = Me.DGd1.Rows(10)
        row.Height = Me.DGd1.Height / 15
        row = Me.DGd1.Rows(11)
        row.Height = Me.DGd1.Height / 15
        row = Me.DGd1.Rows(12)
        row.Height = Me.DGd1.Height / 15
        row = Me.DGd1.Rows(13)
        row.Height = Me.DGd1.Height / 15
        row = Me.DGd1.Rows(14)
        row.Height = Me.DGd1.Height / 15
        ' Column widths are fitted to the widest content of all cells, headers included, after
        ' every row has been added.
        Me.DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

    End Sub 'FctyListItemShow

End Class
