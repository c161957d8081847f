' Lets the user pick a P/I record or a combined-shipment record, merges the packing lists listed
' in a combined-shipment record into one file, and picks the packing-list batch to work on.
' PiQtRcChoose and CmbRcChoose open the PIRECORD and CMBRCRD tables through ADO and hand off to
' the show routines. They leave the tables open in the shared Rs2/Conn2 and Rs7/Conn7, with
' RsOp2/RsOp7 set to "Y", or close them again when the table is empty. DoCmbOperation reads up to
' 30 P/I, batch and department slots from the current Rs7 record and appends each listed packing
' list's rows into one target MDB. PkBthChoose counts the existing batch files for
' ExpTableStru.PINO and settles ExpTableStru.PKTRN and PKNO.
Partial Public Class ExpPkStmA
    Inherits System.Windows.Forms.Form

    Dim NewPkDir As String 'Comment:	新版本 P/L 的所在目錄
    Dim Message, Title, DefaultValue, Myvalue 'Inserted by WizTools
    ''' <summary>
    ''' CHK holds the Yes/No answer in PkBthChoose. NewPkTrn is the highest batch found
    ''' consecutively from 1 in OPKDIR, or 0 when batch 1 is absent. OPKTRN is the starting batch
    ''' count, which PkBthChoose sets to 1.
    ''' </summary>
    Dim CHK, NewPkTrn, OPKTRN

    Sub Text3Show()

    End Sub


    Sub PiQtRcInput()

    End Sub
    Sub PiQtRcAdd()

    End Sub
    Sub PiQtRcAmd()
    End Sub
    ''' <summary>
    ''' Opens PIRECORD directly as a table ordered by the PINUMBER index, with a keyset, optimistic
    ''' cursor. It stays open for PiQtRcdShow when records exist. RsOp2 is "Y" only while Rs2/Conn2
    ''' are open.
    ''' </summary>
    Sub PiQtRcChoose()
        ControlHide()
        ExpTableStru.Cmd0Trn = "1"
        ExpTableStru.AdoPiRcFile()

        Mdb2 = OperDir & "PIRECORD.MDB;"
        SqlString2 = "PIRECORD"
        Conn2 = New ADODB.Connection
        Rs2 = New ADODB.Recordset

        Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs2.Index = "PINUMBER"
        Rs2.Open(SqlString2, Conn2, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp2 = "Y" 'Inserted by WizTools
        ' With no P/I records the connection is closed at once and the form is reset through
        ' FormReNew instead of showing an empty list.
        If Rs2.RecordCount = 0 Then
            MsgBox("目前系統中沒有一份 P/I, 無 P/I 可修改 !!!")
            Rs2.Close()
            Conn2.Close()
            RsOp2 = "N" 'Inserted by WizTools
            FormReNew()
        Else
            ' Display settings for PiQtRcdShow: the ODQTRCD view with 6 columns and BeginShow set
            ' to "Y".
            TxtR1Show = "ODQTRCD"
            Para2 = "ODQTRCD"
            ShowColum = 6
            BeginShow = "Y"
            PiQtRcdShow()
        End If

    End Sub
    ''' <summary>
    ''' Same pattern as PiQtRcChoose, for the combined-shipment table CMBRCRD under
    ''' ExpTableStru.PkDir, ordered by the PINOBTH index. On success Rs7 stays open, because
    ''' DoCmbOperation reads its current record.
    ''' </summary>
    Sub CmbRcChoose()
        ControlHide()
        ExpTableStru.Cmd0Trn = "1"

        ExpTableStru.AdoCmbRcFile()

        Mdb7 = ExpTableStru.PkDir & "CMBRCRD.MDB;"
        SqlString7 = "CMBRCRD"
        Conn7 = New ADODB.Connection
        Rs7 = New ADODB.Recordset

        Conn7.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb7 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs7.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs7.Index = "PINOBTH"
        Rs7.Open(SqlString7, Conn7, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp7 = "Y" 'Inserted by WizTools
        If Rs7.RecordCount > 0 Then
            BeginShow = "Y"
            ShowColum = 11
            TxtR1Show = "CMBRCRD"
            CmbRcdShow()
        Else
            ' With no combination record this form is closed and control returns to EXPALL, unlike
            ' the P/I case, which resets the form.
            MsgBox("沒有任何一張合併的記錄 !!")
            Rs7.Close()
            Conn7.Close()
            RsOp7 = "N" 'Inserted by WizTools
            Close()
            EXPALL.Show()
        End If
    End Sub
    ''' <summary>
    ''' Requires Rs7 to be open and positioned on the chosen combination record, and ExpCmbPkDir and
    ''' ExpTableStru.OPKNO to name the target file. TABLE1 of that file stays open across all 30
    ''' slots and is closed only after the loop.
    ''' </summary>
    Sub DoCmbOperation()
        Mdb1 = ExpCmbPkDir + ExpTableStru.OPKNO + ".MDB;"
        Conn1 = New ADODB.Connection
        Rs1 = New ADODB.Recordset

        Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs1.Index = "ITMREC"

        SqlString1 = "TABLE1"
        Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp1 = "Y" 'Inserted by WizTools

        ' Slots 1 to 30 map to two-digit field names. Format(j, "##") has no leading zero, so the
        ' "0" prefix makes j = 3 into "PI03", "BTH03" and "DPT03", while j = 12 gives "PI12". A
        ' slot is used only when all three fields are non-blank.
        For j% = 1 To 30

            If j% < 10 Then
                EE = "PI0" & Format(j%, "##")
                DD = "BTH0" & Format(j%, "##")
                CC = "DPT0" & Format(j%, "##")
            Else
                EE = "PI" & Format(j%, "##")
                DD = "BTH" & Format(j%, "##")
                CC = "DPT" & Format(j%, "##")
            End If

            If Trim(Rs7.Fields(EE).Value) <> "" And Trim(Rs7.Fields(DD).Value) <> "" And Trim(Rs7.Fields(CC).Value) <> "" Then
                DEPTCODE = Trim(Rs7.Fields(CC).Value)

                ' Department codes "1" to "10" pick DistDir1 to DistDir10, and any other code
                ' falls back to DistDir.
                If Trim(DEPTCODE) = "2" Then
                    DEPTDIR = DistDir2
                Else
                    If Trim(DEPTCODE) = "3" Then
                        DEPTDIR = DistDir3
                    Else
                        If Trim(DEPTCODE) = "4" Then
                            DEPTDIR = DistDir4
                        Else
                            If Trim(DEPTCODE) = "5" Then
                                DEPTDIR = DistDir5
                            Else
                                If Trim(DEPTCODE) = "6" Then
                                    DEPTDIR = DistDir6
                                Else
                                    If Trim(DEPTCODE) = "7" Then
                                        DEPTDIR = DistDir7
                                    Else
                                        If Trim(DEPTCODE) = "8" Then
                                            DEPTDIR = DistDir8
                                        Else
                                            If Trim(DEPTCODE) = "9" Then
                                                DEPTDIR = DistDir9
                                            Else
                                                If Trim(DEPTCODE) = "10" Then
                                                    DEPTDIR = DistDir10
                                                Else
                                                    If Trim(DEPTCODE) = "1" Then
                                                        DEPTDIR = DistDir1
                                                    Else
                                                        DEPTDIR = DistDir
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
                ' The department's OPERATE and SHIPPING paths go into ExpTableStru before
                ' AdoPkFile is called, and they are reset to DistDir after the loop.
                ExpTableStru.PiDir = DEPTDIR & "OPERATE\"
                ExpTableStru.PkDir = DEPTDIR & "SHIPPING\"
                NewPiDir = DEPTDIR & "OPERATE\PI-FILE\"
                NewPkDir = DEPTDIR & "SHIPPING\PKG-FILE\"

                ExpTableStru.PINO = Trim(Rs7.Fields(EE).Value)
                ' The source number is batch then P/I: with BTH03 = "2", PI03 = "A123" and DPT03 =
                ' "4", PKNO is "2A123", opened from DistDir4\SHIPPING\PKG-FILE\2A123.MDB.
                ExpTableStru.PKNO = Trim(Rs7.Fields(DD).Value) & Trim(Rs7.Fields(EE).Value)
                ExpTableStru.AdoPkFile()

                Mdb6 = NewPkDir & ExpTableStru.PKNO & ".MDB;"
                Conn6 = New ADODB.Connection
                Rs6 = New ADODB.Recordset

                Conn6.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb6 & "Jet OLEDB:Database Password=" & PSWD & ";")
                Rs6.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                Rs6.Index = "ITMREC"

                SqlString6 = "TABLE1"
                Rs6.Open(SqlString6, Conn6, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOp6 = "Y" 'Inserted by WizTools

                If Rs6.RecordCount > 0 Then
                    Rs6.MoveFirst()
                    Do Until Rs6.EOF
                        ' Rows whose OTR1 is "*" are skipped. The form caption shows progress from
                        ' RecordCount and AbsolutePosition.
                        If Trim(Rs6.Fields("OTR1").Value) <> "*" Then
                            Text = "開始匯入 " & ExpTableStru.PKNO & " 的資料 !  共 " & Rs6.RecordCount & " 筆   做到  " & CStr(Rs6.AbsolutePosition) & " 筆"
                            Rs1.AddNew()
                            ' Fields are matched by position: a value is copied only when the
                            ' field at the same index has the same name in both tables. Otherwise
                            ' the new field gets "" for type 202 (adVarWChar) or 0 for any other
                            ' type. Rs6 is indexed with Rs1's field count, so it needs at least
                            ' that many fields.
                            For i = 0 To Rs1.Fields.Count - 1
                                If Rs1.Fields.Item(i).Name = Rs6.Fields.Item(i).Name Then
                                    Rs1.Fields.Item(i).Value = Rs6.Fields.Item(i).Value
                                Else
                                    If Rs1.Fields.Item(i).Type = 202 Then
                                        Rs1.Fields.Item(i).Value = ""
                                    Else
                                        Rs1.Fields.Item(i).Value = 0
                                    End If
                                End If
                            Next
                            ' ITMREC, the index field of TABLE1, takes Rs1.RecordCount as read
                            ' while the new row is still pending.
                            Rs1.Fields("ITMREC").Value = Rs1.RecordCount
                            ' A row with a PIODNB value and a Null or blank OTR4 gets the slot's
                            ' batch number in OTR4, which keeps the batch of origin in the merged
                            ' list.
                            If Trim(Rs6.Fields("PIODNB").Value) <> "" Then
                                If IsDBNull(Rs6.Fields("OTR4").Value) OrElse Trim(Rs6.Fields("OTR4").Value) = "" Then
                                    Rs1.Fields("OTR4").Value = Trim(Rs7.Fields(DD).Value)
                                End If
                            End If
                            Rs1.Update()
                        End If
                        Rs6.MoveNext()

                    Loop
                End If
                Rs6.Close()
                Conn6.Close()
                RsOp6 = "N" 'Inserted by WizTools
            End If
        Next
        MsgBox("合併出貨的 PACKING LIST 做好了 !!!!")
        Rs1.Close()
        Conn1.Close()
        RsOp1 = "N" 'Inserted by WizTools

        ' Resets the default SHIPPING and OPERATE paths that were overwritten inside the loop.
        ExpTableStru.PkDir = DistDir & "SHIPPING\"
        ExpTableStru.PiDir = DistDir & "OPERATE\"
    End Sub

    ''' <summary>
    ''' Finds how many batch files for ExpTableStru.PINO exist in OPKDIR and sets ExpTableStru.PKTRN
    ''' and PKNO to the batch to work on.
    ''' </summary>
    Sub PkBthChoose()
        ExpTableStru.PKTRN = 1
        OPKTRN = CDbl(ExpTableStru.PKTRN)
        Dim L As Integer = 1
        ' Probes 1 & PINO, 2 & PINO and so on until a file is missing, so a gap ends the count.
        ' For example, files for batches 1, 2 and 3 give NewPkTrn = 3, and no batch 1 gives 0.
        Do Until L = 0
            ExpTableStru.PKNO = Format(L, "##") & ExpTableStru.PINO
            If Trim(Dir(OPKDIR & ExpTableStru.PKNO & ".MDB")) <> "" Then
                NewPkTrn = L
                L = L + 1
            Else
                If L = 1 Then
                    NewPkTrn = 0
                End If
                L = 0
            End If
        Loop
        ' OPKTRN is 1 here, so NewPkTrn decides the result. 0 marks a first packing list (PK1ST
        ' "Y"), 1 keeps batch "1", and higher values take NewPkTrn, e.g. "3".
        If OPKTRN = 1 And NewPkTrn = 0 Then
            ExpTableStru.PK1ST = "Y"
        Else
            If OPKTRN = 1 And NewPkTrn = 1 Then
                ExpTableStru.PK1ST = "N"
                ExpTableStru.PKTRN = "1"
            Else
                ExpTableStru.PK1ST = "N"

                If NewPkTrn >= OPKTRN Then
                    ExpTableStru.PKTRN = Format(NewPkTrn, "##")
                Else
                    ExpTableStru.PKTRN = Format(OPKTRN, "##")
                End If
            End If
        End If


        If ExpTableStru.PK1ST <> "Y" Then
            Dim N As Integer = OPKTRN
            ' Calls AdoPkFile for each batch from 1 to OPKTRN whose file is missing in OPKDIR,
            ' showing the step in ExpPkStm1's caption.
            For L = 1 To N
                ExpTableStru.PKNO = Format(L, "##") & ExpTableStru.PINO

                If Trim(Dir(OPKDIR & ExpTableStru.PKNO & ".MDB")) = "" Then
                    ExpPkStm1.Text = "系統轉換  " & ExpTableStru.PINO & " 第  " & CStr(L) & " 批裝箱單 !!!!!!   "
                    ExpTableStru.AdoPkFile()
                End If
            Next L
            ' In "AD" mode the user confirms moving to the next batch: Yes turns PKTRN "3" into
            ' "4", and No keeps "3". PKG is cleared afterwards.
            If ExpTableStru.PKG = "AD" Then
                If Trim(Format(CDbl(ExpTableStru.PKTRN) + 1, "##")) <> "1" Then
                    CHK = MsgBox("您確定您第 " & ExpTableStru.PKTRN & " 批的 PACKING LIST 已經做完, 現在要做下一批的 PACKING LIST ! ", MsgBoxStyle.YesNo)
                    If CHK = MsgBoxResult.Yes Then
                        ExpTableStru.PKTRN = Format(CDbl(ExpTableStru.PKTRN) + 1, "##")
                    Else
                        ExpTableStru.PKTRN = Format(CDbl(ExpTableStru.PKTRN), "##")
                    End If
                Else
                    ExpTableStru.PKTRN = Format(CDbl(ExpTableStru.PKTRN), "##")
                End If
                ExpTableStru.PKG = ""
            Else
                ' Otherwise the user may type another batch in an InputBox placed by ScrRate and
                ' ScrRate2. Cancel gives "", which is handled below.
                Message = "系統內定是調第 " & ExpTableStru.PKTRN & " 批, 可於此改別批 !!"
                DefaultValue = ExpTableStru.PKTRN
                Title = "修改 PACKING LIST 資料表項目"
                Myvalue = InputBox(Message, Title, DefaultValue, ScrRate * 2500, ScrRate2 * 2500)
                ExpTableStru.PKTRN = Trim(Myvalue)
            End If

        Else
            ExpTableStru.PKTRN = "1"
        End If

        ' An empty batch number closes this form and re-enables EXPALL.
        If Trim(ExpTableStru.PKTRN) = "" Then
            Close()
            EXPALL.Enabled = True
            EXPALL.Show()
        Else
            ' Batches must go in order, so a non-numeric value or one above NewPkTrn + 1 is
            ' replaced by NewPkTrn. With NewPkTrn = 3, entering 6 falls back to "3", while 4 is
            ' accepted.
            If Not IsNumeric(ExpTableStru.PKTRN) OrElse CDbl(ExpTableStru.PKTRN) > CDbl(NewPkTrn) + 1 Or ExpTableStru.PKTRN = "" Then
                MsgBox("做裝箱單必須一批一批的做, 不要跳過去 ! ")
                ExpTableStru.PKTRN = Format(NewPkTrn, "##")
            End If

            ' PKNO takes the same batch-then-P/I form used when probing the files, e.g. "4" &
            ' PINO.
            ExpTableStru.PKNO = ExpTableStru.PKTRN & ExpTableStru.PINO
        End If
    End Sub

    Sub ControlHide2()
    End Sub

End Class
