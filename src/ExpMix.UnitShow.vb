' Builds one page of the unit list on the ExpMix form. It lays out an exit button, three
' instruction labels, a row of four buttons and a 17-column grid. It then fills the grid with
' fifteen rows taken from the ADO recordset Rs1 in UNIT index order. The page start is kept in
' PageBeginItem across calls, and BeginShow = "Y" forces a restart from the first record;
' PageEndItem is left holding the key reached after the last row. Each row comes from positioning
' Rs1, setting GG, calling FieldValueAdd and copying text boxes Txt0–Txt16 into a string array,
' while Para2 picks the instruction wording.
Imports ADODB
Partial Public Class ExpMix
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' UnitShow rebuilds the whole screen on every call, so the grid is cleared and every position
    ''' and caption is reassigned. Rs1 must already be open and hold at least one record, because
    ''' UNIT is read from the current record with no emptiness check.
    ''' </summary>
    Sub UnitShow()
        Dim J As Integer
        ControlHide()
        DGd1.Rows.Clear()
        CmdReturn0.Visible = True
        ' Sizes are fixed layout numbers multiplied by ScrRate for vertical values and ScrRate2
        ' for horizontal ones, so the layout scales with those two factors; the exit button sits
        ' to the right of the instruction labels.
        CmdReturn0.Top = ScrRate * 5800
        CmdReturn0.Left = Me.Left + ScrRate2 * 8500
        CmdReturn0.Height = ScrRate * 500
        CmdReturn0.Width = ScrRate2 * 1100
        CmdReturn0.Text = "結束"

        ' The three instruction labels are found by name and stacked 300 scaled units apart, e.g.
        ' LblExp0 at ScrRate * 6000 and LblExp2 at ScrRate * 6600, all 8500 scaled units wide.
        For J = 0 To 2
            Me.Controls("LblExp" & J).Visible = True
            Me.Controls("LblExp" & J).Top = ScrRate * 6000 + ScrRate * 300 * J
            Me.Controls("LblExp" & J).Left = Me.Left + ScrRate2 * 500
            Me.Controls("LblExp" & J).Height = ScrRate * 300
            Me.Controls("LblExp" & J).Width = ScrRate2 * 8500
        Next
        LblExp0.Text = "1. 你要修改那一筆, 就將滑鼠移到那筆資料, 點一下 !!!!"
        LblExp1.Text = "2. 如果這些資料都不是你想要改的資料, 可點選上面的按紐去找 !!!!"
        LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        ' The default texts tell the user to click a row to edit it. Para2 values "DL", "PR" and
        ' "CP" replace them with delete, print and copy instructions, and any other value keeps
        ' the edit wording. Only for "PR" does the third label point to a print button instead of
        ' the exit button.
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
        ' Cmd10 to Cmd13 are placed side by side with no gap, each 2400 scaled units wide, so
        ' button J starts at J * 2400, e.g. Cmd12 at Me.Left + ScrRate2 * 4800 and Cmd13 at
        ' Me.Left + ScrRate2 * 7200.
        For J = 0 To 3
            Me.Controls("Cmd1" & J).Visible = True
            Me.Controls("Cmd1" & J).Top = ScrRate * 700
            Me.Controls("Cmd1" & J).Left = Me.Left + ScrRate2 * 0 + ScrRate2 * J * 2400
            Me.Controls("Cmd1" & J).Height = ScrRate * 500
            Me.Controls("Cmd1" & J).Width = ScrRate2 * 2400
        Next
        ' The captions read previous page, next page, search by entering a unit name, and add one
        ' record.
        Cmd10.Text = "上一頁"
        Cmd11.Text = "下一頁"
        Cmd12.Text = "輸單位名稱搜尋"
        Cmd13.Text = "新增一筆"
        DGd1.Visible = True
        DGd1.Height = ScrRate * 4050
        DGd1.Width = Me.Width - 20
        ' The grid is placed directly under the button row, which works only because Cmd10 was
        ' positioned in the loop above.
        DGd1.Top = Cmd10.Top + Cmd10.Height
        DGd1.Left = Me.Left + 20
        ' Seventeen columns match the seventeen text box values copied per row. Only the first
        ' three get headers (unit name, customs unit name, entry sequence), and the rest are named
        ' with empty strings.
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True
        ' Users cannot add or delete grid rows directly, so the rows always come from the
        ' recordset walk below.
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False
        DGd1.Columns(0).Name = "單位名稱"
        DGd1.Columns(1).Name = "報關單位名"
        DGd1.Columns(2).Name = "第幾筆輸入"
        DGd1.Columns(3).Name = ""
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

        ' On the first show the page starts at the first record and BeginShow is cleared, so later
        ' calls reuse PageBeginItem. Otherwise the saved key is sought again, and the code falls
        ' back to the first record when the seek lands on EOF, so PageBeginItem always names an
        ' existing key.
        If BeginShow = "Y" Then
            Rs1.MoveFirst()
            PageBeginItem = Rs1.Fields("UNIT").Value
            BeginShow = "N"
        Else
            ' Seek uses the recordset's current Index, so on this path Rs1.Index must already be
            ' set when UnitShow is entered.
            Rs1.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
            If Rs1.EOF = False Then
                PageBeginItem = Rs1.Fields("UNIT").Value
            Else
                Rs1.MoveFirst()
                PageBeginItem = Rs1.Fields("UNIT").Value
            End If
        End If
        ' Each null field of the record at the page start is overwritten in the database. Type 202
        ' (ADO's adVarWChar) gets an empty string and every other type gets 0. Only this one
        ' record is cleaned, with one Update per null field.
        For J = 0 To Rs1.Fields.Count - 1

            If IsDBNull(Rs1.Fields(J).Value) Then
                If Rs1.Fields(J).Type = 202 Then
                    Rs1.Fields(J).Value = ""
                Else
                    Rs1.Fields(J).Value = 0
                End If
                Rs1.Update()
            End If

        Next
        ' Requery reloads the recordset after those writes and the position is not kept, so the
        ' index is set to UNIT and the page start key is sought again before any row is read.
        Rs1.Requery()
        Rs1.Index = "UNIT"
        ' A successful seek gives FieldValueAdd a real current record, marked by GG = "1".
        Rs1.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            ' If the key is not found, the cursor steps back from EOF to the last record and GG is
            ' set to "0" instead of "1" before FieldValueAdd runs.
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        ' Each TextDataN array captures the text boxes right after FieldValueAdd has run, so
        ' TextDataN holds the Nth record counted from the page start, beginning at 0.
        Dim TextData0(16) As String

        TextData0(0) = Txt0.Text
        TextData0(1) = Txt1.Text
        TextData0(2) = Txt2.Text
        TextData0(3) = Txt3.Text
        TextData0(4) = Txt4.Text
        TextData0(5) = Txt5.Text
        TextData0(6) = Txt6.Text
        TextData0(7) = Txt7.Text
        TextData0(8) = Txt8.Text
        TextData0(9) = Txt9.Text
        TextData0(10) = Txt10.Text
        TextData0(11) = Txt11.Text
        TextData0(12) = Txt12.Text
        TextData0(13) = Txt13.Text
        TextData0(14) = Txt14.Text
        TextData0(15) = Txt15.Text
        TextData0(16) = Txt16.Text
        ' The same step repeats for every row: MoveNext, and on EOF step back to the last record
        ' with GG = "0". Once the end is reached each later MoveNext hits EOF again. For example,
        ' with three records left, rows 0 to 2 are real records and rows 3 to 14 are all built
        ' from the last record with GG = "0".
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim TextData1(16) As String

        TextData1(0) = Txt0.Text
        TextData1(1) = Txt1.Text
        TextData1(2) = Txt2.Text
        TextData1(3) = Txt3.Text
        TextData1(4) = Txt4.Text
        TextData1(5) = Txt5.Text
        TextData1(6) = Txt6.Text
        TextData1(7) = Txt7.Text
        TextData1(8) = Txt8.Text
        TextData1(9) = Txt9.Text
        TextData1(10) = Txt10.Text
        TextData1(11) = Txt11.Text
        TextData1(12) = Txt12.Text
        TextData1(13) = Txt13.Text
        TextData1(14) = Txt14.Text
        TextData1(15) = Txt15.Text
        TextData1(16) = Txt16.Text
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim TextData2(16) As String

        TextData2(0) = Txt0.Text
        TextData2(1) = Txt1.Text
        TextData2(2) = Txt2.Text
        TextData2(3) = Txt3.Text
        TextData2(4) = Txt4.Text
        TextData2(5) = Txt5.Text
        TextData2(6) = Txt6.Text
        TextData2(7) = Txt7.Text
        TextData2(8) = Txt8.Text
        TextData2(9) = Txt9.Text
        TextData2(10) = Txt10.Text
        TextData2(11) = Txt11.Text
        TextData2(12) = Txt12.Text
        TextData2(13) = Txt13.Text
        TextData2(14) = Txt14.Text
        TextData2(15) = Txt15.Text
        TextData2(16) = Txt16.Text
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim TextData3(16) As String

        TextData3(0) = Txt0.Text
        TextData3(1) = Txt1.Text
        TextData3(2) = Txt2.Text
        TextData3(3) = Txt3.Text
        TextData3(4) = Txt4.Text
        TextData3(5) = Txt5.Text
        TextData3(6) = Txt6.Text
        TextData3(7) = Txt7.Text
        TextData3(8) = Txt8.Text
        TextData3(9) = Txt9.Text
        TextData3(10) = Txt10.Text
        TextData3(11) = Txt11.Text
        TextData3(12) = Txt12.Text
        TextData3(13) = Txt13.Text
        TextData3(14) = Txt14.Text
        TextData3(15) = Txt15.Text
        TextData3(16) = Txt16.Text
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim TextData4(16) As String

        TextData4(0) = Txt0.Text
        TextData4(1) = Txt1.Text
        TextData4(2) = Txt2.Text
        TextData4(3) = Txt3.Text
        TextData4(4) = Txt4.Text
        TextData4(5) = Txt5.Text
        TextData4(6) = Txt6.Text
        TextData4(7) = Txt7.Text
        TextData4(8) = Txt8.Text
        TextData4(9) = Txt9.Text
        TextData4(10) = Txt10.Text
        TextData4(11) = Txt11.Text
        TextData4(12) = Txt12.Text
        TextData4(13) = Txt13.Text
        TextData4(14) = Txt14.Text
        TextData4(15) = Txt15.Text
        TextData4(16) = Txt16.Text
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim TextData5(16) As String

        TextData5(0) = Txt0.Text
        TextData5(1) = Txt1.Text
        TextData5(2) = Txt2.Text
        TextData5(3) = Txt3.Text
        TextData5(4) = Txt4.Text
        TextData5(5) = Txt5.Text
        TextData5(6) = Txt6.Text
        TextData5(7) = Txt7.Text
        TextData5(8) = Txt8.Text
        TextData5(9) = Txt9.Text
        TextData5(10) = Txt10.Text
        TextData5(11) = Txt11.Text
        TextData5(12) = Txt12.Text
        TextData5(13) = Txt13.Text
        TextData5(14) = Txt14.Text
        TextData5(15) = Txt15.Text
        TextData5(16) = Txt16.Text
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim TextData6(16) As String

        TextData6(0) = Txt0.Text
        TextData6(1) = Txt1.Text
        TextData6(2) = Txt2.Text
        TextData6(3) = Txt3.Text
        TextData6(4) = Txt4.Text
        TextData6(5) = Txt5.Text
        TextData6(6) = Txt6.Text
        TextData6(7) = Txt7.Text
        TextData6(8) = Txt8.Text
        TextData6(9) = Txt9.Text
        TextData6(10) = Txt10.Text
        TextData6(11) = Txt11.Text
        TextData6(12) = Txt12.Text
        TextData6(13) = Txt13.Text
        TextData6(14) = Txt14.Text
        TextData6(15) = Txt15.Text
        TextData6(16) = Txt16.Text
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim TextData7(16) As String

        TextData7(0) = Txt0.Text
        TextData7(1) = Txt1.Text
        TextData7(2) = Txt2.Text
        TextData7(3) = Txt3.Text
        TextData7(4) = Txt4.Text
        TextData7(5) = Txt5.Text
        TextData7(6) = Txt6.Text
        TextData7(7) = Txt7.Text
        TextData7(8) = Txt8.Text
        TextData7(9) = Txt9.Text
        TextData7(10) = Txt10.Text
        TextData7(11) = Txt11.Text
        TextData7(12) = Txt12.Text
        TextData7(13) = Txt13.Text
        TextData7(14) = Txt14.Text
        TextData7(15) = Txt15.Text
        TextData7(16) = Txt16.Text
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim TextData8(16) As String

        TextData8(0) = Txt0.Text
        TextData8(1) = Txt1.Text
        TextData8(2) = Txt2.Text
        TextData8(3) = Txt3.Text
        TextData8(4) = Txt4.Text
        TextData8(5) = Txt5.Text
        TextData8(6) = Txt6.Text
        TextData8(7) = Txt7.Text
        TextData8(8) = Txt8.Text
        TextData8(9) = Txt9.Text
        TextData8(10) = Txt10.Text
        TextData8(11) = Txt11.Text
        TextData8(12) = Txt12.Text
        TextData8(13) = Txt13.Text
        TextData8(14) = Txt14.Text
        TextData8(15) = Txt15.Text
        TextData8(16) = Txt16.Text
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim TextData9(16) As String

        TextData9(0) = Txt0.Text
        TextData9(1) = Txt1.Text
        TextData9(2) = Txt2.Text
        TextData9(3) = Txt3.Text
        TextData9(4) = Txt4.Text
        TextData9(5) = Txt5.Text
        TextData9(6) = Txt6.Text
        TextData9(7) = Txt7.Text
        TextData9(8) = Txt8.Text
        TextData9(9) = Txt9.Text
        TextData9(10) = Txt10.Text
        TextData9(11) = Txt11.Text
        TextData9(12) = Txt12.Text
        TextData9(13) = Txt13.Text
        TextData9(14) = Txt14.Text
        TextData9(15) = Txt15.Text
        TextData9(16) = Txt16.Text
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim TextData10(16) As String

        TextData10(0) = Txt0.Text
        TextData10(1) = Txt1.Text
        TextData10(2) = Txt2.Text
        TextData10(3) = Txt3.Text
        TextData10(4) = Txt4.Text
        TextData10(5) = Txt5.Text
        TextData10(6) = Txt6.Text
        TextData10(7) = Txt7.Text
        TextData10(8) = Txt8.Text
        TextData10(9) = Txt9.Text
        TextData10(10) = Txt10.Text
        TextData10(11) = Txt11.Text
        TextData10(12) = Txt12.Text
        TextData10(13) = Txt13.Text
        TextData10(14) = Txt14.Text
        TextData10(15) = Txt15.Text
        TextData10(16) = Txt16.Text
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim TextData11(16) As String

        TextData11(0) = Txt0.Text
        TextData11(1) = Txt1.Text
        TextData11(2) = Txt2.Text
        TextData11(3) = Txt3.Text
        TextData11(4) = Txt4.Text
        TextData11(5) = Txt5.Text
        TextData11(6) = Txt6.Text
        TextData11(7) = Txt7.Text
        TextData11(8) = Txt8.Text
        TextData11(9) = Txt9.Text
        TextData11(10) = Txt10.Text
        TextData11(11) = Txt11.Text
        TextData11(12) = Txt12.Text
        TextData11(13) = Txt13.Text
        TextData11(14) = Txt14.Text
        TextData11(15) = Txt15.Text
        TextData11(16) = Txt16.Text
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim TextData12(16) As String

        TextData12(0) = Txt0.Text
        TextData12(1) = Txt1.Text
        TextData12(2) = Txt2.Text
        TextData12(3) = Txt3.Text
        TextData12(4) = Txt4.Text
        TextData12(5) = Txt5.Text
        TextData12(6) = Txt6.Text
        TextData12(7) = Txt7.Text
        TextData12(8) = Txt8.Text
        TextData12(9) = Txt9.Text
        TextData12(10) = Txt10.Text
        TextData12(11) = Txt11.Text
        TextData12(12) = Txt12.Text
        TextData12(13) = Txt13.Text
        TextData12(14) = Txt14.Text
        TextData12(15) = Txt15.Text
        TextData12(16) = Txt16.Text
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim TextData13(16) As String

        TextData13(0) = Txt0.Text
        TextData13(1) = Txt1.Text
        TextData13(2) = Txt2.Text
        TextData13(3) = Txt3.Text
        TextData13(4) = Txt4.Text
        TextData13(5) = Txt5.Text
        TextData13(6) = Txt6.Text
        TextData13(7) = Txt7.Text
        TextData13(8) = Txt8.Text
        TextData13(9) = Txt9.Text
        TextData13(10) = Txt10.Text
        TextData13(11) = Txt11.Text
        TextData13(12) = Txt12.Text
        TextData13(13) = Txt13.Text
        TextData13(14) = Txt14.Text
        TextData13(15) = Txt15.Text
        TextData13(16) = Txt16.Text
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim TextData14(16) As String

        TextData14(0) = Txt0.Text
        TextData14(1) = Txt1.Text
        TextData14(2) = Txt2.Text
        TextData14(3) = Txt3.Text
        TextData14(4) = Txt4.Text
        TextData14(5) = Txt5.Text
        TextData14(6) = Txt6.Text
        TextData14(7) = Txt7.Text
        TextData14(8) = Txt8.Text
        TextData14(9) = Txt9.Text
        TextData14(10) = Txt10.Text
        TextData14(11) = Txt11.Text
        TextData14(12) = Txt12.Text
        TextData14(13) = Txt13.Text
        TextData14(14) = Txt14.Text
        TextData14(15) = Txt15.Text
        TextData14(16) = Txt16.Text
        ' This extra step moves to the record after the fifteenth row and loads it into the text
        ' boxes, but no array captures it. Its UNIT becomes PageEndItem, or the last record's UNIT
        ' when the set has run out. In that EOF case PageEndItem is read before FieldValueAdd, and
        ' in the other case after it.
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
            PageEndItem = Rs1.Fields("UNIT").Value
        Else

            Rs1.MovePrevious()
            PageEndItem = Rs1.Fields("UNIT").Value
            GG = "0"
            FieldValueAdd()
        End If
        ' Exactly fifteen arrays are always gathered, so the grid always gets fifteen rows even
        ' when fewer distinct records remain.
        Dim Arr2() As Object = New Object() {TextData0, TextData1, TextData2, TextData3, TextData4,
                                                      TextData5, TextData6, TextData7, TextData8, TextData9, TextData10,
                                                      TextData11, TextData12, TextData13, TextData14}
        Dim S2() As String

        ' Each String array is passed to Rows.Add as its parameter array, so its seventeen
        ' elements fill the seventeen columns in order.
        For Each S2 In Arr2
            DGd1.Rows.Add(S2)
        Next
        ' The fixed indexes 0 to 14 rely on the fifteen rows just added. Each row gets one
        ' fifteenth of the grid height, e.g. a grid 405 pixels tall gives rows of 27. The Double
        ' result of / is converted to the integer Height.
        Dim DGR11 As DataGridViewRow = DGd1.Rows(0)

        DGR11.Height = (DGd1.Height / 15)
        Dim DGR111 As DataGridViewRow = DGd1.Rows(1)

        DGR111.Height = (DGd1.Height / 15)
        Dim DGR11111 As DataGridViewRow = DGd1.Rows(2)

        DGR11111.Height = (DGd1.Height / 15)
        Dim DGR1111 As DataGridViewRow = DGd1.Rows(3)

        DGR1111.Height = (DGd1.Height / 15)
        Dim DGR11112 As DataGridViewRow = DGd1.Rows(4)

        DGR11112.Height = (DGd1.Height / 15)
        Dim DGR1112 As DataGridViewRow = DGd1.Rows(5)

        DGR1112.Height = (DGd1.Height / 15)
        Dim DGR1113 As DataGridViewRow = DGd1.Rows(6)

        DGR1113.Height = (DGd1.Height / 15)
        Dim DGR111111 As DataGridViewRow = DGd1.Rows(7)

        DGR111111.Height = (DGd1.Height / 15)
        Dim DGR1114 As DataGridViewRow = DGd1.Rows(8)

        DGR1114.Height = (DGd1.Height / 15)
        Dim DGR111112 As DataGridViewRow = DGd1.Rows(9)

        DGR111112.Height = (DGd1.Height / 15)
        Dim DGR11111111 As DataGridViewRow = DGd1.Rows(10)

        DGR11111111.Height = (DGd1.Height / 15)
        Dim DGR1115 As DataGridViewRow = DGd1.Rows(11)

        DGR1115.Height = (DGd1.Height / 15)
        Dim DGR111113 As DataGridViewRow = DGd1.Rows(12)

        DGR111113.Height = (DGd1.Height / 15)
        Dim DGR111114 As DataGridViewRow = DGd1.Rows(13)

        DGR111114.Height = (DGd1.Height / 15)
        Dim DGR1116 As DataGridViewRow = DGd1.Rows(14)

        DGR1116.Height = (DGd1.Height / 15)
        ' Auto-sizing to the cell contents runs last and can replace the heights set above with
        ' heights that fit the text.
        DGd1.AutoResizeRows(DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders)


    End Sub
End Class
