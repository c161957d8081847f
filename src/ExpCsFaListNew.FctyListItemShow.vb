' Builds one page of up to fifteen factory records in the grid DGd1 and lays out the controls
' around it, according to the mode held in Para2. Records come from the indexed recordset Rs1 in
' short-name or code order. The page begins at the key stored in PageBeginItem, and the key of its
' last record is written to PageEndItem, so the paging buttons can continue from there. Each row
' is built by calling FieldValueAdd on the current record and then copying the seventeen text
' boxes Txt0 to Txt16.
Partial Public Class ExpCsFaListNew
    Inherits System.Windows.Forms.Form

''' <summary>
''' Relies on shared form state: Para2 selects the mode, BeginShow says whether to start from the
''' first record, and Rs1 must be open with its Index set before this is called.
''' </summary>
Public Sub FctyListItemShow()
        ' Clearing the rows first matters because the rows are appended later with Rows.Add;
        ' without it, a second page would be added below the first.
        ControlHide() : DGd1.Rows.Clear()
        ' Only these five Para2 values show the exit button here; for any other value its
        ' visibility is left as it is.
        If Para2 = "AM" Or Para2 = "CK" Or Para2 = "DL" Or Para2 = "CP" Or Para2 = "PR" Then
            CmdReturn0.Visible = True : CmdReturn0.Top = ScrRate * 5800
            CmdReturn0.Left = Me.Left + ScrRate2 * 8500
            CmdReturn0.Height = ScrRate * 500 : CmdReturn0.Width = ScrRate2 * 1100
            CmdReturn0.Text = "結束"
        End If

        ' The print button is placed below the exit button (top 6400 against 5800) and only in
        ' print mode.
        If Para2 = "PR" Then
            CmdPrtA.Visible = True : CmdPrtA.Top = ScrRate * 6400
            CmdPrtA.Left = Me.Left + ScrRate2 * 7600
            CmdPrtA.Height = ScrRate * 500 : CmdPrtA.Width = ScrRate2 * 2000
            CmdPrtA.Text = "選好後點此印表"
        End If

        Dim intI As Integer
        ' Stacks the three help labels 300 units apart: for example intI = 1 gives Top = ScrRate *
        ' 6300. The controls are found by name, so LblExp0 to LblExp2 must exist.
        For intI = 0 To 2
            Me.Controls("LblExp" & intI).Visible = True
            Me.Controls("LblExp" & intI).Top = ScrRate * 6000 + ScrRate * 300 * intI
            Me.Controls("LblExp" & intI).Left = Me.Left + ScrRate2 * 500
            Me.Controls("LblExp" & intI).Height = ScrRate * 300
            Me.Controls("LblExp" & intI).Width = ScrRate2 * 8500
        Next

        ' The help text depends on the mode: edit (AM, CK), delete (DL), print (PR) or copy (CP).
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

        ' Places Cmd10 to Cmd13 side by side in one row, each 2400 wide. For example intI = 2
        ' gives Left = Me.Left + ScrRate2 * 4800, so the buttons just touch.
        For intI = 0 To 3
            Me.Controls("Cmd1" & intI).Visible = True
            Me.Controls("Cmd1" & intI).Top = ScrRate * 700
            Me.Controls("Cmd1" & intI).Left = Me.Left + ScrRate2 * 0 + ScrRate2 * intI * (2400)
            Me.Controls("Cmd1" & intI).Height = ScrRate * 500
            Me.Controls("Cmd1" & intI).Width = ScrRate2 * 2400
        Next

        Cmd10.Text = "上一頁[PageUp]"
        Cmd11.Text = "下一頁[PageDown]"
        ' Any index other than "SNME" is treated as code order. The search button then searches by
        ' code, and the toggle button offers to switch to short-name order.
        If Rs1.Index = "SNME" Then
            Cmd12.Text = "輸工廠簡名搜尋[F2]" : Cmd13.Text = "改依代碼順序"
        Else
            Cmd12.Text = "輸工廠代碼搜尋[F2]" : Cmd13.Text = "改依簡名順序"
        End If
        DGd1.Visible = True

        ' The grid's Top depends on Cmd10 having been placed by the loop above; moving this block
        ' earlier would position the grid against stale button coordinates.
        DGd1.Height = ScrRate * 4050 : DGd1.Width = Me.Width - 20
        DGd1.Top = Cmd10.Top + Cmd10.Height
        DGd1.Left = Me.Left + 20

        ' Seventeen columns match the seventeen strings taken from Txt0 to Txt16 for each row.
        DGd1.ColumnCount = 17 : DGd1.ColumnHeadersVisible = True : DGd1.AllowUserToAddRows = False : DGd1.AllowUserToDeleteRows = False

        DGd1.Columns(0).Name = "代碼"
        DGd1.Columns(1).Name = "簡名"
        DGd1.Columns(2).Name = "工廠全名" : DGd1.Columns(3).Name = "電話"
        DGd1.Columns(4).Name = "地     址" : DGd1.Columns(5).Name = "幣別"
        DGd1.Columns(6).Name = "材積"
        ' Columns 7 to 16 get blank headers but still receive values from Txt7 to Txt16.
        DGd1.Columns(7).Name = "" : DGd1.Columns(8).Name = "" : DGd1.Columns(9).Name = "" : DGd1.Columns(10).Name = ""
        DGd1.Columns(11).Name = "" : DGd1.Columns(12).Name = "" : DGd1.Columns(13).Name = "" : DGd1.Columns(14).Name = ""
        DGd1.Columns(15).Name = "" : DGd1.Columns(16).Name = ""

        ' Leaving early on an empty recordset also leaves BeginShow at "Y", with the layout and
        ' headers already shown but no rows.
        If BeginShow = "Y" Then
            ' An empty Rs1 has no current row for MoveFirst and the field reads here, so nothing
            ' is shown.
            If Rs1.BOF = True And Rs1.EOF = True Then
                Exit Sub
            End If
            ' On the first display, the page's start key becomes the key of the first record in
            ' the current index order.
            Rs1.MoveFirst()
            If Rs1.Index = "SNME" Then
                PageBeginItem = Rs1.Fields("SNME").Value
            Else
                PageBeginItem = Rs1.Fields("CODE").Value
            End If

            BeginShow = "N"
        Else
            ' A later display returns to the saved start key. If Seek leaves the cursor at EOF,
            ' the page restarts from the first record instead.
            Rs1.Seek(PageBeginItem)
            If Not Rs1.EOF Then '上一頁到底
                If Rs1.Index = "SNME" Then
                    PageBeginItem = Rs1.Fields("SNME").Value
                Else
                    PageBeginItem = Rs1.Fields("CODE").Value
                End If

            Else '有3筆不
                ' Falls back to the first record so that PageBeginItem always holds a key that
                ' exists in the recordset.
                Rs1.MoveFirst()
                If Rs1.Index = "SNME" Then
                    PageBeginItem = Rs1.Fields("SNME").Value
                Else
                    PageBeginItem = Rs1.Fields("CODE").Value
                End If

            End If

        End If
        ' Replaces null values in the current record and saves them with Update, which writes the
        ' change back through Rs1. Fields whose Type is 202 get an empty string and all other
        ' fields get 0.
        For intJ As Integer = 0 To Rs1.Fields.Count - 1
            If Rs1.Fields(intI).Name = "NAME2" Then
            End If
            If IsDBNull(Rs1.Fields(intJ).Value) Then

                ' The Type check picks the replacement value: for example, a null field of Type
                ' 202 becomes "", while a null field of any other type becomes 0.
                If Rs1.Fields(intJ).Type = 202 Then
                    Rs1.Fields(intJ).Value = ""
                Else
                    Rs1.Fields(intJ).Value = 0
                End If
                ' Update runs once for each null field found, so a record with three nulls is
                ' saved three times.
                Rs1.Update()
            End If
        Next
        ' Requery reloads the recordset and does not keep the current position. That is why the
        ' index is set again and Seek is repeated below.
        Rs1.Requery()
        ' Setting the index again after Requery keeps short-name order if it was active; every
        ' other index becomes "CODE".
        If Rs1.Index = "SNME" Then
            Rs1.Index = "SNME"
        Else
            Rs1.Index = "CODE"
        End If
        ' Positions the cursor on the page's first record before the fifteen rows are read.
        Rs1.Seek(PageBeginItem)
        If Not Rs1.EOF Then '上一頁到底
            GG = "1" : FieldValueAdd()
        Else '有3筆不
            ' At EOF the cursor steps back onto the last record, and FieldValueAdd is called with
            ' GG = "0" instead of "1".
            Rs1.MovePrevious() : GG = "0" : FieldValueAdd()
        End If

        ' Each ItmsN array is a copy of the text boxes taken right after FieldValueAdd, so the
        ' order is fixed: move the cursor, call FieldValueAdd, then copy.
        Dim Itms0() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' Each of the following blocks moves one record forward. If that reaches EOF, it steps
        ' back to the last record and calls FieldValueAdd with GG = "0", so all fifteen rows are
        ' always filled.
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1" : FieldValueAdd()
        Else
            Rs1.MovePrevious() : GG = "0" : FieldValueAdd()
        End If

        Dim Itms1() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1" : FieldValueAdd()
        Else
            Rs1.MovePrevious() : GG = "0" : FieldValueAdd()
        End If

        Dim Itms2() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1" : FieldValueAdd()
        Else
            Rs1.MovePrevious() : GG = "0" : FieldValueAdd()
        End If

        Dim Itms3() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1" : FieldValueAdd()
        Else
            Rs1.MovePrevious() : GG = "0" : FieldValueAdd()
        End If

        Dim Itms4() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1" : FieldValueAdd()
        Else
            Rs1.MovePrevious() : GG = "0" : FieldValueAdd()
        End If

        Dim Itms5() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1" : FieldValueAdd()
        Else
            Rs1.MovePrevious() : GG = "0" : FieldValueAdd()
        End If

        Dim Itms6() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1" : FieldValueAdd()
        Else
            Rs1.MovePrevious() : GG = "0" : FieldValueAdd()
        End If

        Dim Itms7() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1" : FieldValueAdd()
        Else
            Rs1.MovePrevious() : GG = "0" : FieldValueAdd()
        End If

        Dim Itms8() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1" : FieldValueAdd()
        Else
            Rs1.MovePrevious() : GG = "0" : FieldValueAdd()
        End If

        Dim Itms9() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1" : FieldValueAdd()
        Else
            Rs1.MovePrevious() : GG = "0" : FieldValueAdd()
        End If

        Dim Itms10() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1" : FieldValueAdd()
        Else
            Rs1.MovePrevious() : GG = "0" : FieldValueAdd()
        End If

        Dim Itms11() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1" : FieldValueAdd()
        Else
            Rs1.MovePrevious() : GG = "0" : FieldValueAdd()
        End If

        Dim Itms12() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1" : FieldValueAdd()
        Else
            Rs1.MovePrevious() : GG = "0" : FieldValueAdd()
        End If

        Dim Itms13() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        ' The fifteenth record's key is saved as PageEndItem, in the same index column as
        ' PageBeginItem (SNME or CODE).
        If Not Rs1.EOF Then
            GG = "1" : FieldValueAdd()
            If Rs1.Index = "SNME" Then
                PageEndItem = Rs1.Fields("SNME").Value
            Else
                PageEndItem = Rs1.Fields("CODE").Value
            End If
        Else
            ' When the data runs out before fifteen records, PageEndItem is the key of the last
            ' record in the recordset.
            Rs1.MovePrevious()
            If Rs1.Index = "SNME" Then
                PageEndItem = Rs1.Fields("SNME").Value
            Else
                PageEndItem = Rs1.Fields("CODE").Value
            End If
            GG = "0" : FieldValueAdd()
        End If

        Dim Itms14() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' Collects the fifteen row arrays in display order, so grid row k holds the k-th record
        ' from PageBeginItem.
        Dim Itms() As Object = {Itms0, Itms1, Itms2, Itms3, Itms4, Itms5, Itms6, Itms7, Itms8, Itms9, Itms10, Itms11, Itms12, Itms13, Itms14}
        For Each Itm As String() In Itms
            DGd1.Rows.Add(Itm)
        Next
        Dim Row0 As DataGridViewRow = DGd1.Rows(0)
        ' Divides the grid height evenly among the fifteen rows: a grid 600 high gives rows of 40.
        ' This assumes exactly fifteen rows were added above.
        Row0.Height = DGd1.Height / 15
        Dim Row1 As DataGridViewRow = DGd1.Rows(1)
        Row1.Height = DGd1.Height / 15
        Dim Row2 As DataGridViewRow = DGd1.Rows(2)
        Row2.Height = DGd1.Height / 15
        Dim Row3 As DataGridViewRow = DGd1.Rows(3)
        Row3.Height = DGd1.Height / 15
        Dim Row4 As DataGridViewRow = DGd1.Rows(4)
        Row4.Height = DGd1.Height / 15
        Dim Row5 As DataGridViewRow = DGd1.Rows(5)
        Row5.Height = DGd1.Height / 15
        Dim Row6 As DataGridViewRow = DGd1.Rows(6)
        Row6.Height = DGd1.Height / 15
        Dim Row7 As DataGridViewRow = DGd1.Rows(7)
        Row7.Height = DGd1.Height / 15
        Dim Row8 As DataGridViewRow = DGd1.Rows(8)
        Row8.Height = DGd1.Height / 15
        Dim Row9 As DataGridViewRow = DGd1.Rows(9)
        Row9.Height = DGd1.Height / 15
        Dim Row10 As DataGridViewRow = DGd1.Rows(10)
        Row10.Height = DGd1.Height / 15
        Dim Row11 As DataGridViewRow = DGd1.Rows(11)
        Row11.Height = DGd1.Height / 15
        Dim Row12 As DataGridViewRow = DGd1.Rows(12)
        Row12.Height = DGd1.Height / 15
        Dim Row13 As DataGridViewRow = DGd1.Rows(13)
        Row13.Height = DGd1.Height / 15
        Dim Row14 As DataGridViewRow = DGd1.Rows(14)
        Row14.Height = DGd1.Height / 15

        ' Columns are sized to fit their contents only after every row has been added.
        DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
    End Sub
End Class
