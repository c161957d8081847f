' Enforces a machine-bound, day-counted usage period kept in a password-protected Access database.
' ExpTimeFile reads the serial number of drive C: and makes sure the database file and its USETIME
' table exist through ADOX. It then opens that table through ADO, seeds a first row when the table
' is empty, and checks that row against the current machine and date. Results reach the rest of
' the program through module-level state: HDSN, ChkResult, RstDay and ExpTableStru.EXTAPY, plus
' the TIM and TIM2 values saved in the row. A serial mismatch or an implausible stored row ends
' the whole process with End.
Partial Module ProSinMdl01
    Public Sub ExpTimeFile()
        Dim MyObj As Object
        Dim TstFlg As String
        Dim MyObj1 As Object, HDNBR As Object
        ' The serial number of the volume holding C: identifies the machine. It is written into a
        ' newly seeded row and compared with the stored row on every run.
        MyObj = CreateObject("Scripting.FileSystemObject")
        MyObj1 = MyObj.GetDrive(MyObj.GetDriveName(MyObj.GetAbsolutePathName("C:")))
        HDNBR = MyObj1.SerialNumber
        ' HDSN keeps a module-level copy of the serial for other code in the module.
        HDSN = HDNBR
        ' ChkResult becomes "Y" only when TST is "Y" and a full 365-day window has been reached
        ' further down.
        ChkResult = "N"
        ExpTableStru.DbsName = "C:\TOPEXP\OPERATE\ALLDATA\EXPALL.MDB"
        ExpTableStru.TblName = "USETIME"
        TstFlg = "Y"
        ' Dir returns an empty string when the file does not exist, so the database is created
        ' only when the file is absent. Each inner branch creates the same password-protected file
        ' and differs only in the condition that led there.
        If Trim(Dir(ExpTableStru.DbsName)) = "" Then
            If Trim(Dir(OperDir & "PIRECORD.MDB")) <> "" Then
                TstFlg = "Y"
                strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsName & ";Jet OLEDB:Database Password=DB_PASSWORD_PLACEHOLDER;"
                Cat = New ADOX.Catalog
                Cat.Create(strConn)
                Cat = Nothing
            Else
                If MTST = "1ST" Then
                    strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsName & ";Jet OLEDB:Database Password=DB_PASSWORD_PLACEHOLDER;"
                    Cat = New ADOX.Catalog
                    Cat.Create(strConn)
                    Cat = Nothing
                    TstFlg = "Y"
                Else
                    TstFlg = "Y"
                    strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsName & ";Jet OLEDB:Database Password=DB_PASSWORD_PLACEHOLDER;"
                    Cat = New ADOX.Catalog
                    Cat.Create(strConn)
                    Cat = Nothing
                End If
            End If
        Else
            TstFlg = "Y"
        End If
        If TstFlg = "Y" Or TstFlg = "NX" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExpTableStru.DbsName & ";"
            Cat = New ADOX.Catalog
            ' The catalog connects with the database password so that a table can be appended to
            ' the existing or newly created file.
            Cat.ActiveConnection = "Provider=Microsoft.Jet.Oledb.4.0;data source=" & ExpTableStru.DbsName & ";Jet OLEDB:Database Password=DB_PASSWORD_PLACEHOLDER;"
            ' On Error Resume Next lets the table append below fail without raising, so its error
            ' code can steer the next step. It also stays in effect for the rest of the method, so
            ' later ADO errors are skipped rather than raised.
            On Error Resume Next
            ' create a new table
            tbl = New ADOX.Table
            With tbl
                .ParentCatalog = Cat
                .Name = ExpTableStru.TblName  'table name
                .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("HDNBR", ADOX.DataTypeEnum.adVarWChar, 22) '硬碟序號
                .Columns.Append("CDNBR", ADOX.DataTypeEnum.adVarWChar, 22)
                .Columns.Append("DTS", ADOX.DataTypeEnum.adDate, 10) '系統日期
                .Columns.Append("DTM", ADOX.DataTypeEnum.adDate, 10) '系統日期
                .Columns.Append("TIM", ADOX.DataTypeEnum.adDouble, 7)
                .Columns.Append("TIM2", ADOX.DataTypeEnum.adDouble, 7)
                'Set the table's columns  attributes
                For i As Integer = 0 To tbl.Columns.Count - 1
                    .Columns(i).Attributes = ADOX.ColumnAttributesEnum.adColNullable
                Next i
            End With
            Cat.Tables.Append(tbl)  'Append table to Catalog
            RstDay = 365
            ' One specific error code from appending the table selects this branch. Success or any
            ' other outcome goes to the Else branch, which runs the same checks but dates an NX
            ' row differently and shows a trial message.
            If Err.Number = -2147217857 Then
                Conn = New ADODB.Connection
                Rs = New ADODB.Recordset
                Mdb = "C:\TOPEXP\OPERATE\ALLDATA\EXPALL.MDB;"
                Conn.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & _
                  Mdb & " Jet OLEDB:Database Password=DB_PASSWORD_PLACEHOLDER;")
                Rs.CursorType = ADODB.CursorTypeEnum.adOpenDynamic
                Rs.LockType = ADODB.LockTypeEnum.adLockOptimistic
                ' A client-side cursor makes RecordCount exact, and the empty-table test relies on
                ' that.
                Rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                Rs.ActiveConnection = Conn
                Rs.Source = "SELECT * FROM " & "USETIME ORDER BY ITMREC "
                Rs.Open()
                ' An empty table gets one seeded row, numbered 1, carrying this machine's serial.
                ' The checks below then run on that row at once.
                If Rs.RecordCount = 0 Then
                    Rs.AddNew()
                    Rs("ITMREC").Value = 1
                    Rs("HDNBR").Value = HDNBR
                    Rs("CDNBR").Value = ""
                    If TstFlg = "Y" Then
                        Rs("DTS").Value = Today
                        Rs("DTM").Value = Today
                        Rs("TIM").Value = 1
                        Rs("TIM2").Value = 1
                    End If
                    ' With "NX" the start date DTS is set 365 days ahead and TIM2 is set to 365.
                    If TstFlg = "NX" Then
                        Rs("DTS").Value = Date.FromOADate(Today.ToOADate + 365)
                        Rs("DTM").Value = Today
                        Rs("TIM").Value = 1
                        Rs("TIM2").Value = 365
                    End If
                    Rs.Update()
                    Rs.MoveFirst()
                    ' CDbl turns the stored text serial into a number for the comparison. On a
                    ' different machine a message is shown and End stops the program.
                    If CDbl(Rs("HDNBR").Value) <> HDNBR Then
                        MsgBox("此系統原來並非裝於此電腦 ! 不能於此電腦做 !")
                        End
                    End If
                    ' A gap of more than 800 days between DTS and DTM, or a TIM above 800, ends
                    ' the program without a message.
                    If (Rs("DTM").Value - Rs("DTS").Value > 800) Or (Rs("TIM").Value > 800) Then
                        End
                    End If
                    ' DTM holds the latest date seen. When today is on or after it, DTM moves to
                    ' today and TIM2 becomes the inclusive day count since DTS: a DTS ten days
                    ' before today gives TIM2 = 11.
                    If Today >= Rs("DTM").Value Then
                        Rs("DTM").Value = Today
                        Rs("TIM2").Value = Date.FromOADate(Today.ToOADate - Rs("DTS").Value + 1)
                        Rs.Update()
                    ElseIf Today < Rs("DTS").Value Then
                        Rs("DTM").Value = Date.FromOADate(Today.ToOADate + Rs("TIM2").Value - Rs("TIM").Value + 1)
                        Rs("DTS").Value = Today
                        Rs("TIM2").Value = Rs("TIM2").Value + 1
                        Rs.Update()
                    End If
                    RstDay = 366 - Rs("TIM2").Value
                    Rs.MoveFirst()
                    ' A window is used up once TIM2 is at least 365 past TIM, for example TIM = 1
                    ' and TIM2 = 366.
                    If (Rs("TIM2").Value - Rs("TIM").Value) >= 365 Then
                        If TST <> "Y" Then
                            MsgBox("使用時間已經超過了 !! 您需要繼續購買使用權才能繼續作業 !!!")
                            ' EXTAPY = "Y" tells calling code that the period is over. The row is
                            ' left unchanged, so the message repeats on each run.
                            ExpTableStru.EXTAPY = "Y"
                        Else
                            ChkResult = "Y"
                            If ChkResult = "Y" Then
                                ' Copying TIM2 into TIM opens a new window: TIM = TIM2 = 366
                                ' brings the difference back to 0.
                                Rs("TIM").Value = Rs("TIM2").Value
                                Rs.Update()
                            End If
                        End If
                    End If
                    ' RstDay is the days left in the window as the caller sees it: TIM2 = 300
                    ' gives RstDay = 65.
                    RstDay = 365 - Rs("TIM2").Value
                Else
                    ' With existing rows, only the first row in ITMREC order is checked and
                    ' updated.
                    Rs.MoveFirst()
                    If CDbl(Rs("HDNBR").Value) <> HDNBR Then
                        MsgBox("此系統原來並非裝於此電腦 ! 不能於此電腦做 !")
                        End
                    End If
                    If (Rs("DTM").Value - Rs("DTS").Value > 800) Or (Rs("TIM").Value > 800) Then
                        End
                    End If
                    If Today >= Rs("DTM").Value Then
                        Rs("DTM").Value = Today
                        Rs("TIM2").Value = Date.FromOADate(Today.ToOADate - Rs("DTS").Value + 1)
                        Rs.Update()
                    ElseIf Today < Rs("DTS").Value Then
                        Rs("DTM").Value = Date.FromOADate(Today.ToOADate + Rs("TIM2").Value - Rs("TIM").Value + 1)
                        Rs("DTS").Value = Today
                        Rs("TIM2").Value = Rs("TIM2").Value + 1
                        Rs.Update()
                    End If
                    RstDay = 365 - Rs("TIM2").Value
                    Rs.MoveFirst()
                    If (Rs("TIM2").Value - Rs("TIM").Value) >= 365 Then
                        If TST <> "Y" Then
                            MsgBox("使用時間已經超過了 !! 您需要繼續購買使用權才能繼續作業 !!!")
                            ExpTableStru.EXTAPY = "Y"
                        Else
                            ChkResult = "Y"
                            If ChkResult = "Y" Then
                                Rs("TIM").Value = Rs("TIM2").Value
                                Rs.Update()
                            End If
                        End If
                    End If
                End If
                ' The recordset and connection are closed and all three ADO references are dropped
                ' before the method returns.
                Rs.Close()
                Conn.Close()
                Rs = Nothing
                Conn = Nothing
                Cat = Nothing
            Else
                RstDay = 365
                Conn = New ADODB.Connection
                Rs = New ADODB.Recordset
                Mdb = "C:\TOPEXP\OPERATE\ALLDATA\EXPALL.MDB;"
                Conn.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & _
                 Mdb & " Jet OLEDB:Database Password=DB_PASSWORD_PLACEHOLDER;")
                Rs.CursorType = ADODB.CursorTypeEnum.adOpenDynamic
                Rs.LockType = ADODB.LockTypeEnum.adLockOptimistic
                Rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                Rs.ActiveConnection = Conn
                Rs.Source = "SELECT * FROM " & "USETIME ORDER BY ITMREC "
                Rs.Open()
                If Rs.RecordCount = 0 Then
                    Rs.AddNew()
                    Rs("ITMREC").Value = 1
                    Rs("HDNBR").Value = HDNBR
                    Rs("CDNBR").Value = ""
                    If TstFlg = "Y" Then
                        Rs("DTS").Value = Today
                        Rs("DTM").Value = Today
                        Rs("TIM").Value = 1
                        Rs("TIM2").Value = 1
                    End If
                    If TstFlg = "NX" Then
                        ' With "NX" here, DTS is placed 366 days in the past. TIM2 is then
                        ' recomputed to 367 just below, so the expiry check is met on this first
                        ' run.
                        Rs("DTS").Value = Date.FromOADate(Today.ToOADate - 366)
                        Rs("DTM").Value = Today
                        Rs("TIM").Value = 1
                        Rs("TIM2").Value = 366
                    End If
                    Rs.Update()
                    Rs.MoveFirst()
                    If CDbl(Rs("HDNBR").Value) <> HDNBR Then
                        MsgBox("此系統原來並非裝於此電腦 ! 不能於此電腦做 !")
                        End
                    End If
                    If (Rs("DTM").Value - Rs("DTS").Value > 800) Or (Rs("TIM").Value > 800) Then
                        End
                    End If
                    If Today >= Rs("DTM").Value Then
                        Rs("DTM").Value = Today
                        Rs("TIM2").Value = Date.FromOADate(Today.ToOADate - Rs("DTS").Value + 1)
                        Rs.Update()
                    ElseIf Today < Rs("DTS").Value Then
                        Rs("DTM").Value = Date.FromOADate(Today.ToOADate + Rs("TIM2").Value - Rs("TIM").Value + 1)
                        Rs("DTS").Value = Today
                        Rs("TIM2").Value = Rs("TIM2").Value + 1
                        Rs.Update()
                    End If
                    RstDay = 365 - Rs("TIM2").Value
                    Rs.MoveFirst()
                    If (Rs("TIM2").Value - Rs("TIM").Value) >= 365 Then
                        If TST <> "Y" Then
                            ' This is the same test as in the other branches, but a newly seeded
                            ' row that reaches it shows the trial-version message.
                            MsgBox("試用時間已經超過了 !! 您需要購買正式的版本才能繼續作業 !!!")
                            ExpTableStru.EXTAPY = "Y"
                        Else
                            ChkResult = "Y"
                            If ChkResult = "Y" Then
                                Rs("TIM").Value = Rs("TIM2").Value
                                Rs.Update()
                            End If
                        End If
                    End If
                    RstDay = 365 - Rs("TIM2").Value
                Else
                    ' The existing-row checks here match those in the first branch.
                    Rs.MoveFirst()
                    If CDbl(Rs("HDNBR").Value) <> HDNBR Then
                        MsgBox("此系統原來並非裝於此電腦 ! 不能於此電腦做 !")
                        End
                    End If
                    If (Rs("DTM").Value - Rs("DTS").Value > 800) Or (Rs("TIM").Value > 800) Then
                        End
                    End If
                    If Today >= Rs("DTM").Value Then
                        Rs("DTM").Value = Today
                        Rs("TIM2").Value = Date.FromOADate(Today.ToOADate - Rs("DTS").Value + 1)
                        Rs.Update()
                    ElseIf Today < Rs("DTS").Value Then
                        Rs("DTM").Value = Date.FromOADate(Today.ToOADate + Rs("TIM2").Value - Rs("TIM").Value + 1)
                        Rs("DTS").Value = Today
                        Rs("TIM2").Value = Rs("TIM2").Value + 1
                        Rs.Update()
                    End If
                    RstDay = 365 - Rs("TIM2").Value
                    Rs.MoveFirst()
                    If (Rs("TIM2").Value - Rs("TIM").Value) >= 365 Then
                        If TST <> "Y" Then
                            MsgBox("使用時間已經超過了 !! 您需要繼續購買使用權才能繼續作業 !!!")
                            ExpTableStru.EXTAPY = "Y"
                        Else
                            ChkResult = "Y"
                            If ChkResult = "Y" Then
                                Rs("TIM").Value = Rs("TIM2").Value
                                Rs.Update()
                            End If
                        End If
                    End If
                End If
                ' The recordset and connection are closed and the catalog reference is dropped, as
                ' in the other branch.
                Rs.Close()
                Conn.Close()
                Cat = Nothing
            End If
        Else
        End If
    End Sub
End Module
