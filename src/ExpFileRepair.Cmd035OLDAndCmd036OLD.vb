' Two click handlers copy rows from a fixed source Access table, TABLE1 in a file under C:\DVP,
' into an application database, adding only keys the target does not already hold. Each handler
' opens two Jet connections with server-side, table-direct keyset recordsets, kept in shared
' fields. The flags RsOpAuto, RsOp1 and RsOp10 are "Y" while a recordset is open and cleared on
' close. For each source row, null-guarded, truncated and trimmed values are staged in
' ExpTableStru fields, then the target is searched with Seek and a new row is written when the key
' is missing. The customer handler also splits long names and addresses into 30-character parts
' before writing them.
Imports ADODB

Partial Public Class ExpFileRepair
    Inherits System.Windows.Forms.Form

    Private Sub Cmd035OLD_Click(sender As Object, e As EventArgs)
        ExpTableStru.AdoAllFile()

        ' The trailing semicolon on the path ends the Data Source pair, so the password key
        ' appended below starts a new pair, giving "...ALLGROUP.MDB;Jet OLEDB:Database
        ' Password=...".
        MdbAuto = OperDir & "ALLGROUP.MDB;"
        SqlAuto = "AUTODATA"

        ConnAuto = New Connection
        RsAuto = New Recordset
        ConnAuto.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" &
                       MdbAuto & "Jet OLEDB:Database Password=" & PSWD & ";")

        ' Seek needs a server-side cursor, an adCmdTableDirect open and an Index, which is why
        ' both recordsets are opened this way.
        RsAuto.CursorLocation = CursorLocationEnum.adUseServer
        RsAuto.Index = "NBR"
        RsAuto.Open(SqlAuto, ConnAuto, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        RsOpAuto = "Y"

        ' The source file path is fixed, and it is opened with an empty password instead of PSWD.
        Mdb10 = "C:\DVP\PRODUCT.MDB;"
        SqlString10 = "TABLE1"

        Conn10 = New Connection
        Rs10 = New Recordset
        Conn10.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" &
                       Mdb10 & "Jet OLEDB:Database Password='';")

        Rs10.CursorLocation = CursorLocationEnum.adUseServer
        Rs10.Index = "識別碼"
        Rs10.Open(SqlString10, Conn10, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        RsOp10 = "Y"

        Try
        ' If TABLE1 is empty, MoveFirst raises an error; Finally still closes both sides, and the
        ' exception skips the FINISHED message.
        Rs10.MoveFirst()

        While Not Rs10.EOF
            ' Each source field becomes "" when null, otherwise its first 22 characters trimmed; a
            ' 30-character NBR keeps characters 1 to 22.
            If IsDBNull(Rs10.Fields("NBR").Value) = True Then
                ExpTableStru.MNBR = ""
            Else
                ExpTableStru.MNBR = Trim(Mid(Rs10.Fields("NBR").Value, 1, 22))
            End If

            If IsDBNull(Rs10.Fields("BRAND").Value) = True Then
                ExpTableStru.MBND = ""
            Else
                ExpTableStru.MBND = Trim(Mid(Rs10.Fields("BRAND").Value, 1, 22))
            End If

            If IsDBNull(Rs10.Fields("DESCH").Value) = True Then
                ExpTableStru.MDS1 = ""
            Else
                ExpTableStru.MDS1 = Trim(Mid(Rs10.Fields("DESCH").Value, 1, 22))
            End If

            If IsDBNull(Rs10.Fields("DES1").Value) = True Then
                ExpTableStru.MDP1 = ""
            Else
                ExpTableStru.MDP1 = Trim(Mid(Rs10.Fields("DES1").Value, 1, 22))
            End If

            ' Rows with a blank key are skipped. Requery refreshes the target before each Seek,
            ' and Index is assigned again afterwards so the search runs on NBR.
            If Trim(ExpTableStru.MNBR) <> "" Then
                RsAuto.Requery(-1)

                RsAuto.Index = "NBR"
                RsAuto.Seek(ExpTableStru.MNBR)

                ' Seek leaves EOF when no row matches, and only then is a row added. Existing keys
                ' keep their stored values, and a key repeated in the source is inserted once.
                If RsAuto.EOF = True Then
                    RsAuto.AddNew()

                    ' Type 202 is ADO's adVarWChar. Text columns get "" and every other column
                    ' gets 0, so the first Update stores no nulls.
                    For NN As Integer = 0 To RsAuto.Fields.Count - 1
                        If RsAuto.Fields(NN).Type = 202 Then
                            RsAuto.Fields(NN).Value = ""
                        Else
                            RsAuto.Fields(NN).Value = 0
                        End If
                    Next NN

                    RsAuto.Update()

                    ' After the first Update, the new record stays current, so these assignments
                    ' edit it and the second Update saves them. NBR fills both NBR and OURNBR,
                    ' DESCH goes to DES1, and DES1 goes to DESP1.
                    RsAuto.Fields("NBR").Value = ExpTableStru.MNBR
                    RsAuto.Fields("OURNBR").Value = ExpTableStru.MNBR
                    RsAuto.Fields("BRAND").Value = ExpTableStru.MBND
                    RsAuto.Fields("DES1").Value = ExpTableStru.MDS1
                    RsAuto.Fields("DESP1").Value = ExpTableStru.MDP1

                    RsAuto.Update()
                End If
            Else
            End If

            Rs10.MoveNext()
        End While

        Finally
        ' CancelUpdate drops any edit left pending when an error stops a row between AddNew and
        ' Update; then both recordsets and connections are closed and their flags cleared.
        RsAuto.CancelUpdate()
        RsAuto.Close()
        ConnAuto.Close()
        RsOpAuto = ""

        Rs10.Close()
        Conn10.Close()
        RsOp10 = ""
        End Try

        MsgBox("FINISHED !!!")
    End Sub

    Private Sub Cmd036OLD_Click(sender As Object, e As EventArgs)
        ' The flow matches the handler above, but the target is CSTMLIST keyed on SNME, and the
        ' source is CSTMLISTA with TLE as the key, truncated to 14 characters.
        ExpTableStru.AdoCstmList()

        Mdb1 = OCstmDir & "CSTMLIST.MDB;"
        SqlString1 = "CSTMLIST"
        Conn1 = New Connection
        Rs1 = New Recordset
        Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" &
                       Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")

        Rs1.CursorLocation = CursorLocationEnum.adUseServer
        Rs1.Index = "SNME"
        Rs1.Open(SqlString1, Conn1, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        RsOp1 = "Y"

        Mdb10 = "C:\DVP\CSTMLISTA.MDB;"
        SqlString10 = "TABLE1"

        Conn10 = New Connection
        Rs10 = New Recordset
        Conn10.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" &
                       Mdb10 & "Jet OLEDB:Database Password='';")

        Rs10.CursorLocation = CursorLocationEnum.adUseServer
        Rs10.Index = "識別碼"
        Rs10.Open(SqlString10, Conn10, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        RsOp10 = "Y"

        Try
        Rs10.MoveFirst()

        While Not Rs10.EOF
            If IsDBNull(Rs10.Fields("TLE").Value) = True Then
                ExpTableStru.MNBR = ""
            Else
                ExpTableStru.MNBR = Trim(Mid(Rs10.Fields("TLE").Value, 1, 14))
            End If

            If Trim(ExpTableStru.MNBR) = "04438B" Then
                MsgBox("HERE !!")
            End If

            If IsDBNull(Rs10.Fields("NAMEA").Value) = True Then
                ExpTableStru.MDLA = ""
                ExpTableStru.MDLB = ""
            Else
                ' ChrChk reads CHRTYPE, and the sum of CCHI and CENG it leaves decides the split.
                ' A sum up to 30 keeps the whole name in MDLA. A larger sum gives two 30-character
                ' slices, and anything past character 60 is lost.
                ExpTableStru.MDLA = Trim(Rs10.Fields("NAMEA").Value)
                ExpOdrToHistory.CHRTYPE = Trim(ExpTableStru.MDLA)
                ExpOdrToHistory.ChrChk()

                If ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG > 30 Then
                    ExpTableStru.MDLA = Trim(Mid(ExpOdrToHistory.CHRTYPE, 1, 30))
                    ExpTableStru.MDLB = Trim(Mid(ExpOdrToHistory.CHRTYPE, 31, 30))
                Else
                    ExpTableStru.MDLA = ExpTableStru.MDLA
                    ExpTableStru.MDLB = ""
                End If
            End If

            If IsDBNull(Rs10.Fields("COUNTRY").Value) = True Then
                ExpTableStru.MDS1 = ""
            Else
                ' Country is upper-cased after truncation to 14 characters; TEL1 keeps up to 30.
                ExpTableStru.MDS1 = Trim(UCase(Mid(Rs10.Fields("COUNTRY").Value, 1, 14)))
            End If

            If IsDBNull(Rs10.Fields("TEL1").Value) = True Then
                ExpTableStru.MDP1 = ""
            Else
                ExpTableStru.MDP1 = Trim(Mid(Rs10.Fields("TEL1").Value, 1, 30))
            End If

            If IsDBNull(Rs10.Fields("ADD1").Value) = True Then
                ExpTableStru.MDE1 = ""
                ExpTableStru.MDE2 = ""
                ExpTableStru.MDE3 = ""
                ExpTableStru.MDE4 = ""
            Else
                ' The address is cut into 30-character slices from positions 1, 31, 61 and 91,
                ' chosen by the CCHI plus CENG sum. For example, a sum of 75 falls in the over-60,
                ' up-to-90 band and fills MDE1 to MDE3, leaving MDE4 empty.
                ExpTableStru.MDE1 = Trim(Rs10.Fields("ADD1").Value)
                ExpOdrToHistory.CHRTYPE = Trim(ExpTableStru.MDE1)
                ExpOdrToHistory.ChrChk()

                If ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG <= 30 Then
                    ExpTableStru.MDE1 = ExpTableStru.MDE1
                    ExpTableStru.MDE2 = ""
                    ExpTableStru.MDE3 = ""
                    ExpTableStru.MDE4 = ""
                Else
                    If ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG > 30 And ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG <= 60 Then
                        ExpTableStru.MDE1 = Trim(Mid(ExpOdrToHistory.CHRTYPE, 1, 30))
                        ExpTableStru.MDE2 = Trim(Mid(ExpOdrToHistory.CHRTYPE, 31, 30))
                        ExpTableStru.MDE3 = ""
                        ExpTableStru.MDE4 = ""
                    Else
                        If ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG > 60 And ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG <= 90 Then
                            ExpTableStru.MDE1 = Trim(Mid(ExpOdrToHistory.CHRTYPE, 1, 30))
                            ExpTableStru.MDE2 = Trim(Mid(ExpOdrToHistory.CHRTYPE, 31, 30))
                            ExpTableStru.MDE3 = Trim(Mid(ExpOdrToHistory.CHRTYPE, 61, 30))
                            ExpTableStru.MDE4 = ""
                        Else
                            If ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG > 90 And ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG <= 120 Then
                                ExpTableStru.MDE1 = Trim(Mid(ExpOdrToHistory.CHRTYPE, 1, 30))
                                ExpTableStru.MDE2 = Trim(Mid(ExpOdrToHistory.CHRTYPE, 31, 30))
                                ExpTableStru.MDE3 = Trim(Mid(ExpOdrToHistory.CHRTYPE, 61, 30))
                                ExpTableStru.MDE4 = Trim(Mid(ExpOdrToHistory.CHRTYPE, 91, 30))
                            Else
                                ' A sum above 120 shows a message for that row but still writes
                                ' four slices, so characters after position 120 are dropped.
                                MsgBox("OVER SIZE !!")
                                ExpTableStru.MDE1 = Trim(Mid(ExpOdrToHistory.CHRTYPE, 1, 30))
                                ExpTableStru.MDE2 = Trim(Mid(ExpOdrToHistory.CHRTYPE, 31, 30))
                                ExpTableStru.MDE3 = Trim(Mid(ExpOdrToHistory.CHRTYPE, 61, 30))
                                ExpTableStru.MDE4 = Trim(Mid(ExpOdrToHistory.CHRTYPE, 91, 30))
                            End If
                        End If
                    End If
                End If
            End If
            ' Blank keys are skipped, and Seek on SNME inserts only missing customers. Existing
            ' rows are never updated.
            If Trim(ExpTableStru.MNBR) <> "" Then
                Rs1.Requery(-1)

                Rs1.Index = "SNME"
                Rs1.Seek(ExpTableStru.MNBR)
                If Rs1.EOF = True Then
                    Rs1.AddNew()

                    For NN As Integer = 0 To Rs1.Fields.Count - 1
                        If Rs1.Fields(NN).Type = 202 Then
                            Rs1.Fields(NN).Value = ""
                        Else
                            Rs1.Fields(NN).Value = 0
                        End If
                    Next NN

                    Rs1.Update()

                    Rs1.Fields("SNME").Value = ExpTableStru.MNBR
                    Rs1.Fields("NAMEA").Value = ExpTableStru.MDLA
                    Rs1.Fields("NAMEB").Value = ExpTableStru.MDLB
                    Rs1.Fields("CNTY").Value = ExpTableStru.MDS1
                    Rs1.Fields("TEL1").Value = ExpTableStru.MDP1
                    Rs1.Fields("ADDA").Value = ExpTableStru.MDE1
                    Rs1.Fields("ADDB").Value = ExpTableStru.MDE2
                    Rs1.Fields("ADDC").Value = ExpTableStru.MDE3
                    ' A fourth address part equal to "1" is stored in ADDD as an empty string.
                    If Trim(ExpTableStru.MDE4) = "1" Then
                        Rs1.Fields("ADDD").Value = ""
                    Else
                        Rs1.Fields("ADDD").Value = ExpTableStru.MDE4
                    End If

                    Rs1.Update()
                End If
            Else
            End If

            Rs10.MoveNext()
        End While

        Finally
        ' Cleanup matches the first handler: pending edits are cancelled, both sides are closed,
        ' and RsOp1 and RsOp10 are cleared.
        Rs1.CancelUpdate()
        Rs1.Close()
        Conn1.Close()
        RsOp1 = ""

        Rs10.Close()
        Conn10.Close()
        RsOp10 = ""
        End Try

        ' This message is reached only when every source row was processed without an error.
        MsgBox("FINISHED !!!")
    End Sub
End Class
