' Handles the combined-shipment steps of the export packing list form, with the open recordsets,
' paths and numbers kept in shared fields. CmbRcChoose opens the CMBRCRD table into Rs7, either on
' its own Jet connection or, in LOCAL and AZURE mode, on the shared TempConn. It then lists the
' table or starts an add. DoCmbOperation needs Rs7 open and positioned on a combination record: it
' reads that record's PI, BTH and DPT slots and appends each unflagged row of each listed packing
' list database into the database named by OPKNO. PiQtRcChoose opens the P/I record table for
' picking, and PkBthChoose decides which packing list batch of one P/I to work on.
Partial Public Class ExpPkStm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set for each department inside DoCmbOperation to the SHIPPING\PKG-FILE folder that holds the
    ''' source packing list databases.
    ''' </summary>
    Dim NewPkDir As String
    ''' <summary>
    ''' Prompt text, title, default and answer of the batch-number InputBox in PkBthChoose.
    ''' </summary>
    Dim Message, Title, DefaultValue, Myvalue As Object
    ''' <summary>
    ''' CHK holds the yes/no answer, NewPkTrn the highest consecutive batch found on disk, and
    ''' OPKTRN the starting batch, all used by PkBthChoose.
    ''' </summary>
    Dim CHK, NewPkTrn, OPKTRN As Object
    Sub PiQtRcChoose()
        Call ControlHide()
        Cmd0Trn = "1"
        Call AdoPiRcFile()
        Mdb2 = OperDir + "PIRECORD.MDB;"
        SqlString2 = "PIRECORD"
        Conn2 = New ADODB.Connection
        Rs2 = New ADODB.Recordset
        ' Mdb2 keeps its trailing semicolon so that Data Source and the password property stay
        ' apart in this string; Mdb7, Mdb1 and Mdb6 follow the same pattern.
        Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs2.CursorLocation = 2
        Rs2.Index = "PINUMBER"
        ' Opened table-direct (512) with a server-side keyset cursor and optimistic locking, which
        ' the Index property needs in order to seek on PINUMBER.
        Rs2.Open(SqlString2, Conn2, 1, 3, 512)
        RsOp2 = "Y"
        ' An empty table ends the choice: the recordset and connection are closed, RsOp2 goes back
        ' to "N" to mark Rs2 closed, and the form is reset.
        If Rs2.RecordCount = 0 Then
            MsgBox("目前系統中沒有一份 P/I, 無 P/I 可修改 !!!")
            Rs2.Close()
            Conn2.Close()
            RsOp2 = "N"
            FormReNew()
            Exit Sub
        Else
            TxtR1Show = "ODQTRCD"
            Para2 = "ODQTRCD"
            ShowColum = 6
            BeginShow = "Y"
            Call PiQtRcdShow()
        End If
    End Sub
    Sub CmbRcChoose()
        Call ControlHide()
        Cmd0Trn = "1"
        ' Outside LOCAL and AZURE, Conn7 is opened here; otherwise TempMdb and TempsqlStr tell
        ' CheckDbConnecting which file and table to use, and Rs7 opens on TempConn.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            Call AdoCmbRcFile()
            Mdb7 = PkDir + "CMBRCRD.MDB;"
            SqlString7 = "CMBRCRD"
            Conn7 = New ADODB.Connection
            Rs7 = New ADODB.Recordset
            Conn7.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb7 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs7.CursorLocation = 2
            Rs7.Index = "PINOBTH"
            Rs7.Open(SqlString7, Conn7, 1, 3, 512)
            RsOp7 = "Y"
        Else
            TempMdb = PkDir + "CMBRCRD.MDB"
            TempsqlStr = "CMBRCRD"
            Call CheckDbConnecting()
            Rs7 = New ADODB.Recordset
            Rs7.CursorLocation = 2
            Rs7.Index = "PINOBTH"
            Rs7.Open(TempsqlStr, TempConn, 1, 3, 512)
            RsOp7 = "Y"
        End If
        ' Existing combinations are shown for choice; with none, Para2 is set to CMBRCAD and
        ' adding starts at once.
        If Rs7.RecordCount > 0 Then
            BeginShow = "Y"
            ShowColum = 11
            TxtR1Show = "CMBRCRD"
            CmbRcdShow()
        Else
            Para2 = "CMBRCAD"
            CmbRcrdAddAmd()
        End If
    End Sub
    Sub DoCmbOperation()
        ' The target database named by OPKNO collects rows from every packing list that the
        ' current Rs7 record names.
        Mdb1 = ExpCmbPkDir + OPKNO + ".MDB;"
        Conn1 = New ADODB.Connection
        Rs1 = New ADODB.Recordset
        Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs1.CursorLocation = 2
        Rs1.Index = "ITMREC"
        SqlString1 = "TABLE1"
        Rs1.Open(SqlString1, Conn1, 1, 3, 512)
        RsOp1 = "Y"
        '下面這一段取出各個出貨客戶的部份
        For Q As Integer = 1 To 30
            If Q < 10 Then
                EE = "PI0" & Format(Q, "##")
                DD = "BTH0" & Format(Q, "##")
                CC = "DPT0" & Format(Q, "##")
            Else
                EE = "PI" & Format(Q, "##")
                DD = "BTH" & Format(Q, "##")
                CC = "DPT" & Format(Q, "##")
            End If
            If Trim(Rs7.Fields(EE).Value) <> "" And Trim(Rs7.Fields(DD).Value) <> "" And Trim(Rs7.Fields(CC).Value) <> "" Then
                DEPTCODE = Trim(Rs7.Fields(CC).Value)
                ' Codes "1" to "10" pick DistDir1 to DistDir10; any other code, such as "11",
                ' falls back to DistDir.
                If Trim(DEPTCODE) = "2" Then
                    DEPTDIR = DistDir2
                ElseIf Trim(DEPTCODE) = "3" Then
                    DEPTDIR = DistDir3
                ElseIf Trim(DEPTCODE) = "4" Then
                    DEPTDIR = DistDir4
                ElseIf Trim(DEPTCODE) = "5" Then
                    DEPTDIR = DistDir5
                ElseIf Trim(DEPTCODE) = "6" Then
                    DEPTDIR = DistDir6
                ElseIf Trim(DEPTCODE) = "7" Then
                    DEPTDIR = DistDir7
                ElseIf Trim(DEPTCODE) = "8" Then
                    DEPTDIR = DistDir8
                ElseIf Trim(DEPTCODE) = "9" Then
                    DEPTDIR = DistDir9
                ElseIf Trim(DEPTCODE) = "10" Then
                    DEPTDIR = DistDir10
                ElseIf Trim(DEPTCODE) = "1" Then
                    DEPTDIR = DistDir1
                Else
                    DEPTDIR = DistDir
                End If

                PiDir = DEPTDIR + "OPERATE\"
                PkDir = DEPTDIR + "SHIPPING\"
                NewPiDir = DEPTDIR + "OPERATE\PI-FILE\"
                NewPkDir = DEPTDIR + "SHIPPING\PKG-FILE\"
                PINO = Trim(Rs7.Fields(EE).Value)
                ' The packing list number is the batch code followed by the P/I number, so batch 2
                ' of P100 gives 2P100.
                PKNO = Trim(Rs7.Fields(DD).Value) + Trim(Rs7.Fields(EE).Value)
                PkKind2 = ""
                PkKind = ""
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                    Call AdoPkFile()
                    Mdb6 = NewPkDir + PKNO + ".MDB;"
                    Conn6 = New ADODB.Connection
                    Rs6 = New ADODB.Recordset
                    Conn6.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb6 & "Jet OLEDB:Database Password=" & PSWD & ";")
                    Rs6.CursorLocation = 2
                    Rs6.Index = "ITMREC"
                    SqlString6 = "TABLE1"
                    Rs6.Open(SqlString6, Conn6, 1, 3, 512)
                    RsOp6 = "Y"
                Else
                    TempMdb = NewPkDir + PKNO + ".MDB"
                    TempsqlStr = "TABLE1"
                    Call CheckDbConnecting()
                    Rs6 = New ADODB.Recordset
                    Rs6.CursorLocation = 2
                    Rs6.Index = "ITMREC"
                    Rs6.Open(TempsqlStr, TempConn, 1, 3, 512)
                    RsOp6 = "Y"
                    ' In LOCAL or AZURE mode, a field count other than MPKZ makes AdoPkFile run,
                    ' and the table is then reopened before rows are copied.
                    If Rs6.Fields.Count <> MPKZ Then
                        Call AdoPkFile()
                        Call CheckDbConnecting()
                        Rs6 = New ADODB.Recordset
                        Rs6.CursorLocation = 2
                        Rs6.Index = "ITMREC"
                        Rs6.Open(TempsqlStr, TempConn, 1, 3, 512)
                        RsOp6 = "Y"
                    End If
                End If
                If Rs6.RecordCount > 0 Then

                    Rs6.MoveFirst()
                    Do Until Rs6.EOF
                        ' Rows with OTR1 "*" are skipped; a null OTR1 counts as not flagged.
                        If IsDBNull(Rs6.Fields("OTR1").Value) OrElse Trim(Rs6.Fields("OTR1").Value) <> "*" Then
                            Text = "開始匯入 " + PKNO + " 的資料 !  共 " & Rs6.RecordCount & " 筆   做到  " & Rs6.AbsolutePosition & " 筆"
                            ' Nulls in the source row are written back as "" for type 202
                            ' (adVarWChar) fields and 0 for the others, so this step changes the
                            ' source database as well.
                            For C As Integer = 0 To Rs6.Fields.Count - 1
                                If IsDBNull(Rs6.Fields(C).Value) = True Then
                                    If Rs6.Fields(C).Type = 202 Then
                                        Rs6.Fields(C).Value = ""
                                    Else
                                        Rs6.Fields(C).Value = 0
                                    End If
                                    Rs6.Update()
                                End If
                            Next
                            Rs1.AddNew()
                            ' Values are copied by column position, and only where the field name
                            ' at the same index matches; any other column gets "" or 0 by type.
                            For C As Integer = 0 To Rs1.Fields.Count - 1
                                If Rs1.Fields(C).Name = Rs6.Fields(C).Name Then
                                    Rs1.Fields(C).Value = Rs6.Fields(C).Value
                                Else
                                    If Rs1.Fields(C).Type = 202 Then
                                        Rs1.Fields(C).Value = ""
                                    Else
                                        Rs1.Fields(C).Value = 0
                                    End If
                                End If
                            Next
                            ' ITMREC is derived from the running count of Rs1, so numbering
                            ' continues across the rows appended from all slots.
                            Rs1.Fields("ITMREC").Value = Rs1.RecordCount + 1
                            ' When the row has a PIODNB but an empty OTR4, the slot's batch code
                            ' is written into OTR4.
                            If Trim(Rs6.Fields("PIODNB").Value) <> "" Then
                                If IsDBNull(Rs6.Fields("OTR4")) = True Or Trim(Rs6.Fields("OTR4").Value) = "" Then
                                    Rs1.Fields("OTR4").Value = Trim(Rs7.Fields(DD).Value)
                                End If
                            End If
                            Rs1.Update()
                        End If
                        Rs6.MoveNext()
                    Loop
                End If
                Rs6.Close()
                ' Conn6 is closed only when it was opened here; in LOCAL and AZURE mode the shared
                ' TempConn stays open.
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                    Conn6.Close()
                End If
                RsOp6 = "N"
            End If

        Next
        MsgBox("合併出貨的 PACKING LIST 做好了 !!!!")
        Rs1.Close()
        Conn1.Close()
        RsOp1 = "N"
        ' PkDir and PiDir were repointed for each department, so they are reset to the DistDir
        ' folders.
        PkDir = DistDir + "SHIPPING\"
        PiDir = DistDir + "OPERATE\"
    End Sub
    Sub PkBthChoose()
        ' Batch selection happens only for NOCMB; the CMB branch below does nothing.
        If Para = "NOCMB" Then
            OPKTRN = 1
            Dim Q As Integer = 1
            ' Probes 1PINO, 2PINO and so on until a file is missing. With batches 1 and 2 on disk,
            ' NewPkTrn ends at 2; with batch 1 missing it is 0.
            Do While Q <> 0
                PKNO = Format(Q, "##") + PINO
                If Trim(Dir(OPKDIR + PKNO + ".MDB")) <> "" Then
                    NewPkTrn = Q
                    Q = Q + 1
                Else
                    If Q = 1 Then
                        NewPkTrn = 0
                    End If
                    Q = 0
                End If
            Loop
            ' With OPKTRN fixed at 1, no file on disk means a first batch, one file means batch 1,
            ' and more means the highest batch found.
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
                ' AdoPkFile is called for each batch up to OPKTRN whose file is missing in OPKDIR.
                For Q = 1 To OPKTRN
                    PKNO = Format(Q, "##") + PINO
                    If Trim(Dir(OPKDIR + PKNO + ".MDB")) = "" Then
                        Text = "系統轉換  " + PINO + " 第  " & Q & " 批裝箱單 !!!!!!   "
                        Call AdoPkFile()
                    End If
                Next
                If PKG = "AD" Then
                    ' In add mode the user confirms that batch PKTRN is done. Yes moves on to
                    ' PKTRN + 1; No keeps PKTRN.
                    If Trim(Format(CDbl(PKTRN) + 1, "##")) <> "1" Then
                        CHK = MsgBox("您確定您第 " & PKTRN & " 批的 PACKING LIST 已經做完, 現在要做下一批的 PACKING LIST ! ", MsgBoxStyle.YesNo)
                        If CHK = MsgBoxResult.Yes Then
                            PKTRN = Format(CDbl(PKTRN) + 1, "##")
                        Else
                            PKTRN = Format(CDbl(PKTRN), "##")
                        End If
                    Else
                        PKTRN = Format(CDbl(PKTRN), "##")
                    End If
                    PKG = ""
                Else
                    ' Outside add mode, the user may type another batch, with PKTRN offered as the
                    ' default.
                    Message = "系統內定是調第 " & PKTRN & " 批, 可於此改別批 !!"
                    DefaultValue = PKTRN
                    Title = "修改 PACKING LIST 資料表項目"
                    Myvalue = InputBox(Message, Title, DefaultValue, ScrRate * 2500, ScrRate2 * 2500)
                    PKTRN = Trim(Myvalue)
                End If
            Else
                PKTRN = "1"
            End If
            ' A blank answer closes this form and returns to EXPALL.
            If Trim(PKTRN) = "" Then
                Me.Close()
                EXPALL.Enabled = True
                EXPALL.Show()
                Exit Sub
            End If
            ' Batches cannot be skipped: with NewPkTrn = 2, an entry of 3 is accepted, while 5 or
            ' a non-number is reset to 2.
            If Not IsNumeric(PKTRN) OrElse CDbl(PKTRN) > CDbl(NewPkTrn) + 1 Or PKTRN = "" Then
                MsgBox("做裝箱單必須一批一批的做, 不要跳過去 ! ")
                PKTRN = Format(NewPkTrn, "##")
            End If
            PKNO = PKTRN & PINO
        End If
        If Para = "CMB" Then
        End If
    End Sub
End Class
