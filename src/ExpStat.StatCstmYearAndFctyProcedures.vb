' Three form procedures walk the master recordset Rs2 and pick the rows whose PUMRK is "P". For
' each such row they open that P/I's own Jet database (OPIDIR + PINUMBER + ".MDB") and pass
' qualifying TABLE1 item rows to EachPiToStatFile. StatCstmYearProcedure limits the run to one
' customer (TLE) and an order-date window. StatFctyAllProcedure and StatFctyYearProcedure select
' item rows by FCTY, and only the Year variant applies the date window. Header values go into
' shared form fields, Conn11/Rs11 are rebuilt per P/I, and every run ends with CloseRsConn,
' closing this form and showing EXPALL.
Imports ADODB

Partial Public Class ExpStat
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Processes every "P" order of one customer whose order date falls between TxtYear and
    ''' TxtYear2, feeding item rows with positive quantity and QUP to EachPiToStatFile.
    ''' </summary>
    Public Sub StatCstmYearProcedure()


        '== 單一客戶做一整年 ==
        Rs2.Requery()
        ' Seek needs the TLE index in place; it jumps to the first row whose TLE equals
        ' ExpTableStru.MCSTM.
        Rs2.Index = "TLE"
        Rs2.Seek(ExpTableStru.MCSTM)
        ' EOF right after Seek means no row has this customer, so the run stops with a "no such
        ' customer" message before any P/I file is opened.
        If Rs2.EOF Then
            MsgBox("沒有這個客戶 !!!")
            Call CloseRsConn()
            Me.Close()
            EXPALL.Show()
            Exit Sub
        End If

        Do Until Rs2.EOF

            ' Rows are in TLE order, so the first row whose trimmed TLE differs ends this
            ' customer's block and the loop.
            If Trim(Rs2.Fields("TLE").Value) = Trim(ExpTableStru.MCSTM) Then
                If Trim(Rs2.Fields("PUMRK").Value) = "P" Then
                    ' EachPiToStatFile takes no arguments, so these header values and the current
                    ' Rs11 row are the state in place when it runs.
                    PINO = Rs2.Fields("PINUMBER").Value
                    MCSODR = Rs2.Fields("CSODR").Value
                    OCSTM = Rs2.Fields("TLE").Value
                    MCNTY = Rs2.Fields("COUNTRY").Value
                    MQDLR = Rs2.Fields("QDLR").Value
                    MRATE = Rs2.Fields("RATE").Value
                    MQRAT = Rs2.Fields("QRAT").Value
                    MODDT = Rs2.Fields("ODRDTE").Value
                    MDLDT = Rs2.Fields("DELDTE").Value
                    MFRT = Rs2.Fields("FREIGHT").Value
                    MINS = Rs2.Fields("INSUR").Value


                    ' Both bounds are inclusive, so an order dated exactly TxtYear2 is counted;
                    ' non-date text in either box makes CDate raise an error.
                    If CDate(MODDT) >= (CDate(TxtYear.Text)) And CDate(MODDT) <= (CDate(TxtYear2.Text)) Then

                        Text = "開檔案 !!! P/I " + PINO
                        ' The trailing semicolon closes the Data Source part, because the password
                        ' clause is appended directly after Mdb11.
                        Mdb11 = OPIDIR + (PINO) + ".MDB;"

                        SqlString11 = "TABLE1"
                        Conn11 = New Connection
                        Rs11 = New Recordset
                        Conn11.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb11 & "Jet OLEDB:Database Password=" & PSWD & ";")
                        ' ADO Index and Seek work only with a server-side cursor and
                        ' adCmdTableDirect, which is why both are set on every open.
                        Rs11.CursorLocation = CursorLocationEnum.adUseServer
                        Rs11.Index = "ITMREC"
                        Rs11.Open(SqlString11, Conn11, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                        RsOp11 = "Y"
                        ' A column count other than MPIZ triggers AdoPiFile with the file closed,
                        ' then a full reopen, so the loop below reads the layout left by
                        ' AdoPiFile.
                        If Rs11.Fields.Count <> (MPIZ) Then
                            Text = "重整 P/I " + PINO
                            Rs11.Close()
                            RsOp11 = "N"
                            Conn11.Close()
                            Call AdoPiFile()
                            Conn11 = New Connection
                            Rs11 = New Recordset
                            Conn11.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb11 & "Jet OLEDB:Database Password=" & PSWD & ";")
                            Rs11.CursorLocation = CursorLocationEnum.adUseServer
                            Rs11.Index = "ITMREC"
                            Rs11.Open(SqlString11, Conn11, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                            RsOp11 = "Y"
                        End If
                        ' II1 feeds the progress text, and a table with no rows skips the item
                        ' loop entirely.
                        II1 = Rs11.RecordCount
                        If II1 > 0 Then
                            Rs11.MoveFirst()
                            REC = 1
                            Do Until Rs11.EOF
                                Text = "做 " + (MCSTM) + " 的 " + (PINO) + "---" & (REC) & " of " & (II1)

                                ' Rows with zero or negative QTY or QUP are skipped but still
                                ' advance REC, so the progress count matches the row position.
                                If Rs11.Fields("QTY").Value > 0 And Rs11.Fields("QUP").Value > 0 Then
                                    Call EachPiToStatFile()

                                End If
                                Rs11.MoveNext()
                                REC += 1
                            Loop
                        End If
                        Rs11.Close()
                        Conn11.Close()
                        RsOp11 = "N"
                    End If
                End If
                ' MoveNext runs only while the customer still matches, including for rows that are
                ' not "P"; a mismatch exits instead.
                Rs2.MoveNext()
            Else
                Exit Do
            End If
        Loop

        ' Completion is reported before CloseRsConn releases the shared connections and control
        ' returns to EXPALL.
        MsgBox("DONE !!!!!!")
        Call CloseRsConn()
        Me.Close()
        EXPALL.Show()
        Exit Sub
    End Sub
    ''' <summary>
    ''' Walks every "P" order with no date filter and sends each item row whose FCTY equals MCSTM,
    ''' with positive QTY and CST, to EachPiToStatFile.
    ''' </summary>
    Public Sub StatFctyAllProcedure()

        Rs2.Requery()
        ' With the PINUMBER index set after Requery, the orders are read in P/I number order from
        ' the start.
        Rs2.Index = "PINUMBER"
        Do Until Rs2.EOF
            If Trim(Rs2.Fields("PUMRK").Value) = "P" Then
                PINO = Rs2.Fields("PINUMBER").Value
                MCSODR = Rs2.Fields("CSODR").Value
                OCSTM = Rs2.Fields("TLE").Value
                MCNTY = Rs2.Fields("COUNTRY").Value
                MQDLR = Rs2.Fields("QDLR").Value
                MRATE = Rs2.Fields("RATE").Value
                MQRAT = Rs2.Fields("QRAT").Value
                MODDT = Rs2.Fields("ODRDTE").Value
                MDLDT = Rs2.Fields("DELDTE").Value
                MFRT = Rs2.Fields("FREIGHT").Value
                MINS = Rs2.Fields("INSUR").Value

                Mdb11 = OPIDIR + (PINO) + ".MDB;"


                SqlString11 = "TABLE1"
                Conn11 = New Connection
                Rs11 = New Recordset
                Conn11.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb11 & "Jet OLEDB:Database Password=" & PSWD & ";")
                Rs11.CursorLocation = CursorLocationEnum.adUseServer
                ' FCTY ordering lets the Seek below land on the first item row of the wanted
                ' factory.
                Rs11.Index = "FCTY"
                Rs11.Open(SqlString11, Conn11, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                RsOp11 = "Y"
                If Rs11.Fields.Count <> (MPIZ) Then
                    Text = "重整 P/I " + PINO
                    Rs11.Close()
                    RsOp11 = "N"
                    Conn11.Close()
                    Call AdoPiFile()
                    Conn11 = New Connection
                    Rs11 = New Recordset
                    Conn11.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb11 & "Jet OLEDB:Database Password=" & PSWD & ";")
                    Rs11.CursorLocation = CursorLocationEnum.adUseServer
                    Rs11.Index = "FCTY"
                    Rs11.Open(SqlString11, Conn11, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                    RsOp11 = "Y"
                End If

                II1 = Rs11.RecordCount
                If II1 > 0 Then
                    ' Requery returns the recordset to a fresh state before Seek positions it.
                    Rs11.Requery()
                    Rs11.Seek(ExpTableStru.MCSTM)
                    If Rs11.EOF = False Then
                        ' REC counts from the seek point, so if Seek lands on the 4th of 10 rows
                        ' the status first reads "1 of 10".
                        REC = 1
                        Do Until Rs11.EOF
                            Text = "做工廠 " + (MCSTM) + " 的 " + (PINO) + "---" & (REC) & " of " & (II1)
                            If Rs11.Fields("QTY").Value > 0 And Rs11.Fields("CST").Value > 0 Then
                                ' The factory match is tested only on rows with positive QTY and
                                ' CST; other rows are passed over without checking FCTY.
                                If Rs11.Fields("FCTY").Value = (MCSTM) Then

                                    Call EachPiToStatFile()
                                    Rs11.MoveNext()
                                    REC += 1
                                Else
                                    ' MoveLast followed by MoveNext forces EOF, ending the loop at
                                    ' the first row of another factory, since later rows in FCTY
                                    ' order cannot match.
                                    Rs11.MoveLast()
                                    Rs11.MoveNext()

                                End If
                            Else
                                Rs11.MoveNext()
                                REC += 1

                            End If
                        Loop
                    End If
                    Rs11.Close()
                    Conn11.Close()
                    RsOp11 = "N"
                End If

            End If
            ' Each master row is visited once, whether or not it is a "P" order.
            Rs2.MoveNext()
        Loop

        MsgBox("DONE !!!!!!")
        Call CloseRsConn()
        Me.Close()
        EXPALL.Show()
        Exit Sub
    End Sub

    ''' <summary>
    ''' Same factory walk as StatFctyAllProcedure, restricted to orders dated between TxtYear and
    ''' TxtYear2 inclusive and matching FCTY without regard to case.
    ''' </summary>
    Public Sub StatFctyYearProcedure()

        Rs2.Requery()
        Rs2.Index = "PINUMBER"
        Do Until Rs2.EOF
            If Trim(Rs2.Fields("PUMRK").Value) = "P" Then
                PINO = Rs2.Fields("PINUMBER").Value
                MCSODR = Rs2.Fields("CSODR").Value
                OCSTM = Rs2.Fields("TLE").Value
                MCNTY = Rs2.Fields("COUNTRY").Value
                MQDLR = Rs2.Fields("QDLR").Value
                MRATE = Rs2.Fields("RATE").Value
                MQRAT = Rs2.Fields("QRAT").Value
                MODDT = Rs2.Fields("ODRDTE").Value
                MDLDT = Rs2.Fields("DELDTE").Value
                MFRT = Rs2.Fields("FREIGHT").Value
                MINS = Rs2.Fields("INSUR").Value


                ' Orders outside the window skip the P/I file entirely, so its database is never
                ' opened.
                If CDate(MODDT) >= (CDate(TxtYear.Text)) And CDate(MODDT) <= (CDate(TxtYear2.Text)) Then

                    Mdb11 = OPIDIR + (PINO) + ".MDB;"


                    SqlString11 = "TABLE1"
                    Conn11 = New Connection
                    Rs11 = New Recordset
                    Conn11.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb11 & "Jet OLEDB:Database Password=" & PSWD & ";")
                    Rs11.CursorLocation = CursorLocationEnum.adUseServer
                    Rs11.Index = "FCTY"
                    Rs11.Open(SqlString11, Conn11, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                    RsOp11 = "Y"
                    If Rs11.Fields.Count <> (MPIZ) Then
                        Text = "重整 P/I " + PINO
                        Rs11.Close()
                        RsOp11 = "N"
                        Conn11.Close()
                        Call AdoPiFile()
                        Conn11 = New Connection
                        Rs11 = New Recordset
                        Conn11.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb11 & "Jet OLEDB:Database Password=" & PSWD & ";")
                        Rs11.CursorLocation = CursorLocationEnum.adUseServer
                        Rs11.Index = "FCTY"
                        Rs11.Open(SqlString11, Conn11, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                        RsOp11 = "Y"
                    End If

                    II1 = Rs11.RecordCount

                    If II1 > 0 Then
                        Rs11.Requery()
                        Rs11.Seek(ExpTableStru.MCSTM)
                        If Rs11.EOF = False Then

                            REC = 1
                            Do Until Rs11.EOF
                                Text = "做工廠 " + (MCSTM) + " 的 " + (PINO) + "----" & (REC) & " of " & (II1)

                                If Rs11.Fields("QTY").Value > 0 And Rs11.Fields("CST").Value > 0 Then
                                    ' UCase on both sides means a FCTY of "abc" matches an MCSTM
                                    ' of "ABC", which the exact comparison in StatFctyAllProcedure
                                    ' would reject.
                                    If UCase(Rs11.Fields("FCTY").Value) = UCase(MCSTM) Then

                                        Call EachPiToStatFile()
                                        Rs11.MoveNext()
                                        REC += 1
                                    Else
                                        Rs11.MoveLast()
                                        Rs11.MoveNext()

                                    End If
                                Else
                                    Rs11.MoveNext()
                                    REC += 1

                                End If
                            Loop
                        End If
                        ' RsOp11 goes back to "N" once Rs11 is closed, so it reports whether the
                        ' per-P/I recordset is open.
                        Rs11.Close()
                        Conn11.Close()
                        RsOp11 = "N"
                    End If

                End If
            End If
            ' Advances the master recordset after each row, whether that row was used, skipped by
            ' date, or not a "P" order.
            Rs2.MoveNext()

        Loop

        MsgBox("DONE !!!!!!")
        Call CloseRsConn()
        Me.Close()
        EXPALL.Show()
        Exit Sub
    End Sub

End Class
