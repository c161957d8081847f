' Moves the packing lines marked with an asterisk from one packing database into another, then
' rebuilds the per-order list of packing files. PkToPk opens the source file named by PKNO and the
' target named by NewPkTrn & PINO, copies and removes the marked rows, and renumbers what is left
' before handing over to OpenLPkgFile. OpenLPkgFile gathers into PK<PINO>.MDB every packing number
' the order rows point to, plus any packing file on disk named by a number and the order number.
' It then clears the order's shipping columns and reopens each listed packing file to run
' PkInPiRcChk. Both methods share the form-level Rs/Conn pairs and their RsOp flags, where "Y"
' marks a pair that is open and must be closed before reuse.
Imports ADODB
Imports Microsoft.VisualBasic.DateAndTime
Imports Microsoft.Office.Interop
Partial Public Class ExpStJalrinexInv
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Reused in OpenLPkgFile, first as a column name from PK01 to PK10, then as a packing file
    ''' name built from a number and PINO.
    ''' </summary>
    Dim OTEXPN
    ''' <summary>
    ''' Order number read from the PIODNB column of the first row of each packing file visited in
    ''' OpenLPkgFile.
    ''' </summary>
    Dim OPINO2 As String
    Dim ODBGN As String
    ''' <summary>
    ''' Needs PKNO, PINO, NewPkTrn, OPKDIR and PSWD set beforehand. PKNO is overwritten with the
    ''' target name, so after this call it no longer names the source file.
    ''' </summary>
    Sub PkToPk()
        AdoPkFile()
        Mdb4 = OPKDIR & PKNO & ".MDB;"
        Conn4 = New ADODB.Connection
        Rs4 = New ADODB.Recordset
        ' Mdb4 already ends with a semicolon, so the password part is appended directly after it.
        Conn4.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb4 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs4.CursorLocation = CursorLocationEnum.adUseServer
        SqlString4 = "TABLE1"
        ' The index is set before opening with adCmdTableDirect so rows are walked in ITMREC
        ' order.
        Rs4.Index = "ITMREC"
        Rs4.Open(SqlString4, Conn4, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        ' The "Y" flag tells the close blocks in OpenLPkgFile and elsewhere that this pair is
        ' open.
        RsOp4 = "Y"
        ' The target packing file is named by the NewPkTrn prefix followed by the order number.
        PKNO = NewPkTrn & PINO
        AdoPkFile()
        Mdb6 = OPKDIR & PKNO & ".MDB;"
        Conn6 = New ADODB.Connection
        Rs6 = New ADODB.Recordset
        Conn6.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb6 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs6.CursorLocation = CursorLocationEnum.adUseServer
        SqlString6 = "TABLE1"
        Rs6.Index = "ITMREC"
        Rs6.Open(SqlString6, Conn6, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        RsOp6 = "Y"
        Rs4.MoveFirst()
        Do While Rs4.EOF <> True
            If Trim(Rs4.Fields("OTR1").Value) = "*" Then
                Rs6.AddNew()
                ' Copies by position: a column is filled only when the source column at the same
                ' position has the same name, so columns that differ in order or name keep their
                ' new-row values.
                For Xi = 0 To Rs6.Fields.Count - 1
                    If Rs6.Fields(Xi).Name = Rs4.Fields(Xi).Name Then
                        Rs6.Fields(Xi).Value = Rs4.Fields(Xi)
                    End If
                Next
                ' The copied row carries no asterisk in the target.
                Rs6.Fields("OTR1").Value = ""
                ' Numbers the new row one past the target's current record count, appending it to
                ' the end of the ITMREC sequence.
                Rs6.Fields("ITMREC").Value = Rs6.RecordCount + 1
                Rs6.Update()
                Rs4.MoveNext()
            Else
                Rs4.MoveNext()
            End If
        Loop
        ' Marked rows are removed in a second pass after all of them were copied. The pass walks
        ' backwards so that deleting the current row does not shift the rows still to be visited.
        Rs4.MoveLast()
        Do While Rs4.BOF <> True
            If Trim(Rs4.Fields("OTR1").Value) = "*" Then
                Rs4.Delete(AffectEnum.adAffectCurrent)
            End If
            Rs4.MovePrevious()
        Loop
        ' Renumbers the surviving rows 1, 2, 3 in ITMREC order to close gaps left by deletion;
        ' survivors numbered 1, 3 and 6 become 1, 2 and 3.
        If Rs4.RecordCount > 0 Then
            Rs4.Requery()
            ' The index is set again after Requery so the walk follows ITMREC order.
            Rs4.Index = "ITMREC"
            Rs4.MoveFirst()
            REC = 1
            Do While Rs4.EOF <> True
                Rs4.Fields("ITMREC").Value = REC
                Rs4.Update()
                REC = REC + 1
                Rs4.MoveNext()
            Loop
        End If
        ' Both files are closed and flagged "N" before OpenLPkgFile reopens connections of its
        ' own.
        Rs4.Close()
        Conn4.Close()
        RsOp4 = "N"
        Rs6.Close()
        Conn6.Close()
        RsOp6 = "N"
        OpenLPkgFile()
    End Sub
    Sub OpenLPkgFile()
        ControlHide2()
        AdoPkInPi()
        ' Creates the PKINPI folder under SHIPPING on first use so the Jet file below can be
        ' opened there.
        If Trim(Dir(DistDir & "SHIPPING\PKINPI", FileAttribute.Directory)) = "" Then
            MkDir(DistDir & "SHIPPING\PKINPI")
        End If
        TblName = "TABLE1"
        ' One list file per order, named PK followed by the order number, keyed by PKGNO.
        Mdb10 = DistDir & "SHIPPING\PKINPI\PK" & PINO & ".MDB;"
        Conn10 = New ADODB.Connection
        Rs10 = New ADODB.Recordset
        Conn10.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb10 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs10.CursorLocation = CursorLocationEnum.adUseServer
        SqlString10 = "TABLE1"
        Rs10.Index = "PKGNO"
        Rs10.Open(SqlString10, Conn10, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        RsOp10 = "Y"
        ' From here Rs1 is read as the order's rows. If it holds none, the Else branch reports an
        ' empty order.
        CallLodrQtFile()
        If Rs1.RecordCount > 0 Then
            Rs1.MoveFirst()
            Do While Rs1.EOF <> True
                Text = " *********  統計訂單 " + PINO + " 有在那一張 PACKING 出貨  ************ "
                ' Each order row can name up to ten packing numbers in PK01 to PK10. Each
                ' non-blank one is added to Rs10 once.
                For Xi = 1 To 10
                    OTEXPN = "PK" & Format(Xi, "00")
                    If IsDBNull(Rs1.Fields(OTEXPN).Value) = False AndAlso Trim(Rs1.Fields(OTEXPN).Value) <> "" Then
                        ' Requery makes rows added earlier in this loop visible to Seek, and the
                        ' index is set again before seeking.
                        Rs10.Requery()
                        Rs10.Index = "PKGNO"
                        Rs10.Seek(Rs1.Fields(OTEXPN).Value)
                        ' EOF after Seek means no row with this PKGNO exists yet, so one is added.
                        If Rs10.EOF = True Then
                            Rs10.AddNew()
                            For Yi = 0 To Rs10.Fields.Count - 1
                                ' Type 202 is adVarWChar. Text columns get an empty string and
                                ' every other column gets 0, so the new row holds no Nulls.
                                If Rs10.Fields(Yi).Type = 202 Then
                                    Rs10.Fields(Yi).Value = ""
                                Else
                                    Rs10.Fields(Yi).Value = 0
                                End If
                            Next
                            Rs10.Fields("PKGNO").Value = Rs1.Fields(OTEXPN).Value
                            Rs10.Update()
                        End If
                    End If
                Next
                Rs1.MoveNext()
            Loop
            ' Also lists packing files on disk named by a number from 1 to 10 followed by the
            ' order number. For ix = 3 and PINO A100, the file checked is 3A100.MDB and the PKGNO
            ' stored is 3A100.
            If Rs10.RecordCount >= 0 Then
                For ix = 1 To 10
                    OTEXPN = Format(ix, "#0") + PINO
                    If Trim(Dir(OPKDIR & OTEXPN & ".MDB", FileAttribute.Normal)) <> "" Then
                        Rs10.Requery()
                        Rs10.Index = "PKGNO"
                        Rs10.Seek(OTEXPN)
                        If Rs10.EOF = True Then
                            Rs10.AddNew()
                            For JY = 0 To Rs10.Fields.Count - 1
                                If Rs10.Fields(JY).Type = 202 Then
                                    Rs10.Fields(JY).Value = ""
                                Else
                                    Rs10.Fields(JY).Value = 0
                                End If
                            Next
                            Rs10.Fields("PKGNO").Value = OTEXPN
                            Rs10.Update()
                        End If
                    End If
                Next
            End If
            ' Before the per-package pass below, clears the shipped totals and all ten packing
            ' number, quantity and date slots on every order row.
            Rs1.MoveFirst()
            Do While Rs1.EOF <> True
                Rs1.Fields("TSHQTY").Value = 0
                Rs1.Fields("PSHQTY").Value = 0
                Rs1.Fields("PK01").Value = ""
                Rs1.Fields("BQ01").Value = 0
                Rs1.Fields("DT01").Value = 0
                Rs1.Fields("PK02").Value = ""
                Rs1.Fields("BQ02").Value = 0
                Rs1.Fields("DT02").Value = 0
                Rs1.Fields("PK03").Value = ""
                Rs1.Fields("BQ03").Value = 0
                Rs1.Fields("DT03").Value = 0
                Rs1.Fields("PK04").Value = ""
                Rs1.Fields("BQ04").Value = 0
                Rs1.Fields("DT04").Value = 0
                Rs1.Fields("PK05").Value = ""
                Rs1.Fields("BQ05").Value = 0
                Rs1.Fields("DT05").Value = 0
                Rs1.Fields("PK06").Value = ""
                Rs1.Fields("BQ06").Value = 0
                Rs1.Fields("DT06").Value = 0
                Rs1.Fields("PK07").Value = ""
                Rs1.Fields("BQ07").Value = 0
                Rs1.Fields("DT07").Value = 0
                Rs1.Fields("PK08").Value = ""
                Rs1.Fields("BQ08").Value = 0
                Rs1.Fields("DT08").Value = 0
                Rs1.Fields("PK09").Value = ""
                Rs1.Fields("BQ09").Value = 0
                Rs1.Fields("DT09").Value = 0
                Rs1.Fields("PK10").Value = ""
                Rs1.Fields("BQ10").Value = 0
                Rs1.Fields("DT10").Value = 0
                Rs1.Update()
                Rs1.MoveNext()
            Loop
            ' Rs1 is closed and flagged "N" here, so the check just after skips it. The other
            ' pairs are closed only when their flags say they are open.
            Rs1.Close()
            Conn1.Close()
            RsOp1 = "N"
            If RsOp1 = "Y" Then
                Rs1.Close()
                Conn1.Close()
                RsOp1 = "N"
            End If
            If RsOp3 = "Y" Then
                Rs3.Close()
                Conn3.Close()
                RsOp3 = "N"
            End If
            If RsOp4 = "Y" Then
                Rs4.Close()
                Conn4.Close()
                RsOp4 = "N"
            End If
            If RsOp5 = "Y" Then
                Rs5.Close()
                Conn5.Close()
                RsOp5 = "N"
            End If
            If RsOp6 = "Y" Then
                Rs6.Close()
                Conn6.Close()
                RsOp6 = "N"
            End If
            If RsOp7 = "Y" Then
                Rs7.Close()
                Conn7.Close()
                RsOp7 = "N"
            End If
            ' Visits each listed package in PKGNO order. Every open pair is closed first because
            ' Rs1 is reused for each package's own file.
            If Rs10.RecordCount > 0 Then
                Rs10.Requery()
                Rs10.Index = "PKGNO"
                Rs10.MoveFirst()
                Do While Rs10.EOF <> True
                    ' PINO takes PKGNO without its first character, up to 14 characters, so 3A100
                    ' gives A100. It is replaced below by PIODNB when the package file has rows.
                    PINO = Trim(Mid(Rs10.Fields("PKGNO").Value, 2, 14))
                    PKNO = Trim(Rs10.Fields("PKGNO").Value)
                    ' The form caption shows which packing file is being processed.
                    Text = " *********  處理裝箱單 " + PKNO + " ************ "
                    HH = "N"
                    If RsOp1 = "Y" Then
                        Rs1.Close()
                        Conn1.Close()
                        RsOp1 = "N"
                    End If
                    If RsOp3 = "Y" Then
                        Rs3.Close()
                        Conn3.Close()
                        RsOp3 = "N"
                    End If
                    If RsOp4 = "Y" Then
                        Rs4.Close()
                        Conn4.Close()
                        RsOp4 = "N"
                    End If
                    If RsOp5 = "Y" Then
                        Rs5.Close()
                        Conn5.Close()
                        RsOp5 = "N"
                    End If
                    If RsOp6 = "Y" Then
                        Rs6.Close()
                        Conn6.Close()
                        RsOp6 = "N"
                    End If
                    If RsOp7 = "Y" Then
                        Rs7.Close()
                        Conn7.Close()
                        RsOp7 = "N"
                    End If
                    DbsName = OPKDIR & Trim(PKNO) & ".MDB"
                    ' A package whose file is missing is skipped. Only a file with at least one
                    ' row reaches PkInPiRcChk.
                    If Trim(Dir(DbsName, FileAttribute.Normal)) <> "" Then
                        TblName = "TABLE1"
                        AdoPkFile()
                        Mdb1 = OPKDIR & PKNO & ".MDB;"
                        SqlString1 = "TABLE1"
                        Conn1 = New ADODB.Connection
                        Rs1 = New ADODB.Recordset
                        Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
                        Rs1.CursorLocation = CursorLocationEnum.adUseServer
                        Rs1.Index = "ITMREC"
                        Rs1.Open(SqlString1, Conn1, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                        RsOp1 = "Y"
                        If Rs1.RecordCount > 0 Then
                            Rs1.MoveFirst()
                            ' The order number comes from the first row of the package file and is
                            ' set in both OPINO2 and PINO before PkInPiRcChk runs.
                            OPINO2 = Trim(Rs1.Fields("PIODNB").Value)
                            PINO = Trim(Rs1.Fields("PIODNB").Value)
                            PkInPiRcChk()
                        End If
                    End If
                    ' Every pair opened for this package, including any PkInPiRcChk left open, is
                    ' closed before the next PKGNO.
                    If RsOp1 = "Y" Then
                        Rs1.Close()
                        Conn1.Close()
                        RsOp1 = "N"
                    End If
                    If RsOp3 = "Y" Then
                        Rs3.Close()
                        Conn3.Close()
                        RsOp3 = "N"
                    End If
                    If RsOp4 = "Y" Then
                        Rs4.Close()
                        Conn4.Close()
                        RsOp4 = "N"
                    End If
                    If RsOp5 = "Y" Then
                        Rs5.Close()
                        Conn5.Close()
                        RsOp5 = "N"
                    End If
                    If RsOp6 = "Y" Then
                        Rs6.Close()
                        Conn6.Close()
                        RsOp6 = "N"
                    End If
                    If RsOp7 = "Y" Then
                        Rs7.Close()
                        Conn7.Close()
                        RsOp7 = "N"
                    End If
                    Rs10.MoveNext()
                Loop
            End If
            Rs10.Close()
            Conn10.Close()
            RsOp10 = "N"
            ' Reports that the asterisk-marked items went to target batch Myvalue, then closes
            ' this form and returns to EXPALL.
            MsgBox("標記[*]之項目已轉出至目標第" & Myvalue & "批!!")
            CloseRsConn()
            Me.Close()
            EXPALL.Show()
        Else
            ' Reached when Rs1 has no order rows. The list file has been opened but nothing has
            ' been added to it.
            MsgBox("此訂單沒有任何一筆資料 !!!!")
            CloseRsConn()
            Me.Close()
            EXPALL.Show()
        End If
    End Sub
End Class
