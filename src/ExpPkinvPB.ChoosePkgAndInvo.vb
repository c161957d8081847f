' Finds or creates the packing-list record for the current invoice number PINO and batch PKTRN,
' and leaves the open recordset in the shared Rs2. If PKMORE.MDB has no such row, one is copied in
' from PIRECORD.MDB and stamped with the batch. RsOp2 and RsOp9 are set to "Y" while their
' recordsets are open. Callers read the current row of Rs2 afterwards.
Imports ADODB
Imports System.Math
Imports System.Data.OleDb
Imports System.Object
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.DateAndTime
Partial Public Class ExpPkinvPB
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Leaves Rs2 and Conn2 open on PKMORE.MDB, positioned on the matching row.
	''' </summary>
	Sub ChoosePkg1stOLD()

		ExpBrarorexA.PkMoreFile()
		Mdb2 = PkDir & "PKMORE.MDB;"
		Conn2 = CreateObject("ADODB.Connection")
		Rs2 = CreateObject("ADODB.Recordset")
		Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 & "Jet OLEDB:Database Password=" & PSWD & ";")
		Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseServer
		Rs2.Index = "PINUMBER"
		SqlString2 = "PIRECORD"
		Rs2.Open(SqlString2, Conn2, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
		RsOp2 = "Y"
		' The PINUMBER index here takes two key parts, the trimmed invoice number and the batch,
		' so each invoice can have one row per batch.
		Rs2.Seek(New Object() {Trim(PINO), PKTRN}, ADODB.SeekEnum.adSeekFirstEQ)

		If Rs2.EOF = True Then
			AdoPiRcFile()
			Mdb9 = OperDir & "PIRECORD.MDB;"
			Conn9 = CreateObject("ADODB.Connection")
			Rs9 = CreateObject("ADODB.Recordset")
			Conn9.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb9 & "Jet OLEDB:Database Password=" & PSWD & ";")
			Rs9.CursorLocation = ADODB.CursorLocationEnum.adUseServer
			SqlString9 = "PIRECORD"
			Rs9.Index = "PINUMBER"
			Rs9.Open(SqlString9, Conn9, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
			RsOp9 = "Y"
			' The source table is searched by invoice number alone, untrimmed.
			Rs9.Seek(PINO, ADODB.SeekEnum.adSeekFirstEQ)
			If Rs9.EOF = False Then
				Rs2.AddNew()
				' Type 202 is the ADO wide-string type. Every new field starts as "" or 0 so that
				' no column stays null.
				For J9 As Integer = 0 To Rs2.Fields.Count - 1 Step 1
					If Rs2.Fields(J9).Type = 202 Then
						Rs2.Fields(J9).Value = ""
					Else
						Rs2.Fields(J9).Value = 0
					End If
				Next J9

				For J2 As Integer = 0 To Rs9.Fields.Count - 1 Step 1
					' A value is copied only when the field name at the same position matches. Any
					' other field gets the empty default.
					If Rs9.Fields(J2).Name = Rs2.Fields(J2).Name Then
						If IsDBNull(Rs9.Fields(J2).Value) = True Then
							If Rs2.Fields(J2).Type = 202 Then
								Rs2.Fields(J2).Value = ""
							Else
								Rs2.Fields(J2).Value = 0
							End If
						Else
							Rs2.Fields(J2).Value = Rs9.Fields(J2).Value
						End If
					Else
						If Rs2.Fields(J2).Type = 202 Then
							Rs2.Fields(J2).Value = ""
						Else
							Rs2.Fields(J2).Value = 0
						End If
					End If
				Next J2
				Rs2.Fields("BATCH").Value = PKTRN
				Rs2.Update()
				Rs9.Close()
				Conn9.Close()
				RsOp9 = "N"
				' Requery and the second seek move Rs2 onto the newly added row.
				Rs2.Requery()
				Rs2.Seek(New Object() {Trim(PINO), PKTRN}, ADODB.SeekEnum.adSeekFirstEQ)
			Else
				' Halts the whole application with End when the invoice is in neither database.
				MsgBox("系統有一些問題了 !!  請洽專業人員 !!!!")
				End
			End If

		Else
			' Replaces nulls in the existing row with "" or 0, then saves the row.
			For J2 As Integer = 0 To Rs2.Fields.Count - 1 Step 1
				If IsDBNull(Rs2.Fields(J2).Value) = True Then
					If Rs2.Fields(J2).Type = 202 Then
						Rs2.Fields(J2).Value = ""
					Else
						Rs2.Fields(J2).Value = 0
					End If
				End If
			Next J2
			Rs2.Update()
		End If

	End Sub

	''' <summary>
	''' Opens PIRECORD.MDB into Rs2 and positions it on PINO. When there is no match, Rs2 is left at
	''' EOF.
	''' </summary>
	Sub ChooseInvo1stOLD()

		AdoPiRcFile()
		Mdb2 = OperDir & "PIRECORD.MDB;"
		Conn2 = CreateObject("ADODB.Connection")
		Rs2 = CreateObject("ADODB.Recordset")
		Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 & "Jet OLEDB:Database Password=" & PSWD & ";")
		Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseServer
		SqlString2 = "PIRECORD"
		Rs2.Index = "PINUMBER"
		Rs2.Open(SqlString2, Conn2, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
		RsOp2 = "Y"
		Rs2.Seek(PINO, ADODB.SeekEnum.adSeekFirstEQ)

	End Sub

	Sub CmbChoosePkg()

	End Sub

	Sub CmbChooseInvo()

	End Sub


End Class
