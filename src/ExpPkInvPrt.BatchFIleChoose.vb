' Picks the packing batch for the current PI number, then makes sure a PIRECORD row keyed by that
' PI number and batch exists in Rs2, and leaves Rs2 open and positioned on it for the rest of the
' form. The batch is taken from PKNO, chosen through a prompt whose title follows PRTFORM, or
' forced to "1"; PKNO is then rebuilt as batch plus PI number. The row lives in PIMORE, PKMORE or,
' when PIQT is "CMB", CMBMORE. Each database is opened either as a Jet file with its own
' connection or through the shared TempConn when GoVer is LOCAL or AZURE. A missing row is added
' by copying a row from a fallback source, such as another of these files or PIRECORD.MDB found by
' PI number alone, and setting its BATCH to the chosen batch. Rs8 and Rs9 serve only as such
' sources and are closed after use, and the thirty Text4 boxes are reset at the end.
Imports ADODB
Imports ADOX
Imports System.Data.OleDb
Imports System.DirectoryServices
Imports VB = Microsoft.VisualBasic
Partial Public Class ExpPkInvPrt
    Inherits Form
    Public Sub BatchFIleChoose()
        If PIQT <> "CMB" Then
            ' The title reads as a notice that the system is working out the batch. It stays on
            ' the form while the steps below run.
            Text = " *********  系統計算批次 ************"
            ' PKNO is kept as given, and the batch is the part before the PI number. For example,
            ' PKNO "12P001" with PINO "P001" gives PKTRN "12".
            If FromAorB = "B" Then
                PKNO = PKNO
                PKTRN = Mid$(PKNO, 1, Len(PKNO) - Len(Trim(PINO)))
            Else
                ' PkBthChoose runs first, and PK1ST and OPKTRN are read right after it.
                Call PkBthChoose()
                If PK1ST <> "Y" Then
                    ' This runs once per batch number from 1 to OPKTRN, and does nothing when
                    ' OPKTRN is below 1. Format$ with "##" writes no leading zero or padding. With
                    ' OPKTRN 3 and PINO "P001", the names checked are "1P001.MDB", "2P001.MDB" and
                    ' "3P001.MDB" under OPKDIR.
                    For n1 = 1 To OPKTRN
                        PKNO = Format$(n1, "##") & PINO
                        If Trim(Dir((OPKDIR & PKNO & ".MDB"))) = "" Then
                            Text = "系統轉換  " & PINO & " 第  " & n1 & " 批裝箱單 !!!!!!   "
                            Call AdoPkFile()
                        End If
                    Next
                    ' Every prompt offers the current PKTRN as its default. InputBox returns an
                    ' empty string on Cancel, and the current PKTRN is then kept below.
                    Myvalue = PKTRN
                    ' Each form group gets its own prompt title. A PRTFORM value outside these
                    ' lists shows no prompt at all, the same as ADVFA.
                    If PRTFORM = "PKPRNT" Or PRTFORM = "PKEXCEL" Or PRTFORM = "WTPRNT" Or PRTFORM = "MEXICOPK" Then
                        Message = "系統內定是列印第 " & PKTRN & " 批, 可於此改別批 !!"
                        DefaultValue = PKTRN
                        If PRTFORM = "PKPRNT" Or PRTFORM = "MEXICOPK" Then
                            Title = "列印 PACKING LIST 資料表項目"
                        End If
                        If PRTFORM = "WTPRNT" Then
                            Title = "列印 WEIGHT LIST 資料表項目"
                        End If
                        ' The dialog's X and Y positions are 2500 scaled by ScrRate and ScrRate2.
                        Myvalue = InputBox(Message, Title, DefaultValue, ScrRate * 2500, ScrRate2 * 2500)
                    End If

                    If PRTFORM = "ORINGIN" Or PRTFORM = "INPRNT" Or PRTFORM = "NCMINV" Or PRTFORM = "PIFBND" Or PRTFORM = "NTURMK" Or PRTFORM = "NCMPI" Or PRTFORM = "RTMEXICO" Then
                        Message = "系統內定是列印第 " & PKTRN & " 批, 可於此改別批 !!"
                        DefaultValue = PKTRN
                        Title = "列印 INVOICE 資料表項目"
                        Myvalue = InputBox(Message, Title, DefaultValue, ScrRate * 2500, ScrRate2 * 2500)
                    End If

                    If PRTFORM = "PIPFT" Then
                        Message = "系統內定是列印第 " & PKTRN & " 批, 可於此改別批 !!"
                        DefaultValue = PKTRN
                        Title = "列印出貨毛利分析表"
                        Myvalue = InputBox(Message, Title, DefaultValue, ScrRate * 2500, ScrRate2 * 2500)
                    End If

                    If PRTFORM = "PIPRT" Or PRTFORM = "MEXICOPI" Then
                        Message = "系統內定是列印第 " & PKTRN & " 批, 可於此改別批 !!"
                        DefaultValue = PKTRN
                        Title = "列印 SHIPPING PROFORMA"
                        Myvalue = InputBox(Message, Title, DefaultValue, ScrRate * 2500, ScrRate2 * 2500)
                    End If

                    If PRTFORM = "PRCPRT" Then
                        Message = "系統內定是列印第 " & PKTRN & " 批, 可於此改別批 !!"
                        DefaultValue = PKTRN
                        Title = "列印出貨後 PRICE LIST"
                        Myvalue = InputBox(Message, Title, DefaultValue, ScrRate * 2500, ScrRate2 * 2500)
                    End If

                    If PRTFORM = "PRCADJ" Then
                        ' The wording differs from the other prompts because this form adjusts
                        ' prices rather than printing.
                        Message = "系統內定是列調第 " & PKTRN & " 批, 可於此改別批 !!"
                        DefaultValue = PKTRN
                        Title = "調整 INVOICE 各種單價資料"
                        Myvalue = InputBox(Message, Title, DefaultValue, ScrRate * 2500, ScrRate2 * 2500)
                    End If

                    ' ADVFA shows no prompt, so Myvalue keeps the current PKTRN.
                    If PRTFORM = "ADVFA" Then
                    End If

                    ' Any non-empty answer from the prompts above replaces the batch here, with spaces
                    ' trimmed.
                    If Trim(Myvalue) <> "" Then
                        PKTRN = Trim(Myvalue)
                    End If
                Else
                    ' When PK1ST is "Y", the conversion loop and all prompts are skipped and the
                    ' batch is always "1".
                    PKTRN = "1"
                End If

                PKNO = PKTRN & Trim(PINO)

            End If
            If PRTFORM = "PKPRNT" Or PRTFORM = "PKEXCEL" Or PRTFORM = "WTPRNT" Or PRTFORM = "MEXICOPK" Then
                ' Outside LOCAL and AZURE, each database is a Jet file opened with its own
                ' connection. In LOCAL and AZURE, only TempMdb and TempsqlStr are set here, and
                ' the recordset later opens on the shared TempConn.
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                    If FADATA = "Y" Then
                        Call ExpBrarorexA.AdoPiMore()
                        If PimoreChange = "Y" Then
                            ' CaseType "ENT" and "PRO" convert without asking. Other types first
                            ' ask whether to convert now, warning that other workstations must
                            ' leave the system and that it takes a while.
                            If CaseType <> "ENT" And CaseType <> "PRO" Then
                                MsgResponse = MsgBox("系統要修改PIM記錄的結構, 請其他工作站跳出系統 ! 需要比較長的時間, 是否現在做 !!", MsgBoxStyle.YesNo)
                                If MsgResponse = MsgBoxResult.No Then
                                    DontDoNow = "Y"
                                Else
                                    DontDoNow = "N"
                                    Call PimoreOldToNew()
                                End If
                            Else
                                DontDoNow = "N"
                                Call PimoreOldToNew()
                            End If
                        End If
                        Call ExpBrarorexA.AdoPiMore()
                        Mdb2 = OperDir & "PIMORE.MDB;"
                    Else
                        Call ExpBrarorexA.PkMoreFile()
                        If PkMoreChange = "Y" Then
                            If CaseType <> "ENT" And CaseType <> "PRO" Then
                                MsgResponse = MsgBox("系統要修改PK 記錄的結構, 請其他工作站跳出系統 ! 需要比較長的時間, 是否現在做 !!", MsgBoxStyle.YesNo)
                                If MsgResponse = MsgBoxResult.No Then
                                    DontDoNow = "Y"
                                Else
                                    DontDoNow = "N"
                                    Call PkMoreOldToNew()
                                End If
                            Else
                                DontDoNow = "N"
                                Call PkMoreOldToNew()
                            End If
                        End If
                        ' Here Mdb2 points at PKMORE.MDB under PkDir, again with the trailing
                        ' semicolon.
                        Mdb2 = PkDir & "PKMORE.MDB;"
                    End If
                Else
                    If FADATA = "Y" Then
                        TempMdb = OperDir & "PIMORE.MDB"
                        TempsqlStr = "PIRECORD"
                        ' The database file is created only when Dir cannot find it. No structure
                        ' check or prompt is made in this branch, so DontDoNow is not assigned
                        ' here.
                        If Trim(Dir(TempMdb)) = "" Then
                            Call ExpBrarorexA.AdoPiMore()
                        End If
                    Else
                        TempMdb = PkDir & "PKMORE.MDB"
                        TempsqlStr = "PIRECORD"
                        If Trim(Dir(TempMdb)) = "" Then
                            Call ExpBrarorexA.PkMoreFile()
                        End If
                    End If
                End If
            Else
                ' Every form outside the packing group works on PIMORE.MDB, with the same
                ' structure-change check and prompt as above.
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                    Call ExpBrarorexA.AdoPiMore()
                    If PimoreChange = "Y" Then
                        If CaseType <> "ENT" And CaseType <> "PRO" Then
                            MsgResponse = MsgBox("系統要修改PIM記錄的結構, 請其他工作站跳出系統 ! 需要比較長的時間, 是否現在做 !!", MsgBoxStyle.YesNo)
                            If MsgResponse = MsgBoxResult.No Then
                                DontDoNow = "Y"
                            Else
                                DontDoNow = "N"
                                Call PimoreOldToNew()
                            End If
                        Else
                            DontDoNow = "N"
                            Call PimoreOldToNew()
                        End If
                    End If
                    Call ExpBrarorexA.AdoPiMore()
                    Mdb2 = OperDir & "PIMORE.MDB;"
                Else
                    TempMdb = OperDir & "PIMORE.MDB"
                    TempsqlStr = "PIRECORD"
                    If Trim(Dir(TempMdb)) = "" Then
                        Call ExpBrarorexA.AdoPiMore()
                    End If
                End If
            End If

            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                If DontDoNow <> "Y" Then
                    Conn2 = New ADODB.Connection
                    Rs2 = New ADODB.Recordset
                    ' Mdb2 already ends in ";", so the password key follows as its own attribute.
                    ' For example, OperDir & "PIMORE.MDB;" gives "Data Source=...PIMORE.MDB;Jet
                    ' OLEDB:Database Password=...".
                    Conn2.Open("Provider=microsoft.jet.oledb.4.0; " & "Data Source=" & Mdb2 & "Jet OLEDB:Database Password=" & PSWD & ";")
                    ' ADO's Seek needs a server-side cursor, an Index set before opening, and the
                    ' table opened with adCmdTableDirect. All three are set on this recordset and
                    ' on every recordset below that calls Seek.
                    Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                    ' The PINUMBER index is searched here with two values, PI number then batch,
                    ' so it is keyed on both.
                    Rs2.Index = "PINUMBER"
                    SqlString2 = "PIRECORD"
                    Rs2.Open(SqlString2, Conn2, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                    ' RsOp2 records that Rs2 is open.
                    RsOp2 = "Y"
                End If
            Else
                ' In LOCAL and AZURE, CheckDbConnecting runs before TempConn is used. No own
                ' connection is made, so none is closed later for these recordsets.
                Call ExpModule1.CheckDbConnecting()
                Rs2 = New ADODB.Recordset
                Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                Rs2.Index = "PINUMBER"
                Rs2.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                RsOp2 = "Y"
            End If

            If DontDoNow <> "Y" Then
                ' Seek leaves Rs2 at EOF when no row holds this PI number and batch. That EOF case
                ' is what the fallback copy below handles.
                Rs2.Seek(New Object() {Trim(PINO), PKTRN}, ADODB.SeekEnum.adSeekFirstEQ)

                If Rs2.EOF Then
                    If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                        ' Both arms of this test pick Mdb8 by FADATA alone. So for forms outside
                        ' the packing group, Rs8 may read PKMORE.MDB while Rs2 is on PIMORE.MDB.
                        If PRTFORM = "PKPRNT" Or PRTFORM = "PKEXCEL" Or PRTFORM = "WTPRNT" Or PRTFORM = "MEXICOPK" Then
                            If FADATA = "Y" Then
                                Mdb8 = OperDir & "PIMORE.MDB;"
                            Else
                                Mdb8 = PkDir & "PKMORE.MDB;"
                            End If
                        Else
                            If FADATA = "Y" Then
                                Mdb8 = OperDir & "PIMORE.MDB;"
                            Else
                                Mdb8 = PkDir & "PKMORE.MDB;"
                            End If
                        End If
                        Conn8 = New ADODB.Connection
                        Rs8 = New ADODB.Recordset
                        Conn8.Open("Provider=microsoft.jet.oledb.4.0; " & "Data Source=" & Mdb8 & "Jet OLEDB:Database Password=" & PSWD & ";")
                        Rs8.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                        Rs8.Index = "PINUMBER"
                        SqlString8 = "PIRECORD"
                        Rs8.Open(SqlString8, Conn8, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                        RsOp8 = "Y"
                    Else

                        If PRTFORM = "PKPRNT" Or PRTFORM = "PKEXCEL" Or PRTFORM = "WTPRNT" Or PRTFORM = "MEXICOPK" Then
                            If FADATA = "Y" Then
                                TempMdb = OperDir & "PIMORE.MDB"
                                TempsqlStr = "PIRECORD"
                            Else
                                TempMdb = PkDir & "PKMORE.MDB"
                                TempsqlStr = "PIRECORD"
                            End If
                        Else
                            If FADATA = "Y" Then
                                TempMdb = OperDir & "PIMORE.MDB"
                                TempsqlStr = "PIRECORD"
                            Else
                                TempMdb = PkDir & "PKMORE.MDB"
                                TempsqlStr = "PIRECORD"
                            End If
                        End If
                        Call ExpModule1.CheckDbConnecting()
                        Rs8 = New ADODB.Recordset
                        Rs8.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                        Rs8.Index = "PINUMBER"
                        Rs8.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                        RsOp8 = "Y"
                    End If

                    ' This is the first fallback source: the same PI number and batch in the file
                    ' chosen above.
                    Rs8.Seek(New Object() {Trim(PINO), PKTRN}, ADODB.SeekEnum.adSeekFirstEQ)

                    ' When Rs8 has no such row either, the next fallback is PIRECORD.MDB, searched
                    ' by PI number alone.
                    If Rs8.EOF Then

                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                            ' AdoPiRcFile runs before the file is opened in the file-based mode.
                            ' In LOCAL and AZURE it runs only when the file is missing.
                            Call AdoPiRcFile()
                            Mdb9 = OperDir & "PIRECORD.MDB;"
                            Conn9 = New ADODB.Connection
                            Rs9 = New ADODB.Recordset
                            Conn9.Open("Provider=microsoft.jet.oledb.4.0; " & "Data Source=" & Mdb9 & "Jet OLEDB:Database Password=" & PSWD & ";")
                            Rs9.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                            SqlString9 = "PIRECORD"
                            Rs9.Index = "PINUMBER"
                            Rs9.Open(SqlString9, Conn9, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                            RsOp9 = "Y"
                        Else

                            TempMdb = OperDir & "PIRECORD.MDB"
                            TempsqlStr = "PIRECORD"
                            If Trim(Dir(TempMdb)) = "" Then
                                Call AdoPiRcFile()
                            End If
                            Call ExpModule1.CheckDbConnecting()
                            Rs9 = New ADODB.Recordset
                            Rs9.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                            Rs9.Index = "PINUMBER"
                            Rs9.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                            RsOp9 = "Y"
                        End If
                        ' This single-value Seek matches on the PI number only, because a PIRECORD
                        ' row here has no batch to match.
                        Rs9.Seek(PINO, ADODB.SeekEnum.adSeekFirstEQ)

                        If Not Rs9.EOF Then

                            ' Every field of the new row first gets a default: "" for type 202
                            ' (adVarWChar) and 0 for any other type. Fields not copied below
                            ' therefore still get a value.
                            Rs2.AddNew()
                            For InII = 0 To Rs2.Fields.Count - 1
                                If Rs2.Fields(InII).Type = 202 Then
                                    Rs2.Fields(InII).Value = ""
                                Else
                                    Rs2.Fields(InII).Value = 0
                                End If
                            Next
                            ' The loop runs over Rs9's field count but indexes Rs2 at the same
                            ' position, so Rs2 needs at least as many fields as Rs9.
                            For InII = 0 To Rs9.Fields.Count - 1
                                ' Values are copied by position, and only where both tables have
                                ' the same column name at that position. If Rs9's field 3 is QDLR
                                ' but Rs2's field 3 is AM, Rs2's field 3 keeps its default.
                                If Rs9.Fields(InII).Name = Rs2.Fields(InII).Name Then

                                    If IsDBNull(Rs9.Fields(InII).Value) Then
                                        If Rs2.Fields(InII).Type = 202 Then
                                            Rs2.Fields(InII).Value = ""
                                        Else
                                            Rs2.Fields(InII).Value = 0
                                        End If
                                    Else

                                        ' Null source values were turned into defaults above. Only
                                        ' non-null values reach this assignment.
                                        Rs2.Fields(InII).Value = Rs9.Fields(InII)

                                    End If
                                Else
                                    If Rs2.Fields(InII).Type = 202 Then
                                        Rs2.Fields(InII).Value = ""
                                    Else
                                        Rs2.Fields(InII).Value = 0
                                    End If
                                End If
                            Next
                            ' BATCH is overwritten so that the copied row belongs to the requested
                            ' batch. Copying PI "P001" for batch "2" gives a new row keyed
                            ' ("P001", "2").
                            Rs2.Fields("BATCH").Value = PKTRN
                            Rs2.Update()

                            ' Conn9 is closed only in file mode, because LOCAL and AZURE share
                            ' TempConn.
                            Rs9.Close()
                            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                                Conn9.Close()
                            End If
                            RsOp9 = "N"

                            ' Requery and a fresh Seek leave Rs2 positioned on the row just added.
                            Rs2.Requery()
                            Rs2.Seek(New Object() {Trim(PINO), PKTRN}, ADODB.SeekEnum.adSeekFirstEQ)
                        Else
                            ' With no source row in any store, the message tells the user there is
                            ' a problem and to contact a specialist. The recordsets and
                            ' connections are closed, this form is closed and EXPALL is shown.
                            MsgBox("系統有一些問題了 !!  請洽專業人員 !!!!")
                            Call CloseRsConn()
                            Close()
                            EXPALL.Show()
                        End If

                    Else
                        ' This is the same default-then-copy sequence, with Rs8's row as the
                        ' source.
                        Rs2.AddNew()
                        For InII = 0 To Rs2.Fields.Count - 1
                            If Rs2.Fields(InII).Type = 202 Then
                                Rs2.Fields(InII).Value = ""
                            Else
                                Rs2.Fields(InII).Value = 0
                            End If
                        Next
                        For InII = 0 To Rs8.Fields.Count - 1
                            If Rs8.Fields(InII).Name = Rs2.Fields(InII).Name Then
                                If IsDBNull(Rs8.Fields(InII).Value) Then
                                    If Rs2.Fields(InII).Type = 202 Then
                                        Rs2.Fields(InII).Value = ""
                                    Else
                                        Rs2.Fields(InII).Value = 0
                                    End If
                                Else
                                    Rs2.Fields(InII).Value = Rs8.Fields(InII)
                                End If
                            Else
                                If Rs2.Fields(InII).Type = 202 Then
                                    Rs2.Fields(InII).Value = ""
                                Else
                                    Rs2.Fields(InII).Value = 0
                                End If
                            End If
                        Next
                        Rs2.Fields("BATCH").Value = PKTRN
                        Rs2.Update()

                        Rs2.Requery()
                        Rs2.Seek(New Object() {Trim(PINO), PKTRN}, ADODB.SeekEnum.adSeekFirstEQ)
                    End If
                    ' Rs8 is closed after either path. Conn8 is closed only when it was opened,
                    ' which is in file mode.
                    Rs8.Close()
                    If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                        Conn8.Close()
                    End If
                    RsOp8 = "N"
                Else
                    ' An existing row has its nulls replaced with "" or 0 by field type, and
                    ' Update writes them back before QDLR is read.
                    For InII = 0 To Rs2.Fields.Count - 1
                        If IsDBNull(Rs2.Fields(InII).Value) Then
                            If Rs2.Fields(InII).Type = 202 Then
                                Rs2.Fields(InII).Value = ""
                            Else
                                Rs2.Fields(InII).Value = 0
                            End If
                        End If
                    Next
                    Rs2.Update()
                    ' A blank QDLR is filled from the PIRECORD row with the same PI number. If
                    ' there is no such row, QDLR stays blank.
                    If Trim(Rs2.Fields("QDLR").Value) = "" Then
                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                            Call AdoPiRcFile()
                            Mdb9 = OperDir & "PIRECORD.MDB;"
                            Conn9 = New ADODB.Connection
                            Rs9 = New ADODB.Recordset
                            Conn9.Open("Provider=microsoft.jet.oledb.4.0; " & "Data Source=" & Mdb9 & "Jet OLEDB:Database Password=" & PSWD & ";")
                            Rs9.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                            SqlString9 = "PIRECORD"
                            Rs9.Index = "PINUMBER"
                            Rs9.Open(SqlString9, Conn9, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                            RsOp9 = "Y"
                        Else
                            TempMdb = OperDir & "PIRECORD.MDB"
                            TempsqlStr = "PIRECORD"
                            If Trim(Dir(TempMdb)) = "" Then
                                Call AdoPiRcFile()
                            End If
                            Call ExpModule1.CheckDbConnecting()
                            Rs9 = New ADODB.Recordset
                            Rs9.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                            Rs9.Index = "PINUMBER"
                            Rs9.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                            RsOp9 = "Y"
                        End If
                        Rs9.Seek(PINO, ADODB.SeekEnum.adSeekFirstEQ)
                        If Not Rs9.EOF Then
                            Rs2.Fields("QDLR").Value = Rs9.Fields("QDLR").Value
                            Rs2.Update()
                        End If
                        Rs9.Close()
                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                            Conn9.Close()
                        End If
                        RsOp9 = "N"
                    End If
                End If
            End If
        Else
            PKNO = PKNO
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                ' When PIQT is "CMB", the row lives in CMBMORE.MDB under PkDir, and that file gets
                ' the same structure-change check and prompt.
                Call ExpBrarorexA.AdoCmbMore()
                If CmbMoreChange = "Y" Then
                    If CaseType <> "ENT" And CaseType <> "PRO" Then
                        MsgResponse = MsgBox("系統要修改PIM記錄的結構, 請其他工作站跳出系統 ! 需要比較長的時間, 是否現在做 !!", MsgBoxStyle.YesNo)
                        If MsgResponse = MsgBoxResult.No Then
                            DontDoNow = "Y"
                        Else
                            DontDoNow = "N"
                            Call CmbMoreOldToNew()
                        End If
                    Else
                        DontDoNow = "N"
                        Call CmbMoreOldToNew()
                    End If
                End If

                If DontDoNow <> "Y" Then
                    Call ExpBrarorexA.AdoCmbMore()
                    Mdb2 = PkDir & "CMBMORE.MDB;"
                    Conn2 = New ADODB.Connection
                    Rs2 = New ADODB.Recordset
                    Conn2.Open("Provider=microsoft.jet.oledb.4.0; " & "Data Source=" & Mdb2 & "Jet OLEDB:Database Password=" & PSWD & ";")
                    Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                    Rs2.Index = "PINUMBER"
                    SqlString2 = "PIRECORD"
                    Rs2.Open(SqlString2, Conn2, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                    RsOp2 = "Y"
                End If
            Else
                TempMdb = PkDir & "CMBMORE.MDB"
                TempsqlStr = "PIRECORD"
                If Trim(Dir(TempMdb)) = "" Then
                    Call ExpBrarorexA.AdoCmbMore()
                End If
                Call ExpModule1.CheckDbConnecting()
                Rs2 = New ADODB.Recordset
                ' No CursorLocation is set on this recordset, so it uses ADO's default of a
                ' server-side cursor, which Seek needs.
                Rs2.Index = "PINUMBER"
                Rs2.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                RsOp2 = "Y"
            End If

            If DontDoNow <> "Y" Then
                ' This uses the same two-value key as the other branch, with PKTRN and PKNO left
                ' exactly as they came in.
                Rs2.Seek(New Object() {Trim(PINO), PKTRN}, ADODB.SeekEnum.adSeekFirstEQ)
                ' For a CMB row that is missing, PIMORE.MDB is the source. The chain tries the
                ' same batch first, then any batch of the PI number, then a blank row.
                If Rs2.EOF Then
                    If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                        Call ExpBrarorexA.AdoPiMore()
                        Mdb9 = OperDir & "PIMORE.MDB;"
                        Conn9 = New ADODB.Connection
                        Rs9 = New ADODB.Recordset
                        Conn9.Open("Provider=microsoft.jet.oledb.4.0; " & "Data Source=" & Mdb9 & "Jet OLEDB:Database Password=" & PSWD & ";")
                        Rs9.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                        SqlString9 = "PIRECORD"
                        Rs9.Index = "PINUMBER"
                        Rs9.Open(SqlString9, Conn9, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                        RsOp9 = "Y"
                    Else
                        TempMdb = OperDir & "PIMORE.MDB"
                        TempsqlStr = "PIRECORD"
                        If Trim(Dir(TempMdb)) = "" Then
                            Call ExpBrarorexA.AdoPiMore()
                        End If
                        Call ExpModule1.CheckDbConnecting()
                        Rs9 = New ADODB.Recordset
                        Rs9.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                        Rs9.Index = "PINUMBER"
                        Rs9.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                        RsOp9 = "Y"
                    End If
                    ' Rs9 is searched here with the two-value key of PIMORE, not by PI number
                    ' alone as with PIRECORD.
                    Rs9.Seek(New Object() {Trim(PINO), PKTRN}, ADODB.SeekEnum.adSeekFirstEQ)
                    If Not Rs9.EOF Then
                        Rs2.AddNew()
                        For InII = 0 To Rs9.Fields.Count - 1
                            If Rs9.Fields(InII).Name = Rs2.Fields(InII).Name Then
                                If IsDBNull(Rs9.Fields(InII).Value) Then
                                    If Rs2.Fields(InII).Type = 202 Then
                                        Rs2.Fields(InII).Value = ""
                                    Else
                                        Rs2.Fields(InII).Value = 0
                                    End If
                                Else
                                    Rs2.Fields(InII).Value = Rs9.Fields(InII)
                                End If
                            Else
                                If Rs2.Fields(InII).Type = 202 Then
                                    Rs2.Fields(InII).Value = ""
                                Else
                                    Rs2.Fields(InII).Value = 0
                                End If
                            End If
                        Next
                        Rs2.Fields("BATCH").Value = PKTRN
                        Rs2.Update()

                        Rs9.Close()
                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                            Conn9.Close()
                        End If
                        RsOp9 = "N"

                        Rs2.Requery()
                        Rs2.Index = "PINUMBER"
                        Rs2.Seek(New Object() {Trim(PINO), PKTRN}, ADODB.SeekEnum.adSeekFirstEQ)
                    Else
                        ' Requery and resetting the index come before the next Seek. The Seek uses
                        ' only the PI number, and its result supplies the row to copy.
                        Rs9.Requery()
                        Rs9.Index = "PINUMBER"
                        Rs9.Seek(PINO, ADODB.SeekEnum.adSeekFirstEQ)
                        If Not Rs9.EOF Then
                            ' The message says the requested batch has no data for this PI number,
                            ' and that the batch shown from Rs9's BATCH field is used instead.
                            MsgBox(" PIMORE 記錄檔中沒有 " & PINO & " 第 " & PKTRN & " 批的 表頭表尾明細資料, 系統將隨機調 " & Rs9.Fields("BATCH").Value & " 批的資料 !!!!")
                            Rs2.AddNew()
                            For InII = 0 To Rs9.Fields.Count - 1
                                If Rs9.Fields(InII).Name = Rs2.Fields(InII).Name Then
                                    If IsDBNull(Rs9.Fields(InII).Value) Then
                                        If Rs2.Fields(InII).Type = 202 Then
                                            Rs2.Fields(InII).Value = ""
                                        Else
                                            Rs2.Fields(InII).Value = 0
                                        End If
                                    Else
                                        ' Unlike the copies above, this one assigns the field's
                                        ' Value explicitly.
                                        Rs2.Fields(InII).Value = Rs9.Fields(InII).Value
                                    End If
                                Else
                                    If Rs2.Fields(InII).Type = 202 Then
                                        Rs2.Fields(InII).Value = ""
                                    Else
                                        Rs2.Fields(InII).Value = 0
                                    End If
                                End If
                            Next
                            ' The borrowed row is saved under the requested batch, not the batch
                            ' it was copied from.
                            Rs2.Fields("BATCH").Value = PKTRN
                            Rs2.Update()

                            Rs9.Close()
                            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                                Conn9.Close()
                            End If
                            RsOp9 = "N"

                            Rs2.Requery()
                            Rs2.Index = "PINUMBER"
                            Rs2.Seek(New Object() {Trim(PINO), PKTRN}, ADODB.SeekEnum.adSeekFirstEQ)
                        Else
                            ' The message says no batch of this PI number exists in PIMORE, so the
                            ' user must fill in every field.
                            MsgBox(" PIMORE 記錄檔中沒有 " & PINO & " 任何一批的 表頭表尾明細資料, 所有資料都得自己填 !!!!")
                            Rs2.AddNew()
                            ' The loop runs over Rs9's field count while setting Rs2's fields, so
                            ' Rs2 needs at least that many fields.
                            For InII = 0 To Rs9.Fields.Count - 1
                                If Rs2.Fields(InII).Type = 202 Then
                                    Rs2.Fields(InII).Value = ""
                                Else
                                    Rs2.Fields(InII).Value = 0
                                End If
                            Next
                            ' Only the key fields get real values. Every other field is left as ""
                            ' or 0.
                            Rs2.Fields("PINUMBER").Value = PINO
                            Rs2.Fields("BATCH").Value = PKTRN
                            Rs2.Update()

                            Rs9.Close()
                            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                                Conn9.Close()
                            End If
                            RsOp9 = "N"

                            Rs2.Requery()
                            Rs2.Index = "PINUMBER"
                            Rs2.Seek(New Object() {Trim(PINO), PKTRN}, ADODB.SeekEnum.adSeekFirstEQ)
                        End If
                    End If
                Else
                    Rs2.Requery()
                    Rs2.Index = "PINUMBER"
                    Rs2.Seek(New Object() {Trim(PINO), PKTRN}, ADODB.SeekEnum.adSeekFirstEQ)
                    MDCI = Rs2.Fields("AM").Value
                    If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                        Call AdoPiRcFile()
                        Mdb9 = OperDir & "PIRECORD.MDB;"
                        Conn9 = New ADODB.Connection
                        Rs9 = New ADODB.Recordset
                        Conn9.Open("Provider=microsoft.jet.oledb.4.0; " & "Data Source=" & Mdb9 & "Jet OLEDB:Database Password=" & PSWD & ";")
                        Rs9.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                        SqlString9 = "PIRECORD"
                        Rs9.Index = "PINUMBER"
                        Rs9.Open(SqlString9, Conn9, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                        RsOp9 = "N"
                    Else
                        TempMdb = OperDir & "PIRECORD.MDB"
                        TempsqlStr = "PIRECORD"
                        Call ExpModule1.CheckDbConnecting()
                        Rs9 = New ADODB.Recordset
                        Rs9.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                        Rs9.Index = "PINUMBER"
                        Rs9.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                        RsOp9 = "N"
                    End If
                    Rs9.Seek(PINO, ADODB.SeekEnum.adSeekFirstEQ)
                    If Not Rs9.EOF Then
                        ' QDLR is always refreshed from PIRECORD when the PI number is found.
                        Rs2.Fields("QDLR").Value = Rs9.Fields("QDLR").Value
                        ' AM is overwritten only when the trimmed values differ. For example, " 5"
                        ' against "5" counts as equal, and the stored value is kept.
                        If Trim(Rs9.Fields("AM").Value) <> Trim(MDCI) Then
                            Rs2.Fields("AM").Value = Rs9.Fields("AM").Value
                        End If
                        Rs2.Update()
                    End If
                    Rs9.Close()
                    If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                        Conn9.Close()
                    End If
                    RsOp9 = "N"
                    ' The final Requery and Seek leave Rs2 on the row for the form's later use.
                    Rs2.Requery()
                    Rs2.Seek(New Object() {Trim(PINO), PKTRN}, ADODB.SeekEnum.adSeekFirstEQ)
                End If

            End If
        End If
        ' This runs on every path, including the CMB branch and when DontDoNow is "Y". It needs
        ' controls named Text40 through Text429 directly in Me.Controls. Assigning the integer 0
        ' makes each box show "0".
        For E1 = 0 To 29
            Me.Controls("Text4" & E1).Text = 0
        Next E1

    End Sub
End Class
