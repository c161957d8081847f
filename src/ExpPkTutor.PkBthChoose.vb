' Opens or starts one batch of a packing list for the current order and rebuilds its running
' totals before handing off to item entry. It first probes for batch database files numbered 1, 2,
' 3… followed by PINO and picks a batch number. Depending on Para, it either offers to move on to
' the next batch or asks the user which batch to open, then clamps that choice. It then opens the
' batch's TABLE1, walks every row to total weights, volume, carton counts and per-unit quantities,
' and renumbers ITMREC. Along the way it creates or adds to order and per-factory subtotal rows in
' Rs18 and Rs15. Finally it calls PiNbrChs or PkItemChoose according to Para.
Partial Class ExpPkTutor
    Inherits System.Windows.Forms.Form

    Sub PkBthChoose()
        '按 裝 箱 單 科 目 按 鈕 來 處 理
        Me.Text = "系統調擋中 !!!!"
        ' OPKTRN is fixed at 1 here, so the branches below depend only on how many consecutive
        ' batch files were found.
        OPKTRN = 1
        Dim Ctr As Integer
        Ctr = 1
        ' Probes batch files in order and stops at the first gap, so NewPkTrn ends as the highest
        ' consecutive batch that exists. For example, if batch files 1 and 2 exist and 3 does not,
        ' NewPkTrn is 2. If batch 1 is missing, NewPkTrn is 0.
        Do While Ctr <> 0
            PKNO = Format(Ctr, "##") & PINO
            If Trim(Dir(OPKDIR & PKNO & ".MDB", FileAttribute.Normal)) <> "" Then
                NewPkTrn = Ctr
                Ctr = Ctr + 1
            Else
                If Ctr = 1 Then NewPkTrn = 0
                Ctr = 0
            End If
        Loop
        ' With no batch file, this is the first packing list (PK1ST "Y"). With exactly one, batch
        ' "1" is chosen. Otherwise the latest existing batch is chosen, because NewPkTrn is then
        ' at least OPKTRN.
        If OPKTRN = 1 And NewPkTrn = 0 Then
            PK1ST = "Y"
        ElseIf OPKTRN = 1 And NewPkTrn = 1 Then
            PK1ST = "N"
            PKTRN = "1"
        Else
            PK1ST = "N"
            If NewPkTrn >= OPKTRN Then
                PKTRN = Format(NewPkTrn, "##")
            Else
                PKTRN = Format(OPKTRN, "##")
            End If
        End If
        If PK1ST <> "Y" Then
            ' Loops only up to OPKTRN, so only batch 1 is checked here, and AdoPkFile is called if
            ' that file is missing.
            For Ctr = 1 To OPKTRN
                PKNO = Format(Ctr, "##") & PINO
                If Trim(Dir(OPKDIR & PKNO & ".MDB", FileAttribute.Normal)) = "" Then
                    Me.Text = "系統轉換  " & PINO & " 第  " & Ctr & " 批裝箱單 !!!!!!   "
                    '建立DB檔
                    Call AdoPkFile()
                End If
            Next Ctr
            ' In add mode the latest batch is opened only to check whether it holds any rows
            ' before the next batch may be started.
            If Para = "PKAD" Then
                CHKPKNO = Format(CDbl(PKTRN), "##") & PINO
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                    ' The trailing semicolon lets the password clause be appended directly after
                    ' the file path in the connection string.
                    Mdb21 = OPKDIR & CHKPKNO & ".MDB;"
                    SqlString21 = "TABLE1"
                    Conn21 = New ADODB.Connection
                    Rs21 = New ADODB.Recordset
                    Conn21.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb21 & "Jet OLEDB:Database Password=" & PSWD & ";") '建立檔案的聯結
                    Rs21.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                    ' The index is set before Open, and the recordset is opened with a server
                    ' cursor and adCmdTableDirect, which is the setup Jet needs for indexed table
                    ' access.
                    Rs21.Index = "ITMREC"
                    Rs21.Open(SqlString21, Conn21, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                    RsOp21 = "Y"
                Else
                    ' For LOCAL and AZURE, CheckDbConnecting works from TempMdb and TempsqlStr,
                    ' and the recordset is then opened on TempConn.
                    TempMdb = OPKDIR & CHKPKNO & ".MDB"
                    TempsqlStr = "TABLE1"
                    Call CheckDbConnecting()
                    Rs21 = New ADODB.Recordset
                    Rs21.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                    Rs21.Index = "ITMREC"
                    Rs21.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                    RsOp21 = "Y"
                End If
                ' An empty latest batch keeps the same batch number, so an empty batch is filled
                ' before a new one is begun. Rs21 stays open, as RsOp21 remains "Y".
                If Rs21.RecordCount = 0 Then
                    MsgBox("您第 " & PKTRN & " 批的 PACKING LIST 根本沒有資料, 不需要做下一批的 PACKING LIST ! ")
                    PKTRN = Format(CDbl(PKTRN), "##")
                Else
                    Rs21.Close()
                    If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn21.Close()
                    RsOp21 = "N"
                    ' Compares the text of the next batch number with "1". For example, with PKTRN
                    ' "2" the text is "3", so the user is asked. A reply of 6 (vbYes) advances to
                    ' "3", and any other reply stays on "2".
                    If Trim(Format(CDbl(PKTRN) + 1, "##")) <> "1" Then
                        CHK = MsgBox("您確定您第 " & PKTRN & " 批的 PACKING LIST 已經做完, 現在要做下一批的 PACKING LIST ! ", vbYesNo)
                        If CHK = 6 Then
                            PKTRN = Format(CDbl(PKTRN) + 1, "##")
                        Else
                            PKTRN = Format(CDbl(PKTRN), "##")
                        End If
                    Else
                        PKTRN = Format(CDbl(PKTRN), "##")
                    End If
                End If
            Else
                '詢問視窗的資料
                Message = "系統內定是調第 " & PKTRN & " 批, 可於此改別批 !!"
                ' In the other modes the computed batch is only a default; the user may type
                ' another number.
                DefaultValue = PKTRN
                Title = "修改 PACKING LIST 資料表項目"
                Myvalue = InputBox(Message, Title, DefaultValue, ScrRate * 2500, ScrRate2 * 2500)
                PKTRN = Trim(Myvalue)
                ' A blank answer is kept and leads to closing the form below. Non-numeric text
                ' falls back to the default batch.
                If PKTRN <> "" And Not IsNumeric(PKTRN) Then PKTRN = DefaultValue
            End If
        Else
            ' On a first packing list no batch files exist yet, so batch 1 is used.
            PKTRN = "1"
        End If
        '開檔
        If Trim(PKTRN) = "" Then
            ' A blank batch number hides and closes this form and returns to EXPALL without
            ' opening any file.
            Me.Visible = False
            Me.Close()
            EXPALL.Show()
        Else
            '檔案一打開
            '轉成成功, 就可以開啟資料檔案來新增
            If Para = "PKAM" Then
                ' In modify mode the batch cannot exceed the last existing one. For example, with
                ' NewPkTrn 2, an entry of 5 shows the message and becomes "2". With no batches at
                ' all it becomes "1".
                If CDbl(PKTRN) > NewPkTrn Then
                    If NewPkTrn = 0 Then
                        PKTRN = "1"
                    Else
                        MsgBox("修改裝箱單最多只能改到 " & NewPkTrn & "批 !!")
                        PKTRN = Format(NewPkTrn, "##")
                    End If
                End If
            Else
                ' In the other modes at most one new batch past the last existing one is allowed.
                ' For example, with NewPkTrn 2, entering 3 is accepted, but entering 4 is reset to
                ' "2".
                If CDbl(PKTRN) > NewPkTrn + 1 Or PKTRN = "" Then
                    MsgBox("做裝箱單必須一批一批的做, 不要跳過去 ! ")
                    PKTRN = Format(NewPkTrn, "##")
                End If
            End If
            ' The batch text is used as-is in the file name, so a value formatted with "##"
            ' carries no leading zero.
            PKNO = PKTRN & PINO
            ' PKRCN is the sequence number written into ITMREC for each row in the loop below.
            PKRCN = 1
            '箱號變數=1,累總毛重淨重,材積歸0
            TTNW = 0
            TTGW = 0
            TTMEA = 0
            TTPKG = 0
            LASTPKG = 0
            ' OLDNEW is "BGN" only for the duration of the CallPkMeaFile call and is cleared right
            ' after.
            OLDNEW = "BGN"
            Call CallPkMeaFile()
            OLDNEW = ""
            ' Resets Text40 through Text429 to 0 so that the per-unit tallies below can safely
            ' apply CDbl to them and start from zero. The unit-name boxes from Text430 upward are
            ' not reset here.
            For Ctr = 0 To 29
                Me.Controls("Text4" & Ctr).Text = 0
            Next Ctr
            '裝箱單主檔建立聯結
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                ' On this path AdoPkFile is called every time with Mdb1 and TblName before the
                ' connection is opened.
                Mdb1 = OPKDIR & PKNO & ".MDB;"
                TblName = "TABLE1"
                Call AdoPkFile()
                SqlString1 = "TABLE1"
                Conn1 = New ADODB.Connection
                Rs1 = New ADODB.Recordset
                Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";") '建立檔案的聯結
                Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                Rs1.Index = "ITMREC"
                Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOp1 = "Y"
            Else
                TempMdb = OPKDIR & PKNO & ".MDB"
                TempsqlStr = "TABLE1"
                ' On LOCAL and AZURE the batch file is created only when it is missing.
                If Trim(Dir(TempMdb, FileAttribute.Normal)) = "" Then
                    Call AdoPkFile()
                End If
                Call CheckDbConnecting()
                Rs1 = New ADODB.Recordset
                Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                Rs1.Index = "ITMREC"
                Rs1.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOp1 = "Y"
                ' A field count different from MPKZ marks a table with an outdated layout. The
                ' recordset is closed, AdoPkFile is called again, and the table is reopened before
                ' use.
                If Rs1.Fields.Count <> MPKZ Then
                    Me.Text = "系統重改資料庫---裝箱單 "
                    Rs1.Close()
                    RsOp1 = "N"
                    Call AdoPkFile()
                    Call CheckDbConnecting()
                    Rs1 = New ADODB.Recordset
                    Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                    Rs1.Index = "ITMREC"
                    Rs1.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                    RsOp1 = "Y"
                End If
            End If
            ' Single pass over the batch in ITMREC index order that accumulates totals, rewrites
            ' CTN1 and ITMREC on each row, and feeds the order and factory subtotals.
            If Rs1.RecordCount > 0 Then
                Rs1.MoveFirst()
                Do While Rs1.EOF = False
                    Me.Text = "統計材積重量...."
                    PkTailChr = Rs1.Fields("PKTL").Value
                    ' Zero values are skipped. The sums TTNW, TTGW and TTMEA start from the zeros
                    ' set above.
                    If Rs1.Fields("TNW").Value <> 0 Then TTNW = TTNW + Rs1.Fields("TNW").Value
                    If Rs1.Fields("TGW").Value <> 0 Then TTGW = TTGW + Rs1.Fields("TGW").Value
                    If Rs1.Fields("TMEA").Value <> 0 Then TTMEA = TTMEA + Rs1.Fields("TMEA").Value
                    ' PK1 and PK2 hold a carton range. When both are set, the range is counted
                    ' inclusively; for example, PK1 5 and PK2 12 give 8 cartons, CTN1 becomes 8
                    ' and LASTPKG becomes 12. LASTPKG keeps the value from the last counted row in
                    ' iteration order.
                    If Rs1.Fields("PK2").Value <> 0 And Rs1.Fields("PK1").Value <> 0 Then
                        '目前起始箱號
                        TTPKG = TTPKG + Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1
                        Rs1.Fields("CTN1").Value = (Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value) + 1
                        LASTPKG = Rs1.Fields("PK2").Value
                        Label1100.Text = "尾箱號/總箱數: " & LASTPKG & " / " & TTPKG
                        Label1101.Text = "原廠編號: " & Rs1.Fields("NBR").Value
                        Label1102.Text = "公司編號: " & Rs1.Fields("OURNBR").Value
                        Label1103.Text = "工廠編號: " & Rs1.Fields("FCTYNBR").Value
                        Label1104.Text = "客戶編號: " & Rs1.Fields("PINBR").Value
                        Label1105.Text = "客戶編號: " & Rs1.Fields("PINBR").Value

                    Else
                        ' Only PK1 set means a single carton. A row with neither set adds no
                        ' cartons and leaves CTN1 unchanged.
                        If Rs1.Fields("PK1").Value <> 0 Then
                            TTPKG = TTPKG + 1
                            Rs1.Fields("CTN1").Value = 1
                            LASTPKG = Rs1.Fields("PK1").Value
                            Label1100.Text = "尾箱號/總箱數: " & LASTPKG & " / " & TTPKG
                            Label1101.Text = "原廠編號: " & Rs1.Fields("NBR").Value
                            Label1102.Text = "公司編號: " & Rs1.Fields("OURNBR").Value
                            Label1103.Text = "工廠編號: " & Rs1.Fields("FCTYNBR").Value
                            Label1104.Text = "客戶編號: " & Rs1.Fields("PINBR").Value
                            Label1105.Text = "客戶編號: " & Rs1.Fields("PINBR").Value

                        End If
                    End If
                    ' Each block matches one group of unit spellings exactly, adds Q to that
                    ' group's quantity box, and writes the group's standard name into the paired
                    ' box (Text40 with Text430, and so on). Units not listed in any group are not
                    ' tallied.
                    If Rs1.Fields("UNIT").Value = "PC" Or Rs1.Fields("UNIT").Value = "PCS" Or Rs1.Fields("UNIT").Value = "PCE" Or Rs1.Fields("UNIT").Value = "PIEZA" Or Rs1.Fields("UNIT").Value = "PZA" Then
                        Text40.Text = CDbl(Text40.Text) + Rs1.Fields("Q").Value
                        Text430.Text = "PCS"
                    End If
                    If Rs1.Fields("UNIT").Value = "SETS" Or Rs1.Fields("UNIT").Value = "SET" Or Rs1.Fields("UNIT").Value = "JGO" Or Rs1.Fields("UNIT").Value = "JUEGO" Or Rs1.Fields("UNIT").Value = "JGO." Or Rs1.Fields("UNIT").Value = "JGOS" Or Rs1.Fields("UNIT").Value = "JGOS." Then
                        Text41.Text = CDbl(Text41.Text) + Rs1.Fields("Q").Value
                        Text431.Text = "SETS"
                    End If
                    If Rs1.Fields("UNIT").Value = "KIT" Or Rs1.Fields("UNIT").Value = "KITS" Then
                        Text42.Text = CDbl(Text42.Text) + Rs1.Fields("Q").Value
                        Text432.Text = "KITS"
                    End If
                    If Rs1.Fields("UNIT").Value = "UNITS" Or Rs1.Fields("UNIT").Value = "UNIT" Or Rs1.Fields("UNIT").Value = "UNT" Or Rs1.Fields("UNIT").Value = "UNTS" Or Rs1.Fields("UNIT").Value = "UNTS" Or Rs1.Fields("UNIT").Value = "UNID" Or Rs1.Fields("UNIT").Value = "UNIDS" Or Rs1.Fields("UNIT").Value = "UNDS" Or Rs1.Fields("UNIT").Value = "UND" Then
                        Text43.Text = CDbl(Text43.Text) + Rs1.Fields("Q").Value
                        Text433.Text = "UNITS"
                    End If
                    If Rs1.Fields("UNIT").Value = "ROLL" Or Rs1.Fields("UNIT").Value = "ROLLS" Or Rs1.Fields("UNIT").Value = "ROL" Or Rs1.Fields("UNIT").Value = "ROLS" Or Rs1.Fields("UNIT").Value = "ROLS." Then
                        Text44.Text = CDbl(Text44.Text) + Rs1.Fields("Q").Value
                        Text434.Text = "ROLLS"
                    End If
                    If Rs1.Fields("UNIT").Value = "METER" Or Rs1.Fields("UNIT").Value = "METRS" Or Rs1.Fields("UNIT").Value = "METR" Or Rs1.Fields("UNIT").Value = "MTRS" Or Rs1.Fields("UNIT").Value = "MTR" Or Rs1.Fields("UNIT").Value = "MTR." Or Rs1.Fields("UNIT").Value = "MTRS." Then
                        Text45.Text = CDbl(Text45.Text) + Rs1.Fields("Q").Value
                        Text435.Text = "METER"
                    End If
                    If Rs1.Fields("UNIT").Value = "KGS" Or Rs1.Fields("UNIT").Value = "KG" Or Rs1.Fields("UNIT").Value = "KGM" Then
                        Text46.Text = CDbl(Text46.Text) + Rs1.Fields("Q").Value
                        Text436.Text = "KGS"
                    End If
                    If Rs1.Fields("UNIT").Value = "GROSS" Or Rs1.Fields("UNIT").Value = "GR" Or Rs1.Fields("UNIT").Value = "GRS" Or Rs1.Fields("UNIT").Value = "GRO" Or Rs1.Fields("UNIT").Value = "GROS" Or Rs1.Fields("UNIT").Value = "GRO." Or Rs1.Fields("UNIT").Value = "GROS." Then
                        Text47.Text = CDbl(Text47.Text) + Rs1.Fields("Q").Value
                        Text437.Text = "GROSS"
                    End If
                    If Rs1.Fields("UNIT").Value = "DOZEN" Or Rs1.Fields("UNIT").Value = "DOZ" Or Rs1.Fields("UNIT").Value = "DZN" Or Rs1.Fields("UNIT").Value = "DZNS" Or Rs1.Fields("UNIT").Value = "DOZS" Or Rs1.Fields("UNIT").Value = "DOZN" Or Rs1.Fields("UNIT").Value = "DOZNS" Then
                        Text48.Text = CDbl(Text48.Text) + Rs1.Fields("Q").Value
                        Text438.Text = "DOZEN"
                    End If
                    If Rs1.Fields("UNIT").Value = "BOX" Or Rs1.Fields("UNIT").Value = "BOXS" Or Rs1.Fields("UNIT").Value = "BOXES" Then
                        Text49.Text = CDbl(Text49.Text) + Rs1.Fields("Q").Value
                        Text439.Text = "BOXES"
                    End If
                    If Rs1.Fields("UNIT").Value = "BAG" Or Rs1.Fields("UNIT").Value = "BAGS" Then
                        Text410.Text = CDbl(Text410.Text) + Rs1.Fields("Q").Value
                        Text440.Text = "BAGS"
                    End If
                    If Rs1.Fields("UNIT").Value = "PAIR" Or Rs1.Fields("UNIT").Value = "PAIRS" Or Rs1.Fields("UNIT").Value = "PR" Or Rs1.Fields("UNIT").Value = "PRS" Or Rs1.Fields("UNIT").Value = "PAR" Or Rs1.Fields("UNIT").Value = "PARS" Or Rs1.Fields("UNIT").Value = "NPRS" Or Rs1.Fields("UNIT").Value = "NPR" Then
                        Text411.Text = CDbl(Text411.Text) + Rs1.Fields("Q").Value
                        Text441.Text = "PAIRS"
                    End If
                    If Rs1.Fields("UNIT").Value = "CARD" Or Rs1.Fields("UNIT").Value = "CARDS" Or Rs1.Fields("UNIT").Value = "CAD" Or Rs1.Fields("UNIT").Value = "CADS" Or Rs1.Fields("UNIT").Value = "CRD" Or Rs1.Fields("UNIT").Value = "CRDS" Or Rs1.Fields("UNIT").Value = "CRD." Then
                        Text412.Text = CDbl(Text412.Text) + Rs1.Fields("Q").Value
                        Text442.Text = "CARDS"
                    End If
                    If Rs1.Fields("UNIT").Value = "FEET" Or Rs1.Fields("UNIT").Value = "FOOT" Or Rs1.Fields("UNIT").Value = "FET" Or Rs1.Fields("UNIT").Value = "FETS" Or Rs1.Fields("UNIT").Value = "FT" Or Rs1.Fields("UNIT").Value = "FTS" Or Rs1.Fields("UNIT").Value = "FT." Or Rs1.Fields("UNIT").Value = "FTS." Or Rs1.Fields("UNIT").Value = "FOT" Or Rs1.Fields("UNIT").Value = "FOTS" Then
                        Text413.Text = CDbl(Text413.Text) + Rs1.Fields("Q").Value
                        Text443.Text = "FEET"
                    End If
                    If Rs1.Fields("UNIT").Value = "POUND" Or Rs1.Fields("UNIT").Value = "PNDS" Or Rs1.Fields("UNIT").Value = "LBR" Or Rs1.Fields("UNIT").Value = "LBRS" Or Rs1.Fields("UNIT").Value = "LBS" Then
                        Text414.Text = CDbl(Text414.Text) + Rs1.Fields("Q").Value
                        Text444.Text = "POUND"
                    End If
                    If Rs1.Fields("UNIT").Value = "CAN" Or Rs1.Fields("UNIT").Value = "CANS" Then
                        Text415.Text = CDbl(Text415.Text) + Rs1.Fields("Q").Value
                        Text445.Text = "CANS"
                    End If
                    If Rs1.Fields("UNIT").Value = "NOS" Or Rs1.Fields("UNIT").Value = "NOS." Then
                        Text416.Text = CDbl(Text416.Text) + Rs1.Fields("Q").Value
                        Text446.Text = "NOS"
                    End If
                    ' Roll spellings also reset Text417 to 0 and clear Text447 for each matching
                    ' row.
                    If Rs1.Fields("UNIT").Value = "ROLL" Or Rs1.Fields("UNIT").Value = "ROLLS" Or Rs1.Fields("UNIT").Value = "ROLLO" Or Rs1.Fields("UNIT").Value = "ROLS" Or Rs1.Fields("UNIT").Value = "ROL" Then
                        Text417.Text = 0
                        Text447.Text = ""
                    End If
                    ' Renumbers rows 1, 2, 3… in iteration order. This Update also saves the CTN1
                    ' value set above.
                    Rs1.Fields("ITMREC").Value = PKRCN
                    Rs1.Update()
                    '製作廠商及商品級資料製作
                    If Trim(Rs1.Fields("PIODNB").Value) <> "" Then
                        ' Requery is called before each Seek so that rows added on earlier
                        ' iterations are found. Seek option 1 (adSeekFirstEQ) finds the first
                        ' exact key match. Rs2, Rs18, Rs16 and Rs15 must already be open with
                        ' indexes that can be sought.
                        Rs2.Requery()
                        Rs2.Index = "PINUMBER"
                        Rs2.Seek(Rs1.Fields("PIODNB").Value, 1)
                        If Not Rs2.EOF Then
                            ODDTE = Rs2.Fields("ODRDTE").Value
                            DLDTE = Rs2.Fields("DELDTE").Value
                        Else
                            ' An order missing from Rs2 gets a fixed placeholder date for both the
                            ' order date and the delivery date.
                            ODDTE = #1/1/1900#
                            DLDTE = #1/1/1900#
                        End If
                        Rs18.Requery()
                        Rs18.Index = "PINO"
                        Rs18.Seek(Rs1.Fields("PIODNB").Value, 1)
                        ' An Rs18 row is added only when the order has none, so existing rows are
                        ' left untouched.
                        If Rs18.EOF Then
                            Rs18.AddNew()
                            For Ctr = 0 To Rs18.Fields.Count - 1
                                ' Type 202 is ADO's adVarWChar. Text fields get "" and all others
                                ' get 0, so the first Update saves a row with no nulls before the
                                ' key and data fields are filled and saved.
                                If Rs18.Fields(Ctr).Type = 202 Then
                                    Rs18.Fields(Ctr).Value = "" 'String Type SQL Server 類型
                                Else
                                    Rs18.Fields(Ctr).Value = 0
                                End If
                            Next
                            Rs18.Update()
                            Rs18.Fields("PIODNB").Value = Rs1.Fields("PIODNB").Value
                            Rs18.Fields("DEPT").Value = Rs1.Fields("OTR5").Value
                            Rs18.Fields("ODRDTE").Value = ODDTE
                            Rs18.Fields("DELDTE").Value = DLDTE
                            Rs18.Update()
                        End If
                    End If
                    ''工廠分批出貨量記錄統計
                    If Trim(Rs1.Fields("PIODNB").Value) <> "" And Trim(Rs1.Fields("FCTY").Value) <> "" Then
                        Rs2.Requery()
                        Rs2.Index = "PINUMBER"
                        Rs2.Seek(Rs1.Fields("PIODNB").Value, 1)
                        If Not Rs2.EOF Then
                            ODDTE = Rs2.Fields("ODRDTE").Value
                            DLDTE = Rs2.Fields("DELDTE").Value
                        Else
                            ODDTE = #1/1/1900#
                            DLDTE = #1/1/1900#
                        End If
                        Rs16.Requery()
                        Rs16.Index = "CODE"
                        Rs16.Seek(Rs1.Fields("FCTY").Value, 1)
                        If Not Rs16.EOF Then
                            ' The factory's short name is copied into new subtotal rows, or left
                            ' blank if the code is not found in Rs16.
                            FASNME = Rs16.Fields("SNME").Value
                        Else
                            FASNME = ""
                        End If
                        Rs15.Requery()
                        Rs15.Index = "FCTYPINO"
                        ' Rs15 is keyed on factory plus order number, so each pair holds one
                        ' running subtotal row.
                        Rs15.Seek(New Object() {Rs1.Fields("FCTY").Value, Rs1.Fields("PIODNB").Value}, 1)
                        If Rs15.EOF Then
                            Rs15.AddNew()
                            For Ctr = 0 To Rs15.Fields.Count - 1
                                If Rs15.Fields(Ctr).Type = 202 Then
                                    Rs15.Fields(Ctr).Value = "" 'String Type SQL Server 類型
                                Else
                                    Rs15.Fields(Ctr).Value = 0
                                End If
                            Next
                            Rs15.Update()
                            Rs15.Fields("FCTY").Value = Rs1.Fields("FCTY").Value
                            Rs15.Fields("SNME").Value = FASNME
                            Rs15.Fields("PIODNB").Value = Rs1.Fields("PIODNB").Value
                            Rs15.Fields("DEPT").Value = Rs1.Fields("OTR5").Value
                            ' A new row starts from this packing row's values. CTN1 is the carton
                            ' count just computed above, and SUBAMT is unit price times quantity.
                            Rs15.Fields("SUBPKG").Value = Rs1.Fields("CTN1").Value
                            Rs15.Fields("SUBMEA").Value = Rs1.Fields("TMEA").Value
                            Rs15.Fields("SUBTGW").Value = Rs1.Fields("TGW").Value
                            Rs15.Fields("SUBAMT").Value = Rs1.Fields("QUP").Value * Rs1.Fields("Q").Value
                            Rs15.Fields("ODRDTE").Value = ODDTE
                            Rs15.Fields("DELDTE").Value = DLDTE
                            Rs15.Update()
                        Else
                            ' Null fields in an existing row are replaced with "" or 0 before the
                            ' additions below, so that adding to them yields numbers.
                            For Ctr = 0 To Rs15.Fields.Count - 1
                                If IsDBNull(Rs15.Fields(Ctr).Value) = True Then
                                    If Rs15.Fields(Ctr).Type = 202 Then
                                        Rs15.Fields(Ctr).Value = "" 'String Type SQL Server 類型
                                    Else
                                        Rs15.Fields(Ctr).Value = 0
                                    End If
                                    Rs15.Update()
                                End If
                            Next
                            ' Adds this row's values to the stored subtotals. For example, a
                            ' stored SUBPKG of 10 plus a CTN1 of 8 becomes 18.
                            Rs15.Fields("SUBPKG").Value = Rs1.Fields("CTN1").Value + Rs15.Fields("SUBPKG").Value
                            Rs15.Fields("SUBMEA").Value = Rs1.Fields("TMEA").Value + Rs15.Fields("SUBMEA").Value
                            Rs15.Fields("SUBTGW").Value = Rs1.Fields("TGW").Value + Rs15.Fields("SUBTGW").Value
                            Rs15.Fields("SUBAMT").Value = (Rs1.Fields("QUP").Value * Rs1.Fields("Q").Value) + Rs15.Fields("SUBAMT").Value
                            Rs15.Fields("ODRDTE").Value = ODDTE
                            Rs15.Fields("DELDTE").Value = DLDTE
                            Rs15.Update()
                        End If
                    End If
                    PKRCN = PKRCN + 1
                    Rs1.MoveNext()
                Loop
                ' PKCHG is set only when the batch had at least one row.
                PKCHG = "1"
            Else
                ' An empty batch shows 0 / 0 because LASTPKG and TTPKG were reset above, and the
                ' item labels are left without values.
                Label1100.Text = "尾箱號/總箱數: " & LASTPKG & " / " & TTPKG
                Label1101.Text = "原廠編號: "
                Label1102.Text = "公司編號: "
                Label1103.Text = "工廠編號: "
                Label1104.Text = "客戶編號: "
                Label1105.Text = "客戶編號: "
            End If
            ' Add mode goes on to choose the carton range after the totals are rebuilt.
            If Para = "PKAD" Then
                '毛淨利積計算完成後, 再來要詢問是第幾批到第幾批的箱號 ! 
                Call CallPiFileOnly()
                PiNbrChs()
            End If
            ' Para is changed to "PKAD" inside this block only after the add-mode check above has
            ' already run, so PiNbrChs is not called twice.
            If Para = "PKAM" Or Para = "PKDL" Or Para = "PKIN" Then
                Call CallPiFileOnly()
                If Rs1.RecordCount = 0 Then
                    MsgBox("此批裝箱單目前沒有任何一筆資料 !! 系統將直接進入添加模式 !!")
                    ' Modify, delete and insert cannot work on an empty batch, so the form
                    ' switches to add mode.
                    Para = "PKAD"
                    Call PiNbrChs()
                Else
                    ' These mode flags are set before PkItemChoose, which continues in modify mode
                    ' on the first rows.
                    Para2 = "AM"
                    OperMode = "AM"
                    BeginShow = "Y"
                    TxtR1Show = "PKAM"
                    Call PkItemChoose()
                End If
            End If

        End If
    End Sub

End Class
