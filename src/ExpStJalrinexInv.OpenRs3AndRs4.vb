' Opens two password-protected Jet databases as updatable, server-side keyset recordsets on their
' TABLE1, storing connections, recordsets and status flags in shared ProSinMdl01 fields. OpenRs3
' takes PINO from ExpTableStru.AdoPiFile and opens the file under OPERATE\PI-FILE. OpenRs4 calls
' ExpOdrToHistory.AdoInFile, then names its file from PKTRN and PINO in ExpInvDir.
Imports System.IO
Imports VB = Microsoft.VisualBasic
Partial Public Class ExpStJalrinexInv
    Inherits System.Windows.Forms.Form

    Public Sub OpenRs3()
        '===================================================================================================================
        '   HERE WE LINK TO FILE TABLE1 OF MDB
        '   FILE TABLE1 IN MDB IS JUST A "DUMMY" FILE
        '===================================================================================================================
        ProSinMdl01.OPIDIR = NewPiDir & "OPERATE" & "\PI-FILE\"
        ProSinMdl01.OperDir = NewPiDir & "OPERATE" & "\"
        ExpTableStru.TblName = "TABLE1"
        ExpTableStru.AdoPiFile()
        ' The trailing ";" closes the Data Source part: with PINO " 123 ", the connection string
        ' reads "...PI-FILE\123.MDB;Jet OLEDB:Database Password=...".
        ProSinMdl01.Mdb3 = ProSinMdl01.OPIDIR & Trim(ExpTableStru.PINO) + ".MDB;"
        ProSinMdl01.Conn3 = New ADODB.ConnectionClass
        ProSinMdl01.Rs3 = New ADODB.Recordset
        ProSinMdl01.Conn3.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & ProSinMdl01.Mdb3 & "Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
        ProSinMdl01.Rs3.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        ProSinMdl01.SqlString3 = "TABLE1"
        ProSinMdl01.Rs3.Index = "ITMREC"
        ' adCmdTableDirect opens TABLE1 by name rather than through a query.
        ProSinMdl01.Rs3.Open(ProSinMdl01.SqlString3, ProSinMdl01.Conn3, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        ' Reached only if Open did not throw, so "Y" marks Rs3 as open.
        ProSinMdl01.RsOp3 = "Y"
    End Sub

    Public Sub OpenRs4()
        '===================================================================================================================
        '   OPEN database
        '   HERE WE LINK TO FILE TABLE OF TEMP-.
        '===================================================================================================================
        ExpTableStru.TblName = "TABLE1"
        ExpOdrToHistory.AdoInFile()
        ' PKTRN and PINO are read after AdoInFile runs, and PINO is not trimmed here.
        ProSinMdl01.Mdb4 = ProSinMdl01.ExpInvDir & ExpTableStru.PKTRN & ExpTableStru.PINO & ".MDB;"
        ProSinMdl01.Conn4 = New ADODB.ConnectionClass
        ProSinMdl01.Rs4 = New ADODB.Recordset
        ProSinMdl01.Conn4.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & ProSinMdl01.Mdb4 & "Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
        ProSinMdl01.Rs4.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        ProSinMdl01.Rs4.Index = "PINOSRCN"
        ProSinMdl01.SqlString4 = "TABLE1"
        ProSinMdl01.Rs4.Open(ProSinMdl01.SqlString4, ProSinMdl01.Conn4,
         ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        ' Set only after a successful Open, marking Rs4 as open.
        ProSinMdl01.RsOp4 = "Y"
    End Sub

End Class
