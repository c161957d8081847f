' Shows one page of up to fifteen records from the recordset Rs2 in the grid DGd1 and lets a click
' pick one of them. PiQtRcdShow lays out the form, buttons and instruction labels, then positions
' Rs2 on the PINUMBER kept in PageBeginItem. For each of the fifteen rows it calls FieldValueAdd
' and copies the seventeen Txt boxes into a string array that becomes one grid row, and it keeps
' the last shown PINUMBER in PageEndItem. DGd1_MouseClick copies the clicked row's first cell into
' TxtNbr0 and, depending on TxtR1Show, clears the grid and may load that record through
' LodQtRcdSeek.
Imports ADODB
Partial Public Class ExpAcnt1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Seventeen boxes, one per grid column. Their Text values are read after every FieldValueAdd
    ''' call, and the order Txt0 to Txt16 is the column order of each grid row.
    ''' </summary>
    Dim Txt0 As TextBox
    Dim Txt1 As TextBox
    Dim Txt2 As TextBox
    Dim Txt3 As TextBox
    Dim Txt4 As TextBox
    Dim Txt5 As TextBox
    Dim Txt6 As TextBox
    Dim Txt7 As TextBox
    Dim Txt8 As TextBox
    Dim Txt9 As TextBox
    Dim Txt10 As TextBox
    Dim Txt11 As TextBox
    Dim Txt12 As TextBox
    Dim Txt13 As TextBox
    Dim Txt14 As TextBox
    Dim Txt15 As TextBox
    Dim Txt16 As TextBox

    ''' <summary>
    ''' Holds the PINUMBER of the record shown on the fifteenth row, or of the last record when the
    ''' recordset ends earlier. Only PiQtRcdShow sets it.
    ''' </summary>
    Dim PageEndItem As String

    ''' <summary>
    ''' Fills DGd1 with fifteen rows starting at PageBeginItem. ControlHide runs first, and the grid
    ''' is cleared so rows from an earlier page are not kept. Vertical sizes scale by ScrRate and
    ''' horizontal ones by ScrRate2, so with both at 1 the form is 9600 wide by 7200 high.
    ''' </summary>
    Public Sub PiQtRcdShow()
        ControlHide()
        DGd1.Rows.Clear()
        Me.Top = 0
        Me.Left = (ScrRate2 * 50)
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600

        CmdReturn0.Visible = True
        CmdReturn0.Top = ScrRate * 6000
        CmdReturn0.Left = ScrRate2 * 8500
        CmdReturn0.Height = ScrRate * 500
        CmdReturn0.Width = ScrRate2 * 1100
        CmdReturn0.Text = "結束"

        ' Stacks the three instruction labels 300 units apart below the grid. With ScrRate = 1
        ' their tops are 6000, 6300 and 6600, and the first is level with the [結束] button.
        For ll = 0 To 2
            Me.Controls.Item("LblExp" & ll).Visible = True
            Me.Controls.Item("LblExp" & ll).Top = ScrRate * 6000 + (ScrRate * 300 * ll)
            Me.Controls.Item("LblExp" & ll).Left = ScrRate2 * 500
            Me.Controls.Item("LblExp" & ll).Height = ScrRate * 300
            Me.Controls.Item("LblExp" & ll).Width = ScrRate2 * 8500
        Next

        ' Only the Para values PKAD and PKAM set the instruction texts. Any other value leaves
        ' whatever text the labels held before.
        If Para = "PKAD" Then
            LblExp0.Text = "1. 你要添加那一份裝箱單資料, 就將滑鼠移到那筆 P/I, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要改的裝箱單, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If
        If Para = "PKAM" Then
            LblExp0.Text = "1. 你要修改那一份裝箱單, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要改的裝箱單, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If

        ' Places Cmd10, Cmd11 and Cmd12 side by side with left = kk * 3200. With ScrRate2 = 1 they
        ' start at 0, 3200 and 6400 and together fill the 9600-wide form.
        For kk = 0 To 2
            Me.Controls.Item("Cmd1" & kk).Visible = True
            Me.Controls.Item("Cmd1" & kk).Top = ScrRate * 700
            Me.Controls.Item("Cmd1" & kk).Left = ScrRate2 * 0 + (ScrRate2 * kk * 3200)
            Me.Controls.Item("Cmd1" & kk).Height = ScrRate * 500
            Me.Controls.Item("Cmd1" & kk).Width = ScrRate2 * 3200
        Next

        Cmd10.Text = "上一頁 "
        Cmd11.Text = "下一頁 "
        Cmd12.Text = "輸某一訂單編號搜尋 "

        '-----GD1
        DGd1.Visible = True
        DGd1.Height = ScrRate * 4050
        DGd1.Width = Me.Width - 20
        ' The grid begins right under the button row. With ScrRate = 1 that is 700 + 500 = 1200.
        DGd1.Top = Cmd10.Top + Cmd10.Height
        DGd1.Left = Me.Left + 20
        ' Seventeen columns match the seventeen Txt values per row. Columns 0 to 13 are named
        ' here, and column 0 is the one the click handler reads.
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False
        ' The header and each of the fifteen rows get one sixteenth of the grid height, so
        ' together they fill it. With ScrRate = 1 that is 4050 / 16 = 253.125, stored as 253.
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

        ' On the first show the page starts at the first record, and BeginShow is set to "N" so
        ' later calls reuse PageBeginItem. Otherwise PageBeginItem is looked up, and if no record
        ' has it, it is replaced by the first record's PINUMBER.
        If BeginShow = "Y" Then
            Rs2.MoveFirst()
            PageBeginItem = Rs2.Fields("PINUMBER").Value
            BeginShow = "N"
        Else
            Rs2.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
            If Rs2.EOF = False Then
                PageBeginItem = Rs2.Fields("PINUMBER").Value
            Else
                Rs2.MoveFirst()
                PageBeginItem = Rs2.Fields("PINUMBER").Value
            End If
        End If
        ' After Requery the PINUMBER index is set and the page start is sought again, because Seek
        ' matches on the current index.
        Rs2.Requery()
        Rs2.Index = "PINUMBER"
        Rs2.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
        ' GG tells FieldValueAdd whether the cursor sits on a newly reached record ("1") or was
        ' stepped back onto the last one ("0"). If the seek finds nothing, the cursor is moved
        ' back from EOF so the first row still comes from a record.
        If Rs2.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If


        '-----------------------------------reader End first Item 
        Dim V1 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' Each following block advances one record. At EOF it steps back, so once the recordset
        ' runs out, every remaining row is filled from the last record with GG = "0". For example,
        ' with three records left from the page start, rows 4 to 15 all repeat the third one.
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        '-----------------------------------reader End second Item 
        Dim V2 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If

        '-----------------------------------reader End third Item 
        Dim V3 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If

        '-----------------------------------reader End fourth Item 
        Dim V4 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If

        '-----------------------------------reader End fifth Item 
        Dim V5 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If

        '-----------------------------------reader End sixth Item 
        Dim V6 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If

        '-----------------------------------reader End seventh Item 
        Dim V7 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        '-----------------------------------reader End eighth Item 
        Dim V8 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        '-----------------------------------reader End ninth Item 
        Dim V9 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If

        '-----------------------------------reader End tenth Item 
        Dim V10 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If

        '-----------------------------------reader End eleventh Item 
        Dim V11 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If

        '-----------------------------------reader End twelfth Item 
        Dim V12 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If

        '-----------------------------------reader End thirteenth Item 
        Dim V13 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If

        '-----------------------------------reader End fourteenth Item 
        Dim V14 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
            ' The fifteenth read also saves its PINUMBER in PageEndItem.
            PageEndItem = Rs2.Fields("PINUMBER").Value
        Else
            Rs2.MovePrevious()
            ' In the EOF branch the number is taken after stepping back, so it is the last
            ' record's PINUMBER.
            PageEndItem = Rs2.Fields("PINUMBER").Value
            GG = "0"
            Call FieldValueAdd()
        End If

        '-----------------------------------reader End fifteenth Item 
        Dim V15 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        ' Each V array is one row snapshot, so the grid always gets exactly fifteen rows. The
        ' fixed row indices below rely on that count.
        Dim VI As Object() = {V1, V2, V3, V4, V5, V6, V7, V8, V9, V10, V11, V12, V13, V14, V15}

        For Each I As String() In VI
            ' The string array is passed as the row's cell values, with element i going to column
            ' i.
            DGd1.Rows.Add(I)
        Next

        ' Rows 0 to 14 exist because fifteen rows were just added. Each gets the same sixteenth of
        ' the grid height as the header.
        DGd1.Rows.Item(0).Height = DGd1.Height / 16
        DGd1.Rows.Item(1).Height = DGd1.Height / 16
        DGd1.Rows.Item(2).Height = DGd1.Height / 16
        DGd1.Rows.Item(3).Height = DGd1.Height / 16
        DGd1.Rows.Item(4).Height = DGd1.Height / 16
        DGd1.Rows.Item(5).Height = DGd1.Height / 16
        DGd1.Rows.Item(6).Height = DGd1.Height / 16
        DGd1.Rows.Item(7).Height = DGd1.Height / 16
        DGd1.Rows.Item(8).Height = DGd1.Height / 16
        DGd1.Rows.Item(9).Height = DGd1.Height / 16
        DGd1.Rows.Item(10).Height = DGd1.Height / 16
        DGd1.Rows.Item(11).Height = DGd1.Height / 16
        DGd1.Rows.Item(12).Height = DGd1.Height / 16
        DGd1.Rows.Item(13).Height = DGd1.Height / 16
        DGd1.Rows.Item(14).Height = DGd1.Height / 16

        ' Column widths are fitted after the rows exist, so they cover both the header text and
        ' the cell text.
        DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
    End Sub

    ''' <summary>
    ''' Acts on the row that holds focus after the click. The branch is chosen by TxtR1Show, not by
    ''' Para, and any other value does nothing.
    ''' </summary>
    Private Sub DGd1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DGd1.MouseClick
        ' No current row, for example when the grid is empty, means there is nothing to pick.
        If DGd1.CurrentRow Is Nothing Then Exit Sub
        If TxtR1Show = "ODQTRCD" Then
            ' Column 0 holds the order number. A blank value leaves the grid as it is.
            TxtNbr0.Text = DGd1(0, DGd1.CurrentRow.Index).Value
            If Trim(TxtNbr0.Text) <> "" Then
                DGd1.Rows.Clear()
                ' The page rows are removed before LodQtRcdSeek runs with the number now in
                ' TxtNbr0.
                Call LodQtRcdSeek()
            End If
        ElseIf TxtR1Show = "PKAM" Then
            ' For PKAM and PKMEA the number is only copied into TxtNbr0 and the grid emptied; no
            ' load starts from this handler.
            TxtNbr0.Text = DGd1(0, DGd1.CurrentRow.Index).Value
            If Trim(TxtNbr0.Text) <> "" Then
                DGd1.Rows.Clear()
                Exit Sub
            End If
        ElseIf TxtR1Show = "PKMEA" Then
            TxtNbr0.Text = DGd1(0, DGd1.CurrentRow.Index).Value
            If Trim(TxtNbr0.Text) <> "" Then
                DGd1.Rows.Clear()
                Exit Sub
            End If
        End If


    End Sub

End Class
