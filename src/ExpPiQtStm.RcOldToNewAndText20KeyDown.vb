' Moves the current QTRECORD and PIRECORD Access files aside as backups and copies their rows into
' the files at the original names. It also moves focus between the form's Text20–Text249 boxes on
' Enter, Up, Down and PageDown. Each OldToNew routine opens the new file through Conn18/Rs18 and
' the backup through Conn15/Rs15. It then adds each old row whose PINUMBER is not yet in the new
' table. The key handler keeps the index of the focused box in the shared field T1 and stores the
' numeric check on Text222–Text224 in ChkNumeric2. A passed check sets AMDKIND to "3".
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class ExpPiQtStm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds "Y" when the last check found non-numeric text in Text222, Text223 or Text224,
    ''' otherwise "N". It is read right after being set, so it carries nothing from one key press to
    ''' the next.
    ''' </summary>
    Dim ChkNumeric2

    Public Sub QtRcOldToNew()
        ' The backups rotate oldest first. OLD2 is deleted so OLD can be renamed onto its name,
        ' and then the live file becomes OLD. In the reverse order RenameFile would fail, because
        ' the target name would still exist. RenameFile takes a bare new name, so each file stays
        ' in OperDir.
        If Trim(Dir(OperDir & "QTRECORDOLD2.MDB")) <> "" Then
            Kill(OperDir & "QTRECORDOLD2.MDB")
        End If
        If Trim(Dir(OperDir & "QTRECORDOLD.MDB")) <> "" Then
            My.Computer.FileSystem.RenameFile(OperDir & "QTRECORDOLD.MDB", "QTRECORDOLD2.MDB")
        End If
        If Trim$(Dir(OperDir & "QTRECORD.MDB")) <> "" Then
            My.Computer.FileSystem.RenameFile(OperDir & "QTRECORD.MDB", "QTRECORDOLD.MDB")
        End If
        ' After the renames there is no QTRECORD.MDB left in OperDir, so the file Conn18 opens
        ' next must exist once this call returns.
        AdoQtrcFile()
        '檔案轉檔流程為  把 QTRECORDOLD.MDB 轉到   QTRECORD.MDB
        Conn18 = New ADODB.Connection
        Rs18 = New ADODB.Recordset
        ' Mdb18 ends with ";", so the concatenation gives "Data Source=<OperDir>QTRECORD.MDB;Jet
        ' OLEDB:Database Password=...;" with the property separator already in place.
        Mdb18 = OperDir & "QTRECORD.MDB" & ";" : SqlString18 = "QTRECORD"
        Conn18.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb18 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs18.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        ' Seek works only on a server-side cursor opened with adCmdTableDirect and with an Index
        ' set. That is why the cursor location, the index and the command type are all fixed here.
        Rs18.Index = "PINUMBER"
        Rs18.Open(SqlString18, Conn18, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp18 = "Y"
        '檔案轉檔流程為  把 QTRECORDOLD.MDB 轉到   QTRECORD.MDB

        Conn15 = New ADODB.Connection
        Rs15 = New ADODB.Recordset
        Mdb15 = OperDir & "QTRECORDOLD.MDB" & ";" : SqlString15 = "QTRECORD"
        Conn15.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb15 & _
                      "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs15.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs15.Index = "PINUMBER"
        Rs15.Open(SqlString15, Conn15, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp15 = "Y"
        TfrTrec = Rs15.RecordCount
        ' With an empty old table nothing is copied; the files are closed either way.
        If TfrTrec > 0 Then
            ' Requery and then setting the Index again puts the cursor back in PINUMBER order
            ' before MoveFirst, so rows are copied in key order.
            Rs15.Requery()
            Rs15.Index = "PINUMBER"
            Rs15.MoveFirst()
            NowTfrRec = 1
            Do While Rs15.EOF <> True
                ' The form's title shows the total and the current position. For example, the
                ' third of 120 rows gives "共有  120 筆資料要轉, 目前轉到第 3 筆 !!".
                Text = "共有  " & (TfrTrec) & " 筆資料要轉, 目前轉到第 " & NowTfrRec & " 筆 !!"
                NPINO = Trim(Rs15.Fields("PINUMBER").Value)

                ' Requery before each Seek lets rows added in earlier passes be found, so a
                ' PINUMBER repeated in the old table is copied only once. When the key already
                ' exists, EOF stays false and the row is skipped.
                Rs18.Requery()
                Rs18.Index = "PINUMBER"
                Rs18.Seek(NPINO, ADODB.SeekEnum.adSeekFirstEQ)
                If Rs18.EOF = True Then
                    Rs18.AddNew()
                    ' Every column is filled before the first Update. Columns of ADO type 202
                    ' (adVarWChar) get "" and all others get 0, so the saved row has no Nulls in
                    ' any column not assigned afterwards.
                    For X As Integer = 0 To Rs18.Fields.Count - 1
                        If Rs18.Fields(X).Type = 202 Then
                            Rs18.Fields(X).Value = ""
                        Else
                            Rs18.Fields(X).Value = 0
                        End If
                    Next X
                    Rs18.Update()
                    ' Runs with Rs15 on the current old row and Rs18 on the row just added; the
                    ' second Update saves whatever it assigned.
                    QTRCOldFieldsToNewFields()
                    Rs18.Update()
                End If
                Rs15.MoveNext()
                NowTfrRec += 1
            Loop
        End If
        ' Both recordsets and both connections are closed and released so the MDB files are no
        ' longer held open.
        Rs15.Close()
        Rs15 = Nothing
        Conn15.Close()
        Conn15 = Nothing
        Rs18.Close()
        Rs18 = Nothing
        Conn18.Close()
        Conn18 = Nothing
    End Sub
    ''' <summary>
    ''' Same rotation and copy as QtRcOldToNew, applied to PIRECORD.MDB, with
    ''' PIRCPIMOREPKMORECMBMOREOldFieldsToNewFields called for each added row.
    ''' </summary>
    Public Sub PiRcOldToNew()
        If Trim(Dir(OperDir & "PIRECORDOLD2.MDB")) <> "" Then
            Kill(OperDir & "PIRECORDOLD2.MDB")
        End If
        If Trim(Dir(OperDir & "PIRECORDOLD.MDB")) <> "" Then
            My.Computer.FileSystem.RenameFile(OperDir & "PIRECORDOLD.MDB", "PIRECORDOLD2.MDB")
        End If
        If Trim$(Dir(OperDir & "PIRECORD.MDB")) <> "" Then
            My.Computer.FileSystem.RenameFile(OperDir & "PIRECORD.MDB", "PIRECORDOLD.MDB")
        End If
        AdoPiRcFile()
        '檔案轉檔流程為  把 PIRECORDOLD.MDB 轉到   PIRECORD.MDB
        Conn18 = New ADODB.Connection
        Rs18 = New ADODB.Recordset
        Mdb18 = OperDir & "PIRECORD.MDB" & ";" : SqlString18 = "PIRECORD"
        Conn18.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb18 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs18.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs18.Index = "PINUMBER"
        Rs18.Open(SqlString18, Conn18, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp18 = "Y"
        '檔案轉檔流程為  把 PIRECORDOLD.MDB 轉到   PIRECORD.MDB

        Conn15 = New ADODB.Connection
        Rs15 = New ADODB.Recordset
        Mdb15 = OperDir & "PIRECORDOLD.MDB" & ";" : SqlString15 = "PIRECORD"
        Conn15.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb15 & _
                      "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs15.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs15.Index = "PINUMBER"
        Rs15.Open(SqlString15, Conn15, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp15 = "Y"
        TfrTrec = Rs15.RecordCount
        If TfrTrec > 0 Then
            Rs15.Requery()
            Rs15.Index = "PINUMBER"
            Rs15.MoveFirst()
            NowTfrRec = 1
            Do While Rs15.EOF <> True
                Text = "共有  " & (TfrTrec) & " 筆資料要轉, 目前轉到第 " & NowTfrRec & " 筆 !!"
                NPINO = Trim(Rs15.Fields("PINUMBER").Value)

                Rs18.Requery()
                Rs18.Index = "PINUMBER"
                Rs18.Seek(NPINO, ADODB.SeekEnum.adSeekFirstEQ)
                If Rs18.EOF = True Then
                    Rs18.AddNew()
                    For X As Integer = 0 To Rs18.Fields.Count - 1
                        If Rs18.Fields(X).Type = 202 Then
                            Rs18.Fields(X).Value = ""
                        Else
                            Rs18.Fields(X).Value = 0
                        End If
                    Next X
                    Rs18.Update()
                    PIRCPIMOREPKMORECMBMOREOldFieldsToNewFields()
                    Rs18.Update()
                End If
                Rs15.MoveNext()
                NowTfrRec += 1
            Loop
        End If
        Rs15.Close()
        Rs15 = Nothing
        Conn15.Close()
        Conn15 = Nothing
        Rs18.Close()
        Rs18 = Nothing
        Conn18.Close()
        Conn18 = Nothing
    End Sub

    ''' <summary>
    ''' T1 is turned into a control name by "Text2" &amp; T1, so T1 = 9 gives Text29 and T1 = 10
    ''' gives Text210. These keys only reach 0 to 39, so Text240–Text249 are never focused by them.
    ''' </summary>
    Private Sub Text20_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles _
        Text249.KeyDown, _
        Text248.KeyDown, _
        Text247.KeyDown, _
        Text246.KeyDown, _
        Text245.KeyDown, _
        Text244.KeyDown, _
        Text243.KeyDown, _
        Text242.KeyDown, _
        Text241.KeyDown, _
        Text240.KeyDown, _
        Text239.KeyDown, _
        Text238.KeyDown, _
        Text237.KeyDown, _
        Text236.KeyDown, _
        Text235.KeyDown, _
        Text234.KeyDown, _
        Text233.KeyDown, _
        Text232.KeyDown, _
        Text231.KeyDown, _
        Text230.KeyDown, _
        Text229.KeyDown, _
        Text228.KeyDown, _
        Text227.KeyDown, _
        Text226.KeyDown, _
        Text225.KeyDown, _
        Text224.KeyDown, _
        Text223.KeyDown, _
        Text222.KeyDown, _
        Text221.KeyDown, _
        Text220.KeyDown, _
        Text219.KeyDown, _
        Text218.KeyDown, _
        Text217.KeyDown, _
        Text216.KeyDown, _
        Text212.KeyDown, _
        Text211.KeyDown, _
        Text210.KeyDown, _
        Text29.KeyDown, _
        Text28.KeyDown, _
        Text215.KeyDown, _
        Text214.KeyDown, _
        Text213.KeyDown, _
        Text27.KeyDown, _
        Text26.KeyDown, _
        Text25.KeyDown, _
        Text24.KeyDown, _
        Text23.KeyDown, _
        Text22.KeyDown, _
        Text21.KeyDown, _
        Text20.KeyDown
        T1 = T1
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            ' Enter moves forward one box. On the last box (T1 = 39) it checks Text222–Text224
            ' instead and goes back to Text20 either way, with T1 reset to 0.
            If T1 < 39 Then
                Me.Controls("Text2" & T1 + 1).Focus()
                T1 = T1 + 1
            Else
                ' A box fails only when it is non-blank and not numeric; blank boxes pass. The
                ' first failing box decides the result.
                If Not IsNumeric(Text222.Text) And Trim(Text222.Text) <> "" Then
                    ChkNumeric2 = "Y"
                Else
                    If Not IsNumeric(Text223.Text) And Trim(Text223.Text) <> "" Then
                        ChkNumeric2 = "Y"
                    Else
                        If Not IsNumeric(Text224.Text) And Trim(Text224.Text) <> "" Then
                            ChkNumeric2 = "Y"
                        Else
                            ChkNumeric2 = "N"
                        End If
                    End If
                End If
                If ChkNumeric2 = "Y" Then
                    MsgBox("請注意: 該輸入數字的欄位您輸成文字 ! 重來囉 !")
                    Text20.Focus()
                    T1 = 0
                Else
                    ' AMDKIND becomes "3" only when all three boxes pass.
                    AMDKIND = "3"
                    Text20.Focus()
                    T1 = 0
                End If
            End If
        End If

        If e.KeyCode = System.Windows.Forms.Keys.Up Then
            ' Up stops at Text20 and Down stops at Text239; neither wraps around.
            If T1 > 0 Then
                Me.Controls("Text2" & T1 - 1).Focus()
                T1 = T1 - 1
            Else
                Text20.Focus()
                T1 = 0
            End If
        End If
        If e.KeyCode = System.Windows.Forms.Keys.Down Then
            If T1 < 39 Then
                Me.Controls("Text2" & T1 + 1).Focus()
                T1 = T1 + 1
            Else
                Text239.Focus()
                T1 = 39
            End If
        End If

        ' PageDown runs the same check as Enter on the last box, from any position.
        If e.KeyCode = System.Windows.Forms.Keys.PageDown Then
            If Not IsNumeric(Text222.Text) And Trim(Text222.Text) <> "" Then
                ChkNumeric2 = "Y"
            Else
                If Not IsNumeric(Text223.Text) And Trim(Text223.Text) <> "" Then
                    ChkNumeric2 = "Y"
                Else
                    If Not IsNumeric(Text224.Text) And Trim(Text224.Text) <> "" Then
                        ChkNumeric2 = "Y"
                    Else
                        ChkNumeric2 = "N"
                    End If
                End If
            End If
            If ChkNumeric2 = "Y" Then
                MsgBox("請注意: 該輸入數字的欄位您輸成文字 ! 重來囉 !")
                Text20.Focus()
                T1 = 0
            Else
                AMDKIND = "3"
                Text20.Focus()
                T1 = 0
            End If
        End If

    End Sub

End Class
