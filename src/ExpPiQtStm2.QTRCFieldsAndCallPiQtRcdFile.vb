' Opens the record table for the current work type and copies one record's fields from an
' old-layout table into a new one. CallPiQtRcdFile reads Para to choose PIRECORD (ODAM, ODAD, PIR,
' PIPRC, PIPKGS) or QTRECORD (QTAM, QTAD, QTR, QTPRC), and leaves the open table in Rs2 with RsOp2
' set to "Y". In the non-LOCAL, non-AZURE branch, a pending structure change can first be applied
' by PiRcOldToNew or QtRcOldToNew, or postponed through DontDoNow. Rs2None ends up "Y" when the
' opened table has no current record.
Imports ADODB

Partial Public Class ExpPiQtStm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies each listed column from the current Rs15 record into the current Rs18 record. It
    ''' neither calls AddNew nor Update, so the caller must position or add the Rs18 row first and
    ''' save it afterwards. Every name must exist in both recordsets, or ADO raises an error at that
    ''' line and the remaining columns are not copied.
    ''' </summary>
    Public Sub QTRCOldFieldsToNewFields()
        Rs18.Fields("PINUMBER").Value = Rs15.Fields("PINUMBER").Value
        Rs18.Fields("ODRNBR").Value = Rs15.Fields("ODRNBR").Value
        Rs18.Fields("CSODR").Value = Rs15.Fields("CSODR").Value
        Rs18.Fields("DATE").Value = Rs15.Fields("DATE").Value
        Rs18.Fields("CUSTOMER").Value = Rs15.Fields("CUSTOMER").Value
        Rs18.Fields("LCCSTM").Value = Rs15.Fields("LCCSTM").Value
        Rs18.Fields("TLE").Value = Rs15.Fields("TLE").Value
        Rs18.Fields("ADDRESS").Value = Rs15.Fields("ADDRESS").Value
        Rs18.Fields("LCADA").Value = Rs15.Fields("LCADA").Value
        Rs18.Fields("CITY").Value = Rs15.Fields("CITY").Value
        Rs18.Fields("LCADB").Value = Rs15.Fields("LCADB").Value
        Rs18.Fields("COUNTRY").Value = Rs15.Fields("COUNTRY").Value
        Rs18.Fields("TERMS").Value = Rs15.Fields("TERMS").Value
        Rs18.Fields("PTERM").Value = Rs15.Fields("PTERM").Value
        Rs18.Fields("HEAD").Value = Rs15.Fields("HEAD").Value
        Rs18.Fields("RATE").Value = Rs15.Fields("RATE").Value
        Rs18.Fields("QRAT").Value = Rs15.Fields("QRAT").Value
        Rs18.Fields("QPFT").Value = Rs15.Fields("QPFT").Value
        Rs18.Fields("QDLR").Value = Rs15.Fields("QDLR").Value
        Rs18.Fields("QCAC").Value = Rs15.Fields("QCAC").Value
        Rs18.Fields("FREIGHT").Value = Rs15.Fields("FREIGHT").Value
        Rs18.Fields("AM").Value = Rs15.Fields("AM").Value
        Rs18.Fields("MRP").Value = Rs15.Fields("MRP").Value
        Rs18.Fields("TYPE").Value = Rs15.Fields("TYPE").Value
        Rs18.Fields("MAKER").Value = Rs15.Fields("MAKER").Value
        Rs18.Fields("KEYIN").Value = Rs15.Fields("KEYIN").Value
        Rs18.Fields("PUMRK").Value = Rs15.Fields("PUMRK").Value
        Rs18.Fields("SHMK").Value = Rs15.Fields("SHMK").Value
        Rs18.Fields("INSTK").Value = Rs15.Fields("INSTK").Value
        Rs18.Fields("OTMKA").Value = Rs15.Fields("OTMKA").Value
        Rs18.Fields("OTMKB").Value = Rs15.Fields("OTMKB").Value
        Rs18.Fields("TODRNBR").Value = Rs15.Fields("TODRNBR").Value
        Rs18.Fields("ODRDTE").Value = Rs15.Fields("ODRDTE").Value
        Rs18.Fields("DELDTE").Value = Rs15.Fields("DELDTE").Value
        Rs18.Fields("NODRDTE").Value = Rs15.Fields("NODRDTE").Value
        Rs18.Fields("NDELDTE").Value = Rs15.Fields("NDELDTE").Value
        Rs18.Fields("TERM1").Value = Rs15.Fields("TERM1").Value
        Rs18.Fields("TERM2").Value = Rs15.Fields("TERM2").Value
        Rs18.Fields("TERM3").Value = Rs15.Fields("TERM3").Value
        Rs18.Fields("TERM4").Value = Rs15.Fields("TERM4").Value
        Rs18.Fields("TERM5").Value = Rs15.Fields("TERM5").Value
        Rs18.Fields("TERM6").Value = Rs15.Fields("TERM6").Value
        Rs18.Fields("TERM7").Value = Rs15.Fields("TERM7").Value
        Rs18.Fields("TERM8").Value = Rs15.Fields("TERM8").Value
        Rs18.Fields("TERM9").Value = Rs15.Fields("TERM9").Value
        Rs18.Fields("TERM10").Value = Rs15.Fields("TERM10").Value
        Rs18.Fields("SHMK1").Value = Rs15.Fields("SHMK1").Value
        Rs18.Fields("SHMK2").Value = Rs15.Fields("SHMK2").Value
        Rs18.Fields("SHMK3").Value = Rs15.Fields("SHMK3").Value
        Rs18.Fields("SHMK4").Value = Rs15.Fields("SHMK4").Value
        Rs18.Fields("SHMK5").Value = Rs15.Fields("SHMK5").Value
        Rs18.Fields("SHMK6").Value = Rs15.Fields("SHMK6").Value
        Rs18.Fields("SHMK7").Value = Rs15.Fields("SHMK7").Value
        Rs18.Fields("SHMK8").Value = Rs15.Fields("SHMK8").Value
        Rs18.Fields("SHMK9").Value = Rs15.Fields("SHMK9").Value
        Rs18.Fields("SHMK10").Value = Rs15.Fields("SHMK10").Value
        Rs18.Fields("SDMK1").Value = Rs15.Fields("SDMK1").Value
        Rs18.Fields("SDMK2").Value = Rs15.Fields("SDMK2").Value
        Rs18.Fields("SDMK3").Value = Rs15.Fields("SDMK3").Value
        Rs18.Fields("SDMK4").Value = Rs15.Fields("SDMK4").Value
        Rs18.Fields("SDMK5").Value = Rs15.Fields("SDMK5").Value
        Rs18.Fields("SDMK6").Value = Rs15.Fields("SDMK6").Value
        Rs18.Fields("SDMK7").Value = Rs15.Fields("SDMK7").Value
        Rs18.Fields("SDMK8").Value = Rs15.Fields("SDMK8").Value
        Rs18.Fields("SDMK9").Value = Rs15.Fields("SDMK9").Value
        Rs18.Fields("SDMK10").Value = Rs15.Fields("SDMK10").Value
        ' INSUR is the last column copied; a column added to the new layout needs its own line
        ' here, or it keeps whatever Rs18 already holds.
        Rs18.Fields("INSUR").Value = Rs15.Fields("INSUR").Value

    End Sub

    Public Sub CallPiQtRcdFile()
        ' GoVer other than LOCAL and AZURE opens a Jet .MDB directly with its own connection;
        ' LOCAL and AZURE open on TempConn instead.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            If Para = "ODAM" Or Para = "ODAD" Or Para = "PIR" Or Para = "PIPRC" Or _
            Para = "PIPKGS" Then
                ' This call comes before the PiRcChange test, and AdoPiRcFile is called again
                ' after any conversion, just before the table is opened.
                Call AdoPiRcFile()
                If PiRcChange = "Y" Then
                    ' CaseType ENT or PRO skips the question and converts at once.
                    If CaseType <> "ENT" And CaseType <> "PRO" Then
                        ' Style 4 gives Yes and No buttons; answering No sets DontDoNow to "Y",
                        ' which suppresses the open below and the MoveFirst check at the end.
                        MsgResponse = MsgBox("系統要修改官票記錄的結構, 請其他工作站跳出系統 ! 需要比較長的時間, 是否現在做 !!", 4)
                        If MsgResponse = vbNo Then
                            DontDoNow = "Y"
                        Else
                            DontDoNow = "N"
                            Call PiRcOldToNew()
                        End If
                    Else
                        DontDoNow = "N"
                        Call PiRcOldToNew()
                    End If
                End If

                ' DontDoNow is not reset at the start, so when no change is pending, the value
                ' from an earlier call decides whether the file is opened.
                If DontDoNow <> "Y" Then
                    Call AdoPiRcFile()
                    ' Mdb2 keeps a trailing semicolon, so the connection string reads "Data
                    ' Source=<OperDir>PIRECORD.MDB; Jet OLEDB:Database Password=...;".
                    Mdb2 = OperDir & "PIRECORD.MDB;"
                    SqlString2 = "PIRECORD"
                End If
            End If

            ' Same sequence as the PI block, but for QTRECORD, with QtRcChange and QtRcOldToNew.
            If Para = "QTAM" Or Para = "QTAD" Or Para = "QTR" Or Para = "QTPRC" Then
                Call AdoQtrcFile()
                If QtRcChange = "Y" Then
                    If CaseType <> "ENT" And CaseType <> "PRO" Then
                        MsgResponse = MsgBox("系統要修改報價記錄的結構, 請其他工作站跳出系統 ! 需要比較長的時間, 是否現在做 !!", 4)
                        If MsgResponse = vbNo Then
                            DontDoNow = "Y"
                        Else
                            DontDoNow = "N"
                            Call QtRcOldToNew()
                        End If
                    Else
                        DontDoNow = "N"
                        Call QtRcOldToNew()
                    End If
                End If

                If DontDoNow <> "Y" Then
                    Call AdoQtrcFile()
                    Mdb2 = OperDir & "QTRECORD.MDB;"
                    SqlString2 = "QTRECORD"
                End If
            End If

            If Para = "ODPRNT" Or Para = "ODEXCEL" Then
            End If

            ' If Para is in neither group, Mdb2 and SqlString2 still hold values from an earlier
            ' call, and that table is opened.
            If DontDoNow <> "Y" Then
                Conn2 = New ADODB.Connection
                Conn2.Open("Provider=microsoft.jet.oledb.4.0; " & _
                "Data Source=" & Mdb2 & " " & _
                "Jet OLEDB:Database Password=" & PSWD & ";")

                Rs2 = New ADODB.Recordset
                Rs2.CursorLocation = CursorLocationEnum.adUseServer
                ' Setting Index needs a server-side cursor and a table opened with
                ' adCmdTableDirect, which is why both are set here; PIRECORD and QTRECORD are both
                ' opened on PINUMBER.
                Rs2.Index = "PINUMBER"
                Rs2.Open(SqlString2, Conn2, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                RsOp2 = "Y"
            End If
        Else
            ' This branch sets no DontDoNow and runs no structure conversion; Rs2 is opened
            ' whatever the outcome.
            If Para = "ODAM" Or Para = "ODAD" Or Para = "PIR" Or Para = "PIPRC" Or _
            Para = "PIPKGS" Then
                TempMdb = OperDir & "PIRECORD.MDB"
                TempsqlStr = "PIRECORD"
                ' Dir returns an empty string when the file is absent, so AdoPiRcFile runs only
                ' when PIRECORD.MDB does not yet exist.
                If Trim(Dir(TempMdb)) = "" Then
                    Call AdoPiRcFile() '系統自動新開檔案
                End If
            End If
            If Para = "QTAM" Or Para = "QTAD" Or Para = "QTR" Or _
            Para = "QTPRC" Then
                TempMdb = OperDir & "QTRECORD.MDB"
                TempsqlStr = "QTRECORD"
                If Trim(Dir(TempMdb)) = "" Then
                    Call AdoQtrcFile() '系統自動新開檔案
                End If
            End If

            If Para = "ODPRNT" Or Para = "ODEXCEL" Then
            End If

            ' Text is set before CheckDbConnecting runs.
            Text = "系統開擋案 1"
            CheckDbConnecting()
            Rs2 = New ADODB.Recordset
            Rs2.CursorLocation = CursorLocationEnum.adUseServer
            Rs2.Index = "PINUMBER"
            ' TempConn is not assigned in this method, so it must be open when this line runs;
            ' TempsqlStr comes from the Para blocks above or from an earlier call.
            Rs2.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOp2 = "Y"
        End If

        If DontDoNow <> "Y" Then
            ' After the jump, or when MoveFirst succeeds, execution reaches L0 either way;
            ' Err.Number is 0 on success, so Rs2None is cleared.
            On Error GoTo L0
            Rs2.MoveFirst()
L0:
            ' ADO raises error 3021 when there is no current record, as with an empty table.
            If Err.Number = 3021 Then
                Rs2None = "Y"
            Else
                Rs2None = ""
            End If

        Else

        End If
    End Sub

End Class
