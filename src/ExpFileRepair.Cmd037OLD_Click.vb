' Copies factory records from TABLE1 in the Access database at C:\DVP into the FCTYLIST table in
' the configured factory directory. Both Jet connections and recordsets live in shared ProSinMdl01
' fields, and the RsOp flags mark them as open. Each source row is normalised into ExpTableStru
' fields, and ExpOdrToHistory's character counters are used to split the address into up to three
' lines. The row's code is then looked up through the CODE index. A missing code gets a new record
' filled with defaults, while an existing record has its null fields filled and its address and
' short name overwritten.
Partial Public Class ExpFileRepair
    Inherits System.Windows.Forms.Form

    Private Sub Cmd037OLD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ExpTableStru.AdoFaList()
        ' The trailing semicolon lets the connection string read "Data Source=...MDB;Jet
        ' OLEDB:Database Password=..." when the parts are joined.
        ProSinMdl01.Mdb1 = ProSinMdl01.OFctyDir & "FCTYLIST.MDB;"
        ProSinMdl01.SqlString1 = "FCTYLIST"

        ProSinMdl01.Conn1 = New ADODB.Connection
        ProSinMdl01.Rs1 = New ADODB.Recordset
        ProSinMdl01.Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & ProSinMdl01.Mdb1 & "Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
        ProSinMdl01.Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        ' Seek needs a server-side cursor, an index chosen before Open, and option 512
        ' (adCmdTableDirect), which opens the table itself rather than a query.
        ProSinMdl01.Rs1.Index = "CODE"
        ProSinMdl01.Rs1.Open(ProSinMdl01.SqlString1, ProSinMdl01.Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, 512)
        ' "Y" marks Rs1 as open, and the end of the method clears it to "".
        ProSinMdl01.RsOp1 = "Y"

        ProSinMdl01.Mdb10 = "C:\DVP\FCTYLIST.MDB;"
        ProSinMdl01.SqlString10 = "TABLE1"

        ProSinMdl01.Conn10 = New ADODB.Connection
        ProSinMdl01.Rs10 = New ADODB.Recordset

        ProSinMdl01.Conn10.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & ProSinMdl01.Mdb10 & "Jet OLEDB:Database Password='';")
        ProSinMdl01.Rs10.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        ProSinMdl01.Rs10.Index = "識別碼"
        ProSinMdl01.Rs10.Open(ProSinMdl01.SqlString10, ProSinMdl01.Conn10, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, 512)
        ProSinMdl01.RsOp10 = "Y"

        ' MoveFirst is skipped when TABLE1 is empty, which would raise an error.
        If Not (ProSinMdl01.Rs10.BOF And ProSinMdl01.Rs10.EOF) Then ProSinMdl01.Rs10.MoveFirst()
        Do Until ProSinMdl01.Rs10.EOF
            ' A null CODE leaves MNBR empty, so the row is not written. Otherwise only the first 8
            ' characters are kept, e.g. "12345678AB" becomes "12345678".
            If IsDBNull(ProSinMdl01.Rs10.Fields("CODE").Value) Then
                ExpTableStru.MNBR = ""
            Else
                ExpTableStru.MNBR = Trim(Mid(ProSinMdl01.Rs10.Fields("CODE").Value, 1, 8))
            End If
            If Trim(ExpTableStru.MNBR) = "8617" Then
            End If
            If IsDBNull(ProSinMdl01.Rs10.Fields("NAME").Value) Then
                ExpTableStru.MDLA = ""
                ExpTableStru.MDLB = ""
            Else
                ExpTableStru.MDLA = Trim(ProSinMdl01.Rs10.Fields("NAME").Value)
                ' ChrChk fills CCHI and CENG from CHRTYPE. When their sum exceeds 30 the name is
                ' cut to 30 characters, otherwise it is kept whole. MDLB is emptied in every
                ' branch.
                ExpOdrToHistory.CHRTYPE = Trim(ExpTableStru.MDLA)
                ExpOdrToHistory.ChrChk()
                If ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG > 30 Then
                    ExpTableStru.MDLA = Trim(Mid(ExpOdrToHistory.CHRTYPE, 1, 30))
                    ExpTableStru.MDLB = ""
                Else
                    ExpTableStru.MDLA = ExpTableStru.MDLA
                    ExpTableStru.MDLB = ""
                End If
            End If

            If IsDBNull(ProSinMdl01.Rs10.Fields("SIMPNAME").Value) Then
                ExpTableStru.MDS1 = ""
            Else
                ' The short name keeps its first 8 characters, upper-cased and trimmed.
                ExpTableStru.MDS1 = Trim(UCase(Mid(ProSinMdl01.Rs10.Fields("SIMPNAME").Value, 1, 8)))
            End If

            If IsDBNull(ProSinMdl01.Rs10.Fields("TEL1").Value) Then
                ExpTableStru.MDP1 = ""
            Else
                ExpTableStru.MDP1 = Trim(Mid(ProSinMdl01.Rs10.Fields("TEL1").Value, 1, 30))
            End If
            ' The address lines are reset for each row because the mixed branch below can leave
            ' MDE2 or MDE3 unassigned, and they would otherwise keep the previous row's text.
            ExpTableStru.MDE1 = ""
            ExpTableStru.MDE2 = ""
            ExpTableStru.MDE3 = ""
            ExpTableStru.MDE4 = ""
            If IsDBNull(ProSinMdl01.Rs10.Fields("ADD1").Value) Then
                ExpTableStru.MDE1 = ""
                ExpTableStru.MDE2 = ""
                ExpTableStru.MDE3 = ""
                ExpTableStru.MDE4 = ""
            Else
                ExpTableStru.MDE1 = Trim(ProSinMdl01.Rs10.Fields("ADD1").Value)
                ExpOdrToHistory.CHRTYPE = Trim(ExpTableStru.MDE1)
                ' ChrChk4 fills the per-segment counters CCHI..CCHI4 and CENG..CENG4 and the Tbyte
                ' values that drive the split below.
                ExpOdrToHistory.ChrChk4()

                ' With all CCHI counters zero, the address is cut into fixed 30-character slices
                ' (1-30, 31-60, 61-90). The second and third slices are kept only when Tbyte2 or
                ' Tbyte3 is nonzero, so a 70-character address gives lines of 30, 30 and 10.
                If ExpOdrToHistory.CCHI + ExpOdrToHistory.CCHI2 + ExpOdrToHistory.CCHI3 + ExpOdrToHistory.CCHI4 = 0 Then
                    ExpTableStru.MDE1 = Trim(Mid(ExpOdrToHistory.CHRTYPE, 1, 30))
                    If ExpOdrToHistory.Tbyte2 <> 0 Then
                        ExpTableStru.MDE2 = Trim(Mid(ExpOdrToHistory.CHRTYPE, 31, 30))
                    Else
                        ExpTableStru.MDE2 = ""
                    End If
                    If ExpOdrToHistory.Tbyte3 <> 0 Then
                        ExpTableStru.MDE3 = Trim(Mid(ExpOdrToHistory.CHRTYPE, 61, 30))
                    Else
                        ExpTableStru.MDE3 = ""
                    End If
                    ExpTableStru.MDE4 = ""
                Else
                    ' With all CENG counters zero, only two 15-character lines are taken
                    ' (characters 1-15 and 16-30), and anything past character 30 is dropped.
                    If ExpOdrToHistory.CENG + ExpOdrToHistory.CENG2 + ExpOdrToHistory.CENG3 + ExpOdrToHistory.CENG4 = 0 Then
                        ExpTableStru.MDE1 = Trim(Mid(ExpOdrToHistory.CHRTYPE, 1, 15))
                        ExpTableStru.MDE2 = Trim(Mid(ExpOdrToHistory.CHRTYPE, 16, 15))
                        ExpTableStru.MDE3 = ""
                        ExpTableStru.MDE4 = ""
                    Else
                        ' Mixed case: the first line takes CCHI/2 + CENG - 1 characters, e.g.
                        ' CCHI=10 and CENG=6 give 10. CInt rounds halves to even, so 2.5 becomes
                        ' 2. The line's last character is kept in SeekChr1 to find where the
                        ' second line starts.
                        If ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG <= 30 Then
                            ExpTableStru.MDE1 = Trim(Microsoft.VisualBasic.Left(ExpOdrToHistory.CHRTYPE, CInt(ExpOdrToHistory.CCHI / 2 + ExpOdrToHistory.CENG - 1)))
                            ExpOdrToHistory.SeekChr1 = Trim(Microsoft.VisualBasic.Right(ExpTableStru.MDE1, 1))
                        End If
                        ' The second line is built only when its counts total 1 to 30. With no
                        ' third segment it takes the rightmost CCHI2/2 + CENG2 + 1 characters.
                        ' Otherwise it searches for SeekChr1 from position Len(MDE1), at least 1,
                        ' and takes Tbyte2 characters after the match. If no match is found, MDE2
                        ' stays empty.
                        If ExpOdrToHistory.CCHI2 + ExpOdrToHistory.CENG2 > 0 And ExpOdrToHistory.CCHI2 + ExpOdrToHistory.CENG2 <= 30 Then
                            If ExpOdrToHistory.Tbyte3 = 0 Then
                                ExpTableStru.MDE2 = Trim(Microsoft.VisualBasic.Right(ExpOdrToHistory.CHRTYPE, CInt(ExpOdrToHistory.CCHI2 / 2 + ExpOdrToHistory.CENG2 + 1)))
                                ExpOdrToHistory.SeekChr2 = Trim(Microsoft.VisualBasic.Right(ExpTableStru.MDE2, 1))
                            Else
                                If InStr(Math.Max(1, Len(ExpTableStru.MDE1)), Trim(ExpOdrToHistory.CHRTYPE), ExpOdrToHistory.SeekChr1) <> 0 Then
                                    ExpTableStru.MDE2 = Trim(Mid(ExpOdrToHistory.CHRTYPE, InStr(Math.Max(1, Len(ExpTableStru.MDE1)), Trim(ExpOdrToHistory.CHRTYPE), ExpOdrToHistory.SeekChr1) + 1, ExpOdrToHistory.Tbyte2))
                                    ExpOdrToHistory.SeekChr2 = Trim(Microsoft.VisualBasic.Right(ExpTableStru.MDE2, 1))
                                End If
                            End If
                        End If

                        ' The third line follows the same pattern. With no fourth segment it takes
                        ' the rightmost Tbyte3 characters. Otherwise it takes Tbyte3 characters
                        ' after SeekChr2, searching from TByte1 + Tbyte2 - 2.
                        If ExpOdrToHistory.CCHI3 + ExpOdrToHistory.CENG3 > 0 And ExpOdrToHistory.CCHI3 + ExpOdrToHistory.CENG3 <= 30 Then
                            If ExpOdrToHistory.Tbyte4 = 0 Then
                                ExpTableStru.MDE3 = Trim(Microsoft.VisualBasic.Right(ExpOdrToHistory.CHRTYPE, ExpOdrToHistory.Tbyte3))
                            Else
                                If InStr(ExpOdrToHistory.TByte1 + ExpOdrToHistory.Tbyte2 - 2, Trim(ExpOdrToHistory.CHRTYPE), ExpOdrToHistory.SeekChr2) <> 0 Then
                                    ExpTableStru.MDE3 = Trim(Mid(ExpOdrToHistory.CHRTYPE, InStr(ExpOdrToHistory.TByte1 + ExpOdrToHistory.Tbyte2 - 2, Trim(ExpOdrToHistory.CHRTYPE), ExpOdrToHistory.SeekChr2) + 1, ExpOdrToHistory.Tbyte3))
                                End If
                            End If
                        End If
                        ' A fourth segment is never copied, so MDE4 stays empty.
                        If ExpOdrToHistory.CCHI4 + ExpOdrToHistory.CENG4 > 0 And ExpOdrToHistory.CCHI4 + ExpOdrToHistory.CENG4 <= 30 Then
                            ExpTableStru.MDE4 = ""
                        End If
                    End If

                End If
            End If

            ' Rows without a code are skipped entirely.
            If Trim(ExpTableStru.MNBR) <> "" Then
                ' Requery refreshes Rs1 so that codes added in earlier iterations are found. The
                ' index is set again before Seek.
                ProSinMdl01.Rs1.Requery(-1)
                ProSinMdl01.Rs1.Index = "CODE"
                ProSinMdl01.Rs1.Seek(ExpTableStru.MNBR, ADODB.SeekEnum.adSeekFirstEQ)
                ' adSeekFirstEQ leaves the recordset at EOF when no record has this code, which
                ' selects the insert path.
                If ProSinMdl01.Rs1.EOF Then
                    ProSinMdl01.Rs1.AddNew()
                    ' Every column first gets a default ("" for adVarWChar, 0 otherwise) and is
                    ' committed. The copied values are then written and committed with a second
                    ' Update.
                    For I As Integer = 0 To ProSinMdl01.Rs1.Fields.Count - 1
                        If ProSinMdl01.Rs1.Fields(I).Type = ADODB.DataTypeEnum.adVarWChar Then
                            ProSinMdl01.Rs1.Fields(I).Value = ""
                        Else
                            ProSinMdl01.Rs1.Fields(I).Value = 0
                        End If
                    Next
                    ProSinMdl01.Rs1.Update()
                    ProSinMdl01.Rs1.Fields("CODE").Value = ExpTableStru.MNBR
                    ProSinMdl01.Rs1.Fields("NAME").Value = ExpTableStru.MDLA
                    ProSinMdl01.Rs1.Fields("SNME").Value = ExpTableStru.MDS1
                    ProSinMdl01.Rs1.Fields("TEL1").Value = ExpTableStru.MDP1
                    ProSinMdl01.Rs1.Fields("ADD1").Value = ExpTableStru.MDE1
                    ProSinMdl01.Rs1.Fields("ADD2").Value = ExpTableStru.MDE2
                    ProSinMdl01.Rs1.Fields("ADD3").Value = ExpTableStru.MDE3
                    If Trim(ExpTableStru.MDE4) = "1" Then
                        ProSinMdl01.Rs1.Fields("ADD4").Value = ""
                    Else
                        ProSinMdl01.Rs1.Fields("ADD4").Value = ExpTableStru.MDE4
                    End If
                    ProSinMdl01.Rs1.Update()
                Else
                    ' For an existing record, only null columns receive defaults, each committed
                    ' as it is set. After that, the address lines and short name are overwritten
                    ' and ADD4 is cleared, while CODE, NAME and TEL1 keep their stored values.
                    For I As Integer = 0 To ProSinMdl01.Rs1.Fields.Count - 1
                        If IsDBNull(ProSinMdl01.Rs1.Fields(I).Value) Then
                            If ProSinMdl01.Rs1.Fields(I).Type = ADODB.DataTypeEnum.adVarWChar Then
                                ProSinMdl01.Rs1.Fields(I).Value = ""
                            Else
                                ProSinMdl01.Rs1.Fields(I).Value = 0
                            End If
                            ProSinMdl01.Rs1.Update()
                        End If
                    Next
                    ProSinMdl01.Rs1.Fields("ADD1").Value = ExpTableStru.MDE1
                    ProSinMdl01.Rs1.Fields("ADD2").Value = ExpTableStru.MDE2
                    ProSinMdl01.Rs1.Fields("ADD3").Value = ExpTableStru.MDE3
                    ProSinMdl01.Rs1.Fields("ADD4").Value = ""
                    ProSinMdl01.Rs1.Fields("SNME").Value = Trim(ExpTableStru.MDS1)
                    ProSinMdl01.Rs1.Update()
                End If
            End If
            ' Advancing here, after the target write, means every source row is visited once until
            ' EOF.
            ProSinMdl01.Rs10.MoveNext()
        Loop

        ' Both recordsets and connections are closed and their flags cleared before the completion
        ' message is shown.
        ProSinMdl01.Rs1.Close()
        ProSinMdl01.Conn1.Close()
        ProSinMdl01.RsOp1 = ""
        ProSinMdl01.Rs10.Close()
        ProSinMdl01.Conn10.Close()
        ProSinMdl01.RsOp10 = ""
        MsgBox("FINISHED !!!")
    End Sub

End Class
