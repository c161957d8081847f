' Both routines move a password-protected Jet database aside and copy into its replacement every
' PIRECORD row from the moved file whose PINUMBER and BATCH key is not already there. The
' replacement is opened on Conn18/Rs18 and the moved file on Conn15/Rs15. These are form-level
' fields shared with the RsOp flags, counters and key variables, so the two routines must not run
' at the same time. Each missing row is added with defaults and saved.
' PIRCPIMOREPKMORECMBMOREOldFieldsToNewFields then runs on that row before a second save.
Imports ADODB

Partial Public Class ExpPkInvPSpecial
    Inherits System.Windows.Forms.Form

    Sub CmbMoreOldToNew()
        ' Rotation order matters. OLD2 is deleted first so OLD can take its name, and then the
        ' current file becomes OLD. RenameFile throws if the target already exists.
        If Trim(Dir(PkDir & "CMBMOREOLD2.MDB")) <> "" Then Kill(PkDir & "CMBMOREOLD2.MDB")
        If Trim(Dir(PkDir & "CMBMOREOLD.MDB")) <> "" Then My.Computer.FileSystem.RenameFile(PkDir & "CMBMOREOLD.MDB", "CMBMOREOLD2.MDB")
        If Trim(Dir(PkDir & "CMBMORE.MDB")) <> "" Then My.Computer.FileSystem.RenameFile(PkDir & "CMBMORE.MDB", "CMBMOREOLD.MDB")
        ' AdoCmbMore is called after the rename and before CMBMORE.MDB is opened, so the next Open
        ' targets whatever file that call leaves at this path.
        AdoCmbMore()
        Conn18 = New ConnectionClass
        Rs18 = New RecordsetClass
        ' The trailing semicolon ends the Data Source pair before the password key is appended.
        Mdb18 = PkDir & "CMBMORE.MDB;"
        SqlString18 = "PIRECORD"
        Conn18.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb18 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs18.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        Rs18.Index = "PINUMBER"
        ' The arguments are adOpenKeyset, adLockOptimistic and adCmdTableDirect. Direct table
        ' access is what lets Index and Seek work, and Index is set before Open.
        Rs18.Open(SqlString18, Conn18, 1, 3, 512)
        RsOp18 = "Y"

        Conn15 = New ConnectionClass
        Rs15 = New RecordsetClass
        Mdb15 = PkDir & "CMBMOREOLD.MDB;"
        SqlString15 = "PIRECORD"
        Conn15.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb15 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs15.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        Rs15.Index = "PINUMBER"
        Rs15.Open(SqlString15, Conn15, 1, 3, 512)
        RsOp15 = "Y"

        TfrTrec = Rs15.RecordCount
        ' If the moved file is empty, the loop is skipped and only the cleanup runs.
        If TfrTrec > 0 Then
            Rs15.Requery(-1)
            Rs15.Index = "PINUMBER"
            Rs15.MoveFirst()
            NowTfrRec = 1
            Do While Rs15.EOF = False
                ' The caption shows the total and the current position. With 250 rows, the third
                ' pass shows 250 and 3.
                Me.Text = "共有  " & CStr(TfrTrec) & " 筆資料要轉, 目前轉到第 " & CStr(NowTfrRec) & " 筆 !!"

                NPINO = Trim(Rs15.Fields("PINUMBER").Value)
                PkBth = Trim(Rs15.Fields("BATCH").Value)
                Rs18.Requery(-1)
                Rs18.Index = "PINUMBER"
                ' The seek key has two values, PINUMBER then BATCH. Option 1 is adSeekFirstEQ, so
                ' EOF means there is no exact match and the row gets copied.
                Rs18.Seek(New Object() {NPINO, PkBth}, 1)
                If Rs18.EOF = True Then
                    If Rs18.EOF = True Then
                        Rs18.AddNew(Type.Missing, Type.Missing)
                        For i1 As Integer = 0 To Rs18.Fields.Count - 1
                            ' Type 202 is adVarWChar. Text columns get "" and every other type
                            ' gets 0, so no column is left Null.
                            If Rs18.Fields(i1).Type = 202 Then
                                Rs18.Fields(i1).Value = ""
                            Else
                                Rs18.Fields(i1).Value = 0
                            End If
                        Next
                        ' The first Update saves the blank row. The row stays current for the
                        ' mapping call, and the second Update saves what that call writes.
                        Rs18.Update(Type.Missing, Type.Missing)
                        PIRCPIMOREPKMORECMBMOREOldFieldsToNewFields()
                        Rs18.Update(Type.Missing, Type.Missing)
                    End If
                End If

                Rs15.MoveNext()
                NowTfrRec = NowTfrRec + 1
            Loop
        End If
            ' Cleanup runs even when no rows were copied. It resets both RsOp flags to "N" so
            ' other code sees the recordsets as closed.
            Rs15.Close()
            Rs15 = Nothing
            RsOp15 = "N"

            Conn15.Close()
            Conn15 = Nothing
            Rs18.Close()
            Rs18 = Nothing
            RsOp18 = "N"

            Conn18.Close()
            Conn18 = Nothing
    End Sub

    ''' <summary>
    ''' Same steps as CmbMoreOldToNew, but on the PIMORE files under OperDir.
    ''' </summary>
    Sub PimoreOldToNew()
        ' One earlier generation is kept as PIMOREOLD2.MDB, and the previous one is deleted.
        If Trim(Dir(OperDir & "PIMOREOLD2.MDB")) <> "" Then Kill(OperDir & "PIMOREOLD2.MDB")
        If Trim(Dir(OperDir & "PIMOREOLD.MDB")) <> "" Then My.Computer.FileSystem.RenameFile(OperDir & "PIMOREOLD.MDB", "PIMOREOLD2.MDB")
        If Trim(Dir(OperDir & "PIMORE.MDB")) <> "" Then My.Computer.FileSystem.RenameFile(OperDir & "PIMORE.MDB", "PIMOREOLD.MDB")

        AdoPiMore()
        Conn18 = New ConnectionClass
        Rs18 = New RecordsetClass
        Mdb18 = OperDir & "PIMORE.MDB;"
        SqlString18 = "PIRECORD"
        Conn18.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb18 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs18.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        Rs18.Index = "PINUMBER"
        Rs18.Open(SqlString18, Conn18, 1, 3, 512)
        RsOp18 = "Y"

        Conn15 = New ConnectionClass
        Rs15 = New RecordsetClass
        Mdb15 = OperDir & "PIMOREOLD.MDB;"
        SqlString15 = "PIRECORD"
        Conn15.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb15 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs15.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        Rs15.Index = "PINUMBER"
        Rs15.Open(SqlString15, Conn15, 1, 3, 512)
        RsOp15 = "Y"

        TfrTrec = Rs15.RecordCount
        If TfrTrec > 0 Then
            Rs15.Requery(-1)
            Rs15.Index = "PINUMBER"
            Rs15.MoveFirst()
            NowTfrRec = 1
            Do While Rs15.EOF = False
                Me.Text = "共有  " & CStr(TfrTrec) & " 筆資料要轉, 目前轉到第 " & CStr(NowTfrRec) & " 筆 !!"

                NPINO = Trim(Rs15.Fields("PINUMBER").Value)
                PkBth = Trim(Rs15.Fields("BATCH").Value)
                Rs18.Requery(-1)
                Rs18.Index = "PINUMBER"
                ' A match on the current file's PINUMBER and BATCH leaves the row as it is. Keys
                ' found in both files are not overwritten.
                Rs18.Seek(New Object() {NPINO, PkBth}, 1)
                If Rs18.EOF = True Then
                    If Rs18.EOF = True Then
                        Rs18.AddNew(Type.Missing, Type.Missing)
                        For i1 As Integer = 0 To Rs18.Fields.Count - 1
                            If Rs18.Fields(i1).Type = 202 Then
                                Rs18.Fields(i1).Value = ""
                            Else
                                Rs18.Fields(i1).Value = 0
                            End If
                        Next
                        Rs18.Update(Type.Missing, Type.Missing)
                        ' The mapping call runs while Rs18 is positioned on the newly added row.
                        PIRCPIMOREPKMORECMBMOREOldFieldsToNewFields()
                        Rs18.Update(Type.Missing, Type.Missing)
                    End If
                End If

                Rs15.MoveNext()
                NowTfrRec = NowTfrRec + 1
            Loop
        End If
            ' The moved-file side is closed before the current-file side.
            Rs15.Close()
            Rs15 = Nothing
            RsOp15 = "N"

            Conn15.Close()
            Conn15 = Nothing
            Rs18.Close()
            Rs18 = Nothing
            RsOp18 = "N"

            Conn18.Close()
            Conn18 = Nothing
    End Sub

End Class
