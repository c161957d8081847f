' Shows order items from the recordset Rs1 as a grid of fifteen rows, one page at a time, and lets
' a click on a row toggle an asterisk mark on that item. PiItemShow lays out the form and finds
' the page start from PageBeginItem, plus PageBgnRec when Rs1 uses the FCTY index. It writes the
' current record back, walks fifteen records into the grid and saves the page end in PageEndItem
' and PageEndRec. A grid click in ODITEM mode passes column 0 to MarkOdrChooseItem, which flips
' that item's OTRB field, restores NowIndex and calls PiItemShow again. LodrQtItmrecSeek shows the
' prompt and input box for jumping to a factory code or serial number, depending on the active
' index.
Partial Public Class ExpOdrP
    Inherits System.Windows.Forms.Form

    '選擇一筆訂單後, 讀取其他客戶已選的訂糹資料
    Sub PiItemShow()
        ControlHide()
        ' Every control in this file is scaled the same way: Top and Height are multiplied by
        ' ScrRate, and Left and Width by ScrRate2. For example, with ScrRate2 = 0.1 the form is
        ' 950 wide.
        Me.Top = 0
        Me.Left = ScrRate2 * 50
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9500

        CmdReturn0.Visible = True
        CmdReturn0.Top = ScrRate * 6000
        CmdReturn0.Left = ScrRate2 * 8500
        CmdReturn0.Height = ScrRate * 500
        CmdReturn0.Width = ScrRate2 * 1100
        CmdReturn0.Text = "結束"

        '此畫面說明文字
        Dim I As Double
        ' The three explanation labels are stacked 300 units apart, so LblExp0 is at 6000, LblExp1
        ' at 6300 and LblExp2 at 6600, each times ScrRate. The first one shares its Top with the
        ' 結束 (end) button.
        For I = 0 To 2
            Me.Controls("LblExp" & I).Visible = True
            Me.Controls("LblExp" & I).Top = ScrRate * 6000 + ScrRate * 300 * I
            Me.Controls("LblExp" & I).Left = ScrRate2 * 500
            Me.Controls("LblExp" & I).Height = ScrRate * 300
            Me.Controls("LblExp" & I).Width = ScrRate2 * 8500
        Next

        ' The help texts are set only in ODCHOP mode. In any other mode the labels keep whatever
        ' text they already had. The first line tells the user that an asterisk means the item is
        ' selected.
        If Para = "ODCHOP" Then
            LblExp0.Text = "1. 你要選那一筆資料, 就將滑鼠移到那筆資料, 點一下 ! 有 * 號表示已被選到 !"
            LblExp1.Text = "2. 如果這些資料都不是你想要改的資料, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束查詢資料, 請點右邊 [結束] 按紐, !!"
        End If

        ' The four buttons are laid side by side in one row. Cmd1I starts at I * 2400 and is 2400
        ' wide, so Cmd13 spans 7200 to 9600, times ScrRate2.
        For I = 0 To 3
            Me.Controls("Cmd1" & I).Visible = True
            Me.Controls("Cmd1" & I).Top = ScrRate * 700
            Me.Controls("Cmd1" & I).Left = ScrRate2 * 0 + ScrRate2 * I * 2400
            Me.Controls("Cmd1" & I).Height = ScrRate * 500
            Me.Controls("Cmd1" & I).Width = ScrRate2 * 2400
        Next
        Cmd10.Text = "上一頁 "
        Cmd11.Text = "下一頁 "
        ' The button captions follow the active index. Under FCTY, Cmd12 searches by factory and
        ' Cmd13 offers to switch to serial-number order. Under any other index the two are
        ' reversed.
        If Rs1.Index = "FCTY" Then
            Cmd12.Text = "工廠搜尋 "
            Cmd13.Text = "改序號順序"
        Else
            Cmd12.Text = "序號搜尋 "
            Cmd13.Text = "改工廠順序"
        End If

        'DataGrid 顯示資料 
        ShowColum = 7   '顯示 項數
        DGd1.Visible = True
        DGd1.Height = ScrRate * 4050
        DGd1.Width = Me.Width - 20
        ' The grid is placed directly under the button row, at Cmd10's Top plus its Height.
        DGd1.Top = Cmd10.Top + Cmd10.Height
        DGd1.Left = Me.Left + 20
        ' There are 17 columns to match the 17 strings in each row, taken from Txt0 through Txt16.
        ' Only the first eight columns get visible names.
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False
        ' The header and each of the 15 data rows get one sixteenth of the grid height, so
        ' together they fill the grid. With a grid height of 405, each gets 25.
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

        ' On the first display the page starts at the first record, and BeginShow is switched to
        ' "N". Later calls reopen the page at the saved start key instead.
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
            If Rs1.Index = "FCTY" Then
                ' Under the FCTY index the seek key is the pair (FCTY, ITMREC), so PageBgnRec must
                ' be kept alongside PageBeginItem.
                Rs1.Seek(New Object() {PageBeginItem, PageBgnRec})
            Else
                Rs1.Seek(PageBeginItem)
            End If

            ' If the saved start key is no longer found, the seek leaves Rs1 at EOF. The page then
            ' falls back to the first record and resets the start key from it.
            If Rs1.EOF = False Then
                If Rs1.Index = "FCTY" Then
                    PageBeginItem = Rs1.Fields("FCTY").Value
                    PageBgnRec = Rs1.Fields("ITMREC").Value
                Else
                    PageBeginItem = Rs1.Fields("ITMREC").Value
                End If
            Else   '已到記錄集底部
                Rs1.MoveFirst()
                If Rs1.Index = "FCTY" Then
                    PageBeginItem = Rs1.Fields("FCTY").Value
                    PageBgnRec = Rs1.Fields("ITMREC").Value
                Else
                    PageBeginItem = Rs1.Fields("ITMREC").Value
                End If
            End If
        End If

        '先將查詢到的記錄回存
        Dim FldNo As Double
        ' Each field that IsDBNull reports as null is given a default before the record is saved.
        ' Field type 202 gets an empty string, and every other type gets 0.
        For FldNo = 0 To Rs1.Fields.Count - 1
            If IsDBNull(Rs1.Fields(FldNo)) = True Then
                If Rs1.Fields(FldNo).Type = 202 Then
                    Rs1.Fields(FldNo).Value = ""
                Else
                    Rs1.Fields(FldNo).Value = 0
                End If
            End If
        Next
        ' Requery reloads the recordset and loses the current position. That is why the code seeks
        ' back to the page start before reading any rows.
        Rs1.Update()
        Rs1.Requery()
        '將記錄指標重新定回第一筆顯示記錄
        If Rs1.Index = "FCTY" Then
            Rs1.Seek(New Object() {PageBeginItem, PageBgnRec})
        Else
            Rs1.Seek(PageBeginItem)
        End If

        ' The first row is read from the page-start record. If the seek ends at EOF, the code
        ' steps back to the last record and sets GG to "0" before calling FieldValueAdd.
        If Rs1.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else   '記錄已到底部
            Rs1.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        ' Each row array is copied from Txt0 through Txt16 straight after FieldValueAdd. Each row
        ' therefore holds whatever that call left in the text boxes.
        Dim A() As String
        A = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text _
            , Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text _
            , Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text _
            , Txt15.Text, Txt16.Text}
        ' The next fourteen rows repeat the same step: MoveNext, and at EOF MovePrevious with GG =
        ' "0". If only 3 records remain from the page start, rows 4 to 15 all come from the last
        ' record. The grid still receives exactly 15 rows.
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else   '記錄已到底部
            Rs1.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim B() As String
        B = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text _
            , Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text _
            , Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text _
            , Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else   '記錄已到底部
            Rs1.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim C() As String
        C = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text _
        , Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text _
        , Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text _
        , Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else   '記錄已到底部
            Rs1.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim D() As String
        D = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text _
        , Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text _
        , Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text _
        , Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else   '記錄已到底部
            Rs1.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim E() As String
        E = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text _
        , Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text _
        , Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text _
        , Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else   '記錄已到底部
            Rs1.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim F() As String
        F = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text _
        , Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text _
        , Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text _
        , Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else   '記錄已到底部
            Rs1.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim G() As String
        G = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text _
        , Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text _
        , Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text _
        , Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else   '記錄已到底部
            Rs1.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim H() As String
        H = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text _
        , Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text _
        , Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text _
        , Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else   '記錄已到底部
            Rs1.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim I9() As String
        I9 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text _
        , Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text _
        , Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text _
        , Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else   '記錄已到底部
            Rs1.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim J() As String
        J = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text _
        , Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text _
        , Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text _
        , Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else   '記錄已到底部
            Rs1.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim K() As String
        K = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text _
        , Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text _
        , Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text _
        , Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else   '記錄已到底部
            Rs1.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim L() As String
        L = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text _
        , Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text _
        , Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text _
        , Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else   '記錄已到底部
            Rs1.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim M() As String
        M = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text _
        , Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text _
        , Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text _
        , Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else   '記錄已到底部
            Rs1.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim N() As String
        N = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text _
        , Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text _
        , Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text _
        , Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else   '記錄已到底部
            Rs1.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim O() As String
        O = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text _
        , Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text _
        , Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text _
        , Txt15.Text, Txt16.Text}
        ' The fifteenth row also saves its key as PageEndItem, plus PageEndRec under FCTY, which
        ' marks where this page ends.
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
            If Rs1.Index = "FCTY" Then
                PageEndItem = Rs1.Fields("FCTY").Value
                PageEndRec = Rs1.Fields("ITMREC").Value
            Else
                PageEndItem = Rs1.Fields("ITMREC").Value
            End If
        Else   '記錄已到底部
            ' The code must step back off EOF before reading the key, because at EOF there is no
            ' current record. The end key then belongs to the last record.
            Rs1.MovePrevious()
            If Rs1.Index = "FCTY" Then
                PageEndItem = Rs1.Fields("FCTY").Value
                PageEndRec = Rs1.Fields("ITMREC").Value
            Else
                PageEndItem = Rs1.Fields("ITMREC").Value
            End If
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim zzz() As Object
        ' The rows are added to the grid in record order, A through O.
        zzz = {A, B, C, D, E, F, G, H, I9, J, K, L, M, N, O}

        For Each zz As String() In zzz
            DGd1.Rows.Add(zz)
        Next

        Dim dgr1 As DataGridViewRow, dgr2 As DataGridViewRow, dgr3 As DataGridViewRow
        Dim dgr4 As DataGridViewRow, dgr5 As DataGridViewRow, dgr6 As DataGridViewRow
        Dim dgr7 As DataGridViewRow, dgr8 As DataGridViewRow, dgr9 As DataGridViewRow
        Dim dgr10 As DataGridViewRow, dgr11 As DataGridViewRow, dgr12 As DataGridViewRow
        Dim dgr13 As DataGridViewRow, dgr14 As DataGridViewRow, dgr15 As DataGridViewRow

        ' The code addresses Rows(0) to Rows(14) directly. The click handler clears the grid
        ' before calling MarkOdrChooseItem, so these indexes then point at the rows just added
        ' rather than at older ones.
        dgr1 = DGd1.Rows(0)
        dgr1.Height = DGd1.Height / 16
        dgr2 = DGd1.Rows(1)
        dgr2.Height = DGd1.Height / 16
        dgr3 = DGd1.Rows(2)
        dgr3.Height = DGd1.Height / 16
        dgr4 = DGd1.Rows(3)
        dgr4.Height = DGd1.Height / 16
        dgr5 = DGd1.Rows(4)
        dgr5.Height = DGd1.Height / 16
        dgr6 = DGd1.Rows(5)
        dgr6.Height = DGd1.Height / 16
        dgr7 = DGd1.Rows(6)
        dgr7.Height = DGd1.Height / 16
        dgr8 = DGd1.Rows(7)
        dgr8.Height = DGd1.Height / 16
        dgr9 = DGd1.Rows(8)
        dgr9.Height = DGd1.Height / 16
        dgr10 = DGd1.Rows(9)
        dgr10.Height = DGd1.Height / 16
        dgr11 = DGd1.Rows(10)
        dgr11.Height = DGd1.Height / 16
        dgr12 = DGd1.Rows(11)
        dgr12.Height = DGd1.Height / 16
        dgr13 = DGd1.Rows(12)
        dgr13.Height = DGd1.Height / 16
        dgr14 = DGd1.Rows(13)
        dgr14.Height = DGd1.Height / 16
        dgr15 = DGd1.Rows(14)
        dgr15.Height = DGd1.Height / 16

        ' Columns are resized to fit every cell only after all 15 rows have been added.
        DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

    End Sub

    '在 訂單 品項, 序號設定下一筆訂單為已查詢
    Sub MarkOdrChooseItem()

        '顯示記錄記記選已打勾
        Rs1.Requery()
        '到工廠序號訂單中查看 此訂糹是否已被選
        Rs1.Index = "ITMREC"
        ' The seek uses column 0 of the clicked row (序號) as the ITMREC key. That is why the index
        ' is switched to ITMREC just before it.
        Rs1.Seek(TxtNbr0.Text)
        '選過的訂單做消掉記號 動作 及資料清除 書面清除
        If Rs1.EOF = False Then
            '指標改為被異動欄位可移動, 改完後再移回!
            If Trim(Rs1.Fields("OTRB").Value) = "" Then
                Rs1.Fields("OTRB").Value = "*"
            Else
                Rs1.Fields("OTRB").Value = ""
            End If
            ' The change is saved and the recordset reloaded. NowIndex is restored before
            ' PiItemShow runs, so the page opens in the user's current order at PageBeginItem.
            Rs1.Update()
            Rs1.Requery()
            '恢復所設定的索引
            Rs1.Index = NowIndex
            PiItemShow()
        Else
            ' If no record matches, nothing is changed and the same page is shown again.
            PiItemShow()
        End If
    End Sub

    '輸入項目文字5 輸入訂糹序號 !!!
    Sub LodrQtItmrecSeek()
        LblExp5.Visible = False
        LblNbr1.Visible = True
        LblNbr1.AutoSize = True
        ' The label is right-to-left and spans 0 to 6500, so its prompt ends right next to
        ' TxtNbr5, which starts at 6500.
        LblNbr1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        LblNbr1.Top = ScrRate * 300
        LblNbr1.Left = ScrRate2 * 0
        LblNbr1.Height = ScrRate * 300
        LblNbr1.Width = ScrRate2 * 6500
        ' The prompt and input box appear only when PRTFORM is "CHOITEM". In every other case the
        ' method only hides LblExp5 and shows LblNbr1.
        If PRTFORM = "CHOITEM" Then
            If Rs1.Index = "FCTY" Then
                LblNbr1.Text = "請輸入工廠代碼後, 按 ENTER 鍵 !  "
            Else
                LblNbr1.Text = "請輸入訂單序號後, 按 ENTER 鍵 !  "
            End If
            TxtNbr5.Visible = True
            TxtNbr5.Top = ScrRate * 300
            TxtNbr5.Left = ScrRate2 * 6500
            TxtNbr5.Height = ScrRate * 300
            TxtNbr5.Width = ScrRate2 * 2000
            TxtNbr5.Text = ""
            If Rs1.Index = "FCTY" Then
                ' The input length follows the active index: up to 8 characters for a factory code
                ' under FCTY, otherwise 5 for a serial number.
                TxtNbr5.MaxLength = 8
            Else
                TxtNbr5.MaxLength = 5
            End If
            TxtNbr5.Focus()
        Else
        End If
    End Sub

    Private Sub DGd1_MouseClick1(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DGd1.MouseClick
        ' TxtR1Show picks what a click does. ODQTRCD hands the clicked serial number to
        ' PiQtRcdSeek, and ODITEM toggles its mark through MarkOdrChooseItem. Any other value
        ' ignores the click.
        If TxtR1Show = "ODQTRCD" Then
            TxtNbr0.Text = DGd1.Item(0, DGd1.CurrentRow.Index).Value
            If Trim(TxtNbr0.Text) <> "" Then
                ' The grid is cleared before the redraw, because PiItemShow appends rows with
                ' Rows.Add. Without clearing, the old page would stay above the new one.
                DGd1.Rows.Clear()
                PiQtRcdSeek()
            Else
            End If
        ElseIf TxtR1Show = "ODITEM" Then
            TxtNbr0.Text = DGd1.Item(0, DGd1.CurrentRow.Index).Value
            ' A blank column-0 value leaves both the grid and the recordset untouched.
            If Trim(TxtNbr0.Text) <> "" Then
                DGd1.Rows.Clear()
                MarkOdrChooseItem()
            Else
            End If
        Else
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

    End Sub

End Class
