' Upgrades two Jet databases by moving each live file aside and copying its PIRECORD rows into a
' freshly opened file of the same name. Both methods follow the same sequence: rotate the backups,
' call the matching Ado routine, open the new file as Rs18 and the old copy as Rs15, then add each
' old key missing from the new table. Both methods use the same class-level connections,
' recordsets and progress fields, so the two must not overlap. Each copied row gets default values
' first, then the shared old-to-new field routine fills it.
Imports VB = Microsoft.VisualBasic
Imports ADOX
Imports JRO
Imports ADODB
Imports Microsoft.Office.Interop
Imports System.Math
Imports System.Diagnostics.Process
Partial Public Class ExpPkInvPrt
    Inherits System.Windows.Forms.Form
    Public Sub CmbMoreOldToNew()
        ' Keeps one generation of backup: OLD2 is deleted, OLD becomes OLD2, and the live file
        ' becomes OLD. After this, CMBMORE.MDB no longer exists, so the open below depends on
        ' AdoCmbMore having produced it.
        If Trim(Dir(PkDir & "CMBMOREOLD2.MDB", vbNormal)) <> "" Then VB.FileSystem.Kill(PkDir & "CMBMOREOLD2.MDB")
        If Trim(Dir(PkDir & "CMBMOREOLD.MDB", vbNormal)) <> "" Then My.Computer.FileSystem.RenameFile(PkDir & "CMBMOREOLD.MDB", "CMBMOREOLD2.MDB")
        If Trim(Dir(PkDir & "CMBMORE.MDB", vbNormal)) <> "" Then My.Computer.FileSystem.RenameFile(PkDir & "CMBMORE.MDB", "CMBMOREOLD.MDB")
        AdoCmbMore()
        Conn18 = New Connection
        Rs18 = New Recordset
        ' The trailing semicolon ends the Data Source part so the password clause can be appended
        ' directly.
        Mdb18 = PkDir & "CMBMORE.MDB;"
        SqlString18 = "PIRECORD"
        Conn18.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb18 & "Jet OLEDB:Database Password=" & PSWD & ";")
        ' Index and Seek need a server-side cursor (2) and a table-direct open (512); 1 and 3
        ' request a keyset cursor with optimistic locking.
        Rs18.CursorLocation = 2
        Rs18.Index = "PINUMBER"
        Rs18.Open(SqlString18, Conn18, 1, 3, 512)
        RsOp18 = "Y"
        Conn15 = New Connection
        Rs15 = New Recordset
        Mdb15 = PkDir & "CMBMOREOLD.MDB;"
        SqlString15 = "PIRECORD"
        Conn15.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb15 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs15.CursorLocation = 2
        Rs15.Index = "PINUMBER"
        Rs15.Open(SqlString15, Conn15, 1, 3, 512)
        RsOp15 = "Y"
        TfrTrec = Rs15.RecordCount
        If TfrTrec > 0 Then
            Rs15.Requery()
            Rs15.Index = "PINUMBER"
            Rs15.MoveFirst()
            NowTfrRec = 1
            Do While Not Rs15.EOF
                ' Shows progress in the form caption; with 250 source rows, the third pass reads
                ' "共有  250 筆資料要轉, 目前轉到第 3 筆 !!".
                Text = "共有  " & TfrTrec & " 筆資料要轉, 目前轉到第 " & NowTfrRec & " 筆 !!"
                NPINO = Trim(Rs15.Fields("PINUMBER").Value)
                PkBth = Trim(Rs15.Fields("BATCH").Value)
                ' Requery resets the index, so it is set again before Seek; the search then covers
                ' rows added on earlier passes.
                Rs18.Requery()
                Rs18.Index = "PINUMBER"
                ' Looks up the first row matching both PI number and batch; EOF means no such row
                ' exists, so keys already in the new file are skipped rather than overwritten.
                Rs18.Seek(New Object() {NPINO, PkBth}, 1)
                If Rs18.EOF Then
                    If Rs18.EOF Then
                        Rs18.AddNew()
                        Dim I4 As Integer
                        ' Text columns (type 202) start as empty strings and all others as 0, so
                        ' no column is left null before the first save.
                        For I4 = 0 To Rs18.Fields.Count - 1
                            If Rs18.Fields(I4).Type = 202 Then
                                Rs18.Fields(I4).Value = ""
                            Else
                                Rs18.Fields(I4).Value = 0
                            End If
                        Next
                        Rs18.Update()
                        ' Runs with Rs18 on the saved blank row and Rs15 on the current source
                        ' row; the second Update stores what it assigns.
                        PIRCPIMOREPKMORECMBMOREOldFieldsToNewFields()
                        Rs18.Update()
                    End If
                End If
                Rs15.MoveNext()
                NowTfrRec = NowTfrRec + 1
            Loop
        End If
        ' Recordsets close before their connections, and the RsOp flags return to "N" to mark them
        ' closed.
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
    Public Sub PimoreOldToNew()
        ' Same backup rotation, but for PIMORE files under OperDir; PIMORE.MDB is then expected
        ' from AdoPiMore.
        If Trim(Dir(OperDir & "PIMOREOLD2.MDB", vbNormal)) <> "" Then VB.FileSystem.Kill(OperDir & "PIMOREOLD2.MDB")
        If Trim(Dir(OperDir & "PIMOREOLD.MDB", vbNormal)) <> "" Then My.Computer.FileSystem.RenameFile(OperDir & "PIMOREOLD.MDB", "PIMOREOLD2.MDB")
        If Trim(Dir(OperDir & "PIMORE.MDB", vbNormal)) <> "" Then My.Computer.FileSystem.RenameFile(OperDir & "PIMORE.MDB", "PIMOREOLD.MDB")
        AdoPiMore()
        Conn18 = New Connection
        Rs18 = New Recordset
        Mdb18 = OperDir & "PIMORE.MDB;"
        SqlString18 = "PIRECORD"
        Conn18.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb18 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs18.CursorLocation = 2
        Rs18.Index = "PINUMBER"
        Rs18.Open(SqlString18, Conn18, 1, 3, 512)
        RsOp18 = "Y"
        Conn15 = New Connection
        Rs15 = New Recordset
        Mdb15 = OperDir & "PIMOREOLD.MDB;"
        SqlString15 = "PIRECORD"
        Conn15.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb15 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs15.CursorLocation = 2
        Rs15.Index = "PINUMBER"
        Rs15.Open(SqlString15, Conn15, 1, 3, 512)
        RsOp15 = "Y"
        TfrTrec = Rs15.RecordCount
        If TfrTrec > 0 Then
            Rs15.Requery()
            Rs15.Index = "PINUMBER"
            Rs15.MoveFirst()
            NowTfrRec = 1
            Do While Not Rs15.EOF
                Text = "共有  " & TfrTrec & " 筆資料要轉, 目前轉到第 " & NowTfrRec & " 筆 !!"
                NPINO = Trim(Rs15.Fields("PINUMBER").Value)
                PkBth = Trim(Rs15.Fields("BATCH").Value)
                Rs18.Requery()
                Rs18.Index = "PINUMBER"
                ' Same two-part key lookup; a second old row with the same PI number and batch
                ' finds the first copy and is skipped.
                Rs18.Seek(New Object() {NPINO, PkBth}, 1)
                If Rs18.EOF Then
                    If Rs18.EOF Then
                        Rs18.AddNew()
                        Dim I4 As Integer
                        For I4 = 0 To Rs18.Fields.Count - 1
                            If Rs18.Fields(I4).Type = 202 Then
                                Rs18.Fields(I4).Value = ""
                            Else
                                Rs18.Fields(I4).Value = 0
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
        End If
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
