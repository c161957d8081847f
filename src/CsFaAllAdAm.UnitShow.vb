' Builds a paged unit-maintenance screen over the ADODB recordset Rs1, using its UNIT index and
' its UNIT and CUNIT fields. UnitShow lays out the controls and fills the grid DGd1 with fifteen
' consecutive records, starting at PageBeginItem, and records PageEndItem for the next page.
' UnitAmdAdd shows a two-field editor, either blank or preloaded from the record under Rs1's
' cursor. UnitSave writes a new or edited record and then calls UnitShow again so the list opens
' at the saved unit. Para2 selects the mode ("AD", "AM", "DL", "PR", "CP") and is shared form
' state that UnitSave itself changes from "AD" to "AM".
Imports ADODB
Partial Public Class CsFaAllAdAm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lays out the list screen, then reads fifteen records through FieldValueAdd and the Txt0 to
    ''' Txt16 boxes into the grid; later code indexes rows 0 to 14, so it depends on exactly fifteen
    ''' rows being added after the clear.
    ''' </summary>
    Sub UnitShow()
        ' Clearing the rows first is what makes the fifteen added below land at indexes 0 to 14;
        ' leftover rows would shift every later Rows(n) lookup.
        ControlHide()
        DGd1.Rows.Clear()
        CmdReturn0.Visible = True
        ' Vertical sizes here are design units multiplied by ScrRate and horizontal ones by
        ' ScrRate2, so the layout scales with both factors.
        CmdReturn0.Top = ScrRate * 5800
        CmdReturn0.Left = Me.Left + ScrRate2 * 8500
        CmdReturn0.Height = ScrRate * 500
        CmdReturn0.Width = ScrRate2 * 1100
        CmdReturn0.Text = "結束"
        Dim I As Integer
        ' The three help labels stack 300 units apart, so LblExp2 gets Top = ScrRate * 6000 +
        ' ScrRate * 300 * 2 = ScrRate * 6600.
        For I = 0 To 2
            Me.Controls("LblExp" & I).Visible = True
            Me.Controls("LblExp" & I).Top = ScrRate * 6000 + ScrRate * 300 * I
            Me.Controls("LblExp" & I).Left = Me.Left + ScrRate2 * 500
            Me.Controls("LblExp" & I).Height = ScrRate * 300
            Me.Controls("LblExp" & I).Width = ScrRate2 * 8500
        Next I
        LblExp0.Text = "1. 你要修改那一筆, 就將滑鼠移到那筆資料, 點一下 !!!!"
        LblExp1.Text = "2. 如果這些資料都不是你想要改的資料, 可點選上面的按紐去找 !!!!"
        LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        ' The texts set just above are the default wording; Para2 values "DL", "PR" and "CP"
        ' overwrite them, and any other mode keeps the defaults.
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
        ' Each of the four buttons is 2400 units wide and is offset by I * 2400, so they sit edge
        ' to edge; Cmd13 starts at ScrRate2 * 7200 and ends at ScrRate2 * 9600.
        For I = 0 To 3
            Me.Controls("Cmd1" & I).Visible = True
            Me.Controls("Cmd1" & I).Top = ScrRate * 700
            Me.Controls("Cmd1" & I).Left = Me.Left + ScrRate2 * 0 + ScrRate2 * I * 2400
            Me.Controls("Cmd1" & I).Height = ScrRate * 500
            Me.Controls("Cmd1" & I).Width = ScrRate2 * 2400
        Next I
        Cmd10.Text = "上一頁"
        Cmd11.Text = "下一頁"
        Cmd12.Text = "輸單位名稱搜尋"
        Cmd13.Text = "新增一筆"
        DGd1.Visible = True
        DGd1.Height = ScrRate * 4050
        DGd1.Width = Me.Width - 20
        ' Placing the grid at the buttons' bottom edge gives Top = ScrRate * 700 + ScrRate * 500 =
        ' ScrRate * 1200, directly under the button row.
        DGd1.Top = Cmd10.Top + Cmd10.Height
        DGd1.Left = Me.Left + 20
        ' Seventeen columns match the seventeen-element Cds and Cs arrays built below; only the
        ' first three get header names.
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True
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
        ' On the first display the page starts at the first record in the current order; after
        ' that it starts at the UNIT saved in PageBeginItem.
        If BeginShow = "Y" Then
            Rs1.MoveFirst()
            PageBeginItem = Rs1.Fields("UNIT").Value
            BeginShow = "N"
        Else
            ' If the saved key is not found, Seek leaves EOF set, so the page restarts at the
            ' first record instead of showing nothing.
            Rs1.Seek(PageBeginItem)
            If Not Rs1.EOF Then
                PageBeginItem = Rs1.Fields("UNIT").Value
            Else
                Rs1.MoveFirst()
                PageBeginItem = Rs1.Fields("UNIT").Value
            End If
        End If
        ' Only the record under the cursor is scanned; each null field becomes "" for adVarWChar
        ' or 0 for other types and is written back at once with Update.
        For I = 0 To Rs1.Fields.Count - 1
            If IsDBNull(Rs1.Fields(I).Value) Then
                If Rs1.Fields(I).Type = DataTypeEnum.adVarWChar Then
                    Rs1.Fields(I).Value = ""
                Else
                    Rs1.Fields(I).Value = 0
                End If
                Rs1.Update()
            End If
        Next I
        ' Seek needs Index to be set, so the index is set again after the requery before
        ' repositioning on PageBeginItem.
        Rs1.Requery()
        Rs1.Index = "UNIT"
        Rs1.Seek(PageBeginItem)
        ' GG tells FieldValueAdd whether the cursor reached a real record ("1") or was stepped
        ' back from EOF ("0").
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        ' The values are copied out of the text boxes right away because the next FieldValueAdd
        ' call changes those same boxes.
        Dim Cds1(0 To 16) As String
        Cds1(0) = Txt0.Text
        Cds1(1) = Txt1.Text
        Cds1(2) = Txt2.Text
        Cds1(3) = Txt3.Text
        Cds1(4) = Txt4.Text
        Cds1(5) = Txt5.Text
        Cds1(6) = Txt6.Text
        Cds1(7) = Txt7.Text
        Cds1(8) = Txt8.Text
        Cds1(9) = Txt9.Text
        Cds1(10) = Txt10.Text
        Cds1(11) = Txt11.Text
        Cds1(12) = Txt12.Text
        Cds1(13) = Txt13.Text
        Cds1(14) = Txt14.Text
        Cds1(15) = Txt15.Text
        Cds1(16) = Txt16.Text
        ' Each later block repeats this pattern. Once EOF is hit, MovePrevious returns to the last
        ' record, so every remaining slot goes through the GG = "0" branch and receives whatever
        ' FieldValueAdd leaves in the boxes.
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Cds2(0 To 16) As String
        Cds2(0) = Txt0.Text
        Cds2(1) = Txt1.Text
        Cds2(2) = Txt2.Text
        Cds2(3) = Txt3.Text
        Cds2(4) = Txt4.Text
        Cds2(5) = Txt5.Text
        Cds2(6) = Txt6.Text
        Cds2(7) = Txt7.Text
        Cds2(8) = Txt8.Text
        Cds2(9) = Txt9.Text
        Cds2(10) = Txt10.Text
        Cds2(11) = Txt11.Text
        Cds2(12) = Txt12.Text
        Cds2(13) = Txt13.Text
        Cds2(14) = Txt14.Text
        Cds2(15) = Txt15.Text
        Cds2(16) = Txt16.Text
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Cds3(0 To 16) As String
        Cds3(0) = Txt0.Text
        Cds3(1) = Txt1.Text
        Cds3(2) = Txt2.Text
        Cds3(3) = Txt3.Text
        Cds3(4) = Txt4.Text
        Cds3(5) = Txt5.Text
        Cds3(6) = Txt6.Text
        Cds3(7) = Txt7.Text
        Cds3(8) = Txt8.Text
        Cds3(9) = Txt9.Text
        Cds3(10) = Txt10.Text
        Cds3(11) = Txt11.Text
        Cds3(12) = Txt12.Text
        Cds3(13) = Txt13.Text
        Cds3(14) = Txt14.Text
        Cds3(15) = Txt15.Text
        Cds3(16) = Txt16.Text
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Cds4(0 To 16) As String
        Cds4(0) = Txt0.Text
        Cds4(1) = Txt1.Text
        Cds4(2) = Txt2.Text
        Cds4(3) = Txt3.Text
        Cds4(4) = Txt4.Text
        Cds4(5) = Txt5.Text
        Cds4(6) = Txt6.Text
        Cds4(7) = Txt7.Text
        Cds4(8) = Txt8.Text
        Cds4(9) = Txt9.Text
        Cds4(10) = Txt10.Text
        Cds4(11) = Txt11.Text
        Cds4(12) = Txt12.Text
        Cds4(13) = Txt13.Text
        Cds4(14) = Txt14.Text
        Cds4(15) = Txt15.Text
        Cds4(16) = Txt16.Text
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Cds5(0 To 16) As String
        Cds5(0) = Txt0.Text
        Cds5(1) = Txt1.Text
        Cds5(2) = Txt2.Text
        Cds5(3) = Txt3.Text
        Cds5(4) = Txt4.Text
        Cds5(5) = Txt5.Text
        Cds5(6) = Txt6.Text
        Cds5(7) = Txt7.Text
        Cds5(8) = Txt8.Text
        Cds5(9) = Txt9.Text
        Cds5(10) = Txt10.Text
        Cds5(11) = Txt11.Text
        Cds5(12) = Txt12.Text
        Cds5(13) = Txt13.Text
        Cds5(14) = Txt14.Text
        Cds5(15) = Txt15.Text
        Cds5(16) = Txt16.Text
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Cds6(0 To 16) As String
        Cds6(0) = Txt0.Text
        Cds6(1) = Txt1.Text
        Cds6(2) = Txt2.Text
        Cds6(3) = Txt3.Text
        Cds6(4) = Txt4.Text
        Cds6(5) = Txt5.Text
        Cds6(6) = Txt6.Text
        Cds6(7) = Txt7.Text
        Cds6(8) = Txt8.Text
        Cds6(9) = Txt9.Text
        Cds6(10) = Txt10.Text
        Cds6(11) = Txt11.Text
        Cds6(12) = Txt12.Text
        Cds6(13) = Txt13.Text
        Cds6(14) = Txt14.Text
        Cds6(15) = Txt15.Text
        Cds6(16) = Txt16.Text
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Cds7(0 To 16) As String
        Cds7(0) = Txt0.Text
        Cds7(1) = Txt1.Text
        Cds7(2) = Txt2.Text
        Cds7(3) = Txt3.Text
        Cds7(4) = Txt4.Text
        Cds7(5) = Txt5.Text
        Cds7(6) = Txt6.Text
        Cds7(7) = Txt7.Text
        Cds7(8) = Txt8.Text
        Cds7(9) = Txt9.Text
        Cds7(10) = Txt10.Text
        Cds7(11) = Txt11.Text
        Cds7(12) = Txt12.Text
        Cds7(13) = Txt13.Text
        Cds7(14) = Txt14.Text
        Cds7(15) = Txt15.Text
        Cds7(16) = Txt16.Text
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Cds8(0 To 16) As String
        Cds8(0) = Txt0.Text
        Cds8(1) = Txt1.Text
        Cds8(2) = Txt2.Text
        Cds8(3) = Txt3.Text
        Cds8(4) = Txt4.Text
        Cds8(5) = Txt5.Text
        Cds8(6) = Txt6.Text
        Cds8(7) = Txt7.Text
        Cds8(8) = Txt8.Text
        Cds8(9) = Txt9.Text
        Cds8(10) = Txt10.Text
        Cds8(11) = Txt11.Text
        Cds8(12) = Txt12.Text
        Cds8(13) = Txt13.Text
        Cds8(14) = Txt14.Text
        Cds8(15) = Txt15.Text
        Cds8(16) = Txt16.Text
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Cds9(0 To 16) As String
        Cds9(0) = Txt0.Text
        Cds9(1) = Txt1.Text
        Cds9(2) = Txt2.Text
        Cds9(3) = Txt3.Text
        Cds9(4) = Txt4.Text
        Cds9(5) = Txt5.Text
        Cds9(6) = Txt6.Text
        Cds9(7) = Txt7.Text
        Cds9(8) = Txt8.Text
        Cds9(9) = Txt9.Text
        Cds9(10) = Txt10.Text
        Cds9(11) = Txt11.Text
        Cds9(12) = Txt12.Text
        Cds9(13) = Txt13.Text
        Cds9(14) = Txt14.Text
        Cds9(15) = Txt15.Text
        Cds9(16) = Txt16.Text
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Cs10(0 To 16) As String
        Cs10(0) = Txt0.Text
        Cs10(1) = Txt1.Text
        Cs10(2) = Txt2.Text
        Cs10(3) = Txt3.Text
        Cs10(4) = Txt4.Text
        Cs10(5) = Txt5.Text
        Cs10(6) = Txt6.Text
        Cs10(7) = Txt7.Text
        Cs10(8) = Txt8.Text
        Cs10(9) = Txt9.Text
        Cs10(10) = Txt10.Text
        Cs10(11) = Txt11.Text
        Cs10(12) = Txt12.Text
        Cs10(13) = Txt13.Text
        Cs10(14) = Txt14.Text
        Cs10(15) = Txt15.Text
        Cs10(16) = Txt16.Text
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Cs11(0 To 16) As String
        Cs11(0) = Txt0.Text
        Cs11(1) = Txt1.Text
        Cs11(2) = Txt2.Text
        Cs11(3) = Txt3.Text
        Cs11(4) = Txt4.Text
        Cs11(5) = Txt5.Text
        Cs11(6) = Txt6.Text
        Cs11(7) = Txt7.Text
        Cs11(8) = Txt8.Text
        Cs11(9) = Txt9.Text
        Cs11(10) = Txt10.Text
        Cs11(11) = Txt11.Text
        Cs11(12) = Txt12.Text
        Cs11(13) = Txt13.Text
        Cs11(14) = Txt14.Text
        Cs11(15) = Txt15.Text
        Cs11(16) = Txt16.Text
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Cs12(0 To 16) As String
        Cs12(0) = Txt0.Text
        Cs12(1) = Txt1.Text
        Cs12(2) = Txt2.Text
        Cs12(3) = Txt3.Text
        Cs12(4) = Txt4.Text
        Cs12(5) = Txt5.Text
        Cs12(6) = Txt6.Text
        Cs12(7) = Txt7.Text
        Cs12(8) = Txt8.Text
        Cs12(9) = Txt9.Text
        Cs12(10) = Txt10.Text
        Cs12(11) = Txt11.Text
        Cs12(12) = Txt12.Text
        Cs12(13) = Txt13.Text
        Cs12(14) = Txt14.Text
        Cs12(15) = Txt15.Text
        Cs12(16) = Txt16.Text
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Cs13(0 To 16) As String
        Cs13(0) = Txt0.Text
        Cs13(1) = Txt1.Text
        Cs13(2) = Txt2.Text
        Cs13(3) = Txt3.Text
        Cs13(4) = Txt4.Text
        Cs13(5) = Txt5.Text
        Cs13(6) = Txt6.Text
        Cs13(7) = Txt7.Text
        Cs13(8) = Txt8.Text
        Cs13(9) = Txt9.Text
        Cs13(10) = Txt10.Text
        Cs13(11) = Txt11.Text
        Cs13(12) = Txt12.Text
        Cs13(13) = Txt13.Text
        Cs13(14) = Txt14.Text
        Cs13(15) = Txt15.Text
        Cs13(16) = Txt16.Text
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Cs14(0 To 16) As String
        Cs14(0) = Txt0.Text
        Cs14(1) = Txt1.Text
        Cs14(2) = Txt2.Text
        Cs14(3) = Txt3.Text
        Cs14(4) = Txt4.Text
        Cs14(5) = Txt5.Text
        Cs14(6) = Txt6.Text
        Cs14(7) = Txt7.Text
        Cs14(8) = Txt8.Text
        Cs14(9) = Txt9.Text
        Cs14(10) = Txt10.Text
        Cs14(11) = Txt11.Text
        Cs14(12) = Txt12.Text
        Cs14(13) = Txt13.Text
        Cs14(14) = Txt14.Text
        Cs14(15) = Txt15.Text
        Cs14(16) = Txt16.Text
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Cs15(0 To 16) As String
        Cs15(0) = Txt0.Text
        Cs15(1) = Txt1.Text
        Cs15(2) = Txt2.Text
        Cs15(3) = Txt3.Text
        Cs15(4) = Txt4.Text
        Cs15(5) = Txt5.Text
        Cs15(6) = Txt6.Text
        Cs15(7) = Txt7.Text
        Cs15(8) = Txt8.Text
        Cs15(9) = Txt9.Text
        Cs15(10) = Txt10.Text
        Cs15(11) = Txt11.Text
        Cs15(12) = Txt12.Text
        Cs15(13) = Txt13.Text
        Cs15(14) = Txt14.Text
        Cs15(15) = Txt15.Text
        Cs15(16) = Txt16.Text
        ' This sixteenth move goes one past the page. PageEndItem becomes the UNIT of the first
        ' record after the fifteen shown, or the last record's UNIT when the data runs out.
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
            PageEndItem = Rs1.Fields("UNIT").Value
        Else
            Rs1.MovePrevious()
            PageEndItem = Rs1.Fields("UNIT").Value
            GG = "0"
            FieldValueAdd()
        End If
        ' The fifteen arrays are gathered in display order, so grid row n holds the (n+1)th record
        ' of the page.
        Dim MyRows(14) As Object
        MyRows(0) = Cds1
        MyRows(1) = Cds2
        MyRows(2) = Cds3
        MyRows(3) = Cds4
        MyRows(4) = Cds5
        MyRows(5) = Cds6
        MyRows(6) = Cds7
        MyRows(7) = Cds8
        MyRows(8) = Cds9
        MyRows(9) = Cs10
        MyRows(10) = Cs11
        MyRows(11) = Cs12
        MyRows(12) = Cs13
        MyRows(13) = Cs14
        MyRows(14) = Cs15
        Dim Mrow() As String
        ' Each String array is passed as Rows.Add's parameter array, so it becomes one row with
        ' its seventeen values spread across the seventeen columns.
        For Each Mrow In MyRows
            DGd1.Rows.Add(Mrow)
        Next
        ' Each row gets one fifteenth of the grid height; with ScrRate = 1 the grid is 4050 high,
        ' giving 4050 / 15 = 270 per row.
        Dim Dr1 As DataGridViewRow = DGd1.Rows(0)
        Dr1.Height = DGd1.Height / 15
        Dim Dr2 As DataGridViewRow = DGd1.Rows(1)
        Dr2.Height = DGd1.Height / 15
        Dim Dr3 As DataGridViewRow = DGd1.Rows(2)
        Dr3.Height = DGd1.Height / 15
        Dim Dr4 As DataGridViewRow = DGd1.Rows(3)
        Dr4.Height = DGd1.Height / 15
        Dim Dr5 As DataGridViewRow = DGd1.Rows(4)
        Dr5.Height = DGd1.Height / 15
        Dim Dr6 As DataGridViewRow = DGd1.Rows(5)
        Dr6.Height = DGd1.Height / 15
        Dim Dr7 As DataGridViewRow = DGd1.Rows(6)
        Dr7.Height = DGd1.Height / 15
        Dim Dr8 As DataGridViewRow = DGd1.Rows(7)
        Dr8.Height = DGd1.Height / 15
        Dim Dr9 As DataGridViewRow = DGd1.Rows(8)
        Dr9.Height = DGd1.Height / 15
        Dim Dr10 As DataGridViewRow = DGd1.Rows(9)
        Dr10.Height = DGd1.Height / 15
        Dim Dr11 As DataGridViewRow = DGd1.Rows(10)
        Dr11.Height = DGd1.Height / 15
        Dim Dr12 As DataGridViewRow = DGd1.Rows(11)
        Dr12.Height = DGd1.Height / 15
        Dim Dr13 As DataGridViewRow = DGd1.Rows(12)
        Dr13.Height = DGd1.Height / 15
        Dim Dr14 As DataGridViewRow = DGd1.Rows(13)
        Dr14.Height = DGd1.Height / 15
        Dim Dr15 As DataGridViewRow = DGd1.Rows(14)
        Dr15.Height = DGd1.Height / 15
        ' AutoResizeRows then sizes every row to fit its cell contents, replacing the fixed
        ' heights set just above.
        DGd1.AutoResizeRows(DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders)
    End Sub

    ''' <summary>
    ''' Prepares the unit editor; when Para2 is not "AD" it reads the record under Rs1's current
    ''' position, so the cursor must already be on the record chosen for editing.
    ''' </summary>
    Sub UnitAmdAdd()
        ' Adding starts from empty boxes; any other mode preloads UNIT and CUNIT from the current
        ' record.
        If Para2 = "AD" Then
            Text10.Text = ""
            Text11.Text = ""
        Else
            Text10.Text = Rs1.Fields("UNIT").Value
            Text11.Text = Rs1.Fields("CUNIT").Value
        End If
        Dim I As Integer
        ' Two label and text-box pairs share the loop: I = 0 sits at ScrRate * 2500 and I = 1 at
        ' ScrRate * 2800, and each text box lines up with its label's Top.
        For I = 0 To 1
            Me.Controls("Label1" & I).Visible = True
            Me.Controls("Label1" & I).Top = ScrRate * 2500 + ScrRate * I * 300
            Me.Controls("Label1" & I).Left = Me.Left + ScrRate2 * 6000
            Me.Controls("Label1" & I).Height = ScrRate * 300
            Me.Controls("Label1" & I).Width = ScrRate2 * 1500
            Me.Controls("Text1" & I).Visible = True
            Me.Controls("Text1" & I).Top = Me.Controls("Label1" & I).Top
            Me.Controls("Text1" & I).Left = Me.Left + ScrRate2 * 7500
            Me.Controls("Text1" & I).Height = ScrRate * 300
            Me.Controls("Text1" & I).Width = ScrRate2 * 1200
        Next I
        Label10.Text = "產品單位"
        Label11.Text = "報關單位"
        ' MaxLength limits only what the user types; values loaded from Rs1 just above are not cut
        ' to five characters.
        Text10.MaxLength = 5
        Text11.MaxLength = 5
        Text10.Focus()
    End Sub

    ''' <summary>
    ''' Hides the editor, stores its values according to Para2, and calls UnitShow again so the list
    ''' reflects the result.
    ''' </summary>
    Sub UnitSave()
        Label10.Visible = False
        Label11.Visible = False
        Text10.Visible = False
        Text11.Visible = False
        ' Adding happens only when the key box holds something other than spaces; a blank key goes
        ' back to the list as an edit.
        If Para2 = "AD" Then
            If Trim(Text10.Text) <> "" Then
                Rs1.Requery()
                Rs1.Index = "UNIT"
                Rs1.Seek(Text10.Text)
                ' Seek leaves EOF set when no record has this UNIT, so only a new key creates a
                ' record.
                If Rs1.EOF Then
                    Rs1.AddNew()
                    Dim I As Integer
                    ' Every field of the new record first gets "" or 0, so later reads in UnitShow
                    ' find no nulls in it.
                    For I = 0 To Rs1.Fields.Count - 1
                        If Rs1.Fields(I).Type = DataTypeEnum.adVarWChar Then
                            Rs1.Fields(I).Value = ""
                        Else
                            Rs1.Fields(I).Value = 0
                        End If
                    Next I
                    Rs1.Update()
                    ' The first Update has already saved the blank row, so RecordCount includes
                    ' it; if it reports 20, ITMREC becomes 20.
                    Rs1.Fields("ITMREC").Value = Rs1.RecordCount '設定預設本資料為第幾筆輸入資料
                    Rs1.Fields("UNIT").Value = Text10.Text
                    Rs1.Fields("CUNIT").Value = Text11.Text
                    Rs1.Update()
                    ' Switching Para2 to "AM" here means that, after UnitShow returns, execution
                    ' falls through into the "AM" block below.
                    Para2 = "AM"
                    Rs1.Requery()
                    Rs1.Index = "UNIT"
                    Rs1.Seek(Text10.Text)
                    ' Starting the page at the new key makes it the first row of the refreshed
                    ' grid.
                    PageBeginItem = Rs1.Fields("UNIT").Value
                    UnitShow()
                Else
                    ' An existing key is not overwritten. The list is redisplayed, and Exit Sub
                    ' stops the "AM" block below from running.
                    Para2 = "AM"
                    UnitShow()
                    Exit Sub
                End If
            Else
                ' A blank key just redisplays the list, then continues into the "AM" block with
                ' Para2 now "AM".
                Para2 = "AM"
                UnitShow()
            End If
        End If
        ' Editing looks up the record by the key in Text110 and replaces both UNIT and CUNIT with
        ' the values in the editor boxes.
        If Para2 = "AM" Then
            If Trim(Text10.Text) <> "" Then
                Rs1.Requery()
                Rs1.Index = "UNIT"
                ' The lookup key comes from Text110, while the new values come from Text10 and
                ' Text11.
                Rs1.Seek(Text110.Text)
                If Not Rs1.EOF Then
                    Rs1.Fields("UNIT").Value = Text10.Text
                    Rs1.Fields("CUNIT").Value = Text11.Text
                    Rs1.Update()
                    Rs1.Requery()
                    Rs1.Index = "UNIT"
                    ' The record is found again by its possibly changed UNIT, so the page starts
                    ' at the edited record even if its key was renamed.
                    Rs1.Seek(Text10.Text)
                    PageBeginItem = Rs1.Fields("UNIT").Value
                    UnitShow()
                Else
                    ' When the lookup key is not found, nothing is written and the list is simply
                    ' redisplayed.
                    UnitShow()
                End If
            Else
                UnitShow()
            End If
        End If
    End Sub

End Class
