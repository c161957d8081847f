' Copies quotation record fields between two ADO recordsets, and opens the PI record or quotation
' record table as Rs2 for the current Para mode. CallPiQtRcdFile picks the database file and table
' from Para. On setups other than LOCAL and AZURE it first checks for a pending structure change
' through ExpTableStru, and it converts old records with PiRcOldToNew or QtRcOldToNew before the
' table is opened. DontDoNow is the shared gate: when the user declines the conversion, it stops
' the open and the empty-table check. After opening, RsOp2 marks Rs2 as open and Rs2None marks an
' empty table for other code.
Imports VB = Microsoft.VisualBasic
Imports adodb
Imports System.Data.SqlClient
Imports PELNEREX.ExpModule1
Partial Public Class ExpPiQtStm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies each named column of Rs15's current row into Rs18's current row, value for value.
    ''' Both recordsets must already be open and positioned. A column name missing from either one
    ''' raises an ADO error partway through, and the columns before it stay assigned.
    ''' </summary>
    Sub QTRCOldFieldsToNewFields()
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
        Rs18.Fields("INSUR").Value = Rs15.Fields("INSUR").Value

    End Sub
    Sub CallPiQtRcdFile()
        ' Any GoVer other than LOCAL or AZURE opens the MDB file through its own Jet connection,
        ' Conn2; LOCAL and AZURE instead use TempConn in the Else branch.
        If (GoVer <> "LOCAL" And GoVer <> "AZURE") Then 'Not local
            If Para = "ODAM" Or Para = "ODAD" Or Para = "PIR" Or Para = "PIPRC" Or Para = "PIPKGS" Then
                ExpTableStru.AdoPiRcFile()
                ' PiRcChange is read right after AdoPiRcFile. When it is not Y, DontDoNow keeps
                ' whatever value it already held.
                If PiRcChange = "Y" Then
                    ' ENT and PRO case types convert without asking. Any other case type first
                    ' asks the user, because the conversion needs other workstations to leave the
                    ' system and takes a long time.
                    If CaseType <> "ENT" And CaseType <> "PRO" Then
                        MsgResponse = MsgBox("系統要修改官票記錄的結構, 請其他工作站跳出系統 ! 需要比較長的時間, 是否現在做 !!", MsgBoxStyle.YesNo)
                        If MsgResponse = MsgBoxResult.No Then
                            ' Declining sets DontDoNow to Y, which skips the table setup below as
                            ' well as the connection and MoveFirst check further down.
                            DontDoNow = "Y"
                        Else
                            DontDoNow = "N"
                            PiRcOldToNew()
                        End If
                    Else
                        DontDoNow = "N"
                        PiRcOldToNew()
                    End If
                End If
                ' AdoPiRcFile runs again after any conversion, before the file name and table are
                ' set. Mdb2 ends with a semicolon so that it closes the Data Source entry once it
                ' is spliced into the connection string.
                If DontDoNow <> "Y" Then
                    ExpTableStru.AdoPiRcFile()
                    Mdb2 = OperDir & "PIRECORD.MDB;"
                    SqlString2 = "PIRECORD"
                End If
            End If

            ' Same flow as the PI block, for quotation records in QTRECORD.MDB, using QtRcChange
            ' and QtRcOldToNew.
            If Para = "QTAM" Or Para = "QTAD" Or Para = "QTR" Or Para = "QTPRC" Then
                ExpTableStru.AdoQtrcFile()
                If QtRcChange = "Y" Then
                    If CaseType <> "ENT" And CaseType <> "PRO" Then
                        MsgResponse = MsgBox("系統要修改報價記錄的結構, 請其他工作站跳出系統 ! 需要比較長的時間, 是否現在做 !!", MsgBoxStyle.YesNo)
                        If MsgResponse = MsgBoxResult.No Then
                            DontDoNow = "Y"
                        Else
                            DontDoNow = "N"
                            QtRcOldToNew()
                        End If
                    Else
                        DontDoNow = "N"
                        QtRcOldToNew()
                    End If
                End If
                If DontDoNow <> "Y" Then
                    ExpTableStru.AdoQtrcFile()
                    Mdb2 = OperDir & "QTRECORD.MDB;"
                    SqlString2 = "QTRECORD"
                End If
            End If


            If Para = "ODPRNT" Or Para = "ODEXCEL" Then
            End If

            If DontDoNow <> "Y" Then
                Conn2 = New Connection
                ' With Mdb2 = OperDir & "QTRECORD.MDB;", the string reads Data
                ' Source=...QTRECORD.MDB; Jet OLEDB:Database Password=... and so yields two
                ' separate keys.
                Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 & " Jet OLEDB:Database Password=" & PSWD & ";")
                Rs2 = New Recordset
                Rs2.CursorLocation = CursorLocationEnum.adUseServer
                ' Index is set before Open because option 512 (adCmdTableDirect) opens the table
                ' directly, which is what allows an Index to be used. Both the PI and quotation
                ' tables are opened on an index named PINUMBER.
                Rs2.Index = "PINUMBER"
                Rs2.Open(SqlString2, Conn2, CursorTypeEnum.adOpenKeyset, adodb.LockTypeEnum.adLockOptimistic, 512)
                ' RsOp2 flags for other code that Rs2 is open.
                RsOp2 = "Y"
            End If
        Else

            If Para = "ODAM" Or Para = "ODAD" Or Para = "PIR" Or Para = "PIPRC" Or Para = "PIPKGS" Then
                TempMdb = OperDir & "PIRECORD.MDB"
                ' TempsqlStr keeps its earlier value when Para matches neither group.
                TempsqlStr = "PIRECORD"
                ' Dir returns an empty string when the file is absent, so AdoPiRcFile is called
                ' only when PIRECORD.MDB does not yet exist. No structure-change check is made on
                ' this branch.
                If Trim(Dir(TempMdb, FileAttribute.Normal)) = "" Then
                    ExpTableStru.AdoPiRcFile()
                End If
            End If

            If Para = "QTAM" Or Para = "QTAD" Or Para = "QTR" Or Para = "QTPRC" Then
                TempMdb = OperDir & "QTRECORD.MDB"
                TempsqlStr = "QTRECORD"
                If Trim(Dir(TempMdb, FileAttribute.Normal)) = "" Then
                    ExpTableStru.AdoQtrcFile()
                End If
            End If


            If Para = "ODPRNT" Or Para = "ODEXCEL" Then
            End If

            Me.Text = "系統開擋案 1"
            CheckDbConnecting()
            Rs2 = New Recordset
            Rs2.CursorLocation = CursorLocationEnum.adUseServer
            Rs2.Index = "PINUMBER"

            ' The table is opened over TempConn rather than Conn2, after CheckDbConnecting.
            ' DontDoNow is not consulted before this Open, only for the check below.
            Rs2.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, adodb.LockTypeEnum.adLockOptimistic, 512)
            RsOp2 = "Y"
        End If

        If DontDoNow <> "Y" Then
            ' MoveFirst on an empty recordset raises error 3021, which ADO uses for no current
            ' record, and the handler jumps to L0. A successful MoveFirst also falls through to
            ' L0, with Err.Number 0.
            On Error GoTo L0
            Rs2.MoveFirst()

L0:
            ' Rs2None is therefore Y only for error 3021. It is cleared to an empty string after a
            ' successful MoveFirst and after any other error number.
            If Err.Number = 3021 Then
                ExpModule1.Rs2None = "Y"
            Else
                ExpModule1.Rs2None = ""
            End If
        End If
    End Sub
End Class
