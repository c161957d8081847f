' Copies the material order lines of one PI into that PI's item database, creating or refreshing
' one item row per order line. The load handler sizes the form and, for certain Para values, sets
' the title and calls CallLodrQtRcdFile. CallMaPircFile makes sure a header row for PINO exists in
' PIRECORD, then runs CallMatOdr, CallMaPiFile and MaOdrItemToMapi in that order. MaOdrItemToMapi
' walks Rs1 and writes into Rs6, which CallMaPiFile must have opened first. The RsOpN flags are
' shared with CloseRsConn, which closes only the pairs flagged "Y".
Option Strict Off
Option Explicit On
Imports ADODB
Partial Public Class FrmNoMrpMatOdrp
	Inherits System.Windows.Forms.Form
	
	Private Sub FrmNoMrpMatOdrp_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' ControlHide runs while FormBgn is "Y", and the flag is reset to "N" right after, so code
        ' that checks it sees "Y" only during this call.
        ProSinMdl01.FormBgn = "Y" : ControlHide() : ProSinMdl01.FormBgn = "N"
		g = Pic1.CreateGraphics
		Text3ControlAdd = ""
		Me.ImeMode = System.Windows.Forms.ImeMode.Alpha
		' CMBALL is hidden while this form is open and is shown again by CmdEnd_Click and at the
		' end of MaOdrItemToMapi.
		CMBALL.Visible = False
		Me.Visible = True
        Me.Font = New System.Drawing.Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        Me.Top = CInt(ProSinMdl01.ScrRate * 0)
        Me.Left = CInt(ProSinMdl01.ScrRate2 * 0)
        ' Sizes are fixed base values scaled per axis: with ScrRate 0.1 the height is CInt(720) =
        ' 720, and with ScrRate2 0.1 the width is 960; Top and Left scale 0, so they stay 0.
        Me.Height = CInt(ProSinMdl01.ScrRate * 7200)
        Me.Width = CInt(ProSinMdl01.ScrRate2 * 9600)
		
		ExpTableStru.MTN = "N"
        ' AA takes Para2 for every Para value, before any branch runs.
        ProSinMdl01.AA = ProSinMdl01.Para2
        If ProSinMdl01.Para = "ODAD" Then
        End If
        If ProSinMdl01.Para = "CMBODAD" Then
        End If
        If ProSinMdl01.Para = "CMBOPERTST" Then
        End If
        If ProSinMdl01.Para = "CMBMRPRUN" Then
        End If
        If ProSinMdl01.Para = "MATOPI" Then
            ' ChOrTw is set to "TW" before the order records load, so code that reads it later
            ' sees the Taiwan setting.
            ChOrTw = "TW"
            Text = "合併生產物料訂單印表系統[台灣]"
            CallLodrQtRcdFile()
        End If
        ' For PUAM and REPAIR, only the SELRELIA case type chooses the title by ChOrTw; every
        ' branch still loads the order records.
        If ProSinMdl01.Para = "PUAM" Or ProSinMdl01.Para = "REPAIR" Then
            If ProSinMdl01.CaseType = "SELRELIA" Then
                If ChOrTw = "TW" Then
                    Text = "合併生產物料訂單印表系統[台灣]"
                Else
                    Text = "合併生產物料訂單印表系統[大陸]"
                End If
                ' Both title choices lead to the same load call; only the caption differs.
                CallLodrQtRcdFile()
            Else
                Text = "MRP 生產物料訂單印表系統[本地]"
                CallLodrQtRcdFile()
            End If
        End If
	End Sub
	
	Private Sub CmdSave_Click()
	End Sub
	
	Private Sub CmdEnd_Click()
		' Open recordsets and connections are released before the form closes, and the hidden
		' CMBALL menu is shown again.
		CloseRsConn()
		Me.Close()
		CMBALL.Show()
	End Sub
	
	''' <summary>
	''' Each Rs/Conn pair is closed only when its flag is "Y", and the flag is then cleared to "". A
	''' second call therefore closes nothing, and a pair flagged with any other value is left
	''' untouched.
	''' </summary>
	Public Sub CloseRsConn()
        If ProSinMdl01.RsOp2 = "Y" Then
            Rs2.Close() : Conn2.Close() : ProSinMdl01.RsOp2 = ""
        End If
        If ProSinMdl01.RsOp4 = "Y" Then
            Rs4.Close() : Conn4.Close() : ProSinMdl01.RsOp4 = ""
        End If
        If ProSinMdl01.RsOp5 = "Y" Then
            Rs5.Close() : Conn5.Close() : ProSinMdl01.RsOp5 = ""
        End If
        If ProSinMdl01.RsOp6 = "Y" Then
            Rs6.Close() : Conn6.Close() : ProSinMdl01.RsOp6 = ""
        End If
        If ProSinMdl01.RsOp7 = "Y" Then
            Rs7.Close() : Conn7.Close() : ProSinMdl01.RsOp7 = ""
        End If
        If ProSinMdl01.RsOp8 = "Y" Then
            Rs8.Close() : Conn8.Close() : ProSinMdl01.RsOp8 = ""
        End If
        If ProSinMdl01.RsOp9 = "Y" Then
            Rs9.Close() : Conn9.Close() : ProSinMdl01.RsOp9 = ""
        End If
        If ProSinMdl01.RsOp10 = "Y" Then
            Rs10.Close() : Conn10.Close() : ProSinMdl01.RsOp10 = ""
        End If
	End Sub
	
	Public Sub CallMaPircFile()
		Call MaPiRcFile()
        ProSinMdl01.MDB2 = ProSinMdl01.MaShipDir & "PIRECORD.MDB;"
        ProSinMdl01.SqlString2 = "PIRECORD"
		Conn2 = New ADODB.Connection
		Rs2 = New ADODB.Recordset
        ' The Jet 4.0 provider opens the PIRECORD database file with the shared password in PSWD.
        Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & ProSinMdl01.MDB2 & " Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
        Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        ' Seek needs a server-side cursor, a table opened with adCmdTableDirect and an Index set
        ' before the call, which is why these lines come in this order.
        Rs2.Index = "PINUMBER"
        Rs2.Open(ProSinMdl01.SqlString2, Conn2, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        ProSinMdl01.RsOp2 = "y"
        ' adSeekFirstEQ places the cursor on the first row whose PINUMBER equals PINO; EOF after
        ' the seek means no header row exists yet.
        Rs2.Seek(PINO, ADODB.SeekEnum.adSeekFirstEQ)
		If Rs2.EOF Then
			Rs2.AddNew()
			' The blank row gets a value in every field: fields whose ADO type code is 202 get an
			' empty string, and all others get 0.
			For I As Integer = 0 To Rs2.Fields.Count - 1
				If Rs2.Fields(I).Type = 202 Then
					Rs2.Fields(I).Value = ""
				Else
					Rs2.Fields(I).Value = 0
				End If
			Next I
			' The row is saved once with those defaults. The cursor stays on it, so the
			' assignments below edit the same row and the Update at the end of this block saves
			' them.
			Rs2.Update()
			Rs2.Fields("PINUMBER").Value = PINO
            Rs2.Fields("ODRNBR").Value = PINO
            Rs2.Fields("TLE").Value = "ALEXCH"
            Rs2.Fields("COUNTRY").Value = "ALEXCH"
            Rs2.Fields("QRAT").Value = 1
            Rs2.Fields("RATE").Value = 1
            Rs2.Fields("TERMS").Value = "FOB TAIWAN"
            Rs2.Fields("PTERM").Value = "FOB TAIWAN"
            ' Today gives the current date with no time part.
            Rs2.Fields("DATE").Value = Today
            Rs2.Fields("QDLR").Value = "NT$"
            Rs2.Fields("FREIGHT").Value = 0
            Rs2.Fields("INSUR").Value = 0
            Rs2.Fields("AM").Value = "2"
            Rs2.Fields("QPFT").Value = 0
            Rs2.Fields("QCAC").Value = "4"
			Rs2.Fields("CUSTOMER").Value = ""
			Rs2.Fields("ADDRESS").Value = ""
			Rs2.Fields("CITY").Value = ""
			Rs2.Fields("LCCSTM").Value = ""
			Rs2.Fields("LCADA").Value = ""
			Rs2.Fields("LCADB").Value = ""
			Rs2.Update()
		End If
		' The PIRECORD pair is closed and its flag set to "N" before the three calls below open
		' their own tables.
		Rs2.Close()
		Conn2.Close()
        ProSinMdl01.RsOp2 = "N"
        CallMatOdr() : CallMaPiFile() : MaOdrItemToMapi()
	End Sub
	
	Public Sub CallMaPiFile()
		Call MaPiFile()
        ' Each PI has its own database file, named after ExpTableStru.PINO, in MaPiDir.
        ProSinMdl01.MDB6 = ProSinMdl01.MaPiDir & ExpTableStru.PINO & ".MDB;"
        ProSinMdl01.SqlString6 = "TABLE1"
		Conn6 = New ADODB.Connection
		Rs6 = New ADODB.Recordset
        Conn6.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & ProSinMdl01.MDB6 & "Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
        Rs6.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs6.Index = "ITMREC"
        Rs6.Open(ProSinMdl01.SqlString6, Conn6, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        ' Setting RsOp6 to "Y" is what lets CloseRsConn close this pair later.
        ProSinMdl01.RsOp6 = "Y"
    End Sub
	
	''' <summary>
	''' Rs1 is read in ITMREC order, and each line is matched in Rs6 by the same ITMREC key. Matched
	''' rows are updated, unmatched ones are added, and no Rs6 row is deleted.
	''' </summary>
	Public Sub MaOdrItemToMapi()
		' Requery refreshes Rs1 before the index is set and the cursor moves to the first row. If
		' Rs1 has no rows, ADO raises an error on MoveFirst.
		Rs1.Requery()
		Rs1.Index = "ITMREC"
		Rs1.MoveFirst() '將索引移到第一筆
		Do While Not Rs1.EOF
			' Every value passes through the Text1 boxes as text; Convert.ToString turns a DBNull
			' field into an empty string.
			Text1(0).Text = Convert.ToString(Rs1.Fields("ITMREC").Value)
			Text1(1).Text = Convert.ToString(Rs1.Fields("MATNBR").Value)
			Text1(2).Text = Convert.ToString(Rs1.Fields("OURNBR").Value)
			Text1(3).Text = Convert.ToString(Rs1.Fields("MATNME01").Value)
			Text1(4).Text = Convert.ToString(Rs1.Fields("MATNME02").Value)
			Text1(5).Text = Convert.ToString(Rs1.Fields("MATNME03").Value)
			Text1(6).Text = Convert.ToString(Rs1.Fields("MATNME04").Value)
			Text1(7).Text = Convert.ToString(Rs1.Fields("MATNME05").Value)
			Text1(8).Text = Convert.ToString(Rs1.Fields("PUNIT").Value)
			Text1(9).Text = Convert.ToString(Rs1.Fields("BEODRQ").Value)
			Text1(10).Text = Convert.ToString(Rs1.Fields("SCST").Value)
			Text1(11).Text = Convert.ToString(Rs1.Fields("SFCTY").Value)
			Text1(12).Text = Convert.ToString(Rs1.Fields("SFN").Value)
			
			' Rs6 is requeried and its index set again before each Seek, so the seek works on
			' current data, including rows added earlier in this loop.
			Rs6.Requery()
			Rs6.Index = "ITMREC"
			Rs6.Seek(Text1(0).Text, ADODB.SeekEnum.adSeekFirstEQ)
			If Rs6.EOF Then
                ' The new row is filled with defaults by type and saved once, then the order
                ' fields are written and saved again, the same two-step pattern used for PIRECORD.
                Rs6.AddNew() : For I As Integer = 0 To Rs6.Fields.Count - 1
                    If Rs6.Fields(I).Type = 202 Then
                        Rs6.Fields(I).Value = ""
                    Else
                        Rs6.Fields(I).Value = 0
                    End If
                Next I
                Rs6.Update()
                ' ITMREC and CSREC both hold the order line key. Later seeks find the row by
                ' ITMREC, so a second run updates this row instead of adding another.
                Rs6.Fields("ITMREC").Value = Text1(0).Text
                Rs6.Fields("CSREC").Value = Text1(0).Text
                Rs6.Fields("OURNBR").Value = Text1(2).Text
                Rs6.Fields("NBR").Value = Text1(1).Text
                Rs6.Fields("CODENBR").Value = Text1(1).Text
                Rs6.Fields("CBCNBR").Value = Text1(1).Text
                Rs6.Fields("PINBR").Value = Text1(1).Text
                ' The five MATNME description lines are copied into four description groups (DES,
                ' DESP, DESE and DESC) at once.
                Rs6.Fields("DES1").Value = Text1(3).Text
                Rs6.Fields("DES2").Value = Text1(4).Text
                Rs6.Fields("DES3").Value = Text1(5).Text
                Rs6.Fields("DES4").Value = Text1(6).Text
                Rs6.Fields("DES5").Value = Text1(7).Text
                Rs6.Fields("DESP1").Value = Text1(3).Text
                Rs6.Fields("DESP2").Value = Text1(4).Text
                Rs6.Fields("DESP3").Value = Text1(5).Text
                Rs6.Fields("DESP4").Value = Text1(6).Text
                Rs6.Fields("DESP5").Value = Text1(7).Text
                Rs6.Fields("DESE1").Value = Text1(3).Text
                Rs6.Fields("DESE2").Value = Text1(4).Text
                Rs6.Fields("DESE3").Value = Text1(5).Text
                Rs6.Fields("DESE4").Value = Text1(6).Text
                Rs6.Fields("DESE5").Value = Text1(7).Text
                Rs6.Fields("DESC1").Value = Text1(3).Text
                Rs6.Fields("DESC2").Value = Text1(4).Text
                Rs6.Fields("DESC3").Value = Text1(5).Text
                Rs6.Fields("DESC4").Value = Text1(6).Text
                Rs6.Fields("DESC5").Value = Text1(7).Text
                ' QTY gets the BEODRQ text. The same unit price goes to QUP, UPCBC, UPINV, CST and
                ' PICST: a SCST of "12.5" ends up in all five fields.
                Rs6.Fields("QTY").Value = Text1(9).Text
                Rs6.Fields("UNIT").Value = Text1(8).Text
                Rs6.Fields("CUNIT").Value = Text1(8).Text
                Rs6.Fields("QUP").Value = Text1(10).Text
                Rs6.Fields("UPCBC").Value = Text1(10).Text
                Rs6.Fields("UPINV").Value = Text1(10).Text
                Rs6.Fields("CST").Value = Text1(10).Text
                Rs6.Fields("PICST").Value = Text1(10).Text
                Rs6.Fields("FCTY").Value = Text1(11).Text
                Rs6.Fields("FCTYNBR").Value = Text1(12).Text
                Rs6.Update()
            Else
				' On an existing row, only fields that are null get "" or 0, and this is saved
				' before the mapped fields are written. Values already present stay until the
				' assignments below overwrite the mapped ones.
				For x As Integer = 0 To Rs6.Fields.Count - 1
					If IsDBNull(Rs6.Fields(x).Value) Then
						If Rs6.Fields(x).Type = 202 Then
							Rs6.Fields(x).Value = ""
						Else
							Rs6.Fields(x).Value = 0
						End If
					End If
				Next x
				Rs6.Update()
                ' ITMREC is not rewritten here because the seek has already matched it to
                ' Text1(0).
                Rs6.Fields("CSREC").Value = Text1(0).Text
                Rs6.Fields("OURNBR").Value = Text1(2).Text
                Rs6.Fields("NBR").Value = Text1(1).Text
                Rs6.Fields("CODENBR").Value = Text1(1).Text
                Rs6.Fields("CBCNBR").Value = Text1(1).Text
                Rs6.Fields("PINBR").Value = Text1(1).Text
                Rs6.Fields("DES1").Value = Text1(3).Text
                Rs6.Fields("DES2").Value = Text1(4).Text
                Rs6.Fields("DES3").Value = Text1(5).Text
                Rs6.Fields("DES4").Value = Text1(6).Text
                Rs6.Fields("DES5").Value = Text1(7).Text
                Rs6.Fields("DESP1").Value = Text1(3).Text
                Rs6.Fields("DESP2").Value = Text1(4).Text
                Rs6.Fields("DESP3").Value = Text1(5).Text
                Rs6.Fields("DESP4").Value = Text1(6).Text
                Rs6.Fields("DESP5").Value = Text1(7).Text
                Rs6.Fields("DESE1").Value = Text1(3).Text
                Rs6.Fields("DESE2").Value = Text1(4).Text
                Rs6.Fields("DESE3").Value = Text1(5).Text
                Rs6.Fields("DESE4").Value = Text1(6).Text
                Rs6.Fields("DESE5").Value = Text1(7).Text
                Rs6.Fields("DESC1").Value = Text1(3).Text
                Rs6.Fields("DESC2").Value = Text1(4).Text
                Rs6.Fields("DESC3").Value = Text1(5).Text
                Rs6.Fields("DESC4").Value = Text1(6).Text
                Rs6.Fields("DESC5").Value = Text1(7).Text
                Rs6.Fields("QTY").Value = Text1(9).Text
                Rs6.Fields("UNIT").Value = Text1(8).Text
                Rs6.Fields("CUNIT").Value = Text1(8).Text
                Rs6.Fields("QUP").Value = Text1(10).Text
                Rs6.Fields("UPCBC").Value = Text1(10).Text
                Rs6.Fields("UPINV").Value = Text1(10).Text
                Rs6.Fields("CST").Value = Text1(10).Text
                Rs6.Fields("PICST").Value = Text1(10).Text
                Rs6.Fields("FCTY").Value = Text1(11).Text
                Rs6.Fields("FCTYNBR").Value = Text1(12).Text
                Rs6.Update()
            End If
            Rs1.MoveNext()
		Loop 
		
		' After the last order line, every flagged recordset is closed, a done message is shown,
		' and the form closes and brings CMBALL back.
		CloseRsConn()
		MsgBox("物料訂單已經被轉到物料 P/I 了 !!")
		Me.Close()
        CMBALL.Show()
	End Sub
End Class
