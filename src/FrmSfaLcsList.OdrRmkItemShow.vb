' Builds one page of a fifteen-record list from the record set Rs1 and shows it in the grid DGd1,
' along with help text and buttons that depend on the mode in Para2 (AM, CK, DL, CP or PR). First
' it lays out the buttons, help labels and grid, scaling vertical sizes by ScrRate and horizontal
' sizes by ScrRate2. Then it positions Rs1 from BeginShow and PageBeginItem. It walks fifteen
' records, calling FieldValueAdd with GG set for each one and copying Txt0 to Txt16 into a row
' array after every call. It records the SNME key of the last row in PageEndItem, adds the rows to
' the grid and sizes them. The cursor position in Rs1, GG, BeginShow and both page keys are shared
' form state that this routine reads and leaves changed.
Partial Public Class FrmSfaLcsList
    Inherits System.Windows.Forms.Form

    Sub OdrRmkItemShow()
        Dim JJ As Integer
        ' ControlHide runs before any control is shown, so every Visible setting below is applied
        ' after it.
        ControlHide()
        ' Only these five modes get the End button; any other Para2 value leaves it as ControlHide
        ' set it.
        If Para2 = "AM" Or Para2 = "CK" Or Para2 = "DL" Or Para2 = "CP" Or Para2 = "PR" Then
            CmdReturn(0).Visible = True : CmdReturn(0).Top = ScrRate * 5800 : CmdReturn(0).Left = ScrRate2 * 8500 : CmdReturn(0).Height = ScrRate * 500 : CmdReturn(0).Width = ScrRate2 * 1100 : CmdReturn(0).Text = "結束"
        End If
        If Para2 = "PR" Then
            ' The print button appears only in PR mode, 600 units (scaled by ScrRate) below the
            ' End button.
            CmdPrtA.Visible = True : CmdPrtA.Top = ScrRate * 6400 : CmdPrtA.Left = ScrRate2 * 7600 : CmdPrtA.Height = ScrRate * 500 : CmdPrtA.Width = ScrRate2 * 2000 : CmdPrtA.Text = "選好後點此印表"
        End If
        ' The three help labels stack 300 units apart, with tops at 6000, 6300 and 6600, each
        ' times ScrRate.
        For JJ = 0 To 2
            LblExp(JJ).Visible = True : LblExp(JJ).Top = ScrRate * 6000 + ScrRate * 300 * JJ : LblExp(JJ).Left = ScrRate2 * 500 : LblExp(JJ).Height = ScrRate * 300 : LblExp(JJ).Width = ScrRate2 * 6000
        Next
        ' Each mode sets its own three help lines (modify, delete, print or copy). A Para2 value
        ' not handled here keeps whatever text the labels already had.
        If Para2 = "AM" Or Para2 = "CK" Then
            LblExp(0).Text = "1. 你要修改那一筆, 就將滑鼠移到那筆資料, 點一下 !!!! "
            LblExp(1).Text = "2. 如果這些資料都不是你想要改的資料, 可點選上面的按紐去找 !!!! "
            LblExp(2).Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !! "
        End If
        If Para2 = "DL" Then
            LblExp(0).Text = "1. 你要刪除那一筆, 就將滑鼠移到那筆資料, 點一下 !!!! "
            LblExp(1).Text = "2. 如果這些資料都不是你想要刪的資料, 可點選上面的按紐去找 !!!! "
            LblExp(2).Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !! "
        End If
        If Para2 = "PR" Then
            LblExp(0).Text = "1. 你要印那一筆, 就將滑鼠移到那筆資料, 點一下 !!!! "
            LblExp(1).Text = "2. 如果這些資料都不是你想要印的資料, 可點選上面的按紐去找 !!!! "
            LblExp(2).Text = "3. 如要列印資料, 請點右邊 [印表] 按紐, !! "
        End If
        If Para2 = "CP" Or Para2 = "CP" Then
            LblExp(0).Text = "1. 你要用那一筆來複製, 就將滑鼠移到那筆資料, 點一下 !!!! "
            LblExp(1).Text = "2. 如果這些資料都不是你想要的資料, 可點選上面的按紐去找 !!!! "
            LblExp(2).Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !! "
        End If
        For JJ = 0 To 2
            ' The three buttons sit side by side with lefts at 0, 3200 and 6400 times ScrRate2,
            ' each 3200 wide, so they touch with no gap.
            Cmd1(JJ).Visible = True : Cmd1(JJ).Top = ScrRate * 700 : Cmd1(JJ).Left = ScrRate2 * 0 + ScrRate2 * JJ * 3200 : Cmd1(JJ).Height = ScrRate * 500 : Cmd1(JJ).Width = ScrRate2 * 3200
        Next
        ' The captions name the PageUp, PageDown and F2 keys next to each action.
        Cmd1(0).Text = "上一頁[PageUp] " : Cmd1(1).Text = "下一頁[PageDown] " : Cmd1(2).Text = "輸某一客戶簡名搜尋[F2]"
        '-----------------------------------------------------------
        DGd1.Rows.Clear()
        ' The grid's Top is the bottom edge of the button row: (700 + 500) × ScrRate = 1200 ×
        ' ScrRate.
        DGd1.Visible = True : DGd1.Height = ScrRate * 4050 : DGd1.Width = Me.Width - 20 : DGd1.Top = Cmd1(0).Top + Cmd1(0).Height : DGd1.Left = Me.Left + 20 : DGd1.RowHeadersVisible = False
        ' Seventeen columns match the seventeen text boxes captured for each row below.
        DGd1.ColumnCount = 17 : DGd1.ColumnHeadersVisible = True : DGd1.AllowUserToAddRows = False : DGd1.AllowUserToDeleteRows = False
        DGd1.Columns(0).Name = "客戶簡名" : DGd1.Columns(1).Name = "客戶全名" : DGd1.Columns(2).Name = "所屬國家" : DGd1.Columns(3).Name = "交貨條件"
        ' Columns 4 to 16 get blank header names, so only the first four columns show a heading.
        DGd1.Columns(4).Name = "" : DGd1.Columns(5).Name = "" : DGd1.Columns(6).Name = "" : DGd1.Columns(7).Name = "" : DGd1.Columns(8).Name = "" : DGd1.Columns(9).Name = ""
        DGd1.Columns(10).Name = "" : DGd1.Columns(11).Name = "" : DGd1.Columns(12).Name = "" : DGd1.Columns(13).Name = "" : DGd1.Columns(14).Name = ""
        DGd1.Columns(15).Name = "" : DGd1.Columns(16).Name = ""

        '. . . Begin
        If BeginShow = "Y" Then
            ' On the first display the page starts at the first record, and BeginShow is switched
            ' to "N" so later calls reuse PageBeginItem instead.
            Rs1.MoveFirst()
            PageBeginItem = Rs1.Fields("SNME").Value
            BeginShow = "N"
        Else
            ' On later calls the saved start key is sought again. If the seek ends at EOF, the
            ' page falls back to the first record.
            Rs1.Seek(PageBeginItem)
            If Rs1.EOF = False Then
                PageBeginItem = Rs1.Fields("SNME").Value
            Else
                Rs1.MoveFirst()
                PageBeginItem = Rs1.Fields("SNME").Value
            End If
        End If
        ' After the requery, the index is set to SNME and the start key is sought once more; that
        ' second seek decides where the first row comes from.
        Rs1.Requery()

        Rs1.Index = "SNME"
        Rs1.Seek(PageBeginItem)
        ' If the key is found, GG is "1". If not, the cursor steps back one record from EOF and GG
        ' is "0" for that case.
        If Rs1.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If

        ' The text boxes are read only after FieldValueAdd has run for this record, so this order
        ' must be kept. The array holds the strings as they are now, and later changes to the
        ' boxes do not alter it.
        Dim XxX1 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        ' The same step repeats for rows 2 to 15: advance one record and use GG "1" if there is
        ' one.
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            ' At EOF the cursor steps back onto the last record and GG becomes "0". From the last
            ' record, every later MoveNext hits EOF again. So once the data runs out, each
            ' remaining slot is filled with the last record and GG "0", and the page always has
            ' fifteen rows.
            Rs1.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If

        Dim XxX2 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If

        Dim XxX3 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If

        Dim XxX4 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If

        Dim XxX5 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If

        Dim XxX6 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If

        Dim XxX7 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If

        Dim XxX8 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If

        Dim XxX9 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If

        Dim XxX10 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If

        Dim XxX11 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If

        Dim XxX12 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If

        Dim XxX13 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If

        Dim XxX14 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If

        Dim XxX15 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
            ' PageEndItem takes the SNME key of the fifteenth row. If the data ran out, it takes
            ' the key of the last record instead.
            PageEndItem = Rs1.Fields("SNME").Value
        Else
            Rs1.MovePrevious()
            PageEndItem = Rs1.Fields("SNME").Value
            GG = "0"
            Call FieldValueAdd()
        End If

        '. . . End
        Dim AllX() As Object = {XxX1, XxX2, XxX3, XxX4, XxX5, XxX6, XxX7, XxX8, XxX9, XxX10, XxX11, XxX12, XxX13, XxX14, XxX15}
        Dim NewRow As String()
        For Each NewRow In AllX
            ' Each String() is passed as Rows.Add's parameter array, so its seventeen elements
            ' fill the seventeen columns in order.
            DGd1.Rows.Add(NewRow)
        Next
        ' Exactly fifteen rows exist here because the grid was cleared and fifteen arrays were
        ' added, so indexes 0 to 14 are all valid. Each row gets one sixteenth of the grid height.
        ' With ScrRate at 1, for example, 4050 / 16 = 253.125 is rounded to 253 when stored in the
        ' integer Height.
        Dim RowX1 As DataGridViewRow = DGd1.Rows(0) : RowX1.Height = DGd1.Height / 16
        Dim RowX2 As DataGridViewRow = DGd1.Rows(1) : RowX2.Height = DGd1.Height / 16
        Dim RowX3 As DataGridViewRow = DGd1.Rows(2) : RowX3.Height = DGd1.Height / 16
        Dim RowX4 As DataGridViewRow = DGd1.Rows(3) : RowX4.Height = DGd1.Height / 16
        Dim RowX5 As DataGridViewRow = DGd1.Rows(4) : RowX5.Height = DGd1.Height / 16
        Dim RowX6 As DataGridViewRow = DGd1.Rows(5) : RowX6.Height = DGd1.Height / 16
        Dim RowX7 As DataGridViewRow = DGd1.Rows(6) : RowX7.Height = DGd1.Height / 16
        Dim RowX8 As DataGridViewRow = DGd1.Rows(7) : RowX8.Height = DGd1.Height / 16
        Dim RowX9 As DataGridViewRow = DGd1.Rows(8) : RowX9.Height = DGd1.Height / 16
        Dim RowX10 As DataGridViewRow = DGd1.Rows(9) : RowX10.Height = DGd1.Height / 16
        Dim RowX11 As DataGridViewRow = DGd1.Rows(10) : RowX11.Height = DGd1.Height / 16
        Dim RowX12 As DataGridViewRow = DGd1.Rows(11) : RowX12.Height = DGd1.Height / 16
        Dim RowX13 As DataGridViewRow = DGd1.Rows(12) : RowX13.Height = DGd1.Height / 16
        Dim RowX14 As DataGridViewRow = DGd1.Rows(13) : RowX14.Height = DGd1.Height / 16
        Dim RowX15 As DataGridViewRow = DGd1.Rows(14) : RowX15.Height = DGd1.Height / 16

        '---------------------------------------------------------------
        DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

    End Sub

End Class
