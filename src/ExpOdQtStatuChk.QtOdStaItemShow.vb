' Builds one screen of a paged browse over an ADO recordset of order or quote records.
' QtOdStaItemShow hides other controls, lays out the prompts, search boxes, paging buttons and a
' 17-column grid, then fills the grid with 15 rows read from Rs1. Paging state is shared through
' form-level values: BeginShow chooses whether to start at the first record, PageBeginItem with
' BeginRecNo mark where the page starts, and PageEndItem with EndRecNo are set from the cursor
' after the last read. For each row, FieldValueAdd is called with the cursor on a record and GG
' set, and the row's cells are then copied from Txt0 to Txt16.
Imports ADODB
Partial Public Class ExpOdQtStatuChk
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These are the 17 cell sources, one per grid column, read after each FieldValueAdd call; they
    ''' must refer to TextBox instances before QtOdStaItemShow runs, or reading their Text throws.
    ''' </summary>
    Dim Txt0, Txt1, Txt2, Txt3, Txt4, Txt5, Txt6, Txt7, Txt8, Txt9, Txt10, Txt11, Txt12, Txt13, Txt14, Txt15, Txt16 As TextBox

    ''' <summary>
    ''' Needs Rs1 open with records in it, since both the first-show path and the key-not-found path
    ''' call MoveFirst and read fields at once.
    ''' </summary>
    Public Sub QtOdStaItemShow()
        Dim I As Integer
        Dim I01() As String

        ' ControlHide runs before any layout, and every control this view needs is made visible
        ' again below.
        Call ControlHide()

        ' Clearing first keeps the grid at exactly the 15 rows added later, which the row-height
        ' code addresses as indices 0 to 14.
        DGd1.Rows.Clear()
        ' Sizes are base numbers scaled by ScrRate for vertical values and ScrRate2 for horizontal
        ' ones; the form here is 7200 base units high and 9500 wide.
        Me.Top = 0
        Me.Left = ScrRate2 * 50
        Me.Height = ScrRate * (8000 - 800)
        Me.Width = ScrRate2 * (11000 - 1500)

        ' Para2 values AM, CK, DL and CP show the exit button, PR shows the print button instead,
        ' and any other value shows neither.
        If Para2 = "AM" Or Para2 = "CK" Or Para2 = "DL" Or Para2 = "CP" Then
            CmdReturn0.Visible = True
            CmdReturn0.Top = ScrRate * (6767 - 767)
            CmdReturn0.Left = ScrRate2 * 8500
            CmdReturn0.Height = ScrRate * 500
            CmdReturn0.Width = ScrRate2 * 1100
            CmdReturn0.Text = "結束"
        End If
        If Para2 = "PR" Then
            CmdPrtA.Visible = True
            CmdPrtA.Top = ScrRate * (6767 - 767)
            CmdPrtA.Left = ScrRate2 * 6500
            CmdPrtA.Height = ScrRate * 500
            CmdPrtA.Width = ScrRate2 * 2800
            CmdPrtA.Text = "選好後點此印表"
        End If

        I = 0
        ' Stacks LblExp0 to LblExp2 in 280-unit steps from base 6000, so I = 2 gives a top of
        ' ScrRate * 6560.
        Do Until I > 2
            Me.Controls("LblExp" & I).Visible = True
            Me.Controls("LblExp" & I).Top = ScrRate * (6750 - 750) + ScrRate * 280 * I
            Me.Controls("LblExp" & I).Left = ScrRate2 * 500
            Me.Controls("LblExp" & I).Height = ScrRate * 280
            Me.Controls("LblExp" & I).Width = ScrRate2 * 8500
            I = I + 1
        Loop
        ' Help text is set only for AM and CK; for other Para2 values the three labels are still
        ' shown with whatever text they already hold.
        If Para2 = "AM" Or Para2 = "CK" Then
            LblExp0.Text = "1. 你要看那一筆資料的相關編號, 就將滑鼠移到那筆資料 ! "
            LblExp1.Text = "2. 以編號搜尋時, 可輸入的編號除[原廠]外, 尚有[公司][他廠][客戶] 編號 !!!!"
            LblExp2.Text = "3. 有輸客戶搜尋時, 請將 [排序] 調到 [編號-客戶-日期] ! "
        End If

        LblNbr1.Visible = True
        LblNbr1.AutoSize = True
        LblNbr1.TextAlign = ContentAlignment.MiddleRight
        LblNbr1.Top = ScrRate * 50
        LblNbr1.Left = ScrRate2 * (1050 - 1050)
        LblNbr1.Height = ScrRate * 280
        LblNbr1.Width = ScrRate2 * 4500
        LblNbr1.Text = "請先輸入一個編號後, 按 ENTER 鍵 !  "
        TxtNbr1.Visible = True
        TxtNbr1.Top = ScrRate * 50
        TxtNbr1.Left = ScrRate2 * (300 + 4000 + 200)
        TxtNbr1.Height = ScrRate * 280
        TxtNbr1.Width = ScrRate2 * 2000
        TxtNbr1.Text = ""
        ' Typed search numbers are limited to 22 characters.
        TxtNbr1.MaxLength = 22

        Label21.Visible = True
        Label21.Top = ScrRate * (250 + 150)
        Label21.Left = ScrRate2 * 50
        Label21.Height = ScrRate * 280
        Label21.Width = ScrRate2 * 1500
        Label21.Text = "客戶簡名:"
        TxtCstm.Visible = True
        TxtCstm.Top = ScrRate * (250 + 150)
        TxtCstm.Left = ScrRate2 * 1500
        TxtCstm.Height = ScrRate * 280
        TxtCstm.Width = ScrRate2 * 2000
        Label20.Visible = True
        Label20.Top = ScrRate * (250 + 150)
        Label20.Left = ScrRate2 * 4850
        Label20.Height = ScrRate * 280
        Label20.Width = ScrRate2 * 1500
        Label20.Text = "國家代碼:"
        TxtCnty.Visible = True
        TxtCnty.Top = ScrRate * (250 + 150)
        TxtCnty.Left = ScrRate2 * 6350
        TxtCnty.Height = ScrRate * 280
        TxtCnty.Width = ScrRate2 * 2000


        I = 0
        ' Places Cmd10 to Cmd13 side by side, each 2400 base units wide with its left at I * 2400,
        ' so Cmd12 starts at ScrRate2 * 4800 and the four buttons touch edge to edge.
        Do Until I > 3
            Me.Controls("Cmd1" & I).Visible = True
            Me.Controls("Cmd1" & I).Top = ScrRate * (1500 - 800)
            Me.Controls("Cmd1" & I).Left = ScrRate2 * 0 + ScrRate2 * I * (1000 * 2 + 400)
            Me.Controls("Cmd1" & I).Height = ScrRate * 500
            Me.Controls("Cmd1" & I).Width = ScrRate2 * (1000 * 2 + 400)
            I = I + 1
        Loop

        Cmd10.Text = "上一頁 PageUp"
        Cmd11.Text = "下一頁 PageDown"
        Cmd12.Text = "輸某一編號搜尋 F2"
        ' The sort button shows the current NowIndex value in brackets.
        Cmd13.Text = "排序[" & NowIndex & "]"

        ' The title is set only for ODSTATU or QTSTATU, showing the total TtlRecQty; for column
        ' headers 2 and 4, ODSTATU gets order wording and any other Para value gets quote wording.
        If Para = "ODSTATU" Then
            Text = "成品成交記錄檔資料庫共有  " & TtlRecQty & "  筆資料 !!!"
        End If
        If Para = "QTSTATU" Then
            Text = "成品報價記錄檔資料庫共有  " & TtlRecQty & "  筆資料 !!!"
        End If

        DGd1.Visible = True
        ' Grid height is base 4150 scaled, and the grid sits directly under the paging buttons.
        DGd1.Height = ScrRate * (8000 - 800 - 250 - 2800)
        DGd1.Width = Me.Width - 20
        DGd1.Top = Cmd10.Top + Cmd10.Height
        DGd1.Left = Me.Left + 20
        DGd1.RowHeadersVisible = False
        ' Seventeen columns match the 17 values taken from Txt0 to Txt16 for each row; columns 13
        ' to 16 get blank headers.
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False
        DGd1.Columns(0).Name = "公司編號"
        DGd1.Columns(1).Name = "原廠編號"
        If Para = "ODSTATU" Then
            DGd1.Columns(2).Name = "P/I 號"
        Else
            DGd1.Columns(2).Name = "報單號"
        End If
        DGd1.Columns(3).Name = "筆號"
        If Para = "ODSTATU" Then
            DGd1.Columns(4).Name = "下單日"
        Else
            DGd1.Columns(4).Name = "報價日"
        End If
        DGd1.Columns(5).Name = "數量"
        DGd1.Columns(6).Name = "單價"
        DGd1.Columns(7).Name = "客戶"
        DGd1.Columns(8).Name = "匯率"
        DGd1.Columns(9).Name = "國家"
        DGd1.Columns(10).Name = "工廠"
        DGd1.Columns(11).Name = "成本"
        DGd1.Columns(12).Name = "品名"
        DGd1.Columns(13).Name = ""
        DGd1.Columns(14).Name = ""
        DGd1.Columns(15).Name = ""
        DGd1.Columns(16).Name = ""

        ' On the first show the page starts at the first record, and its key and ITMREC are saved;
        ' BeginShow then turns to N so later calls reopen the saved page instead.
        If BeginShow = "Y" Then
            Rs1.MoveFirst()
            PageBeginItem = Rs1.Fields(IndexField).Value
            BeginRecNo = Rs1.Fields("ITMREC").Value
            BeginShow = "N"
        Else
            ' Seek looks up PageBeginItem in Rs1's current index and lands on the first matching
            ' record, or at EOF when no record has that key.
            Rs1.Seek(PageBeginItem)
            If Not Rs1.EOF Then
                ' Several records can share one key, so when the match found is not the saved
                ' ITMREC the loop walks forward through that key's records until ITMREC matches;
                ' it stops early when the key changes or the data ends, leaving the cursor there
                ' as the page start.
                If Rs1.Fields("ITMREC").Value <> BeginRecNo Then
                    YBY = True
                    Do While YBY
                        If Rs1.EOF Then Exit Do
                        If Rs1.Fields("ITMREC").Value = BeginRecNo And
                       Rs1.Fields(IndexField).Value = PageBeginItem Then
                            BeginRecNo = Rs1.Fields("ITMREC").Value
                            YBY = False
                            Exit Do
                        End If
                        If Rs1.Fields(IndexField).Value <> PageBeginItem Then
                            YBY = False
                            Exit Do
                        End If
                        Rs1.MoveNext()
                    Loop
                End If
            Else
                ' The saved key was not found, so the page restarts at the first record and that
                ' record's key and ITMREC replace the saved ones.
                Rs1.MoveFirst()
                PageBeginItem = Rs1.Fields(IndexField).Value
                BeginRecNo = Rs1.Fields("ITMREC").Value
            End If
        End If

        ' Every row follows this pattern: on a record, GG is 1; past the end, the cursor steps
        ' back to the last record and GG is 0, so every row after the data runs out is built from
        ' the last record again.
        If rs1.EOF = False Then
            GG = "1" '  GG:  1 時為把第 1 筆資料印在格式的第一行, 是第一行時為 1
            Call FieldValueAdd()
        Else '  這是最後一頁, 最後一筆是最後一筆資料時到這裏
            rs1.MovePrevious()
            GG = "0" '  GG:  1 時為把第 1 筆資料印在格式的第一行, 是第一行時為 1
            Call FieldValueAdd()
        End If

        ' I01 copies the cell texts left by the first FieldValueAdd call, and each later array is
        ' taken only after the next call, so I01 to I15 hold rows 1 to 15 in order.
        I01 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' MoveNext from the last record sets EOF rather than failing, which sends the next block
        ' to its step-back branch.
        rs1.MoveNext()
        If rs1.EOF = False Then
            GG = "1" '  GG:  1 時為把第 1 筆資料印在格式的第一行, 是第一行時為 1
            Call FieldValueAdd()
        Else '  這是最後一頁, 最後一筆是最後一筆資料時到這裏
            rs1.MovePrevious()
            GG = "0" '  GG:  1 時為把第 1 筆資料印在格式的第一行, 是第一行時為 1
            Call FieldValueAdd()
        End If

        Dim I02() As String
        I02 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        rs1.MoveNext()
        If rs1.EOF = False Then
            GG = "1" '  GG:  1 時為把第 1 筆資料印在格式的第一行, 是第一行時為 1
            Call FieldValueAdd()
        Else '  這是最後一頁, 最後一筆是最後一筆資料時到這裏
            rs1.MovePrevious()
            GG = "0" '  GG:  1 時為把第 1 筆資料印在格式的第一行, 是第一行時為 1
            Call FieldValueAdd()
        End If

        Dim I03() As String
        I03 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        rs1.MoveNext()
        If rs1.EOF = False Then
            GG = "1" '  GG:  1 時為把第 1 筆資料印在格式的第一行, 是第一行時為 1
            Call FieldValueAdd()
        Else '  這是最後一頁, 最後一筆是最後一筆資料時到這裏
            rs1.MovePrevious()
            GG = "0" '  GG:  1 時為把第 1 筆資料印在格式的第一行, 是第一行時為 1
            Call FieldValueAdd()
        End If

        Dim I04() As String
        I04 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        rs1.MoveNext()
        If rs1.EOF = False Then
            GG = "1" '  GG:  1 時為把第 1 筆資料印在格式的第一行, 是第一行時為 1
            Call FieldValueAdd()
        Else '  這是最後一頁, 最後一筆是最後一筆資料時到這裏
            rs1.MovePrevious()
            GG = "0" '  GG:  1 時為把第 1 筆資料印在格式的第一行, 是第一行時為 1
            Call FieldValueAdd()
        End If

        Dim I05() As String
        I05 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        rs1.MoveNext()
        If rs1.EOF = False Then
            GG = "1" '  GG:  1 時為把第 1 筆資料印在格式的第一行, 是第一行時為 1
            Call FieldValueAdd()
        Else '  這是最後一頁, 最後一筆是最後一筆資料時到這裏
            rs1.MovePrevious()
            GG = "0" '  GG:  1 時為把第 1 筆資料印在格式的第一行, 是第一行時為 1
            Call FieldValueAdd()
        End If

        Dim I06() As String
        I06 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        rs1.MoveNext()
        If rs1.EOF = False Then
            GG = "1" '  GG:  1 時為把第 1 筆資料印在格式的第一行, 是第一行時為 1
            Call FieldValueAdd()
        Else '  這是最後一頁, 最後一筆是最後一筆資料時到這裏
            rs1.MovePrevious()
            GG = "0" '  GG:  1 時為把第 1 筆資料印在格式的第一行, 是第一行時為 1
            Call FieldValueAdd()
        End If

        Dim I07() As String
        I07 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        rs1.MoveNext()
        If rs1.EOF = False Then
            GG = "1" '  GG:  1 時為把第 1 筆資料印在格式的第一行, 是第一行時為 1
            Call FieldValueAdd()
        Else '  這是最後一頁, 最後一筆是最後一筆資料時到這裏
            rs1.MovePrevious()
            GG = "0" '  GG:  1 時為把第 1 筆資料印在格式的第一行, 是第一行時為 1
            Call FieldValueAdd()
        End If

        Dim I08() As String
        I08 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        rs1.MoveNext()
        If rs1.EOF = False Then
            GG = "1" '  GG:  1 時為把第 1 筆資料印在格式的第一行, 是第一行時為 1
            Call FieldValueAdd()
        Else '  這是最後一頁, 最後一筆是最後一筆資料時到這裏
            rs1.MovePrevious()
            GG = "0" '  GG:  1 時為把第 1 筆資料印在格式的第一行, 是第一行時為 1
            Call FieldValueAdd()
        End If

        Dim I09() As String
        I09 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        rs1.MoveNext()
        If rs1.EOF = False Then
            GG = "1" '  GG:  1 時為把第 1 筆資料印在格式的第一行, 是第一行時為 1
            Call FieldValueAdd()
        Else '  這是最後一頁, 最後一筆是最後一筆資料時到這裏
            rs1.MovePrevious()
            GG = "0" '  GG:  1 時為把第 1 筆資料印在格式的第一行, 是第一行時為 1
            Call FieldValueAdd()
        End If

        Dim I10() As String
        I10 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        rs1.MoveNext()
        If rs1.EOF = False Then
            GG = "1" '  GG:  1 時為把第 1 筆資料印在格式的第一行, 是第一行時為 1
            Call FieldValueAdd()
        Else '  這是最後一頁, 最後一筆是最後一筆資料時到這裏
            rs1.MovePrevious()
            GG = "0" '  GG:  1 時為把第 1 筆資料印在格式的第一行, 是第一行時為 1
            Call FieldValueAdd()
        End If

        Dim I11() As String
        I11 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        rs1.MoveNext()
        If rs1.EOF = False Then
            GG = "1" '  GG:  1 時為把第 1 筆資料印在格式的第一行, 是第一行時為 1
            Call FieldValueAdd()
        Else '  這是最後一頁, 最後一筆是最後一筆資料時到這裏
            rs1.MovePrevious()
            GG = "0" '  GG:  1 時為把第 1 筆資料印在格式的第一行, 是第一行時為 1
            Call FieldValueAdd()
        End If

        Dim I12() As String
        I12 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        rs1.MoveNext()
        If rs1.EOF = False Then
            GG = "1" '  GG:  1 時為把第 1 筆資料印在格式的第一行, 是第一行時為 1
            Call FieldValueAdd()
        Else '  這是最後一頁, 最後一筆是最後一筆資料時到這裏
            rs1.MovePrevious()
            GG = "0" '  GG:  1 時為把第 1 筆資料印在格式的第一行, 是第一行時為 1
            Call FieldValueAdd()
        End If

        Dim I13() As String
        I13 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        rs1.MoveNext()
        If rs1.EOF = False Then
            GG = "1" '  GG:  1 時為把第 1 筆資料印在格式的第一行, 是第一行時為 1
            Call FieldValueAdd()
        Else '  這是最後一頁, 最後一筆是最後一筆資料時到這裏
            rs1.MovePrevious()
            GG = "0" '  GG:  1 時為把第 1 筆資料印在格式的第一行, 是第一行時為 1
            Call FieldValueAdd()
        End If

        Dim I14() As String
        I14 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        rs1.MoveNext()
        If rs1.EOF = False Then
            GG = "1" '  GG:  1 時為把第 1 筆資料印在格式的第一行, 是第一行時為 1
            Call FieldValueAdd()
        Else '  這是最後一頁, 最後一筆是最後一筆資料時到這裏
            rs1.MovePrevious()
            GG = "0" '  GG:  1 時為把第 1 筆資料印在格式的第一行, 是第一行時為 1
            Call FieldValueAdd()
        End If

        Dim I15() As String
        I15 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' This sixteenth read is never copied into a row; it only sets PageEndItem and EndRecNo.
        ' With 20 records starting at the first, rows show records 1 to 15 and PageEndItem holds
        ' record 16's key; with 10 records, rows 11 to 15 repeat record 10 and PageEndItem holds
        ' record 10's key.
        rs1.MoveNext()
        If rs1.EOF = False Then
            GG = "1" '  GG:  1 時為把第 1 筆資料印在格式的第一行, 是第一行時為 1
            Call FieldValueAdd()
            PageEndItem = Rs1.Fields(IndexField).Value
            EndRecNo = Rs1.Fields("ITMREC").Value
        Else '  這是最後一頁, 最後一筆是最後一筆資料時到這裏
            rs1.MovePrevious()
            PageEndItem = Rs1.Fields(IndexField).Value
            EndRecNo = Rs1.Fields("ITMREC").Value
            GG = "0" '  GG:  1 時為把第 1 筆資料印在格式的第一行, 是第一行時為 1
            Call FieldValueAdd()
        End If

        Dim I01I15() As Object
        ' Rows.Add takes each String array as the row's cell values, one string per column, so
        ' every array must stay at 17 items to fill columns 0 to 16.
        I01I15 = {I01, I02, I03, I04, I05, I06, I07, I08, I09, I10, I11, I12, I13, I14, I15}
        For Each RowTexts As String() In I01I15
            DGd1.Rows.Add(RowTexts)
        Next

        Dim DtaRow0, DtaRow1, DtaRow2, DtaRow3, DtaRow4, DtaRow5, DtaRow6, DtaRow7, DtaRow8, DtaRow9,
          DtaRow10, DtaRow11, DtaRow12, DtaRow13, DtaRow14 As DataGridViewRow
        ' Each of the 15 rows gets one eighteenth of the grid height; with a grid height of 4150
        ' that is about 230.6, rounded to 231 when stored in the Integer Height.
        DtaRow0 = DGd1.Rows.Item(0)
        DtaRow0.Height = DGd1.Height / 18
        DtaRow1 = DGd1.Rows.Item(1)
        DtaRow1.Height = DGd1.Height / 18
        DtaRow2 = DGd1.Rows.Item(2)
        DtaRow2.Height = DGd1.Height / 18
        DtaRow3 = DGd1.Rows.Item(3)
        DtaRow3.Height = DGd1.Height / 18
        DtaRow4 = DGd1.Rows.Item(4)
        DtaRow4.Height = DGd1.Height / 18
        DtaRow5 = DGd1.Rows.Item(5)
        DtaRow5.Height = DGd1.Height / 18
        DtaRow6 = DGd1.Rows.Item(6)
        DtaRow6.Height = DGd1.Height / 18
        DtaRow7 = DGd1.Rows.Item(7)
        DtaRow7.Height = DGd1.Height / 18
        DtaRow8 = DGd1.Rows.Item(8)
        DtaRow8.Height = DGd1.Height / 18
        DtaRow9 = DGd1.Rows.Item(9)
        DtaRow9.Height = DGd1.Height / 18
        DtaRow10 = DGd1.Rows.Item(10)
        DtaRow10.Height = DGd1.Height / 18
        DtaRow11 = DGd1.Rows.Item(11)
        DtaRow11.Height = DGd1.Height / 18
        DtaRow12 = DGd1.Rows.Item(12)
        DtaRow12.Height = DGd1.Height / 18
        DtaRow13 = DGd1.Rows.Item(13)
        DtaRow13.Height = DGd1.Height / 18
        DtaRow14 = DGd1.Rows.Item(14)
        DtaRow14.Height = DGd1.Height / 18
        ' Column widths are fitted to all cells only after the rows are added and sized, so the
        ' widths follow this page's values.
        DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
    End Sub

End Class
