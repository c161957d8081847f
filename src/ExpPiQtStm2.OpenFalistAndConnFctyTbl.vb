' Opens ADO recordsets on tables in password-protected Jet databases under OFctyDir and records
' each open in an "Y" flag. Rs5 is the whole FCTYLIST table, and Rs8 is TABLE1 of the database
' named by MFA.
Imports ADODB
Imports System.Data.OleDb
Imports System.Data.SqlClient

Partial Public Class ExpPiQtStm2
    Inherits System.Windows.Forms.Form

    Public Sub OpenFalist()
        ' Rs5 is opened only while RsOp5 is not "Y", so repeat calls reuse it.
        If RsOp5 <> "Y" Then
            AdoFaList()
            Conn5 = New Connection
            Rs5 = New Recordset
            ' The trailing semicolon lets the password clause follow directly in the connection
            ' string.
            Mdb5 = OFctyDir & "FCTYLIST.MDB;"
            Conn5.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb5 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs5.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            SqlString5 = "FCTYLIST"
            ' Option 512 is adCmdTableDirect, so the table is opened by name.
            Rs5.Open(SqlString5, Conn5, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, 512)
            RsOp5 = "Y"
        End If
    End Sub

    Public Sub ConnFctyTbl()
        ' Outside LOCAL and AZURE, AdoFctyFile runs on every call and Rs8 gets its own connection.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            ' TABLE1
            AdoFctyFile()
            Conn8 = New Connection
            Rs8 = New Recordset
            Mdb8 = OFctyDir & MFA & ".MDB;"
            Conn8.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb8 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs8.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            SqlString8 = "TABLE1"
            Rs8.Open(SqlString8, Conn8, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, 512)
            RsOp8 = "Y"

        Else
            ' TABLE1
            TempMdb = OFctyDir & MFA & ".MDB"
            TempsqlStr = "TABLE1"

            ' Dir returns an empty string for a missing file, so AdoFctyFile runs only then.
            If Trim(Dir(TempMdb, vbNormal)) = "" Then
                AdoFctyFile()
            End If

            ' Rs8 opens on TempConn, which is expected to be ready after CheckDbConnecting.
            CheckDbConnecting()
            Rs8 = New Recordset
            Rs8.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            Rs8.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, 512)
            RsOp8 = "Y"


        End If

    End Sub


End Class
