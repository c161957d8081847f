' Pages through the records of Rs1 fifteen at a time in the grid DGd1, in the order given by its
' current index (FCTY or ITMREC), and lets a click on a row flip a mark on that record. PiItemShow
' lays out the form and seeks to the remembered page start. It then loads each record into
' Txt0–Txt16 through FieldValueAdd and copies those texts into one grid row. The page keys are
' kept in PageBeginItem/PageBgnRec and PageEndItem/PageEndRec, and BeginShow = "Y" makes the next
' call start from the first record. A grid click clears the rows, then MarkOdrChooseItem changes
' the record and calls PiItemShow to redraw.
Imports System.Math
Imports ADOX
Imports ADODB
Imports System.Data.OleDb
Imports Microsoft.Office.Core
Partial Public Class ElleVanOdrp
    Inherits System.Windows.Forms.Form

    Public Sub PiItemShow()
        Dim E As Double, F As Double
        Dim J0 As String(), J1 As String(), J2 As String(), J3 As String(), J4 As String(), J5 As String(), J6 As String(), J7 As String(), J8 As String(), J9 As String(), J10 As String(), J11 As String(), J12 As String(), J13 As String(), J14 As String()
        Call ControlHide()
        ' Vertical sizes are scaled by ScrRate and horizontal ones by ScrRate2; for example, with
        ' ScrRate2 = 1 the form is 9500 wide and sits 50 from the left edge.
        Me.Top = 0 : Me.Left = ScrRate2 * 50 : Me.Height = ScrRate * 7200 : Me.Width = ScrRate2 * 9500
        CmdReturn0.Visible = True : CmdReturn0.Top = ScrRate * 6000 : CmdReturn0.Left = ScrRate2 * 8500 : CmdReturn0.Height = ScrRate * 500 : CmdReturn0.Width = ScrRate2 * 1100
        CmdReturn0.Text = "結束"
        ' E is a Double, but "LblExp" & E still gives "LblExp0" to "LblExp2", because a
        ' whole-number Double turns into text with no decimal part. The three labels stack 300
        ' apart from 6000 down.
        For E = 0 To 2
            Me.Controls("LblExp" & E).Visible = True
            Me.Controls("LblExp" & E).Top = ScrRate * 6000 + ScrRate * 300 * E
            Me.Controls("LblExp" & E).Left = ScrRate2 * 500
            Me.Controls("LblExp" & E).Height = ScrRate * 300
            Me.Controls("LblExp" & E).Width = ScrRate2 * 8500
        Next
        ' The help texts are only set when Para is "ODCHOP"; otherwise the labels keep whatever
        ' text they already held.
        If Para = "ODCHOP" Then
            LblExp0.Text = "1. 你要選那一筆資料, 就將滑鼠移到那筆資料, 點一下 ! 有 * 號表示已被選到 !"
            LblExp1.Text = "2. 如果這些資料都不是你想要改的資料, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束查詢資料, 請點右邊 [結束] 按紐, !!"
        End If
        ' Four buttons sit side by side, each 2400 wide at left = E * 2400 (0, 2400, 4800, 7200),
        ' so together they span 9600.
        For E = 0 To 3
            Me.Controls("Cmd1" & E).Visible = True
            Me.Controls("Cmd1" & E).Top = ScrRate * 700
            Me.Controls("Cmd1" & E).Left = ScrRate2 * 0 + ScrRate2 * E * 2400
            Me.Controls("Cmd1" & E).Height = ScrRate * 500
            Me.Controls("Cmd1" & E).Width = ScrRate2 * 2400
        Next
        Cmd10.Text = "上一頁 " : Cmd11.Text = "下一頁 "
        ' The third and fourth button captions follow the current index, and the fourth names the
        ' other order.
        If Rs1.Index = "FCTY" Then
            Cmd12.Text = "工廠搜尋 " : Cmd13.Text = "改序號順序"
        Else
            Cmd12.Text = "序號搜尋 " : Cmd13.Text = "改工廠順序"
        End If
        ShowColum = 7
        DGd1.Visible = True
        ' The grid starts right below the button row (scaled 700 + 500).
        DGd1.Height = ScrRate * 4050 : DGd1.Width = Me.Width - 20 : DGd1.Top = Cmd10.Top + Cmd10.Height : DGd1.Left = Me.Left + 20
        ' The 17 columns match the 17 text boxes Txt0–Txt16 that are copied into each row; columns
        ' 8 to 16 have empty headers.
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False
        ' The header and each of the 15 rows get Height / 16, so the 16 bands fill the grid. For
        ' example, a height of 4050 gives 253.125, which is stored as 253.
        DGd1.ColumnHeadersHeight = DGd1.Height / 16
        DGd1.Columns(0).Name = "序號"
        DGd1.Columns(1).Name = "客序"
        DGd1.Columns(2).Name = "原廠編號"
        DGd1.Columns(3).Name = "訂貨量"
        DGd1.Columns(4).Name = "工廠"
        DGd1.Columns(5).Name = "採購價"
        DGd1.Columns(6).Name = "選"
        DGd1.Columns(7).Name = "品名"
        DGd1.Columns(8).Name = ""
        DGd1.Columns(9).Name = ""
        DGd1.Columns(10).Name = ""
        DGd1.Columns(11).Name = ""
        DGd1.Columns(12).Name = ""
        DGd1.Columns(13).Name = ""
        DGd1.Columns(14).Name = ""
        DGd1.Columns(15).Name = ""
        DGd1.Columns(16).Name = ""
        ' On the first display the page starts at the first record and its keys are saved.
        ' Clearing BeginShow makes later redraws resume from the saved page start instead.
        If BeginShow = "Y" Then
            Rs1.MoveFirst()
            If Rs1.Index = "FCTY" Then
                PageBeginItem = Rs1.Fields("FCTY").Value
                PageBgnRec = Rs1.Fields("ITMREC").Value
            Else
                PageBeginItem = Rs1.Fields("ITMREC").Value
            End If
            BeginShow = "N"
        Else
            ' The FCTY index has a two-part key (FCTY, ITMREC), so its seek needs both saved
            ' values; the ITMREC index needs only one.
            If Rs1.Index = "FCTY" Then
                Rs1.Seek(New Object() {PageBeginItem, PageBgnRec}, SeekEnum.adSeekFirstEQ)
            Else
                Rs1.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
            End If
            ' If the saved start record can no longer be found, the page falls back to the first
            ' record.
            If Rs1.EOF = False Then
                If Rs1.Index = "FCTY" Then
                    PageBeginItem = Rs1.Fields("FCTY").Value
                    PageBgnRec = Rs1.Fields("ITMREC").Value
                Else
                    PageBeginItem = Rs1.Fields("ITMREC").Value
                End If
            Else
                Rs1.MoveFirst()
                If Rs1.Index = "FCTY" Then
                    PageBeginItem = Rs1.Fields("FCTY").Value
                    PageBgnRec = Rs1.Fields("ITMREC").Value
                Else
                    PageBeginItem = Rs1.Fields("ITMREC").Value
                End If
            End If
        End If
        ' Only the record at the page start is touched here. Null adVarWChar fields become "" and
        ' null fields of any other type become 0, and Update writes the change back.
        For F = 0 To Rs1.Fields.Count - 1
            If IsDBNull(Rs1.Fields(F).Value) Then
                If Rs1.Fields(F).Type = ADODB.DataTypeEnum.adVarWChar Then
                    Rs1.Fields(F).Value = ""
                Else
                    Rs1.Fields(F).Value = 0
                End If
            End If
        Next
        Rs1.Update()
        ' Requery reloads the recordset and loses the current position, which is why the page
        ' start is sought again right after.
        Rs1.Requery()
        If Rs1.Index = "FCTY" Then
            Rs1.Seek(New Object() {PageBeginItem, PageBgnRec}, SeekEnum.adSeekFirstEQ)
        Else
            Rs1.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
        End If
        ' If the seek fails, MovePrevious from EOF lands on the last record, and FieldValueAdd is
        ' called with GG set to "0" instead of "1".
        If Rs1.EOF = False Then
            GG = "1" : Call FieldValueAdd()
        Else
            Rs1.MovePrevious() : GG = "0" : Call FieldValueAdd()
        End If
        ' Each Jn is a snapshot of the 17 text boxes taken right after FieldValueAdd has filled
        ' them from the current record.
        J0 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' Every later row uses the same step: move next, and on EOF step back. Once the records
        ' run out, the remaining rows are all built from the last record with GG = "0". For
        ' example, with 10 records from the page start, J0–J9 come from records 1–10 and J10–J14
        ' repeat record 10.
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1" : Call FieldValueAdd()
        Else
            Rs1.MovePrevious() : GG = "0" : Call FieldValueAdd()
        End If
        J1 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1" : Call FieldValueAdd()
        Else
            Rs1.MovePrevious() : GG = "0" : Call FieldValueAdd()
        End If
        J2 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1" : Call FieldValueAdd()
        Else
            Rs1.MovePrevious() : GG = "0" : Call FieldValueAdd()
        End If
        J3 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1" : Call FieldValueAdd()
        Else
            Rs1.MovePrevious() : GG = "0" : Call FieldValueAdd()
        End If
        J4 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1" : Call FieldValueAdd()
        Else
            Rs1.MovePrevious() : GG = "0" : Call FieldValueAdd()
        End If
        J5 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1" : Call FieldValueAdd()
        Else
            Rs1.MovePrevious() : GG = "0" : Call FieldValueAdd()
        End If
        J6 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1" : Call FieldValueAdd()
        Else
            Rs1.MovePrevious() : GG = "0" : Call FieldValueAdd()
        End If
        J7 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1" : Call FieldValueAdd()
        Else
            Rs1.MovePrevious() : GG = "0" : Call FieldValueAdd()
        End If
        J8 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1" : Call FieldValueAdd()
        Else
            Rs1.MovePrevious() : GG = "0" : Call FieldValueAdd()
        End If
        J9 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1" : Call FieldValueAdd()
        Else
            Rs1.MovePrevious() : GG = "0" : Call FieldValueAdd()
        End If
        J10 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1" : Call FieldValueAdd()
        Else
            Rs1.MovePrevious() : GG = "0" : Call FieldValueAdd()
        End If
        J11 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1" : Call FieldValueAdd()
        Else
            Rs1.MovePrevious() : GG = "0" : Call FieldValueAdd()
        End If
        J12 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1" : Call FieldValueAdd()
        Else
            Rs1.MovePrevious() : GG = "0" : Call FieldValueAdd()
        End If
        J13 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1" : Call FieldValueAdd()
        Else
            Rs1.MovePrevious() : GG = "0" : Call FieldValueAdd()
        End If
        J14 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' This sixteenth step sets the page end. When another record follows the page, PageEndItem
        ' (and PageEndRec under FCTY) take its keys: with 20 records from the start, that is
        ' record 16. Otherwise they take the last record's keys, which is record 10 in the
        ' 10-record case.
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1" : Call FieldValueAdd()
            If Rs1.Index = "FCTY" Then
                PageEndItem = Rs1.Fields("FCTY").Value
                PageEndRec = Rs1.Fields("ITMREC").Value
            Else
                PageEndItem = Rs1.Fields("ITMREC").Value
            End If
        Else
            Rs1.MovePrevious()
            If Rs1.Index = "FCTY" Then
                PageEndItem = Rs1.Fields("FCTY").Value
                PageEndRec = Rs1.Fields("ITMREC").Value
            Else
                PageEndItem = Rs1.Fields("ITMREC").Value
            End If
            GG = "0" : Call FieldValueAdd()
        End If
        ' The rows are appended in the order J0 to J14, and each string array fills columns 0 to
        ' 16 from left to right.
        Dim w As Object() = New Object() {J0, J1, J2, J3, J4, J5, J6, J7, J8, J9, J10, J11, J12, J13, J14} : For Each a As String() In w
            DGd1.Rows.Add(a)
        Next
        ' The fixed indexes 0–14 assume the grid was empty before this call, which the click
        ' handler ensures with Rows.Clear. Otherwise the new rows would follow the old ones, and
        ' these heights would be applied to the old rows.
        Dim row0 As DataGridViewRow = DGd1.Rows(0)
        row0.Height = (DGd1.Height / 16)
        Dim row1 As DataGridViewRow = DGd1.Rows(1)
        row1.Height = (DGd1.Height / 16)
        Dim row2 As DataGridViewRow = DGd1.Rows(2)
        row2.Height = (DGd1.Height / 16)
        Dim row3 As DataGridViewRow = DGd1.Rows(3)
        row3.Height = (DGd1.Height / 16)
        Dim row4 As DataGridViewRow = DGd1.Rows(4)
        row4.Height = (DGd1.Height / 16)
        Dim row5 As DataGridViewRow = DGd1.Rows(5)
        row5.Height = (DGd1.Height / 16)
        Dim row6 As DataGridViewRow = DGd1.Rows(6)
        row6.Height = (DGd1.Height / 16)
        Dim row7 As DataGridViewRow = DGd1.Rows(7)
        row7.Height = (DGd1.Height / 16)
        Dim row8 As DataGridViewRow = DGd1.Rows(8)
        row8.Height = (DGd1.Height / 16)
        Dim row9 As DataGridViewRow = DGd1.Rows(9)
        row9.Height = (DGd1.Height / 16)
        Dim row10 As DataGridViewRow = DGd1.Rows(10)
        row10.Height = (DGd1.Height / 16)
        Dim row11 As DataGridViewRow = DGd1.Rows(11)
        row11.Height = (DGd1.Height / 16)
        Dim row12 As DataGridViewRow = DGd1.Rows(12)
        row12.Height = (DGd1.Height / 16)
        Dim row13 As DataGridViewRow = DGd1.Rows(13)
        row13.Height = (DGd1.Height / 16)
        Dim row14 As DataGridViewRow = DGd1.Rows(14)
        row14.Height = (DGd1.Height / 16)
        ' Columns are widened to fit their contents only after all rows are in, so every cell
        ' counts.
        DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
    End Sub
    ''' <summary>
    ''' Flips field OTRB of the record whose ITMREC equals TxtNbr0.Text: null or blank becomes "*",
    ''' and anything else becomes "". Either way the index goes back to NowIndex and the page is
    ''' redrawn, so a key that is not found simply redraws the page.
    ''' </summary>
    Public Sub MarkOdrChooseItem()
        Rs1.Requery()
        ' Seek looks up by the current Index, so it is switched to ITMREC for a one-value lookup.
        ' NowIndex restores the page order afterwards.
        Rs1.Index = "ITMREC"
        Rs1.Seek(TxtNbr0.Text, SeekEnum.adSeekFirstEQ)
        If Rs1.EOF = False Then
            If IsDBNull(Rs1.Fields("OTRB").Value) OrElse Trim(Rs1.Fields("OTRB").Value) = "" Then
                Rs1.Fields("OTRB").Value = "*"
            Else
                Rs1.Fields("OTRB").Value = ""
            End If
            ' Requery after Update makes the redraw read the stored value.
            Rs1.Update()
            Rs1.Requery()
            Rs1.Index = NowIndex
            Call PiItemShow()
        Else
            Rs1.Index = NowIndex
            Call PiItemShow()
        End If
    End Sub
    ''' <summary>
    ''' Sets up key entry for a search. The prompt and input box are only shown when
    ''' ExpTableStru.PRTFORM is "CHOITEM"; otherwise LblExp5 is hidden and LblNbr1 is shown with no
    ''' new text.
    ''' </summary>
    Public Sub LodrQtItmrecSeek()
        LblExp5.Visible = False : LblNbr1.Visible = True
        ' The label spans 0–6500 and the input box starts at 6500, so the prompt and the box share
        ' one line at height 300.
        LblNbr1.AutoSize = True : LblNbr1.RightToLeft = System.Windows.Forms.RightToLeft.Yes : LblNbr1.Top = ScrRate * 300 : LblNbr1.Left = ScrRate2 * 0 : LblNbr1.Height = ScrRate * 300 : LblNbr1.Width = ScrRate2 * 6500
        If ExpTableStru.PRTFORM = "CHOITEM" Then
            If Rs1.Index = "FCTY" Then
                LblNbr1.Text = "請輸入工廠代碼後, 按 ENTER 鍵 !  "
            Else
                LblNbr1.Text = "請輸入訂單序號後, 按 ENTER 鍵 !  "
            End If
            TxtNbr5.Visible = True : TxtNbr5.Top = ScrRate * 300 : TxtNbr5.Left = ScrRate2 * 6500 : TxtNbr5.Height = ScrRate * 300 : TxtNbr5.Width = ScrRate2 * 2000 : TxtNbr5.Text = ""
            ' The allowed key length follows the index: 8 characters under FCTY and 5 under
            ' ITMREC.
            If Rs1.Index = "FCTY" Then
                TxtNbr5.MaxLength = 8
            Else
                TxtNbr5.MaxLength = 5
            End If
            ' Focus places the cursor in the box so the key can be typed right away.
            TxtNbr5.Focus()
        End If
    End Sub
    ''' <summary>
    ''' The action depends on TxtR1Show, and the key is the column 0 value of the clicked row. The
    ''' rows are cleared before the call because PiItemShow appends its 15 rows to whatever the grid
    ''' still holds.
    ''' </summary>
    Private Sub DGd1_MouseClick1(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DGd1.MouseClick
        If TxtR1Show = "ODQTRCD" Then
            TxtNbr0.Text = DGd1.Item(0, DGd1.CurrentRow.Index).Value
            ' A blank key leaves the grid and the records as they are.
            If Trim(TxtNbr0.Text) <> "" Then
                DGd1.Rows.Clear()
                Call PiQtRcdSeek()
            End If
        ElseIf TxtR1Show = "ODITEM" Then
            TxtNbr0.Text = DGd1.Item(0, DGd1.CurrentRow.Index).Value
            If Trim(TxtNbr0.Text) <> "" Then
                DGd1.Rows.Clear()
                Call MarkOdrChooseItem()
            End If
        End If
    End Sub
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

    End Sub

End Class
