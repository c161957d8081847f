' Opens TABLE1 of the Access database that matches the current document kind into the shared
' recordset Rs1 for the form to use. CallFile branches first on Para (NOCMB or CMB) and then on
' PIQT, and builds the database path from a directory field plus PINO or PKNO. It then either
' opens its own Jet connection Conn1, or, when GoVer is LOCAL or AZURE, sets TempMdb and
' TempsqlStr and opens on TempConn after CheckDbConnecting. On success it stores the path in
' DGd3dbsName and sets RsOp1 to Y. On a missing file or an empty table it closes what is open,
' resets the RsOp flags to N and calls FormReNew or PiQtRcdShow; any other Para or PIQT value
' changes nothing.
Imports ADODB
Partial Public Class ExpPkStm2
    Inherits System.Windows.Forms.Form

    Public Sub CallFile()
        If Para = "NOCMB" Then
            If PIQT = "DOCA" Then
                ' Outside LOCAL and AZURE, AdoPiFile runs before every open and a private Conn1 is
                ' created; the other path shares TempConn and calls AdoPiFile only on a
                ' field-count mismatch.
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                    Call AdoPiFile()
                    Mdb1 = OPIDIR & PINO & ".MDB;"
                    SqlString1 = "TABLE1"
                    Conn1 = New ADODB.Connection
                    Rs1 = New ADODB.Recordset
                    ' Mdb1 already ends in a semicolon, so with OPIDIR = D:\PI\ and PINO = A1 the
                    ' string reads Data Source=D:\PI\A1.MDB;Jet OLEDB:Database Password=...;
                    ' without that semicolon the two keys would run together.
                    Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
                    ' A client-side cursor makes Rs1.RecordCount an actual count, which the
                    ' empty-table test below depends on.
                    Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                    Rs1.Index = "ITMREC"
                    Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                    ' RsOp1 = Y marks Rs1 as open; every failure path below closes Rs1 and sets it
                    ' back to N.
                    RsOp1 = "Y"
                Else
                    TempMdb = OPIDIR & PINO & ".MDB"
                    TempsqlStr = "TABLE1"
                    Call CheckDbConnecting()
                    Rs1 = New ADODB.Recordset
                    Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                    Rs1.Index = "ITMREC"
                    Rs1.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                    RsOp1 = "Y"
                    ' If the opened table's field count differs from MPIZ, Rs1 is closed,
                    ' AdoPiFile runs, the connection is checked again and the table is reopened
                    ' once; no second count check follows.
                    If Rs1.Fields.Count <> MPIZ Then
                        Rs1.Close()
                        Call AdoPiFile()
                        Call CheckDbConnecting()
                        Rs1 = New ADODB.Recordset
                        Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                        Rs1.Index = "ITMREC"
                        Rs1.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                        RsOp1 = "Y"
                    End If
                End If

                ' An empty P/I table closes Rs1, and Conn1 only on the path that opened it, then
                ' goes to PiQtRcdShow rather than FormReNew; Rs2 is left as it was, unlike the
                ' packing and invoice branches.
                If Rs1.RecordCount = 0 Then
                    MsgBox("此張 P/I 沒有任何一筆資料 !!!!!!")
                    Rs1.Close()
                    If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn1.Close()
                    RsOp1 = "N"
                    Call PiQtRcdShow()
                Else
                    ' DGd3dbsName keeps the trailing semicolon, in the same form as Mdb1.
                    DGd3dbsName = OPIDIR & PINO & ".MDB;"
                End If
            End If

            If PIQT = "PKGA" Then
                ' When Dir$ finds no file for the packing number, nothing is opened; only Rs2, and
                ' Conn2 outside LOCAL/AZURE, are closed before FormReNew.
                If Trim$(Dir$(OPKDIR & PKNO & ".MDB")) = "" Then
                    MsgBox("目前 PACKING LIST 的目錄中沒有 " & PKNO & " 這張 PACKING !!!")
                    Rs2.Close()
                    If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn2.Close()
                    RsOp2 = "N"
                    Call FormReNew()
                Else
                    If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                        Mdb1 = OPKDIR & PKNO & ".MDB;"
                        SqlString1 = "TABLE1"
                        Conn1 = New ADODB.Connection
                        Rs1 = New ADODB.Recordset
                        Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
                        Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                        Rs1.Index = "ITMREC"
                        Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                        RsOp1 = "Y"
                    Else
                        TempMdb = OPKDIR & PKNO & ".MDB"
                        TempsqlStr = "TABLE1"
                        Call CheckDbConnecting()
                        Rs1 = New ADODB.Recordset
                        Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                        Rs1.Index = "ITMREC"
                        Rs1.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                        RsOp1 = "Y"
                        ' Same single retry as the P/I branch, but compared against MPKZ and
                        ' preceded by AdoPkFile; Rs1 is replaced by a new recordset here without a
                        ' Close call.
                        If Rs1.Fields.Count <> MPKZ Then
                            Call AdoPkFile()
                            Call CheckDbConnecting()
                            Rs1 = New ADODB.Recordset
                            Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                            Rs1.Index = "ITMREC"
                            Rs1.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                            RsOp1 = "Y"
                        End If
                    End If

                    ' An empty packing list closes both Rs1 and Rs2, with their connections
                    ' outside LOCAL/AZURE, so FormReNew starts with neither recordset open.
                    If Rs1.RecordCount = 0 Then
                        MsgBox("此張 PACKING LIST 沒有任何一筆資料 !!!!!!")
                        Rs1.Close()
                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn1.Close()
                        RsOp1 = "N"
                        Rs2.Close()
                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn2.Close()
                        RsOp2 = "N"
                        Call FormReNew()
                    Else
                        DGd3dbsName = OPKDIR & PKNO & ".MDB;"
                    End If
                End If
            End If

            ' PKREMARK opens the same packing database exactly as PKGA does; the two blocks differ
            ' only in the PIQT value they test.
            If PIQT = "PKREMARK" Then
                If Trim$(Dir$(OPKDIR & PKNO & ".MDB")) = "" Then
                    MsgBox("目前 PACKING LIST 的目錄中沒有 " & PKNO & " 這張 PACKING !!!")
                    Rs2.Close()
                    If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn2.Close()
                    RsOp2 = "N"
                    Call FormReNew()
                Else
                    If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                        Mdb1 = OPKDIR & PKNO & ".MDB;"
                        SqlString1 = "TABLE1"
                        Conn1 = New ADODB.Connection
                        Rs1 = New ADODB.Recordset
                        Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
                        Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                        Rs1.Index = "ITMREC"
                        Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                        RsOp1 = "Y"
                    Else
                        TempMdb = OPKDIR & PKNO & ".MDB"
                        TempsqlStr = "TABLE1"
                        Call CheckDbConnecting()
                        Rs1 = New ADODB.Recordset
                        Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                        Rs1.Index = "ITMREC"
                        Rs1.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                        RsOp1 = "Y"
                        If Rs1.Fields.Count <> MPKZ Then
                            Call AdoPkFile()
                            Call CheckDbConnecting()
                            Rs1 = New ADODB.Recordset
                            Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                            Rs1.Index = "ITMREC"
                            Rs1.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                            RsOp1 = "Y"
                        End If
                    End If

                    If Rs1.RecordCount = 0 Then
                        MsgBox("此張 PACKING LIST 沒有任何一筆資料 !!!!!!")
                        Rs1.Close()
                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn1.Close()
                        RsOp1 = "N"
                        Rs2.Close()
                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn2.Close()
                        RsOp2 = "N"
                        Call FormReNew()
                    Else
                        DGd3dbsName = OPKDIR & PKNO & ".MDB;"
                    End If
                End If
            End If

            If PIQT = "INVEDIT" Then
                ' STA, STB and STM invoices are looked up under a name prefixed by PKTRN, so with
                ' PKTRN = T and PINO = 123 the file is T123.MDB in ExpInvDir.
                If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then
                    If Trim$(Dir$(ExpInvDir & PKTRN & PINO & ".MDB")) = "" Then CHK = "NO"
                Else
                    ' For RT, CHK becomes NO only when neither the plain PINO file nor the
                    ' PKTRN-prefixed file exists.
                    If CaseType = "RT" Then
                        If Trim$(Dir$(ExpInvDir & PINO & ".MDB")) = "" And Trim$(Dir$(ExpInvDir & PKTRN & PINO & ".MDB")) = "" Then CHK = "NO"
                    Else
                        If Trim$(Dir$(ExpInvDir & PINO & ".MDB")) = "" Then CHK = "NO"
                    End If
                End If
                ' With no invoice file, only Rs2, and Conn2 outside LOCAL/AZURE, are closed before
                ' FormReNew.
                If CHK = "NO" Then
                    MsgBox("目前 INVOICE 的目錄中沒有 " & PINO & " 這張 INVOICE ! 請去做一次 INVLOCE 轉 EXCEL 或 印表後再來做 !!")
                    Rs2.Close()
                    If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn2.Close()
                    RsOp2 = "N"
                    Call FormReNew()
                Else
                    KillMdb = "N"
                    ' AdoInFile is called with KillMdb set to N; TblName is assigned only after
                    ' the call returns.
                    Call AdoInFile()
                    TblName = "TABLE1"
                    ' RT opens the PKTRN-prefixed file just as the ST cases do; every other case
                    ' type opens the plain PINO file.
                    If CaseType = "RT" Then
                        Mdb1 = ExpInvDir & PKTRN & PINO & ".MDB;"
                    Else
                        If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then
                            Mdb1 = ExpInvDir & PKTRN & PINO & ".MDB;"
                        Else
                            Mdb1 = ExpInvDir & PINO & ".MDB;"
                        End If
                    End If
                    SqlString1 = "TABLE1"
                    Conn1 = New ADODB.Connection
                    Rs1 = New ADODB.Recordset
                    ' This branch opens its own Conn1 whatever GoVer is, which is why the empty
                    ' case below closes Conn1 without the GoVer test.
                    Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
                    Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                    Rs1.Index = "ITMREC"
                    Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                    RsOp1 = "Y"

                    If Rs1.RecordCount = 0 Then
                        MsgBox("此張 INVOICE 沒有任何一筆資料 !!!!!!")
                        Rs1.Close()
                        Conn1.Close()
                        RsOp1 = "N"
                        Rs2.Close()
                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn2.Close()
                        RsOp2 = "N"
                        Call FormReNew()
                    Else
                        ' DGd3dbsName repeats the same case-type choice as Mdb1, so both name the
                        ' file that was actually opened.
                        If CaseType = "RT" Then
                            DGd3dbsName = ExpInvDir & PKTRN & PINO & ".MDB;"
                        Else
                            If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then
                                DGd3dbsName = ExpInvDir & PKTRN & PINO & ".MDB;"
                            Else
                                DGd3dbsName = ExpInvDir & PINO & ".MDB;"
                            End If
                        End If
                    End If
                End If
            End If
        End If

        ' Combined invoices clean up Rs7 and Conn7 instead of Rs2 and Conn2, and always use a
        ' private Conn1.
        If Para = "CMB" Then
            If PIQT = "CMBINV" Then
                ' With no combined-invoice file for PINO in ExpCmbInvDir, only Rs7, and Conn7
                ' outside LOCAL/AZURE, are closed before FormReNew.
                If Trim$(Dir$(ExpCmbInvDir & PINO & ".MDB")) = "" Then
                    MsgBox("目前 合併INVOICE 的目錄中沒有 " & PINO & " 這張 INVOICE ! 請去做一次 INVLOCE 轉 EXCEL 或 印表後再來做 !!")
                    Rs7.Close()
                    If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn7.Close()
                    RsOp7 = "N"
                    Call FormReNew()
                Else
                    KillMdb = "N"
                    ' InvKind is "CMB" only for this one AdoInFile call and is cleared right after.
                    InvKind = "CMB"
                    Call AdoInFile()
                    InvKind = ""
                    TblName = "TABLE1"
                    Mdb1 = ExpCmbInvDir & PINO & ".MDB;"
                    SqlString1 = "TABLE1"
                    Conn1 = New ADODB.Connection
                    Rs1 = New ADODB.Recordset
                    Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
                    Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                    Rs1.Index = "ITMREC"
                    Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                    RsOp1 = "Y"

                    ' An empty combined invoice closes Rs1 and Conn1 unconditionally, then Rs7 and
                    ' its connection, leaving no recordset open for FormReNew.
                    If Rs1.RecordCount = 0 Then
                        MsgBox("此張合併 INVOICE 沒有任何一筆資料 !!!!!!")
                        Rs1.Close()
                        Conn1.Close()
                        RsOp1 = "N"
                        Rs7.Close()
                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn7.Close()
                        RsOp7 = "N"
                        Call FormReNew()
                    Else
                        DGd3dbsName = ExpCmbInvDir & PINO & ".MDB;"
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Has no body, so calling it has no effect.
    ''' </summary>
    Public Sub Rs1MoreUpdate()
    End Sub
    ''' <summary>
    ''' Shows a fixed message that the input is too long or that text was typed into a numeric
    ''' field; both arguments are ignored.
    ''' </summary>
    Private Sub DGd1_Errorold(ByVal DataError As Integer, ByVal Response As Integer)
        MsgBox("輸入的字太多, 或者數字欄位輸入了文字 !!!!")
    End Sub
End Class
