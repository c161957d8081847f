' Shows one page of up to fifteen records from the RsOdst recordset in the DGd1 grid, with four
' buttons above it and a price entry box below it. The first record of the page is kept between
' calls in StatuPageBeginItem (its IndexField key) and StatuBeginRecNo (its ITMREC). On the first
' call, when BeginShow is "Y", the page starts at the first record. On later calls the page start
' is found again by seeking the key and walking forward to the saved ITMREC. Each grid row is
' built by moving the cursor, calling FieldValueAdd and then copying Txt0 to Txt16 into a string
' array, so those text boxes carry every value from the record to the grid. After the fifteenth
' row, the last record shown is saved in StatuPageEndItem and StatuEndRecNo.
Partial Public Class ExpPiQtStm2
    Inherits System.Windows.Forms.Form

    Public Sub LOdStatuItemShow()
        Dim n As Double

        '-----------------------------------------------------------------------------------------
        ControlHide()
        '==========================================================================================
        DGd1.Rows.Clear()
        TxtR1Show = "ODSTATU"
        '----------------------------------------------------------------------
        For ii = 0 To 3
            ' Cmd10 to Cmd13 are found by name ("Cmd1" & ii), so renaming them breaks this loop.
            ' They sit side by side, each 2400 units wide scaled by ScrRate2; for ii = 2, Left is
            ' ScrRate2 * 4800.
            Me.Controls("Cmd1" & ii).Visible = True
            Me.Controls("Cmd1" & ii).Top = ScrRate * 0
            Me.Controls("Cmd1" & ii).Left = ScrRate2 * 0 + ScrRate2 * ii * 2400
            Me.Controls("Cmd1" & ii).Height = ScrRate * 400
            Me.Controls("Cmd1" & ii).Width = ScrRate2 * 2400
        Next
        ' The captions are previous page, next page, back to the quote screen, and sort with the
        ' current NowIndex shown in brackets.
        Cmd10.Text = "上一頁 PageUp"
        Cmd11.Text = "下一頁 PageDown"
        Cmd12.Text = "回報價畫面"
        ' The NowIndex shown here is read only when this method runs, so the caption changes only
        ' when the page is drawn again.
        Cmd13.Text = "排序[" & NowIndex & "]"
        DGd1.Visible = True
        DGd1.Height = ScrRate * 4050
        DGd1.Width = Me.Width - 20
        DGd1.Top = Cmd10.Top + Cmd10.Height
        DGd1.Left = 20
        ' The 17 columns match the 17 Txt values in each row array. Only the first 13 columns are
        ' given names here.
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False
        ' The header and each of the 15 rows get one sixteenth of the grid height, so together
        ' they fill it. With ScrRate 1 the grid is 4050 high, and 4050 / 16 = 253.125 is stored as
        ' 253.
        DGd1.ColumnHeadersHeight = DGd1.Height / 16
        DGd1.Columns(0).Name = "公司編號"
        DGd1.Columns(1).Name = "原廠編號"
        DGd1.Columns(2).Name = "報單號"
        DGd1.Columns(3).Name = "筆號"
        DGd1.Columns(4).Name = "報價日"
        DGd1.Columns(5).Name = "數量"
        DGd1.Columns(6).Name = "單價"
        DGd1.Columns(7).Name = "客戶"
        DGd1.Columns(8).Name = "匯率"
        DGd1.Columns(9).Name = "國家"
        DGd1.Columns(10).Name = "工廠"
        DGd1.Columns(11).Name = "成本"
        DGd1.Columns(12).Name = "品名"

        '-----------------------------------------------------------------------
        If BeginShow = "Y" Then
            ' On the first call the page begins at the first record, and BeginShow is set to "N"
            ' so later calls reposition from the saved start instead.
            RsOdst.MoveFirst()
            StatuPageBeginItem = RsOdst(IndexField).Value
            StatuBeginRecNo = RsOdst("ITMREC").Value
            BeginShow = "N"
        Else
            ' Seek positions on the saved key. Several records can share one key, so the landing
            ' record is then checked against the saved ITMREC.
            RsOdst.Seek(StatuPageBeginItem)
            If RsOdst.EOF = False Then
                ' The walk runs only when the landing record is not the saved one. It moves
                ' forward over records with the same key until their ITMREC matches.
                If RsOdst("ITMREC").Value <> StatuBeginRecNo Then
                    YBY = True
                    Do While YBY
                        If RsOdst("ITMREC").Value = StatuBeginRecNo And RsOdst(IndexField).Value = StatuPageBeginItem Then
                            StatuBeginRecNo = RsOdst("ITMREC").Value
                            YBY = False
                            Exit Do
                        Else
                            ' The walk stops as soon as the key changes. If no record with that
                            ' key has the saved ITMREC, the page starts at the first record past
                            ' that group of keys.
                            If RsOdst(IndexField).Value <> StatuPageBeginItem Then
                                YBY = False
                                Exit Do
                            End If
                        End If
                        RsOdst.MoveNext()
                    Loop
                End If
            Else
                ' When the seek finds nothing, the page falls back to the first record, and the
                ' saved start is reset to that record.
                RsOdst.MoveFirst()
                StatuPageBeginItem = RsOdst(IndexField).Value
                StatuBeginRecNo = RsOdst("ITMREC").Value
            End If
        End If
        '=====================================================================================
        For n = 0 To RsOdst.Fields.Count - 1
            ' Null fields in the record at the cursor are replaced: adVarWChar fields get an empty
            ' string and all other types get 0. Each change is written back to the recordset with
            ' Update. Only the first record of the page passes through this loop.
            If IsDBNull(RsOdst.Fields(n).Value) Then
                If RsOdst.Fields(n).Type = ADODB.DataTypeEnum.adVarWChar Then
                    RsOdst.Fields(n).Value = ""
                Else
                    RsOdst.Fields(n).Value = 0
                End If
                RsOdst.Update()
            End If
        Next n
        '======================================================================================
        If RsOdst.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            RsOdst.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        ' The Txt texts are copied right after FieldValueAdd. The next FieldValueAdd call changes
        ' them, so each row needs its own array.
        Dim f() As String = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        ' Rows 2 to 15 repeat the same step. Once the cursor passes the last record, each later
        ' MoveNext hits the end again and MovePrevious goes back to the last record. For example,
        ' if only 3 records follow the page start, rows 4 to 15 are all taken with the cursor on
        ' the last record and GG "0".
        RsOdst.MoveNext()
        If RsOdst.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            RsOdst.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim g() As String = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        RsOdst.MoveNext()
        If RsOdst.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            RsOdst.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim i() As String = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        RsOdst.MoveNext()
        If RsOdst.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            RsOdst.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim o() As String = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        RsOdst.MoveNext()
        If RsOdst.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            RsOdst.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim s() As String = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        RsOdst.MoveNext()
        If RsOdst.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            RsOdst.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim x() As String = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        RsOdst.MoveNext()
        If RsOdst.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            RsOdst.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim y() As String = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        RsOdst.MoveNext()
        If RsOdst.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            RsOdst.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim as1() As String = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        RsOdst.MoveNext()
        If RsOdst.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            RsOdst.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim by1() As String = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        RsOdst.MoveNext()
        If RsOdst.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            RsOdst.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim de11() As String = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        RsOdst.MoveNext()
        If RsOdst.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            RsOdst.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim df11() As String = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        RsOdst.MoveNext()
        If RsOdst.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            RsOdst.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim dg11() As String = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        RsOdst.MoveNext()
        If RsOdst.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            RsOdst.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim dh11() As String = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        RsOdst.MoveNext()
        If RsOdst.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            RsOdst.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim di11() As String = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        RsOdst.MoveNext()
        If RsOdst.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            RsOdst.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim dj11() As String = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        ' The extra MoveNext checks whether any record follows row 15. FieldValueAdd is called
        ' again here, but its Txt output is not added to the grid.
        RsOdst.MoveNext()
        If RsOdst.EOF = True Then
            RsOdst.MovePrevious()
            GG = "0"
            FieldValueAdd()
            ' At the end of the data, the page end is saved as the last record, and the cursor is
            ' then moved back past the end.
            StatuPageEndItem = RsOdst(IndexField).Value
            StatuEndRecNo = RsOdst("ITMREC").Value
            RsOdst.MoveNext()
        Else
            ' Otherwise the cursor steps back onto the row 15 record, and that record becomes the
            ' saved page end.
            RsOdst.MovePrevious()
            GG = "1"
            FieldValueAdd()
            StatuPageEndItem = RsOdst(IndexField).Value
            StatuEndRecNo = RsOdst("ITMREC").Value
        End If
        ' The order of this list sets the grid order: f is the top row and dj11 is the fifteenth.
        Dim myCont As Object() = {f, g, i, o, s, x, y, as1, by1, de11, df11, dg11, dh11, di11, dj11}

        Dim contRow As String()
        For Each contRow In myCont
            ' Each array is passed as the row's cell values, one element per column.
            DGd1.Rows.Add(contRow)
        Next

        Dim row As DataGridViewRow = DGd1.Rows(0)
        ' All 15 rows are always added, so indexes 0 to 14 always exist. Each row gets the same
        ' one-sixteenth height as the header.
        row.Height = DGd1.Height / 16

        Dim row1 As DataGridViewRow = DGd1.Rows(1)
        row1.Height = DGd1.Height / 16

        Dim row2 As DataGridViewRow = DGd1.Rows(2)
        row2.Height = DGd1.Height / 16

        Dim row3 As DataGridViewRow = DGd1.Rows(3)
        row3.Height = DGd1.Height / 16

        Dim row4 As DataGridViewRow = DGd1.Rows(4)
        row4.Height = DGd1.Height / 16

        Dim row5 As DataGridViewRow = DGd1.Rows(5)
        row5.Height = DGd1.Height / 16

        Dim row6 As DataGridViewRow = DGd1.Rows(6)
        row6.Height = DGd1.Height / 16

        Dim row7 As DataGridViewRow = DGd1.Rows(7)
        row7.Height = DGd1.Height / 16

        Dim row8 As DataGridViewRow = DGd1.Rows(8)
        row8.Height = DGd1.Height / 16

        Dim row9 As DataGridViewRow = DGd1.Rows(9)
        row9.Height = DGd1.Height / 16

        Dim row10 As DataGridViewRow = DGd1.Rows(10)
        row10.Height = DGd1.Height / 16

        Dim row11 As DataGridViewRow = DGd1.Rows(11)
        row11.Height = DGd1.Height / 16

        Dim row12 As DataGridViewRow = DGd1.Rows(12)
        row12.Height = DGd1.Height / 16

        Dim row13 As DataGridViewRow = DGd1.Rows(13)
        row13.Height = DGd1.Height / 16

        Dim row14 As DataGridViewRow = DGd1.Rows(14)
        row14.Height = DGd1.Height / 16

        ' Column widths are fitted after all rows are added, so they cover the widest cell on the
        ' page. Row heights are not changed by this call.
        DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
        '==========================================================================================
        Label111.Visible = True
        ' The label is placed 300 scaled units below the grid, and the entry box is placed to its
        ' right at the same top and height.
        Label111.Top = DGd1.Bottom + ScrRate * 300
        Label111.Left = ScrRate2 * 200
        Label111.Height = ScrRate * 300
        Label111.Width = ScrRate2 * 5500
        Label111.Text = "訂單記錄已調出如上, 你可於右邊的報價欄更改價錢 !!"
        Text111.Visible = True
        Text111.Top = Label111.Top
        Text111.Left = Label111.Left + Label111.Width
        Text111.Height = Label111.Height
        Text111.Width = ScrRate2 * 1100
        ' Input is limited to 10 characters, and focus moves to this box so typing goes straight
        ' into it.
        Text111.MaxLength = 10
        Text111.Focus()
        '==========================================================================================
    End Sub
End Class
