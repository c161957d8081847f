' Enforces a machine lock and a day-count trial period that are kept in a password-protected
' Access database. The sub reads the C: volume serial number, creates EXPALL.MDB with ADOX when it
' is missing, and then tries to append a TEST table to it. Whether that append leaves one
' particular error code picks one of two nearly identical branches. Each branch opens TEST through
' ADO, seeds a first record if the table is empty, and then checks and advances the stored dates
' and counters. Results leave through module-level state (HDSN, ChkResult, RstDay,
' ExpTableStru.EXTAPY), and a serial mismatch or a breached limit ends the whole program.
Partial Module ProSinMdl01
    Public Sub ExpTestFile()
        Dim StrTmp$

        ' The late-bound FileSystemObject resolves the C: drive so its volume serial number can
        ' tie this installation to the machine; objSerial is kept for comparison against the
        ' stored HDNBR below.
        Dim objFSO As Object = CreateObject("Scripting.FileSystemObject")
        Dim objDrive As Object = objFSO.GetDrive(objFSO.GetDriveName(objFSO.GetAbsolutePathName("C:")))
        Dim objSerial As Object = objDrive.SerialNumber
        HDSN = objSerial
        ' ChkResult starts as N on each call and becomes Y only when a 90-day window completes
        ' while TST is not Y.
        ChkResult = "N"
        'Need Check  Table Files ALLDATA.MDB
        ExpTableStru.DbsName = "C:\TOPEXP\OPERATE\ALLDATA\EXPALL.MDB"
        ExpTableStru.TblName = "TEST"
        StrTmp = "Y"
        ' Dir returns an empty string when the file is absent, so every path here creates an empty
        ' database with ADOX; each path leaves StrTmp at Y, so a record seeded later starts DTS
        ' and DTM at today.
        If Trim(Dir(ExpTableStru.DbsName)) = "" Then
            If Trim(Dir(OperDir & "PIRECORD.MDB")) <> "" Then 'ALLDATA NOT EXIST
                StrTmp = "Y"
                strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsName & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD;"
                Cat = New ADOX.Catalog
                Cat.Create(strConn)
                Cat = Nothing
            Else
                If MTST = "1ST" Then
                    strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsName & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD;"
                    Cat = New ADOX.Catalog
                    Cat.Create(strConn)
                    Cat = Nothing
                    StrTmp = "Y"
                Else
                    StrTmp = "Y" 'ALLDATA NOT EXIST
                    strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsName & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD;"
                    Cat = New ADOX.Catalog
                    Cat.Create(strConn)
                    Cat = Nothing
                End If
            End If
        Else
            StrTmp = "Y"
        End If
        If StrTmp = "Y" Or StrTmp = "NX" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsName & ";"
            Cat = New ADOX.Catalog
            Cat.ActiveConnection = "Provider=Microsoft.Jet.Oledb.4.0;data source=" & ExpTableStru.DbsName & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD;"
            ' From here on, errors do not stop execution; the Err.Number test after
            ' Cat.Tables.Append relies on this to learn how the append went instead of catching an
            ' exception.
            On Error Resume Next
            ' TEST holds one record: ITMREC, HDNBR for the drive serial, CDNBR, DTS as the start
            ' date, DTM as the last date seen, and the TIM and TIM2 counters that measure the
            ' trial window.
            tbl = New ADOX.Table
            With tbl
                .ParentCatalog = Cat
                .Name = ExpTableStru.TblName
                .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("HDNBR", ADOX.DataTypeEnum.adVarWChar, 22)
                .Columns.Append("CDNBR", ADOX.DataTypeEnum.adVarWChar, 22)
                .Columns.Append("DTS", ADOX.DataTypeEnum.adDate, 10)
                .Columns.Append("DTM", ADOX.DataTypeEnum.adDate, 10)
                .Columns.Append("TIM", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("TIM2", ADOX.DataTypeEnum.adDouble, 7)
                For i As Integer = 0 To tbl.Columns.Count - 1  '結構表也是一個集合，通過for迴圈，把每列的允許為空屬性設為真
                    .Columns(i).Attributes = ADOX.ColumnAttributesEnum.adColNullable
                Next
            End With
            ' Any failure of this append is not raised; it only leaves its code in Err.Number for
            ' the branch test below.
            Cat.Tables.Append(tbl)
            '  Table Files TEST
            RstDay = 90
            ' This specific error code selects the first branch; any other outcome, including
            ' success, goes to the Else branch. Both run the same record logic and differ only in
            ' lock type and in the limit checked right after seeding a new record.
            If Err.Number = -2147217857 Then
                Conn = New ADODB.Connection
                Rs = New ADODB.Recordset
                Mdb = "C:\TOPEXP\OPERATE\ALLDATA\EXPALL.MDB;"
                ' Mdb already ends in a semicolon, so the password attribute still begins a new
                ' part of the connection string.
                Conn.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb & " Jet OLEDB:Database Password=YOUR_DB_PASSWORD;")
                Rs.CursorType = ADODB.CursorTypeEnum.adOpenDynamic
                Rs.LockType = ADODB.LockTypeEnum.adLockOptimistic
                ' A client-side cursor gives an accurate RecordCount, which the empty-table test
                ' below depends on.
                Rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                Rs.ActiveConnection = Conn
                Rs.Source = "SELECT * FROM TEST ORDER BY ITMREC "
                Rs.Open()
                ' An empty table means a first run on this database: one record is seeded with
                ' ITMREC 1, the current drive serial, and DTS, DTM, TIM and TIM2 set so the count
                ' starts today.
                If Rs.RecordCount = 0 Then
                    Rs.AddNew()
                    Rs.Fields("ITMREC").Value = 1
                    Rs.Fields("HDNBR").Value = objSerial
                    Rs.Fields("CDNBR").Value = ""
                    If StrTmp = "Y" Then
                        Rs.Fields("DTS").Value = Today
                        Rs.Fields("DTM").Value = Today
                        Rs.Fields("TIM").Value = 1
                        Rs.Fields("TIM2").Value = 1
                    End If
                    If StrTmp = "NX" Then
                        Rs.Fields("DTS").Value = Date.FromOADate(Today.ToOADate - 91)
                        Rs.Fields("DTM").Value = Today
                        Rs.Fields("TIM").Value = 1
                        Rs.Fields("TIM2").Value = 91
                    End If
                    Rs.Update()
                    Rs.MoveFirst()
                    ' Machine lock: the stored serial must equal the current drive's serial.
                    ' Otherwise a message says the system was not originally installed on this
                    ' computer, and End terminates the application at once, skipping the closes
                    ' below.
                    If CDbl(Rs.Fields("HDNBR").Value) <> objSerial Then
                        MsgBox("此系統原來並非裝於此電腦 ! 不能於此電腦做 !")
                        End
                    Else
                        ' Sanity limit: a span between DTS and DTM above 800 days, or TIM above
                        ' 800, ends the program silently with no message.
                        If Rs.Fields("DTM").Value - Rs.Fields("DTS").Value > 800 Or Rs.Fields("TIM").Value > 800 Then
                            End
                        Else
                            ' Normal forward run: DTM moves to today and TIM2 becomes the
                            ' inclusive day count Today minus DTS plus one, so a DTS ten days ago
                            ' gives 11.
                            If Today >= Rs.Fields("DTM").Value Then
                                Rs.Fields("DTM").Value = Today
                                Rs.Fields("TIM2").Value = Date.FromOADate(CDbl(Today.ToOADate - Rs.Fields("DTS").Value + 1))
                                Rs.Update()
                            ElseIf Today < Rs.Fields("DTS").Value Then
                                ' Reached when the clock reads earlier than DTS. The window is
                                ' re-based on today: DTM is pushed to today plus TIM2 minus TIM
                                ' plus one, DTS becomes today and TIM2 advances by one. For
                                ' example, TIM2 30 and TIM 1 put DTM 30 days ahead. Later runs
                                ' dated between DTS and DTM match neither test and leave the
                                ' record unchanged.
                                Rs.Fields("DTM").Value = Date.FromOADate(CDbl(Today.ToOADate + Rs.Fields("TIM2").Value - Rs.Fields("TIM").Value + 1))
                                Rs.Fields("DTS").Value = Today
                                Rs.Fields("TIM2").Value = Rs.Fields("TIM2").Value + 1
                                Rs.Update()
                            End If
                        End If
                    End If
                    RstDay = 92 - (Rs.Fields("TIM2").Value)
                    Rs.MoveFirst()
                    ' A window is complete once TIM2 is at least 90 above TIM, for example TIM 1
                    ' and TIM2 91. When TST is Y, the user is told the trial time is over and
                    ' EXTAPY is flagged Y; otherwise TIM catches up to TIM2, which restarts the
                    ' 90-day count at zero.
                    If (Rs.Fields("TIM2").Value) - (Rs.Fields("TIM").Value) >= 90 Then
                        If TST = "Y" Then
                            MsgBox("試用時間已經超過了 !! 您需要購買正式的版本才能繼續作業 !!!")
                            ExpTableStru.EXTAPY = "Y"
                        Else
                            ChkResult = "Y"
                            If ChkResult = "Y" Then
                                Rs.Fields("TIM").Value = Rs.Fields("TIM2").Value
                                Rs.Update()
                            End If
                        End If
                    End If
                    ' RstDay keeps this last assignment, so the remaining days are 90 minus TIM2:
                    ' a TIM2 of 30 leaves 60, and the figure goes negative after day 90.
                    RstDay = 90 - Rs.Fields("TIM2").Value
                Else
                    ' An existing record is not reseeded; the same serial, limit, date and window
                    ' checks run on the stored values.
                    Rs.MoveFirst()
                    If CDbl(Rs.Fields("HDNBR").Value) <> objSerial Then
                        MsgBox("此系統原來並非裝於此電腦 ! 不能於此電腦做 !")
                        End
                    Else
                        If Rs.Fields("DTM").Value - Rs.Fields("DTS").Value > 800 Or Rs.Fields("TIM").Value > 800 Then
                            End
                        Else
                            If Today >= Rs.Fields("DTM").Value Then
                                Rs.Fields("DTM").Value = Today
                                Rs.Fields("TIM2").Value = Date.FromOADate(CDbl(Today.ToOADate - Rs.Fields("DTS").Value + 1))
                                Rs.Update()
                            ElseIf Today < Rs.Fields("DTS").Value Then
                                Rs.Fields("DTM").Value = Date.FromOADate(CDbl(Today.ToOADate + Rs.Fields("TIM2").Value - Rs.Fields("TIM").Value + 1))
                                Rs.Fields("DTS").Value = Today
                                Rs.Fields("TIM2").Value = Rs.Fields("TIM2").Value + 1
                                Rs.Update()
                            End If
                        End If
                    End If
                    ' On this path RstDay is computed before the window check and is not
                    ' recomputed after TIM is reset.
                    RstDay = 90 - (Rs.Fields("TIM2").Value)
                    Rs.MoveFirst()
                    If (Rs.Fields("TIM2").Value) - (Rs.Fields("TIM").Value) >= 90 Then
                        If TST = "Y" Then
                            MsgBox("試用時間已經超過了 !! 您需要購買正式的版本才能繼續作業 !!!")
                            ExpTableStru.EXTAPY = "Y"
                        Else
                            ChkResult = "Y"
                            If ChkResult = "Y" Then
                                Rs.Fields("TIM").Value = Rs.Fields("TIM2").Value
                                Rs.Update()
                            End If
                        End If
                    End If
                End If
                ' Closing releases the database file, and Cat is cleared so the next call builds a
                ' fresh catalog.
                Rs.Close()
                Conn.Close()
                Cat = Nothing
            Else
                ' Reached when the append raised no error or a different one; RstDay is reset to
                ' 90 before the checks.
                RstDay = 90
                Conn = New ADODB.Connection
                Rs = New ADODB.Recordset
                Mdb = "C:\TOPEXP\OPERATE\ALLDATA\EXPALL.MDB;"
                Conn.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb & " Jet OLEDB:Database Password=YOUR_DB_PASSWORD;")
                Rs.CursorType = ADODB.CursorTypeEnum.adOpenDynamic
                ' Batch optimistic locking is the only recordset setting that differs from the
                ' first branch.
                Rs.LockType = ADODB.LockTypeEnum.adLockBatchOptimistic
                Rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                Rs.ActiveConnection = Conn
                Rs.Source = "SELECT * FROM TEST ORDER BY ITMREC "
                Rs.Open()
                If Rs.RecordCount = 0 Then
                    Rs.AddNew()
                    Rs.Fields("ITMREC").Value = 1
                    Rs.Fields("HDNBR").Value = objSerial
                    Rs.Fields("CDNBR").Value = ""
                    If StrTmp = "Y" Then
                        Rs.Fields("DTS").Value = Today
                        Rs.Fields("DTM").Value = Today
                        Rs.Fields("TIM").Value = 1
                        Rs.Fields("TIM2").Value = 1
                    End If
                    If StrTmp = "NX" Then
                        Rs.Fields("DTS").Value = Date.FromOADate(Today.ToOADate - 91)
                        Rs.Fields("DTM").Value = Today
                        Rs.Fields("TIM").Value = 1
                        Rs.Fields("TIM2").Value = 91
                    End If
                    Rs.Update()
                    Rs.MoveFirst()
                    If CDbl(Rs.Fields("HDNBR").Value) <> objSerial Then
                        MsgBox("此系統原來並非裝於此電腦 ! 不能於此電腦做 !")
                        End
                    Else
                        ' Right after seeding, this branch allows up to 3000 for the span and for
                        ' TIM instead of 800; a freshly seeded record has a span of 0 and TIM 1,
                        ' so it is far below either limit.
                        If Rs.Fields("DTM").Value - Rs.Fields("DTS").Value > 3000 Or Rs.Fields("TIM").Value > 3000 Then
                            End
                        Else
                            If Today >= Rs.Fields("DTM").Value Then
                                Rs.Fields("DTM").Value = Today
                                Rs.Fields("TIM2").Value = Date.FromOADate(CDbl(Today.ToOADate - Rs.Fields("DTS").Value + 1))
                                Rs.Update()
                            ElseIf Today < Rs.Fields("DTS").Value Then
                                Rs.Fields("DTM").Value = Date.FromOADate(CDbl(Today.ToOADate + Rs.Fields("TIM2").Value - Rs.Fields("TIM").Value + 1))
                                Rs.Fields("DTS").Value = Today
                                Rs.Fields("TIM2").Value = Rs.Fields("TIM2").Value + 1
                                Rs.Update()
                            End If
                        End If
                    End If
                    RstDay = 90 - (Rs.Fields("TIM2").Value)
                    Rs.MoveFirst()
                    If (Rs.Fields("TIM2").Value) - (Rs.Fields("TIM").Value) >= 90 Then
                        If TST = "Y" Then
                            MsgBox("試用時間已經超過了 !! 您需要購買正式的版本才能繼續作業 !!!")
                            ExpTableStru.EXTAPY = "Y"
                        Else
                            ChkResult = "Y"
                            If ChkResult = "Y" Then
                                Rs.Fields("TIM").Value = Rs.Fields("TIM2").Value
                                Rs.Update()
                            End If
                        End If
                    End If
                    RstDay = 90 - Rs.Fields("TIM2").Value
                Else
                    Rs.MoveFirst()
                    If CDbl(Rs.Fields("HDNBR").Value) <> objSerial Then
                        MsgBox("此系統原來並非裝於此電腦 ! 不能於此電腦做 !")
                        End
                    Else
                        ' The existing-record path in this branch goes back to the 800 limit used
                        ' everywhere else.
                        If Rs.Fields("DTM").Value - Rs.Fields("DTS").Value > 800 Or Rs.Fields("TIM").Value > 800 Then
                            End
                        Else
                            If Today >= Rs.Fields("DTM").Value Then
                                Rs.Fields("DTM").Value = Today
                                Rs.Fields("TIM2").Value = Date.FromOADate(CDbl(Today.ToOADate - Rs.Fields("DTS").Value + 1))
                                Rs.Update()
                            ElseIf Today < Rs.Fields("DTS").Value Then
                                Rs.Fields("DTM").Value = Date.FromOADate(CDbl(Today.ToOADate + Rs.Fields("TIM2").Value - Rs.Fields("TIM").Value + 1))
                                Rs.Fields("DTS").Value = Today
                                Rs.Fields("TIM2").Value = Rs.Fields("TIM2").Value + 1
                                Rs.Update()
                            End If
                        End If
                    End If
                    ' As in the first branch, RstDay here reflects TIM2 before any window reset
                    ' below.
                    RstDay = 90 - (Rs.Fields("TIM2").Value)
                    Rs.MoveFirst()
                    If (Rs.Fields("TIM2").Value) - (Rs.Fields("TIM").Value) >= 90 Then
                        If TST = "Y" Then
                            MsgBox("試用時間已經超過了 !! 您需要購買正式的版本才能繼續作業 !!!")
                            ExpTableStru.EXTAPY = "Y"
                        Else
                            ChkResult = "Y"
                            If ChkResult = "Y" Then
                                Rs.Fields("TIM").Value = Rs.Fields("TIM2").Value
                                Rs.Update()
                            End If
                        End If
                    End If
                End If
                ' Both branches release the recordset, the connection and the catalog in the same
                ' order before the sub returns.
                Rs.Close()
                Conn.Close()
                Cat = Nothing
            End If
        End If
    End Sub
End Module
