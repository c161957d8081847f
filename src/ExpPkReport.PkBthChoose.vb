' Picks which numbered packing-list batch of the current PINO to open, opens that batch's Access
' file, and rebuilds its totals before passing control to the add or modify screens. PkBthChoose
' first scans for files named batch number plus PINO to find the highest consecutive existing
' batch (NewPkTrn), then proposes a batch (PKTRN) by asking the user or, in PKAD mode, offering to
' start the next one. It then opens the batch table as Rs1, walks every line once to total
' weights, volume, cartons and per-unit quantities, renumbering ITMREC, and fills the per-order
' (Rs18) and per-factory-and-order (Rs15) summary tables. It relies on many shared fields set
' elsewhere (OPKDIR, PINO, Para, GoVer, Pswd, Rs2, Rs15, Rs16, Rs18), so those must be ready
' before it runs.
Partial Public Class ExpPkReport
    Inherits System.Windows.Forms.Form

    Sub PkBthChoose()
        Dim I As Integer
        ' The caption works as a busy notice while the file scan and table work below run.
        Me.Text = "系統調擋中 !!!!"
        ' OPKTRN is fixed at 1 here, so the later comparisons with it reduce to checks on NewPkTrn
        ' alone.
        OPKTRN = 1
        I = 1
        ' Probes 1PINO.MDB, 2PINO.MDB and so on until one is missing; I = 0 ends the loop. For
        ' example, if batches 1 and 2 exist and 3 does not, NewPkTrn ends as 2; a gap stops the
        ' scan, so a file 4 after a missing 3 is not counted.
        Do While I <> 0
            PKNO = Format(I, "##") & PINO
            If Trim(Dir(OPKDIR + PKNO + ".MDB")) <> "" Then
                NewPkTrn = I
                I = I + 1
            Else
                ' NewPkTrn is only cleared when the very first file is missing; otherwise it keeps
                ' the last batch number found.
                If I = 1 Then
                    NewPkTrn = 0
                End If
                I = 0
            End If
        Loop
        ' With no batch file at all, PK1ST = "Y" marks this as the first packing list, and PKTRN
        ' is later forced to "1".
        If OPKTRN = 1 And NewPkTrn = 0 Then
            PK1ST = "Y"
        Else
            If OPKTRN = 1 And NewPkTrn = 1 Then
                PK1ST = "N"
                PKTRN = "1"
            Else
                PK1ST = "N"
                ' Since OPKTRN is 1, this branch is reached with NewPkTrn of 2 or more, so PKTRN
                ' becomes the highest existing batch, e.g. "2".
                If NewPkTrn >= OPKTRN Then
                    PKTRN = Format(NewPkTrn, "##")
                Else
                    PKTRN = Format(OPKTRN, "##")
                End If
            End If
        End If
        If PK1ST <> "Y" Then
            ' Recreates through AdoPkFile any batch file from 1 to OPKTRN that is absent, with
            ' PKNO naming that batch when the call is made.
            For I = 1 To OPKTRN
                PKNO = Format(I, "##") & PINO
                If Trim(Dir(OPKDIR + PKNO + ".MDB")) = "" Then
                    Me.Text = "系統轉換  " + PINO + " 第  " & I & " 批裝箱單 !!!!!!   "
                    Call AdoPkFile()
                End If
            Next I
            ' In add mode the latest batch is opened first, only to see whether it holds any lines
            ' before offering to move on to a new batch.
            If Para = "PKAD" Then
                CHKPKNO = Format(CDbl(PKTRN), "##") & PINO
                ' For LOCAL and AZURE the shared TempConn prepared by CheckDbConnecting is used;
                ' for other values a private Jet connection with the database password is opened
                ' on the batch file.
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                    Mdb21 = OPKDIR + CHKPKNO + ".MDB" + ";"
                    SqlString21 = "TABLE1"
                    Conn21 = New ADODB.Connection
                    Rs21 = New ADODB.Recordset
                    Conn21.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + Mdb21 & "Jet OLEDB:Database Password=" + Pswd + ";")
                    Rs21.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                    ' Setting Index with a server-side cursor and adCmdTableDirect opens the table
                    ' directly on its ITMREC index, the same mode Seek needs below.
                    Rs21.Index = "ITMREC"
                    Rs21.Open(SqlString21, Conn21, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                    RsOp21 = "Y"
                Else
                    TempMdb = OPKDIR + CHKPKNO + ".MDB"
                    TempsqlStr = "TABLE1"
                    CheckDbConnecting()
                    Rs21 = New ADODB.Recordset
                    Rs21.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                    Rs21.Index = "ITMREC"
                    Rs21.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                    RsOp21 = "Y"
                End If
                ' An empty latest batch is reused rather than starting another; PKTRN is only
                ' re-formatted.
                If Rs21.RecordCount = 0 Then
                    MsgBox("您第 " & PKTRN & " 批的 PACKING LIST 根本沒有資料, 不需要做下一批的 PACKING LIST ! ")
                    PKTRN = Format(CDbl(PKTRN), "##")
                Else
                    Rs21.Close()
                    If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                        Conn21.Close()
                    End If
                    RsOp21 = "N"
                    ' The sum is "1" only when PKTRN is 0, so the confirmation is skipped for that
                    ' case. For PKTRN "2" the user is asked, and Yes (return value 6) makes it
                    ' "3", while No keeps "2".
                    If Trim(Format(CDbl(PKTRN) + 1, "##")) <> "1" Then
                        CHK = MsgBox("您確定您第 " & PKTRN & " 批的 PACKING LIST 已經做完, 現在要做下一批的 PACKING LIST ! ", MsgBoxStyle.YesNo)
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
                ' Outside add mode the user may type another batch number; the proposed PKTRN is
                ' the default, and the box is placed using the ScrRate and ScrRate2 screen
                ' factors.
                Message = "系統內定是調第 " & PKTRN & " 批, 可於此改別批 !!"
                DefaultValue = PKTRN
                Title = "修改 PACKING LIST 資料表項目"
                Myvalue = InputBox(Message, Title, DefaultValue, 2500 * ScrRate, 2500 * ScrRate2)
                ' Cancelling the input box yields an empty string, which the check below treats as
                ' leaving the form.
                PKTRN = Trim(Myvalue)
            End If
        Else
            PKTRN = "1"
        End If
        ' An empty PKTRN hides and closes this form and returns to EXPALL without opening any
        ' batch.
        If Trim(PKTRN) = "" Then
            Me.Visible = False
            Me.Close()
            EXPALL.Show()
        Else
            ' In PKAM mode the chosen batch may not exceed the last existing one. For example,
            ' NewPkTrn 3 and input 5 gives a message and PKTRN "3"; with no batches at all it
            ' becomes "1" silently. A non-numeric entry goes through the same correction.
            If Para = "PKAM" Then
                If Not IsNumeric(PKTRN) OrElse CDbl(PKTRN) > NewPkTrn Then
                    If NewPkTrn = 0 Then
                        PKTRN = "1"
                    Else
                        MsgBox("修改裝箱單最多只能改到 " & NewPkTrn & "批 !!")
                        PKTRN = Format(NewPkTrn, "##")
                    End If
                End If
            Else
                ' In other modes the user may go at most one batch past the last existing one.
                ' With NewPkTrn 2, input 3 is accepted, but input 4 is reset to "2", not "3".
                If CDbl(PKTRN) > (NewPkTrn + 1) Or PKTRN = "" Then
                    MsgBox("做裝箱單必須一批一批的做, 不要跳過去 ! ")
                    PKTRN = Format(NewPkTrn, "##")
                End If
            End If
            ' PKTRN is joined to PINO as it stands here, so it must match the Format(I, "##")
            ' spelling used in the scan to name the same file.
            PKNO = PKTRN & PINO
            ' Running totals and the ITMREC counter start fresh, because the loop below rebuilds
            ' them from every line of the batch.
            PKRCN = 1
            TTNW = 0
            TTGW = 0
            TTMEA = 0
            TTPKG = 0
            LASTPKG = 0
            ' OLDNEW holds "BGN" only for the duration of CallPkMeaFile and is cleared straight
            ' after.
            OLDNEW = "BGN"
            Call CallPkMeaFile()
            OLDNEW = ""
            ' Zeroes the controls Text40 to Text429, which covers both the quantity boxes summed
            ' below and the unit-name boxes beside them, so CDbl on their text starts from 0.
            For I = 0 To 29
                Me.Controls.Item("Text4" & CStr(I)).Text = 0
            Next I
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Mdb1 = OPKDIR + PKNO + ".MDB" + ";"
                TblName = "TABLE1"
                ' On this path AdoPkFile is always called before opening, while the LOCAL or AZURE
                ' path calls it only when the file is missing.
                Call AdoPkFile()
                SqlString1 = "TABLE1"
                Conn1 = New ADODB.Connection
                Rs1 = New ADODB.Recordset
                Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + Mdb1 & "Jet OLEDB:Database Password=" + Pswd + ";")
                Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                Rs1.Index = "ITMREC"
                Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOp1 = "Y"
            Else
                TempMdb = OPKDIR + PKNO + ".MDB"
                TempsqlStr = "TABLE1"
                If Trim(Dir(TempMdb)) = "" Then
                    Call AdoPkFile()
                End If
                CheckDbConnecting()
                Rs1 = New ADODB.Recordset
                Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                Rs1.Index = "ITMREC"
                Rs1.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOp1 = "Y"
                ' If the opened table's column count differs from MPKZ, the table is closed,
                ' rebuilt through AdoPkFile and reopened, so the field names used below exist. For
                ' example, a table with fewer columns than MPKZ is rebuilt before any line is
                ' read.
                If Rs1.Fields.Count <> MPKZ Then
                    Me.Text = "系統重改資料庫---裝箱單 "
                    Rs1.Close()
                    RsOp1 = "N"
                    Call AdoPkFile()
                    CheckDbConnecting()
                    Rs1 = New ADODB.Recordset
                    Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                    Rs1.Index = "ITMREC"
                    Rs1.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                    RsOp1 = "Y"
                End If
            End If
            ' Walks every line in ITMREC index order, summing net weight, gross weight and volume,
            ' counting cartons, adding quantities by unit, renumbering ITMREC and feeding the
            ' summary tables.
            If (Rs1.RecordCount) > 0 Then
                Rs1.MoveFirst()
                While (Rs1.EOF <> True)
                    Me.Text = "統計材積重量...."
                    PkTailChr = CStr(Rs1.Fields("PKTL").Value)
                    ' Zero values are skipped, so they add nothing to the totals.
                    If Rs1.Fields("TNW").Value <> 0 Then
                        TTNW = TTNW + Rs1.Fields("TNW").Value
                    End If
                    If Rs1.Fields("TGW").Value <> 0 Then
                        TTGW = TTGW + Rs1.Fields("TGW").Value
                    End If
                    If Rs1.Fields("TMEA").Value <> 0 Then
                        TTMEA = TTMEA + Rs1.Fields("TMEA").Value
                    End If
                    ' A line with both carton numbers covers the range PK1 to PK2. For example,
                    ' PK1 5 and PK2 8 gives 4 cartons, stored in CTN1 and added to TTPKG, and
                    ' LASTPKG becomes 8.
                    If Rs1.Fields("PK2").Value <> 0 And Rs1.Fields("PK1").Value <> 0 Then
                        TTPKG = TTPKG + Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1
                        Rs1.Fields("CTN1").Value = Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1
                        LASTPKG = Rs1.Fields("PK2").Value
                        ' The labels are rewritten for each carton-bearing line, so after the loop
                        ' they show the last such line's numbers.
                        Label1100.Text = "尾箱號/總箱數: " & LASTPKG & " / " & TTPKG
                        Label1101.Text = "原廠編號: " & Rs1.Fields("NBR").Value
                        Label1102.Text = "公司編號: " & Rs1.Fields("OURNBR").Value
                        Label1103.Text = "工廠編號: " & Rs1.Fields("FCTYNBR").Value
                        Label1104.Text = "客戶編號: " & Rs1.Fields("PINBR").Value
                        Label1105.Text = "客戶編號: " & Rs1.Fields("PINBR").Value
                    Else
                        ' With only PK1 set the line counts as one carton. With neither set, CTN1
                        ' is left as stored and no carton or label change happens.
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
                    ' Each group of unit spellings adds Q into one fixed quantity box and writes a
                    ' single standard unit name beside it. A unit spelling in none of the groups
                    ' adds to no box, though its weight and cartons still count.
                    If Rs1.Fields("UNIT").Value = "PC" Or Rs1.Fields("UNIT").Value = "PCS" Or _
                        Rs1.Fields("UNIT").Value = "PCE" Or Rs1.Fields("UNIT").Value = "PIEZA" Or _
                        Rs1.Fields("UNIT").Value = "PZA" Then
                        Me.Text40.Text = CDbl(Me.Text40.Text) + Rs1.Fields("Q").Value
                        Me.Text430.Text = "PCS"
                    End If
                    If Rs1.Fields("UNIT").Value = "SETS" Or Rs1.Fields("UNIT").Value = "SET" Or _
                        Rs1.Fields("UNIT").Value = "JGO" Or Rs1.Fields("UNIT").Value = "JUEGO" Or _
                        Rs1.Fields("UNIT").Value = "JGO." Or Rs1.Fields("UNIT").Value = "JGOS" Or _
                        Rs1.Fields("UNIT").Value = "JGOS." Then
                        Me.Text41.Text = CDbl(Me.Text41.Text) + Rs1.Fields("Q").Value
                        Me.Text431.Text = "SETS"
                    End If
                    If Rs1.Fields("UNIT").Value = "KIT" Or Rs1.Fields("UNIT").Value = "KITS" Then
                        Me.Text42.Text = CDbl(Me.Text42.Text) + Rs1.Fields("Q").Value
                        Me.Text432.Text = "KITS"
                    End If
                    If Rs1.Fields("UNIT").Value = "UNITS" Or Rs1.Fields("UNIT").Value = "UNIT" Or _
                        Rs1.Fields("UNIT").Value = "UNT" Or Rs1.Fields("UNIT").Value = "UNTS" Or _
                        Rs1.Fields("UNIT").Value = "UNTS" Or Rs1.Fields("UNIT").Value = "UNID" Or _
                        Rs1.Fields("UNIT").Value = "UNIDS" Or Rs1.Fields("UNIT").Value = "UNDS" Or _
                        Rs1.Fields("UNIT").Value = "UND" Then
                        Me.Text43.Text = CDbl(Me.Text43.Text) + Rs1.Fields("Q").Value
                        Me.Text433.Text = "UNITS"
                    End If
                    If Rs1.Fields("UNIT").Value = "ROLL" Or Rs1.Fields("UNIT").Value = "ROLLS" Or _
                        Rs1.Fields("UNIT").Value = "ROL" Or Rs1.Fields("UNIT").Value = "ROLS" Or _
                        Rs1.Fields("UNIT").Value = "ROLS." Then
                        Me.Text44.Text = CDbl(Me.Text44.Text) + Rs1.Fields("Q").Value
                        Me.Text434.Text = "ROLLS"
                    End If
                    If Rs1.Fields("UNIT").Value = "METER" Or Rs1.Fields("UNIT").Value = "METRS" Or _
                        Rs1.Fields("UNIT").Value = "METR" Or Rs1.Fields("UNIT").Value = "MTRS" Or _
                        Rs1.Fields("UNIT").Value = "MTR" Or Rs1.Fields("UNIT").Value = "MTR." Or _
                        Rs1.Fields("UNIT").Value = "MTRS." Then
                        Me.Text45.Text = CDbl(Me.Text45.Text) + Rs1.Fields("Q").Value
                        Me.Text435.Text = "METER"
                    End If
                    If Rs1.Fields("UNIT").Value = "KGS" Or Rs1.Fields("UNIT").Value = "KG" Or _
                        Rs1.Fields("UNIT").Value = "KGM" Then
                        Me.Text46.Text = CDbl(Me.Text46.Text) + Rs1.Fields("Q").Value
                        Me.Text436.Text = "KGS"
                    End If
                    If Rs1.Fields("UNIT").Value = "GROSS" Or Rs1.Fields("UNIT").Value = "GR" Or _
                        Rs1.Fields("UNIT").Value = "GRS" Or Rs1.Fields("UNIT").Value = "GRO" Or _
                        Rs1.Fields("UNIT").Value = "GROS" Or Rs1.Fields("UNIT").Value = "GRO." Or _
                        Rs1.Fields("UNIT").Value = "GROS." Then
                        Me.Text47.Text = CDbl(Me.Text47.Text) + Rs1.Fields("Q").Value
                        Me.Text437.Text = "GROSS"
                    End If
                    If Rs1.Fields("UNIT").Value = "DOZEN" Or Rs1.Fields("UNIT").Value = "DOZ" Or _
                    Rs1.Fields("UNIT").Value = "DZN" Or Rs1.Fields("UNIT").Value = "DZNS" Or _
                    Rs1.Fields("UNIT").Value = "DOZS" Or Rs1.Fields("UNIT").Value = "DOZN" Or _
                    Rs1.Fields("UNIT").Value = "DOZNS" Then
                        Me.Text48.Text = CDbl(Me.Text48.Text) + Rs1.Fields("Q").Value
                        Me.Text438.Text = "DOZEN"
                    End If
                    If Rs1.Fields("UNIT").Value = "BOX" Or Rs1.Fields("UNIT").Value = "BOXS" Or _
                    Rs1.Fields("UNIT").Value = "BOXES" Then
                        Me.Text49.Text = CDbl(Me.Text49.Text) + Rs1.Fields("Q").Value
                        Me.Text439.Text = "BOXES"
                    End If
                    If Rs1.Fields("UNIT").Value = "BAG" Or Rs1.Fields("UNIT").Value = "BAGS" Then
                        Me.Text410.Text = CDbl(Me.Text410.Text) + Rs1.Fields("Q").Value
                        Me.Text440.Text = "BAGS"
                    End If
                    If Rs1.Fields("UNIT").Value = "PAIR" Or Rs1.Fields("UNIT").Value = "PAIRS" Or _
                    Rs1.Fields("UNIT").Value = "PR" Or Rs1.Fields("UNIT").Value = "PRS" Or _
                    Rs1.Fields("UNIT").Value = "PAR" Or Rs1.Fields("UNIT").Value = "PARS" Or _
                    Rs1.Fields("UNIT").Value = "NPRS" Or Rs1.Fields("UNIT").Value = "NPR" Then
                        Me.Text411.Text = CDbl(Me.Text411.Text) + Rs1.Fields("Q").Value
                        Me.Text441.Text = "PAIRS"
                    End If
                    If Rs1.Fields("UNIT").Value = "CARD" Or Rs1.Fields("UNIT").Value = "CARDS" Or _
                    Rs1.Fields("UNIT").Value = "CAD" Or Rs1.Fields("UNIT").Value = "CADS" Or _
                    Rs1.Fields("UNIT").Value = "CRD" Or Rs1.Fields("UNIT").Value = "CRDS" Or _
                    Rs1.Fields("UNIT").Value = "CRD." Then
                        Me.Text412.Text = CDbl(Me.Text412.Text) + Rs1.Fields("Q").Value
                        Me.Text442.Text = "CARDS"
                    End If
                    If Rs1.Fields("UNIT").Value = "FEET" Or Rs1.Fields("UNIT").Value = "FOOT" Or _
                    Rs1.Fields("UNIT").Value = "FET" Or Rs1.Fields("UNIT").Value = "FETS" Or _
                    Rs1.Fields("UNIT").Value = "FT" Or Rs1.Fields("UNIT").Value = "FTS" Or _
                    Rs1.Fields("UNIT").Value = "FT." Or Rs1.Fields("UNIT").Value = "FTS." Or _
                    Rs1.Fields("UNIT").Value = "FOT" Or Rs1.Fields("UNIT").Value = "FOTS" Then
                        Me.Text413.Text = CDbl(Me.Text413.Text) + Rs1.Fields("Q").Value
                        Me.Text443.Text = "FEET"
                    End If
                    If Rs1.Fields("UNIT").Value = "POUND" Or Rs1.Fields("UNIT").Value = "PNDS" Or _
                    Rs1.Fields("UNIT").Value = "LBR" Or Rs1.Fields("UNIT").Value = "LBRS" Or _
                    Rs1.Fields("UNIT").Value = "LBS" Then
                        Me.Text414.Text = CDbl(Me.Text414.Text) + Rs1.Fields("Q").Value
                        Me.Text444.Text = "POUND"
                    End If
                    If Rs1.Fields("UNIT").Value = "CAN" Or Rs1.Fields("UNIT").Value = "CANS" Then
                        Me.Text415.Text = CDbl(Me.Text415.Text) + Rs1.Fields("Q").Value
                        Me.Text445.Text = "CANS"
                    End If
                    If Rs1.Fields("UNIT").Value = "NOS" Or Rs1.Fields("UNIT").Value = "NOS." Then
                        Me.Text416.Text = CDbl(Me.Text416.Text) + Rs1.Fields("Q").Value
                        Me.Text446.Text = "NOS"
                    End If
                    ' Roll spellings, including ROLLO, clear Text417 and Text447 after the roll
                    ' quantity has already been added to Text44 above.
                    If Rs1.Fields("UNIT").Value = "ROLL" Or Rs1.Fields("UNIT").Value = "ROLLS" Or _
                    Rs1.Fields("UNIT").Value = "ROLLO" Or Rs1.Fields("UNIT").Value = "ROLS" Or _
                    Rs1.Fields("UNIT").Value = "ROL" Then
                        Me.Text417.Text = 0
                        Me.Text447.Text = ""
                    End If
                    ' ITMREC is renumbered 1, 2, 3 in visiting order, and this Update also saves
                    ' the CTN1 value set above.
                    Rs1.Fields("ITMREC").Value = PKRCN
                    Rs1.Update()
                    ' For lines tied to an order number, the order and delivery dates are looked
                    ' up in Rs2; #12/30/1899# is the zero OLE date used when the order is not
                    ' found.
                    If Trim(Rs1.Fields("PIODNB").Value) <> "" Then
                        Rs2.Requery()
                        Rs2.Index = "PINUMBER"
                        Rs2.Seek(Rs1.Fields("PIODNB").Value, ADODB.SeekEnum.adSeekFirstEQ)
                        If Rs2.EOF = False Then
                            ODDTE = Rs2.Fields("ODRDTE").Value
                            DLDTE = Rs2.Fields("DELDTE").Value
                        Else
                            ODDTE = #12/30/1899#
                            DLDTE = #12/30/1899#
                        End If
                        Rs18.Requery()
                        Rs18.Index = "PINO"
                        Rs18.Seek(Rs1.Fields("PIODNB").Value, ADODB.SeekEnum.adSeekFirstEQ)
                        ' A missing per-order row in Rs18 is created. Every field is first set to
                        ' "" for type 202 (adVarWChar) or 0 for other types and saved, then the
                        ' key, department and dates are filled in and saved again.
                        If Rs18.EOF = True Then
                            Rs18.AddNew()
                            For I = 0 To Rs18.Fields.Count - 1
                                If Rs18.Fields(I).Type = 202 Then
                                    Rs18.Fields(I).Value = ""
                                Else
                                    Rs18.Fields(I).Value = 0
                                End If
                            Next I
                            Rs18.Update()
                            Rs18.Fields("PIODNB").Value = Rs1.Fields("PIODNB").Value
                            Rs18.Fields("DEPT").Value = Rs1.Fields("OTR5").Value
                            Rs18.Fields("ODRDTE").Value = ODDTE
                            Rs18.Fields("DELDTE").Value = DLDTE
                            Rs18.Update()
                        End If
                    End If
                    ' The per-factory summary needs both an order number and a factory code; the
                    ' dates are read again from Rs2 for this line.
                    If Trim(Rs1.Fields("PIODNB").Value) <> "" And Trim(Rs1.Fields("FCTY").Value) <> "" Then
                        Rs2.Requery()
                        Rs2.Index = "PINUMBER"
                        Rs2.Seek(Rs1.Fields("PIODNB").Value, ADODB.SeekEnum.adSeekFirstEQ)
                        If Rs2.EOF = False Then
                            ODDTE = Rs2.Fields("ODRDTE").Value
                            DLDTE = Rs2.Fields("DELDTE").Value
                        Else
                            ODDTE = #12/30/1899#
                            DLDTE = #12/30/1899#
                        End If
                        Rs16.Requery()
                        Rs16.Index = "CODE"
                        ' The factory's short name comes from Rs16 by CODE, or stays empty if the
                        ' code is not found.
                        Rs16.Seek(Rs1.Fields("FCTY").Value, ADODB.SeekEnum.adSeekFirstEQ)
                        If Rs16.EOF = False Then
                            FASNME = Rs16.Fields("SNME").Value
                        Else
                            FASNME = ""
                        End If
                        Rs15.Requery()
                        Rs15.Index = "FCTYPINO"
                        ' Rs15 is keyed on factory and order together, so Seek gets both values as
                        ' one array in index order.
                        Rs15.Seek(New Object() {Rs1.Fields("FCTY").Value, Rs1.Fields("PIODNB").Value}, ADODB.SeekEnum.adSeekFirstEQ)
                        If Rs15.EOF = True Then
                            ' A new factory-order row starts with this line's cartons, volume,
                            ' gross weight and amount, where amount is QUP times Q.
                            Rs15.AddNew()
                            For I = 0 To Rs15.Fields.Count - 1
                                If Rs15.Fields(I).Type = 202 Then
                                    Rs15.Fields(I).Value = ""
                                Else
                                    Rs15.Fields(I).Value = 0
                                End If
                            Next I
                            Rs15.Update()
                            Rs15.Fields("FCTY").Value = Rs1.Fields("FCTY").Value
                            Rs15.Fields("SNME").Value = FASNME
                            Rs15.Fields("PIODNB").Value = Rs1.Fields("PIODNB").Value
                            Rs15.Fields("DEPT").Value = Rs1.Fields("OTR5").Value
                            Rs15.Fields("SUBPKG").Value = Rs1.Fields("CTN1").Value
                            Rs15.Fields("SUBMEA").Value = Rs1.Fields("TMEA").Value
                            Rs15.Fields("SUBTGW").Value = Rs1.Fields("TGW").Value
                            Rs15.Fields("SUBAMT").Value = Rs1.Fields("QUP").Value * Rs1.Fields("Q").Value
                            Rs15.Fields("ODRDTE").Value = ODDTE
                            Rs15.Fields("DELDTE").Value = DLDTE
                            Rs15.Update()
                        Else
                            ' An existing row first has any DBNull field replaced by "" or 0, so
                            ' the additions below have numbers to add to.
                            For I = 0 To Rs15.Fields.Count - 1
                                If IsDBNull(Rs15.Fields(I).Value) = True Then
                                    If Rs15.Fields(I).Type = 202 Then
                                        Rs15.Fields(I).Value = ""
                                    Else
                                        Rs15.Fields(I).Value = 0
                                    End If
                                    Rs15.Update()
                                End If
                            Next I
                            ' This line's figures are added to the stored subtotals. For example,
                            ' SUBPKG 10 with CTN1 4 becomes 14, and the dates are overwritten with
                            ' this line's values.
                            Rs15.Fields("SUBPKG").Value = Rs1.Fields("CTN1").Value + Rs15.Fields("SUBPKG").Value
                            Rs15.Fields("SUBMEA").Value = Rs1.Fields("TMEA").Value + Rs15.Fields("SUBMEA").Value
                            Rs15.Fields("SUBTGW").Value = Rs1.Fields("TGW").Value + Rs15.Fields("SUBTGW").Value
                            Rs15.Fields("SUBAMT").Value = Rs1.Fields("QUP").Value * Rs1.Fields("Q").Value + Rs15.Fields("SUBAMT").Value
                            Rs15.Fields("ODRDTE").Value = ODDTE
                            Rs15.Fields("DELDTE").Value = DLDTE
                            Rs15.Update()
                        End If
                    End If
                    PKRCN = PKRCN + 1
                    Rs1.MoveNext()
                End While
                ' PKCHG is set to "1" only when the batch had at least one line to process.
                PKCHG = "1"
            Else
                ' An empty batch shows the 0 / 0 carton totals and blank number labels.
                Label1100.Text = "尾箱號/總箱數: " & LASTPKG & " / " & TTPKG
                Label1101.Text = "原廠編號: "
                Label1102.Text = "公司編號: "
                Label1103.Text = "工廠編號: "
                Label1104.Text = "客戶編號: "
                Label1105.Text = "客戶編號: "
            End If
            ' Add mode loads the order file and goes on to order selection for new lines.
            If Para = "PKAD" Then
                Call CallPiFileOnly()
                Call PiNbrChs()
            End If
            ' Modify, delete and PKIN modes on an empty batch switch Para to PKAD and take the add
            ' path. Otherwise they set the modify-mode flags and open item selection through
            ' PkItemChoose.
            If Para = "PKAM" Or Para = "PKDL" Or Para = "PKIN" Then
                Call CallPiFileOnly()
                If Rs1.RecordCount = 0 Then
                    MsgBox("此批裝箱單目前沒有任何一筆資料 !! 系統將直接進入添加模式 !!")
                    Para = "PKAD"
                    Call PiNbrChs()
                Else
                    Para2 = "AM"
                    OperMode = "AM" 'Modify
                    BeginShow = "Y"
                    TxtR1Show = "PKAM"
                    Call PkItemChoose()
                End If
            End If
        End If
    End Sub
End Class
