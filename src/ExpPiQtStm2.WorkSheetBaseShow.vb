' Builds the worksheet screen of the form. It lays out buttons, a grid and two columns of labelled
' text boxes, then fills them from ADO recordsets and screen fields. Rs9 is positioned at the
' saved page start or at its first record. Its current record is cleared of nulls and updated from
' the factory table Rs8, and then eight consecutive records are rendered one by one through
' FieldValueAdd into Txt0–Txt16 and copied into grid rows. The page start and end keys are written
' back to form-level fields, and WkTrns and CSDO choose where the Text80–Text819 edit boxes get
' their values.
Imports ADODB
Imports Microsoft.VisualBasic.PowerPacks

Partial Public Class ExpPiQtStm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Expects Rs9 to be open with an index named NBRFCTY and to hold at least one record, because
    ''' MoveFirst and the NBR reads have no empty-recordset path. BeginShow, StatuPageBeginItem,
    ''' PageBeginItem2 and the end keys are form-level state, so this method both reads and rewrites
    ''' them and a later call resumes from what it leaves.
    ''' </summary>
    Public Sub WorkSheetBaseShow()
        Dim I As Integer
        ' Eight row buffers, one per grid row in display order (X3 first, S3 last), each with 17
        ' slots matching Txt0–Txt16 and the grid's 17 columns.
        Dim X3(16) As String, Y3(16) As String, Z3(16) As String, W3(16) As String, V3(16) As String
        Dim U3(16) As String, T3(16) As String, S3(16) As String
        ControlHide()

        DGd1.Rows.Clear()
        Me.Top = 0
        Me.Left = ScrRate2 * 50
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600
        For I = 0 To 2
            Controls.Item("Cmd1" + CStr(I)).Visible = True
            Controls.Item("Cmd1" + CStr(I)).Top = ScrRate * 700
            Controls.Item("Cmd1" + CStr(I)).Left = ScrRate * 0 + ScrRate * I * 3200
            Controls.Item("Cmd1" + CStr(I)).Height = ScrRate * 500
            Controls.Item("Cmd1" + CStr(I)).Width = ScrRate * 3200
        Next I
        Cmd10.Text = ""
        Cmd11.Text = ""
        Cmd12.Text = "返回報價畫面"
        DGd1.Rows.Clear()
        DGd1.Visible = True
        DGd1.Height = ScrRate * 2400
        DGd1.Width = Me.Width - 20
        ' The grid sits directly under the button row, so moving or resizing the buttons shifts
        ' the grid.
        DGd1.Top = Cmd10.Top + Cmd10.Height
        DGd1.Left = 20
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False
        ' One-ninth of the grid height is used for the header and for each of the eight rows, so
        ' the nine bands fill the grid. With ScrRate 0.1 the grid is 240 high and each band is
        ' 240/9 = 26.67, stored as 27.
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
        CC = 1
        Rs9.Requery()
        Rs9.Index = "NBRFCTY"
        ' On a first show BeginShow is "Y" and the page starts at the first record, after which
        ' BeginShow is reset. Later calls seek the saved start key and fall back to the first
        ' record when the key is no longer found.
        If BeginShow = "Y" Then
            Rs9.MoveFirst()
            StatuPageBeginItem = Rs9.Fields("NBR").Value
            BeginShow = "N"
        Else
            Rs9.Seek(StatuPageBeginItem)
            If Rs9.EOF() Then
                Rs9.MoveFirst()
                StatuPageBeginItem = Rs9.Fields("NBR").Value
                PageBeginItem2 = rs9.fields("fcty").value
            Else
                StatuPageBeginItem = Rs9.Fields("NBR").Value
                PageBeginItem2 = rs9.fields("fcty").value
            End If
        End If
        ' Replaces nulls in the current record only: field type 202 (adVarWChar) gets an empty
        ' string, any other type gets 0, and each change is written with Update. Clearing nulls
        ' here lets the Trim of FCTY below run, since Trim cannot take a DBNull value. Records
        ' shown in later rows are not passed through this loop.
        For I = 0 To Rs9.Fields.Count - 1
            If IsDBNull(Rs9.Fields(I).Value) Then
                If Rs9.Fields(I).Type = 202 Then
                    Rs9.Fields(I).Value = ""
                Else
                    Rs9.Fields(I).Value = 0
                End If
                Rs9.Update()
            End If
        Next I
        ' MFA is set from the current record before AdoFctyFile and ConnFctyTbl run. Rs8 is only
        ' used after those calls and before the Close calls below.
        MFA = Trim(Rs9.Fields("FCTY").Value)
        AdoFctyFile()
        Call ConnFctyTbl()
        Rs8.Requery()
        Rs8.Index = "NBR"
        ' Copies the factory file's current price, date and packing data into the current Rs9
        ' record before the page is read, so the first grid row shows refreshed values. The lookup
        ' key is the record's own NBR.
        Rs8.Seek(Rs9.Fields("NBR").Value)
        ' When the factory file has no row for this NBR, Rs9 keeps its stored values and the first
        ' grid row shows them unchanged.
        If Not Rs8.EOF Then
            Rs9.Fields("NOWPRC").Value = Rs8.Fields("NOWPRC").Value
            Rs9.Fields("FCTYNBR").Value = Rs8.Fields("FCTYNBR").Value
            Rs9.Fields("PDTE").Value = Rs8.Fields("PDTE").Value
            Rs9.Fields("QNTY").Value = Rs8.Fields("QNTY").Value
            Rs9.Fields("PACK").Value = Rs8.Fields("PACK").Value
            Rs9.Fields("NW").Value = Rs8.Fields("NW").Value
            Rs9.Fields("GW").Value = Rs8.Fields("GW").Value
            Rs9.Fields("UNIT").Value = Rs8.Fields("UNIT").Value
            Rs9.Fields("MEA").Value = Rs8.Fields("MEA").Value
            Rs9.Update()
        End If
        ' Rs8 and Conn8 are closed on every path through this method, and RsOp8 is set to "N"
        ' right after they close.
        Rs8.Close()
        Conn8.Close()
        RsOp8 = "N"
        ' Seeks the page start again so that rendering begins from the saved key rather than from
        ' wherever the cursor was left. A miss falls back to the first record.
        Rs9.Seek(StatuPageBeginItem)
        If Not Rs9.EOF Then
            StatuPageBeginItem = Rs9.Fields("NBR").Value
            PageBeginItem2 = Rs9.Fields("fcty").value
        Else
            Rs9.MoveFirst()
            StatuPageBeginItem = Rs9.Fields("NBR").Value
            PageBeginItem2 = rs9.fields("fcty").value
        End If
        ' Each of the eight blocks below renders the current record through FieldValueAdd and then
        ' copies Txt0–Txt16 into that row's buffer, so the grid rows depend on FieldValueAdd
        ' filling those boxes. GG is "1" when the cursor is on a fresh record and "0" when
        ' MoveNext ran past the end and was stepped back.
        If Rs9.EOF() = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs9.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        X3(0) = Txt0.Text
        X3(1) = Txt1.Text
        X3(2) = Txt2.Text
        X3(3) = Txt3.Text
        X3(4) = Txt4.Text
        X3(5) = Txt5.Text
        X3(6) = Txt6.Text
        X3(7) = Txt7.Text
        X3(8) = Txt8.Text
        X3(9) = Txt9.Text
        X3(10) = Txt10.Text
        X3(11) = Txt11.Text
        X3(12) = Txt12.Text
        X3(13) = Txt13.Text
        X3(14) = Txt14.Text
        X3(15) = Txt15.Text
        X3(16) = Txt16.Text
        ' Once the data runs out, each further MoveNext hits EOF and steps back to the last
        ' record, so the remaining rows repeat that record. Starting three records from the end,
        ' rows 1–3 differ and rows 4–8 all show the last record.
        Rs9.MoveNext()
        If Rs9.EOF() = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs9.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Y3(0) = Txt0.Text
        Y3(1) = Txt1.Text
        Y3(2) = Txt2.Text
        Y3(3) = Txt3.Text
        Y3(4) = Txt4.Text
        Y3(5) = Txt5.Text
        Y3(6) = Txt6.Text
        Y3(7) = Txt7.Text
        Y3(8) = Txt8.Text
        Y3(9) = Txt9.Text
        Y3(10) = Txt10.Text
        Y3(11) = Txt11.Text
        Y3(12) = Txt12.Text
        Y3(13) = Txt13.Text
        Y3(14) = Txt14.Text
        Y3(15) = Txt15.Text
        Y3(16) = Txt16.Text
        Rs9.MoveNext()
        If Rs9.EOF() = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs9.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Z3(0) = Txt0.Text
        Z3(1) = Txt1.Text
        Z3(2) = Txt2.Text
        Z3(3) = Txt3.Text
        Z3(4) = Txt4.Text
        Z3(5) = Txt5.Text
        Z3(6) = Txt6.Text
        Z3(7) = Txt7.Text
        Z3(8) = Txt8.Text
        Z3(9) = Txt9.Text
        Z3(10) = Txt10.Text
        Z3(11) = Txt11.Text
        Z3(12) = Txt12.Text
        Z3(13) = Txt13.Text
        Z3(14) = Txt14.Text
        Z3(15) = Txt15.Text
        Z3(16) = Txt16.Text
        Rs9.MoveNext()
        If Rs9.EOF() = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs9.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        W3(0) = Txt0.Text
        W3(1) = Txt1.Text
        W3(2) = Txt2.Text
        W3(3) = Txt3.Text
        W3(4) = Txt4.Text
        W3(5) = Txt5.Text
        W3(6) = Txt6.Text
        W3(7) = Txt7.Text
        W3(8) = Txt8.Text
        W3(9) = Txt9.Text
        W3(10) = Txt10.Text
        W3(11) = Txt11.Text
        W3(12) = Txt12.Text
        W3(13) = Txt13.Text
        W3(14) = Txt14.Text
        W3(15) = Txt15.Text
        W3(16) = Txt16.Text
        Rs9.MoveNext()
        If Rs9.EOF() = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs9.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        V3(0) = Txt0.Text
        V3(1) = Txt1.Text
        V3(2) = Txt2.Text
        V3(3) = Txt3.Text
        V3(4) = Txt4.Text
        V3(5) = Txt5.Text
        V3(6) = Txt6.Text
        V3(7) = Txt7.Text
        V3(8) = Txt8.Text
        V3(9) = Txt9.Text
        V3(10) = Txt10.Text
        V3(11) = Txt11.Text
        V3(12) = Txt12.Text
        V3(13) = Txt13.Text
        V3(14) = Txt14.Text
        V3(15) = Txt15.Text
        V3(16) = Txt16.Text
        Rs9.MoveNext()
        If Rs9.EOF() = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs9.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        U3(0) = Txt0.Text
        U3(1) = Txt1.Text
        U3(2) = Txt2.Text
        U3(3) = Txt3.Text
        U3(4) = Txt4.Text
        U3(5) = Txt5.Text
        U3(6) = Txt6.Text
        U3(7) = Txt7.Text
        U3(8) = Txt8.Text
        U3(9) = Txt9.Text
        U3(10) = Txt10.Text
        U3(11) = Txt11.Text
        U3(12) = Txt12.Text
        U3(13) = Txt13.Text
        U3(14) = Txt14.Text
        U3(15) = Txt15.Text
        U3(16) = Txt16.Text
        Rs9.MoveNext()
        If Rs9.EOF() = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs9.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        T3(0) = Txt0.Text
        T3(1) = Txt1.Text
        T3(2) = Txt2.Text
        T3(3) = Txt3.Text
        T3(4) = Txt4.Text
        T3(5) = Txt5.Text
        T3(6) = Txt6.Text
        T3(7) = Txt7.Text
        T3(8) = Txt8.Text
        T3(9) = Txt9.Text
        T3(10) = Txt10.Text
        T3(11) = Txt11.Text
        T3(12) = Txt12.Text
        T3(13) = Txt13.Text
        T3(14) = Txt14.Text
        T3(15) = Txt15.Text
        T3(16) = Txt16.Text
        ' For the eighth row the end keys are read after MovePrevious in both branches. When a
        ' record exists they come from the record before the one just rendered; at EOF they come
        ' from the last record, which is the one rendered.
        Rs9.MoveNext()
        If Rs9.EOF() = False Then
            GG = "1"
            FieldValueAdd()
            Rs9.MovePrevious()
            StatuPageEndItem = Rs9.Fields("NBR").Value
            PageEndItem2 = Rs9.Fields("fcty").value
        Else
            Rs9.MovePrevious()
            StatuPageEndItem = Rs9.Fields("NBR").Value
            PageEndItem2 = Rs9.Fields("fcty").value
            GG = "0"
            FieldValueAdd()
        End If

        S3(0) = Txt0.Text
        S3(1) = Txt1.Text
        S3(2) = Txt2.Text
        S3(3) = Txt3.Text
        S3(4) = Txt4.Text
        S3(5) = Txt5.Text
        S3(6) = Txt6.Text
        S3(7) = Txt7.Text
        S3(8) = Txt8.Text
        S3(9) = Txt9.Text
        S3(10) = Txt10.Text
        S3(11) = Txt11.Text
        S3(12) = Txt12.Text
        S3(13) = Txt13.Text
        S3(14) = Txt14.Text
        S3(15) = Txt15.Text
        S3(16) = Txt16.Text
        ' Rows are added in the order X3, Y3, Z3, W3, V3, U3, T3, S3, which matches the order in
        ' which the records were read.
        DGd1.Rows.Add(X3)
        DGd1.Rows.Add(Y3)
        DGd1.Rows.Add(Z3)
        DGd1.Rows.Add(W3)
        DGd1.Rows.Add(V3)
        DGd1.Rows.Add(U3)
        DGd1.Rows.Add(T3)
        DGd1.Rows.Add(S3)
        ' Each of the eight rows is set to one-ninth of the grid height. AutoResizeRows then
        ' recomputes row heights from the cell contents, so these fixed heights can be replaced
        ' where the content needs a different size.
        Dim doo As DataGridViewRow = DGd1.Rows(0)
        doo.Height = DGd1.Height / 9
        Dim doo1 As DataGridViewRow = DGd1.Rows(1)
        doo1.Height = DGd1.Height / 9
        Dim doo2 As DataGridViewRow = DGd1.Rows(2)
        doo2.Height = DGd1.Height / 9
        Dim doo3 As DataGridViewRow = DGd1.Rows(3)
        doo3.Height = DGd1.Height / 9
        Dim doo4 As DataGridViewRow = DGd1.Rows(4)
        doo4.Height = DGd1.Height / 9
        Dim doo5 As DataGridViewRow = DGd1.Rows(5)
        doo5.Height = DGd1.Height / 9
        Dim doo6 As DataGridViewRow = DGd1.Rows(6)
        doo6.Height = DGd1.Height / 9
        Dim doo7 As DataGridViewRow = DGd1.Rows(7)
        doo7.Height = DGd1.Height / 9
        DGd1.AutoResizeRows(DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders)
        LblExp3.Visible = True
        LblExp3.Top = ScrRate * 3700
        LblExp3.Left = ScrRate2 * 0
        LblExp3.Height = ScrRate * 300
        LblExp3.Width = ScrRate2 * 9600
        ' Places fourteen label and text box pairs in two columns of seven: I 0–6 at x 0 and I
        ' 7–13 at x 4800, each row 300 below the previous one, starting at 4000. For I = 9,
        ' Label39 and Text89 go in the right column at 4000 + 2*300 = 4600, and each Text8I starts
        ' where its label ends. Text818 and Text819, filled below, are outside this loop and are
        ' neither positioned nor shown here.
        For I = 0 To 13
            Controls.Item("Label3" + CStr(I)).Visible = True
            If I <= 6 Then
                Controls.Item("Label3" + CStr(I)).Top = ScrRate * 4000 + I * ScrRate * 300
                Controls.Item("Label3" + CStr(I)).Left = ScrRate2 * 0
            Else
                Controls.Item("Label3" + CStr(I)).Top = ScrRate * 4000 + (I - 7) * ScrRate * 300
                Controls.Item("Label3" + CStr(I)).Left = ScrRate2 * 4800
            End If
            Controls.Item("Label3" + CStr(I)).Height = ScrRate * 300
            Controls.Item("Label3" + CStr(I)).Width = ScrRate2 * 1000
            Controls.Item("Text8" + CStr(I)).Visible = True
            Controls.Item("Text8" + CStr(I)).Left = Controls.Item("Label3" + CStr(I)).Left + Controls.Item("Label3" + CStr(I)).Width
            Controls.Item("Text8" + CStr(I)).Top = Controls.Item("Label3" + CStr(I)).Top
            Controls.Item("Text8" + CStr(I)).Height = ScrRate * 300
            Controls.Item("Text8" + CStr(I)).Width = ScrRate2 * 3000
        Next I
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
        ' WkTrns picks the source for the edit boxes. "2" copies from the quote or P/I fields on
        ' this form, and "1" uses customer or factory values. Any other value leaves the boxes and
        ' the LblExp3 text as they were.
        If WkTrns = "2" Then
            LblExp3.Text = "下列資料由報價單或P/I檔及記錄檔調出, 可改工廠代碼及利潤 ! 按 PAGEDOWN 鍵重算 US$ 價 !"
            Text80.Text = Text112.Text
            WkFa = Text112.Text
            ' The "###.##" pattern keeps at most two decimals and drops a leading zero, so OPFT
            ' 12.5 shows as "12.5" and 0.25 as ".25". WkPft keeps the unformatted value.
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
        If WkTrns = "1" Then
            ' When CSDO is "Y", the boxes come from the OMFA, MC and MPQ group of values with the
            ' profit OPFT. Otherwise they come from the factory records in Rs9, and the profit
            ' starts at 0.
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
                LblExp3.Text = "[客戶沒報過]資料由工廠檔及記錄檔調出, 可改工廠代碼及利潤 ! 按 PAGEDOWN 鍵重算 US$ 價 !"
                ' Seeks the exact NBR and factory pair first. If that pair is missing, NBR alone
                ' is sought and the factory is taken from the record found. When neither seek
                ' succeeds, no box is filled and the boxes keep their earlier contents.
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
                        Text80.Text = Trim(Rs9.Fields("FCTY").Value)
                        WkFa = Trim(Rs9.Fields("FCTY").Value)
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
        ' Focus goes to the factory code box, one of the two fields the LblExp3 prompt says may be
        ' changed.
        Text80.Focus()
        Cmd09.Visible = True
        ' Cmd09 sits 100 units below Label36, the last label of the left column, and spans the
        ' full 9600 width. Label36 is at 4000 + 6*300 = 5800 and ends at 6100, so Cmd09 starts at
        ' 6200, all scaled by ScrRate.
        Cmd09.Top = Label36.Top + Label36.Height + ScrRate * 100
        Cmd09.Left = ScrRate2 * 0
        Cmd09.Height = ScrRate * 400
        Cmd09.Width = ScrRate2 * 9600
        Cmd09.Text = "如果要將工作底稿的相同工廠的成本以此筆資採購價取代 !請點此一下"
    End Sub
End Class
