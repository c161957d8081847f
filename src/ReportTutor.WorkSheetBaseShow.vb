' Builds the worksheet screen on the form: it lays out three buttons, a 17-column grid and a
' two-column block of label and text-box pairs, with all sizes scaled by ScrRate and ScrRate2. The
' Rs9 recordset is first placed on the page's starting record, either the first record or the item
' saved in StatuPageBeginItem. That record's nulls are replaced, and factory values found in Rs8
' are copied into it. Eight consecutive records are then turned into grid rows by calling
' FieldValueAdd and taking a snapshot of Txt0–Txt16 for each one, and the page's start and end
' items are saved. Finally Text80–Text819 are filled from the quote screen's boxes or from
' customer and factory values, chosen by WkTrns and CSDO.
Imports PELNEREX.ProSinMdl01
Imports PELNEREX.ExpTableStru

Partial Public Class ReportTutor
    Inherits System.Windows.Forms.Form

    Public Sub WorkSheetBaseShow()
        '輸入工作底稿畫面資料啟始
        Dim i As Integer
        ControlHide()
        '
        '記錄位置復原初值
        DGd1.Rows.Clear()
        '
        Me.Top = 0
        Me.Left = ScrRate2 * 50
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600
        For i = 0 To 2
            ' Me.Controls looks up each button by name among the form's direct children, so
            ' Cmd10–Cmd12 must exist there. With ScrRate at 0.1, for example, the three buttons
            ' sit at Left 0, 320 and 640, each 320 wide, forming one row.
            Me.Controls("Cmd1" & CStr(i)).Visible = True
            Me.Controls("Cmd1" & CStr(i)).Top = ScrRate * 700
            Me.Controls("Cmd1" & CStr(i)).Left = ScrRate * 0 + ScrRate * i * 3200
            Me.Controls("Cmd1" & CStr(i)).Height = ScrRate * 500
            Me.Controls("Cmd1" & CStr(i)).Width = ScrRate * 3200
        Next i
        '
        Cmd10.Text = ""
        Cmd11.Text = ""
        Cmd12.Text = "返回報價畫面"
        ''列出輸入的工作底
        DGd1.Rows.Clear()
        DGd1.Visible = True
        DGd1.Height = ScrRate * 2400
        DGd1.Width = Me.Width - 20
        ' The grid is placed directly under the button row, so the button loop above must run
        ' first or Cmd10.Top and Height would be stale.
        DGd1.Top = Cmd10.Top + Cmd10.Height
        DGd1.Left = Me.Left + 20
        ' Seventeen columns match the seventeen entries (Txt0–Txt16) in each row array built
        ' below. Changing one without the other breaks Rows.Add. Only columns 0–13 are renamed
        ' here, so 14–16 keep their default names.
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False
        ' The header gets one ninth of the grid height, and so does each of the eight data rows
        ' set below, giving nine equal bands.
        DGd1.ColumnHeadersHeight = DGd1.Height / 9
        DGd1.Columns.Item(0).Name = "序號"
        DGd1.Columns.Item(1).Name = "原廠編號"
        DGd1.Columns.Item(2).Name = "工廠"
        DGd1.Columns.Item(3).Name = "工廠報價"
        DGd1.Columns.Item(4).Name = "日期 "
        DGd1.Columns.Item(5).Name = "單位"
        DGd1.Columns.Item(6).Name = "一箱"
        DGd1.Columns.Item(7).Name = "材積"
        DGd1.Columns.Item(8).Name = "PC材"
        DGd1.Columns.Item(9).Name = ""
        DGd1.Columns.Item(10).Name = ""
        DGd1.Columns.Item(11).Name = ""
        DGd1.Columns.Item(12).Name = ""
        DGd1.Columns.Item(13).Name = ""
        ShowColum = 12

        '￡工作底稿建置

        CC = 1 '註一
        Rs9.Requery()
        Rs9.Index = "NBRFCTY" '依序號工廠排序
        ' On the first show, BeginShow is "Y": the cursor goes to the first record, its NBR is
        ' saved as the page start, and the flag is cleared. Later calls therefore reopen at the
        ' saved item instead.
        If BeginShow = "Y" Then '開始顯示首筆
            '定位至工作底稿的第一筆資料
            Rs9.MoveFirst()
            StatuPageBeginItem = CStr(Rs9.Fields("NBR").Value) '狀態顯示工作底稿項次
            BeginShow = "N"
        Else
            '固定顯示DataGrid的第一列
            Rs9.Seek(StatuPageBeginItem) '依序號找工作底稿的資料
            ' If Seek finds no match the cursor is at EOF, so the page falls back to the first
            ' record rather than reading fields from EOF.
            If Rs9.EOF = False Then
                StatuPageBeginItem = CStr(Rs9.Fields("NBR").Value) '狀態顯示工作底稿項次
                PageBeginItem2 = CStr(Rs9.Fields("FCTY").Value) '狀態顯示工作底稿工廠
            Else
                Rs9.MoveFirst()
                StatuPageBeginItem = CStr(Rs9.Fields("NBR").Value) '狀態顯示工作底稿項次
                PageBeginItem2 = CStr(Rs9.Fields("FCTY").Value) '狀態顯示工作底稿工廠
            End If
        End If
        Dim dk As Integer
        ' Only the current record is scrubbed. Each null field becomes "" when its Type is 202,
        ' otherwise 0, and Update is called per field, so later CStr and Trim calls never see
        ' DBNull.
        For dk = 0 To Rs9.Fields.Count - 1
            If IsDBNull(Rs9.Fields(dk).Value) Then
                If Rs9.Fields(dk).Type = 202 Then
                    Rs9.Fields(dk).Value = ""
                Else
                    Rs9.Fields(dk).Value = 0
                End If
                Rs9.Update()
            End If
        Next
        ' Read after the null scrub, so Trim gets "" rather than DBNull when FCTY was empty. MFA
        ' is reused below as the second key of the NBRFCTY seek.
        MFA = Trim(Rs9.Fields("FCTY").Value) '原廠商報價工廠
        '讀入工廠
        Call AdoFctyFile()
        Call ConnFctyTbl()
        Rs8.Requery()
        Rs8.Index = "NBR"
        ' If Rs8 has a record for MNBR, its nine price, packing, weight and unit fields overwrite
        ' the current Rs9 record and are saved with Update. If there is no match, Rs9 is left
        ' unchanged.
        Rs8.Seek(MNBR)
        If Rs8.EOF = False Then
            Rs9.Fields("NOWPRC").Value = Rs8.Fields("NOWPRC").Value '工廠報價
            Rs9.Fields("FCTYNBR").Value = Rs8.Fields("FCTYNBR").Value '工廠產品編號
            Rs9.Fields("PDTE").Value = Rs8.Fields("PDTE").Value 'CC報價日
            Rs9.Fields("QNTY").Value = Rs8.Fields("QNTY").Value '單位一箱數量
            Rs9.Fields("PACK").Value = Rs8.Fields("PACK").Value '單位一箱材積
            Rs9.Fields("NW").Value = Rs8.Fields("NW").Value 'CC淨重
            Rs9.Fields("GW").Value = Rs8.Fields("GW").Value 'CC毛重
            Rs9.Fields("UNIT").Value = Rs8.Fields("UNIT").Value '單位
            Rs9.Fields("MEA").Value = Rs8.Fields("MEA").Value '單位材積
            Rs9.Update()
        End If
        ' Rs8 and its connection are closed only after the copy, and RsOp8 is set to "N" to match
        ' the closed state.
        Rs8.Close()
        Conn8.Close() '關檔
        RsOp8 = "N"
        '狀態工作底稿顯示項次
        Rs9.Seek(StatuPageBeginItem)
        If Rs9.EOF = False Then
            StatuPageBeginItem = CStr(Rs9.Fields("NBR").Value) '狀態顯示工作底稿項次
            PageBeginItem2 = CStr(Rs9.Fields("FCTY").Value) '狀態顯示工作底稿工廠
        Else '行尾移前
            Rs9.MoveFirst()
            StatuPageBeginItem = CStr(Rs9.Fields("NBR").Value) '狀態顯示工作底稿項次
            PageBeginItem2 = CStr(Rs9.Fields("FCTY").Value) '狀態顯示工作底稿工廠
        End If
        ' GG is set to "1" for a live record. At EOF the cursor steps back one and GG is "0"
        ' before FieldValueAdd runs, so the text boxes are always read while the cursor sits on a
        ' record.
        If Rs9.EOF = False Then
            GG = "1"
            '工作底稿已建立, 顯示檔案值
            Call FieldValueAdd()
        Else '行尾時移前
            '輸入複位
            Rs9.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim S1 As String()
        ' The snapshot copies Txt0–Txt16 as they stand right after FieldValueAdd, and it becomes
        ' grid row 0. Each later block moves one record forward and captures the next row the same
        ' way.
        S1 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs9.MoveNext()  '向下捲動
        ' With only three records from the start, S1–S3 take records one to three. From S4 on,
        ' MoveNext hits EOF, steps back to record three and sets GG to "0", so S4–S8 are all read
        ' on record three.
        If Rs9.EOF = False Then
            GG = "1"
            '工作底稿已建立, 顯示檔案值
            Call FieldValueAdd()
        Else '行尾時移前
            '輸入複位
            Rs9.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim S2 As String()
        S2 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs9.MoveNext()  '向下捲動
        If Rs9.EOF = False Then
            GG = "1"
            '工作底稿已建立, 顯示檔案值
            Call FieldValueAdd()
        Else '行尾時移前
            '輸入複位
            Rs9.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim S3 As String()
        S3 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs9.MoveNext()  '向下捲動
        If Rs9.EOF = False Then
            GG = "1"
            '工作底稿已建立, 顯示檔案值
            Call FieldValueAdd()
        Else '行尾時移前
            '輸入複位
            Rs9.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim S4 As String()
        S4 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs9.MoveNext()  '向下捲動
        If Rs9.EOF = False Then
            GG = "1"
            '工作底稿已建立, 顯示檔案值
            Call FieldValueAdd()
        Else '行尾時移前
            '輸入複位
            Rs9.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim S5 As String()
        S5 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs9.MoveNext()  '向下捲動
        If Rs9.EOF = False Then
            GG = "1"
            '工作底稿已建立, 顯示檔案值
            Call FieldValueAdd()
        Else '行尾時移前
            '輸入複位
            Rs9.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim S6 As String()
        S6 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs9.MoveNext()  '向下捲動
        If Rs9.EOF = False Then
            GG = "1"
            '工作底稿已建立, 顯示檔案值
            Call FieldValueAdd()
        Else '行尾時移前
            '輸入複位
            Rs9.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim S7 As String()
        S7 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs9.MoveNext()  '向下捲動
        If Rs9.EOF = False Then
            GG = "1"
            '工作底稿已建立, 顯示檔案值
            Call FieldValueAdd()
        Else '行尾時移前
            '輸入複位
            Rs9.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        Dim S8 As String()
        S8 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs9.MoveNext()  '向下捲動
        ' S8 was captured on the eighth record. This MoveNext moves to a ninth record if one
        ' exists, and in either branch MovePrevious returns to the last row shown, so
        ' StatuPageEndItem and PageEndItem2 name the page's final displayed record.
        If Rs9.EOF = False Then
            GG = "1"
            '工作底稿已建立, 顯示檔案值
            Call FieldValueAdd()
            '狀態工作底稿顯示項次
            '行尾移前
            Rs9.MovePrevious()
            StatuPageEndItem = CStr(Rs9.Fields("NBR").Value) '狀態顯示工作底稿項次
            PageEndItem2 = CStr(Rs9.Fields("FCTY").Value) '狀態顯示工作底稿工廠
        Else '行尾時移前
            '輸入複位
            Rs9.MovePrevious()
            StatuPageEndItem = CStr(Rs9.Fields("NBR").Value) '狀態顯示工作底稿項次
            PageEndItem2 = CStr(Rs9.Fields("FCTY").Value) '狀態顯示工作底稿工廠
            GG = "0"
            Call FieldValueAdd()
        End If
        ' The eight snapshots are added in order, so grid row index 0–7 follows record order from
        ' the page start.
        Dim lRowArr() As Object = New Object() {S1, S2, S3, S4, S5, S6, S7, S8}

        For Each lStrArr As String() In lRowArr
            DGd1.Rows.Add(lStrArr)
        Next

        ' These fixed heights set each row to one ninth of the grid height. AutoResizeRows then
        ' resizes each row to fit its cell contents.
        Dim aRow As DataGridViewRow = DGd1.Rows.Item(0)
        aRow.Height = DGd1.Height / 9
        Dim aRow1 As DataGridViewRow = DGd1.Rows.Item(1)
        aRow1.Height = DGd1.Height / 9
        Dim aRow2 As DataGridViewRow = DGd1.Rows.Item(2)
        aRow2.Height = DGd1.Height / 9
        Dim aRow3 As DataGridViewRow = DGd1.Rows.Item(3)
        aRow3.Height = DGd1.Height / 9
        Dim aRow4 As DataGridViewRow = DGd1.Rows.Item(4)
        aRow4.Height = DGd1.Height / 9
        Dim aRow5 As DataGridViewRow = DGd1.Rows.Item(5)
        aRow5.Height = DGd1.Height / 9
        Dim aRow6 As DataGridViewRow = DGd1.Rows.Item(6)
        aRow6.Height = DGd1.Height / 9
        Dim aRow7 As DataGridViewRow = DGd1.Rows.Item(7)
        aRow7.Height = DGd1.Height / 9
        DGd1.AutoResizeRows(DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders)
        '
        LblExp3.Visible = True
        LblExp3.Top = ScrRate * 3700
        LblExp3.Left = Me.Left + ScrRate2 * 0
        LblExp3.Height = ScrRate * 300
        LblExp3.Width = ScrRate2 * 9600
        ' Labels 0–6 form the left column and 7–13 the right column, which is shifted by
        ' ScrRate2*4800. For i = 9, the row is 9-7 = 2, so Top = ScrRate*(4000+600). Each Text8
        ' box sits immediately right of its label at the same Top.
        For i = 0 To 13
            Me.Controls("Label3" & CStr(i)).Visible = True
            If i <= 6 Then
                Me.Controls("Label3" & CStr(i)).Top = ScrRate * 4000 + i * ScrRate * 300
                Me.Controls("Label3" & CStr(i)).Left = Me.Left + ScrRate2 * 0
            Else
                Me.Controls("Label3" & CStr(i)).Top = ScrRate * 4000 + (i - 7) * ScrRate * 300
                Me.Controls("Label3" & CStr(i)).Left = Me.Left + ScrRate2 * 4800
            End If
            Me.Controls("Label3" & CStr(i)).Height = ScrRate * 300
            Me.Controls("Label3" & CStr(i)).Width = ScrRate2 * 1000
            Me.Controls("Text8" & CStr(i)).Visible = True
            Me.Controls("Text8" & CStr(i)).Left = Me.Controls("Label3" & CStr(i)).Left + Me.Controls("Label3" & CStr(i)).Width
            Me.Controls("Text8" & CStr(i)).Top = Me.Controls("Label3" & CStr(i)).Top
            Me.Controls("Text8" & CStr(i)).Height = ScrRate * 300
            Me.Controls("Text8" & CStr(i)).Width = ScrRate2 * 3000
        Next
        Label30.Text = "工    廠"
        Label31.Text = "實際利潤"
        Label32.Text = "採購成本"
        Label33.Text = "報價日"
        Label34.Text = "1 箱數量"
        Label35.Text = "1 箱材積"
        Label36.Text = "單    位"
        Label37.Text = "單位材積"
        Label38.Text = "US$ 報價"
        Label39.Text = "日    期"
        Label310.Text = "本單匯率"
        Label311.Text = "本單運費"
        Label312.Text = "原廠編號"
        Label313.Text = ""
        ' WkTrns "2" copies values from the quote screen's boxes and variables. WkFa and WkPft
        ' keep the factory and profit alongside the displayed text. Format "###.##" keeps at most
        ' two decimals and drops trailing optional digits, so 12.5 shows as "12.5".
        If WkTrns = "2" Then
            LblExp3.Text = "下列資料由報價單或P/I檔及記錄檔調出, 可改工廠代碼及利潤 ! 按 PAGEDOWN 鍵重算 US$ 價 !"
            Text80.Text = Text112.Text
            WkFa = Text112.Text '2002/12/19
            Text81.Text = Format(OPFT, "###.##")
            WkPft = OPFT '2002/12/19
            Text82.Text = Text114.Text
            Text83.Text = Text420.Text
            Text84.Text = Text116.Text
            Text85.Text = Text117.Text
            Text86.Text = Text19.Text
            Text87.Text = Text115.Text
            Text88.Text = Text111.Text
            Text89.Text = Text416.Text
            Text810.Text = CStr(MQRAT) '2002/12/19
            Text811.Text = CStr(MFRT) '2002/12/19
            Text812.Text = Text10.Text
            Text813.Text = ""
            ' Text818 and Text819 are outside the 0–13 layout loop, so this method sets their text
            ' but not their position.
            Text818.Text = Text118.Text
            Text819.Text = Text119.Text
        End If
        ' For WkTrns "1", CSDO "Y" takes every value from variables already set for the customer.
        ' Otherwise values come from the worksheet record, with profit set to 0 and Text88 left
        ' empty. When WkTrns is any other value, LblExp3 and the Text8 boxes are left as they
        ' were.
        If WkTrns = "1" Then
            '1.客戶單
            If CSDO = "Y" Then
                LblExp3.Text = "下列資料由客戶檔及記錄檔調出, 可改工廠代碼及利潤 ! 按 PAGEDOWN 鍵重算 US$ 價 !"
                Text80.Text = OMFA
                WkFa = OMFA '2002/12/19
                Text81.Text = Format(OPFT, "###.##")
                WkPft = OPFT '2002/12/19
                Text82.Text = CStr(MC)
                Text83.Text = Text420.Text
                Text84.Text = CStr(MPQ)
                Text85.Text = CStr(MCFT)
                Text86.Text = Text19.Text
                Text87.Text = CStr(MMEA)
                Text88.Text = CStr(MQUP)
                Text89.Text = Text416.Text
                Text810.Text = CStr(MQRAT) '2002/12/19
                Text811.Text = CStr(MFRT) '2002/12/19
                Text812.Text = CStr(MNBR)
                Text813.Text = ""
                Text818.Text = MNW
                Text819.Text = MGW
            Else '客戶沒報過
                LblExp3.Text = "[客戶沒報過]資料由工廠檔及記錄檔調出, 可改工廠代碼及利潤 ! 按 PAGEDOWN 鍵重算 US$ 價 !"
                Rs9.Requery()
                Rs9.Index = "NBRFCTY"
                ' The first seek looks for an exact match on both NBR and the factory held in MFA.
                ' If that fails, a seek on NBR alone takes the first record for that number, while
                ' MFA is still shown as the factory. If both fail, no box is filled.
                Rs9.Seek(New Object() {MNBR, MFA})
                If Rs9.EOF = False Then
                    Text80.Text = MFA
                    WkFa = MFA '2002/12/19
                    Text81.Text = 0
                    WkPft = 0 '2002/12/19
                    Text82.Text = CStr(Rs9.Fields("NOWPRC").Value) '工廠報價
                    Text83.Text = CStr(Rs9.Fields("PDTE").Value)
                    Text84.Text = CStr(Rs9.Fields("QNTY").Value)
                    Text85.Text = CStr(Rs9.Fields("PACK").Value)
                    Text86.Text = CStr(Rs9.Fields("UNIT").Value) '工廠產品單位
                    Text87.Text = CStr(Rs9.Fields("MEA").Value)
                    Text88.Text = ""
                    Text89.Text = Text416.Text
                    Text810.Text = CStr(MQRAT) '2002/12/19
                    Text811.Text = CStr(MFRT) '2002/12/19
                    Text812.Text = CStr(MNBR)
                    Text813.Text = ""
                    Text818.Text = CStr(Rs9.Fields("NW").Value) '工廠產品淨重
                    Text819.Text = CStr(Rs9.Fields("GW").Value) '工廠產品毛重
                Else
                    Rs9.Seek(MNBR)
                    If Rs9.EOF = False Then
                        Text80.Text = MFA
                        WkFa = MFA '2002/12/19
                        Text81.Text = 0
                        WkPft = 0 '2002/12/19
                        Text82.Text = CStr(Rs9.Fields("NOWPRC").Value) '工廠報價
                        Text83.Text = CStr(Rs9.Fields("PDTE").Value)
                        Text84.Text = CStr(Rs9.Fields("QNTY").Value)
                        Text85.Text = CStr(Rs9.Fields("PACK").Value)
                        Text86.Text = CStr(Rs9.Fields("UNIT").Value) '工廠產品單位
                        Text87.Text = CStr(Rs9.Fields("MEA").Value)
                        Text88.Text = ""
                        Text89.Text = Text416.Text
                        Text810.Text = CStr(MQRAT) '2002/12/19
                        Text811.Text = CStr(MFRT) '2002/12/19
                        Text812.Text = CStr(MNBR)
                        Text813.Text = ""
                        Text818.Text = CStr(Rs9.Fields("NW").Value) '工廠產品淨重
                        Text819.Text = CStr(Rs9.Fields("GW").Value) '工廠產品毛重
                    End If
                End If
            End If
        End If
        Text80.Focus()
        '尋找記錄檔作者再設置
        Cmd09.Visible = True
        ' The button is placed just below Label36, the last row of the left label column, with a
        ' margin of ScrRate*100, and it spans the full layout width.
        Cmd09.Top = Label36.Top + Label36.Height + ScrRate * 100
        Cmd09.Left = Me.Left + ScrRate2 * 0
        Cmd09.Height = ScrRate * 400
        Cmd09.Width = ScrRate2 * 9600
        Cmd09.Text = "如果要將工作底稿的相同工廠的成本以此筆資採購價取代 !請點此一下"
    End Sub

End Class
