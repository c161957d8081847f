' Copies qualifying item rows from a database under MrpTempDir into the CH and TW databases for
' the same MAODR, and handles grid clicks that load a picked value. CallMatOdr opens the temp file
' as Rs1 and the CH and TW files as Rs9 and Rs10. It sends each Rs1 row to one of them by its MAMK
' value, upserting on ITMREC. It then closes all three and reopens Rs1 on the file ChOrTw selects,
' so later code finds Rs1 open. The RsOp flags record which recordsets are open; the click handler
' fills TxtNbr(0) and runs the seek matching TxtR1Show.
Partial Public Class FrmNoMrpMatOdrp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Needs MAODR, PSWD and the directory fields set beforehand. On return, Rs1 and Conn1 are open
    ''' and RsOp1 is "Y", while Rs9 and Rs10 are closed.
    ''' </summary>
    Public Sub CallMatOdr()
        ExpTableStru.PINO = Trim$(MAODR)
        MfaBrarorexA.AllMatOdrFile()
        ' The trailing ";" ends the Data Source part. If MAODR is "X1", the connection string
        ' reads "Data Source=<MrpTempDir>X1.MDB; Jet OLEDB:Database Password=...".
        Mdb1 = MrpTempDir & MAODR & ".MDB" & ";"
        SqlString1 = "TABLE1"
        Conn1 = New ADODB.Connection
        Rs1 = New ADODB.Recordset
        Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & " Jet OLEDB:Database Password=" & PSWD & ";")
        ' Seek only works on a server-side cursor opened with adCmdTableDirect and an Index set,
        ' which is why every recordset here is opened this way.
        Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs1.Index = "ITMREC"
        Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp1 = "Y"
        ChOrTwMdb = "CH"
        ' Dir returns an empty string when the file is absent. AllMatOdrFile is then called again,
        ' this time with ChOrTwMdb already set to "CH".
        If Trim$(Dir(LfaChOdrDir & MAODR & ".MDB")) = "" Then
            MfaBrarorexA.AllMatOdrFile()
        End If
        Mdb9 = LfaChOdrDir & MAODR & ".MDB" & ";"
        SqlString9 = "TABLE1"
        Conn9 = New ADODB.Connection
        Rs9 = New ADODB.Recordset
        Conn9.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb9 & " Jet OLEDB:Database Password=" & PSWD & ";")
        Rs9.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs9.Index = "ITMREC"
        Rs9.Open(SqlString9, Conn9, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp9 = "Y"
        ChOrTwMdb = "TW"
        ' Same check for the TW file, with ChOrTwMdb now "TW".
        If Trim$(Dir(LfaTwOdrDir & MAODR & ".MDB")) = "" Then
            MfaBrarorexA.AllMatOdrFile()
        End If
        Mdb10 = LfaTwOdrDir & MAODR & ".MDB" & ";"
        SqlString10 = "TABLE1"
        Conn10 = New ADODB.Connection
        Rs10 = New ADODB.Recordset
        Conn10.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb10 & " Jet OLEDB:Database Password=" & PSWD & ";")
        Rs10.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs10.Index = "ITMREC"
        Rs10.Open(SqlString10, Conn10, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp10 = "Y"

        If Rs1.EOF = False Then Rs1.MoveFirst()
        While Rs1.EOF = False
            ' Rows with a blank SFCTY or "A000" are skipped and copied to neither database.
            If Trim(Rs1.Fields("SFCTY").Value) <> "" And Trim(Rs1.Fields("SFCTY").Value) <> "A000" Then
                ' MAMK "2" sends the row to the TW recordset Rs10; any other value, including
                ' blank, sends it to the CH recordset Rs9.
                If Trim(Rs1.Fields("MAMK").Value) = "2" Then
                    ' Requery refreshes the recordset before seeking, so rows added earlier in
                    ' this loop can be matched. The Index is set again before the Seek.
                    Rs10.Requery()
                    Rs10.Index = "ITMREC"
                    Rs10.Seek(Rs1.Fields("ITMREC").Value, ADODB.SeekEnum.adSeekFirstEQ)
                    ' EOF after the seek means no row has this ITMREC, so a new one is added.
                    If Rs10.EOF = True Then
                        Rs10.AddNew()
                        ' The new row is first saved with "" in text columns and 0 in all others.
                        ' Any column past Rs1's field count keeps these defaults.
                        For I As Integer = 0 To Rs10.Fields.Count - 1
                            If Rs10.Fields(I).Type = 202 Then
                                Rs10.Fields(I).Value = "" '=== adVarWChar
                            Else
                                Rs10.Fields(I).Value = 0
                            End If
                        Next
                        Rs10.Update()
                        ' Fields are copied by position, not by name, so both tables must list
                        ' their columns in the same order, and Rs10 needs at least as many fields
                        ' as Rs1.
                        For I As Integer = 0 To Rs1.Fields.Count - 1
                            Rs10.Fields(I).Value = Rs1.Fields(I).Value
                        Next
                        Rs10.Update()
                    Else
                        ' For an existing row, only null columns are set to defaults before the
                        ' positional copy overwrites the matched fields.
                        For I As Integer = 0 To Rs10.Fields.Count - 1
                            If IsDBNull(Rs10.Fields(I).Value) Then
                                If Rs10.Fields(I).Type = 202 Then
                                    Rs10.Fields(I).Value = "" '=== adVarWChar
                                Else
                                    Rs10.Fields(I).Value = 0
                                End If
                            End If
                        Next
                        Rs10.Update()
                        For I As Integer = 0 To Rs1.Fields.Count - 1
                            Rs10.Fields(I).Value = Rs1.Fields(I).Value
                        Next
                        Rs10.Update()
                    End If
                Else
                    ' Same upsert as above, written against the CH recordset Rs9.
                    Rs9.Requery()
                    Rs9.Index = "ITMREC"
                    Rs9.Seek(Rs1.Fields("ITMREC").Value, ADODB.SeekEnum.adSeekFirstEQ)
                    If Rs9.EOF = True Then
                        Rs9.AddNew()
                        For I As Integer = 0 To Rs9.Fields.Count - 1
                            If Rs9.Fields(I).Type = 202 Then
                                Rs9.Fields(I).Value = "" '=== adVarWChar
                            Else
                                Rs9.Fields(I).Value = 0
                            End If
                        Next
                        Rs9.Update()
                        For I As Integer = 0 To Rs1.Fields.Count - 1
                            Rs9.Fields(I).Value = Rs1.Fields(I).Value
                        Next
                        Rs9.Update()
                    Else
                        For I As Integer = 0 To Rs9.Fields.Count - 1
                            If IsDBNull(Rs9.Fields(I).Value) Then
                                If Rs9.Fields(I).Type = 202 Then
                                    Rs9.Fields(I).Value = "" '=== adVarWChar
                                Else
                                    Rs9.Fields(I).Value = 0
                                End If
                            End If
                        Next
                        Rs9.Update()
                        For I As Integer = 0 To Rs1.Fields.Count - 1
                            Rs9.Fields(I).Value = Rs1.Fields(I).Value
                        Next
                        Rs9.Update()
                    End If
                End If
            End If
            Rs1.MoveNext()
        End While
        ' After the loop, all three recordsets and connections are closed and their flags are set
        ' to "N".
        Rs1.Close()
        Conn1.Close()
        RsOp1 = "N"

        Rs9.Close()
        Conn9.Close()
        RsOp9 = "N"

        Rs10.Close()
        Conn10.Close()
        RsOp10 = "N"

        ' Rs1 is reopened on the TW file when ChOrTw is "TW" and on the CH file otherwise.
        ' ChOrTwMdb is set to match.
        If ChOrTw = "TW" Then
            ChOrTwMdb = "TW"
            Mdb1 = LfaTwOdrDir & MAODR & ".MDB" & ";"
            SqlString1 = "TABLE1"
            Conn1 = New ADODB.Connection
            Rs1 = New ADODB.Recordset
            Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & " Jet OLEDB:Database Password=" & PSWD & ";")
            Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs1.Index = "ITMREC"
            Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp1 = "Y"
        Else
            ChOrTwMdb = "CH"
            Mdb1 = LfaChOdrDir & MAODR & ".MDB" & ";"
            SqlString1 = "TABLE1"
            Conn1 = New ADODB.Connection
            Rs1 = New ADODB.Recordset
            Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & " Jet OLEDB:Database Password=" & PSWD & ";")
            Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs1.Index = "ITMREC"
            Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp1 = "Y"
        End If
    End Sub

    Private Sub DGd1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DGd1.MouseClick
        ' DGd1 comes from the current row. For "ODQTRCD" the value is taken from column 0.
        If TxtR1Show = "ODQTRCD" Then
            TxtNbr(0).Text = DGd1(0, DGd1.CurrentRow.Index).Value
            LodQtRcdSeek()
        End If
        ' For the three order modes the value comes from column 1. The two Ifs test different
        ' TxtR1Show values, so at most one branch runs per click.
        If TxtR1Show = "MATODR" Or TxtR1Show = "PLODR" Or TxtR1Show = "PMODR" Then
            TxtNbr(0).Text = DGd1(1, DGd1.CurrentRow.Index).Value
            PlMaOdrItemSeek()
        End If
    End Sub
End Class
