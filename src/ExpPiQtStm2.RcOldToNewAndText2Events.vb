' Handles keyboard navigation through a column of text boxes named Text20 to Text239, and rebuilds
' two record databases. The click handlers and the shared KeyDown handler keep the field T1 equal
' to the number after "Text2" in the focused box, so Enter, Up and Down can move focus by building
' the next control's name. Enter on the last box, or PageDown on any box, checks three boxes for
' non-numeric text and then returns to Text20. QtRcOldToNew and PiRcOldToNew keep the previous
' database files and carry over each old record whose PINUMBER is not yet in the new file.
Imports ADODB
Partial Public Class ExpPiQtStm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared without a type, so it is an Object; it holds "Y" when Text222, Text223 or Text224
    ''' contains non-blank text that is not numeric, and "N" otherwise.
    ''' </summary>
    Private ChkNumeric2

    ''' <summary>
    ''' Each click handler records its box's index in T1, so a later key press continues from the
    ''' clicked box instead of from the last box reached by keys.
    ''' </summary>
    Private Sub Text218_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text218.Click
        T1 = 18
    End Sub

    Private Sub Text219_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text219.Click
        T1 = 19
    End Sub

    Private Sub Text220_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text220.Click
        T1 = 20
    End Sub

    Private Sub Text221_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text221.Click
        T1 = 21
    End Sub

    Private Sub Text222_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text222.Click
        T1 = 22
    End Sub

    Private Sub Text223_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text223.Click
        T1 = 23
    End Sub

    Private Sub Text224_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text224.Click
        T1 = 24
    End Sub

    Private Sub Text225_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text225.Click
        T1 = 25
    End Sub

    Private Sub Text226_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text226.Click
        T1 = 26
    End Sub

    Private Sub Text227_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text227.Click
        T1 = 27
    End Sub

    Private Sub Text228_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text228.Click
        T1 = 28
    End Sub

    Private Sub Text229_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text229.Click
        T1 = 29
    End Sub

    Private Sub Text230_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text230.Click
        T1 = 30
    End Sub

    Private Sub Text231_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text231.Click
        T1 = 31
    End Sub

    Private Sub Text232_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text232.Click
        T1 = 32
    End Sub

    Private Sub Text233_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text233.Click
        T1 = 33
    End Sub

    Private Sub Text234_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text234.Click
        T1 = 34
    End Sub

    Private Sub Text235_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text235.Click
        T1 = 35
    End Sub

    Private Sub Text236_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text236.Click
        T1 = 36
    End Sub

    Private Sub Text237_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text237.Click
        T1 = 37
    End Sub

    Private Sub Text238_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text238.Click
        T1 = 38
    End Sub

    Private Sub Text239_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text239.Click
        T1 = 39
    End Sub

    ''' <summary>
    ''' Shared by Text20 to Text249, but movement stays within indexes 0 to 39 because every branch
    ''' clamps T1 to that range.
    ''' </summary>
    Private Sub Text20_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text249.KeyDown, Text248.KeyDown, Text247.KeyDown, Text246.KeyDown, Text245.KeyDown, Text244.KeyDown, Text243.KeyDown, Text242.KeyDown, Text241.KeyDown, Text240.KeyDown, Text239.KeyDown, Text238.KeyDown, Text237.KeyDown, Text236.KeyDown, Text235.KeyDown, Text234.KeyDown, Text233.KeyDown, Text232.KeyDown, Text231.KeyDown, Text230.KeyDown, Text229.KeyDown, Text228.KeyDown, Text227.KeyDown, Text226.KeyDown, Text225.KeyDown, Text224.KeyDown, Text223.KeyDown, Text222.KeyDown, Text221.KeyDown, Text220.KeyDown, Text219.KeyDown, Text218.KeyDown, Text217.KeyDown, Text216.KeyDown, Text212.KeyDown, Text211.KeyDown, Text210.KeyDown, Text29.KeyDown, Text28.KeyDown, Text215.KeyDown, Text214.KeyDown, Text213.KeyDown, Text27.KeyDown, Text26.KeyDown, Text25.KeyDown, Text24.KeyDown, Text23.KeyDown, Text22.KeyDown, Text21.KeyDown, Text20.KeyDown
        T1 = T1
        If e.KeyCode = Keys.Enter Then
            If T1 < 39 Then
                ' The + is evaluated before the &, so with T1 = 9 the name is "Text2" & 10, which
                ' gives "Text210"; with T1 = 0 it gives "Text21".
                Me.Controls("Text2" & T1 + 1).Focus()
                T1 = T1 + 1
            Else
                ' A blank or all-space box passes; only text that is present and fails IsNumeric
                ' sets the flag. The checks run in order and stop at the first box that fails.
                If Not IsNumeric(Me.Text222.Text) And Trim(Me.Text222.Text) <> "" Then
                    ChkNumeric2 = "Y"
                Else
                    If Not IsNumeric(Me.Text223.Text) And Trim(Me.Text223.Text) <> "" Then
                        ChkNumeric2 = "Y"
                    Else
                        If Not IsNumeric(Me.Text224.Text) And Trim(Me.Text224.Text) <> "" Then
                            ChkNumeric2 = "Y"
                        Else
                            ChkNumeric2 = "N"
                        End If
                    End If
                End If

                If ChkNumeric2 = "Y" Then
                    ' The message tells the user that a field meant for numbers holds text; focus
                    ' and T1 go back to the first box so entry starts again.
                    MsgBox("請注意: 該輸入數字的欄位您輸成文字 ! 重來囉 !")
                    Text20.Focus()
                    T1 = 0
                Else
                    ' AMDKIND is set to "3" only when all three checked boxes are numeric or
                    ' blank.
                    AMDKIND = "3"

                    Text20.Focus()
                    T1 = 0
                End If
            End If
        End If

        If e.KeyCode = Keys.Up Then
            ' At index 0, Up keeps focus on Text20 rather than building the name "Text2-1".
            If T1 > 0 Then
                Me.Controls("Text2" & T1 - 1).Focus()
                T1 = T1 - 1
            Else
                Text20.Focus()
                T1 = 0
            End If
        End If

        If e.KeyCode = Keys.Down Then
            ' At index 39, Down keeps focus on Text239; unlike Enter, it never runs the numeric
            ' check.
            If T1 < 39 Then
                Me.Controls("Text2" & T1 + 1).Focus()
                T1 = T1 + 1
            Else
                Text239.Focus()
                T1 = 39
            End If
        End If

        ' PageDown runs the same numeric check and reset as Enter on the last box, whatever box
        ' currently has focus.
        If e.KeyCode = Keys.PageDown Then
            If Not IsNumeric(Me.Text222.Text) And Trim(Me.Text222.Text) <> "" Then
                ChkNumeric2 = "Y"
            Else
                If Not IsNumeric(Me.Text223.Text) And Trim(Me.Text223.Text) <> "" Then
                    ChkNumeric2 = "Y"
                Else
                    If Not IsNumeric(Me.Text224.Text) And Trim(Me.Text224.Text) <> "" Then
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


    Sub QtRcOldToNew()
        ' Moves the files along in order: deletes QTRECORDOLD2, renames QTRECORDOLD to
        ' QTRECORDOLD2, then renames QTRECORD to QTRECORDOLD. This order frees each target name
        ' before it is reused, so a rename never meets an existing file.
        If Trim$(Dir(OperDir & "QTRECORDOLD2.MDB")) <> "" Then Kill(OperDir & "QTRECORDOLD2.MDB")

        If Trim$(Dir(OperDir & "QTRECORDOLD.MDB")) <> "" Then
            My.Computer.FileSystem.RenameFile(OperDir & "QTRECORDOLD.MDB", "QTRECORDOLD2.MDB")
        End If
        If Trim$(Dir(OperDir & "QTRECORD.MDB")) <> "" Then
            My.Computer.FileSystem.RenameFile(OperDir & "QTRECORD.MDB", "QTRECORDOLD.MDB")
        End If

        ' Runs after the renames, and the Open below needs a QTRECORD.MDB to exist at the original
        ' name again.
        AdoQtrcFile()

        Conn18 = New ADODB.Connection
        Rs18 = New ADODB.Recordset

        Mdb18 = OperDir & "QTRECORD.MDB;"
        SqlString18 = "QTRECORD"

        Conn18.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & _
                                      Mdb18 & _
                                      "Jet OLEDB:Database Password=" & PSWD & ";", "", "")
        ' Seek and the Index property need a server-side cursor on a table opened with
        ' adCmdTableDirect. This is why both recordsets use these settings instead of a SQL query.
        Rs18.CursorLocation = CursorLocationEnum.adUseServer
        Rs18.Index = "PINUMBER"
        Rs18.Open(SqlString18, Conn18, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        ' RsOp18 and RsOp15 are set to "Y" to mark the two recordsets as open.
        RsOp18 = "Y"

        Conn15 = New ADODB.Connection
        Rs15 = New ADODB.Recordset

        Mdb15 = OperDir & "QTRECORDOLD.MDB;"
        SqlString15 = "QTRECORD"

        Conn15.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & _
                                   Mdb15 & _
                                   "Jet OLEDB:Database Password=" & PSWD & ";", "", "")
        Rs15.CursorLocation = CursorLocationEnum.adUseServer
        Rs15.Index = "PINUMBER"
        Rs15.Open(SqlString15, Conn15, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        RsOp15 = "Y"
        ' A keyset cursor gives a real count here. When it is 0, the copy loop and the closing
        ' steps are both skipped.
        TfrTrec = Rs15.RecordCount

        If TfrTrec > 0 Then
            ' MoveFirst follows the Index set just above, so old records are visited in PINUMBER
            ' order.
            Rs15.Requery()
            Rs15.Index = "PINUMBER"
            Rs15.MoveFirst()

            NowTfrRec = 1

            Do Until Rs15.EOF
                ' The form caption shows progress, for example 3 of 120 records, and NowTfrRec
                ' grows by one on each pass.
                Text = "共有  " & TfrTrec & " 筆資料要轉, 目前轉到第 " & NowTfrRec & " 筆 !!"
                NPINO = Trim(Rs15.Fields("PINUMBER").Value)
                ' The new recordset is requeried before each Seek, and the Index is set again
                ' afterwards, so rows added earlier in this loop are found by the lookup.
                Rs18.Requery()
                Rs18.Index = "PINUMBER"
                Rs18.Seek(NPINO, SeekEnum.adSeekFirstEQ)
                ' EOF after Seek means no row in the new file has this PINUMBER. A later old
                ' record with a PINUMBER already copied is skipped, so only the first one is kept.
                If Rs18.EOF Then
                    Rs18.AddNew()
                    For i As Integer = 0 To Rs18.Fields.Count - 1
                        ' Type 202 is ADO's adVarWChar, a variable-length text field. Every text
                        ' field starts as "" and every other field as 0, so the new row has no
                        ' null values.
                        If Rs18.Fields(i).Type = 202 Then
                            Rs18.Fields(i).Value = ""
                        Else
                            Rs18.Fields(i).Value = 0
                        End If
                    Next i
                    Rs18.Update()

                    ' Runs while Rs15 is on the old record and Rs18 is on the saved new row. The
                    ' second Update below then stores whatever this call writes into Rs18.
                    QTRCOldFieldsToNewFields()

                    Rs18.Update()
                End If
                Rs15.MoveNext()
                NowTfrRec = NowTfrRec + 1
            Loop

            ' Both recordsets and connections are closed and released, the old file first and the
            ' new file after it.
            Rs15.Close()
            Rs15 = Nothing
            Conn15.Close()
            Conn15 = Nothing
            Rs18.Close()
            Rs18 = Nothing
            Conn18.Close()
            Conn18 = Nothing
        End If

    End Sub


    Sub PiRcOldToNew()
        ' Does the same file rotation, copy loop and cleanup as QtRcOldToNew, but for the PIRECORD
        ' files and table. It calls AdoPiRcFile before the open and uses a different field-copy
        ' routine.
        If Trim$(Dir(OperDir & "PIRECORDOLD2.MDB")) <> "" Then Kill(OperDir & "PIRECORDOLD2.MDB")

        If Trim$(Dir(OperDir & "PIRECORDOLD.MDB")) <> "" Then
            My.Computer.FileSystem.RenameFile(OperDir & "PIRECORDOLD.MDB", "PIRECORDOLD2.MDB")
        End If
        If Trim$(Dir(OperDir & "PIRECORD.MDB")) <> "" Then
            My.Computer.FileSystem.RenameFile(OperDir & "PIRECORD.MDB", "PIRECORDOLD.MDB")
        End If

        AdoPiRcFile()

        Conn18 = New ADODB.Connection
        Rs18 = New ADODB.Recordset

        Mdb18 = OperDir & "PIRECORD.MDB;"
        SqlString18 = "PIRECORD"

        Conn18.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & _
                                      Mdb18 & _
                                      "Jet OLEDB:Database Password=" & PSWD & ";", "", "")
        Rs18.CursorLocation = CursorLocationEnum.adUseServer
        Rs18.Index = "PINUMBER"
        Rs18.Open(SqlString18, Conn18, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        RsOp18 = "Y"

        Conn15 = New ADODB.Connection
        Rs15 = New ADODB.Recordset

        Mdb15 = OperDir & "PIRECORDOLD.MDB;"
        SqlString15 = "PIRECORD"

        Conn15.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & _
                                   Mdb15 & _
                                   "Jet OLEDB:Database Password=" & PSWD & ";", "", "")
        Rs15.CursorLocation = CursorLocationEnum.adUseServer
        Rs15.Index = "PINUMBER"
        Rs15.Open(SqlString15, Conn15, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        RsOp15 = "Y"
        TfrTrec = Rs15.RecordCount

        If TfrTrec > 0 Then
            Rs15.Requery()
            Rs15.Index = "PINUMBER"
            Rs15.MoveFirst()

            NowTfrRec = 1

            Do Until Rs15.EOF
                Text = "共有  " & TfrTrec & " 筆資料要轉, 目前轉到第 " & NowTfrRec & " 筆 !!"
                NPINO = Trim(Rs15.Fields("PINUMBER").Value)
                Rs18.Requery()
                Rs18.Index = "PINUMBER"
                Rs18.Seek(NPINO, SeekEnum.adSeekFirstEQ)
                ' A PINUMBER already present in the new file is left as it is. Otherwise a row
                ' with "" or 0 in every field is saved first, and then filled from the old record.
                If Rs18.EOF Then
                    Rs18.AddNew()
                    For i As Integer = 0 To Rs18.Fields.Count - 1
                        If Rs18.Fields(i).Type = 202 Then
                            Rs18.Fields(i).Value = ""
                        Else
                            Rs18.Fields(i).Value = 0
                        End If
                    Next i
                    Rs18.Update()

                    ' Called with Rs15 on the old record and Rs18 on the new row. The Update that
                    ' follows saves the values this call places in Rs18.
                    PIRCPIMOREPKMORECMBMOREOldFieldsToNewFields()

                    Rs18.Update()
                End If
                Rs15.MoveNext()
                NowTfrRec = NowTfrRec + 1
            Loop

            Rs15.Close()
            Rs15 = Nothing
            Conn15.Close()
            Conn15 = Nothing
            Rs18.Close()
            Rs18 = Nothing
            Conn18.Close()
            Conn18 = Nothing
        End If

    End Sub
End Class
