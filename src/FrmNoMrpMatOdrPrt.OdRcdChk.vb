' Opens keyed Jet tables through ADO and drives a small edit panel for one order record's dates
' and marks. OpenRs8 and OpenRs2 each open a server-side, table-direct recordset on a named index
' so Seek can be used, and set "Y" in RsOp8 or RsOp2. OdRcdChk needs Rs2 already open. It seeks
' the record keyed by PINO, loads its SHMK and SDMK fields into the Text8 boxes and lays out the
' panel. Text8_KeyDown moves focus between the boxes. PageDown in a box, or CmdToWord_Click after
' ControlHide, hands off to OdRcdChgA.
Option Strict Off
Option Explicit On
Partial Public Class FrmNoMrpMatOdrPrt
    Inherits System.Windows.Forms.Form

    Public Sub OpenRs8()
        ' The database file depends on ChOrTw: exactly "TW" picks TWPARTFA.MDB, and any other
        ' value, including empty, picks CHPARTFA.MDB. Both branches otherwise open TABLE1 the same
        ' way.
        If ChOrTw = "TW" Then
            Call AdoTaiwanPartsFaList()
            Conn8 = New ADODB.Connection
            Rs8 = New ADODB.Recordset
            ' Mdb8 keeps a trailing semicolon, which ends the Data Source clause so the password
            ' clause after it is read as a separate setting.
            Mdb8 = LmfaDir & "TWPARTFA.MDB;"
            SqlString8 = "TABLE1"
            Conn8.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb8 _
                    & " Jet OLEDB:Database Password=" & PSWD & ";")
            ' A server-side cursor, an Index set before Open and adCmdTableDirect together make
            ' the recordset one that ADO Seek can position by the CODE index.
            Rs8.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs8.Index = "CODE"
            Rs8.Open(SqlString8, Conn8, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            ' RsOp8 is set to "Y" only after Open returns, so it marks that Rs8 is open.
            RsOp8 = "Y"
        Else
            Call AdoChinaPartsFaList()
            Conn8 = New ADODB.Connection
            Rs8 = New ADODB.Recordset
            Mdb8 = LmfaDir & "CHPARTFA.MDB;"
            SqlString8 = "TABLE1"
            Conn8.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb8 _
                    & " Jet OLEDB:Database Password=" & PSWD & ";")
            Rs8.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs8.Index = "CODE"
            Rs8.Open(SqlString8, Conn8, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp8 = "Y"
        End If
    End Sub
    Public Sub OpenRs4()
    End Sub
    Public Sub OpenRs2()
        ' TODES is assigned before AdoMaodRcrd runs, so that call sees "NOMRP".
        TODES = "NOMRP"
        Call AdoMaodRcrd()
        Conn2 = New ADODB.Connection
        Rs2 = New ADODB.Recordset
        Mdb2 = StkDir & "PMAODRCD.MDB;"
        SqlString2 = "TABLE1"
        Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 _
                        & " Jet OLEDB:Database Password=" & PSWD & ";")
        Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        ' MAODNBR is the index OdRcdChk later seeks with PINO.
        Rs2.Index = "MAODNBR"
        Rs2.Open(SqlString2, Conn2, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp2 = "Y"
    End Sub
    Public Sub OdRcdChk()
        Dim I As Integer
        ControlHide()
        Me.Top = ScrRate * 1200
        Me.Left = ScrRate2 * 1800
        Me.Width = ScrRate2 * 6000
        Me.Height = ScrRate * 5000
        ' Requery refreshes Rs2 so rows changed since OpenRs2 are seen, and Rs2 must already be
        ' open for this to work. Seek then lands on the PINO record, or at EOF when none matches.
        Rs2.Requery()
        Rs2.Index = "MAODNBR"
        Rs2.Seek(PINO)
        If Rs2.EOF = False Then
            With Rs2
                ' Every null field is replaced in place: adVarWChar fields get an empty string and
                ' all other types get 0. Update writes these back, so the Text assignments below
                ' never receive DBNull.
                For I = 0 To .Fields.Count - 1
                    If IsDBNull(.Fields(I).Value) = True Then
                        If .Fields(I).Type = ADODB.DataTypeEnum.adVarWChar Then
                            .Fields(I).Value = ""
                        Else
                            .Fields(I).Value = 0
                        End If
                    End If
                Next
                .Update()
                ' Text8(0) and Text8(1) keep whatever they held; only the mark boxes are loaded
                ' from the record.
                Text8(0).Text = Text8(0).Text
                Text8(1).Text = Text8(1).Text
                ' SHMK1 to SHMK10 fill Text8(2) to Text8(11), and SDMK1 to SDMK10 fill Text8(12)
                ' to Text8(21), matching the two columns laid out below.
                Text8(2).Text = Rs2.Fields("SHMK1").Value
                Text8(3).Text = Rs2.Fields("SHMK2").Value
                Text8(4).Text = Rs2.Fields("SHMK3").Value
                Text8(5).Text = Rs2.Fields("SHMK4").Value
                Text8(6).Text = Rs2.Fields("SHMK5").Value
                Text8(7).Text = Rs2.Fields("SHMK6").Value
                Text8(8).Text = Rs2.Fields("SHMK7").Value
                Text8(9).Text = Rs2.Fields("SHMK8").Value
                Text8(10).Text = Rs2.Fields("SHMK9").Value
                Text8(11).Text = Rs2.Fields("SHMK10").Value
                Text8(12).Text = Rs2.Fields("SDMK1").Value
                Text8(13).Text = Rs2.Fields("SDMK2").Value
                Text8(14).Text = Rs2.Fields("SDMK3").Value
                Text8(15).Text = Rs2.Fields("SDMK4").Value
                Text8(16).Text = Rs2.Fields("SDMK5").Value
                Text8(17).Text = Rs2.Fields("SDMK6").Value
                Text8(18).Text = Rs2.Fields("SDMK7").Value
                Text8(19).Text = Rs2.Fields("SDMK8").Value
                Text8(20).Text = Rs2.Fields("SDMK9").Value
                Text8(21).Text = Rs2.Fields("SDMK10").Value
            End With
        Else
            ' With no matching record, all twenty mark boxes are cleared and the two date boxes
            ' are kept.
            Text8(0).Text = Text8(0).Text
            Text8(1).Text = Text8(1).Text
            Text8(2).Text = ""
            Text8(3).Text = ""
            Text8(4).Text = ""
            Text8(5).Text = ""
            Text8(6).Text = ""
            Text8(7).Text = ""
            Text8(8).Text = ""
            Text8(9).Text = ""
            Text8(10).Text = ""
            Text8(11).Text = ""
            Text8(12).Text = ""
            Text8(13).Text = ""
            Text8(14).Text = ""
            Text8(15).Text = ""
            Text8(16).Text = ""
            Text8(17).Text = ""
            Text8(18).Text = ""
            Text8(19).Text = ""
            Text8(20).Text = ""
            Text8(21).Text = ""
        End If
        ' Label5(6) and Label5(7) prompt for the two dates in year/month/day form, 300 scaled
        ' units apart, with Text8(0) and Text8(1) beside them. For example, Text8(1).Left is (100
        ' + 3800) × ScrRate2 = 3900 × ScrRate2.
        For I = 6 To 7
            Label5(I).Visible = True
            Label5(I).Top = ScrRate * 100 + (I - 6) * 300 * ScrRate
            Label5(I).Left = ScrRate2 * 100
            Label5(I).Width = ScrRate2 * 3800
            Label5(I).Height = ScrRate * 300
            Label5(6).Text = "請輸入或修改下單日期 (西元年/月/日) 格式 "
            Label5(7).Text = "請輸入或修改交貨日期 (西元年/月/日) 格式 "
            Text8(I - 6).Visible = True
            Text8(I - 6).Top = Label5(I).Top
            Text8(I - 6).Left = Label5(I).Width + Label5(I).Left
            Text8(I - 6).Height = Label5(I).Height
            Text8(I - 6).Width = ScrRate2 * 1500
        Next
        Label5(8).Visible = True
        Label5(8).Left = ScrRate2 * 100
        Label5(8).Top = Label5(7).Top + 400 * ScrRate
        Label5(8).Height = ScrRate * 270
        Label5(8).Width = ScrRate2 * 2000
        Label5(8).Text = "請輸入或修改正嘜:"
        Label5(9).Visible = True
        Label5(9).Left = ScrRate2 * 2900
        Label5(9).Top = Label5(8).Top
        Label5(9).Height = ScrRate * 270
        Label5(9).Width = ScrRate2 * 2000
        Label5(9).Text = "請輸入或修改側嘜:"
        ' Each pass sets one row: Text8(I) in the left column, limited to 20 characters, and
        ' Text8(I + 10) in the right column, limited to 15. Rows start 350 below Label5(8) and
        ' step by 300, so for I = 11 the row sits 350 + 9 × 300 = 3050 scaled units below it.
        For I = 2 To 11
            Text8(I).Visible = True
            Text8(I).MaxLength = 20
            Text8(I).Top = Label5(8).Top + ScrRate * 350 + ScrRate * (I - 2) * 300
            Text8(I).Left = Label5(8).Left
            Text8(I).Width = ScrRate2 * 2700
            Text8(I).Height = ScrRate * 300
            Text8(I + 10).Visible = True
            Text8(I + 10).MaxLength = 15
            Text8(I + 10).Top = Label5(8).Top + ScrRate * 350 + ScrRate * (I - 2) * 300
            Text8(I + 10).Left = Label5(9).Left
            Text8(I + 10).Width = ScrRate2 * 2700
            Text8(I + 10).Height = ScrRate * 300
        Next
        CmdToWord.Visible = True
        ' The continue button sits 400 below Text8(21), the last row, and spans the form's full
        ' width of 6000.
        CmdToWord.Top = Text8(21).Top + 400 * ScrRate
        CmdToWord.Left = ScrRate2 * 0
        CmdToWord.Height = ScrRate * 500
        CmdToWord.Width = ScrRate2 * 6000
        CmdToWord.Text = "請點此一下繼續 !!!! "
        Text8(0).Focus()
    End Sub
    Private Sub CmdToWord_Click(ByVal System_Object_sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Controls are hidden first so the panel is cleared before OdRcdChgA takes over.
        Call ControlHide()
        Call OdRcdChgA()
    End Sub
    Private Sub Text8_KeyDown(ByVal System_Object_sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim sender As Object
        Dim I As Integer
        ' Each box's TabIndex is reset to its array index on every key press, so sender.TabIndex
        ' can index Text8 below.
        For I = 0 To 22
            Text8(I).TabIndex = I
        Next
        sender = System_Object_sender
        ' Enter advances one box but stays put at Text8(21).
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            If sender.TabIndex < 21 Then
                Text8(sender.TabIndex + 1).Focus()
            Else
            End If
        End If
        ' RButton, like Down, advances one box and wraps from Text8(21) back to Text8(2), the
        ' first mark box.
        If e.KeyCode = Windows.Forms.Keys.RButton Then
            If sender.TabIndex < 21 Then
                Text8(sender.TabIndex + 1).Focus()

            Else
                Text8(2).Focus()
            End If
        End If
        '向上
        If e.KeyCode = Windows.Forms.Keys.Up Then
            ' Up steps back one box as far as Text8(2), so Up in Text8(12) goes to Text8(11). From
            ' Text8(2) or either date box, Up jumps to Text8(0).
            If sender.TabIndex > 2 Then
                Text8(sender.TabIndex - 1).Focus()
            Else
                Text8(0).Focus()
            End If
        End If
        '向下
        If e.KeyCode = Windows.Forms.Keys.Down Then
            If sender.TabIndex < 21 Then
                Text8(sender.TabIndex + 1).Focus()
            Else
                Text8(2).Focus()
            End If
        End If
        ' PageDown calls OdRcdChgA directly, without the ControlHide call that CmdToWord_Click
        ' makes first.
        If e.KeyCode = Windows.Forms.Keys.PageDown Then
            Call OdRcdChgA()
        End If
    End Sub
End Class
