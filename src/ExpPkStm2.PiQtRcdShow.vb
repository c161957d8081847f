' Builds a paged record-selection screen. PiQtRcdShow lays out the form, three help labels, three
' paging buttons and a 17-column grid. It then walks the ADO recordset Rs2 along its PINUMBER
' index, starting at PageBeginItem, to fill 15 grid rows. Each row is copied from the text boxes
' Txt0–Txt16 after FieldValueAdd has run on the current record, so those boxes carry data from the
' recordset into the grid. PageBeginItem, PageEndItem, BeginShow and GG are form-level state kept
' between calls. Clicking a row copies its key into TxtNbr0 (and TxtNbr1 in some modes).
Imports ADODB
Partial Public Class ExpPkStm2
    Inherits System.Windows.Forms.Form

    Sub PiQtRcdShow()
        ' ControlHide runs first so that only the controls set up below stay visible. Clearing the
        ' rows stops a repeated call from appending a second page under the first.
        ControlHide()
        DGd1.Rows.Clear()
        Me.Top = 0
        ' Horizontal sizes scale by ScrRate2 and vertical ones by ScrRate. With both at 1, the
        ' form is 10000 wide and 8000 tall.
        Me.Left = 50 * ScrRate2
        Me.Height = 8000 * ScrRate
        Me.Width = 10000 * ScrRate2

        CmdReturn0.Visible = True
        CmdReturn0.Top = 6000 * ScrRate
        CmdReturn0.Left = 8500 * ScrRate2
        CmdReturn0.Height = 500 * ScrRate
        CmdReturn0.Width = 1100 * ScrRate2
        CmdReturn0.Text = "結束"

        ' Stacks LblExp0..2 at 300-unit steps from 6000, beside the return button.
        ' Controls("LblExp" & I) finds each label by name, so renaming a label makes this return
        ' Nothing and throw.
        For I As Integer = 0 To 2
            Me.Controls("LblExp" & I).Visible = True
            Me.Controls("LblExp" & I).Top = 6000 * ScrRate + 300 * ScrRate * I
            Me.Controls("LblExp" & I).Left = 500 * ScrRate2
            Me.Controls("LblExp" & I).Height = 300 * ScrRate
            Me.Controls("LblExp" & I).Width = 8500 * ScrRate2
        Next

        ' The help text depends on Para or the PIQT setting. If none of the three checks match,
        ' the labels keep whatever text they had before.
        If Para = "ODAM" Or Para = "PIR" Or ExpTableStru.PIQT = "DOCA" Then
            LblExp0.Text = "1. 你要修改那一份官票(P/I), 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要改的 P/I, 可點選上面的按紐去找 !!!!"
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

        ' Places Cmd40..42 side by side with Left = I * 3200, giving 0, 3200 and 6400, so the row
        ' spans 9600 of the 10000-wide form.
        For I As Integer = 0 To 2
            Me.Controls("Cmd4" & I).Visible = True
            Me.Controls("Cmd4" & I).Top = 700 * ScrRate
            Me.Controls("Cmd4" & I).Left = 0 * ScrRate2 + ScrRate2 * I * 3200
            Me.Controls("Cmd4" & I).Height = 500 * ScrRate
            Me.Controls("Cmd4" & I).Width = 3200 * ScrRate2
        Next
        Cmd40.Text = "上一頁 PageUp"
        Cmd41.Text = "下一頁 PageDown"
        Cmd42.Text = "輸某一訂單編號搜尋 F2"

        DGd1.Visible = True
        DGd1.Height = 4050 * ScrRate
        DGd1.Width = Me.Width - 20
        ' The grid starts directly under the button row.
        DGd1.Top = Cmd40.Top + Cmd40.Height
        DGd1.Left = Me.Left + 20
        ' Seventeen columns match the 17 text values captured for each row. Only columns 0–13 are
        ' named here; 14–16 keep their default names.
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False
        ' The header and each of the 15 rows take one sixteenth of the grid height. With ScrRate
        ' at 1, 4050 / 16 = 253.125, which is stored as 253.
        DGd1.ColumnHeadersHeight = DGd1.Height / 16
        DGd1.Columns(0).Name = "訂單編號"
        DGd1.Columns(1).Name = "客戶訂單號"
        DGd1.Columns(2).Name = "發文日期"
        DGd1.Columns(3).Name = "客戶簡名"
        DGd1.Columns(4).Name = "國家代碼"
        DGd1.Columns(5).Name = "交貨條件"
        DGd1.Columns(6).Name = "幣別"
        DGd1.Columns(7).Name = "匯率"
        DGd1.Columns(8).Name = "利計"
        DGd1.Columns(9).Name = "小數"
        DGd1.Columns(10).Name = "下單"
        DGd1.Columns(11).Name = "客戶全名"
        DGd1.Columns(12).Name = "地址"
        DGd1.Columns(13).Name = "城市國家"


        ' On the first display the recordset is reloaded and the page starts at the lowest
        ' PINUMBER. Clearing BeginShow makes later calls take the other branch.
        If BeginShow = "Y" Then
            Rs2.Requery()
            Rs2.Index = "PINUMBER"
            Rs2.MoveFirst()
            PageBeginItem = Rs2.Fields("PINUMBER").value
            BeginShow = "N"
        Else
            ' Later displays reopen at PageBeginItem. If that key is no longer found (EOF), the
            ' page falls back to the first record. This Seek runs before the Requery below, so it
            ' relies on the index set by an earlier call.
            Rs2.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
            If Rs2.EOF = False Then
                PageBeginItem = Rs2.Fields("PINUMBER").value
            Else
                Rs2.MoveFirst()
                PageBeginItem = Rs2.Fields("PINUMBER").value
            End If
        End If

        ' Requery reloads the data and drops the index, so the index is set again before seeking
        ' back to the page start.
        Rs2.Requery()
        Rs2.Index = "PINUMBER"
        Rs2.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)

        ' GG tells FieldValueAdd whether the cursor reached a record normally ("1") or was stepped
        ' back from EOF onto the last record ("0").
        If Rs2.EOF = False Then
            GG = "1"
            Call FieldValueAdd()

        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        ' The values that FieldValueAdd left in Txt0–Txt16 become grid row 1. The same move, fill
        ' and capture block repeats for rows 2 to 15.
        Dim X1 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' Example: if only 3 records remain from PageBeginItem, X1–X3 hold those records. The 4th
        ' MoveNext hits EOF, and MovePrevious returns to the last record with GG "0". Every later
        ' step repeats this, so X4–X15 all come from the last record.
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            Call FieldValueAdd()

        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim X2 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            Call FieldValueAdd()

        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim X3 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            Call FieldValueAdd()

        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim X4 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            Call FieldValueAdd()

        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim X5 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            Call FieldValueAdd()

        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim X6 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            Call FieldValueAdd()

        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim X7 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            Call FieldValueAdd()

        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim X8 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            Call FieldValueAdd()

        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim X9 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            Call FieldValueAdd()

        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim X10 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            Call FieldValueAdd()

        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim X11 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            Call FieldValueAdd()

        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim X12 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            Call FieldValueAdd()

        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim X13 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            Call FieldValueAdd()

        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim X14 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        ' PageEndItem takes the PINUMBER of the 15th record, or of the last record when fewer
        ' remain.
        If Rs2.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
            PageEndItem = Rs2.Fields("PINUMBER").value
        Else
            Rs2.MovePrevious()
            PageEndItem = Rs2.Fields("PINUMBER").value
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim X15 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        ' Each Xn is inferred as String() and passed as Rows.Add's object array, so its elements
        ' fill the cells in column order.
        For Each aa As String() In {X1, X2, X3, X4, X5, X6, X7, X8, X9, X10, X11, X12, X13, X14, X15}
            DGd1.Rows.Add(aa)
        Next
        ' Row heights are set after the rows exist and match the header's one-sixteenth share of
        ' the grid.
        With DGd1.Rows(0)
            .Height = DGd1.Height / 16
        End With
        With DGd1.Rows(1)
            .Height = DGd1.Height / 16
        End With
        With DGd1.Rows(2)
            .Height = DGd1.Height / 16
        End With
        With DGd1.Rows(3)
            .Height = DGd1.Height / 16
        End With
        With DGd1.Rows(4)
            .Height = DGd1.Height / 16
        End With
        With DGd1.Rows(5)
            .Height = DGd1.Height / 16
        End With
        With DGd1.Rows(6)
            .Height = DGd1.Height / 16
        End With
        With DGd1.Rows(7)
            .Height = DGd1.Height / 16
        End With
        With DGd1.Rows(8)
            .Height = DGd1.Height / 16
        End With
        With DGd1.Rows(9)
            .Height = DGd1.Height / 16
        End With
        With DGd1.Rows(10)
            .Height = DGd1.Height / 16
        End With
        With DGd1.Rows(11)
            .Height = DGd1.Height / 16
        End With
        With DGd1.Rows(12)
            .Height = DGd1.Height / 16
        End With
        With DGd1.Rows(13)
            .Height = DGd1.Height / 16
        End With
        With DGd1.Rows(14)
            .Height = DGd1.Height / 16
        End With

        ' AllCells widens each column to fit its header and every cell, so column widths follow
        ' the data on the current page.
        DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

    End Sub

    ''' <summary>
    ''' Handles a click on a grid row and acts according to the mode held in TxtR1Show.
    ''' </summary>
    Private Sub DGd1_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles DGd1.MouseClick
        ' Exits when there is no current row, for example when the grid is empty.
        If DGd1.CurrentRow Is Nothing Then Exit Sub
        ' These two modes copy the order number (column 0) and the customer order number (column
        ' 1) from the clicked row.
        If TxtR1Show = "ODQTRCD" Or TxtR1Show = "CMBRCRD" Then
            TxtNbr0.Text = DGd1(0, DGd1.CurrentRow.Index).Value
            TxtNbr1.Text = DGd1(1, DGd1.CurrentRow.Index).Value
            ' Only a non-blank order number clears the grid and loads that record through
            ' LodQtRcdSeek. A blank key leaves the grid as it is.
            If Trim(TxtNbr0.Text) <> "" Then
                DGd1.Rows.Clear()
                Call LodQtRcdSeek()
            End If
        ElseIf TxtR1Show = "PKAM" Then
            TxtNbr0.Text = DGd1(0, DGd1.CurrentRow.Index).Value
            If Trim(TxtNbr0.Text) <> "" Then
                DGd1.Rows.Clear()
            End If
        ElseIf TxtR1Show = "PKMEA" Then
            TxtNbr0.Text = DGd1(0, DGd1.CurrentRow.Index).Value
            If Trim(TxtNbr0.Text) <> "" Then
                DGd1.Rows.Clear()
            End If
        End If
    End Sub

End Class
