' Fills the form's grid with one page of fifteen records from the Rs1 recordset, ordered by its
' SASONBR index, and lays out the buttons and help labels for the mode held in
' QuareTecMdl01.Para2. Positions and sizes are base measurements multiplied by ScrRate for
' vertical values and ScrRate2 for horizontal ones. Each row is built by positioning Rs1, setting
' GG, calling FieldValueAdd and copying the seventeen text boxes Txt0 to Txt16 into an array. The
' key of the page's first record stays in PageBeginItem between calls, and the key of its last
' record goes to PageEndItem.
Partial Public Class ExpCsFaListNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Expects Rs1 to be open and, on calls after the first, indexed so that Seek can find
    ''' PageBeginItem by SASONBR; an empty recordset leaves the grid laid out but with no rows.
    ''' </summary>
    Public Sub SasoItemShow()
        Dim I As Integer
        ControlHide()
        ' Clearing first keeps repeated calls from stacking a new page under the old one, while
        ' the column setup below is redone on every call.
        DGd1.Rows.Clear()
        If QuareTecMdl01.Para2 = "AM" Or QuareTecMdl01.Para2 = "CK" Or QuareTecMdl01.Para2 = "DL" Or QuareTecMdl01.Para2 = "CP" Or QuareTecMdl01.Para2 = "PR" Then
            ' The end button shows in all five modes; with ScrRate and ScrRate2 both 0.1 it sits
            ' 580 down and 850 right of the form's Left value, 110 wide and 50 tall.
            CmdReturn0.Visible = True : CmdReturn0.Top = QuareTecMdl01.ScrRate * 5800 : CmdReturn0.Left = Me.Left + QuareTecMdl01.ScrRate2 * 8500 : CmdReturn0.Height = QuareTecMdl01.ScrRate * 500 : CmdReturn0.Width = QuareTecMdl01.ScrRate2 * 1100 : CmdReturn0.Text = "結束"
        End If
        If QuareTecMdl01.Para2 = "PR" Then
            ' Only print mode adds the print button, placed just below the end button: with
            ' ScrRate 0.1 the end button spans 580 to 630 and this one starts at 640.
            CmdPrtA.Visible = True : CmdPrtA.Top = QuareTecMdl01.ScrRate * 6400 : CmdPrtA.Left = Me.Left + QuareTecMdl01.ScrRate2 * 7600 : CmdPrtA.Height = QuareTecMdl01.ScrRate * 500 : CmdPrtA.Width = QuareTecMdl01.ScrRate2 * 2000 : CmdPrtA.Text = "選好後點此印表"
        End If
        For I = 0 To 2
            ' The three help labels are stacked with no gap, each 300 units tall and 300 apart;
            ' with ScrRate 0.1 their tops are 600, 630 and 660.
            Me.Controls("LblExp" & I).Visible = True : Me.Controls("LblExp" & I).Top = QuareTecMdl01.ScrRate * 6000 + QuareTecMdl01.ScrRate * 300 * I : Me.Controls("LblExp" & I).Left = Me.Left + QuareTecMdl01.ScrRate2 * 500 : Me.Controls("LblExp" & I).Height = QuareTecMdl01.ScrRate * 300 : Me.Controls("LblExp" & I).Width = QuareTecMdl01.ScrRate2 * 8500
        Next
        ' The help text tells the user to click the row to change, use the buttons above to look
        ' further, and press the end button to stop; the next lines give the same three steps for
        ' delete, print and copy modes.
        If QuareTecMdl01.Para2 = "AM" Or QuareTecMdl01.Para2 = "CK" Then LblExp0.Text = "1. 你要修改那一筆, 就將滑鼠移到那筆資料, 點一下 !!!!" : LblExp1.Text = "2. 如果這些資料都不是你想要改的資料, 可點選上面的按紐去找 !!!!" : LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        If QuareTecMdl01.Para2 = "DL" Then LblExp0.Text = "1. 你要刪除那一筆, 就將滑鼠移到那筆資料, 點一下 !!!!" : LblExp1.Text = "2. 如果這些資料都不是你想要刪的資料, 可點選上面的按紐去找 !!!!" : LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        ' In print mode the third line points to the print button instead of the end button.
        If QuareTecMdl01.Para2 = "PR" Then LblExp0.Text = "1. 你要印那一筆, 就將滑鼠移到那筆資料, 點一下 !!!!" : LblExp1.Text = "2. 如果這些資料都不是你想要印的資料, 可點選上面的按紐去找 !!!!" : LblExp2.Text = "3. 如要列印資料, 請點右邊 [印表] 按紐, !!"
        If QuareTecMdl01.Para2 = "CP" Or QuareTecMdl01.Para2 = "CP" Then LblExp0.Text = "1. 你要用那一筆來複製, 就將滑鼠移到那筆資料, 點一下 !!!!" : LblExp1.Text = "2. 如果這些資料都不是你想要的資料, 可點選上面的按紐去找 !!!!" : LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        For I = 0 To 2
            ' The buttons sit side by side with no gap. With ScrRate2 0.1 they start 0, 320 and
            ' 640 from the form's left edge, each 320 wide. The grid is placed under Cmd10
            ' afterwards, so this loop must run first.
            Me.Controls("Cmd1" & I).Visible = True : Me.Controls("Cmd1" & I).Top = QuareTecMdl01.ScrRate * 700 : Me.Controls("Cmd1" & I).Left = QuareTecMdl01.ScrRate2 * 0 + QuareTecMdl01.ScrRate2 * I * 3200 : Me.Controls("Cmd1" & I).Height = QuareTecMdl01.ScrRate * 500 : Me.Controls("Cmd1" & I).Width = QuareTecMdl01.ScrRate2 * 3200
        Next
        ' The navigation buttons show their PageUp, PageDown and F2 shortcuts, for the previous
        ' page, the next page and a search by SASO number.
        Cmd10.Text = "上一頁[PageUp]" : Cmd11.Text = "下一頁[PageDown]" : Cmd12.Text = "輸某一SASO編號搜尋[F2]"
        ' The grid spans the form width less a margin of 20 and starts at Cmd10's bottom edge;
        ' with ScrRate 0.1 it is 405 tall, a height the row sizing below divides by fifteen.
        DGd1.Visible = True : DGd1.Height = QuareTecMdl01.ScrRate * 4050 : DGd1.Width = Me.Width - 20 : DGd1.Top = Cmd10.Top + Cmd10.Height : DGd1.Left = 20
        ' Seventeen columns match the seventeen text boxes copied into each row array; only the
        ' first four get headers (SASO number, factory code, SASO item name, serial number), and
        ' the rest stay blank.
        DGd1.ColumnCount = 17 : DGd1.ColumnHeadersVisible = True : DGd1.AllowUserToAddRows = False : DGd1.AllowUserToDeleteRows = False : DGd1.Columns(0).Name = "SASO編號" : DGd1.Columns(1).Name = "工廠代碼" : DGd1.Columns(2).Name = "SASO品名" : DGd1.Columns(3).Name = "序號"
        DGd1.Columns(4).Name = "" : DGd1.Columns(5).Name = "" : DGd1.Columns(6).Name = "" : DGd1.Columns(7).Name = "" : DGd1.Columns(8).Name = "" : DGd1.Columns(9).Name = "" : DGd1.Columns(10).Name = "" : DGd1.Columns(11).Name = "" : DGd1.Columns(12).Name = "" : DGd1.Columns(13).Name = "" : DGd1.Columns(14).Name = "" : DGd1.Columns(15).Name = "" : DGd1.Columns(16).Name = ""
        CC = 1
        ' After the last record is deleted there is no row left to show.
        If Rs1.RecordCount = 0 Then Exit Sub
        If BeginShow = "Y" Then
            ' BeginShow "Y" starts at the first record once, and later calls resume at
            ' PageBeginItem.
            Rs1.MoveFirst() : PageBeginItem = Rs1.Fields("SASONBR").Value : BeginShow = "N"
        Else
            ' If the saved start key is no longer found, Seek leaves Rs1 at EOF and the page
            ' restarts from the first record, with PageBeginItem updated to match.
            Rs1.Seek(PageBeginItem) : If Not Rs1.EOF Then PageBeginItem = Rs1.Fields("SASONBR").Value Else Rs1.MoveFirst() : PageBeginItem = Rs1.Fields("SASONBR").Value
        End If
        ' Every null field of the record now under the cursor is written back as an empty string
        ' for adVarWChar columns and as zero for any other type, with Update after each one; no
        ' other record is touched here.
        For I = 0 To Rs1.Fields.Count - 1
            If IsDBNull(Rs1.Fields(I).Value) Then
                If Rs1.Fields(I).Type = ADODB.DataTypeEnum.adVarWChar Then
                    Rs1.Fields(I).Value = ""
                Else
                    Rs1.Fields(I).Value = 0
                End If
                Rs1.Update()
            End If
        Next
        ' Requery reloads Rs1 and resets its position, so PageBeginItem is sought again after the
        ' index is set to SASONBR. GG is "1" when a real record is current and "0" when Seek ran
        ' past the end and MovePrevious stepped back.
        Rs1.Requery() : Rs1.Index = "SASONBR" : Rs1.Seek(PageBeginItem) : If Not Rs1.EOF Then GG = "1" : FieldValueAdd() Else Rs1.MovePrevious() : GG = "0" : FieldValueAdd()
        ' Each array snapshots Txt0 to Txt16 as they stand right after FieldValueAdd, in the
        ' grid's column order, so x0 becomes the page's first row.
        Dim x0() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' Once MoveNext reaches EOF, MovePrevious returns to the last record and GG becomes "0";
        ' each later MoveNext hits EOF again, so with three records left x0 to x2 use GG "1" and
        ' x3 to x14 all take the "0" branch on that third record.
        Rs1.MoveNext() : If Not Rs1.EOF Then GG = "1" : FieldValueAdd() Else Rs1.MovePrevious() : GG = "0" : FieldValueAdd()
        Dim x1() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext() : If Not Rs1.EOF Then GG = "1" : FieldValueAdd() Else Rs1.MovePrevious() : GG = "0" : FieldValueAdd()
        Dim x2() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext() : If Not Rs1.EOF Then GG = "1" : FieldValueAdd() Else Rs1.MovePrevious() : GG = "0" : FieldValueAdd()
        Dim x3() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext() : If Not Rs1.EOF Then GG = "1" : FieldValueAdd() Else Rs1.MovePrevious() : GG = "0" : FieldValueAdd()
        Dim x4() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext() : If Not Rs1.EOF Then GG = "1" : FieldValueAdd() Else Rs1.MovePrevious() : GG = "0" : FieldValueAdd()
        Dim x5() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext() : If Not Rs1.EOF Then GG = "1" : FieldValueAdd() Else Rs1.MovePrevious() : GG = "0" : FieldValueAdd()
        Dim x6() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext() : If Not Rs1.EOF Then GG = "1" : FieldValueAdd() Else Rs1.MovePrevious() : GG = "0" : FieldValueAdd()
        Dim x7() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext() : If Not Rs1.EOF Then GG = "1" : FieldValueAdd() Else Rs1.MovePrevious() : GG = "0" : FieldValueAdd()
        Dim x8() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext() : If Not Rs1.EOF Then GG = "1" : FieldValueAdd() Else Rs1.MovePrevious() : GG = "0" : FieldValueAdd()
        Dim x9() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext() : If Not Rs1.EOF Then GG = "1" : FieldValueAdd() Else Rs1.MovePrevious() : GG = "0" : FieldValueAdd()
        Dim x10() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext() : If Not Rs1.EOF Then GG = "1" : FieldValueAdd() Else Rs1.MovePrevious() : GG = "0" : FieldValueAdd()
        Dim x11() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext() : If Not Rs1.EOF Then GG = "1" : FieldValueAdd() Else Rs1.MovePrevious() : GG = "0" : FieldValueAdd()
        Dim x12() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext() : If Not Rs1.EOF Then GG = "1" : FieldValueAdd() Else Rs1.MovePrevious() : GG = "0" : FieldValueAdd()
        Dim x13() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext() : If Not Rs1.EOF Then GG = "1" : FieldValueAdd() Else Rs1.MovePrevious() : GG = "0" : FieldValueAdd()
        Dim x14() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' The fifteenth step also saves its SASONBR in PageEndItem, which is the last record's key
        ' when the page runs past the end.
        Rs1.MoveNext() : If Not Rs1.EOF Then GG = "1" : FieldValueAdd() : PageEndItem = Rs1.Fields("SASONBR").Value Else Rs1.MovePrevious() : PageEndItem = Rs1.Fields("SASONBR").Value : GG = "0" : FieldValueAdd()
        ' Fifteen rows are added whatever the record count, which the fixed row indexes 0 to 14
        ' below rely on.
        For Each Itm As String() In {x0, x1, x2, x3, x4, x5, x6, x7, x8, x9, x10, x11, x12, x13, x14}
            DGd1.Rows.Add(Itm)
        Next
        ' Each row gets a fifteenth of the grid height so the page fills the grid exactly; with a
        ' height of 405, each row is 27.
        Dim Row0 As DataGridViewRow = DGd1.Rows(0) : Row0.Height = DGd1.Height / 15
        Dim Row1 As DataGridViewRow = DGd1.Rows(1) : Row1.Height = DGd1.Height / 15
        Dim Row2 As DataGridViewRow = DGd1.Rows(2) : Row2.Height = DGd1.Height / 15
        Dim Row3 As DataGridViewRow = DGd1.Rows(3) : Row3.Height = DGd1.Height / 15
        Dim Row4 As DataGridViewRow = DGd1.Rows(4) : Row4.Height = DGd1.Height / 15
        Dim Row5 As DataGridViewRow = DGd1.Rows(5) : Row5.Height = DGd1.Height / 15
        Dim Row6 As DataGridViewRow = DGd1.Rows(6) : Row6.Height = DGd1.Height / 15
        Dim Row7 As DataGridViewRow = DGd1.Rows(7) : Row7.Height = DGd1.Height / 15
        Dim Row8 As DataGridViewRow = DGd1.Rows(8) : Row8.Height = DGd1.Height / 15
        Dim Row9 As DataGridViewRow = DGd1.Rows(9) : Row9.Height = DGd1.Height / 15
        Dim Row10 As DataGridViewRow = DGd1.Rows(10) : Row10.Height = DGd1.Height / 15
        Dim Row11 As DataGridViewRow = DGd1.Rows(11) : Row11.Height = DGd1.Height / 15
        Dim Row12 As DataGridViewRow = DGd1.Rows(12) : Row12.Height = DGd1.Height / 15
        Dim Row13 As DataGridViewRow = DGd1.Rows(13) : Row13.Height = DGd1.Height / 15
        Dim Row14 As DataGridViewRow = DGd1.Rows(14) : Row14.Height = DGd1.Height / 15
        ' Columns are sized to fit both header and cell contents, so the blank-headed columns take
        ' only their data's width.
        DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
    End Sub

End Class
