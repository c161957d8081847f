' Opens the FCTYLIST table into Rs13 as an editable keyset recordset ordered by its CODE index,
' then sets RsOp13 to "Y" to mark it open.
Option Strict Off
Option Explicit On

Imports office = Microsoft.Office.Core
Imports ADODB
Imports System.Windows.Forms

Partial Public Class ExpPkInvP
    Inherits System.Windows.Forms.Form
    Public Sub OpenFalist()

        ' Any GoVer other than "LOCAL" or "AZURE" gets its own password-protected Jet connection
        ' in Conn13; those two use the shared TempConn after CheckDbConnecting.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            ExpTableStru.AdoFaList()
            Mdb13 = OFctyDir & "FCTYLIST.MDB;"
            SqlString13 = "FCTYLIST"
            Conn13 = New ADODB.Connection
            Rs13 = New ADODB.Recordset

            ' Mdb13 ends with ";", which separates the Data Source path from the password clause.
            Conn13.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb13 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs13.CursorLocation = CursorLocationEnum.adUseServer
            ' The Index is set before opening, with a server-side cursor and adCmdTableDirect, so
            ' the table is ordered by CODE.
            Rs13.Index = "CODE"
            Rs13.Open(SqlString13, Conn13, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOp13 = "Y"
        Else

            TempMdb = OFctyDir & "FCTYLIST.MDB"
            TempsqlStr = "FCTYLIST"
            CheckDbConnecting()
            Rs13 = New ADODB.Recordset
            Rs13.CursorLocation = CursorLocationEnum.adUseServer
            Rs13.Index = "CODE"
            Rs13.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOp13 = "Y"

        End If

    End Sub
End Class
