' Walks the order rows in Rs2 and, for each row whose PUMRK is "P", opens that order's own
' password-protected Jet database and passes each line with positive QTY and QUP to
' EachPiToStatFile. The three procedures differ only in which orders they pick: all of them, those
' whose order date falls in the range typed into TxtYear and TxtYear2, or those whose TLE equals
' MCSTM. Header values are copied from Rs2 into shared fields before the per-line calls, so each
' call sees its own order's header. If a table's column count differs from MPIZ, the table is
' closed, AdoPiFile runs, and the table is reopened. Each procedure ends by closing its
' connections and this form and then showing ExpAll.
Imports ADODB
Imports System.Data.OleDb
Imports JRO


Partial Public Class ExpStat
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set from the TLE field of the Rs2 row being processed, next to the other header fields,
    ''' before any EachPiToStatFile call for that order.
    ''' </summary>
    Private OCSTM As String
    Public Sub StatAllYearTotalProcedure()
        ' Requery refreshes Rs2 so the scan sees current rows. Index must be set before MoveFirst
        ' so that rows come in ODRDTE order.
        Rs2.Requery()
        Rs2.Index = "ODRDTE"
        Rs2.MoveFirst()
        Do While Not Rs2.EOF
            ' Trim ignores padding in PUMRK, so "P " still matches. Rows with any other mark are
            ' skipped and never opened.
            If Trim(Rs2.Fields("PUMRK").Value()) = "P" Then
                PINO = Rs2.Fields("PINUMBER").Value()
                MCSODR = Rs2.Fields("CSODR").Value()
                OCSTM = Rs2.Fields("TLE").Value()
                MCNTY = Rs2.Fields("COUNTRY").Value()
                MQDLR = Rs2.Fields("QDLR").Value()
                MRATE = Rs2.Fields("RATE").Value()
                MQRAT = Rs2.Fields("QRAT").Value()
                MODDT = Rs2.Fields("ODRDTE").Value()
                MDLDT = Rs2.Fields("DELDTE").Value()
                MFRT = Rs2.Fields("FREIGHT").Value()
                MINS = Rs2.Fields("INSUR").Value()
                Text = "做 " & MCSTM & " 的 " & PINO
                ' The trailing ";" lets the password clause be appended straight after it. For
                ' PINO "A1" the source becomes OPIDIR & "A1.MDB;Jet OLEDB:Database Password=...".
                Mdb11 = OPIDIR & PINO & ".MDB;"
                SqlString11 = "TABLE1"
                Conn11 = New ADODB.Connection
                Rs11 = New ADODB.Recordset
                Conn11.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb11 & "Jet OLEDB:Database Password=" & PSWD & ";")
                Rs11.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                ' The index is set before Open, and the table is opened with adCmdTableDirect on a
                ' server-side keyset cursor, so lines are read in ITMREC order.
                Rs11. _
                    Index = "ITMREC"
                Rs11.Open(SqlString11, Conn11, ADODB.CursorTypeEnum.adOpenKeyset, ADODB. _
                    LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                ' RsOp11 is kept in step with whether Rs11 is open. It is "Y" after each Open and
                ' "N" after each Close.
                RsOp11 = "Y"
                ' A column count other than MPIZ marks an older table layout. The recordset and
                ' connection are both released first so that AdoPiFile can work on the file.
                If Rs11.Fields.Count <> MPIZ Then '重整 tableStructure 原本是 23 欄現在是 28 欄
                    Text = "重整 P/I " & PINO
                    Rs11.Close()
                    RsOp11 = "N"
                    Conn11.Close()

                    AdoPiFile() '重整 tableStructure 原本是 23 欄現在是 28 欄

                    ' New objects are opened with the same settings, so the loop below reads the
                    ' table as AdoPiFile left it.
                    Conn11 = New ADODB.Connection
                    Rs11 = New ADODB.Recordset

                    Conn11.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb11 & "Jet OLEDB:Database Password=" & PSWD & ";")
                    Rs11.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                    Rs11. _
                        Index = "ITMREC"
                    Rs11.Open(SqlString11, Conn11, ADODB.CursorTypeEnum.adOpenKeyset, ADODB. _
                        LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                    RsOp11 = "Y"
                End If
                ' The keyset cursor supplies a real RecordCount, which is used only for the
                ' progress text such as "3 of 10". An empty table skips MoveFirst, which would
                ' fail with no rows.
                II1 = Rs11.RecordCount
                If II1 > 0 Then
                    Rs11.MoveFirst()
                    REC = 1
                    Do While Not Rs11.EOF
                        Text = "做 " & MCSTM & " 的 " & PINO & "---" & REC & " of " & II1
                        ' A line counts only if both quantity and unit price are above zero. For
                        ' example, QTY 5 with QUP 0 is skipped, but REC still advances so the
                        ' progress count matches the row position.
                        If Rs11.Fields("QTY").Value() > 0 And _
                            Rs11.Fields("QUP").Value() > 0 Then
                            Call EachPiToStatFile()
                        End If

                        Rs11.MoveNext()
                        REC = REC + 1
                    Loop
                End If
                ' Each order's file is closed before Rs2 moves on, so only one order database is
                ' open at a time.
                Rs11.Close()
                Conn11.Close()
                RsOp11 = "N"
            End If
            Rs2.MoveNext()
        Loop
        ' After the scan ends, the message is shown first. Then shared connections are closed and
        ' control returns to the ExpAll form.
        MsgBox("DONE !!!!!!")
        Call CloseRsConn()
        Me.Close()
        ExpAll.Show()
    End Sub
    Public Sub StatYearTotalProcedure()
        Rs2.Requery()
        Rs2.Index = "ODRDTE"
        Rs2.MoveFirst()
        Do While Not Rs2.EOF
            If Trim(Rs2.Fields("PUMRK").Value()) = "P" Then
                PINO = Rs2.Fields("PINUMBER").Value()
                MCSODR = Rs2.Fields("CSODR").Value()
                OCSTM = Rs2.Fields("TLE").Value()
                MCNTY = Rs2.Fields("COUNTRY").Value()
                MQDLR = Rs2.Fields("QDLR").Value()
                MRATE = Rs2.Fields("RATE").Value()
                MQRAT = Rs2.Fields("QRAT").Value()
                MODDT = Rs2.Fields("ODRDTE").Value()
                MDLDT = Rs2.Fields("DELDTE").Value()
                MFRT = Rs2.Fields("FREIGHT").Value()
                MINS = Rs2.Fields("INSUR").Value()
                Text = "做 " & MCSTM & " 的 " & PINO

                ' Both range ends are inclusive. CDate parses the two text boxes on every row, so
                ' text that is not a date raises an error partway through the scan. Orders outside
                ' the range are never opened.
                If CDate(MODDT) >= CDate(TxtYear.Text) And CDate(MODDT) <= CDate(TxtYear2.Text) Then

                    Mdb11 = OPIDIR & PINO & ".MDB;"
                    SqlString11 = "TABLE1"
                    Conn11 = New ADODB.Connection
                    Rs11 = New ADODB.Recordset
                    Conn11.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb11 & "Jet OLEDB:Database Password=" & PSWD & ";")
                    Rs11.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                    Rs11. _
                        Index = "ITMREC"
                    Rs11.Open(SqlString11, Conn11, ADODB.CursorTypeEnum.adOpenKeyset, ADODB. _
                        LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                    RsOp11 = "Y"
                    If Rs11.Fields.Count <> MPIZ Then '重整 tableStructure 原本是 23 欄現在是 28 欄
                        Text = "重整 P/I " & PINO
                        Rs11.Close()
                        RsOp11 = "N"
                        Conn11.Close()

                        AdoPiFile() '重整 tableStructure 原本是 23 欄現在是 28 欄

                        Conn11 = New ADODB.Connection
                        Rs11 = New ADODB.Recordset

                        Conn11.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb11 & "Jet OLEDB:Database Password=" & PSWD & ";")
                        Rs11.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                        Rs11. _
                            Index = "ITMREC"
                        Rs11.Open(SqlString11, Conn11, ADODB.CursorTypeEnum.adOpenKeyset, ADODB. _
                            LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                        RsOp11 = "Y"
                    End If
                    II1 = Rs11.RecordCount
                    ' REC is reset before the emptiness test here. It starts at 1 for each order
                    ' either way.
                    REC = 1
                    If II1 > 0 Then
                        Rs11.MoveFirst()
                        Do While Not Rs11.EOF
                            Text = "做 " & MCSTM & " 的 " & PINO & "---" & REC & " of " & II1
                            If Rs11.Fields("QTY").Value() > 0 And _
                                Rs11.Fields("QUP").Value() > 0 Then
                                Call EachPiToStatFile()
                            End If

                            Rs11.MoveNext()
                            REC = REC + 1
                        Loop
                    End If
                    Rs11.Close()
                    Conn11.Close()
                    RsOp11 = "N"
                End If
            End If
            Rs2.MoveNext()
        Loop
        MsgBox("DONE !!!!!!")

        Call CloseRsConn()
        Me.Close()
        ExpAll.Show()
    End Sub
    ''' <summary>
    ''' Handles a single customer, MCSTM, using the TLE index to jump to that customer's orders
    ''' instead of scanning every row.
    ''' </summary>
    Public Sub StatCstmAllProcedure()
        Rs2.Requery()
        ' Seek works only on a table opened direct with an index set. adSeekFirstEQ places the
        ' cursor on the first row whose TLE equals MCSTM, or at EOF if there is none.
        Rs2.Index = "TLE"
        Rs2.Seek(MCSTM, SeekEnum.adSeekFirstEQ)
        ' With no match, the procedure shows the message, closes the same way as a finished run,
        ' and returns early.
        If Rs2.EOF Then
            MsgBox("沒有這個客戶 !!!")
            Call CloseRsConn()
            Me.Close()
            ExpAll.Show()
            Exit Sub
        End If
        Do While Not Rs2.EOF
            ' In TLE order, a customer's rows sit together, so the first row whose trimmed TLE
            ' differs ends the scan through Exit Do. Rows with the same TLE but another PUMRK are
            ' stepped over.
            If Trim(Rs2.Fields("TLE").Value()) = Trim(MCSTM) Then
                If Trim(Rs2.Fields("PUMRK").Value()) = "P" Then
                    PINO = Rs2.Fields("PINUMBER").Value()
                    MCSODR = Rs2.Fields("CSODR").Value()
                    MCNTY = Rs2.Fields("COUNTRY").Value()
                    OCSTM = Rs2.Fields("TLE").Value()
                    MQDLR = Rs2.Fields("QDLR").Value()
                    MRATE = Rs2.Fields("RATE").Value()
                    MQRAT = Rs2.Fields("QRAT").Value()
                    MODDT = Rs2.Fields("ODRDTE").Value()
                    MDLDT = Rs2.Fields("DELDTE").Value()
                    MFRT = Rs2.Fields("FREIGHT").Value()
                    MINS = Rs2.Fields("INSUR").Value()

                    Text = "開檔案 !!! P/I " & PINO
                    Mdb11 = OPIDIR & PINO & ".MDB;"
                    SqlString11 = "TABLE1"
                    Conn11 = New ADODB.Connection
                    Rs11 = New ADODB.Recordset
                    Conn11.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb11 & "Jet OLEDB:Database Password=" & PSWD & ";")
                    Rs11.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                    Rs11. _
                        Index = "ITMREC"
                    Rs11.Open(SqlString11, Conn11, ADODB.CursorTypeEnum.adOpenKeyset, ADODB. _
                        LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                    RsOp11 = "Y"

                    If Rs11.Fields.Count <> MPIZ Then '重整 tableStructure 原本是 23 欄現在是 28 欄
                        Text = "重整 P/I " & PINO
                        Rs11.Close()
                        RsOp11 = "N"
                        Conn11.Close()

                        AdoPiFile() '重整 tableStructure 原本是 23 欄現在是 28 欄

                        Conn11 = New ADODB.Connection
                        Rs11 = New ADODB.Recordset

                        Conn11.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb11 & "Jet OLEDB:Database Password=" & PSWD & ";")
                        Rs11.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                        Rs11. _
                            Index = "ITMREC"
                        Rs11.Open(SqlString11, Conn11, ADODB.CursorTypeEnum.adOpenKeyset, ADODB. _
                            LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                        RsOp11 = "Y"
                    End If
                    II1 = Rs11.RecordCount
                    If II1 > 0 Then
                        Rs11.MoveFirst()
                        REC = 1
                        Do While Not Rs11.EOF
                            Text = "做 " & MCSTM & " 的 " & PINO & "---" & REC & " of " & II1
                            If Rs11.Fields("QTY").Value() > 0 And _
                                Rs11.Fields("QUP").Value() > 0 Then
                                Call EachPiToStatFile()
                            End If

                            Rs11.MoveNext()
                            REC = REC + 1
                        Loop
                    End If
                    Rs11.Close()
                    Conn11.Close()
                    RsOp11 = "N"
                End If
                ' MoveNext happens only for matching rows. The Else branch leaves the loop without
                ' moving.
                Rs2.MoveNext()
            Else
                Exit Do
            End If
        Loop
        MsgBox("DONE !!!!!!")

        Call CloseRsConn()
        Me.Close()
        ExpAll.Show()
    End Sub

End Class
