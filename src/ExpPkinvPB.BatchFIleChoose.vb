' Picks the packing batch for the current PI number (PINO) and leaves Rs2 open and positioned on
' that PI's header/footer record for the batch (PKTRN), creating the record when it is missing.
' When PIQT is not "CMB", the batch comes either from PKNO (FromAorB "B") or from PkBthChoose plus
' a per-form InputBox, and Rs2 opens on PIMORE or PKMORE. When PIQT is "CMB", Rs2 opens on CMBMORE
' instead. A missing record is built by copying a matching row from a fallback store, and an
' existing one is refreshed from PIRECORD. Everything is passed through shared form fields (PKNO,
' PKTRN, Mdb2, Rs2, DontDoNow, RsOp flags), and callers read Rs2 afterwards.
Partial Public Class ExpPkinvPB
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Callers must set PINO, PIQT, PRTFORM, GoVer, FADATA and the directory fields first. On every
    ''' path that does not stop early, Rs2 is left open with RsOp2 = "Y", and Rs8 and Rs9 are closed
    ''' again before returning.
    ''' </summary>
    Sub BatchFIleChoose()
        '----- For Pk NO  Treat and Make 'PKNO','PKTRN'  -----
        '----- For Inv VesselName Treat   'ExpVslName'   -----
        '----- Do   AdoFile
        '-------- Ready to Loading PKDATA ------
        '------ op1 for PK ,op2 for PIMORE ------
        Dim iCol As Integer
        ' Every branch except "CMB" works on the PIMORE/PKMORE header store. "CMB" jumps to the
        ' CMBMORE branch at the bottom.
        If PIQT <> "CMB" Then
            Me.Text = " *********  系統計算批次 ************"
            ' With "B" the batch number is not asked for; it is taken from the PKNO the caller
            ' already built.
            If FromAorB = "B" Then
                PKNO = PKNO
                ' PKNO is the batch prefix followed by the PI number, so the first character is
                ' the batch: PKNO "2A123" gives PKTRN "2".
                PKTRN = Mid(PKNO, 1, 1)
            Else
                ' PK1ST, OPKTRN and PKTRN are read right after this call, so PkBthChoose must run
                ' before any of the batch logic below.
                PkBthChoose()
                ' When PK1ST is "Y" the prompt is skipped and batch 1 is forced at the Else below.
                If PK1ST <> "Y" Then
                    Dim tmpPg As Integer
                    ' Walks batches 1 to OPKTRN and builds the per-batch MDB for any batch whose
                    ' file does not exist yet. If OPKTRN is 0 the loop does nothing.
                    For tmpPg = 1 To OPKTRN
                        ' Format with "##" writes no leading zero, so batch 3 of PI "A123" gives
                        ' "3A123" and batch 12 gives "12A123". PKNO is set before AdoPkFile so
                        ' each call sees that batch's name.
                        PKNO = Format(tmpPg, "##") & PINO
                        ' Dir returns an empty string when no matching file exists, so AdoPkFile
                        ' runs only for batches that have no MDB under OPKDIR.
                        If Trim(Dir(OPKDIR + PKNO + ".MDB", FileAttribute.Normal)) = "" Then
                            ' The caption shows which batch is being converted while AdoPkFile
                            ' works.
                            Me.Text = "系統轉換  " & PINO & " 第  " & tmpPg & " 批裝箱單 !!!!!!   "
                            AdoPkFile()
                        End If
                    Next tmpPg
                    ' Each PRTFORM block below only changes the prompt text and title. All of them
                    ' offer PKTRN as the default and store the user's answer in Myvalue.
                    If PRTFORM = "PKMAIL" Then
                        Message = "系統內定是傳送第 " & PKTRN & " 批, 可於此修改 !!"
                        DefaultValue = PKTRN
                        Title = "傳送 PACKING LIST 資料"
                        ' The last two arguments place the dialog, scaled by ScrRate and ScrRate2.
                        ' Pressing Cancel makes InputBox return an empty string.
                        Myvalue = InputBox(Message, Title, DefaultValue, ScrRate * 2500, ScrRate2 * 2500)
                    End If
                    ' These export forms share the same "convert batch" wording.
                    If PRTFORM = "PKEXCEL" Or PRTFORM = "HKSPK" Or PRTFORM = "SASOPK" Or PRTFORM = "MEXICOPK" Then
                        Message = "系統內定是轉第 " & PKTRN & " 批, 可於此修改 !!"
                        DefaultValue = PKTRN
                        Title = "傳送 PACKING LIST 資料"
                        Myvalue = InputBox(Message, Title, DefaultValue, ScrRate * 2500, ScrRate2 * 2500)
                    End If
                    ' Packing and weight printing share the prompt text; only the title differs
                    ' between them.
                    If PRTFORM = "PKPRNT" Or PRTFORM = "WTPRNT" Then
                        Message = "系統內定是列印第 " & PKTRN & " 批, 可於此改別批 !!"
                        DefaultValue = PKTRN
                        If PRTFORM = "PKPRNT" Then
                            Title = "列印 PACKING LIST 資料表項目"
                        End If
                        If PRTFORM = "WTPRNT" Then
                            Title = "列印 WEIGHT LIST 資料表項目"
                        End If
                        Myvalue = InputBox(Message, Title, DefaultValue, ScrRate * 2500, ScrRate2 * 2500)
                    End If
                    If PRTFORM = "INMAIL" Then
                        Message = "系統內定是傳送第 " & PKTRN & " 批, 可於此修改 !!"
                        DefaultValue = PKTRN
                        Title = "傳送 INVOICE 資料"
                        Myvalue = InputBox(Message, Title, DefaultValue, ScrRate * 2500, ScrRate2 * 2500)
                    End If
                    ' The invoice export forms share one prompt and title.
                    If PRTFORM = "INEXCEL" Or PRTFORM = "PIFBND" Or PRTFORM = "HKSINV" Or PRTFORM = "SASOINV" Or PRTFORM = "NTURMK" Or PRTFORM = "RTMEXICO" Then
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
                    ' PRCADJ uses the same prompt pattern for the price adjustment screen.
                    If PRTFORM = "PRCADJ" Then
                        Message = "系統內定是列調第 " & PKTRN & " 批, 可於此改別批 !!"
                        DefaultValue = PKTRN
                        Title = "調整 INVOICE 各種單價資料"
                        Myvalue = InputBox(Message, Title, DefaultValue, ScrRate * 2500, ScrRate2 * 2500)
                    End If
                    If PRTFORM = "ADVFA" Then
                        Message = "系統內定是列印第 " & PKTRN & " 批, 可於此改別批 !!"
                        DefaultValue = PKTRN
                        Title = "列印工廠箱號及送貨...."
                        Myvalue = InputBox(Message, Title, DefaultValue, ScrRate * 2500, ScrRate2 * 2500)
                    End If
                    ' Whatever the user typed, trimmed, becomes the batch. A cancelled dialog
                    ' leaves PKTRN empty. If PRTFORM matched none of the blocks above, Myvalue
                    ' still holds the value it had before this method ran.
                    PKTRN = Trim(Myvalue)
                Else
                    PKTRN = "1"
                End If
                ' Rebuilds PKNO from the chosen batch: PKTRN "2" with PINO "A123" gives "2A123".
                ' The PKNO left over from the file loop is overwritten here.
                PKNO = PKTRN & PINO
            End If
            'For PackingList
            '  Choose PimoreChange Or PkMoreChange
            If PRTFORM = "PKPRNT" Or PRTFORM = "PKMAIL" Or PRTFORM = "PKEXCEL" Or PRTFORM = "HKSPK" Or PRTFORM = "MEXICOPK" Then
                ' For any GoVer other than LOCAL or AZURE, each store is a separate
                ' password-protected Jet MDB opened with its own connection, and a structure
                ' upgrade may run first.
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                    ' FADATA "Y" sends packing lists to PIMORE under OperDir; otherwise PKMORE
                    ' under PkDir is used.
                    If FADATA = "Y" Then
                        ' PimoreChange is tested right after this call. After any conversion
                        ' AdoPiMore is called a second time, before Mdb2 is set.
                        AdoPiMore()
                        If PimoreChange = "Y" Then
                            ' For CaseType "ENT" or "PRO" the upgrade runs without asking. Any
                            ' other case type must confirm, because other workstations have to
                            ' leave the system first.
                            If CaseType <> "ENT" And CaseType <> "PRO" Then
                                MsgResponse = MsgBox("系統要修改PIM記錄的結構, 請其他工作站跳出系統 ! 需要比較長的時間, 是否現在做 !!", MsgBoxStyle.YesNo)
                                If MsgResponse = MsgBoxResult.No Then
                                    ' Declining sets DontDoNow to "Y". That skips opening Rs2 and
                                    ' all the record work below, so the method returns without a
                                    ' positioned Rs2. When no upgrade is needed, DontDoNow is left
                                    ' as it was.
                                    DontDoNow = "Y"
                                Else
                                    DontDoNow = "N"
                                    PimoreOldToNew()
                                End If
                            Else
                                DontDoNow = "N"
                                PimoreOldToNew()
                            End If
                        End If
                        AdoPiMore()
                        ' Mdb2 ends with ";" so it can be joined directly to the "Jet
                        ' OLEDB:Database Password=" part of the connection string built further
                        ' down.
                        Mdb2 = OperDir + "PIMORE.MDB" & ";"
                    Else
                        ' PkMoreChange is read right after this call, the same way PimoreChange is
                        ' read after AdoPiMore.
                        PkMoreFile()
                        If PkMoreChange = "Y" Then
                            If CaseType <> "ENT" And CaseType <> "PRO" Then
                                MsgResponse = MsgBox("系統要修改PK 記錄的結構, 請其他工作站跳出系統 ! 需要比較長的時間, 是否現在做 !!", MsgBoxStyle.YesNo)
                                If MsgResponse = MsgBoxResult.No Then
                                    DontDoNow = "Y"
                                Else
                                    DontDoNow = "N"
                                    PkMoreOldToNew()
                                End If
                            Else
                                DontDoNow = "N"
                                PkMoreOldToNew()
                            End If
                            ' Mdb2 points at PKMORE whether or not a conversion ran.
                            Mdb2 = PkDir + "PKMORE.MDB" & ";"
                        Else
                            Mdb2 = PkDir + "PKMORE.MDB" & ";"
                        End If
                    End If
                Else
                    ' LOCAL/AZURE skips the structure check. It only records TempMdb and
                    ' TempsqlStr for CheckDbConnecting and creates the store when the file is
                    ' absent.
                    If FADATA = "Y" Then
                        TempMdb = OperDir + "PIMORE.MDB"
                        TempsqlStr = "PIRECORD"
                        If Trim(Dir(TempMdb, FileAttribute.Normal)) = "" Then
                            AdoPiMore()
                        End If
                    Else
                        TempMdb = PkDir + "PKMORE.MDB"
                        TempsqlStr = "PIRECORD"
                        If Trim(Dir(TempMdb, FileAttribute.Normal)) = "" Then
                            PkMoreFile()
                        End If
                    End If
                End If
            Else
                ' Non-packing forms always use PIMORE, with the same upgrade prompt as above.
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                    AdoPiMore()
                    If PimoreChange = "Y" Then
                        If CaseType <> "ENT" And CaseType <> "PRO" Then
                            MsgResponse = MsgBox("系統要修改PIM記錄的結構, 請其他工作站跳出系統 ! 需要比較長的時間, 是否現在做 !!", MsgBoxStyle.YesNo)
                            If MsgResponse = MsgBoxResult.No Then
                                DontDoNow = "Y"
                            Else
                                DontDoNow = "N"
                                PimoreOldToNew()
                            End If
                        Else
                            DontDoNow = "N"
                            PimoreOldToNew()
                        End If
                    End If
                    AdoPiMore()
                    Mdb2 = OperDir + "PIMORE.MDB" & ";"
                Else
                    ' Same LOCAL/AZURE handling as above, fixed to PIMORE.
                    TempMdb = OperDir + "PIMORE.MDB"
                    TempsqlStr = "PIRECORD"
                    If Trim(Dir(TempMdb, FileAttribute.Normal)) = "" Then
                        AdoPiMore()
                    End If
                End If
            End If
            '----- Ready to Loading PIRDATA ------
            '------ op2 for PKNO from PK-AutoNot ------
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                ' Rs2 is opened only when the user did not postpone the structure upgrade.
                If DontDoNow <> "Y" Then
                    Conn2 = New ADODB.Connection '** SetUp 1st Collection
                    Rs2 = New ADODB.Recordset
                    ' With Mdb2 = OperDir & "PIMORE.MDB;" the string becomes "...Data
                    ' Source=<OperDir>PIMORE.MDB;Jet OLEDB:Database Password=<PSWD>;".
                    Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 & "Jet OLEDB:Database Password=" & PSWD & ";")
                    ' Index and Seek on a Jet table need a server-side cursor and a table opened
                    ' with adCmdTableDirect. Every recordset in this method is opened this way.
                    Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                    Rs2.Index = "PINUMBER"
                    SqlString2 = "PIRECORD"
                    Rs2.Open(SqlString2, Conn2, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                    ' RsOp2 records that Rs2 is open, presumably for CloseRsConn and other closing
                    ' code.
                    RsOp2 = "Y"
                End If
            Else
                ' TempMdb and TempsqlStr were set in the branch above. The recordset then opens
                ' TempsqlStr on the shared TempConn instead of a private connection.
                CheckDbConnecting()
                Rs2 = New ADODB.Recordset
                Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                Rs2.Index = "PINUMBER"
                Rs2.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOp2 = "Y"
            End If
            ' All the seek-or-create work is skipped when the upgrade was postponed.
            If DontDoNow <> "Y" Then
                ' Requery refreshes the keyset so that records added since Rs2 was opened can be
                ' found by the Seek.
                Rs2.Requery()
                Rs2.Index = "PINUMBER"
                ' PINUMBER is a two-part key of PI number and batch, so this looks for exactly one
                ' PI and batch pair. Reaching EOF means no such header exists yet.
                Rs2.Seek(New Object() {PINO, PKTRN})
                If Rs2.EOF Then
                    If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                        ' Both PRTFORM branches choose Mdb8 the same way: PIMORE when FADATA is
                        ' "Y", otherwise PKMORE. Rs8 is the first fallback source for the missing
                        ' header.
                        If PRTFORM = "PKPRNT" Or PRTFORM = "PKMAIL" Or PRTFORM = "PKEXCEL" Or PRTFORM = "HKSPK" Or PRTFORM = "MEXICOPK" Then
                            If FADATA = "Y" Then
                                Mdb8 = OperDir + "PIMORE.MDB" & ";"
                            Else
                                Mdb8 = PkDir + "PKMORE.MDB" & ";"
                            End If
                        Else
                            If FADATA = "Y" Then
                                Mdb8 = OperDir + "PIMORE.MDB" & ";"
                            Else
                                Mdb8 = PkDir + "PKMORE.MDB" & ";"
                            End If
                        End If
                        ' Rs8 gets its own connection, separate from Conn2, in the non-LOCAL mode.
                        Conn8 = New ADODB.Connection
                        Rs8 = New ADODB.Recordset
                        Conn8.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb8 & "Jet OLEDB:Database Password=" & PSWD & ";")
                        Rs8.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                        Rs8.Index = "PINUMBER"
                        SqlString8 = "PIRECORD"
                        Rs8.Open(SqlString8, Conn8, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                        RsOp8 = "Y"
                    Else
                        If PRTFORM = "PKPRNT" Or PRTFORM = "PKMAIL" Or PRTFORM = "PKEXCEL" Or PRTFORM = "HKSPK" Or PRTFORM = "MEXICOPK" Then
                            If FADATA = "Y" Then
                                TempMdb = OperDir + "PIMORE.MDB"
                                TempsqlStr = "PIRECORD"
                            Else
                                TempMdb = PkDir + "PKMORE.MDB"
                                TempsqlStr = "PIRECORD"
                            End If
                        Else
                            If FADATA = "Y" Then
                                TempMdb = OperDir + "PIMORE.MDB"
                                TempsqlStr = "PIRECORD"
                            Else
                                TempMdb = PkDir + "PKMORE.MDB"
                                TempsqlStr = "PIRECORD"
                            End If
                        End If
                        ' In LOCAL/AZURE mode Rs8 shares TempConn, so Conn8 is never opened and is
                        ' not closed further down.
                        CheckDbConnecting()
                        Rs8 = New ADODB.Recordset
                        Rs8.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                        Rs8.Index = "PINUMBER"
                        Rs8.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                        RsOp8 = "Y"
                    End If
                    ' PINO is trimmed here but not in the Seek on Rs2 above, so trailing spaces in
                    ' PINO affect only the first lookup.
                    Rs8.Seek(New Object() {Trim(PINO), PKTRN})
                    ' When Rs8 has no header for this PI and batch either, the code falls back to
                    ' the PI-level row in PIRECORD.
                    If Rs8.EOF Then
                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                            ' AdoPiRcFile runs before PIRECORD.MDB is opened. In LOCAL/AZURE mode
                            ' it runs only when the file is absent.
                            AdoPiRcFile()
                            Mdb9 = OperDir + "PIRECORD.MDB" & ";"
                            Conn9 = New ADODB.Connection '** SetUp Other Collection
                            Rs9 = New ADODB.Recordset
                            Conn9.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb9 & "Jet OLEDB:Database Password=" & PSWD & ";")
                            Rs9.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                            SqlString9 = "PIRECORD"
                            Rs9.Index = "PINUMBER"
                            Rs9.Open(SqlString9, Conn9, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                            RsOp9 = "Y"
                        Else
                            TempMdb = OperDir + "PIRECORD.MDB"
                            TempsqlStr = "PIRECORD"
                            If Trim(Dir(TempMdb, FileAttribute.Normal)) = "" Then
                                AdoPiRcFile()
                            End If
                            CheckDbConnecting()
                            Rs9 = New ADODB.Recordset
                            Rs9.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                            Rs9.Index = "PINUMBER"
                            Rs9.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                            RsOp9 = "Y"
                        End If
                        ' PIRECORD is looked up by PI number alone, so any existing PI row matches
                        ' whatever batch was chosen.
                        Rs9.Seek(PINO)
                        If Rs9.EOF <> True Then
                            ' The new row is first filled with blanks so that no column is left
                            ' Null: "" for text columns and 0 for all others.
                            Rs2.AddNew()    '*** Creat a new record if not fond the record
                            For iCol = 0 To Rs2.Fields.Count - 1
                                ' 202 is ADO's adVarWChar (variable-length Unicode text). Every
                                ' other type, including dates and booleans, is set to 0.
                                If Rs2.Fields(iCol).Type = 202 Then
                                    Rs2.Fields(iCol).Value = ""
                                Else
                                    Rs2.Fields(iCol).Value = 0
                                End If
                            Next

                            ' Columns are copied only where both tables hold the same column name
                            ' at the same position. Rs2 must have at least as many columns as Rs9,
                            ' because Rs2.Fields(iCol) is indexed with Rs9's positions.
                            For iCol = 0 To Rs9.Fields.Count - 1
                                If Rs9.Fields(iCol).Name = Rs2.Fields(iCol).Name Then
                                    ' Null source values become the blank default for the target
                                    ' column type, so the new header never holds Null.
                                    If IsDBNull(Rs9.Fields(iCol).Value) Then
                                        If Rs2.Fields(iCol).Type = 202 Then
                                            Rs2.Fields(iCol).Value = ""
                                        Else
                                            Rs2.Fields(iCol).Value = 0
                                        End If
                                    Else
                                        Rs2.Fields(iCol).Value = Rs9.Fields(iCol)
                                    End If
                                Else
                                    If Rs2.Fields(iCol).Type = 202 Then
                                        Rs2.Fields(iCol).Value = ""
                                    Else
                                        Rs2.Fields(iCol).Value = 0
                                    End If
                                End If
                            Next
                            ' BATCH is forced to the chosen batch because the copied PIRECORD row
                            ' carries no batch of its own.
                            Rs2.Fields("BATCH").Value = PKTRN
                            Rs2.Update()
                            ' Rs9 is closed before the re-seek. Conn9 is closed only in the
                            ' non-LOCAL mode, because the other mode shares TempConn.
                            Rs9.Close()
                            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                                Conn9.Close()
                            End If
                            RsOp9 = "N"
                            ' Requery and a new Seek leave Rs2 positioned on the record just
                            ' added, which is what callers expect.
                            Rs2.Requery()
                            Rs2.Seek(New Object() {Trim(PINO), PKTRN})
                        Else
                            ' There is no PIMORE/PKMORE row and no PIRECORD row for this PI, so
                            ' nothing can be built. All recordsets are closed, this form closes
                            ' and the EXPALL form is shown.
                            MsgBox("系統有一些問題了 !!  請洽專業人員 !!!!")
                            CloseRsConn()
                            Me.Close()
                            EXPALL.Show()
                        End If
                    Else
                        ' Rs8 had a header for this PI and batch, so it is cloned into Rs2 with
                        ' the same blank-fill and positional copy rules as above.
                        Rs2.AddNew()    '*** Creat a new record if not fond the record
                        For iCol = 0 To Rs2.Fields.Count - 1
                            If Rs2.Fields(iCol).Type = 202 Then
                                Rs2.Fields(iCol).Value = ""
                            Else
                                Rs2.Fields(iCol).Value = 0
                            End If
                        Next
                        For iCol = 0 To Rs8.Fields.Count - 1
                            If Rs8.Fields(iCol).Name = Rs2.Fields(iCol).Name Then
                                If IsDBNull(Rs8.Fields(iCol).Value) Then
                                    If Rs2.Fields(iCol).Type = 202 Then
                                        Rs2.Fields(iCol).Value = ""
                                    Else
                                        Rs2.Fields(iCol).Value = 0
                                    End If
                                Else
                                    Rs2.Fields(iCol).Value = Rs8.Fields(iCol)
                                End If
                            Else
                                If Rs2.Fields(iCol).Type = 202 Then
                                    Rs2.Fields(iCol).Value = ""
                                Else
                                    Rs2.Fields(iCol).Value = 0
                                End If
                            End If
                        Next
                        ' BATCH is set to PKTRN again after the copy, so the new row always
                        ' carries the chosen batch.
                        Rs2.Fields("BATCH").Value = PKTRN
                        Rs2.Update()
                        Rs2.Requery()
                        Rs2.Seek(New Object() {Trim(PINO), PKTRN})
                    End If
                    ' Rs8 is closed on every path that opened it. Conn8 is closed only when it was
                    ' opened privately.
                    Rs8.Close()
                    If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                        Conn8.Close()
                    End If
                    RsOp8 = "N"
                Else
                    ' The header already exists: every Null column is replaced with "" or 0 and
                    ' the row is saved, so later code can read every field without a Null check.
                    For iCol = 0 To Rs2.Fields.Count - 1
                        If IsDBNull(Rs2.Fields(iCol).Value) Then
                            If Rs2.Fields(iCol).Type = 202 Then
                                Rs2.Fields(iCol).Value = ""
                            Else
                                Rs2.Fields(iCol).Value = 0
                            End If
                        End If
                    Next
                    Rs2.Update()
                    ' An empty QDLR is filled from the PI row in PIRECORD. The copy happens only
                    ' when that PI row exists.
                    If Trim(Rs2.Fields("QDLR").Value) = "" Then
                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                            AdoPiRcFile()
                            Mdb9 = OperDir + "PIRECORD.MDB" & ";"
                            Conn9 = New ADODB.Connection '** SetUp Other Collection
                            Rs9 = New ADODB.Recordset
                            Conn9.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb9 & "Jet OLEDB:Database Password=" & PSWD & ";")
                            Rs9.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                            SqlString9 = "PIRECORD"
                            Rs9.Index = "PINUMBER"
                            Rs9.Open(SqlString9, Conn9, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                            RsOp9 = "Y"
                        Else
                            TempMdb = OperDir + "PIRECORD.MDB"
                            TempsqlStr = "PIRECORD"
                            If Trim(Dir(TempMdb, FileAttribute.Normal)) = "" Then
                                AdoPiRcFile()
                            End If
                            CheckDbConnecting()
                            Rs9 = New ADODB.Recordset
                            Rs9.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                            Rs9.Index = "PINUMBER"
                            Rs9.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                            RsOp9 = "Y"
                        End If
                        Rs9.Seek(PINO)
                        If Rs9.EOF <> True Then
                            ' Only QDLR is taken from PIRECORD; the rest of the existing header is
                            ' left unchanged.
                            Rs2.Fields("QDLR").Value = Rs9.Fields("QDLR").Value
                            Rs2.Update()
                        End If
                        ' Rs9 is opened in both modes above, so it is always closed here. The
                        ' connection is closed only when it was private.
                        Rs9.Close()
                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                            Conn9.Close()
                        End If
                        RsOp9 = "N"
                    End If
                End If
            End If
        Else
            '----- Carton Making List   for  CMB File -----
            '----- the Date Format is  'Search By PINUMBER'
            '----- Do   AdoFile
            '----- Do   ADO Open
            PKNO = PKNO
            ' The CMB branch stores carton-making headers in CMBMORE under PkDir. The upgrade
            ' check follows the same pattern as PIMORE, using CmbMoreChange and CmbMoreOldToNew.
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                AdoCmbMore()
                If CmbMoreChange = "Y" Then
                    If CaseType <> "ENT" And CaseType <> "PRO" Then
                        MsgResponse = MsgBox("系統要修改PIM記錄的結構, 請其他工作站跳出系統 ! 需要比較長的時間, 是否現在做 !!", MsgBoxStyle.YesNo)
                        If MsgResponse = MsgBoxResult.No Then
                            DontDoNow = "Y"
                        Else
                            DontDoNow = "N"
                            CmbMoreOldToNew()
                        End If
                    Else
                        DontDoNow = "N"
                        CmbMoreOldToNew()
                    End If
                End If
                ' As above, a postponed upgrade leaves Rs2 unopened and skips all record work.
                If DontDoNow <> "Y" Then
                    AdoCmbMore()
                    Mdb2 = PkDir + "CMBMORE.MDB" & ";"
                    Conn2 = New ADODB.Connection '** SetUp 1st Collection
                    Rs2 = New ADODB.Recordset
                    Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 & "Jet OLEDB:Database Password=" & PSWD & ";")
                    Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                    Rs2.Index = "PINUMBER"
                    SqlString2 = "PIRECORD"
                    Rs2.Open(SqlString2, Conn2, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                    RsOp2 = "Y"
                End If
            Else
                ' In LOCAL/AZURE mode CMBMORE is created only when the file is absent, then opened
                ' on TempConn.
                TempMdb = PkDir + "CMBMORE.MDB"
                TempsqlStr = "PIRECORD"
                If Trim(Dir(TempMdb, FileAttribute.Normal)) = "" Then
                    AdoCmbMore()
                End If
                CheckDbConnecting()
                Rs2 = New ADODB.Recordset
                Rs2.Index = "PINUMBER"
                Rs2.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOp2 = "Y"
            End If


            ' The CMB record is keyed by PI and batch just like PIMORE. PKTRN here is whatever the
            ' caller left, because this branch never sets it.
            If DontDoNow <> "Y" Then
                ' The fallback order is PIMORE for the same batch, then PIMORE for any batch of
                ' the PI, then an empty record.
                Rs2.Seek(New Object() {Trim(PINO), PKTRN})
                If Rs2.EOF Then
                    If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                        ' The fallback source here is PIMORE, not PIRECORD, so the carton header
                        ' inherits the shipping header's fields.
                        AdoPiMore()
                        Mdb9 = OperDir + "PIMORE.MDB" & ";"
                        Conn9 = New ADODB.Connection '** SetUp Other Collection
                        Rs9 = New ADODB.Recordset
                        Conn9.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb9 & "Jet OLEDB:Database Password=" & PSWD & ";")
                        Rs9.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                        SqlString9 = "PIRECORD"
                        Rs9.Index = "PINUMBER"
                        Rs9.Open(SqlString9, Conn9, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                        RsOp9 = "Y"
                    Else
                        TempMdb = OperDir + "PIMORE.MDB"
                        TempsqlStr = "PIRECORD"
                        If Trim(Dir(TempMdb, FileAttribute.Normal)) = "" Then
                            AdoPiMore()
                        End If
                        CheckDbConnecting()
                        Rs9 = New ADODB.Recordset
                        Rs9.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                        Rs9.Index = "PINUMBER"
                        Rs9.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                        RsOp9 = "Y"
                    End If
                    ' First tries the exact PI and batch in PIMORE.
                    Rs9.Seek(New Object() {Trim(PINO), PKTRN})
                    If Rs9.EOF <> True Then
                        Rs2.AddNew()    '*** Creat a new record if not fond the record
                        For iCol = 0 To Rs9.Fields.Count - 1
                            If Rs9.Fields(iCol).Name = Rs2.Fields(iCol).Name Then
                                If IsDBNull(Rs9.Fields(iCol).Value) Then
                                    If Rs2.Fields(iCol).Type = 202 Then
                                        Rs2.Fields(iCol).Value = ""
                                    Else
                                        Rs2.Fields(iCol).Value = 0
                                    End If
                                Else
                                    ' Copy rules are the same as in the other branch: matching
                                    ' name at the same position, with Null turned into a blank
                                    ' default.
                                    Rs2.Fields(iCol).Value = Rs9.Fields(iCol)
                                End If
                            Else
                                If Rs2.Fields(iCol).Type = 202 Then
                                    Rs2.Fields(iCol).Value = ""
                                Else
                                    Rs2.Fields(iCol).Value = 0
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
                        Rs2.Seek(New Object() {Trim(PINO), PKTRN})
                    Else
                        ' Seeking on PINO alone against the two-part index lands on some batch of
                        ' that PI. The message names the batch found so the user knows which
                        ' batch's header was borrowed.
                        Rs9.Requery()
                        Rs9.Index = "PINUMBER"
                        Rs9.Seek(PINO)
                        If Rs9.EOF <> True Then
                            ' Example: no PIMORE row for "A123" batch 3, but batch 1 exists, so
                            ' the user is told batch 1 is used and its fields are copied under
                            ' batch 3.
                            MsgBox(" PIMORE 記錄檔中沒有 " & PINO & " 第 " & PKTRN & " 批的 表頭表尾明細資料, 系統將隨機調 " & Rs9.Fields("BATCH").Value & " 批的資料 !!!!")
                            Rs2.AddNew()    '*** Creat a new record if not fond the record
                            For iCol = 0 To Rs9.Fields.Count - 1
                                If Rs9.Fields(iCol).Name = Rs2.Fields(iCol).Name Then
                                    If IsDBNull(Rs9.Fields(iCol).Value) Then
                                        If Rs2.Fields(iCol).Type = 202 Then
                                            Rs2.Fields(iCol).Value = ""
                                        Else
                                            Rs2.Fields(iCol).Value = 0
                                        End If
                                    Else
                                        Rs2.Fields(iCol).Value = Rs9.Fields(iCol).Value
                                    End If
                                Else
                                    If Rs2.Fields(iCol).Type = 202 Then
                                        Rs2.Fields(iCol).Value = ""
                                    Else
                                        Rs2.Fields(iCol).Value = 0
                                    End If
                                End If
                            Next
                            ' BATCH is overwritten so the borrowed row is saved under the
                            ' requested batch, not the source batch.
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
                            ' No PIMORE row exists for this PI at all, so an all-blank header is
                            ' created and the user must fill it in.
                            MsgBox(" PIMORE 記錄檔中沒有 " & PINO & " 任何一批的 表頭表尾明細資料, 所有資料都得自己填 !!!!")
                            Rs2.AddNew()    '*** Creat a new record if not fond the record
                            ' The blank fill walks Rs9's column count but writes Rs2's columns, so
                            ' this step also depends on Rs2 having at least that many columns.
                            For iCol = 0 To Rs9.Fields.Count - 1
                                If Rs2.Fields(iCol).Type = 202 Then
                                    Rs2.Fields(iCol).Value = ""
                                Else
                                    Rs2.Fields(iCol).Value = 0
                                End If
                            Next
                            ' Only the two key columns are filled, so the new row can be found by
                            ' the Seek that follows.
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
                    ' The CMB record already exists. It is re-read and two fields are refreshed
                    ' from PIRECORD.
                    Rs2.Requery()
                    Rs2.Index = "PINUMBER"
                    Rs2.Seek(New Object() {Trim(PINO), PKTRN})
                    ' MDCI keeps the current AM value so that AM is rewritten only when PIRECORD
                    ' holds a different one.
                    MDCI = Rs2.Fields("AM").Value
                    If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                        AdoPiRcFile()
                        Mdb9 = OperDir + "PIRECORD.MDB" & ";"
                        Conn9 = New ADODB.Connection '** SetUp Other Collection
                        Rs9 = New ADODB.Recordset
                        Conn9.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb9 & "Jet OLEDB:Database Password=" & PSWD & ";")
                        Rs9.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                        SqlString9 = "PIRECORD"
                        Rs9.Index = "PINUMBER"
                        Rs9.Open(SqlString9, Conn9, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                        RsOp9 = "N"
                    Else
                        TempMdb = OperDir + "PIRECORD.MDB"
                        TempsqlStr = "PIRECORD"
                        CheckDbConnecting()
                        Rs9 = New ADODB.Recordset
                        Rs9.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                        Rs9.Index = "PINUMBER"
                        Rs9.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                        RsOp9 = "N"
                    End If
                    ' PIRECORD is keyed by PI alone. Nothing is changed if the PI row is missing.
                    Rs9.Seek(PINO)
                    If Rs9.EOF <> True Then
                        ' QDLR is always overwritten from PIRECORD, even when the CMB header
                        ' already holds a value.
                        Rs2.Fields("QDLR").Value = Rs9.Fields("QDLR").Value
                        ' The comparison ignores surrounding spaces: " X1" and "X1 " count as
                        ' equal, so AM is not rewritten.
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
                    ' The final Requery and Seek leave Rs2 on the refreshed CMB header for the
                    ' caller.
                    Rs2.Requery()
                    Rs2.Seek(New Object() {Trim(PINO), PKTRN})
                End If
            End If
        End If
    End Sub

End Class
