' Rebuilds the CMBMORE and PIMORE Access databases from their previous copies. Each method first
' rotates the files: the current database becomes the "OLD" copy, and the older "OLD" copy becomes
' "OLD2". A fresh database is then prepared and opened as Rs18, and the old copy is opened as
' Rs15. Each old row whose PINUMBER and BATCH key is missing from the new table is added there.
' The copy runs through PIRCPIMOREPKMORECMBMOREOldFieldsToNewFields, which works on the shared
' Rs15 and Rs18 recordsets. Both procedures share the Conn/Rs/RsOp 15 and 18 fields, so they must
' not run at the same time.
Imports ADODB

Partial Public Class ExpPkinvPB
    Inherits System.Windows.Forms.Form

    Sub CmbMoreOldToNew()
        ' Rotation order matters: OLD2 is deleted first so that the rename of OLD to OLD2 cannot
        ' collide with an existing file. For example, with CMBMORE.MDB and CMBMOREOLD.MDB both
        ' present, the old copy ends as CMBMOREOLD2.MDB and the live file ends as CMBMOREOLD.MDB.
        If Trim(Dir(PkDir & "CMBMOREOLD2.MDB")) <> "" Then Kill(PkDir & "CMBMOREOLD2.MDB")
        If Trim(Dir(PkDir & "CMBMOREOLD.MDB")) <> "" Then
            My.Computer.FileSystem.RenameFile(PkDir & "CMBMOREOLD.MDB", "CMBMOREOLD2.MDB")
        End If
        If Trim(Dir(PkDir & "CMBMORE.MDB")) <> "" Then My.Computer.FileSystem.RenameFile(PkDir & "CMBMORE.MDB", "CMBMOREOLD.MDB")

        ' Runs after the rename, when no CMBMORE.MDB remains, and before the open below, which
        ' expects CMBMORE.MDB to exist again.
        AdoCmbMore()
        Conn18 = New ADODB.Connection
        Rs18 = New ADODB.Recordset
        ' The trailing semicolon ends the Data Source part of the connection string, which is
        ' joined straight onto the password clause.
        Mdb18 = PkDir & "CMBMORE.MDB;"
        SqlString18 = "PIRECORD"
        Conn18.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb18 & "Jet OLEDB:Database Password=" & PSWD & ";")
        ' Seek and Index only work on a server-side cursor opened with adCmdTableDirect.
        Rs18.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs18.Index = "PINUMBER"
        Rs18.Open(SqlString18, Conn18, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        ' The RsOp flags record whether each recordset is open; they are set back to "N" at
        ' QuitTfr.
        RsOp18 = "Y"

        Conn15 = New ADODB.Connection
        Rs15 = New ADODB.Recordset
        Mdb15 = PkDir & "CMBMOREOLD.MDB;"
        SqlString15 = "PIRECORD"
        Conn15.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb15 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs15.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs15.Index = "PINUMBER"
        Rs15.Open(SqlString15, Conn15, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp15 = "Y"

        TfrTrec = Rs15.RecordCount
        ' An empty old table skips the copy, but both recordsets are still closed at QuitTfr.
        If TfrTrec <= 0 Then
            GoTo QuitTfr
        End If

        Rs15.Requery()
        Rs15.Index = "PINUMBER"
        Rs15.MoveFirst()
        NowTfrRec = 1
        Do While Not Rs15.EOF
            Me.Text = "共有  " & TfrTrec & " 筆資料要轉, 目前轉到第 " & NowTfrRec & " 筆 !!"
            NPINO = Trim(Rs15.Fields("PINUMBER").Value)
            PkBth = Trim(Rs15.Fields("BATCH").Value)
            ' Requery refreshes the keyset so that rows added in earlier passes can be found.
            ' After the requery the index is set again before Seek.
            Rs18.Requery()
            Rs18.Index = "PINUMBER"
            ' The key is PINUMBER plus BATCH. If the old table holds two rows with the same pair,
            ' only the first is copied; the second finds a match and is skipped.
            Rs18.Seek(New Object() {NPINO, PkBth}, ADODB.SeekEnum.adSeekFirstEQ)
            If Rs18.EOF Then
                If Rs18.EOF Then
                    Rs18.AddNew()
                    ' Gives every column a value: wide text columns get "" and every other type
                    ' gets 0. This way the first Update does not leave nulls behind.
                    For iii As Integer = 0 To Rs18.Fields.Count - 1
                        If Rs18.Fields(iii).Type = ADODB.DataTypeEnum.adVarWChar Then
                            Rs18.Fields(iii).Value = ""
                        Else
                            Rs18.Fields(iii).Value = 0
                        End If
                    Next
                    Rs18.Update()
                    ' Runs only after the blank row is saved, and it fills the row from the
                    ' current Rs15 record.
                    PIRCPIMOREPKMORECMBMOREOldFieldsToNewFields()
                    Rs18.Update()
                End If
            End If
            Rs15.MoveNext()
            NowTfrRec = NowTfrRec + 1
        Loop
' Both the normal path and the empty-table path end here to release every connection.
QuitTfr:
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

    Sub PimoreOldToNew()
        ' Same rotation as the CMBMORE procedure, but using the PIMORE files under OperDir.
        If Trim(Dir(OperDir & "PIMOREOLD2.MDB")) <> "" Then Kill(OperDir & "PIMOREOLD2.MDB")
        If Trim(Dir(OperDir & "PIMOREOLD.MDB")) <> "" Then
            My.Computer.FileSystem.RenameFile(OperDir & "PIMOREOLD.MDB", "PIMOREOLD2.MDB")
        End If
        If Trim(Dir(OperDir & "PIMORE.MDB")) <> "" Then My.Computer.FileSystem.RenameFile(OperDir & "PIMORE.MDB", "PIMOREOLD.MDB")

        ' Runs before PIMORE.MDB is opened below, which expects the file to exist again.
        AdoPiMore()
        Conn18 = New ADODB.Connection
        Rs18 = New ADODB.Recordset
        Mdb18 = OperDir & "PIMORE.MDB;"
        SqlString18 = "PIRECORD"
        Conn18.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb18 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs18.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs18.Index = "PINUMBER"
        Rs18.Open(SqlString18, Conn18, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp18 = "Y"

        Conn15 = New ADODB.Connection
        Rs15 = New ADODB.Recordset
        Mdb15 = OperDir & "PIMOREOLD.MDB;"
        SqlString15 = "PIRECORD"
        Conn15.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb15 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs15.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs15.Index = "PINUMBER"
        Rs15.Open(SqlString15, Conn15, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp15 = "Y"

        TfrTrec = Rs15.RecordCount
        If TfrTrec <= 0 Then
            GoTo QuitTfr
        End If

        Rs15.Requery()
        Rs15.Index = "PINUMBER"
        Rs15.MoveFirst()
        NowTfrRec = 1
        Do While Not Rs15.EOF
            Me.Text = "共有  " & TfrTrec & " 筆資料要轉, 目前轉到第 " & NowTfrRec & " 筆 !!"
            NPINO = Trim(Rs15.Fields("PINUMBER").Value)
            PkBth = Trim(Rs15.Fields("BATCH").Value)
            Rs18.Requery()
            Rs18.Index = "PINUMBER"
            ' Uses the same PINUMBER plus BATCH key, so the first occurrence of a key wins.
            Rs18.Seek(New Object() {NPINO, PkBth}, ADODB.SeekEnum.adSeekFirstEQ)
            If Rs18.EOF Then
                If Rs18.EOF Then
                    Rs18.AddNew()
                    ' Fills wide text columns with "" and every other type with 0 before the field
                    ' copy.
                    For iii As Integer = 0 To Rs18.Fields.Count - 1
                        If Rs18.Fields(iii).Type = ADODB.DataTypeEnum.adVarWChar Then
                            Rs18.Fields(iii).Value = ""
                        Else
                            Rs18.Fields(iii).Value = 0
                        End If
                    Next
                    Rs18.Update()
                    PIRCPIMOREPKMORECMBMOREOldFieldsToNewFields()
                    Rs18.Update()
                End If
            End If
            Rs15.MoveNext()
            NowTfrRec = NowTfrRec + 1
        Loop
' Closes both recordsets and connections and clears the shared fields and flags.
QuitTfr:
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
