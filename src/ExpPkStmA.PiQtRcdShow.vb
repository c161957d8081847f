' Lays out a paged record list on the form and fills grid DGd1 with one page of fifteen records
' from the shared recordset ProSinMdl01.Rs2. The page starts at the PINUMBER key held in
' PageBeginItem. For each row, Rs2 is positioned, GG is set, FieldValueAdd is called, and the
' seventeen text boxes Txt0 to Txt16 are copied into a string array. The key of the page's last
' row is then saved in PageEndItem. The help label text depends on ProSinMdl01.Para, and every
' size and position is scaled by ScrRate (vertical) and ScrRate2 (horizontal).
Option Strict Off
Option Explicit On
Partial Public Class ExpPkStmA
    Inherits System.Windows.Forms.Form

    Sub PiQtRcdShow()
		' Clearing the rows first means the grid holds exactly the fifteen rows added below, so
		' the fixed row indices 0 to 14 used at the end always exist.
		ControlHide()
		DGd1.Rows.Clear()
		CmdReturn0.Visible = True
		' Vertical values use ScrRate and horizontal values use ScrRate2. For example, with
		' ScrRate 0.1 the button's Top becomes 600 and its Height 50.
		CmdReturn0.Top = ProSinMdl01.ScrRate * 6000
		CmdReturn0.Left = ProSinMdl01.ScrRate2 * 8500
		CmdReturn0.Height = ProSinMdl01.ScrRate * 500
		CmdReturn0.Width = ProSinMdl01.ScrRate2 * 1100
		CmdReturn0.Text = "結束"
		' The three help labels are stacked 300 units apart, with Tops at 6000, 6300 and 6600
		' before scaling. The first label shares its Top with the return button.
		For i = 0 To 2
			Me.Controls("LblExp" & i).Visible = True
			Me.Controls("LblExp" & i).Top = ProSinMdl01.ScrRate * 6000 + ProSinMdl01.ScrRate * 300 * i
			Me.Controls("LblExp" & i).Left = ProSinMdl01.ScrRate2 * 500
			Me.Controls("LblExp" & i).Height = ProSinMdl01.ScrRate * 300
			Me.Controls("LblExp" & i).Width = ProSinMdl01.ScrRate2 * 8500
		Next
		' These Para checks are independent Ifs, not an ElseIf chain. When more than one matches
		' (for example Para "QTAM" while PIQT is "DOCA"), the later block's text wins. When none
		' matches, the labels keep whatever text they already had.
		If ProSinMdl01.Para = "ODAM" Or ProSinMdl01.Para = "PIR" Or ExpTableStru.PIQT = "DOCA" Then
			LblExp0.Text = "1. 你要修改那一份官票(P/I), 就將滑鼠移到那筆資料, 點一下 !!!!"
			LblExp1.Text = "2. 如果這些資料都不是你想要改的 P/I, 可點選上面的按紐去找 !!!!"
			LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
		End If
		If ProSinMdl01.Para = "QTAM" Or ProSinMdl01.Para = "QTR" Then
			LblExp0.Text = "1. 你要修改那一份報價單, 就將滑鼠移到那筆資料, 點一下 !!!!"
			LblExp1.Text = "2. 如果這些資料都不是你想要改的報價單, 可點選上面的按紐去找 !!!!"
			LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
		End If
		If ProSinMdl01.Para = "ODPRNT" Then
			LblExp0.Text = "1. 你要列印那一份訂單, 就將滑鼠移到那筆資料, 點一下 !!!!"
			LblExp1.Text = "2. 如果這些資料都不是你想要印的訂單, 可點選上面的按紐去找 !!!!"
			LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
		End If
		If ProSinMdl01.Para = "ODEXCEL" Then
			LblExp0.Text = "1. 你要轉那一份訂單, 就將滑鼠移到那筆資料, 點一下 !!!!"
			LblExp1.Text = "2. 如果這些資料都不是你想要轉的訂單, 可點選上面的按紐去找 !!!!"
			LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
		End If
		' The three buttons sit side by side, each 3200 units wide, at Lefts 0, 3200 and 6400
		' before scaling.
		For i = 0 To 2
			Me.Controls("Cmd4" & i).Visible = True
			Me.Controls("Cmd4" & i).Top = ProSinMdl01.ScrRate * 700
			Me.Controls("Cmd4" & i).Left = ProSinMdl01.ScrRate2 * 0 + ProSinMdl01.ScrRate2 * i * 3200
			Me.Controls("Cmd4" & i).Height = ProSinMdl01.ScrRate * 500
			Me.Controls("Cmd4" & i).Width = ProSinMdl01.ScrRate2 * 3200
		Next
		Cmd40.Text = "上一頁 PageUp"
		Cmd41.Text = "下一頁 PageDown"
		Cmd42.Text = "輸某一訂單編號搜尋 F2"
		DGd1.Visible = True
		DGd1.Height = ProSinMdl01.ScrRate * 4050
		DGd1.Width = Me.Width - 20
		' The grid's Top is taken from Cmd10's Top plus Cmd40's height.
		DGd1.Top = Cmd10.Top + Cmd40.Height
		DGd1.Left = Me.Left + 20
		' The 17 columns match the 17 text boxes copied per record. Only the first seven columns
		' get header names here.
		DGd1.ColumnCount = 17
		DGd1.ColumnHeadersVisible = True
		DGd1.AllowUserToAddRows = False
		DGd1.AllowUserToDeleteRows = False
		' The header and each of the fifteen rows get one sixteenth of the grid height, so a full
		' page fills the grid. For example, with ScrRate 0.1 the grid is 405 high, giving 25.3,
		' which converts to 25.
		DGd1.ColumnHeadersHeight = DGd1.Height / 16
		DGd1.Columns(0).Name = "訂單編號"
		DGd1.Columns(1).Name = "客戶訂單號"
		DGd1.Columns(2).Name = "客戶簡名"
		DGd1.Columns(3).Name = "國家代碼"
		DGd1.Columns(4).Name = "交貨條件"
		DGd1.Columns(5).Name = "幣別"
		DGd1.Columns(6).Name = "匯率"
		' On the first display (BeginShow "Y") the page starts at the first record and BeginShow
		' flips to "N". Later calls Seek back to the saved PageBeginItem and fall back to the
		' first record when the Seek ends at EOF.
		If BeginShow = "Y" Then
			ProSinMdl01.Rs2.MoveFirst()
			PageBeginItem = ProSinMdl01.Rs2.Fields("PINUMBER").Value
			BeginShow = "N"
		Else
			' This Seek relies on the index Rs2 already carries. The index is set to PINUMBER only
			' further down.
			ProSinMdl01.Rs2.Seek(PageBeginItem)
			If Not ProSinMdl01.Rs2.EOF Then
				PageBeginItem = ProSinMdl01.Rs2.Fields("PINUMBER").Value
			Else
				ProSinMdl01.Rs2.MoveFirst()
				PageBeginItem = ProSinMdl01.Rs2.Fields("PINUMBER").Value
			End If
		End If
		Dim ii As Integer
		' Only the current record is cleaned here. Null fields of ADO type 202 (adVarWChar) become
		' an empty string, and null fields of any other type become 0.
		For ii = 0 To ProSinMdl01.Rs2.Fields.Count - 1 ''' 避免接下來 每一筆資料的指定會出錯
			If IsDBNull(ProSinMdl01.Rs2.Fields(ii).Value) Then
				If ProSinMdl01.Rs2.Fields(ii).Type = 202 Then ProSinMdl01.Rs2.Fields(ii).Value = "" Else ProSinMdl01.Rs2.Fields(ii).Value = 0
			End If
		Next
		' Update writes the replaced values back. Requery reloads the recordset and loses the
		' cursor position, so the index is set and the Seek to PageBeginItem is repeated.
		ProSinMdl01.Rs2.Update()
		ProSinMdl01.Rs2.Requery()
		ProSinMdl01.Rs2.Index = "PINUMBER"
		ProSinMdl01.Rs2.Seek(PageBeginItem)
		' When the Seek ends at EOF, MovePrevious steps back to the last record and GG is set to
		' "0" instead of "1".
		If Not ProSinMdl01.Rs2.EOF Then
			ProSinMdl01.GG = "1"
			FieldValueAdd()
		Else
			ProSinMdl01.Rs2.MovePrevious()
			ProSinMdl01.GG = "0"
			FieldValueAdd()
		End If
        ' The text boxes are read right after FieldValueAdd, and that snapshot becomes the page's
        ' first row. The same step-and-snapshot pattern repeats for rec1 through rec14.
        Dim rec0() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
		' Each later row does MoveNext. At EOF it moves back to the last record, so the next
		' MoveNext hits EOF again. For example, with three records left, rows 4 to 15 all repeat
		' the last record with GG "0".
		ProSinMdl01.Rs2.MoveNext()
		If Not ProSinMdl01.Rs2.EOF Then
			ProSinMdl01.GG = "1"
			FieldValueAdd()
		Else
			ProSinMdl01.Rs2.MovePrevious()
			ProSinMdl01.GG = "0"
			FieldValueAdd()
		End If
        Dim rec1() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
		ProSinMdl01.Rs2.MoveNext()
		If Not ProSinMdl01.Rs2.EOF Then
			ProSinMdl01.GG = "1"
			FieldValueAdd()
		Else
			ProSinMdl01.Rs2.MovePrevious()
			ProSinMdl01.GG = "0"
			FieldValueAdd()
		End If
        Dim rec2() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
		ProSinMdl01.Rs2.MoveNext()
		If Not ProSinMdl01.Rs2.EOF Then
			ProSinMdl01.GG = "1"
			FieldValueAdd()
		Else
			ProSinMdl01.Rs2.MovePrevious()
			ProSinMdl01.GG = "0"
			FieldValueAdd()
		End If
        Dim rec3() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
		ProSinMdl01.Rs2.MoveNext()
		If Not ProSinMdl01.Rs2.EOF Then
			ProSinMdl01.GG = "1"
			FieldValueAdd()
		Else
			ProSinMdl01.Rs2.MovePrevious()
			ProSinMdl01.GG = "0"
			FieldValueAdd()
		End If
        Dim rec4() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
		ProSinMdl01.Rs2.MoveNext()
		If Not ProSinMdl01.Rs2.EOF Then
			ProSinMdl01.GG = "1"
			FieldValueAdd()
		Else
			ProSinMdl01.Rs2.MovePrevious()
			ProSinMdl01.GG = "0"
			FieldValueAdd()
		End If
        Dim rec5() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
		ProSinMdl01.Rs2.MoveNext()
		If Not ProSinMdl01.Rs2.EOF Then
			ProSinMdl01.GG = "1"
			FieldValueAdd()
		Else
			ProSinMdl01.Rs2.MovePrevious()
			ProSinMdl01.GG = "0"
			FieldValueAdd()
		End If
        Dim rec6() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
		ProSinMdl01.Rs2.MoveNext()
		If Not ProSinMdl01.Rs2.EOF Then
			ProSinMdl01.GG = "1"
			FieldValueAdd()
		Else
			ProSinMdl01.Rs2.MovePrevious()
			ProSinMdl01.GG = "0"
			FieldValueAdd()
		End If
        Dim rec7() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
		ProSinMdl01.Rs2.MoveNext()
		If Not ProSinMdl01.Rs2.EOF Then
			ProSinMdl01.GG = "1"
			FieldValueAdd()
		Else
			ProSinMdl01.Rs2.MovePrevious()
			ProSinMdl01.GG = "0"
			FieldValueAdd()
		End If
        Dim rec8() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
		ProSinMdl01.Rs2.MoveNext()
		If Not ProSinMdl01.Rs2.EOF Then
			ProSinMdl01.GG = "1"
			FieldValueAdd()
		Else
			ProSinMdl01.Rs2.MovePrevious()
			ProSinMdl01.GG = "0"
			FieldValueAdd()
		End If
        Dim rec9() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
		ProSinMdl01.Rs2.MoveNext()
		If Not ProSinMdl01.Rs2.EOF Then
			ProSinMdl01.GG = "1"
			FieldValueAdd()
		Else
			ProSinMdl01.Rs2.MovePrevious()
			ProSinMdl01.GG = "0"
			FieldValueAdd()
		End If
        Dim rec10() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
		ProSinMdl01.Rs2.MoveNext()
		If Not ProSinMdl01.Rs2.EOF Then
			ProSinMdl01.GG = "1"
			FieldValueAdd()
		Else
			ProSinMdl01.Rs2.MovePrevious()
			ProSinMdl01.GG = "0"
			FieldValueAdd()
		End If
        Dim rec11() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
		ProSinMdl01.Rs2.MoveNext()
		If Not ProSinMdl01.Rs2.EOF Then
			ProSinMdl01.GG = "1"
			FieldValueAdd()
		Else
			ProSinMdl01.Rs2.MovePrevious()
			ProSinMdl01.GG = "0"
			FieldValueAdd()
		End If
        Dim rec12() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
		ProSinMdl01.Rs2.MoveNext()
		If Not ProSinMdl01.Rs2.EOF Then
			ProSinMdl01.GG = "1"
			FieldValueAdd()
		Else
			ProSinMdl01.Rs2.MovePrevious()
			ProSinMdl01.GG = "0"
			FieldValueAdd()
		End If
        Dim rec13() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
		ProSinMdl01.Rs2.MoveNext()
		If Not ProSinMdl01.Rs2.EOF Then
			ProSinMdl01.GG = "1"
			FieldValueAdd()
		Else
			ProSinMdl01.Rs2.MovePrevious()
			ProSinMdl01.GG = "0"
			FieldValueAdd()
		End If
        Dim rec14() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
		ProSinMdl01.Rs2.MoveNext()
		If Not ProSinMdl01.Rs2.EOF Then
			ProSinMdl01.GG = "1"
			FieldValueAdd()
			' PageEndItem takes the key of the fifteenth row. Past the end of the data, it takes
			' the key of the last record, read before FieldValueAdd runs.
			PageEndItem = ProSinMdl01.Rs2.Fields("PINUMBER").Value
		Else
			ProSinMdl01.Rs2.MovePrevious()
			PageEndItem = ProSinMdl01.Rs2.Fields("PINUMBER").Value
			ProSinMdl01.GG = "0"
			FieldValueAdd()
		End If
        ' The order of recList sets the grid rows from top to bottom. Each array of 17 strings
        ' becomes one row, matching ColumnCount.
        Dim recList() As Object = New Object() {rec0, rec1, rec2, rec3, rec4, rec5, rec6, rec7, rec8, rec9, rec10, rec11, rec12, rec13, rec14}
        For Each oOneData As String() In recList
			DGd1.Rows.Add(oOneData)
		Next
		' Each row is given the same one-sixteenth height as the header.
		Dim oOneRow As System.Windows.Forms.DataGridViewRow = DGd1.Rows(0)
		oOneRow.Height = DGd1.Height / 16
		Dim o1Row As System.Windows.Forms.DataGridViewRow = DGd1.Rows(1)
		o1Row.Height = DGd1.Height / 16
		Dim o2Row As System.Windows.Forms.DataGridViewRow = DGd1.Rows(2)
		o2Row.Height = DGd1.Height / 16
		Dim o3Row As System.Windows.Forms.DataGridViewRow = DGd1.Rows(3)
		o3Row.Height = DGd1.Height / 16
		Dim o4Row As System.Windows.Forms.DataGridViewRow = DGd1.Rows(4)
		o4Row.Height = DGd1.Height / 16
		Dim o5Row As System.Windows.Forms.DataGridViewRow = DGd1.Rows(5)
		o5Row.Height = DGd1.Height / 16
		Dim o6Row As System.Windows.Forms.DataGridViewRow = DGd1.Rows(6)
		o6Row.Height = DGd1.Height / 16
		Dim o7Row As System.Windows.Forms.DataGridViewRow = DGd1.Rows(7)
		o7Row.Height = DGd1.Height / 16
		Dim o8Row As System.Windows.Forms.DataGridViewRow = DGd1.Rows(8)
		o8Row.Height = DGd1.Height / 16
		Dim o9Row As System.Windows.Forms.DataGridViewRow = DGd1.Rows(9)
		o9Row.Height = DGd1.Height / 16
		Dim o10Row As System.Windows.Forms.DataGridViewRow = DGd1.Rows(10)
		o10Row.Height = DGd1.Height / 16
		Dim o11Row As System.Windows.Forms.DataGridViewRow = DGd1.Rows(11)
		o11Row.Height = DGd1.Height / 16
		Dim o12Row As System.Windows.Forms.DataGridViewRow = DGd1.Rows(12)
		o12Row.Height = DGd1.Height / 16
		Dim o13Row As System.Windows.Forms.DataGridViewRow = DGd1.Rows(13)
		o13Row.Height = DGd1.Height / 16
		Dim o14Row As System.Windows.Forms.DataGridViewRow = DGd1.Rows(14)
		o14Row.Height = DGd1.Height / 16
		' Column widths are fitted to every cell after the rows are filled, so the widths reflect
		' the data on this page.
		DGd1.AutoResizeColumns(System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells)
	End Sub

End Class
