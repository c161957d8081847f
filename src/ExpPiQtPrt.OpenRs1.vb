' Opens the Rs1 recordset on TABLE1 of the .MDB file named after PINO, in the PI or QT directory
' chosen by PIQT. When GoVer is neither LOCAL nor AZURE it opens a new password-protected Jet
' connection; otherwise it reuses TempConn. RsOp1 becomes "Y" once Rs1 is open.
Imports System.Data.OleDb
Imports System.Data.SqlClient

Partial Public Class ExpPiQtPrt
    Inherits System.Windows.Forms.Form

    Sub OpenRs1()
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            If PIQT = "PI" Or PIQT = "CNPIPRT" Then
                AdoPiFile()
                ' Mdb1 ends with ";" so the password clause can be appended directly in the
                ' connection string.
                Mdb1 = OPIDIR & PINO & ".MDB;"
            End If
            If PIQT = "QT" Then
                AdoQtFile()
                Mdb1 = OQtDir & PINO & ".MDB;"
            End If
            SqlString1 = "TABLE1"
            Conn1 = New ADODB.ConnectionClass
            Rs1 = New ADODB.RecordsetClass()
            Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";", "", "", -1)                            '開啟資料庫
            Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            ' With adCmdTableDirect the ITMREC index is set before Open. If PIQT matches no
            ' branch, Rs1 stays unopened and RsOp1 is unchanged.
            Rs1.Index = "ITMREC"
            If PIQT = "PI" Or PIQT = "CNPIPRT" Then
                Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOp1 = "Y"
            End If
            If PIQT = "QT" Then
                Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOp1 = "Y"
            End If
        Else
            If PIQT = "PI" Or PIQT = "CNPIPRT" Then
                TempMdb = OPIDIR & PINO & ".MDB"
                TempsqlStr = "TABLE1"
                Me.Text = "系統開擋案 2"
                ' AdoPiFile runs only when Dir finds no file at TempMdb.
                If Trim(Dir(TempMdb, FileAttribute.Normal)) = "" Then
                    AdoPiFile()
                End If
            End If
            If PIQT = "QT" Then
                TempMdb = OQtDir & PINO & ".MDB"
                TempsqlStr = "TABLE1"
                If Trim(Dir(TempMdb, FileAttribute.Normal)) = "" Then
                    AdoQtFile()
                End If
            End If
            CheckDbConnecting()
            Rs1 = New ADODB.RecordsetClass()
            Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            ' TempConn must be open by this point.
            Rs1.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp1 = "Y"
        End If
    End Sub
End Class
