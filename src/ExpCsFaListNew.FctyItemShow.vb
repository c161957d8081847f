' Builds a paged, read-only list of records from the ADO recordset Rs1 in the grid DGd1 and lays
' out the controls around it, plus two routines that show a one-line prompt for entering a key.
' FctyItemShow works from shared form state: Para2 picks which buttons and help text appear,
' BeginShow and PageBeginItem decide where the page starts, and PageEndItem records where it ends,
' so paging code can seek from these keys. Each grid row is copied from Txt0 to Txt16 right after
' FieldValueAdd has run on the current record. The cursor position of Rs1 and those text boxes
' therefore carry the data between the two. All sizes and positions are scaled by ScrRate
' vertically and ScrRate2 horizontally.
Imports ADODB

Partial Public Class ExpCsFaListNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows one page of 15 rows starting at the record whose key is PageBeginItem, or goes to
    ''' FctyNbrAdd when the recordset is empty. Rs1 must be open with Index set, because both Seek
    ''' and every key read through Rs1.Fields(Rs1.Index) depend on it.
    ''' </summary>
    Public Sub FctyItemShow()
        Dim I As Integer

        ' With no records there is nothing to page, so Para2 is switched to "AD" and MONBR and
        ' MODS1 to MODS10 are blanked before FctyNbrAdd runs.
        If Rs1.RecordCount = 0 Then
            MsgBox("資料庫沒有資料 ! 請先加資料 !!!")
            Para2 = "AD"
            MONBR = "" : MODS1 = "" : MODS2 = "" : MODS3 = "" : MODS4 = "" : MODS5 = "" : MODS6 = "" : MODS7 = "" : MODS8 = "" : MODS9 = "" : MODS10 = ""
            FctyNbrAdd()
        Else
            ControlHide()

            ' Clearing first keeps the row count at exactly 15 after the adds below, which the
            ' fixed Rows(0) to Rows(14) height code relies on.
            DGd1.Rows.Clear()

            ' The [結束] button is shown only for Para2 values AM, CK, DL, CP and PR; only PR also
            ' gets the print button placed beside it.
            If Para2 = "AM" Or Para2 = "CK" Or Para2 = "DL" Or Para2 = "CP" Or Para2 = "PR" Then
                'CmdReturn0 
                CmdReturn0.Visible = True
                ' Vertical values are scaled by ScrRate and horizontal ones by ScrRate2, and Left
                ' is offset from the form's own Left.
                CmdReturn0.Top = ScrRate * 6000
                CmdReturn0.Left = Me.Left + ScrRate2 * 8500
                CmdReturn0.Height = ScrRate * 500
                CmdReturn0.Width = ScrRate2 * 1100
                CmdReturn0.Text = "結束"
            End If
            If Para2 = "PR" Then
                'CmdPrtA 
                CmdPrtA.Visible = True
                CmdPrtA.Top = ScrRate * 6400
                CmdPrtA.Left = Me.Left + ScrRate2 * 7600
                CmdPrtA.Height = ScrRate * 500
                CmdPrtA.Width = ScrRate2 * 2000
                CmdPrtA.Text = "選好後點此印表"
            End If

            'lblexp
            For I = 0 To 2
                ' LblExp0 to LblExp2 are looked up by name, so renaming them breaks this lookup at
                ' run time. Each label is stacked 300 scaled units below the previous one, e.g. I
                ' = 2 puts its top at ScrRate * 6600.
                Me.Controls("LblExp" & I).Visible = True
                Me.Controls("LblExp" & I).Top = ScrRate * 6000 + ScrRate * 300 * I
                Me.Controls("LblExp" & I).Left = Me.Left + ScrRate2 * 500
                Me.Controls("LblExp" & I).Height = ScrRate * 300
                Me.Controls("LblExp" & I).Width = ScrRate2 * 8500
            Next
            ' The help text depends on Para2; for a value not handled below, the labels keep
            ' whatever text they already held.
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
            ' Cmd10 to Cmd13 sit in one row, each 2400 wide and offset by I * 2400, so they touch
            ' end to end; Cmd13 starts at Me.Left + ScrRate2 * 7200.
            For I = 0 To 3
                Me.Controls("Cmd1" & I).Visible = True
                Me.Controls("Cmd1" & I).Top = ScrRate * 700
                Me.Controls("Cmd1" & I).Left = Me.Left + ScrRate2 * 0 + ScrRate2 * I * 2400
                Me.Controls("Cmd1" & I).Height = ScrRate * 500
                Me.Controls("Cmd1" & I).Width = ScrRate2 * 2400
            Next
            Cmd10.Text = "上一頁 "
            Cmd11.Text = "下一頁 "
            Cmd12.Text = "輸某一編號搜尋 "
            ' The button caption shows the current sort name taken from NowIndex.
            Cmd13.Text = "現在依[" & NowIndex & "]排序"
            'DGd1 
            DGd1.Visible = True
            DGd1.Height = ScrRate * 4050
            DGd1.Width = Me.Width - 20
            ' The grid is placed directly below the button row.
            DGd1.Top = Cmd10.Top + Cmd10.Height
            DGd1.Left = Me.Left + 20
            ' The 17 columns match the 17 values Txt0 to Txt16 taken for each row; only the first
            ' nine get header names, and the rest are blank.
            DGd1.ColumnCount = 17
            DGd1.ColumnHeadersVisible = True
            DGd1.AllowUserToAddRows = False '使用者是否有新增權限
            DGd1.AllowUserToDeleteRows = False '使用者是否有刪除權限
            DGd1.Columns(0).Name = "原廠編號"
            DGd1.Columns(1).Name = "公司編號"
            DGd1.Columns(2).Name = "工廠編號"
            DGd1.Columns(3).Name = "品名"
            DGd1.Columns(4).Name = "報價"
            DGd1.Columns(5).Name = "報價日"
            DGd1.Columns(6).Name = "幣別"
            DGd1.Columns(7).Name = "材積種類"
            DGd1.Columns(8).Name = "圖片"
            DGd1.Columns(9).Name = ""
            DGd1.Columns(10).Name = ""
            DGd1.Columns(11).Name = ""
            DGd1.Columns(12).Name = ""
            DGd1.Columns(13).Name = ""
            DGd1.Columns(14).Name = ""
            DGd1.Columns(15).Name = ""
            DGd1.Columns(16).Name = ""

            CC = 1
            ' On the first show the page starts at the first record in index order and its key is
            ' remembered. After that the saved PageBeginItem is looked up, falling back to the
            ' first record when Seek finds no equal key and leaves EOF set.
            If BeginShow = "Y" Then
                Rs1.MoveFirst()
                ' Rs1.Fields(Rs1.Index) reads the field whose name equals the active index name,
                ' so each index used here must share its name with its key field.
                PageBeginItem = Rs1.Fields(Rs1.Index).Value
                BeginShow = "N"
            Else
                Rs1.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
                If Rs1.EOF = False Then
                    PageBeginItem = Rs1.Fields(Rs1.Index).Value
                Else
                    Rs1.MoveFirst()
                    PageBeginItem = Rs1.Fields(Rs1.Index).Value
                End If
            End If

            ' Null fields of the current record are written back as an empty string for adVarWChar
            ' fields and as 0 for any other type, and each change is saved with Update. Only the
            ' record under the cursor is touched.
            For I = 0 To Rs1.Fields.Count - 1
                If IsDBNull(Rs1.Fields(I).Value) Then
                    If Rs1.Fields(I).Type = DataTypeEnum.adVarWChar Then
                        Rs1.Fields(I).Value = ""
                    Else
                        Rs1.Fields(I).Value = 0
                    End If
                    Rs1.Update()
                End If
            Next I
            ' Requery reloads the recordset, and the index is assigned again before Seek. Any
            ' index name other than OURNBR or FCTYNBR ends up as NBR.
            Rs1.Requery()
            If Rs1.Index = "OURNBR" Then
                Rs1.Index = "OURNBR"
            Else
                If Rs1.Index = "FCTYNBR" Then
                    Rs1.Index = "FCTYNBR"
                Else
                    Rs1.Index = "NBR"
                End If
            End If
            ' If the key is not found, Seek leaves the cursor at EOF, and MovePrevious then lands
            ' on the last record, which is shown with GG = "0".
            Rs1.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)  '第一筆
            If Rs1.EOF = False Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs1.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If
            ' Snapshot of the text boxes FieldValueAdd just filled; later FieldValueAdd calls that
            ' replace the text do not change this row.
            Dim ET1() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            ' Rows 2 to 15 repeat one pattern: step forward, and at EOF step back to the last
            ' record with GG = "0". Example: with 20 records and a page starting at record 10,
            ' rows 1 to 11 come from records 10 to 20. Rows 12 to 15 are each filled with the
            ' cursor on record 20 and GG = "0", since every later MoveNext hits EOF again.
            Rs1.MoveNext() '第二筆
            If Rs1.EOF = False Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs1.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If
            Dim ET2() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            Rs1.MoveNext() '第三筆
            If Rs1.EOF = False Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs1.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If
            Dim ET3() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            Rs1.MoveNext() '第四筆
            If Rs1.EOF = False Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs1.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If
            Dim ET4() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            Rs1.MoveNext() '第五筆
            If Rs1.EOF = False Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs1.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If
            Dim ET5() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            Rs1.MoveNext() '第六筆
            If Rs1.EOF = False Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs1.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If
            Dim ET6() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            Rs1.MoveNext() '第七筆
            If Rs1.EOF = False Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs1.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If
            Dim ET7() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            Rs1.MoveNext() '第八筆
            If Rs1.EOF = False Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs1.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If
            Dim ET8() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            Rs1.MoveNext() '第九筆
            If Rs1.EOF = False Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs1.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If
            Dim ET9() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            Rs1.MoveNext() '第十筆
            If Rs1.EOF = False Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs1.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If
            Dim ET10() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            Rs1.MoveNext() '第十一筆
            If Rs1.EOF = False Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs1.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If
            Dim ET11() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            Rs1.MoveNext() '第十二筆
            If Rs1.EOF = False Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs1.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If
            Dim ET12() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            Rs1.MoveNext() '第十三筆
            If Rs1.EOF = False Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs1.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If
            Dim ET13() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            Rs1.MoveNext() '第十四筆
            If Rs1.EOF = False Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs1.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If
            Dim ET14() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
            Rs1.MoveNext() '第十五筆
            ' The fifteenth step also stores the key under the cursor in PageEndItem. That is the
            ' fifteenth record, or the last record when the data ran out.
            If Rs1.EOF = False Then
                GG = "1"
                FieldValueAdd()
                PageEndItem = Rs1.Fields(Rs1.Index).Value
            Else
                Rs1.MovePrevious()
                PageEndItem = Rs1.Fields(Rs1.Index).Value
                GG = "0"
                FieldValueAdd()
            End If
            Dim ET15() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

            ' Each element is a 17-string array; Rows.Add takes it as the cell values of one row
            ' in column order.
            Dim AllET() As Object = {ET1, ET2, ET3, ET4, ET5, ET6, ET7, ET8, ET9, ET10, ET11, ET12, ET13, ET14, ET15}
            For Each RowValues As String() In AllET
                DGd1.Rows.Add(RowValues)
            Next
            Dim r0 As DataGridViewRow = DGd1.Rows(0)
            ' Each of the 15 rows gets a fifteenth of the grid height. The division gives a Double
            ' that is converted to the Integer Height, e.g. a 600-pixel grid gives rows of 40.
            r0.Height = DGd1.Height / 15
            Dim r1 As DataGridViewRow = DGd1.Rows(1)
            r1.Height = DGd1.Height / 15
            Dim r2 As DataGridViewRow = DGd1.Rows(2)
            r2.Height = DGd1.Height / 15
            Dim r3 As DataGridViewRow = DGd1.Rows(3)
            r3.Height = DGd1.Height / 15
            Dim r4 As DataGridViewRow = DGd1.Rows(4)
            r4.Height = DGd1.Height / 15
            Dim r5 As DataGridViewRow = DGd1.Rows(5)
            r5.Height = DGd1.Height / 15
            Dim r6 As DataGridViewRow = DGd1.Rows(6)
            r6.Height = DGd1.Height / 15
            Dim r7 As DataGridViewRow = DGd1.Rows(7)
            r7.Height = DGd1.Height / 15
            Dim r8 As DataGridViewRow = DGd1.Rows(8)
            r8.Height = DGd1.Height / 15
            Dim r9 As DataGridViewRow = DGd1.Rows(9)
            r9.Height = DGd1.Height / 15
            Dim r10 As DataGridViewRow = DGd1.Rows(10)
            r10.Height = DGd1.Height / 15
            Dim r11 As DataGridViewRow = DGd1.Rows(11)
            r11.Height = DGd1.Height / 15
            Dim r12 As DataGridViewRow = DGd1.Rows(12)
            r12.Height = DGd1.Height / 15
            Dim r13 As DataGridViewRow = DGd1.Rows(13)
            r13.Height = DGd1.Height / 15
            Dim r14 As DataGridViewRow = DGd1.Rows(14)
            r14.Height = DGd1.Height / 15
            ' Column widths are fitted to the content of all cells once the rows are in place.
            Me.DGd1.AutoResizeColumns(System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells)
        End If
    End Sub

    ''' <summary>
    ''' Shows the label and text box used to enter a key to search for, clears the box and gives it
    ''' focus. The prompt wording follows IndexField: OURNBR and NBR each have their own text, while
    ''' any other value leaves the label text unchanged.
    ''' </summary>
    Public Sub AllNbrSeek()

        'LblNbr1 
        LblNbr1.Visible = True
        LblNbr1.AutoSize = True
        LblNbr1.Top = ScrRate * 300
        LblNbr1.Left = Me.Left + ScrRate2 * 1000
        LblNbr1.Height = ScrRate * 300
        LblNbr1.Width = ScrRate2 * 6500
        If IndexField = "OURNBR" Then
            LblNbr1.Text = "請先輸入一個 [本廠編號] 後, 按 ENTER 鍵 !  "
        Else
            If IndexField = "NBR" Then
                LblNbr1.Text = "請先輸入一個 [原廠編號] 後, 按 ENTER 鍵 !  "
            End If
        End If

        'TxtNbr1 
        TxtNbr1.Visible = True
        TxtNbr1.Top = ScrRate * 300
        TxtNbr1.Left = Me.Left + ScrRate2 * 6500
        TxtNbr1.Height = ScrRate * 300
        TxtNbr1.Width = ScrRate2 * 2000
        TxtNbr1.Text = ""
        ' Input is capped at 22 characters.
        TxtNbr1.MaxLength = 22
        TxtNbr1.Focus()
    End Sub

    ''' <summary>
    ''' Same layout and behaviour as AllNbrSeek; the two differ only in the prompt text used when
    ''' IndexField is OURNBR.
    ''' </summary>
    Public Sub AllDataNbrSeek()
        'LblNbr1 
        LblNbr1.Visible = True
        LblNbr1.AutoSize = True
        LblNbr1.Top = ScrRate * 300
        LblNbr1.Left = Me.Left + ScrRate2 * 1000
        LblNbr1.Height = ScrRate * 300
        LblNbr1.Width = ScrRate2 * 6500
        If IndexField = "OURNBR" Then
            LblNbr1.Text = "請先輸入一個 [公司編號] 後, 按 ENTER 鍵 !  "
        Else
            If IndexField = "NBR" Then
                LblNbr1.Text = "請先輸入一個 [原廠編號] 後, 按 ENTER 鍵 !  "
            End If
        End If

        'TxtNbr1 
        TxtNbr1.Visible = True
        TxtNbr1.Top = ScrRate * 300
        TxtNbr1.Left = Me.Left + ScrRate2 * 6500
        TxtNbr1.Height = ScrRate * 300
        TxtNbr1.Width = ScrRate2 * 2000
        TxtNbr1.Text = ""
        TxtNbr1.MaxLength = 22
        TxtNbr1.Focus()
    End Sub

End Class
