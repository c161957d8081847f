' Rebuilds two Jet databases under OperDir, after the user confirms that other workstations have
' left the system. Each handler renames X.MDB to XNEW.MDB and opens that file as the source
' (Conn12/Rs12). It then calls a helper and opens the target under the original name (Conn2/Rs2).
' It walks the source and adds each row whose key is not yet in the target. Both handlers share
' form-level connection, recordset and flag fields (RsOp2, RsOp12, MTN), and both finish by
' closing this form and showing EXPALL.
Partial Public Class ExpFileRepair
    Inherits System.Windows.Forms.Form

    Private Sub Cmd041_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd041.Click
        ' Only a Yes answer starts the rebuild; No just clears MTN and returns to EXPALL.
        MsgResponse = MsgBox("請通知所有工作站跳出系統 !!!  是否現在進行---" & "QTSTATU" & "---- !!", vbYesNo)
        If MsgResponse = vbYes Then
            ' A leftover QTSTATUNEW.MDB from an earlier run is deleted first, since Rename fails
            ' when the target name already exists.
            If Trim(Dir(OperDir & "QTSTATUNEW.MDB")) <> "" Then Kill(OperDir & "QTSTATUNEW.MDB")
            Rename(OperDir & "QTSTATU.MDB", OperDir & "QTSTATUNEW.MDB")
            Mdb12 = OperDir & "QTSTATUNEW.MDB;"
            SqlString12 = "QTSTATU"
            Conn12 = New ADODB.Connection
            Rs12 = New ADODB.Recordset
            Conn12.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb12 & " Jet OLEDB:Database Password=" & PSWD & ";")
            Rs12.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            Rs12.Index = "PINUMBER"
            ' Options 1, 3 and 512 are keyset cursor, optimistic locking and table-direct access;
            ' table-direct access with Index set before opening is what lets Seek use the PINUMBER
            ' index below.
            Rs12.Open(SqlString12, Conn12, 1, 3, 512)
            RsOp12 = "Y"

            ' Called after the rename and before the open below, which needs a QTSTATU.MDB at that
            ' path again.
            AdoQtstatu()

            Mdb2 = OperDir & "QTSTATU.MDB;"
            SqlString2 = "QTSTATU"
            Conn2 = New ADODB.Connection
            Rs2 = New ADODB.Recordset
            Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 & " Jet OLEDB:Database Password=" & PSWD & ";")
            Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            Rs2.Index = "PINUMBER"
            Rs2.Open(SqlString2, Conn2, 1, 3, 512)
            RsOp2 = "Y"

            CC1 = Rs12.RecordCount
            BB1 = Rs12.Fields.Count
            BB = Rs2.Fields.Count
            ' Only the field count is compared; on a mismatch everything is closed and End stops
            ' the whole program, leaving the old data under the NEW name.
            If BB <> BB1 Then
                MsgBox("FIELD IS NOT THE SAME !!")
                Rs2.Close()
                Conn2.Close()
                RsOp2 = "N"
                Rs12.Close()
                Conn12.Close()
                RsOp12 = "N"
                Me.Close()
                End
            End If

            AA = 1
            If Not Rs12.EOF Then Rs12.MoveFirst()
            Do While Not Rs12.EOF

                ' Progress shows in the title bar, e.g. "RS12 HAVE 500 Rec now is 12" on the
                ' twelfth source row.
                Me.Text = "RS12 HAVE " & CC1 & " Rec now is " & AA
                PINO = Rs12.Fields("PINUMBER").Value
                PiRec = Rs12.Fields("ORCN").Value
                Rs2.Requery()
                Rs2.Index = "PINUMBER"
                ' Looks up the PINUMBER and ORCN pair; EOF afterwards means no target row has that
                ' key, so only the first source row for each pair is copied.
                Rs2.Seek(New [Object]() {PINO, PiRec}, ADODB.SeekEnum.adSeekFirstEQ)
                If Rs2.EOF Then
                    Rs2.AddNew()
                    ' Fields are copied by position, so source and target must list them in the
                    ' same order; the count check above does not confirm the order.
                    For i As Integer = 0 To Rs2.Fields.Count - 1
                        Rs2.Fields(i).Value = Rs12.Fields(i).Value
                    Next
                    ' ITMREC is overwritten with the source row's 1-based position, which counts
                    ' skipped rows too: if row 2 was a duplicate, row 3 still gets ITMREC 3.
                    Rs2.Fields("ITMREC").Value = AA
                    Rs2.Update()
                End If
                Rs12.MoveNext()
                AA = AA + 1
            Loop
            MsgBox("報價歷史紀錄檔重作好了  !!!!")
            Rs2.Close()
            Conn2.Close()
            RsOp2 = "N"
            Rs12.Close()
            Conn12.Close()
            RsOp12 = "N"
            ' MTN is cleared on both outcomes before control returns to EXPALL.
            MTN = "N"
            Me.Close()
            EXPALL.Show()
        Else
            MTN = "N"
            Me.Close()
            EXPALL.Show()
        End If
    End Sub

    Private Sub Cmd042_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd042.Click
        MTN = "N"
        MsgResponse = MsgBox("請通知所有工作站跳出系統 !!!  是否現在進行------- !!", vbYesNo)
        If MsgResponse = vbYes Then
            If Trim(Dir(OperDir & "ALLGROUPNEW.MDB")) <> "" Then Kill(OperDir & "ALLGROUPNEW.MDB")
            Rename(OperDir & "ALLGROUP.MDB", OperDir & "ALLGROUPNEW.MDB")
            Mdb12 = OperDir & "ALLGROUPNEW.MDB;"
            SqlString12 = "AUTODATA"
            Conn12 = New ADODB.Connection
            Rs12 = New ADODB.Recordset
            Conn12.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb12 & " Jet OLEDB:Database Password=" & PSWD & ";")
            Rs12.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            Rs12.Index = "NBR"
            Rs12.Open(SqlString12, Conn12, 1, 3, 512)
            RsOp12 = "Y"

            AdoAllFile()

            Mdb2 = OperDir & "ALLGROUP.MDB;"
            SqlString2 = "AUTODATA"
            Conn2 = New ADODB.Connection
            Rs2 = New ADODB.Recordset
            Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 & " Jet OLEDB:Database Password=" & PSWD & ";")
            Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            Rs2.Index = "NBR"
            Rs2.Open(SqlString2, Conn2, 1, 3, 512)
            RsOp2 = "Y"

            CC1 = Rs12.RecordCount
            BB1 = Rs12.Fields.Count
            BB = Rs2.Fields.Count
            If BB <> BB1 Then
                MsgBox("FIELD IS NOT THE SAME !!")
                Rs2.Close()
                Conn2.Close()
                RsOp2 = "N"
                Rs12.Close()
                Conn12.Close()
                RsOp12 = "N"
                Me.Close()
                End
            End If

            ProPGM = "ALLDATADEL"
            AA = 1
            If Not Rs12.EOF Then Rs12.MoveFirst()
            Do While Not Rs12.EOF

                Me.Text = "RS12 HAVE " & CC1 & " Rec now is " & AA
                ' Reset on every row so that a DEL result from the previous row cannot carry over
                ' to this one.
                DelOrNotAdd = "openCutDate"
                MNBR = Trim(Rs12.Fields("NBR").Value)
                MON = Rs12.Fields("OURNBR").Value
                WCStr = Rs12.Fields("NBR").Value
                ' Rows with a blank OURNBR are neither checked nor copied, but they are still
                ' counted in AA.
                If Trim(MON) <> "" And Trim(MON) <> "" Then
                    ChkOurnbrAscIICodeDeleteOrNotAdd()
                    ' A DEL result jumps to label 3200, which skips the copy but still advances
                    ' the source.
                    If DelOrNotAdd = "DEL" Then GoTo 3200
                    Rs2.Requery()


                    Rs2.Index = "NBR"
                    ' Seeks on the NBR index with the trimmed key; EOF means the key is absent, so
                    ' the row is added with every field copied by position.
                    Rs2.Seek(MNBR, ADODB.SeekEnum.adSeekFirstEQ)
                    If Rs2.EOF Then

                        Rs2.AddNew()

                        For i As Integer = 0 To Rs2.Fields.Count - 1
                            Rs2.Fields(i).Value = Rs12.Fields(i).Value
                        Next
                        Rs2.Update()
                    End If
                End If
3200:           Rs12.MoveNext()
                AA = AA + 1
            Loop
            MsgBox("總資料庫 重作好了  !!!!")
            Rs2.Close()
            Conn2.Close()
            RsOp2 = "N"
            Rs12.Close()
            Conn12.Close()
            RsOp12 = "N"
            ' As in the QTSTATU rebuild, MTN is cleared and the form closes before EXPALL is
            ' shown.
            MTN = "N"
            Me.Close()
            EXPALL.Show()
        Else
            MTN = "N"
            Me.Close()
            EXPALL.Show()
        End If
    End Sub
End Class
