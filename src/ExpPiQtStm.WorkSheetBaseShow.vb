' Lays out the form's worksheet view and fills it from the Rs9 recordset. The view has a strip of
' buttons, an eight-row grid, and a panel of fourteen label and text pairs, all sized through
' ScrRate and ScrRate2. WorkSheetBaseShow positions Rs9 at the page start and clears nulls in that
' record. It then overwrites the record from Rs8, found by MNBR, and walks forward up to eight
' records, copying Txt0–Txt16 into one grid row after each FieldValueAdd call. The page bounds it
' leaves in StatuPageBeginItem, PageBeginItem2, StatuPageEndItem and PageEndItem2 are form-level
' state kept between calls, and the panel's source depends on WkTrns and CSDO.
Imports ADODB
Imports ADOX
Imports System.Data.OleDb
Imports PELNEREX.GenFun
Imports PELNEREX.ExpTableStru
Imports PELNEREX.GenSpecFun
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Partial Public Class ExpPiQtStm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Needs Rs9 open on a table with an index named NBRFCTY and at least one record, since
    ''' MoveFirst and the field reads below assume a current record. Rs8 and Conn8 must be usable
    ''' right after AdoFctyFile and ConnFctyTbl run.
    ''' </summary>
    Public Sub WorkSheetBaseShow()
        ControlHide()
        DGd1.Rows.Clear()
        ' Top and Height scale by ScrRate and the form's Left and Width by ScrRate2, so the layout
        ' follows those two factors rather than fixed pixels.
        Me.Top = 0
        Me.Left = ScrRate2 * 50
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600
        ' The three buttons are found by name and placed side by side, each ScrRate*3200 wide,
        ' e.g. Idx 2 starts at ScrRate*6400. Renaming Cmd10–Cmd12 would break these lookups.
        For Idx As Integer = 0 To 2
            Me.Controls("Cmd1" & Idx).Visible = True
            Me.Controls("Cmd1" & Idx).Top = ScrRate * 700
            Me.Controls("Cmd1" & Idx).Left = ScrRate * 0 + ScrRate * Idx * 3200
            Me.Controls("Cmd1" & Idx).Height = ScrRate * 500
            Me.Controls("Cmd1" & Idx).Width = ScrRate * 3200
        Next Idx
        ' Cmd10 and Cmd11 stay visible but captionless; only Cmd12 gets text, the return-to-quote
        ' caption.
        Cmd10.Text = ""
        Cmd11.Text = ""
        Cmd12.Text = "返回報價畫面"
        DGd1.Rows.Clear()
        DGd1.Visible = True
        DGd1.Height = ScrRate * 2400
        DGd1.Width = Me.Width - 20
        ' Places the grid directly under the button strip, so moving the buttons moves the grid.
        DGd1.Top = Cmd10.Top + Cmd10.Height
        DGd1.Left = 20
        ' Seventeen columns match the 17-element row arrays WA–WH built below. Only columns 0–13
        ' are named here: 9–13 get blank headers and 14–16 keep their defaults.
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False
        ' The header is one ninth of the grid height, the same as each of the eight data rows set
        ' later, so header plus eight rows fill the grid.
        DGd1.ColumnHeadersHeight = DGd1.Height / 9
        DGd1.Columns(0).Name = "序號"
        DGd1.Columns(1).Name = "原廠編號"
        DGd1.Columns(2).Name = "工廠"
        DGd1.Columns(3).Name = "工廠報價"
        DGd1.Columns(4).Name = "日期 "
        DGd1.Columns(5).Name = "單位"
        DGd1.Columns(6).Name = "一箱"
        DGd1.Columns(7).Name = "材積"
        DGd1.Columns(8).Name = "PC材"
        DGd1.Columns(9).Name = ""
        DGd1.Columns(10).Name = ""
        DGd1.Columns(11).Name = ""
        DGd1.Columns(12).Name = ""
        DGd1.Columns(13).Name = ""
        ShowColum = 12
        CC = 1
        Rs9.Requery()
        ' The index is set after Requery and before any Seek, since Seek works against the current
        ' index.
        Rs9.Index = "NBRFCTY"
        ' On the first show (BeginShow "Y") paging starts at the first record, and the flag is
        ' cleared so later calls resume from StatuPageBeginItem. A seek that finds nothing falls
        ' back to the first record.
        If BeginShow = "Y" Then
            Rs9.MoveFirst()
            StatuPageBeginItem = Rs9.Fields("NBR").Value
            BeginShow = "N"
        Else
            Rs9.Seek(StatuPageBeginItem)
            If Rs9.EOF = False Then
                StatuPageBeginItem = Rs9.Fields("NBR").Value
                PageBeginItem2 = Rs9.Fields("FCTY").Value
            Else
                Rs9.MoveFirst()
                StatuPageBeginItem = Rs9.Fields("NBR").Value
                PageBeginItem2 = Rs9.Fields("FCTY").Value
            End If
        End If
        '以下將所有 null 字串改為沒有資料 , int 改為 "0"
        For I As Integer = 0 To Rs9.Fields.Count - 1
            ' Only the current record is cleaned, and each null field is saved with its own
            ' Update. The values written back are permanent in the table, not just for display.
            If IsDBNull(Rs9.Fields(I).Value) = True Then
                If Rs9.Fields(I).Type = ADODB.DataTypeEnum.adVarWChar Then
                    Rs9.Fields(I).Value = ""
                Else
                    Rs9.Fields(I).Value = 0
                End If
                Rs9.Update()
            End If
        Next I

        ' MFA keeps the trimmed factory code of the page's first record; it is reused in the
        ' composite seek of the WkTrns "1" branch.
        MFA = Trim(Rs9.Fields("FCTY").Value)
        AdoFctyFile()
        ConnFctyTbl()
        Rs8.Requery()
        Rs8.Index = "NBR"
        ' The lookup uses MNBR, not the NBR of the current Rs9 record. When it matches, nine
        ' fields from Rs8 overwrite the current Rs9 record and are saved.
        Rs8.Seek(MNBR)
        If Rs8.EOF = False Then
            Rs9.Fields("NOWPRC").Value = Rs8.Fields("NOWPRC").Value
            Rs9.Fields("FCTYNBR").Value = Rs8.Fields("FCTYNBR").Value
            Rs9.Fields("PDTE").Value = Rs8.Fields("PDTE").Value()
            Rs9.Fields("QNTY").Value = Rs8.Fields("QNTY").Value
            Rs9.Fields("PACK").Value = Rs8.Fields("PACK").Value
            Rs9.Fields("NW").Value = Rs8.Fields("NW").Value
            Rs9.Fields("GW").Value = Rs8.Fields("GW").Value
            Rs9.Fields("UNIT").Value = Rs8.Fields("UNIT").Value
            Rs9.Fields("MEA").Value = Rs8.Fields("MEA").Value
            Rs9.Update()
        End If
        ' Rs8 and Conn8 are closed before the grid is built, and RsOp8 "N" records that closed
        ' state for other code.
        Rs8.Close()
        Conn8.Close()
        RsOp8 = "N"
        ' Seeks the page start again before collecting rows. On the first show this is also where
        ' PageBeginItem2 gets set, since the BeginShow branch above does not set it.
        Rs9.Seek(StatuPageBeginItem)
        If Rs9.EOF = False Then
            StatuPageBeginItem = Rs9.Fields("NBR").Value
            PageBeginItem2 = Rs9.Fields("FCTY").Value
        Else
            Rs9.MoveFirst()
            StatuPageBeginItem = Rs9.Fields("NBR").Value
            PageBeginItem2 = Rs9.Fields("FCTY").Value
        End If

        ' GG is "1" when FieldValueAdd runs on a real next record and "0" when the cursor ran past
        ' the end and was moved back onto the last record.
        If Rs9.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs9.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        ' Each block snapshots Txt0–Txt16 into a row array, then advances. Past the end,
        ' MovePrevious keeps the cursor on the last record, so the remaining rows repeat it.
        ' Example: with two records left from the page start, WA holds the first and WB through WH
        ' all hold the second.
        Dim WA(16) As String
        WA(0) = Txt0.Text
        WA(1) = Txt1.Text
        WA(2) = Txt2.Text
        WA(3) = Txt3.Text
        WA(4) = Txt4.Text
        WA(5) = Txt5.Text
        WA(6) = Txt6.Text
        WA(7) = Txt7.Text
        WA(8) = Txt8.Text
        WA(9) = Txt9.Text
        WA(10) = Txt10.Text
        WA(11) = Txt11.Text
        WA(12) = Txt12.Text
        WA(13) = Txt13.Text
        WA(14) = Txt14.Text
        WA(15) = Txt15.Text
        WA(16) = Txt16.Text
        Rs9.MoveNext()
        If Rs9.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs9.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim WB(16) As String
        WB(0) = Txt0.Text
        WB(1) = Txt1.Text
        WB(2) = Txt2.Text
        WB(3) = Txt3.Text
        WB(4) = Txt4.Text
        WB(5) = Txt5.Text
        WB(6) = Txt6.Text
        WB(7) = Txt7.Text
        WB(8) = Txt8.Text
        WB(9) = Txt9.Text
        WB(10) = Txt10.Text
        WB(11) = Txt11.Text
        WB(12) = Txt12.Text
        WB(13) = Txt13.Text
        WB(14) = Txt14.Text
        WB(15) = Txt15.Text
        WB(16) = Txt16.Text
        Rs9.MoveNext()
        If Rs9.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs9.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim WC(16) As String
        WC(0) = Txt0.Text
        WC(1) = Txt1.Text
        WC(2) = Txt2.Text
        WC(3) = Txt3.Text
        WC(4) = Txt4.Text
        WC(5) = Txt5.Text
        WC(6) = Txt6.Text
        WC(7) = Txt7.Text
        WC(8) = Txt8.Text
        WC(9) = Txt9.Text
        WC(10) = Txt10.Text
        WC(11) = Txt11.Text
        WC(12) = Txt12.Text
        WC(13) = Txt13.Text
        WC(14) = Txt14.Text
        WC(15) = Txt15.Text
        WC(16) = Txt16.Text
        Rs9.MoveNext()
        If Rs9.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs9.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim WD(16) As String
        WD(0) = Txt0.Text
        WD(1) = Txt1.Text
        WD(2) = Txt2.Text
        WD(3) = Txt3.Text
        WD(4) = Txt4.Text
        WD(5) = Txt5.Text
        WD(6) = Txt6.Text
        WD(7) = Txt7.Text
        WD(8) = Txt8.Text
        WD(9) = Txt9.Text
        WD(10) = Txt10.Text
        WD(11) = Txt11.Text
        WD(12) = Txt12.Text
        WD(13) = Txt13.Text
        WD(14) = Txt14.Text
        WD(15) = Txt15.Text
        WD(16) = Txt16.Text
        Rs9.MoveNext()
        If Rs9.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs9.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim WE(16) As String
        WE(0) = Txt0.Text
        WE(1) = Txt1.Text
        WE(2) = Txt2.Text
        WE(3) = Txt3.Text
        WE(4) = Txt4.Text
        WE(5) = Txt5.Text
        WE(6) = Txt6.Text
        WE(7) = Txt7.Text
        WE(8) = Txt8.Text
        WE(9) = Txt9.Text
        WE(10) = Txt10.Text
        WE(11) = Txt11.Text
        WE(12) = Txt12.Text
        WE(13) = Txt13.Text
        WE(14) = Txt14.Text
        WE(15) = Txt15.Text
        WE(16) = Txt16.Text
        Rs9.MoveNext()
        If Rs9.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs9.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim WF(16) As String
        WF(0) = Txt0.Text
        WF(1) = Txt1.Text
        WF(2) = Txt2.Text
        WF(3) = Txt3.Text
        WF(4) = Txt4.Text
        WF(5) = Txt5.Text
        WF(6) = Txt6.Text
        WF(7) = Txt7.Text
        WF(8) = Txt8.Text
        WF(9) = Txt9.Text
        WF(10) = Txt10.Text
        WF(11) = Txt11.Text
        WF(12) = Txt12.Text
        WF(13) = Txt13.Text
        WF(14) = Txt14.Text
        WF(15) = Txt15.Text
        WF(16) = Txt16.Text
        Rs9.MoveNext()
        If Rs9.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs9.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim WG(16) As String
        WG(0) = Txt0.Text
        WG(1) = Txt1.Text
        WG(2) = Txt2.Text
        WG(3) = Txt3.Text
        WG(4) = Txt4.Text
        WG(5) = Txt5.Text
        WG(6) = Txt6.Text
        WG(7) = Txt7.Text
        WG(8) = Txt8.Text
        WG(9) = Txt9.Text
        WG(10) = Txt10.Text
        WG(11) = Txt11.Text
        WG(12) = Txt12.Text
        WG(13) = Txt13.Text
        WG(14) = Txt14.Text
        WG(15) = Txt15.Text
        WG(16) = Txt16.Text
        Rs9.MoveNext()
        If Rs9.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs9.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim WH(16) As String
        WH(0) = Txt0.Text
        WH(1) = Txt1.Text
        WH(2) = Txt2.Text
        WH(3) = Txt3.Text
        WH(4) = Txt4.Text
        WH(5) = Txt5.Text
        WH(6) = Txt6.Text
        WH(7) = Txt7.Text
        WH(8) = Txt8.Text
        WH(9) = Txt9.Text
        WH(10) = Txt10.Text
        WH(11) = Txt11.Text
        WH(12) = Txt12.Text
        WH(13) = Txt13.Text
        WH(14) = Txt14.Text
        WH(15) = Txt15.Text
        WH(16) = Txt16.Text
        ' Looks ahead to a ninth record. If it exists, FieldValueAdd runs on it and the cursor
        ' steps back, so StatuPageEndItem and PageEndItem2 name the eighth record shown. Otherwise
        ' they name the last record.
        Rs9.MoveNext()
        If Rs9.EOF = False Then
            GG = "1"
            FieldValueAdd()
            Rs9.MovePrevious()
            StatuPageEndItem = Rs9.Fields("NBR").Value
            PageEndItem2 = Rs9.Fields("FCTY").Value
        Else
            Rs9.MovePrevious()
            StatuPageEndItem = Rs9.Fields("NBR").Value
            PageEndItem2 = Rs9.Fields("FCTY").Value
            GG = "0"
            FieldValueAdd()
        End If

        ' Rows are added in order WA to WH, each string array supplying all 17 column values.
        Dim RowData() As Object = {WA, WB, WC, WD, WE, WF, WG, WH}
        For Each item As String() In RowData
            DGd1.Rows.Add(item)
        Next
        ' Each of the eight rows is set to one ninth of the grid height before the AutoResizeRows
        ' call below.
        Dim Row1 As DataGridViewRow = DGd1.Rows(0)
        Row1.Height = DGd1.Height / 9

        Dim Row2 As DataGridViewRow = DGd1.Rows(1)
        Row2.Height = DGd1.Height / 9
        Dim Row3 As DataGridViewRow = DGd1.Rows(2)
        Row3.Height = DGd1.Height / 9
        Dim Row4 As DataGridViewRow = DGd1.Rows(3)
        Row4.Height = DGd1.Height / 9
        Dim Row5 As DataGridViewRow = DGd1.Rows(4)
        Row5.Height = DGd1.Height / 9
        Dim Row6 As DataGridViewRow = DGd1.Rows(5)
        Row6.Height = DGd1.Height / 9
        Dim Row7 As DataGridViewRow = DGd1.Rows(6)
        Row7.Height = DGd1.Height / 9
        Dim Row8 As DataGridViewRow = DGd1.Rows(7)
        Row8.Height = DGd1.Height / 9
        ' AllCellsExceptHeaders resizes rows to fit their contents, so the one-ninth heights set
        ' above are only a starting point.
        DGd1.AutoResizeRows(DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders)
        LblExp3.Visible = True
        LblExp3.Top = ScrRate * 3700
        LblExp3.Left = ScrRate2 * 0
        LblExp3.Height = ScrRate * 300
        LblExp3.Width = ScrRate2 * 9600
        ' Fourteen pairs form two columns of seven rows spaced ScrRate*300 apart from
        ' ScrRate*4000. Idx 0–6 sit at left 0; Idx 7–13 sit at ScrRate2*4800 using row Idx-7.
        ' Example: Idx 9 gets top ScrRate*4600, level with Idx 2. Each Text8 box sits right of its
        ' label at the same top.
        For Idx As Integer = 0 To 13
            Me.Controls("Label3" & Idx).Visible = True
            If Idx <= 6 Then
                Me.Controls("Label3" & Idx).Top = ScrRate * 4000 + Idx * ScrRate * 300
                Me.Controls("Label3" & Idx).Left = ScrRate2 * 0
            Else
                Me.Controls("Label3" & Idx).Top = ScrRate * 4000 + (Idx - 7) * ScrRate * 300
                Me.Controls("Label3" & Idx).Left = ScrRate2 * 4800
            End If
            Me.Controls("Label3" & Idx).Height = ScrRate * 300
            Me.Controls("Label3" & Idx).Width = ScrRate2 * 1000
            Me.Controls("Text8" & Idx).Visible = True
            Me.Controls("Text8" & Idx).Left = Me.Controls("Label3" & Idx).Left + Me.Controls("Label3" & Idx).Width
            Me.Controls("Text8" & Idx).Top = Me.Controls("Label3" & Idx).Top
            Me.Controls("Text8" & Idx).Height = ScrRate * 300
            Me.Controls("Text8" & Idx).Width = ScrRate2 * 3000
        Next Idx
        ' Label30–Label36 caption the left column and Label37–Label313 the right one. Label313 is
        ' blank, so Text813 has no caption.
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
        ' With WkTrns "2" the panel copies values already on the form plus OPFT, MQRAT and MFRT.
        ' WkFa and WkPft keep the factory and profit shown. Text818 and Text819 are filled but not
        ' placed by the layout loop.
        If WkTrns = "2" Then
            LblExp3.Text = "下列資料由報價單或P/I檔及記錄檔調出, 可改工廠代碼及利潤 ! 按 PAGEDOWN 鍵重算 US$ 價 !"
            Text80.Text = Text112.Text
            WkFa = Text112.Text
            ' The "###.##" pattern shows at most two decimals, e.g. an OPFT of 12.5 shows as
            ' "12.5".
            Text81.Text = Format(OPFT, "###.##")
            WkPft = OPFT
            Text82.Text = Text114.Text
            Text83.Text = Text420.Text
            Text84.Text = Text116.Text
            Text85.Text = Text117.Text
            Text86.Text = Text19.Text
            Text87.Text = Text115.Text
            Text88.Text = Text111.Text
            Text89.Text = Text416.Text
            Text810.Text = MQRAT
            Text811.Text = MFRT
            Text812.Text = Text10.Text
            Text813.Text = ""
            Text818.Text = Text118.Text
            Text819.Text = Text119.Text
        End If
        ' WkTrns "1" with CSDO "Y" fills the panel from OMFA, OPFT, MC, MPQ, MCFT, MMEA, MQUP, MNW
        ' and MGW. Any WkTrns other than "1" or "2" leaves the panel and LblExp3 as they were.
        If WkTrns = "1" Then
            If CSDO = "Y" Then
                LblExp3.Text = "下列資料由客戶檔及記錄檔調出, 可改工廠代碼及利潤 ! 按 PAGEDOWN 鍵重算 US$ 價 !"
                Text80.Text = OMFA
                WkFa = OMFA
                Text81.Text = Format(OPFT, "###.##")
                WkPft = OPFT
                Text82.Text = MC
                Text83.Text = Text420.Text
                Text84.Text = MPQ
                Text85.Text = MCFT
                Text86.Text = Text19.Text
                Text87.Text = MMEA
                Text88.Text = MQUP
                Text89.Text = Text416.Text
                Text810.Text = MQRAT
                Text811.Text = MFRT
                Text812.Text = MNBR
                Text813.Text = ""
                Text818.Text = MNW
                Text819.Text = MGW
            Else
                ' Without CSDO "Y", the record is sought by the composite key {MNBR, MFA}, falling
                ' back to a seek on MNBR alone. Profit starts at 0 and Text88 is blank. If neither
                ' seek finds a record, the panel keeps its earlier texts. Either seek moves the
                ' Rs9 cursor away from the page end set above.
                LblExp3.Text = "[客戶沒報過]資料由工廠檔及記錄檔調出, 可改工廠代碼及利潤 ! 按 PAGEDOWN 鍵重算 US$ 價 !"
                Rs9.Requery()
                Rs9.Index = "NBRFCTY"
                Rs9.Seek(New Object() {MNBR, MFA})
                If Rs9.EOF = False Then
                    Text80.Text = MFA
                    WkFa = MFA
                    Text81.Text = 0
                    WkPft = 0
                    Text82.Text = Rs9.Fields("NOWPRC").Value
                    Text83.Text = Rs9.Fields("PDTE").Value
                    Text84.Text = Rs9.Fields("QNTY").Value
                    Text85.Text = Rs9.Fields("PACK").Value
                    Text86.Text = Rs9.Fields("UNIT").Value
                    Text87.Text = Rs9.Fields("MEA").Value
                    Text88.Text = ""
                    Text89.Text = Text416.Text
                    Text810.Text = MQRAT
                    Text811.Text = MFRT
                    Text812.Text = MNBR
                    Text813.Text = ""
                    Text818.Text = Rs9.Fields("NW").Value
                    Text819.Text = Rs9.Fields("GW").Value
                Else
                    Rs9.Seek(MNBR)
                    If Rs9.EOF = False Then
                        Text80.Text = MFA
                        WkFa = MFA
                        Text81.Text = 0
                        WkPft = 0
                        Text82.Text = Rs9.Fields("NOWPRC").Value
                        Text83.Text = Rs9.Fields("PDTE").Value
                        Text84.Text = Rs9.Fields("QNTY").Value
                        Text85.Text = Rs9.Fields("PACK").Value
                        Text86.Text = Rs9.Fields("UNIT").Value
                        Text87.Text = Rs9.Fields("MEA").Value
                        Text88.Text = ""
                        Text89.Text = Text416.Text
                        Text810.Text = MQRAT
                        Text811.Text = MFRT
                        Text812.Text = MNBR
                        Text813.Text = ""
                        Text818.Text = Rs9.Fields("NW").Value
                        Text819.Text = Rs9.Fields("GW").Value
                    End If
                End If
            End If
        End If
        ' Focus goes to the factory code box, which LblExp3 names as editable along with profit.
        Text80.Focus()
        Cmd09.Visible = True
        ' Cmd09 spans the full width just below Label36, the last row of the left column, so
        ' changing the panel rows means moving this button as well.
        Cmd09.Top = Label36.Top + Label36.Height + ScrRate * 100
        Cmd09.Left = ScrRate2 * 0
        Cmd09.Height = ScrRate * 400
        Cmd09.Width = ScrRate2 * 9600
        Cmd09.Text = "如果要將工作底稿的相同工廠的成本以此筆資採購價取代 !請點此一下"

    End Sub


End Class
