' Opens the Jet database named by OPIDIR plus ExpTableStru.PINO, opens TABLE1 on its ITMREC index,
' then sets RsOp1 to "Y".
Imports ADODB
Partial Public Class ExpStJalrinexInv
	Inherits System.Windows.Forms.Form

	Public Sub CallLodrQtFile()
		Call ExpTableStru.AdoPiFile()
		Mdb1 = OPIDIR & ExpTableStru.PINO & ".MDB;"
		SqlString1 = "TABLE1"
		Conn1 = New ADODB.Connection
		Rs1 = New ADODB.Recordset
		Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
		Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
		' Setting Index needs the server-side cursor set above and the table-direct open that
		' follows.
		Rs1.Index = "ITMREC"
		Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
		RsOp1 = "Y"
	End Sub
End Class
