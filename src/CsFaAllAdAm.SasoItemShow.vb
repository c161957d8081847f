' Rebuilds the form's browsing screen for the records in Rs1, ordered by SASONBR, showing fifteen
' at a time in the DGd1 grid. The mode in Para2 picks which buttons appear and which instruction
' lines are shown. The layout is scaled by ScrRate vertically and ScrRate2 horizontally. The page
' starts at the first record while BeginShow is "Y"; otherwise it starts at the key an earlier
' call saved in PageBeginItem. The key of the last record shown is left in PageEndItem, and each
' grid row is a snapshot of the seventeen text boxes Txt0 to Txt16 taken right after FieldValueAdd
' runs on the current record.
Partial Public Class CsFaAllAdAm

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lays out the buttons and labels, positions the recordset at the page start, then reads
    ''' fifteen successive records into the grid. Rs1 must be open with at least one record, since
    ''' MoveFirst and the field reads run without any guard.
    ''' </summary>
    Sub SasoItemShow()
        ControlHide()
        ' Emptying the grid first keeps rows from an earlier page from staying after the fifteen
        ' rows added at the end.
        DGd1.Rows.Clear()
        ' Only these five modes get the closing button; any other Para2 value leaves it untouched
        ' here.
        If Para2 = "AM" Or Para2 = "CK" Or Para2 = "DL" Or Para2 = "CP" Or Para2 = "PR" Then
            CmdReturn0.Visible = True
            CmdReturn0.Top = ScrRate * 5800
            CmdReturn0.Left = ScrRate2 * 8500
            CmdReturn0.Height = ScrRate * 500
            CmdReturn0.Width = ScrRate2 * 1100
            CmdReturn0.Text = "結束"
        End If
        ' The print button is laid out only in PR mode and sits below the closing button: its top
        ' is at 6400 scaled units, while the closing button starts at 5800 and is 500 high.
        If Para2 = "PR" Then
            CmdPrtA.Visible = True
            CmdPrtA.Top = ScrRate * 6400
            CmdPrtA.Left = ScrRate2 * 7600
            CmdPrtA.Height = ScrRate * 500
            CmdPrtA.Width = ScrRate2 * 2000
            CmdPrtA.Text = "選好後點此印表"
        End If
        ' The three instruction labels are stacked with no gap: each is 300 units high and the
        ' K-th starts 300*K below 6000, so label 2 starts at 6600 scaled units.
        For K = 0 To 2
            Me.Controls("LblExp" & K).Visible = True
            Me.Controls("LblExp" & K).Top = ScrRate * 6000 + ScrRate * 300 * K
            Me.Controls("LblExp" & K).Left = ScrRate2 * 500
            Me.Controls("LblExp" & K).Height = ScrRate * 300
            Me.Controls("LblExp" & K).Width = ScrRate2 * 8500
        Next
        ' AM and CK share the edit wording; any mode other than the five listed keeps whatever
        ' text the labels already had.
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
        ' The three navigation buttons sit side by side in one row: each is 3200 units wide and
        ' the K-th starts at K*3200, so Cmd12 begins at 6400 scaled units. This loop has to run
        ' before the grid is placed, because the grid's top is taken from Cmd10.
        For K = 0 To 2
            Me.Controls("Cmd1" & K).Visible = True
            Me.Controls("Cmd1" & K).Top = ScrRate * 700
            Me.Controls("Cmd1" & K).Left = ScrRate2 * 0 + ScrRate2 * K * 3200
            Me.Controls("Cmd1" & K).Height = ScrRate * 500
            Me.Controls("Cmd1" & K).Width = ScrRate2 * 3200
        Next
        Cmd10.Text = "上一頁[PageUp]" : Cmd11.Text = "下一頁[PageDown]" : Cmd12.Text = "輸某一SASO編號搜尋[F2]"
        DGd1.Visible = True
        DGd1.Height = ScrRate * 4050
        DGd1.Width = Me.Width - 20
        ' The grid starts directly under the button row, using the top and height Cmd10 was given
        ' in the loop above.
        DGd1.Top = Cmd10.Top + Cmd10.Height
        DGd1.Left = 20
        ' The seventeen columns match the seventeen text-box values in each row array below; only
        ' the first four get headers, and the rest are left blank.
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False
        DGd1.Columns(0).Name = "SASO編號"
        DGd1.Columns(1).Name = "工廠代碼"
        DGd1.Columns(2).Name = "SASO品名"
        DGd1.Columns(3).Name = "序號"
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
        CC = 1
        ' On the first call the page starts at the first record and BeginShow is cleared. Later
        ' calls reopen the page from the key saved in PageBeginItem.
        If BeginShow = "Y" Then
            Rs1.MoveFirst()
            PageBeginItem = Rs1.Fields("SASONBR").Value
            BeginShow = "N"
        Else
            ' If seeking the saved key ends at EOF, the page falls back to the first record and
            ' that record's key becomes the new start.
            Rs1.Seek(PageBeginItem)
            If Not Rs1.EOF Then
                PageBeginItem = Rs1.Fields("SASONBR").Value
            Else
                Rs1.MoveFirst()
                PageBeginItem = Rs1.Fields("SASONBR").Value
            End If
        End If
        ' Every null field of the page's first record is overwritten and saved: a field whose Type
        ' is 202 gets an empty string, and any other type gets 0. Only this one record is touched;
        ' null fields in the other fourteen rows are not replaced here.
        For I = 0 To Rs1.Fields.Count - 1
            If IsDBNull(Rs1.Fields(I).Value) Then
                If Rs1.Fields(I).Type = 202 Then
                    Rs1.Fields(I).Value = ""
                Else
                    Rs1.Fields(I).Value = 0
                End If
                Rs1.Update()
            End If
        Next
        ' After the updates the recordset is reloaded, so the index is set again and the start key
        ' sought again before any row is read.
        Rs1.Requery()
        Rs1.Index = "SASONBR"
        Rs1.Seek(PageBeginItem)
        ' The same step repeats for each of the fifteen rows. GG is "1" when the cursor is on a
        ' real next record. Past the end, the cursor moves back to the last record and GG is "0",
        ' so every remaining row is filled from that last record again. For example, with only 3
        ' records from the page start, grid rows 3 to 14 (counting from 0) all come from the third
        ' record with GG "0".
        If Not Rs1.EOF Then
            GG = "1" : FieldValueAdd()
        Else
            Rs1.MovePrevious() : GG = "0" : FieldValueAdd()
        End If


        ' The array copies the text-box values as they stand after FieldValueAdd, giving one
        ' snapshot per row before the cursor moves on.
        Dim L0 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1" : FieldValueAdd()
        Else
            Rs1.MovePrevious() : GG = "0" : FieldValueAdd()
        End If
        Dim L1 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1" : FieldValueAdd()
        Else
            Rs1.MovePrevious() : GG = "0" : FieldValueAdd()
        End If
        Dim L2 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1" : FieldValueAdd()
        Else
            Rs1.MovePrevious() : GG = "0" : FieldValueAdd()
        End If
        Dim L3 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1" : FieldValueAdd()
        Else
            Rs1.MovePrevious() : GG = "0" : FieldValueAdd()
        End If
        Dim L4 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1" : FieldValueAdd()
        Else
            Rs1.MovePrevious() : GG = "0" : FieldValueAdd()
        End If
        Dim L5 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1" : FieldValueAdd()
        Else
            Rs1.MovePrevious() : GG = "0" : FieldValueAdd()
        End If
        Dim L6 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1" : FieldValueAdd()
        Else
            Rs1.MovePrevious() : GG = "0" : FieldValueAdd()
        End If
        Dim L7 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1" : FieldValueAdd()
        Else
            Rs1.MovePrevious() : GG = "0" : FieldValueAdd()
        End If
        Dim L8 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1" : FieldValueAdd()
        Else
            Rs1.MovePrevious() : GG = "0" : FieldValueAdd()
        End If
        Dim L9 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1" : FieldValueAdd()
        Else
            Rs1.MovePrevious() : GG = "0" : FieldValueAdd()
        End If
        Dim L10 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1" : FieldValueAdd()
        Else
            Rs1.MovePrevious() : GG = "0" : FieldValueAdd()
        End If
        Dim L11 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1" : FieldValueAdd()
        Else
            Rs1.MovePrevious() : GG = "0" : FieldValueAdd()
        End If
        Dim L12 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1" : FieldValueAdd()
        Else
            Rs1.MovePrevious() : GG = "0" : FieldValueAdd()
        End If
        Dim L13 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' The fifteenth row also records PageEndItem. When the recordset has run out, this is the
        ' key of the last record, the same record that filled the trailing rows.
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1" : FieldValueAdd()
            PageEndItem = Rs1.Fields("SASONBR").Value
        Else
            Rs1.MovePrevious() : PageEndItem = Rs1.Fields("SASONBR").Value : GG = "0" : FieldValueAdd()
        End If
        Dim L14 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        ' The fifteen arrays are added in order, so grid row N holds the N-th record read from the
        ' page start.
        Dim allData = New Object() {L0, L1, L2, L3, L4, L5, L6, L7, L8, L9, L10, L11, L12, L13, L14}
        For Each L As String() In allData
            DGd1.Rows.Add(L)
        Next

        ' Each row gets one fifteenth of the grid height, so the fifteen rows fill it; with a grid
        ' height of 4050, each row is 270. Any fraction is converted to an integer height.
        Dim ROW0 As DataGridViewRow = Me.DGd1.Rows(0)
        ROW0.Height = DGd1.Height / 15
        Dim ROW1 As DataGridViewRow = Me.DGd1.Rows(1)
        ROW1.Height = DGd1.Height / 15
        Dim ROW2 As DataGridViewRow = Me.DGd1.Rows(2)
        ROW2.Height = DGd1.Height / 15
        Dim ROW3 As DataGridViewRow = Me.DGd1.Rows(3)
        ROW3.Height = DGd1.Height / 15
        Dim ROW4 As DataGridViewRow = Me.DGd1.Rows(4)
        ROW4.Height = DGd1.Height / 15
        Dim ROW5 As DataGridViewRow = Me.DGd1.Rows(5)
        ROW5.Height = DGd1.Height / 15
        Dim ROW6 As DataGridViewRow = Me.DGd1.Rows(6)
        ROW6.Height = DGd1.Height / 15
        Dim ROW7 As DataGridViewRow = Me.DGd1.Rows(7)
        ROW7.Height = DGd1.Height / 15
        Dim ROW8 As DataGridViewRow = Me.DGd1.Rows(8)
        ROW8.Height = DGd1.Height / 15
        Dim ROW9 As DataGridViewRow = Me.DGd1.Rows(9)
        ROW9.Height = DGd1.Height / 15
        Dim ROW10 As DataGridViewRow = Me.DGd1.Rows(10)
        ROW10.Height = DGd1.Height / 15
        Dim ROW11 As DataGridViewRow = Me.DGd1.Rows(11)
        ROW11.Height = DGd1.Height / 15
        Dim ROW12 As DataGridViewRow = Me.DGd1.Rows(12)
        ROW12.Height = DGd1.Height / 15
        Dim ROW13 As DataGridViewRow = Me.DGd1.Rows(13)
        ROW13.Height = DGd1.Height / 15
        Dim ROW14 As DataGridViewRow = Me.DGd1.Rows(14)
        ROW14.Height = DGd1.Height / 15
        ' Columns are sized to their contents only after all rows are added, so the widths fit
        ' this page's values.
        DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
    End Sub

End Class
