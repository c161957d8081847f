' Builds one page of part-name records from the Rs10 ADODB recordset into the DGd1 grid, and
' handles edits and picks made in the TextC1 and TextC2 boxes. PartNameItemShow lays out the help
' labels, the four Cmd2 buttons and a 17-column grid. It then positions Rs10 at the key in
' PageBeginItem2 and reads up to 15 records by calling FieldValueAdd, snapshotting Txt0–Txt16
' after each call as one row. The page end key is left in PageEndItem2. The KeyDown handlers write
' one trimmed field back to the record whose ITMREC key is in box 0, and the Click handlers copy
' picked values into Text1 and refresh the summary labels. Rs10's cursor and index, the GG flag
' and the Para2/Para3 mode strings are the state these methods share.
#Region "Imports 命名空間"
Imports ADODB
#End Region

Partial Public Class FrmA000Stm
    Inherits System.Windows.Forms.Form

    '*** 將按鈕之事件涵式 --- Part Name
    Sub PartNameItemShow() '將按鈕之事件函式

        Dim iLngE As Integer
        Dim iLngF As Integer

        ' ControlHide runs first, so the controls made visible below are the only ones shown on
        ' this page.
        Call ControlHide() '將第二頁之畫面隱藏

        If Para3 = "PARTNAME" Then

            CmdReturn(0).Visible = True
            ' Vertical values (Top, Height) are scaled by ScrRate and horizontal ones (Left,
            ' Width) by ScrRate2; with both at 1 the end button sits at Top 6000, Left 8000.
            CmdReturn(0).Top = ScrRate * 6000
            CmdReturn(0).Left = ScrRate2 * 8000
            CmdReturn(0).Height = ScrRate * 500
            CmdReturn(0).Width = ScrRate2 * 1100
            CmdReturn(0).Text = "結束"

        End If

        For iLngF = 0 To 2
            LblExp(iLngF).Visible = True
            ' The labels stack 300 units apart: with ScrRate 1, label 0 is at 6000, label 1 at
            ' 6300 and label 2 at 6600, each 300 high so they just touch.
            LblExp(iLngF).Top = ScrRate * 6000 + ScrRate * 300 * iLngF
            LblExp(iLngF).Left = ScrRate2 * 500
            LblExp(iLngF).Height = ScrRate * 300
            LblExp(iLngF).Width = ScrRate2 * 8000
        Next iLngF

        If Para3 = "PARTNAME" Then

            LblExp(0).Text = "1. 你要修改那一筆, 就將滑鼠移到那筆資料, 改好後記得按 ENTER 鍵 !!!!"
            LblExp(1).Text = "2. 如果這些資料都不是你想要改的資料, 可點選上面的按紐去找 !!!! "
            LblExp(2).Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !! "

        Else

            ' In the non-PARTNAME mode, labels 1 and 2 show the current Text1(5), (11), (9) and
            ' (12) values in the same format the Click handlers rebuild, so both places must
            ' change together.
            LblExp(0).Text = ""
            LblExp(1).Text = "目前選用之  1. 廠牌:  " & Text1(5).Text & "   生產車型:  " & Text1(11).Text
            LblExp(2).Text = "目前選用之  3. 英文:  " & Text1(9).Text & "   生產品名:  " & Text1(12).Text

        End If

        For iLngE = 0 To 3
            Cmd2(iLngE).Visible = True
            Cmd2(iLngE).Top = ScrRate * 700
            ' Width is 9600/4 = 2400 and Left steps by 2400, so with ScrRate2 at 1 the buttons
            ' abut: button 3 spans 7200 to 9600.
            Cmd2(iLngE).Left = ScrRate2 * 0 + ScrRate2 * iLngE * 2400
            Cmd2(iLngE).Height = ScrRate * 500
            Cmd2(iLngE).Width = ScrRate2 * 9600 / 4
        Next iLngE

        Cmd2(0).Text = "上一頁 "
        Cmd2(1).Text = "下一頁 "
        Cmd2(2).Text = "輸某一序號搜尋 "
        If Para3 <> "PARTNAME" Then
            Cmd2(3).Text = "回本廠檔畫面"
        Else
            Cmd2(3).Text = "無用途"
        End If

        ' Rows are cleared on every call so that each call rebuilds the page from scratch; the 17
        ' columns match the 17 Txt values in each row array.
        DGd1.Rows.Clear()
        DGd1.Visible = True
        DGd1.Height = ScrRate * 4050
        DGd1.Width = Me.Width - 20
        ' The grid starts exactly at the bottom edge of the button row.
        DGd1.Top = Cmd2(0).Top + Cmd2(0).Height
        DGd1.Left = 20
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False
        DGd1.Columns(0).Name = "序號"
        DGd1.Columns(1).Name = "廠牌"
        DGd1.Columns(2).Name = "生產車型"
        DGd1.Columns(3).Name = "英文品名"
        DGd1.Columns(4).Name = "生產品名"
        DGd1.Columns(5).Name = "物料[分件]詞庫"
        ' Columns 6–16 get empty headers but are still filled from Txt6–Txt16.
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

        ' BeginShow2 "Y" marks the first display: the page starts at the first record and the flag
        ' is cleared so later calls reuse PageBeginItem2. An empty recordset exits here and leaves
        ' the grid with headers only.
        If BeginShow2 = "Y" Then
            If Rs10.BOF And Rs10.EOF Then Exit Sub
            Rs10.MoveFirst()
            PageBeginItem2 = Rs10.Fields("ITMREC").Value
            BeginShow2 = "N"
        Else

            ' If the saved start key is no longer found (EOF), the page falls back to the first
            ' record.
            Rs10.Seek(PageBeginItem2)
            If Rs10.EOF = False Then
                PageBeginItem2 = Rs10.Fields("ITMREC").Value
            Else
                Rs10.MoveFirst()
                PageBeginItem2 = Rs10.Fields("ITMREC").Value
            End If
        End If

        '*** 此 for 迴圈是將空白的資料設定為 0 值, 以便之後 抓資料
        '    for 迴圈的迴數 (Lti = 0 TO Rs10.Fields.Count - 1) 可視需要更改
        For Lti = 0 To Rs10.Fields.Count - 1

            If IsDBNull(Rs10.Fields(Lti).Value) = True Then

                If CInt(Rs10.Fields(Lti).Type) = 202 Then '--- 不是數值欄位, 一定是文字欄位
                    Rs10.Fields(Lti).Value = "" ' 使用是( "" ) 是因為為文字資料
                Else
                    Rs10.Fields(Lti).Value = 0 ' 是數字缺是( 0 ), 使用是因下列式子來看, 要取到小數點後 2 位的資料

                End If

                ' Each null fix is written back immediately, one Update per fixed field.
                Rs10.Update() ' 修正完那一筆資料 '
            End If

        Next

        ' Requery reloads the recordset and loses the position, so the index is set and the start
        ' key is sought again before reading the page.
        Rs10.Requery() ' 再重整資料庫
        Rs10.Index = "ITMREC"

        Rs10.Seek(PageBeginItem2, SeekEnum.adSeekFirstEQ)

        ' GG is "1" when the cursor is on a new record and "0" when it was stepped back after
        ' passing the end. FieldValueAdd runs either way, so there are always 15 rows. With only 3
        ' records from the start, rows 4–15 are all built with the cursor on record 3 and GG "0".
        If Rs10.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs10.MovePrevious() ' 如果超出資料只要將指標往前移一筆, 確定是在資料範圍之內 (這非常重要)
            GG = "0"
            Call FieldValueAdd()
        End If

        ' Each String() array captures the Txt values at this moment, so later FieldValueAdd calls
        ' do not alter rows already collected.
        Dim C3() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        ' Every block from here repeats the same pattern: advance, step back on EOF, fill via
        ' FieldValueAdd, then snapshot. The blocks build C3 through C17.
        Rs10.MoveNext()

        If Rs10.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs10.MovePrevious() ' 如果超出資料只要將指標往前移一筆, 確定是在資料範圍之內 (這非常重要)
            GG = "0"
            Call FieldValueAdd()
        End If

        Dim C4() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs10.MoveNext()

        If Rs10.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs10.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If

        Dim C5() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs10.MoveNext()

        If Rs10.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs10.MovePrevious() ' 如果超出資料只要將指標往前移一筆, 確定是在資料範圍之內 (這非常重要)
            GG = "0"
            Call FieldValueAdd()
        End If

        Dim C6() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs10.MoveNext()

        If Rs10.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs10.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If

        Dim C7() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs10.MoveNext()

        If Rs10.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs10.MovePrevious() ' 如果超出資料只要將指標往前移一筆, 確定是在資料範圍之內 (這非常重要)
            GG = "0"
            Call FieldValueAdd()
        End If

        Dim C8() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs10.MoveNext()

        If Rs10.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs10.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If

        Dim C9() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs10.MoveNext()

        If Rs10.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs10.MovePrevious() ' 如果超出資料只要將指標往前移一筆, 確定是在資料範圍之內 (這非常重要)
            GG = "0"
            Call FieldValueAdd()
        End If

        Dim C10() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs10.MoveNext()

        If Rs10.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs10.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If

        Dim C11() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs10.MoveNext()

        If Rs10.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs10.MovePrevious() ' 如果超出資料只要將指標往前移一筆, 確定是在資料範圍之內 (這非常重要)
            GG = "0"
            Call FieldValueAdd()
        End If

        Dim C12() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs10.MoveNext()

        If Rs10.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs10.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If

        Dim C13() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs10.MoveNext()

        If Rs10.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs10.MovePrevious() ' 如果超出資料只要將指標往前移一筆, 確定是在資料範圍之內 (這非常重要)
            GG = "0"
            Call FieldValueAdd()
        End If

        Dim C14() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs10.MoveNext()

        If Rs10.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs10.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If

        Dim C15() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs10.MoveNext()

        If Rs10.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs10.MovePrevious() ' 如果超出資料只要將指標往前移一筆, 確定是在資料範圍之內 (這非常重要)
            GG = "0"
            Call FieldValueAdd()
        End If

        Dim C16() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs10.MoveNext()

        If Rs10.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs10.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If

        Dim C17() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs10.MoveNext()

        ' The last block also stores the key of the record the cursor ends on in PageEndItem2: the
        ' 15th record of the page, or the last record when the data ran out.
        If Rs10.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
            PageEndItem2 = Rs10.Fields("ITMREC").Value
        Else
            Rs10.MovePrevious()
            PageEndItem2 = Rs10.Fields("ITMREC").Value
            GG = "0"
            Call FieldValueAdd()
        End If

        ' The order of this array is the display order, so C3 is the top row.
        Dim ResultA As Object() = {C3, C4, C5, C6, C7, C8, C9, C10, C11, C12, C13, C14, C15, C16, C17}

        ' 第 2 種寫法 
        For Each Item As String() In ResultA

            ' Each 17-item array fills columns 0–16 of one new row.
            DGd1.Rows.Add(Item)

        Next

        Dim rowA0 As DataGridViewRow = DGd1.Rows(0)
        ' Each of the 15 rows gets one sixteenth of the grid height, leaving room for the header.
        ' With ScrRate 1 that is 4050/16 = 253.125, which is stored as 253.
        rowA0.Height = DGd1.Height / 16
        Dim rowA1 As DataGridViewRow = DGd1.Rows(1)
        rowA1.Height = DGd1.Height / 16
        Dim rowA2 As DataGridViewRow = DGd1.Rows(2)
        rowA2.Height = DGd1.Height / 16
        Dim rowA3 As DataGridViewRow = DGd1.Rows(3)
        rowA3.Height = DGd1.Height / 16
        Dim rowA4 As DataGridViewRow = DGd1.Rows(4)
        rowA4.Height = DGd1.Height / 16
        Dim rowA5 As DataGridViewRow = DGd1.Rows(5)
        rowA5.Height = DGd1.Height / 16
        Dim rowA6 As DataGridViewRow = DGd1.Rows(6)
        rowA6.Height = DGd1.Height / 16
        Dim rowA7 As DataGridViewRow = DGd1.Rows(7)
        rowA7.Height = DGd1.Height / 16
        Dim rowA8 As DataGridViewRow = DGd1.Rows(8)
        rowA8.Height = DGd1.Height / 16
        Dim rowA9 As DataGridViewRow = DGd1.Rows(9)
        rowA9.Height = DGd1.Height / 16
        Dim rowA10 As DataGridViewRow = DGd1.Rows(10)
        rowA10.Height = DGd1.Height / 16
        Dim rowA11 As DataGridViewRow = DGd1.Rows(11)
        rowA11.Height = DGd1.Height / 16
        Dim rowA12 As DataGridViewRow = DGd1.Rows(12)
        rowA12.Height = DGd1.Height / 16
        Dim rowA13 As DataGridViewRow = DGd1.Rows(13)
        rowA13.Height = DGd1.Height / 16
        Dim rowA14 As DataGridViewRow = DGd1.Rows(14)
        rowA14.Height = DGd1.Height / 16

        ' Column widths are fitted only after all rows exist, so they size to the actual content.
        DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

    End Sub

    '*** 離開第二頁畫面, if 迴圈中之 Index 數字是控制 Text1 要傳哪一筆資料過來 (TextC1_KeyDown(ByVal Index( 0 ~ 5 ), ByVal KeyCode As Integer, ByVal Shift As Integer))
    Private Sub TextC1_KeyDown(ByVal Index As Integer, ByVal KeyCode As Integer, ByVal Shift As Integer)

        ' Any key in boxes 0–5 starts the write-back; KeyCode and Shift are not examined here.
        If Index = 0 Or Index = 1 Or Index = 2 Or Index = 3 Or Index = 4 Or Index = 5 Then

            ' Box 0 holds the ITMREC key of the row. The recordset is requeried and re-indexed
            ' before the Seek so the lookup runs on fresh data by that key.
            TxtNbr(0).Text = TextC1(0).Text
            Rs10.Requery()
            Rs10.Index = "ITMREC"

            Rs10.Seek(TxtNbr(0).Text, SeekEnum.adSeekFirstEQ)

            If Rs10.EOF = False Then

                ' The index-to-field map is 1 BRAND, 2 PROMDL, 3 DES, 4 PRODES, 5 MATDES. Index 0
                ' changes no field but still reaches Update.
                If Index = 1 Then

                    Rs10.Fields("BRAND").Value = Trim(TextC1(1).Text)

                End If
                If Index = 2 Then
                    Rs10.Fields("PROMDL").Value = Trim(TextC1(2).Text)
                End If
                If Index = 3 Then
                    Rs10.Fields("DES").Value = Trim(TextC1(3).Text)
                End If
                If Index = 4 Then
                    Rs10.Fields("PRODES").Value = Trim(TextC1(4).Text)
                End If
                If Index = 5 Then
                    Rs10.Fields("MATDES").Value = Trim(TextC1(5).Text)
                End If

                Rs10.Update()

            End If

        End If
    End Sub

    '*** 離開第二頁畫面, if 迴圈中之 Index 數字是控制 Text2 要傳哪一筆資料過來 (TextC2_KeyDown(ByVal Index( 0 ~ 5 ), ByVal KeyCode As Integer, ByVal Shift As Integer))
    Private Sub TextC2_KeyDown(ByVal Index As Integer, ByVal KeyCode As Integer, ByVal Shift As Integer)

        ' This mirrors TextC1_KeyDown with the same index-to-field map, so a change to one handler
        ' needs the same change in the other.
        If Index = 0 Or Index = 1 Or Index = 2 Or Index = 3 Or Index = 4 Or Index = 5 Then

            TxtNbr(0).Text = TextC2(0).Text
            Rs10.Requery()
            Rs10.Index = "ITMREC"

            Rs10.Seek(TxtNbr(0).Text, SeekEnum.adSeekFirstEQ)

            If Rs10.EOF = False Then

                If Index = 1 Then

                    Rs10.Fields("BRAND").Value = Trim(TextC2(1).Text)

                End If
                If Index = 2 Then
                    Rs10.Fields("PROMDL").Value = Trim(TextC2(2).Text)
                End If
                If Index = 3 Then
                    Rs10.Fields("DES").Value = Trim(TextC2(3).Text)
                End If
                If Index = 4 Then
                    Rs10.Fields("PRODES").Value = Trim(TextC2(4).Text)
                End If
                If Index = 5 Then
                    Rs10.Fields("MATDES").Value = Trim(TextC2(5).Text)
                End If

                Rs10.Update()

            End If

        End If
    End Sub

