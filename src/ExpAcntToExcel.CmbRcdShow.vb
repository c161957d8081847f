' Builds a paged browse screen on this form. It places an exit button, three instruction labels
' whose wording depends on the Para mode, paging and search buttons, and a 17-column grid, then
' fills the grid with 15 rows taken from the recordset Rs27. The page start is kept in the shared
' key pair PageBeginItem/PageBeginItem2, read from fields PI01 and BTH01. BeginShow decides
' whether the page starts at the first record or re-seeks that saved key. Each row is copied from
' text boxes Txt0–Txt16 right after FieldValueAdd runs for the current record, and the last row's
' key is saved in PageEndItem/PageEndItem2.
Imports ADODB
Imports System
Imports ADOX
Imports System.Data.OleDb


Partial Public Class ExpAcntToExcel
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Vertical sizes scale by ScrRate and horizontal ones by ScrRate2. For example, with both at 1
  ''' the exit button sits at top 6000, left 8500, and is 1100 wide.
  ''' </summary>
  Sub CmbRcdShow()
    ControlHide()
    CmdReturn(0).Visible = True
    CmdReturn(0).Top = ScrRate * 6000
    CmdReturn(0).Left = ScrRate2 * 8500
    CmdReturn(0).Height = ScrRate * 500
    CmdReturn(0).Width = ScrRate2 * 1100
    CmdReturn(0).Text = "結束"

    ' The labels stack 300 units apart. With ScrRate 1 their tops are 6000, 6300 and 6600, so the
    ' first is level with the exit button.
    For Thi As Integer = 0 To 2
      LblExp(Thi).Visible = True
      LblExp(Thi).Top = ScrRate * 6000 + ScrRate * 300 * Thi
      LblExp(Thi).Left = ScrRate2 * 500
      LblExp(Thi).Height = ScrRate * 300
      LblExp(Thi).Width = ScrRate2 * 8500
    Next
    ' Only the four Para groups below set label text. Any other Para value leaves the labels with
    ' whatever text they already had.
    If Para = "CMB" Or Para = "PIR" Then
      LblExp(0).Text = "1. 你要修改那一份官票(P/I), 就將滑鼠移到那筆資料, 點一下 !!!!"
      LblExp(1).Text = "2. 如果這些資料都不是你想要改的 P/I, 可點選上面的按紐去找 !!!!"
      LblExp(2).Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
    End If

    If Para = "QTAM" Or Para = "QTR" Then
      LblExp(0).Text = "1. 你要修改那一份報價單, 就將滑鼠移到那筆資料, 點一下 !!!!"
      LblExp(1).Text = "2. 如果這些資料都不是你想要改的報價單, 可點選上面的按紐去找 !!!!"
      LblExp(2).Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
    End If


    If Para = "ODPRNT" Then
      LblExp(0).Text = "1. 你要列印那一份訂單, 就將滑鼠移到那筆資料, 點一下 !!!!"
      LblExp(1).Text = "2. 如果這些資料都不是你想要印的訂單, 可點選上面的按紐去找 !!!!"
      LblExp(2).Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
    End If

    If Para = "ODEXCEL" Then
      LblExp(0).Text = "1. 你要轉那一份訂單, 就將滑鼠移到那筆資料, 點一下 !!!!"
      LblExp(1).Text = "2. 如果這些資料都不是你想要轉的訂單, 可點選上面的按紐去找 !!!!"
      LblExp(2).Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
    End If
    ' The three buttons share one row, each 3200 wide, so their lefts are 0, 3200 and 6400 (times
    ' ScrRate2).
    For Thi As Integer = 0 To 2
      Cmd1(Thi).Visible = True
      Cmd1(Thi).Top = ScrRate * 700
      Cmd1(Thi).Left = ScrRate2 * 0 + ScrRate2 * Thi * 3200
      Cmd1(Thi).Height = ScrRate * 500
      Cmd1(Thi).Width = ScrRate2 * 3200
    Next
    Cmd1(0).Text = "上一頁 "
    Cmd1(1).Text = "下一頁 "
    Cmd1(2).Text = "輸某一為首P/I號搜尋"
    DGd1.Visible = True
    DGd1.Height = ScrRate * 4050
    DGd1.Width = Me.Width - 20
    ' The grid starts directly under the button row.
    DGd1.Top = Cmd1(0).Top + Cmd1(0).Height
    DGd1.Left = Me.Left + 20
    ' The 17 columns match the 17 text boxes copied into each row; only the first 12 get header
    ' names here.
    DGd1.ColumnCount = 17
    DGd1.ColumnHeadersVisible = True
    DGd1.AllowUserToAddRows = False
    DGd1.AllowUserToDeleteRows = False
    ' Dividing the height by 16 gives one header slot plus 15 row slots. With ScrRate 1, 4050/16 =
    ' 253.125, stored as about 253.
    DGd1.ColumnHeadersHeight = DGd1.Height / 16
    DGd1.Columns(0).Name = "為首P/I"
    DGd1.Columns(1).Name = "批"
    DGd1.Columns(2).Name = "部"
    DGd1.Columns(3).Name = "併入PI "
    DGd1.Columns(4).Name = "批"
    DGd1.Columns(5).Name = "部"
    DGd1.Columns(6).Name = "併入PI"
    DGd1.Columns(7).Name = "批"
    DGd1.Columns(8).Name = "部"
    DGd1.Columns(9).Name = "併入PI"
    DGd1.Columns(10).Name = "批"
    DGd1.Columns(11).Name = "部"

    ' On first display the page starts at the first record. BeginShow is then set to "N" so later
    ' calls re-seek the saved key instead.
    If BeginShow = "Y" Then
      Rs27.MoveFirst()
      PageBeginItem = Rs27.Fields("PI01").Value
      PageBeginItem2 = Rs27.Fields("BTH01").Value
      BeginShow = "N"
    Else
      ' Re-find the saved page start by its two-part key. If it is no longer found (EOF), fall
      ' back to the first record.
      Rs27.Seek(New Object() {PageBeginItem, PageBeginItem2}, SeekEnum.adSeekFirstEQ)
      If Rs27.EOF <> True Then
        PageBeginItem = Rs27.Fields("PI01").Value
        PageBeginItem2 = Rs27.Fields("BTH01").Value
      Else
        Rs27.MoveFirst()
        PageBeginItem = Rs27.Fields("PI01").Value
        PageBeginItem2 = Rs27.Fields("BTH01").Value
      End If
    End If
    ' Only the record under the cursor, the page start, is touched here. Null adVarWChar fields
    ' become empty strings, every other null field becomes 0, and Update then writes the record
    ' back.
    For Lti = 0 To Rs27.Fields.Count - 1
      If IsDBNull(Rs27.Fields(Lti).Value) Then '判斷多項欄位值是否為DBNull
        Select Case Rs27.Fields(Lti).Type '如果是Null，則根據不同的數據類型進行不同的處理，否則保留原值
          Case ADODB.DataTypeEnum.adVarWChar
            Rs27.Fields(Lti).Value = ""
          Case Else
            Rs27.Fields(Lti).Value = 0
        End Select
      End If
    Next
    Rs27.Update()
    ' Requery reloads the recordset. The index is therefore set again and the page start sought
    ' afresh before any rows are read.
    Rs27.Requery()
    Rs27.Index = "PINOBTH"
    Rs27.Seek(New Object() {PageBeginItem, PageBeginItem2}, SeekEnum.adSeekFirstEQ)
    If Rs27.EOF <> True Then
      GG = "1"
      FieldValueAdd()
    Else
      ' If the seek misses, MovePrevious from EOF lands on the last record, and GG is set to "0"
      ' before FieldValueAdd runs.
      Rs27.MovePrevious()
      GG = "0"
      FieldValueAdd()
    End If
    ' Snapshot of the text boxes for grid row 1. Each later block steps one record forward and
    ' takes another snapshot.
    Dim Aa() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                        Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                        Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
    ' Once MoveNext passes the end, each block steps back to the last record and calls
    ' FieldValueAdd with GG "0". A short final page therefore still yields 15 rows.
    Rs27.MoveNext()
    If Rs27.EOF <> True Then
      GG = "1"
      FieldValueAdd()
    Else
      Rs27.MovePrevious()
      GG = "0"
      FieldValueAdd()
    End If
    Dim Bb() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                        Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                        Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
    Rs27.MoveNext()
    If Rs27.EOF <> True Then
      GG = "1"
      FieldValueAdd()
    Else
      Rs27.MovePrevious()
      GG = "0"
      FieldValueAdd()
    End If
    Dim Cc() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                        Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                        Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
    Rs27.MoveNext()
    If Rs27.EOF <> True Then
      GG = "1"
      FieldValueAdd()
    Else
      Rs27.MovePrevious()
      GG = "0"
      FieldValueAdd()
    End If
    Dim Dd() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                      Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                      Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
    Rs27.MoveNext()
    If Rs27.EOF <> True Then
      GG = "1"
      FieldValueAdd()
    Else
      Rs27.MovePrevious()
      GG = "0"
      FieldValueAdd()
    End If
    Dim Ee() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                      Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                      Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
    Rs27.MoveNext()
    If Rs27.EOF <> True Then
      GG = "1"
      FieldValueAdd()
    Else
      Rs27.MovePrevious()
      GG = "0"
      FieldValueAdd()
    End If
    Dim Ff() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                      Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                      Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
    Rs27.MoveNext()
    If Rs27.EOF <> True Then
      GG = "1"
      FieldValueAdd()
    Else
      Rs27.MovePrevious()
      GG = "0"
      FieldValueAdd()
    End If
    Dim Gg1() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                      Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                      Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
    Rs27.MoveNext()
    If Rs27.EOF <> True Then
      GG = "1"
      FieldValueAdd()
    Else
      Rs27.MovePrevious()
      GG = "0"
      FieldValueAdd()
    End If
    Dim Hh() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                      Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                      Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
    Rs27.MoveNext()
    If Rs27.EOF <> True Then
      GG = "1"
      FieldValueAdd()
    Else
      Rs27.MovePrevious()
      GG = "0"
      FieldValueAdd()
    End If
    Dim Ii() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                      Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                      Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
    Rs27.MoveNext()
    If Rs27.EOF <> True Then
      GG = "1"
      FieldValueAdd()
    Else
      Rs27.MovePrevious()
      GG = "0"
      FieldValueAdd()
    End If
    Dim Jj() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                      Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                      Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
    Rs27.MoveNext()
    If Rs27.EOF <> True Then
      GG = "1"
      FieldValueAdd()
    Else
      Rs27.MovePrevious()
      GG = "0"
      FieldValueAdd()
    End If
    Dim Kk() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                      Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                      Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
    Rs27.MoveNext()
    If Rs27.EOF <> True Then
      GG = "1"
      FieldValueAdd()
    Else
      Rs27.MovePrevious()
      GG = "0"
      FieldValueAdd()
    End If
    Dim Ll() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                      Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                      Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
    Rs27.MoveNext()
    If Rs27.EOF <> True Then
      GG = "1"
      FieldValueAdd()
    Else
      Rs27.MovePrevious()
      GG = "0"
      FieldValueAdd()
    End If
    Dim Mm() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                      Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                      Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
    Rs27.MoveNext()
    If Rs27.EOF <> True Then
      GG = "1"
      FieldValueAdd()
    Else
      Rs27.MovePrevious()
      GG = "0"
      FieldValueAdd()
    End If
    Dim Nn() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                      Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                      Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
    Rs27.MoveNext()
    If Rs27.EOF <> True Then
      GG = "1"
      FieldValueAdd()
    Else
      Rs27.MovePrevious()
      GG = "0"
      FieldValueAdd()
    End If
    Dim Oo() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                      Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                      Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
    Rs27.MoveNext()
    ' The 15th row's key is also stored as the page end, whether or not the recordset ran out.
    If Rs27.EOF <> True Then
      GG = "1"
      FieldValueAdd()
      PageEndItem = Rs27.Fields("PI01").Value
      PageEndItem2 = Rs27.Fields("BTH01").Value
    Else
      Rs27.MovePrevious()
      PageEndItem = Rs27.Fields("PI01").Value
      PageEndItem2 = Rs27.Fields("BTH01").Value
      GG = "0"
      FieldValueAdd()
    End If
    ' Fifteen row arrays, Aa through Oo, in record order.
    Dim GridViewContent() As Object = {Aa, Bb, Cc, Dd, Ee, Ff, Gg1, Hh, Ii, Jj, Kk, Ll, Mm, Nn, Oo}

    ' Clearing first means each call leaves exactly 15 rows in the grid.
    DGd1.Rows.Clear()
    For Each Contents As String() In GridViewContent   '將新的資料加入到MyGridView中
      DGd1.Rows.Add(Contents)
    Next

    ' Each of the 15 rows gets the same 1/16 share of the grid height as the header.
    DGd1.Rows(0).Height = DGd1.Height / 16   '設定每行的高度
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
    ' Column widths are fitted only after all cell text is in place.
    DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
  End Sub
End Class
