' Builds one page of the batch list in the grid DGd1 from the recordset Rs12, starting at the
' composite key stored in PageBeginItem and PageBeginItem2. The method lays out the exit button,
' three help labels and three paging buttons using the form-wide scale factors ScrRate and
' ScrRate2. It then positions Rs12 and reads fifteen consecutive records, each through
' FieldValueAdd into Txt0 to Txt16, copying those boxes into one row array per record. It shares
' state with the rest of the form through BeginShow, GG, Para, the loop variable i and the page
' keys, which it leaves set for the next call.
Imports ADODB
Imports System.Data.OleDb
Imports JRO
Partial Public Class ExpPkStmA
    Inherits System.Windows.Forms.Form

    Public Sub BthMeaRcdShow()

        Call ControlHide()
        ' The exit button sits at the same top, 6000 scaled, as the first help label. Every size
        ' in this layout is scaled: ScrRate for vertical values and ScrRate2 for horizontal ones.
        CmdReturn0.Visible = True
        CmdReturn0.Top = ScrRate * 6000
        CmdReturn0.Left = ScrRate2 * 8500
        CmdReturn0.Height = ScrRate * 500
        CmdReturn0.Width = ScrRate2 * 1100
        CmdReturn0.Text = "結束"

        i = 0
        ' The labels are found by name, "LblExp" plus the counter, so renaming LblExp0 to LblExp2
        ' breaks this lookup. i is not declared in this method. With ScrRate = 1 the tops come out
        ' as 6000, 6300 and 6600.
        Do While i <= 2
            Me.Controls("LblExp" & i).Visible = True
            Me.Controls("LblExp" & i).Top = ScrRate * 6000 + ScrRate * 300 * i
            Me.Controls("LblExp" & i).Left = ScrRate2 * 500
            Me.Controls("LblExp" & i).Height = ScrRate * 300
            Me.Controls("LblExp" & i).Width = ScrRate2 * 8500
            i = i + 1
        Loop

        ' Para selects the help wording. Any value other than MEA, PIR, QTAM, QTR, ODPRNT or
        ' ODEXCEL leaves the labels with whatever text they already had.
        If Para = "MEA" Or Para = "PIR" Then
            LblExp0.Text = "1. 你要修改那一份官票(P/I), 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要改的 P/I, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If

        If Para = "QTAM" Or Para = "QTR" Then
            LblExp0.Text = "1. 你要修改那一份報價單, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要改的報價單, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If

        If Para = "ODPRNT" Then
            LblExp0.Text = "1. 你要列印那一份訂單, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要印的訂單, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If


        If Para = "ODEXCEL" Then
            LblExp0.Text = "1. 你要轉那一份訂單, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要轉的訂單, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If


        i = 0
        ' The three paging buttons share one row and sit edge to edge. With ScrRate2 = 1 their
        ' lefts are 0, 3200 and 6400, so together they span 9600.
        Do While i <= 2
            Me.Controls("Cmd4" & i).Visible = True
            Me.Controls("Cmd4" & i).Top = ScrRate * 700
            Me.Controls("Cmd4" & i).Left = ScrRate2 * 0 + ScrRate2 * i * 3200
            Me.Controls("Cmd4" & i).Height = ScrRate * 500
            Me.Controls("Cmd4" & i).Width = ScrRate2 * 3200
            i = i + 1
        Loop

        Cmd40.Text = "上一頁 PageUp"
        Cmd41.Text = "下一頁 PageDown"
        Cmd42.Text = "輸某一為首P/I號搜尋 F2"

        ' Rows are cleared first because this method runs again for every page, and the fifteen
        ' new rows are appended below.
        DGd1.Rows.Clear()
        DGd1.Visible = True
        DGd1.Height = ScrRate * 4050
        DGd1.Width = Me.Width - 20
        ' The grid starts right under the button row. With ScrRate = 1 that is 700 + 500 = 1200,
        ' so its 4050 height ends at 5250, above the labels at 6000.
        DGd1.Top = Cmd40.Top + Cmd40.Height
        DGd1.Left = Me.Left + 20

        ' The 17 columns must match the 17 entries of each row array built below. Columns 0 to 8
        ' are three groups of key, batch and delivery-date headers, and columns 9 to 16 have no
        ' header text.
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False
        DGd1.Columns(0).Name = "為首P/I"
        DGd1.Columns(1).Name = "批次"
        DGd1.Columns(2).Name = "交期"
        DGd1.Columns(3).Name = "併入PI "
        DGd1.Columns(4).Name = "批次"
        DGd1.Columns(5).Name = "交期"
        DGd1.Columns(6).Name = "併入PI"
        DGd1.Columns(7).Name = "批次"
        DGd1.Columns(8).Name = "交期"
        DGd1.Columns(9).Name = ""
        DGd1.Columns(10).Name = ""
        DGd1.Columns(11).Name = ""
        DGd1.Columns(12).Name = ""
        DGd1.Columns(13).Name = ""
        DGd1.Columns(14).Name = ""
        DGd1.Columns(15).Name = ""
        DGd1.Columns(16).Name = ""


        ' BeginShow = "Y" marks the first display, which starts at the first record. It is then
        ' cleared so later calls resume from the saved key pair.
        If BeginShow = "Y" Then
            Rs12.MoveFirst()
            PageBeginItem = Rs12.Fields("PI01").Value
            PageBeginItem2 = Rs12.Fields("BTH01").Value
            BeginShow = "N"

        Else
            ' This Seek runs before the Index assignment further down, so it uses whatever index
            ' is already current on Rs12. If the key is not found, the page restarts at the first
            ' record.
            Rs12.Seek(New Object() {PageBeginItem, PageBeginItem2})
            If Not Rs12.EOF Then '往下在造成錯誤情況, 照樣正常顯示圖面
                PageBeginItem = Rs12.Fields("PI01").Value
                PageBeginItem2 = Rs12.Fields("BTH01").Value
            Else '如是最後一筆即存入第一筆
                Rs12.MoveFirst()
                PageBeginItem = Rs12.Fields("PI01").Value
                PageBeginItem2 = Rs12.Fields("BTH01").Value
            End If

        End If


        Dim Jj As Integer
        ' Only the record under the cursor is touched. Each null field becomes an empty string
        ' when its type is 202, the ADO adVarWChar code, and becomes 0 otherwise. The text boxes
        ' can then be filled without null values.
        For Jj = 0 To Rs12.Fields.Count - 1
            If IsDBNull(Rs12.Fields(Jj).Value) Then
                If (Rs12.Fields(Jj).Type = 202) Then Rs12.Fields(Jj).Value = "" Else Rs12.Fields(Jj).Value = 0
            End If
        Next Jj
        ' Update writes the replaced values back, and Requery reloads the recordset. Requery loses
        ' the cursor position, which is why the index is set and the key sought again right after
        ' it.
        Rs12.Update()
        Rs12.Requery()

        Rs12.Index = "PINOBTH"
        Rs12.Seek(New Object() {PageBeginItem, PageBeginItem2})
        ' If the key is not found, Seek leaves Rs12 at EOF. MovePrevious then falls back to the
        ' last record, and GG = "0" is passed to FieldValueAdd for that fallback case.
        If Not Rs12.EOF Then '往下在造成錯誤情況, 照樣正常顯示圖面
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs12.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If

        ' Each block copies the text boxes as FieldValueAdd left them, so this copy has to come
        ' after the call and before the next MoveNext overwrites them.
        Dim A(16) As String
        A(0) = Txt0.Text
        A(1) = Txt1.Text
        A(2) = Txt2.Text
        A(3) = Txt3.Text
        A(4) = Txt4.Text
        A(5) = Txt5.Text
        A(6) = Txt6.Text
        A(7) = Txt7.Text
        A(8) = Txt8.Text
        A(9) = Txt9.Text
        A(10) = Txt10.Text
        A(11) = Txt11.Text
        A(12) = Txt12.Text
        A(13) = Txt13.Text
        A(14) = Txt14.Text
        A(15) = Txt15.Text
        A(16) = Txt16.Text
        ' At the end of the recordset the cursor steps back and the last record is read again, so
        ' short pages repeat it. With three records left, rows A, B and Cc are three distinct
        ' records and rows D to O all repeat the third.
        Rs12.MoveNext()
        If Not Rs12.EOF Then '往下在造成錯誤情況, 照樣正常顯示圖面
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs12.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If

        Dim B(16) As String
        B(0) = Txt0.Text
        B(1) = Txt1.Text
        B(2) = Txt2.Text
        B(3) = Txt3.Text
        B(4) = Txt4.Text
        B(5) = Txt5.Text
        B(6) = Txt6.Text
        B(7) = Txt7.Text
        B(8) = Txt8.Text
        B(9) = Txt9.Text
        B(10) = Txt10.Text
        B(11) = Txt11.Text
        B(12) = Txt12.Text
        B(13) = Txt13.Text
        B(14) = Txt14.Text
        B(15) = Txt15.Text
        B(16) = Txt16.Text
        Rs12.MoveNext()
        If Not Rs12.EOF Then '往下在造成錯誤情況, 照樣正常顯示圖面
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs12.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If

        Dim Cc(16) As String
        Cc(0) = Txt0.Text
        Cc(1) = Txt1.Text
        Cc(2) = Txt2.Text
        Cc(3) = Txt3.Text
        Cc(4) = Txt4.Text
        Cc(5) = Txt5.Text
        Cc(6) = Txt6.Text
        Cc(7) = Txt7.Text
        Cc(8) = Txt8.Text
        Cc(9) = Txt9.Text
        Cc(10) = Txt10.Text
        Cc(11) = Txt11.Text
        Cc(12) = Txt12.Text
        Cc(13) = Txt13.Text
        Cc(14) = Txt14.Text
        Cc(15) = Txt15.Text
        Cc(16) = Txt16.Text
        Rs12.MoveNext()
        If Not Rs12.EOF Then '往下在造成錯誤情況, 照樣正常顯示圖面
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs12.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If


        Dim D(16) As String
        D(0) = Txt0.Text
        D(1) = Txt1.Text
        D(2) = Txt2.Text
        D(3) = Txt3.Text
        D(4) = Txt4.Text
        D(5) = Txt5.Text
        D(6) = Txt6.Text
        D(7) = Txt7.Text
        D(8) = Txt8.Text
        D(9) = Txt9.Text
        D(10) = Txt10.Text
        D(11) = Txt11.Text
        D(12) = Txt12.Text
        D(13) = Txt13.Text
        D(14) = Txt14.Text
        D(15) = Txt15.Text
        D(16) = Txt16.Text
        Rs12.MoveNext()
        If Not Rs12.EOF Then '往下在造成錯誤情況, 照樣正常顯示圖面
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs12.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If

        Dim E(16) As String
        E(0) = Txt0.Text
        E(1) = Txt1.Text
        E(2) = Txt2.Text
        E(3) = Txt3.Text
        E(4) = Txt4.Text
        E(5) = Txt5.Text
        E(6) = Txt6.Text
        E(7) = Txt7.Text
        E(8) = Txt8.Text
        E(9) = Txt9.Text
        E(10) = Txt10.Text
        E(11) = Txt11.Text
        E(12) = Txt12.Text
        E(13) = Txt13.Text
        E(14) = Txt14.Text
        E(15) = Txt15.Text
        E(16) = Txt16.Text
        Rs12.MoveNext()
        If Not Rs12.EOF Then '往下在造成錯誤情況, 照樣正常顯示圖面
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs12.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If

        Dim F(16) As String
        F(0) = Txt0.Text
        F(1) = Txt1.Text
        F(2) = Txt2.Text
        F(3) = Txt3.Text
        F(4) = Txt4.Text
        F(5) = Txt5.Text
        F(6) = Txt6.Text
        F(7) = Txt7.Text
        F(8) = Txt8.Text
        F(9) = Txt9.Text
        F(10) = Txt10.Text
        F(11) = Txt11.Text
        F(12) = Txt12.Text
        F(13) = Txt13.Text
        F(14) = Txt14.Text
        F(15) = Txt15.Text
        F(16) = Txt16.Text
        Rs12.MoveNext()
        If Not Rs12.EOF Then '往下在造成錯誤情況, 照樣正常顯示圖面
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs12.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If

        Dim G(16) As String
        G(0) = Txt0.Text
        G(1) = Txt1.Text
        G(2) = Txt2.Text
        G(3) = Txt3.Text
        G(4) = Txt4.Text
        G(5) = Txt5.Text
        G(6) = Txt6.Text
        G(7) = Txt7.Text
        G(8) = Txt8.Text
        G(9) = Txt9.Text
        G(10) = Txt10.Text
        G(11) = Txt11.Text
        G(12) = Txt12.Text
        G(13) = Txt13.Text
        G(14) = Txt14.Text
        G(15) = Txt15.Text
        G(16) = Txt16.Text
        Rs12.MoveNext()
        If Not Rs12.EOF Then '往下在造成錯誤情況, 照樣正常顯示圖面
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs12.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If

        Dim H(16) As String
        H(0) = Txt0.Text
        H(1) = Txt1.Text
        H(2) = Txt2.Text
        H(3) = Txt3.Text
        H(4) = Txt4.Text
        H(5) = Txt5.Text
        H(6) = Txt6.Text
        H(7) = Txt7.Text
        H(8) = Txt8.Text
        H(9) = Txt9.Text
        H(10) = Txt10.Text
        H(11) = Txt11.Text
        H(12) = Txt12.Text
        H(13) = Txt13.Text
        H(14) = Txt14.Text
        H(15) = Txt15.Text
        H(16) = Txt16.Text
        Rs12.MoveNext()
        If Not Rs12.EOF Then '往下在造成錯誤情況, 照樣正常顯示圖面
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs12.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If

        Dim Ii(16) As String
        Ii(0) = Txt0.Text
        Ii(1) = Txt1.Text
        Ii(2) = Txt2.Text
        Ii(3) = Txt3.Text
        Ii(4) = Txt4.Text
        Ii(5) = Txt5.Text
        Ii(6) = Txt6.Text
        Ii(7) = Txt7.Text
        Ii(8) = Txt8.Text
        Ii(9) = Txt9.Text
        Ii(10) = Txt10.Text
        Ii(11) = Txt11.Text
        Ii(12) = Txt12.Text
        Ii(13) = Txt13.Text
        Ii(14) = Txt14.Text
        Ii(15) = Txt15.Text
        Ii(16) = Txt16.Text
        Rs12.MoveNext()
        If Not Rs12.EOF Then '往下在造成錯誤情況, 照樣正常顯示圖面
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs12.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If

        Dim J(16) As String
        J(0) = Txt0.Text
        J(1) = Txt1.Text
        J(2) = Txt2.Text
        J(3) = Txt3.Text
        J(4) = Txt4.Text
        J(5) = Txt5.Text
        J(6) = Txt6.Text
        J(7) = Txt7.Text
        J(8) = Txt8.Text
        J(9) = Txt9.Text
        J(10) = Txt10.Text
        J(11) = Txt11.Text
        J(12) = Txt12.Text
        J(13) = Txt13.Text
        J(14) = Txt14.Text
        J(15) = Txt15.Text
        J(16) = Txt16.Text
        Rs12.MoveNext()
        If Not Rs12.EOF Then '往下在造成錯誤情況, 照樣正常顯示圖面
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs12.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If

        Dim K(16) As String
        K(0) = Txt0.Text
        K(1) = Txt1.Text
        K(2) = Txt2.Text
        K(3) = Txt3.Text
        K(4) = Txt4.Text
        K(5) = Txt5.Text
        K(6) = Txt6.Text
        K(7) = Txt7.Text
        K(8) = Txt8.Text
        K(9) = Txt9.Text
        K(10) = Txt10.Text
        K(11) = Txt11.Text
        K(12) = Txt12.Text
        K(13) = Txt13.Text
        K(14) = Txt14.Text
        K(15) = Txt15.Text
        K(16) = Txt16.Text
        Rs12.MoveNext()
        If Not Rs12.EOF Then '往下在造成錯誤情況, 照樣正常顯示圖面
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs12.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If

        Dim L(16) As String
        L(0) = Txt0.Text
        L(1) = Txt1.Text
        L(2) = Txt2.Text
        L(3) = Txt3.Text
        L(4) = Txt4.Text
        L(5) = Txt5.Text
        L(6) = Txt6.Text
        L(7) = Txt7.Text
        L(8) = Txt8.Text
        L(9) = Txt9.Text
        L(10) = Txt10.Text
        L(11) = Txt11.Text
        L(12) = Txt12.Text
        L(13) = Txt13.Text
        L(14) = Txt14.Text
        L(15) = Txt15.Text
        L(16) = Txt16.Text
        Rs12.MoveNext()
        If Not Rs12.EOF Then '往下在造成錯誤情況, 照樣正常顯示圖面
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs12.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If

        Dim M(16) As String
        M(0) = Txt0.Text
        M(1) = Txt1.Text
        M(2) = Txt2.Text
        M(3) = Txt3.Text
        M(4) = Txt4.Text
        M(5) = Txt5.Text
        M(6) = Txt6.Text
        M(7) = Txt7.Text
        M(8) = Txt8.Text
        M(9) = Txt9.Text
        M(10) = Txt10.Text
        M(11) = Txt11.Text
        M(12) = Txt12.Text
        M(13) = Txt13.Text
        M(14) = Txt14.Text
        M(15) = Txt15.Text
        M(16) = Txt16.Text
        Rs12.MoveNext()
        If Not Rs12.EOF Then '往下在造成錯誤情況, 照樣正常顯示圖面
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs12.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If

        Dim N(16) As String
        N(0) = Txt0.Text
        N(1) = Txt1.Text
        N(2) = Txt2.Text
        N(3) = Txt3.Text
        N(4) = Txt4.Text
        N(5) = Txt5.Text
        N(6) = Txt6.Text
        N(7) = Txt7.Text
        N(8) = Txt8.Text
        N(9) = Txt9.Text
        N(10) = Txt10.Text
        N(11) = Txt11.Text
        N(12) = Txt12.Text
        N(13) = Txt13.Text
        N(14) = Txt14.Text
        N(15) = Txt15.Text
        N(16) = Txt16.Text
        Rs12.MoveNext()
        If Not Rs12.EOF Then '往下在造成錯誤情況, 照樣正常顯示圖面
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs12.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If

        Dim O(16) As String
        O(0) = Txt0.Text
        O(1) = Txt1.Text
        O(2) = Txt2.Text
        O(3) = Txt3.Text
        O(4) = Txt4.Text
        O(5) = Txt5.Text
        O(6) = Txt6.Text
        O(7) = Txt7.Text
        O(8) = Txt8.Text
        O(9) = Txt9.Text
        O(10) = Txt10.Text
        O(11) = Txt11.Text
        O(12) = Txt12.Text
        O(13) = Txt13.Text
        O(14) = Txt14.Text
        O(15) = Txt15.Text
        O(16) = Txt16.Text
        ' This sixteenth read is not shown in the grid. It only decides where the next page
        ' begins. When a record exists, its key becomes PageBeginItem and PageBeginItem2. At the
        ' end of the data, the last key goes to PageEndItem and PageEndItem2 instead, and the
        ' begin keys keep this page's start.
        Rs12.MoveNext()
        If Not Rs12.EOF Then '往下在造成錯誤情況, 照樣正常顯示圖面
            GG = "1"
            Call FieldValueAdd()
            PageBeginItem = Rs12.Fields("PI01").Value
            PageBeginItem2 = Rs12.Fields("BTH01").Value
        Else
            Rs12.MovePrevious()
            PageEndItem = Rs12.Fields("PI01").Value
            PageEndItem2 = Rs12.Fields("BTH01").Value
            GG = "0"
            Call FieldValueAdd()
        End If


        ' Fifteen rows, A to O, make one page. The row arrays keep their positions in DGd1, row 0
        ' to row 14.
        Dim stringdataItemArray As Object() = {A, B, Cc, D, E, F, G, H, Ii, J, K, L, M, N, O}
        ' Each String() is passed as the ParamArray of Rows.Add, so each of its 17 strings fills
        ' one cell in column order.
        For Each stringDataItem As String() In stringdataItemArray
            DGd1.Rows.Add(stringDataItem)
        Next

        ' Dividing the grid height by 16 leaves room for the header row plus fifteen data rows.
        ' With ScrRate = 1, 4050 / 16 = 253.125, which is rounded to 253 when stored in the
        ' Integer Height.
        Dim Row1 As DataGridViewRow = DGd1.Rows(0)
        Row1.Height = DGd1.Height / 16
        Dim Row2 As DataGridViewRow = DGd1.Rows(1)
        Row2.Height = DGd1.Height / 16
        Dim Row3 As DataGridViewRow = DGd1.Rows(2)
        Row3.Height = DGd1.Height / 16
        Dim Row4 As DataGridViewRow = DGd1.Rows(3)
        Row4.Height = DGd1.Height / 16
        Dim Row5 As DataGridViewRow = DGd1.Rows(4)
        Row5.Height = DGd1.Height / 16
        Dim Row6 As DataGridViewRow = DGd1.Rows(5)
        Row6.Height = DGd1.Height / 16
        Dim Row7 As DataGridViewRow = DGd1.Rows(6)
        Row7.Height = DGd1.Height / 16
        Dim Row8 As DataGridViewRow = DGd1.Rows(7)
        Row8.Height = DGd1.Height / 16
        Dim Row9 As DataGridViewRow = DGd1.Rows(8)
        Row9.Height = DGd1.Height / 16
        Dim Row10 As DataGridViewRow = DGd1.Rows(9)
        Row10.Height = DGd1.Height / 16
        Dim Row11 As DataGridViewRow = DGd1.Rows(10)
        Row11.Height = DGd1.Height / 16
        Dim Row12 As DataGridViewRow = DGd1.Rows(11)
        Row12.Height = DGd1.Height / 16
        Dim Row13 As DataGridViewRow = DGd1.Rows(12)
        Row13.Height = DGd1.Height / 16
        Dim Row14 As DataGridViewRow = DGd1.Rows(13)
        Row14.Height = DGd1.Height / 16
        Dim Row15 As DataGridViewRow = DGd1.Rows(14)
        Row15.Height = DGd1.Height / 16

        ' Columns are sized to their contents only after all rows are added, so the widths account
        ' for every row on the page.
        DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

    End Sub


End Class