#Region "**********   TextC1_Click(ByVal Index As Integer)   **********"
    '*** 將明細之同一筆資料帶回上頁之 text 資料欄位, if 迴圈中之 Index 數字是控制 TextC1 要傳哪一筆資料過來
    Private Sub TextC1_Click(ByVal Index As Integer)

        ' Picking only takes effect when Para2 is "AD" or "AM"; in any other mode a click does
        ' nothing.
        If Para2 = "AD" Or Para2 = "AM" Then
            If Index = 0 Or Index = 1 Or Index = 2 Or Index = 3 Or Index = 4 Or Index = 5 Then
                ' The map is 1 → Text1(5), 2 → Text1(11), 3 → Text1(9), and 4 → Text1(12) plus box
                ' 5's value into Text1(21). Index 0 or 5 copies nothing but still refreshes the
                ' labels.
                If Index = 1 Then
                    Text1(5).Text = Trim(TextC1(1).Text)
                End If
                If Index = 2 Then
                    Text1(11).Text = Trim(TextC1(2).Text)
                End If
                If Index = 3 Then
                    Text1(9).Text = Trim(TextC1(3).Text)
                End If
                If Index = 4 Then

                    Text1(12).Text = Trim(TextC1(4).Text) '生產品名
                    Text1(21).Text = Trim(TextC1(5).Text) '物料[分件]詞庫

                End If

                ' These strings match the ones PartNameItemShow sets, so the summary looks the
                ' same after a pick.
                LblExp(1).Text = "目前選用之  1. 廠牌:  " & Text1(5).Text & "   生產車型:  " & Text1(11).Text
                LblExp(2).Text = "目前選用之  3. 英文:  " & Text1(9).Text & "   生產品名:  " & Text1(12).Text
            End If
        End If

    End Sub
