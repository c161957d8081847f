' Builds a paged, 15-row item grid over the ADO recordset rs1 and handles toggling an item's
' selection mark. PiItemShow lays out the form, puts rs1 on the saved page-start key (or on the
' first record), and fills DGd1 one row per record by calling FieldValueAdd and copying Txt0–Txt16
' after each call. It saves the page-start and page-end keys in shared fields. The shape of a key
' follows rs1.Index: under "FCTY" it is the pair FCTY plus ITMREC, otherwise ITMREC alone.
' MarkOdrChooseItem flips the OTRB mark on the record whose ITMREC is in TxtNbr0 and then redraws
' through PiItemShow, while LodrQtItmrecSeek shows a prompt and a TxtNbr5 input sized to the
' active index.
Imports ADODB
Partial Public Class ExpOdrPrt
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Lays out the list screen and fills DGd1 with the 15 records that start at the saved page
	''' key. It depends on rs1 being open with Index already set, because every seek and key read
	''' branches on rs1.Index.
	''' </summary>
	Public Sub PiItemShow()
		ControlHide()
		' ScrRate scales every vertical measure and ScrRate2 every horizontal one, so the numbers
		' here are unscaled design units. For example, height 7200 with ScrRate 0.1 gives 720.
		Me.Top = 0
		Me.Left = ScrRate2 * 50
		Me.Height = ScrRate * 7200
		Me.Width = ScrRate2 * 9500

		CmdReturn0.Visible = True
		CmdReturn0.Top = ScrRate * 6000
		CmdReturn0.Left = ScrRate2 * 8500
		CmdReturn0.Height = ScrRate * 500
		CmdReturn0.Width = ScrRate2 * 1100
		CmdReturn0.Text = "結束"
		Dim i As Double
		' The three help labels stack 300 units apart from 6000 down. Their text is set only when
		' Para is "ODCHOP", so in other modes they keep whatever text they already had.
		For i = 0 To 2
			Me.Controls("LblExp" & CStr(i)).Visible = True
			Me.Controls("LblExp" & CStr(i)).Top = ScrRate * 6000 + ScrRate * 300 * i
			Me.Controls("LblExp" & CStr(i)).Left = ScrRate2 * 500
			Me.Controls("LblExp" & CStr(i)).Height = ScrRate * 300
			Me.Controls("LblExp" & CStr(i)).Width = ScrRate2 * 8500
		Next
		If Para = "ODCHOP" Then
			LblExp0.Text = "1. 你要選那一筆資料, 就將滑鼠移到那筆資料, 點一下 ! 有 * 號表示已被選到 !"
			LblExp1.Text = "2. 如果這些資料都不是你想要改的資料, 可點選上面的按紐去找 !!!!"
			LblExp2.Text = "3. 如要結束查詢資料, 請點右邊 [結束] 按紐, !!"
		End If
		' With left = i * 2400 and width 2400 the four buttons sit edge to edge at 0, 2400, 4800
		' and 7200.
		For i = 0 To 3
			Me.Controls("Cmd1" & CStr(i)).Visible = True
			Me.Controls("Cmd1" & CStr(i)).Top = ScrRate * 700
			Me.Controls("Cmd1" & CStr(i)).Left = ScrRate2 * 0 + ScrRate2 * i * 2400
			Me.Controls("Cmd1" & CStr(i)).Height = ScrRate * 500
			Me.Controls("Cmd1" & CStr(i)).Width = ScrRate2 * 2400
		Next
		Cmd10.Text = "上一頁 "
		Cmd11.Text = "下一頁 "
		' The two search and sort captions swap with the active index, so they always name the
		' other ordering.
		If rs1.Index = "FCTY" Then
			Cmd12.Text = "工廠搜尋 "
			Cmd13.Text = "改序號順序"
		Else
			Cmd12.Text = "序號搜尋 "
			Cmd13.Text = "改工廠順序"
		End If
		ShowColum = 7
		DGd1.Visible = True
		DGd1.Height = ScrRate * 4050
		DGd1.Width = Me.Width - 20
		DGd1.Top = Cmd10.Top + Cmd10.Height
		DGd1.Left = Me.Left + 20
		' Only columns 0–7 get header names. Columns 8–16 still receive values from Txt8–Txt16,
		' but their headers are blank.
		DGd1.ColumnCount = 17
		DGd1.ColumnHeadersVisible = True
		DGd1.AllowUserToAddRows = False
		DGd1.AllowUserToDeleteRows = False
		' A sixteenth of the grid height leaves room for the header plus the 15 data rows, each of
		' which gets the same height below.
		DGd1.ColumnHeadersHeight = DGd1.Height / 16

		DGd1.Columns(0).Name = "序號"
		DGd1.Columns(1).Name = "客序"
		DGd1.Columns(2).Name = "原廠編號"
		DGd1.Columns(3).Name = "訂貨量"
		DGd1.Columns(4).Name = "工廠"
		DGd1.Columns(5).Name = "採購價"
		DGd1.Columns(6).Name = "選"
		DGd1.Columns(7).Name = "品名"
		DGd1.Columns(8).Name = ""
		DGd1.Columns(9).Name = ""
		DGd1.Columns(10).Name = ""
		DGd1.Columns(11).Name = ""
		DGd1.Columns(12).Name = ""
		DGd1.Columns(13).Name = ""
		DGd1.Columns(14).Name = ""
		DGd1.Columns(15).Name = ""
		DGd1.Columns(16).Name = ""

		' On the first show the page starts at the first record, and BeginShow is cleared so later
		' calls return to the saved key instead.
		If BeginShow = "Y" Then
			rs1.MoveFirst()
			If rs1.Index = "FCTY" Then
				PageBeginItem = rs1.Fields("FCTY").Value
				PageBgnRec = rs1.Fields("ITMREC").Value
			Else
				PageBeginItem = rs1.Fields("ITMREC").Value
			End If
			BeginShow = "N"
		Else
			If rs1.Index = "FCTY" Then
				' Under FCTY the seek needs both key parts as an array. If no record matches,
				' adSeekFirstEQ leaves rs1 at EOF, and the code falls back to the first record.
				rs1.Seek(New Object() {PageBeginItem, PageBgnRec}, SeekEnum.adSeekFirstEQ)
			Else
				rs1.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
			End If
			If rs1.EOF = False Then
				If rs1.Index = "FCTY" Then
					PageBeginItem = rs1.Fields("FCTY").Value
					PageBgnRec = rs1.Fields("ITMREC").Value
				Else
					PageBeginItem = rs1.Fields("ITMREC").Value
				End If
			Else
				rs1.MoveFirst()
				If rs1.Index = "FCTY" Then
					PageBeginItem = rs1.Fields("FCTY").Value
					PageBgnRec = rs1.Fields("ITMREC").Value
				Else
					PageBeginItem = rs1.Fields("ITMREC").Value
				End If
			End If
		End If

		Dim j As Double
		' Only the current record, the page's first, has its nulls replaced. Type 202 is ADO's
		' adVarWChar string type, so strings become "" and every other type becomes 0.
		For j = 0 To rs1.Fields.Count - 1
			If IsDBNull(rs1.Fields(j).Value) = True Then
				If rs1.Fields(j).Type = 202 Then
					rs1.Fields(j).Value = ""
				Else
					rs1.Fields(j).Value = 0
				End If
			End If
		Next
		' Requery reloads rs1 and loses the cursor position, so the page-start key is sought again
		' before reading rows.
		rs1.Update()
		rs1.Requery()
		If rs1.Index = "FCTY" Then
			rs1.Seek(New Object() {PageBeginItem, PageBgnRec}, SeekEnum.adSeekFirstEQ)
		Else
			rs1.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
		End If
		' If the seek misses, MovePrevious from EOF lands on the last record, and that record is
		' shown with GG = "0".
		If rs1.EOF = False Then
			GG = "1"
			FieldValueAdd()
		Else
			rs1.MovePrevious()
			GG = "0"
			FieldValueAdd()
		End If

		' Each row is a snapshot of Txt0–Txt16 as FieldValueAdd left them, taken before the cursor
		' moves on.
		Dim Row0 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
		' Every block repeats the same step. Once the cursor passes the end it steps back to the
		' last record and calls FieldValueAdd with GG = "0", so the grid always gets 15 arrays.
		' For example, with 3 records from the page start, rows 3–14 are all built from the third
		' record with GG = "0".
		rs1.MoveNext()
		If rs1.EOF = False Then
			GG = "1"
			FieldValueAdd()
		Else
			rs1.MovePrevious()
			GG = "0"
			FieldValueAdd()
		End If
		Dim Row1 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
		rs1.MoveNext()
		If rs1.EOF = False Then
			GG = "1"
			FieldValueAdd()
		Else
			rs1.MovePrevious()
			GG = "0"
			FieldValueAdd()
		End If
		Dim Row2 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
		rs1.MoveNext()
		If rs1.EOF = False Then
			GG = "1"
			FieldValueAdd()
		Else
			rs1.MovePrevious()
			GG = "0"
			FieldValueAdd()
		End If
		Dim Row3 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
		rs1.MoveNext()
		If rs1.EOF = False Then
			GG = "1"
			FieldValueAdd()
		Else
			rs1.MovePrevious()
			GG = "0"
			FieldValueAdd()
		End If
		Dim Row4 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
		rs1.MoveNext()
		If rs1.EOF = False Then
			GG = "1"
			FieldValueAdd()
		Else
			rs1.MovePrevious()
			GG = "0"
			FieldValueAdd()
		End If
		Dim Row5 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
		rs1.MoveNext()
		If rs1.EOF = False Then
			GG = "1"
			FieldValueAdd()
		Else
			rs1.MovePrevious()
			GG = "0"
			FieldValueAdd()
		End If
		Dim Row6 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
		rs1.MoveNext()
		If rs1.EOF = False Then
			GG = "1"
			FieldValueAdd()
		Else
			rs1.MovePrevious()
			GG = "0"
			FieldValueAdd()
		End If
		Dim Row7 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
		rs1.MoveNext()
		If rs1.EOF = False Then
			GG = "1"
			FieldValueAdd()
		Else
			rs1.MovePrevious()
			GG = "0"
			FieldValueAdd()
		End If
		Dim Row8 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
		rs1.MoveNext()
		If rs1.EOF = False Then
			GG = "1"
			FieldValueAdd()
		Else
			rs1.MovePrevious()
			GG = "0"
			FieldValueAdd()
		End If
		Dim Row9 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
		rs1.MoveNext()
		If rs1.EOF = False Then
			GG = "1"
			FieldValueAdd()
		Else
			rs1.MovePrevious()
			GG = "0"
			FieldValueAdd()
		End If
		Dim Row10 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
		rs1.MoveNext()
		If rs1.EOF = False Then
			GG = "1"
			FieldValueAdd()
		Else
			rs1.MovePrevious()
			GG = "0"
			FieldValueAdd()
		End If
		Dim Row11 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
		rs1.MoveNext()
		If rs1.EOF = False Then
			GG = "1"
			FieldValueAdd()
		Else
			rs1.MovePrevious()
			GG = "0"
			FieldValueAdd()
		End If
		Dim Row12 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
		rs1.MoveNext()
		If rs1.EOF = False Then
			GG = "1"
			FieldValueAdd()
		Else
			rs1.MovePrevious()
			GG = "0"
			FieldValueAdd()
		End If
		Dim Row13 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
		rs1.MoveNext()
		If rs1.EOF = False Then
			GG = "1"
			FieldValueAdd()
		Else
			rs1.MovePrevious()
			GG = "0"
			FieldValueAdd()
		End If
		Dim Row14 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
		' This block reads the 16th record, the first one past the page, and its FieldValueAdd
		' output is never copied into a row. Its key becomes the page-end key, or the last
		' record's key if the data runs out.
		rs1.MoveNext()
		If rs1.EOF = False Then
			GG = "1"
			FieldValueAdd()
			If rs1.Index = "FCTY" Then
				PageEndItem = rs1.Fields("FCTY").Value
				PageEndRec = rs1.Fields("ITMREC").Value
			Else
				PageEndItem = rs1.Fields("ITMREC").Value
			End If
		Else
			rs1.MovePrevious()
			If rs1.Index = "FCTY" Then
				PageEndItem = rs1.Fields("FCTY").Value
				PageEndRec = rs1.Fields("ITMREC").Value
			Else
				PageEndItem = rs1.Fields("ITMREC").Value
			End If
			GG = "0"
			FieldValueAdd()
		End If

		Dim row_values As Object() = New Object() {Row0, Row1, Row2, Row3, Row4, Row5, Row6, Row7, Row8, Row9, Row10, Row11, Row12, Row13, Row14}

		' Add the rows to the list.
		For Each rowValueArray As String() In row_values
			' Rows are appended in page order, and the 17 strings in each array fill columns 0–16
			' in order.
			DGd1.Rows.Add(rowValueArray)
		Next rowValueArray

		Dim cell0, cell1, cell2, cell3, cell4, cell5, cell6, cell7, cell8, cell9, cell10, cell11, cell12, cell13, cell14 As DataGridViewRow
		' Only rows 0–14 are resized, to match the header height set above.
		cell0 = DGd1.Rows(0)
		cell0.Height = DGd1.Height / 16

		cell1 = DGd1.Rows(1)
		cell1.Height = DGd1.Height / 16
		cell2 = DGd1.Rows(2)
		cell2.Height = DGd1.Height / 16
		cell3 = DGd1.Rows(3)
		cell3.Height = DGd1.Height / 16
		cell4 = DGd1.Rows(4)
		cell4.Height = DGd1.Height / 16
		cell5 = DGd1.Rows(5)
		cell5.Height = DGd1.Height / 16
		cell6 = DGd1.Rows(6)
		cell6.Height = DGd1.Height / 16
		cell7 = DGd1.Rows(7)
		cell7.Height = DGd1.Height / 16
		cell8 = DGd1.Rows(8)
		cell8.Height = DGd1.Height / 16
		cell9 = DGd1.Rows(9)
		cell9.Height = DGd1.Height / 16
		cell10 = DGd1.Rows(10)
		cell10.Height = DGd1.Height / 16
		cell11 = DGd1.Rows(11)
		cell11.Height = DGd1.Height / 16
		cell12 = DGd1.Rows(12)
		cell12.Height = DGd1.Height / 16
		cell13 = DGd1.Rows(13)
		cell13.Height = DGd1.Height / 16
		cell14 = DGd1.Rows(14)
		cell14.Height = DGd1.Height / 16


		' Column widths are fitted to the content after all rows are in place.
		DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
	End Sub
	''' <summary>
	''' Shows a prompt in LblNbr1. The TxtNbr5 entry box appears only when ExpTableStru.PRTFORM is
	''' "CHOITEM", and it is cleared and focused.
	''' </summary>
	Public Sub LodrQtItmrecSeek()
		LblExp5.Visible = False
		LblNbr1.Visible = True
		LblNbr1.AutoSize = True
		LblNbr1.RightToLeft = True
		LblNbr1.Top = ScrRate * 300
		LblNbr1.Left = ScrRate2 * 0
		LblNbr1.Height = ScrRate * 300
		LblNbr1.Width = ScrRate2 * 6500
		' In any other print form only the label is shown, because the Else branch is empty.
		If ExpTableStru.PRTFORM = "CHOITEM" Then
			If rs1.Index = "FCTY" Then
				LblNbr1.Text = "請輸入工廠代碼後, 按 ENTER 鍵 !  "
			Else
				LblNbr1.Text = "請輸入訂單序號後, 按 ENTER 鍵 !  "
			End If


			TxtNbr5.Visible = True
			TxtNbr5.Top = ScrRate * 300
			TxtNbr5.Left = ScrRate2 * 6500
			TxtNbr5.Height = ScrRate * 300
			TxtNbr5.Width = ScrRate2 * 2000
			TxtNbr5.Text = ""
			' MaxLength matches the key being searched: 8 characters for a factory code under
			' FCTY, 5 for a serial number otherwise.
			If rs1.Index = "FCTY" Then
				TxtNbr5.MaxLength = 8
			Else
				TxtNbr5.MaxLength = 5
			End If
			TxtNbr5.Focus()
		Else
		End If
	End Sub

	''' <summary>
	''' Toggles the "*" mark in OTRB on the record whose ITMREC equals TxtNbr0.Text, then redraws
	''' the current page.
	''' </summary>
	Public Sub MarkOdrChooseItem()
		rs1.Requery()
		' Seek works only on the active index, so the index is switched to ITMREC for the lookup
		' and set back to NowIndex before PiItemShow runs.
		rs1.Index = "ITMREC"
		rs1.Seek(TxtNbr0.Text, SeekEnum.adSeekFirstEQ)
		If rs1.EOF = False Then
			' Trim treats a blank or whitespace-only OTRB as unmarked. Each call flips the mark,
			' so clicking the same record twice clears it.
			If Trim(rs1.Fields("OTRB").Value) = "" Then
				rs1.Fields("OTRB").Value = "*"
			Else
				rs1.Fields("OTRB").Value = ""
			End If
			' The change is saved and rs1 reloaded before the redraw, so PiItemShow reseeks the
			' saved page start and shows the new mark on the same page.
			rs1.Update()
			rs1.Requery()
			rs1.Index = NowIndex
			PiItemShow()
		Else
			' When no record has that ITMREC, nothing changes and the page is simply redrawn.
			rs1.Index = NowIndex
			PiItemShow()
		End If
	End Sub
End Class
