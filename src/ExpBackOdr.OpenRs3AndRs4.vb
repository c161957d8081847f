Imports ADODB

Partial Public Class ExpBackOdr
    Inherits System.Windows.Forms.Form

#Region "函數"

    Sub OpenRs3()
        ' Only versions other than LOCAL and AZURE build a dedicated Conn3; those two reuse the
        ' shared TempConn.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            OPIDIR = NewPiDir & "OPERATE\PI-FILE\"
            OperDir = NewPiDir & "OPERATE\"
            '***  執行開啟檔案子程式
            ExpTableStru.TblName = "TABLE1"
            ExpTableStru.AdoPiFile()
            ' The trailing semicolon ends the Data Source part so the password attribute can be
            ' appended directly.
            Mdb3 = OPIDIR & Trim(ExpTableStru.PINO) & ".MDB;"                     '開啟 訂單 檔案
            Conn3 = New ADODB.Connection
            Rs3 = New ADODB.Recordset
            conn3.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb3 & "Jet OLEDB:Database Password=" & Pswd & ";")
            rs3.CursorLocation = CursorLocationEnum.adUseServer
            SqlString3 = "TABLE1"

            rs3.Index = "ITMREC"
            ' Option 512 is adCmdTableDirect, which ADO needs for the Index set above to apply.
            rs3.Open(SqlString3, conn3, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, 512)

            RsOp3 = "Y"
        Else

            Text = "開啟檔案 P/I "
            OPIDIR = NewPiDir & "OPERATE\PI-FILE\"
            OperDir = NewPiDir & "OPERATE\"
            TempsqlStr = "TABLE1"
            '開啟 訂單 檔案
            TempMdb = OPIDIR & Trim(ExpTableStru.PINO) + ".MDB"
            CheckDbConnecting()
            Rs3 = New ADODB.Recordset
            rs3.CursorLocation = CursorLocationEnum.adUseServer
            rs3.Index = "ITMREC"
            rs3.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, 512)
            RsOp3 = "Y"
            ' If the field count differs from MPIZ, the table is closed, AdoPiFile rerun and the
            ' table reopened once, without rechecking the count.
            If rs3.Fields.Count <> MPIZ Then
                rs3.Close()
                RsOp3 = "N"
                ExpTableStru.AdoPiFile()
                CheckDbConnecting()
                Rs3 = New ADODB.Recordset
                rs3.CursorLocation = CursorLocationEnum.adUseServer
                rs3.Index = "ITMREC"
                rs3.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, 512)
                RsOp3 = "Y"
            End If
        End If
    End Sub

    Sub OpenRs4()
        '庫存檔
        ExpTableStru.TblName = "TABLE1"
        ExpOdrToHistory.AdoInFile()
        Mdb4 = ExpInvDir & ExpTableStru.PINO & ".MDB;"
        Conn4 = New ADODB.Connection
        Rs4 = New ADODB.Recordset
        conn4.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb4 & "Jet OLEDB:Database Password=" & Pswd & ";")
        rs4.CursorLocation = CursorLocationEnum.adUseServer
        ' Opened on the PINOSRCN index with direct table access.
        rs4.Index = "PINOSRCN"
        SqlString4 = "TABLE1"
        rs4.Open(SqlString4, conn4, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, 512)
    End Sub

#End Region
End Class
