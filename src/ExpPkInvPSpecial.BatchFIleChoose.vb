' Makes sure a per-batch row exists for proforma PINO and batch PKTRN in a PIRECORD table, and
' leaves recordset Rs2 open on it for the print or export job named by PRTFORM. Outside combined
' mode (PIQT not "CMB"), the batch comes from PKNO or from an input prompt, and the row is kept in
' PIMORE.MDB or PKMORE.MDB. In combined mode it is kept in CMBMORE.MDB. Before the table is
' opened, a pending structure conversion may run; if the user declines it, DontDoNow is set to "Y"
' and the row work is skipped. A missing row is built from a matching row in another store, with
' BATCH forced to PKTRN. When GoVer is "LOCAL" or "AZURE", the shared TempConn from
' CheckDbConnecting is used; any other GoVer opens a password-protected Jet 4.0 connection to each
' file.
Partial Public Class ExpPkInvPSpecial
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no parameters and works only through the form's shared fields. PIQT, FromAorB, PINO,
    ''' PKNO, PRTFORM, GoVer, FADATA, PSWD and the directory fields must be set before the call. The
    ''' method sets PKTRN, PKNO, DontDoNow, Rs2 and the RsOp flags for later code. PKTRN must be
    ''' final before the first Seek, because every Rs2 and Rs8 lookup uses PINO plus PKTRN as its
    ''' key.
    ''' </summary>
    Public Sub BatchFIleChoose()
        ' Any PIQT other than "CMB" takes this branch, where the per-batch row lives in PIMORE.MDB
        ' or PKMORE.MDB. The final Else handles the combined case, which uses CMBMORE.MDB.
        If PIQT <> "CMB" Then
            Text = " *********  系統計算批次 ************"
            ' With FromAorB "B", PKNO already carries the batch. No prompt appears, no batch files
            ' are made, and PKNO is left unchanged.
            If FromAorB = "B" Then
                PKNO = PKNO
                ' The characters of PKNO before PINO are taken as the batch. For example, PKNO "3" &
                ' PINO gives PKTRN "3".
                PKTRN = Mid(PKNO, 1, Len(PKNO) - Len(PINO))
            Else
                ' PK1ST, OPKTRN and the default PKTRN shown in the prompts are read only after
                ' PkBthChoose has run. The batch-file loop and the prompts below therefore depend
                ' on this call coming first.
                Call PkBthChoose()
                ' 決定批號
                If PK1ST <> "Y" Then
                    ' Each batch number from 1 to OPKTRN gets a packing file named batch & PINO &
                    ' ".MDB" in OPKDIR if none exists yet. If OPKTRN is 0 or less, the loop body
                    ' never runs. Format(I, "##") writes no leading zeros, so batch 3 gives "3"
                    ' and batch 12 gives "12". PKNO is reused as a scratch name inside the loop
                    ' and is rebuilt after the prompts.
                    For I As Integer = 1 To OPKTRN
                        PKNO = Format(I, "##") & PINO
                        ' Dir returns an empty string only when the file is absent. Only in that
                        ' case is AdoPkFile called, so existing batch files are left as they are.
                        If Trim(Dir(OPKDIR & PKNO & ".MDB", vbNormal)) = "" Then
                            ' The caption is rewritten for each batch that gets a new file, so the
                            ' form shows which batch is being built while AdoPkFile runs.
                            Text = "系統轉換  " & PINO & " 第  " & I & " 批裝箱單 !!!!!!   "
                            ' 產生檔案
                            Call AdoPkFile()
                        End If
                    Next I
                    ' Each PRTFORM group below shows the same batch prompt, with its own message
                    ' and title. The default answer is the current PKTRN, and the reply goes into
                    ' Myvalue. No PRTFORM value appears in two groups, so at most one prompt is
                    ' shown.
                    If PRTFORM = "PKMAIL" Then
                        Message = "系統內定是傳送第 " & PKTRN & " 批, 可於此修改 !!"
                        DefaultValue = PKTRN
                        Title = "傳送 PACKING LIST 資料"
                        ' The two 2500 values are the box's X and Y positions in twips, scaled by
                        ' ScrRate and ScrRate2. InputBox returns an empty string when the user
                        ' cancels.
                        Myvalue = InputBox(Message, Title, DefaultValue, ScrRate * 2500, ScrRate2 * 2500)
                    End If
                    ' Packing-list export jobs. They use the same title as the PKMAIL prompt but a
                    ' message about converting rather than sending.
                    If PRTFORM = "PKEXCEL" Or PRTFORM = "HKSPK" Or PRTFORM = "SKPKSP" Or PRTFORM = "MEXICOPK" Then
                        Message = "系統內定是轉第 " & PKTRN & " 批, 可於此修改 !!"
                        DefaultValue = PKTRN
                        Title = "傳送 PACKING LIST 資料"
                        Myvalue = InputBox(Message, Title, DefaultValue, ScrRate * 2500, ScrRate2 * 2500)
                    End If

                    '列印 packing list
                    If PRTFORM = "PKPRNT" Or PRTFORM = "WTPRNT" Then
                        Message = "系統內定是列印第 " & PKTRN & " 批, 可於此改別批 !!"
                        DefaultValue = PKTRN
                        ' WTPRNT shares the packing-list prompt text but gets its own weight-list
                        ' title.
                        If PRTFORM = "PKPRNT" Then Title = "列印 PACKING LIST 資料表項目"
                        If PRTFORM = "WTPRNT" Then Title = "列印 WEIGHT LIST 資料表項目"
                        Myvalue = InputBox(Message, Title, DefaultValue, ScrRate * 2500, ScrRate2 * 2500)
                    End If

                    If PRTFORM = "INMAIL" Then
                        Message = "系統內定是傳送第 " & PKTRN & " 批, 可於此修改 !!"
                        DefaultValue = PKTRN
                        Title = "傳送 INVOICE 資料"
                        Myvalue = InputBox(Message, Title, DefaultValue, ScrRate * 2500, ScrRate2 * 2500)
                    End If

                    ' Invoice export jobs. Their title is the invoice print title, the same one
                    ' INPRNT uses.
                    If PRTFORM = "INEXCEL" Or PRTFORM = "PIFBND" Or PRTFORM = "HKSINV" Or PRTFORM = "SKINVSP" _
                    Or PRTFORM = "NTURMK" Or PRTFORM = "RTMEXICO" Then
                        Message = "系統內定是轉第 " & PKTRN & " 批, 可於此改別批 !!"
                        DefaultValue = PKTRN
                        Title = "列印 INVOICE 資料表項目"
                        Myvalue = InputBox(Message, Title, DefaultValue, ScrRate * 2500, ScrRate2 * 2500)
                    End If

                    If PRTFORM = "INPRNT" Then
                        Message = "系統內定是列印第 " & PKTRN & " 批, 可於此改別批 !!"
                        DefaultValue = PKTRN
                        Title = "列印 INVOICE 資料表項目"
                        Myvalue = InputBox(Message, Title, DefaultValue, ScrRate * 2500, ScrRate2 * 2500)
                    End If
                    ' PIPFT prints the shipment gross-profit report for the chosen batch.
                    If PRTFORM = "PIPFT" Then
                        Message = "系統內定是列印第 " & PKTRN & " 批, 可於此改別批 !!"
                        DefaultValue = PKTRN
                        Title = "列印出貨毛利分析表"
                        Myvalue = InputBox(Message, Title, DefaultValue, ScrRate * 2500, ScrRate2 * 2500)
                    End If

                    If PRTFORM = "PIPRT" Or PRTFORM = "PIEXCEL" Or PRTFORM = "MEXICOPI" Then
                        Message = "系統內定是列印第 " & PKTRN & " 批, 可於此改別批 !!"
                        DefaultValue = PKTRN
                        Title = "列印 SHIPPING PROFORMA"
                        Myvalue = InputBox(Message, Title, DefaultValue, ScrRate * 2500, ScrRate2 * 2500)
                    End If

                    If PRTFORM = "PRCPRT" Or PRTFORM = "PRCEXCEL" Then
                        Message = "系統內定是列印第 " & PKTRN & " 批, 可於此改別批 !!"
                        DefaultValue = PKTRN
                        Title = "列印出貨後 PRICE LIST"
                        Myvalue = InputBox(Message, Title, DefaultValue, ScrRate * 2500, ScrRate2 * 2500)
                    End If

                    If PRTFORM = "QTPRT" Or PRTFORM = "QTEXCEL" Then
                        Message = "系統內定是列印第 " & PKTRN & " 批, 可於此改別批 !!"
                        DefaultValue = PKTRN
                        Title = "列印出貨後 QUOTATION"
                        Myvalue = InputBox(Message, Title, DefaultValue, ScrRate * 2500, ScrRate2 * 2500)
                    End If

                    'INVOICE 調整單價
                    If PRTFORM = "PRCADJ" Then
                        Message = "系統內定是列調第 " & PKTRN & " 批, 可於此改別批 !!"
                        DefaultValue = PKTRN
                        Title = "調整 INVOICE 各種單價資料"
                        Myvalue = InputBox(Message, Title, DefaultValue, ScrRate * 2500, ScrRate2 * 2500)
                    End If

                    'add on 94/2/14 advance facility 項目
                    If PRTFORM = "ADVFA" Then
                        Message = "系統內定是列印第 " & PKTRN & " 批, 可於此改別批 !!"
                        DefaultValue = PKTRN
                        Title = "列印工廠箱號及送貨...."
                        Myvalue = InputBox(Message, Title, DefaultValue, ScrRate * 2500, ScrRate2 * 2500)

                    End If
                    ' Spaces around the typed batch are dropped before PKTRN is used as a
                    ' file-name part and as a Seek key.
                    PKTRN = Trim(Myvalue)
                Else
                    PKTRN = "1"
                End If
                ' PKNO is rebuilt as batch followed by PINO, the same layout the file loop used.
                ' For example, PKTRN "2" and PINO "P01" give "2P01".
                PKNO = PKTRN & PINO
            End If

            ' Packing-list jobs keep their per-batch row in PKMORE.MDB under PkDir unless FADATA
            ' is "Y". Every other job uses PIMORE.MDB under OperDir, whatever FADATA holds.
            If PRTFORM = "PKPRNT" Or PRTFORM = "PKMAIL" _
            Or PRTFORM = "PKEXCEL" Or PRTFORM = "HKSPK" Or PRTFORM = "MEXICOPK" Then
                ' Outside LOCAL/AZURE mode each MDB is opened by path, so Mdb2 is fixed here.
                ' AdoPiMore runs before PimoreChange is read and again after any conversion.
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                    If FADATA = "Y" Then
                        Call AdoPiMore()
                        ' DontDoNow is assigned only when a structure change is flagged. With no
                        ' change flagged, it keeps whatever value it already had.
                        If PimoreChange = "Y" Then
                            ' Case types ENT and PRO convert without asking. Any other type gets a
                            ' Yes/No box warning that other workstations must leave. Answering No
                            ' sets DontDoNow to "Y", which skips the Rs2 open and all row work
                            ' that follows.
                            If CaseType <> "ENT" And CaseType <> "PRO" Then
                                MsgResponse = MsgBox("系統要修改PIM記錄的結構, 請其他工作站跳出系統 ! 需要比較長的時間, " _
                                              & "是否現在做 !!", MsgBoxStyle.YesNo)
                                If MsgResponse = vbNo Then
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
                        Call AdoPiMore()
                        ' The trailing semicolon in Mdb2 closes the Data Source part, because the
                        ' connection string appends the password key directly after Mdb2.
                        Mdb2 = OperDir & "PIMORE.MDB;"
                    Else
                        ' This is the same ask-or-convert rule as the PIMORE branch, driven by
                        ' PkMoreChange and PkMoreOldToNew.
                        Call PkMoreFile()

                        If PkMoreChange = "Y" Then
                            If CaseType <> "ENT" And CaseType <> "PRO" Then
                                MsgResponse = MsgBox("系統要修改PK 記錄的結構, 請其他工作站跳出系統 ! 需要比較長的時間, " _
                                              & "是否現在做 !!", MsgBoxStyle.YesNo)
                                If MsgResponse = vbNo Then
                                    DontDoNow = "Y"
                                Else
                                    DontDoNow = "N"
                                    Call PkMoreOldToNew()
                                End If
                            Else
                                DontDoNow = "N"
                                Call PkMoreOldToNew()
                            End If
                            Mdb2 = PkDir & "PKMORE.MDB;"
                        Else
                            Mdb2 = PkDir & "PKMORE.MDB;"
                        End If
                    End If
                Else
                    ' In LOCAL/AZURE mode no conversion check runs. Only TempMdb and TempsqlStr
                    ' are set, and the file is created when Dir reports it missing. The table is
                    ' opened later through TempConn.
                    If FADATA = "Y" Then
                        TempMdb = OperDir & "PIMORE.MDB"
                        TempsqlStr = "PIRECORD"
                        If Trim(Dir(TempMdb, vbNormal)) = "" Then
                            Call AdoPiMore()

                        End If
                    Else
                        TempMdb = PkDir & "PKMORE.MDB"
                        TempsqlStr = "PIRECORD"
                        If Trim(Dir(TempMdb, vbNormal)) = "" Then
                            Call PkMoreFile()

                        End If
                    End If
                End If
            Else
                ' Non-packing jobs follow the same conversion steps, always against PIMORE.MDB.
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                    Call AdoPiMore()
                    If PimoreChange = "Y" Then
                        If CaseType <> "ENT" And CaseType <> "PRO" Then
                            MsgResponse = MsgBox("系統要修改PIM記錄的結構, 請其他工作站跳出系統 ! 需要比較長的時間, " _
                                          & "是否現在做 !!", MsgBoxStyle.YesNo)
                            If MsgResponse = vbNo Then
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
                    Call AdoPiMore()
                    Mdb2 = OperDir & "PIMORE.MDB;"
                Else
                    TempMdb = OperDir & "PIMORE.MDB"
                    TempsqlStr = "PIRECORD"
                    If Trim(Dir(TempMdb, vbNormal)) = "" Then
                        Call AdoPiMore()

                    End If
                End If
            End If
            ' Rs2 opens table PIRECORD with the PINUMBER index, a server-side cursor and
            ' adCmdTableDirect, which is the setup ADO Seek needs with the Jet provider. Rs2 stays
            ' open after the method returns, and RsOp2 becomes "Y" to record that.
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                If DontDoNow <> "Y" Then
                    Conn2 = New ADODB.Connection
                    Rs2 = New ADODB.Recordset
                    Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 _
                    & "Jet OLEDB:Database Password=" & PSWD & ";")
                    Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseServer

                    Rs2.Index = "PINUMBER"
                    SqlString2 = "PIRECORD"
                    Rs2.Open(SqlString2, Conn2, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                    RsOp2 = "Y"
                End If
            Else
                ' In LOCAL/AZURE mode Rs2 is opened on the shared TempConn even when DontDoNow is
                ' "Y".
                Call CheckDbConnecting()
                Rs2 = New ADODB.Recordset
                Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                Rs2.Index = "PINUMBER"
                Rs2.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOp2 = "Y"

            End If
            ' Requery picks up rows added since Rs2 was opened. The PINUMBER index here takes two
            ' key values, PINO then PKTRN. EOF after the Seek means that batch has no row yet,
            ' which starts the chain of template lookups.
            If DontDoNow <> "Y" Then
                Rs2.Requery()
                Rs2.Index = "PINUMBER"
                Rs2.Seek(New Object() {PINO, PKTRN})
                If Rs2.EOF Then

                    ' Rs8 is a second lookup in a MORE file for the same PINO and batch. Its file
                    ' depends only on FADATA, since both PRTFORM branches pick the same path. For
                    ' non-packing jobs with FADATA not "Y", this makes Rs8 read PKMORE.MDB while
                    ' Rs2 is on PIMORE.MDB.
                    If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                        If PRTFORM = "PKPRNT" Or PRTFORM = "PKMAIL" _
                        Or PRTFORM = "PKEXCEL" Or PRTFORM = "HKSPK" Or PRTFORM = "MEXICOPK" Then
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
                        Conn8.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb8 _
                        & "Jet OLEDB:Database Password=" & PSWD & ";")
                        Rs8.CursorLocation = ADODB.CursorLocationEnum.adUseServer

                        Rs8.Index = "PINUMBER"
                        SqlString8 = "PIRECORD"
                        Rs8.Open(SqlString8, Conn8, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                        RsOp8 = "Y"
                    Else
                        If PRTFORM = "PKPRNT" Or PRTFORM = "PKMAIL" _
                        Or PRTFORM = "PKEXCEL" Or PRTFORM = "HKSPK" Or PRTFORM = "MEXICOPK" Then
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
                        Call CheckDbConnecting()
                        Rs8 = New ADODB.Recordset
                        Rs8.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                        Rs8.Index = "PINUMBER"
                        Rs8.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                        RsOp8 = "Y"
                    End If
                    ' PINO is trimmed for this Seek. EOF here moves the search on to PIRECORD.MDB,
                    ' keyed by PINO alone, as the last source for the new row.
                    Rs8.Seek(New Object() {Trim(PINO), PKTRN})
                    If Rs8.EOF Then

                        ' Outside LOCAL/AZURE mode AdoPiRcFile runs every time. Inside that mode
                        ' it runs only when Dir finds PIRECORD.MDB missing.
                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                            Call AdoPiRcFile()
                            Mdb9 = OperDir & "PIRECORD.MDB;"
                            Conn9 = New ADODB.Connection
                            Rs9 = New ADODB.Recordset
                            Conn9.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb9 _
                            & "Jet OLEDB:Database Password=" & PSWD & ";")
                            Rs9.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                            SqlString9 = "PIRECORD"
                            Rs9.Index = "PINUMBER"
                            Rs9.Open(SqlString9, Conn9, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                            RsOp9 = "Y"
                        Else
                            TempMdb = OperDir & "PIRECORD.MDB"
                            TempsqlStr = "PIRECORD"
                            If Trim(Dir(TempMdb, vbNormal)) = "" Then

                                Call AdoPiRcFile()
                            End If
                            Call CheckDbConnecting()
                            Rs9 = New ADODB.Recordset

                            Rs9.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                            Rs9.Index = "PINUMBER"
                            Rs9.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                            RsOp9 = "Y"
                        End If
                        ' This PINUMBER index takes PINO alone, so the proforma's PIRECORD row
                        ' serves as the template whatever the batch.
                        Rs9.Seek(PINO)
                        If Not Rs9.EOF Then
                            ' The new row is first filled with "" for adVarWChar fields and 0 for
                            ' every other type. Fields are then copied by position, and only where
                            ' both recordsets have the same field name at that index. For example,
                            ' if index 5 is QDLR in Rs9 but AM in Rs2, Rs2's AM is set blank, and
                            ' QDLR is not copied at that index.
                            Rs2.AddNew()
                            For I As Integer = 0 To Rs2.Fields.Count - 1
                                If Rs2.Fields(I).Type = ADODB.DataTypeEnum.adVarWChar Then
                                    Rs2.Fields(I).Value = ""
                                Else
                                    Rs2.Fields(I).Value = 0
                                End If
                            Next I
                            ' Each index up to Rs9.Fields.Count - 1 is also read from Rs2, so Rs2
                            ' needs at least as many fields as Rs9.
                            For I As Integer = 0 To Rs9.Fields.Count - 1
                                If Rs9.Fields(I).Name = Rs2.Fields(I).Name Then
                                    If IsDBNull(Rs9.Fields(I)) Then
                                        If Rs2.Fields(I).Type = ADODB.DataTypeEnum.adVarWChar Then
                                            Rs2.Fields(I).Value = ""
                                        Else
                                            Rs2.Fields(I).Value = 0
                                        End If
                                    Else
                                        Rs2.Fields(I).Value = Rs9.Fields(I)
                                    End If
                                Else
                                    If Rs2.Fields(I).Type = ADODB.DataTypeEnum.adVarWChar Then
                                        Rs2.Fields(I).Value = ""
                                    Else
                                        Rs2.Fields(I).Value = 0
                                    End If
                                End If
                            Next I
                            ' BATCH is set after the copy, so the new row is filed under the
                            ' chosen batch whatever the source row held.
                            Rs2.Fields("BATCH").Value = PKTRN
                            Rs2.Update()
                            ' Conn9 is closed only outside LOCAL/AZURE mode. In that mode Rs9 used
                            ' TempConn, which Rs2 still needs.
                            Rs9.Close()
                            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                                Conn9.Close()
                            End If
                            RsOp9 = "N"
                            ' Requery followed by a fresh Seek puts Rs2 back on the row just
                            ' added, so it ends positioned on the (PINO, PKTRN) row.
                            Rs2.Requery()
                            Rs2.Seek(New Object() {Trim(PINO), PKTRN})
                        Else
                            ' 去挖底
                            MsgBox("系統有一些問題了 !!  請洽專業人員 !!!!")
                            ' With no PIRECORD row either, there is no template. The user is told
                            ' to get help, CloseRsConn runs, and the form closes and shows EXPALL.
                            ' The code after this If still runs, down to Rs8.Close.
                            Call CloseRsConn()
                            Me.Close()
                            EXPALL.Show()
                        End If

                    Else
                        ' Rs8 had the batch row, so it becomes the template. The same steps apply:
                        ' blank every field by type, copy fields whose names match at the same
                        ' index, then overwrite BATCH.
                        Rs2.AddNew()
                        For I As Integer = 0 To Rs2.Fields.Count - 1
                            If Rs2.Fields(I).Type = ADODB.DataTypeEnum.adVarWChar Then
                                Rs2.Fields(I).Value = ""
                            Else
                                Rs2.Fields(I).Value = 0
                            End If
                        Next I
                        For I As Integer = 0 To Rs8.Fields.Count - 1
                            If Rs8.Fields(I).Name = Rs2.Fields(I).Name Then
                                If IsDBNull(Rs8.Fields(I)) Then
                                    If Rs2.Fields(I).Type = ADODB.DataTypeEnum.adVarWChar Then
                                        Rs2.Fields(I).Value = ""
                                    Else
                                        Rs2.Fields(I).Value = 0
                                    End If
                                Else
                                    Rs2.Fields(I).Value = Rs8.Fields(I)
                                End If
                            Else
                                If Rs2.Fields(I).Type = ADODB.DataTypeEnum.adVarWChar Then
                                    Rs2.Fields(I).Value = ""
                                Else
                                    Rs2.Fields(I).Value = 0
                                End If
                            End If
                        Next I
                        Rs2.Fields("BATCH").Value = PKTRN
                        Rs2.Update()
                        Rs2.Requery()
                        Rs2.Seek(New Object() {Trim(PINO), PKTRN})
                    End If

                    ' Rs8 is closed on every path through the lookups above. RsOp8 returns to "N",
                    ' and Conn8 is closed only when it was opened here rather than shared.
                    Rs8.Close()
                    If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                        Conn8.Close()
                    End If
                    RsOp8 = "N"
                Else

                    ' The row exists. Any null field is set to "" or 0 by its type and saved, so
                    ' the string and number reads that follow, such as the CStr on QDLR, get a
                    ' value.
                    For I As Integer = 0 To Rs2.Fields.Count - 1
                        If IsDBNull(Rs2.Fields(I)) Then
                            If Rs2.Fields(I).Type = ADODB.DataTypeEnum.adVarWChar Then
                                Rs2.Fields(I).Value = ""
                            Else
                                Rs2.Fields(I).Value = 0
                            End If
                        End If
                    Next I
                    Rs2.Update()
                    ' A blank QDLR is filled from the proforma's PIRECORD row. If that row is
                    ' missing, QDLR stays blank, and Rs9 is closed either way.
                    If Trim(CStr(Rs2.Fields("QDLR").Value)) = "" Then
                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                            Call AdoPiRcFile()
                            Mdb9 = OperDir & "PIRECORD.MDB;"
                            Conn9 = New ADODB.Connection
                            Rs9 = New ADODB.Recordset
                            Conn9.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb9 _
                            & "Jet OLEDB:Database Password=" & PSWD & ";")
                            Rs9.CursorLocation = ADODB.CursorLocationEnum.adUseServer


                            SqlString9 = "PIRECORD"
                            Rs9.Index = "PINUMBER"
                            Rs9.Open(SqlString9, Conn9, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                            RsOp9 = "Y"
                        Else
                            TempMdb = OperDir & "PIRECORD.MDB"
                            TempsqlStr = "PIRECORD"
                            If Trim(Dir(TempMdb, vbNormal)) = "" Then

                                Call AdoPiRcFile()

                            End If
                            Call CheckDbConnecting()
                            Rs9 = New ADODB.Recordset
                            Rs9.CursorLocation = ADODB.CursorLocationEnum.adUseServer

                            Rs9.Index = "PINUMBER"
                            Rs9.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                            RsOp9 = "Y"
                        End If
                        Rs9.Seek(PINO)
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

            ' In combined mode PKNO and PKTRN are used as they stand. No batch prompt or batch
            ' files are involved, and the per-batch row lives in CMBMORE.MDB under PkDir.
            PKNO = PKNO
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Call AdoCmbMore()
                ' CmbMoreChange follows the same ask-or-convert rule as the other branches, with
                ' the same warning text. Declining sets DontDoNow to "Y", which skips the open
                ' below.
                If CmbMoreChange = "Y" Then
                    If CaseType <> "ENT" And CaseType <> "PRO" Then
                        MsgResponse = MsgBox("系統要修改PIM記錄的結構, 請其他工作站跳出系統 ! 需要比較長的時間, " _
                                      & "是否現在做 !!", MsgBoxStyle.YesNo)
                        If MsgResponse = vbNo Then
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
                ' AdoCmbMore runs again before the open, so any conversion above is done before
                ' Rs2 reads the file.
                If DontDoNow <> "Y" Then
                    Call AdoCmbMore()
                    Mdb2 = PkDir & "CMBMORE.MDB;"
                    Conn2 = New ADODB.Connection
                    Rs2 = New ADODB.Recordset
                    Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 _
                    & "Jet OLEDB:Database Password=" & PSWD & ";")
                    Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseServer

                    Rs2.Index = "PINUMBER"
                    SqlString2 = "PIRECORD"
                    Rs2.Open(SqlString2, Conn2, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                    RsOp2 = "Y"
                End If
            Else
                ' In LOCAL/AZURE mode the file is created only when missing. Rs2 is opened on
                ' TempConn without setting CursorLocation.
                TempMdb = PkDir & "CMBMORE.MDB"
                TempsqlStr = "PIRECORD"
                If Trim(Dir(TempMdb, vbNormal)) = "" Then

                    Call AdoCmbMore()
                End If
                Call CheckDbConnecting()
                Rs2 = New ADODB.Recordset

                Rs2.Index = "PINUMBER"
                Rs2.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOp2 = "Y"
            End If
            ' A missing CMBMORE row is rebuilt from PIMORE.MDB in three steps. The first source is
            ' the row for the same PINO and batch. The second is any batch of that PINO. The last
            ' resort is an empty row holding only PINUMBER and BATCH.
            If DontDoNow <> "Y" Then

                Rs2.Seek(New Object() {Trim(PINO), PKTRN})
                If Rs2.EOF Then
                    If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                        Call AdoPiMore()
                        Mdb9 = OperDir & "PIMORE.MDB;"
                        Conn9 = New ADODB.Connection
                        Rs9 = New ADODB.Recordset
                        Conn9.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb9 _
                        & "Jet OLEDB:Database Password=" & PSWD & ";")
                        Rs9.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                        SqlString9 = "PIRECORD"
                        Rs9.Index = "PINUMBER"
                        Rs9.Open(SqlString9, Conn9, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                        RsOp9 = "Y"
                    Else
                        TempMdb = OperDir & "PIMORE.MDB"
                        TempsqlStr = "PIRECORD"
                        If Trim(Dir(TempMdb, vbNormal)) = "" Then

                            Call AdoPiMore()

                        End If
                        Call CheckDbConnecting()
                        Rs9 = New ADODB.Recordset
                        Rs9.CursorLocation = ADODB.CursorLocationEnum.adUseServer

                        Rs9.Index = "PINUMBER"
                        Rs9.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                        RsOp9 = "Y"
                    End If
                    ' This Seek uses both key values, PINO trimmed and PKTRN, so only a PIMORE row
                    ' for the same batch is copied here.
                    Rs9.Seek(New Object() {Trim(PINO), PKTRN})
                    If Not Rs9.EOF Then
                        ' No blanking pass runs first in this branch. Rs2 fields at indexes past
                        ' Rs9.Fields.Count - 1 are not assigned by this loop.
                        Rs2.AddNew()
                        For I As Integer = 0 To Rs9.Fields.Count - 1
                            If Rs9.Fields(I).Name = Rs2.Fields(I).Name Then
                                If IsDBNull(Rs9.Fields(I)) Then
                                    If Rs2.Fields(I).Type = ADODB.DataTypeEnum.adVarWChar Then
                                        Rs2.Fields(I).Value = ""
                                    Else
                                        Rs2.Fields(I).Value = 0
                                    End If
                                Else
                                    Rs2.Fields(I).Value = Rs9.Fields(I)
                                End If
                            Else
                                If Rs2.Fields(I).Type = ADODB.DataTypeEnum.adVarWChar Then
                                    Rs2.Fields(I).Value = ""
                                Else
                                    Rs2.Fields(I).Value = 0
                                End If
                            End If
                        Next I
                        Rs2.Fields("BATCH").Value = PKTRN
                        Rs2.Update()
                        Rs9.Close()
                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                            Conn9.Close()
                        End If
                        RsOp9 = "N"
                        Rs2.Requery()
                        Rs2.Index = "PINUMBER"
                        Rs2.Seek(New Object() {Trim(PINO), PKTRN})
                        '查是否有其他批號的PI資料, 只有PIMORE 的表頭、表尾、明細資料
                    Else ' 沒有這個批號的資料,去PIMORE 查其他批號的資料
                        ' Requery runs before a Seek on PINO alone. When that finds a row, its
                        ' BATCH appears in the message, its fields are copied by matching name and
                        ' index, and BATCH is then reset to PKTRN.
                        Rs9.Requery()
                        Rs9.Index = "PINUMBER"
                        Rs9.Seek(PINO)

                        If Not Rs9.EOF Then ' 有一筆 pi 的記錄
                            MsgBox(" PIMORE 記錄檔中沒有 " & PINO & " 第 " & PKTRN & " 批的 表頭表尾明細資料, 系統將隨機調 " & _
                            Rs9.Fields("BATCH").Value & " 批的資料 !!!!")
                            Rs2.AddNew()
                            For I As Integer = 0 To Rs9.Fields.Count - 1
                                If Rs9.Fields(I).Name = Rs2.Fields(I).Name Then
                                    If IsDBNull(Rs9.Fields(I)) Then
                                        If Rs2.Fields(I).Type = ADODB.DataTypeEnum.adVarWChar Then
                                            Rs2.Fields(I).Value = ""
                                        Else
                                            Rs2.Fields(I).Value = 0
                                        End If
                                    Else
                                        Rs2.Fields(I).Value = Rs9.Fields(I).Value
                                    End If
                                Else
                                    If Rs2.Fields(I).Type = ADODB.DataTypeEnum.adVarWChar Then
                                        Rs2.Fields(I).Value = ""
                                    Else
                                        Rs2.Fields(I).Value = 0
                                    End If
                                End If
                            Next I
                            Rs2.Fields("BATCH").Value = PKTRN
                            Rs2.Update()
                            Rs9.Close()
                            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                                Conn9.Close()
                            End If
                            RsOp9 = "N"
                            Rs2.Requery()
                            Rs2.Index = "PINUMBER"
                            Rs2.Seek(New Object() {Trim(PINO), PKTRN})
                        Else
                            ' Rs9 is still open on PIMORE.MDB here. Its field count bounds the
                            ' blanking loop over Rs2, and only PINUMBER and BATCH get real values;
                            ' every other field is left for the user to fill in.
                            MsgBox(" PIMORE 記錄檔中沒有 " & PINO & " 任何一批的 表頭表尾明細資料, 所有資料都得自己填 !!!!")
                            Rs2.AddNew()
                            For I As Integer = 0 To Rs9.Fields.Count - 1
                                If Rs2.Fields(I).Type = ADODB.DataTypeEnum.adVarWChar Then
                                    Rs2.Fields(I).Value = ""
                                Else
                                    Rs2.Fields(I).Value = 0
                                End If
                            Next I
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
                            Rs2.Seek(New Object() {Trim(PINO), PKTRN})

                        End If
                    End If
                Else
                    ' The row exists, so the Requery and Seek just reposition Rs2 on it. MDCI
                    ' keeps the row's AM before PIRECORD is read.
                    Rs2.Requery()
                    Rs2.Index = "PINUMBER"
                    Rs2.Seek(New Object() {Trim(PINO), PKTRN})
                    MDCI = Rs2.Fields("AM").Value
                    If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                        Call AdoPiRcFile()
                        Mdb9 = OperDir & "PIRECORD.MDB;"
                        Conn9 = New ADODB.Connection
                        Rs9 = New ADODB.Recordset
                        Conn9.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb9 _
                        & "Jet OLEDB:Database Password=" & PSWD & ";")
                        Rs9.CursorLocation = ADODB.CursorLocationEnum.adUseServer

                        SqlString9 = "PIRECORD"
                        Rs9.Index = "PINUMBER"
                        Rs9.Open(SqlString9, Conn9, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                        ' RsOp9 is set to "N" even though Rs9 was just opened, in this branch and
                        ' in the LOCAL/AZURE branch below.
                        RsOp9 = "N"
                    Else
                        TempMdb = OperDir & "PIRECORD.MDB"
                        TempsqlStr = "PIRECORD"

                        Call CheckDbConnecting()
                        Rs9 = New ADODB.Recordset
                        Rs9.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                        Rs9.Index = "PINUMBER"
                        Rs9.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                        RsOp9 = "N"

                    End If
                    ' When the proforma has a PIRECORD row, QDLR is always refreshed from it. AM
                    ' is rewritten only when the trimmed values differ; for example, "A " against
                    ' "A" counts as equal.
                    Rs9.Seek(PINO)
                    If Not Rs9.EOF Then
                        Rs2.Fields("QDLR").Value = Rs9.Fields("QDLR").Value
                        If Trim(Rs9.Fields("AM").Value) <> Trim(MDCI) Then
                            Rs2.Fields("AM").Value = Rs9.Fields("AM").Value
                        End If
                        Rs2.Update()
                    End If
                    ' Rs9 is closed whether or not the Seek found a row. The final Requery and
                    ' Seek leave Rs2 on the (PINO, PKTRN) row.
                    Rs9.Close()
                    If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                        Conn9.Close()
                    End If
                    RsOp9 = "N"

                    Rs2.Requery()
                    Rs2.Seek(New Object() {Trim(PINO), PKTRN})
                End If
            End If
        End If

    End Sub

End Class
