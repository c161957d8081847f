' Opens recordset Rs1 on TABLE1 of the Access file named by PINO, with the folder chosen by PIQT,
' and sets RsOp1 to "Y" once it is open. When GoVer is neither LOCAL nor AZURE, it builds its own
' Jet connection in Conn1; otherwise it reuses TempConn.
Partial Public Class ExpPiQtP
    Inherits System.Windows.Forms.Form

    Sub OpenRs1()
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            If PIQT = "PI" Or PIQT = "CNPIPRT" Then
                AdoPiFile()
                ' The trailing ";" lets Mdb1 sit directly before the password key in the
                ' connection string, e.g. folder "C:\PI\" and PINO "A01" give "C:\PI\A01.MDB;".
                Mdb1 = OPIDIR & PINO & ".MDB;"
            End If
            If PIQT = "QT" Then
                AdoQtFile()
                Mdb1 = OQtDir & PINO & ".MDB;"
            End If
            SqlString1 = "TABLE1"
            Conn1 = New ADODB.Connection
            Rs1 = New ADODB.Recordset
            Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs1.Index = "ITMREC"
            If PIQT = "PI" Or PIQT = "CNPIPRT" Then
                Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTable)
                RsOp1 = "Y"
            End If
            If PIQT = "QT" Then
                Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTable)
                RsOp1 = "Y"
            End If
        Else
            If PIQT = "PI" Or PIQT = "CNPIPRT" Then
                TempMdb = OPIDIR & PINO & ".MDB"
                TempsqlStr = "TABLE1"
                Text = "系統開擋案 2"
                ' Dir returns an empty string for a missing file, so AdoPiFile runs only when this
                ' MDB does not exist yet.
                If Trim(Dir(TempMdb)) = "" Then AdoPiFile()
            End If
            If PIQT = "QT" Then
                TempMdb = OQtDir & PINO & ".MDB"
                TempsqlStr = "TABLE1"
                If Trim(Dir(TempMdb)) = "" Then AdoQtFile()
            End If
            ' This must come before Open, since Rs1 opens on TempConn, which is not set in this
            ' method.
            CheckDbConnecting()
            Rs1 = New ADODB.Recordset
            Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs1.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTable)
            RsOp1 = "Y"
        End If
    End Sub
End Class
