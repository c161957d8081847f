' Checks how much of an export order is still unshipped and, when the order's shipping slots hold
' negative quantities, rebuilds those slots from the packing files before checking again. Rs1
' holds the order lines, which CallLodrQtFile loads. Rs10 is a per-order Jet table of packing
' numbers kept under DistDir. In the rebuild path the method collects every packing number the
' order refers to and clears the order's slots. It then opens each packing file in turn and hands
' it to PkInPiRcChk, restores PINO from ODCHKPINO and reloads the order. Both paths end by
' totalling the unshipped remainder and showing it with LodrShipQtyShowOLD for CaseType NTU or
' LodrShipQtyShow otherwise.
Imports ADODB
Imports System.IO
Imports System.Windows.Forms
Imports System.Security.Cryptography
Imports ADOX
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports Microsoft.VisualBasic.Strings
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Partial Public Class ExpBackOdr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works on form-level state (PINO, DistDir, OPKDIR, PSWD, Para, CaseType, ReOrder), so these
    ''' must be set before the call; the RsOpN flags record which recordsets are open and are
    ''' checked before each close.
    ''' </summary>
    Sub OpenLPkgFile()
        ControlHide2()
        ' Dir with the Directory attribute returns an empty string when the folder is absent, so
        ' the folder is created only once and the per-order database can then be opened inside it.
        If Trim(Dir(DistDir & "SHIPPING\PKINPI", FileAttribute.Directory)) = "" Then
            MkDir(DistDir & "SHIPPING\PKINPI")
        End If
        AdoPkInPi()
        TblName = "TABLE1"
        ' The trailing semicolon ends the Data Source attribute so the password attribute can be
        ' appended directly in the Open call; for PINO "A123" the file is PKA123.MDB in
        ' SHIPPING\PKINPI.
        Mdb10 = DistDir & "SHIPPING\PKINPI\" & "PK" & PINO & ".MDB;"
        Conn10 = New Connection
        Rs10 = New ADODB.Recordset
        Conn10.Open("Provider=microsoft.jet.oledb.4.0; " & "Data Source=" & Mdb10 & _
        "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs10.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        SqlString10 = "TABLE1"
        ' ADO Seek needs an index chosen, a server-side cursor and a table opened with
        ' adCmdTableDirect, which is why Rs10 is opened this way rather than by a SELECT.
        Rs10.Index = "PKGNO"
        Rs10.Open(SqlString10, Conn10, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        ' Marks Rs10 as open; it is cleared only after Rs10 and Conn10 are closed at the end of
        ' the rebuild path.
        RsOp10 = "Y"
        ' Rs1 is read straight after this call, so the call is expected to leave the order lines
        ' open in Rs1.
        CallLodrQtFile()
        If Para = "ODCHK" Then
            ' An order with no lines goes to the final Else, which warns, closes everything and
            ' leaves the form.
            If Rs1.RecordCount > 0 Then
                TAMT = 0
                TCOST = 0
                TMEA = 0
                Rs1.MoveFirst()
                ' Any negative BQnn slot on any line selects the rebuild path, and the scan stops
                ' at the first one found. ReOrder is only ever set to Y here, so the N test below
                ' relies on the value ReOrder already held.
                Do While Rs1.EOF = False
                    If (Rs1.Fields("BQ01").Value < 0) Or (Rs1.Fields("BQ02").Value < 0) Or (Rs1.Fields("BQ03").Value < 0) Or (Rs1.Fields("BQ04").Value < 0) Or (Rs1.Fields("BQ05").Value < 0) Or (Rs1.Fields("BQ06").Value < 0) Or (Rs1.Fields("BQ07").Value < 0) Or (Rs1.Fields("BQ08").Value < 0) Or (Rs1.Fields("BQ09").Value < 0) Or (Rs1.Fields("BQ10").Value < 0) Or _
(Rs1.Fields("BQ11").Value < 0) Or (Rs1.Fields("BQ12").Value < 0) Or (Rs1.Fields("BQ13").Value < 0) Or (Rs1.Fields("BQ14").Value < 0) Or (Rs1.Fields("BQ15").Value < 0) Then
                        ReOrder = "Y"
                        Exit Do
                    End If
                    Rs1.MoveNext()
                Loop
                If ReOrder = "N" Then
                    AllShip = "Y"
                    TAMT = 0
                    TCOST = 0
                    TMEA = 0
                    Rs1.MoveFirst()
                    Do While Rs1.EOF = False
                        ' Only lines with a remainder add to the totals. Example: QTY 100, TSHQTY
                        ' 60, QUP 2.5, CST 2, MEA 0.1 add 100 to TAMT, 80 to TCOST and 4 to TMEA.
                        If Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value <> 0 Then
                            AllShip = "N"
                            TAMT = TAMT + (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value) * Rs1.Fields("QUP").Value
                            TCOST = TCOST + (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value) * Rs1.Fields("CST").Value
                            TMEA = TMEA + (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value) * Rs1.Fields("MEA").Value
                        End If
                        Rs1.MoveNext()
                    Loop
                    ' Both outcomes open the same quantity view with column 9 selected; the fully
                    ' shipped case only adds a reminder message first.
                    If AllShip = "N" Then
                        BeginShow = "Y"
                        ShowColum = 9
                        If CaseType = "NTU" Then
                            TxtR1Show = "ODCHKNTU"
                            LodrShipQtyShowOLD()
                        Else
                            TxtR1Show = "ODCHK"
                            LodrShipQtyShow()
                        End If

                    Else
                        MsgBox("這張訂單之貨已經全部出完了,  提醒你一下 !!")
                        BeginShow = "Y"
                        ShowColum = 9
                        If CaseType = "NTU" Then
                            TxtR1Show = "ODCHKNTU"
                            LodrShipQtyShowOLD()
                        Else
                            TxtR1Show = "ODCHK"
                            LodrShipQtyShow()
                        End If

                    End If

                Else
                    ' Rebuild path: gather packing numbers into Rs10, wipe the order's shipping
                    ' slots, replay each packing file, then reload the order.
                    Dim NN As Integer
                    Dim J As Integer
                    Rs1.MoveFirst()
                    Do While Rs1.EOF = False
                        '統計訂單 有在那一張 PACKING 出貨
                        Text = " *********  統計訂單 " + PINO + " 有在那一張 PACKING 出貨  ************ "
                        For NN = 1 To 15
                            OTEXPN = "PK" & Format(NN, "00")
                            ' Null or blank PKnn slots are skipped, so only real packing numbers
                            ' reach Rs10.
                            If IsDBNull(Rs1.Fields(OTEXPN).Value) = False AndAlso Trim(Rs1.Fields(OTEXPN).Value) <> "" Then
                                ' Rs10 is requeried and the index is set again before every Seek;
                                ' a Seek that finds nothing leaves EOF, which is how a new packing
                                ' number is detected, so each number is added once.
                                Rs10.Requery()
                                Rs10.Index = "PKGNO"
                                Rs10.Seek(Rs1.Fields(OTEXPN), SeekEnum.adSeekFirstEQ)
                                If Rs10.EOF Then
                                    Rs10.AddNew()
                                    For J = 0 To Rs10.Fields.Count - 1
                                        ' 202 is ADO's adVarWChar: text columns start as empty
                                        ' strings and every other column as 0, leaving no nulls in
                                        ' the new row before PKGNO is filled in.
                                        If Rs10.Fields(J).Type = 202 Then
                                            Rs10.Fields(J).Value = ""
                                        Else
                                            Rs10.Fields(J).Value = 0
                                        End If
                                    Next
                                    Rs10.Fields("PKGNO").Value = Rs1.Fields(OTEXPN)
                                    Rs10.Update()
                                End If
                            End If
                        Next
                        Rs1.MoveNext()
                    Loop
                    ' When the order lines name no packing number, candidate names are built from
                    ' a sequence number followed by PINO. For example, NN 3 with PINO "A123" gives
                    ' "3A123" and NN 12 gives "12A123".
                    If Rs10.RecordCount = 0 Then
                        '找到可能是整張訂單都還沒裝櫃的
                        For NN = 1 To 15
                            OTEXPN = Format(NN, "#0") & PINO
                            ' A candidate is recorded only if its packing database exists in
                            ' OPKDIR.
                            If Trim(Dir(OPKDIR & OTEXPN & ".MDB", FileAttribute.Normal)) <> "" Then
                                Rs10.Requery()
                                Rs10.Index = "PKGNO"
                                Rs10.Seek(OTEXPN, SeekEnum.adSeekFirstEQ)
                                If Rs10.EOF Then
                                    Rs10.AddNew()
                                    For J = 0 To Rs10.Fields.Count - 1
                                        If Rs10.Fields(J).Type = 202 Then
                                            Rs10.Fields(J).Value = ""
                                        Else
                                            Rs10.Fields(J).Value = 0
                                        End If
                                    Next
                                    Rs10.Fields("PKGNO").Value = OTEXPN
                                    Rs10.Update()
                                End If
                            End If
                        Next
                    End If
                    ' Every line loses its shipped totals and all 15 packing/quantity/date slots
                    ' so the replay below can refill them from the packing files; Update writes
                    ' each row before the cursor moves.
                    Rs1.MoveFirst()
                    Do While Rs1.EOF = False
                        Rs1.Fields("TSHQTY").Value = 0
                        Rs1.Fields("PSHQTY").Value = 0
                        Rs1.Fields("PK01").Value = "" : Rs1.Fields("BQ01").Value = 0 : Rs1.Fields("DT01").Value = 0
                        Rs1.Fields("PK02").Value = "" : Rs1.Fields("BQ02").Value = 0 : Rs1.Fields("DT02").Value = 0
                        Rs1.Fields("PK03").Value = "" : Rs1.Fields("BQ03").Value = 0 : Rs1.Fields("DT03").Value = 0
                        Rs1.Fields("PK04").Value = "" : Rs1.Fields("BQ04").Value = 0 : Rs1.Fields("DT04").Value = 0
                        Rs1.Fields("PK05").Value = "" : Rs1.Fields("BQ05").Value = 0 : Rs1.Fields("DT05").Value = 0
                        Rs1.Fields("PK06").Value = "" : Rs1.Fields("BQ06").Value = 0 : Rs1.Fields("DT06").Value = 0
                        Rs1.Fields("PK07").Value = "" : Rs1.Fields("BQ07").Value = 0 : Rs1.Fields("DT07").Value = 0
                        Rs1.Fields("PK08").Value = "" : Rs1.Fields("BQ08").Value = 0 : Rs1.Fields("DT08").Value = 0
                        Rs1.Fields("PK09").Value = "" : Rs1.Fields("BQ09").Value = 0 : Rs1.Fields("DT09").Value = 0
                        Rs1.Fields("PK10").Value = "" : Rs1.Fields("BQ10").Value = 0 : Rs1.Fields("DT10").Value = 0
                        Rs1.Fields("PK11").Value = "" : Rs1.Fields("BQ11").Value = 0 : Rs1.Fields("DT11").Value = 0
                        Rs1.Fields("PK12").Value = "" : Rs1.Fields("BQ12").Value = 0 : Rs1.Fields("DT12").Value = 0
                        Rs1.Fields("PK13").Value = "" : Rs1.Fields("BQ13").Value = 0 : Rs1.Fields("DT13").Value = 0
                        Rs1.Fields("PK14").Value = "" : Rs1.Fields("BQ14").Value = 0 : Rs1.Fields("DT14").Value = 0
                        Rs1.Fields("PK15").Value = "" : Rs1.Fields("BQ15").Value = 0 : Rs1.Fields("DT15").Value = 0
                        Rs1.Update()
                        Rs1.MoveNext()
                    Loop
                    ' Rs1 is closed here because it is reopened on each packing file below; Conn1
                    ' is kept open when GoVer is LOCAL or AZURE.
                    Rs1.Close()
                    If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn1.Close()
                    RsOp1 = "N"
                    If RsOp1 = "Y" Then
                        Rs1.Close()
                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn1.Close()
                        RsOp1 = "N"
                    End If
                    If RsOp3 = "Y" Then
                        Rs3.Close()
                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn3.Close()
                        RsOp3 = "N"
                    End If
                    ' Unlike the other recordsets, Conn4 is closed whatever GoVer is.
                    If RsOp4 = "Y" Then
                        Rs4.Close()
                        Conn4.Close()
                        RsOp4 = "N"
                    End If
                    If RsOp5 = "Y" Then
                        Rs5.Close()
                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn5.Close()
                        RsOp5 = "N"
                    End If
                    If RsOp6 = "Y" Then
                        Rs6.Close()
                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn6.Close()
                        RsOp6 = "N"
                    End If
                    If RsOp7 = "Y" Then
                        Rs7.Close()
                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn7.Close()
                        RsOp7 = "N"
                    End If
                    ' Replays each collected packing number in PKGNO index order.
                    If Rs10.RecordCount > 0 Then
                        Rs10.Requery()
                        Rs10.Index = "PKGNO"
                        Rs10.MoveFirst()
                        Do While Rs10.EOF = False
                            ' A prefix of 10 to 15 is read as a two-digit sequence number and
                            ' anything else as one digit, matching the names built above. For
                            ' example, "12A123" gives PINO "A123" and "3A123" also gives "A123".
                            If Trim(Mid(Rs10.Fields("PKGNO").Value, 1, 2)) = "10" Or Trim(Mid(Rs10.Fields("PKGNO").Value, 1, 2)) = "11" Or _
                            Trim(Mid(Rs10.Fields("PKGNO").Value, 1, 2)) = "12" Or Trim(Mid(Rs10.Fields("PKGNO").Value, 1, 2)) = "13" Or _
                            Trim(Mid(Rs10.Fields("PKGNO").Value, 1, 2)) = "14" Or Trim(Mid(Rs10.Fields("PKGNO").Value, 1, 2)) = "15" Then
                                PINO = Trim(Mid(Rs10.Fields("PKGNO").Value, 3, 14))
                            Else
                                PINO = Trim(Mid(Rs10.Fields("PKGNO").Value, 2, 14))
                            End If
                            ' PKNO keeps the full packing number, which is also the packing file's
                            ' name.
                            PKNO = Trim(Rs10.Fields("PKGNO").Value)
                            Text = " *********  處理裝箱單 " + PKNO + " ************ "
                            HH = "N"
                            ' Any recordsets left open from the previous packing file are closed
                            ' before Rs1 is reopened. These closes shut the connection for every
                            ' GoVer value.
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
                            ' Packing numbers with no database file in OPKDIR are skipped, but the
                            ' loop still moves on to the next Rs10 row.
                            If Trim(Dir(DbsName, FileAttribute.Normal)) <> "" Then
                                TblName = "TABLE1"
                                DD = ""
                                CC = ""
                                AdoPkFile()
                                Mdb1 = OPKDIR & PKNO & ".MDB;"
                                SqlString1 = "TABLE1"
                                Conn1 = New Connection
                                Rs1 = New ADODB.Recordset
                                Conn1.Open("Provider=microsoft.jet.oledb.4.0; " & "Data Source=" & Mdb1 & _
                                "Jet OLEDB:Database Password=" & PSWD & ";")
                                Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                                ' The packing file's TABLE1 is opened on its ITMREC index in the
                                ' same table-direct mode as Rs10.
                                Rs1.Index = "ITMREC"
                                Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                                RsOp1 = "Y"
                                If Rs1.RecordCount > 0 Then
                                    Rs1.MoveFirst()
                                    ' PINO is replaced by the order number stored in the packing
                                    ' file's first record rather than the one parsed from PKGNO,
                                    ' and PkInPiRcChk then runs with Rs1 open on that packing
                                    ' file.
                                    OPINO2 = Trim(Rs1.Fields("PIODNB").Value)
                                    PINO = Trim(Rs1.Fields("PIODNB").Value)
                                    PkInPiRcChk()
                                End If

                            End If
                            ' Everything opened for this packing file is closed before the next
                            ' one; connections stay open for LOCAL and AZURE.
                            If RsOp1 = "Y" Then
                                Rs1.Close()
                                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn1.Close()
                                RsOp1 = "N"
                            End If
                            If RsOp3 = "Y" Then
                                Rs3.Close()
                                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn3.Close()
                                RsOp3 = "N"
                            End If
                            If RsOp4 = "Y" Then
                            End If
                            If RsOp5 = "Y" Then
                                Rs5.Close()
                                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn5.Close()
                                RsOp5 = "N"
                            End If
                            If RsOp6 = "Y" Then
                                Rs6.Close()
                                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn6.Close()
                                RsOp6 = "N"
                            End If
                            If RsOp7 = "Y" Then
                                Rs7.Close()
                                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn7.Close()
                                RsOp7 = "N"
                            End If
                            Rs10.MoveNext()
                        Loop
                    End If
                    ' Rs10 is no longer needed once every packing file has been replayed, so it is
                    ' closed and its flag cleared.
                    Rs10.Close()
                    Conn10.Close()
                    RsOp10 = "N"
                    '開始找續的貨是否有在那一 PACKING 中
                    PINO = ODCHKPINO
                    Text = " *********  系統開啟檔案  ************ " + PINO
                    CallLodrQtFile()
                    ' The totals are recomputed the same way as in the non-rebuild path, now from
                    ' the refreshed TSHQTY values.
                    AllShip = "Y"
                    TAMT = 0
                    TCOST = 0
                    TMEA = 0
                    Rs1.MoveFirst()
                    Do While Rs1.EOF = False
                        If Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value <> 0 Then
                            AllShip = "N"
                            TAMT = TAMT + (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value) * Rs1.Fields("QUP").Value
                            TCOST = TCOST + (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value) * Rs1.Fields("CST").Value
                            TMEA = TMEA + (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value) * Rs1.Fields("MEA").Value
                        End If
                        Rs1.MoveNext()
                    Loop
                    If AllShip = "N" Then
                        BeginShow = "Y"
                        ShowColum = 9
                        If CaseType = "NTU" Then
                            TxtR1Show = "ODCHKNTU"
                            LodrShipQtyShowOLD()
                        Else
                            TxtR1Show = "ODCHK"
                            LodrShipQtyShow()
                        End If
                    Else
                        BeginShow = "Y"
                        ShowColum = 9
                        MsgBox("這張訂單之貨已經全部出完了,  提醒你一下 !!")
                        If CaseType = "NTU" Then
                            TxtR1Show = "ODCHKNTU"
                            LodrShipQtyShowOLD()
                        Else
                            TxtR1Show = "ODCHK"
                            LodrShipQtyShow()
                        End If
                    End If
                End If
            Else
                ' The warning says the order has no data. CloseRsConn releases the open data, this
                ' form closes and the EXPALL form is shown again.
                MsgBox("此訂單沒有任何一筆資料 !!!!")
                CloseRsConn()
                Me.Close()
                EXPALL.Show()
                Exit Sub
            End If

        End If
    End Sub
End Class