#End Region

#Region "**********   TextC2_Click(ByVal Index As Integer)   **********"
    '*** 將明細之同一筆資料帶回上頁之 text 資料欄位, if 迴圈中之 Index 數字是控制 TextC2 要傳哪一筆資料過來
    Private Sub TextC2_Click(ByVal Index As Integer)
        ' This mirrors TextC1_Click for the TextC2 boxes with the same mapping and mode check.
        If Para2 = "AD" Or Para2 = "AM" Then
            If Index = 0 Or Index = 1 Or Index = 2 Or Index = 3 Or Index = 4 Or Index = 5 Then
                If Index = 1 Then
                    Text1(5).Text = Trim(TextC2(1).Text)
                End If
                If Index = 2 Then
                    Text1(11).Text = Trim(TextC2(2).Text)
                End If
                If Index = 3 Then
                    Text1(9).Text = Trim(TextC2(3).Text)
                End If
                If Index = 4 Then

                    Text1(12).Text = Trim(TextC2(4).Text) '生產品名
                    Text1(21).Text = Trim(TextC2(5).Text) '物料[分件]詞庫

                End If

                LblExp(1).Text = "目前選用之  1. 廠牌:  " & Text1(5).Text & "   生產車型:  " & Text1(11).Text
                LblExp(2).Text = "目前選用之  3. 英文:  " & Text1(9).Text & "   生產品名:  " & Text1(12).Text

            End If
        End If
    End Sub
#End Region

End Class
