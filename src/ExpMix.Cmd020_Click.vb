' Writes the edition code typed in Text1100 into the first row of up to three Jet databases in
' turn: DISTLIST in DISTSIN.MDB, then REGDATA in ABOUT2.MDB, then REGDATA in ABOUTMFA.MDB. Each
' write stores the trimmed text in VERCASE and VERATTR and a matching AUT level. AdoRegFile runs
' between the first and second database. When the writes finish, the form is disposed and EXPALL
' is shown.
Option Strict Off
Option Explicit On
Partial Public Class ExpMix
	Inherits System.Windows.Forms.Form

	Private Sub Cmd020_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cmd020.Click
		' Blank or whitespace-only input skips every write, so the form stays open unchanged.
		If Trim(Text1100.Text) <> "" Then
			Conn = New ADODB.Connection
			Rs = New ADODB.Recordset
			Mdb = "C:\TOPEXP\DISTSIN.MDB;"
			Conn.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb & "Jet OLEDB:Database Password=" & PSWD & ";")
			Rs.CursorLocation = ADODB.CursorLocationEnum.adUseServer
			SqlString = "DISTLIST"
			Rs.Open(SqlString, Conn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTable)
			' Only the first row is edited, and an empty table makes MoveFirst fail before any
			' field is set.
			Rs.MoveFirst()
			Rs.Fields("VERCASE").Value = Trim(Text1100.Text)
			Rs.Fields("VERATTR").Value = Trim(Text1100.Text)
			' AUT follows the edition code: ENT gives 3, PRO gives 2, STD gives 1, and any other
			' text, such as XYZ, gives 4.
			If Trim(Text1100.Text) = "ENT" Then
				Rs.Fields("AUT").Value = "3"
			ElseIf Trim(Text1100.Text) = "PRO" Then 
				Rs.Fields("AUT").Value = "2"
			ElseIf Trim(Text1100.Text) = "STD" Then 
				Rs.Fields("AUT").Value = "1"
			Else
				Rs.Fields("AUT").Value = "4"
			End If
			Rs.Update()
			Rs.Close()
			Conn.Close()
			AdoRegFile()
			Mdb4 = "C:\TOPEXP\OPERATE\ALLDATA\ABOUT2.MDB;"
			SqlString4 = "REGDATA"
			Conn4 = New ADODB.Connection
			Rs4 = New ADODB.Recordset
			Conn4.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb4 & "Jet OLEDB:Database Password=YOUR_DB_PASSWORD;")
			Rs4.CursorLocation = ADODB.CursorLocationEnum.adUseServer
			Rs4.Open(SqlString4, Conn4, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTable)
			' RsOp4 is Y only while Rs4 is open and goes back to N once it is closed.
			RsOp4 = "Y"
			Rs4.MoveFirst()
			Rs4.Fields("VERCASE").Value = Trim(Text1100.Text)
			Rs4.Fields("VERATTR").Value = Trim(Text1100.Text)
			If Trim(Text1100.Text) = "ENT" Then
				Rs4.Fields("AUT").Value = "3"
			ElseIf Trim(Text1100.Text) = "PRO" Then 
				Rs4.Fields("AUT").Value = "2"
			ElseIf Trim(Text1100.Text) = "STD" Then 
				Rs4.Fields("AUT").Value = "1"
			Else
				Rs4.Fields("AUT").Value = "4"
			End If
			Rs4.Update()
			Rs4.Close()
			Conn4.Close()
			RsOp4 = "N"
			Rs4 = Nothing
			Conn4 = Nothing
			' Dir returns an empty string when the file is missing, so ABOUTMFA.MDB is updated
			' only where it exists.
			If Trim(Dir("C:\TOPEXP\OPERATE\ALLDATA\ABOUTMFA.MDB")) <> "" Then
				Mdb4 = "C:\TOPEXP\OPERATE\ALLDATA\ABOUTMFA.MDB;"
				SqlString4 = "REGDATA"
				Conn4 = New ADODB.Connection
				Rs4 = New ADODB.Recordset
				Conn4.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb4 & "Jet OLEDB:Database Password=YOUR_DB_PASSWORD;")
				Rs4.CursorLocation = ADODB.CursorLocationEnum.adUseServer
				Rs4.Open(SqlString4, Conn4, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTable)
				RsOp4 = "Y"
				Rs4.MoveFirst()
				Rs4.Fields("VERCASE").Value = Trim(Text1100.Text)
				Rs4.Fields("VERATTR").Value = Trim(Text1100.Text)
				If Trim(Text1100.Text) = "ENT" Then
					Rs4.Fields("AUT").Value = "3"
				ElseIf Trim(Text1100.Text) = "PRO" Then 
					Rs4.Fields("AUT").Value = "2"
				ElseIf Trim(Text1100.Text) = "STD" Then 
					Rs4.Fields("AUT").Value = "1"
				Else
					Rs4.Fields("AUT").Value = "4"
				End If
				Rs4.Update()
				Rs4.Close()
				Conn4.Close()
				RsOp4 = "N"
				Rs4 = Nothing
				Conn4 = Nothing
			End If
			MsgBox("已經改好了")
			Me.Dispose()
			Me.Close()
			EXPALL.Show()
		End If
	End Sub
End Class
