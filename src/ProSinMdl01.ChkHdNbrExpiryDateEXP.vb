''' <summary>
''' Reads the first row of the REGDATA table in a password-protected Jet (Access) database and fills
''' module-wide registration state: key, end date, disk-serial match, version status and whether the
''' period is over. Callers set GoVer, DistDir and HDSN first and then read ShowKey, Enddate,
''' HdWrong, TestOrNo and DayOver. For GoVer NET, NOTE or BIG the database under DistDir is read
''' twice in a row, and the second pass replaces every result. For any other GoVer, the C:\TOPEXP
''' copy is read once. Each pass also moves the stored TODAY date forward, so it never goes back.
''' </summary>
Module ProSinMdl01
    Public GoVer As String
    ''' <summary>
    ''' Enddate is Object so it can hold either the EXPIRYDATE field value or the empty string set
    ''' when the table has no rows.
    ''' </summary>
    Public Enddate As Object, ShowKey As String
    Public Conn4 As ADODB.Connection
    Public Rs4 As ADODB.Recordset
    ''' <summary>
    ''' In VB.NET the As String applies to Mdb4, SqlString4, RsOp4 and DistDir together. The flag
    ''' fields hold "Y" or "N", and RsOp4 is "Y" only while Rs4 is open.
    ''' </summary>
    Public Mdb4, SqlString4, RsOp4, DistDir As String, HDSN As Object, HdWrong, DayOver, TestOrNo As String
    ''' <summary>
    ''' Each pass opens its own connection and recordset and closes both before the next pass or the
    ''' return.
    ''' </summary>
    Public Sub ChkHdNbrExpiryDateEXP()
        If GoVer = "NET" Or GoVer = "NOTE" Or GoVer = "BIG" Then
            ' DistDir must end in a backslash because the path is joined directly. A missing
            ' database is first copied from the fixed C:\TOPEXP copy.
            If Trim(Dir$(DistDir + "OPERATE\ALLDATA\ABOUT2.MDB")) = "" Then
                FileCopy("C:\TOPEXP\OPERATE\ALLDATA\ABOUT2.MDB", DistDir + "OPERATE\ALLDATA\ABOUT2.MDB")
            End If
            ' The trailing semicolon is needed because Mdb4 is joined straight onto the password
            ' property in the connection string.
            Mdb4 = DistDir + "OPERATE\ALLDATA\ABOUT2.MDB;"
            SqlString4 = "REGDATA"
            Conn4 = New ADODB.Connection
            Rs4 = New ADODB.Recordset
            Conn4.Open("Provider=microsoft.jet.oledb.4.0; " & _
                "Data Source=" & Mdb4 & "Jet OLEDB:Database Password=DB_PASSWORD_PLACEHOLDER;" _
                , "", "")
            Rs4.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            ' The keyset cursor lets RecordCount give a real row count rather than -1, and
            ' optimistic locking lets the row be edited in place.
            Rs4.Open(SqlString4, Conn4, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp4 = "Y"
            ' Only the first row is used. An empty table leaves the check failing on every flag.
            If Rs4.RecordCount > 0 Then
                Rs4.MoveFirst()
                ShowKey = Trim(Rs4("REGKEY").Value)
                Enddate = Rs4("EXPIRYDATE").Value
                If Trim(Rs4("LHDNO").Value) = Trim(HDSN) Then
                    HdWrong = "N"
                Else
                    HdWrong = "Y"
                End If
                If Trim(Rs4("VERSTA").Value) = "TEST" Then
                    TestOrNo = "TEST"
                Else
                    TestOrNo = ""
                End If
                ' Worked example: EXPIRYDATE is day 10, the clock says day 5 and stored TODAY is
                ' day 7. TODAY is later than Today, so it becomes day 8 and DayOver is "N". After
                ' three more such passes, stored TODAY is 11 and DayOver turns "Y" while the clock
                ' still reads day 5.
                If Rs4("EXPIRYDATE").Value >= Today Then
                    If Rs4("TODAY").Value > Rs4("EXPIRYDATE").Value Then
                        DayOver = "Y"
                    Else
                        If Rs4("TODAY").Value <= Today Then
                            Rs4("TODAY").Value = Today
                            Rs4.Update()
                        Else
                            Rs4("TODAY").Value = Rs4("TODAY").Value + 1
                            Rs4.Update()
                        End If
                        DayOver = "N"
                    End If
                Else
                    DayOver = "Y"
                End If
                ' EXENAME is filled only when blank, so the first program that runs this records
                ' its assembly name.
                If Trim(Rs4("EXENAME").Value) = "" Then
                    Rs4("EXENAME").Value = My.Application.Info.AssemblyName
                End If
                ' This Update saves the EXENAME change. The TODAY change was already saved inside
                ' its branch.
                Rs4.Update()
            Else
                ShowKey = "" : Enddate = "" : HdWrong = "Y" : DayOver = "Y"
            End If
            Rs4.Close()
            Conn4.Close()
            Rs4 = Nothing : Conn4 = Nothing

            ' This pass repeats the first on the same file, except for the VERSTA test. As a
            ' result, TestOrNo ends as "STD" or "", and stored TODAY advances two days per call
            ' whenever it is ahead of the clock.
            RsOp4 = "N"
            Mdb4 = DistDir + "OPERATE\ALLDATA\ABOUT2.MDB;"
            SqlString4 = "REGDATA"
            Conn4 = New ADODB.Connection
            Rs4 = New ADODB.Recordset
            Conn4.Open("Provider=microsoft.jet.oledb.4.0; " & _
                "Data Source=" & Mdb4 & "Jet OLEDB:Database Password=DB_PASSWORD_PLACEHOLDER;" _
                , "", "")
            Rs4.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs4.Open(SqlString4, Conn4, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp4 = "Y"
            If Rs4.RecordCount > 0 Then
                Rs4.MoveFirst()
                ShowKey = Trim(Rs4("REGKEY").Value)
                Enddate = Rs4("EXPIRYDATE").Value
                If Trim(Rs4("LHDNO").Value) = Trim(HDSN) Then
                    HdWrong = "N"
                Else
                    HdWrong = "Y"
                End If
                If Trim(Rs4("VERSTA").Value) = "STD" Then
                    TestOrNo = "STD"
                Else
                    TestOrNo = ""
                End If
                If Rs4("EXPIRYDATE").Value >= Today Then
                    If Rs4("TODAY").Value > Rs4("EXPIRYDATE").Value Then
                        DayOver = "Y"
                    Else
                        If Rs4("TODAY").Value <= Today Then
                            Rs4("TODAY").Value = Today
                            Rs4.Update()
                        Else
                            Rs4("TODAY").Value = Rs4("TODAY").Value + 1
                            Rs4.Update()
                        End If
                        DayOver = "N"
                    End If
                Else
                    DayOver = "Y"
                End If
                If Trim(Rs4("EXENAME").Value) = "" Then
                    Rs4("EXENAME").Value = My.Application.Info.AssemblyName
                End If
                Rs4.Update()
            Else
                ShowKey = "" : Enddate = "" : HdWrong = "Y" : DayOver = "Y"
            End If
            Rs4.Close()
            Conn4.Close()
            RsOp4 = "N"
            Rs4 = Nothing : Conn4 = Nothing
        Else
            ' This path uses the fixed location, reads the table in one pass and does not copy a
            ' missing file first.
            Mdb4 = "C:\TOPEXP\OPERATE\ALLDATA\ABOUT2.MDB;"
            SqlString4 = "REGDATA"
            Conn4 = New ADODB.Connection
            Rs4 = New ADODB.Recordset
            Conn4.Open("Provider=microsoft.jet.oledb.4.0; " & _
                "Data Source=" & Mdb4 & "Jet OLEDB:Database Password=DB_PASSWORD_PLACEHOLDER;" _
                , "", "")
            Rs4.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs4.Open(SqlString4, Conn4, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp4 = "Y"
            If Rs4.RecordCount > 0 Then
                Rs4.MoveFirst()
                ShowKey = Trim(Rs4("REGKEY").Value)
                Enddate = Rs4("EXPIRYDATE").Value
                If Trim(Rs4("LHDNO").Value) = Trim(HDSN) Then
                    HdWrong = "N"
                Else
                    HdWrong = "Y"
                End If
                If Trim(Rs4("VERSTA").Value) = "STD" Then
                    TestOrNo = "STD"
                Else
                    TestOrNo = ""
                End If
                ' The date rules here match the DistDir passes above.
                If Rs4("EXPIRYDATE").Value >= Today Then
                    If Rs4("TODAY").Value > Rs4("EXPIRYDATE").Value Then
                        DayOver = "Y"
                    Else

                        If Rs4("TODAY").Value <= Today Then
                            Rs4("TODAY").Value = Today
                            Rs4.Update()
                        Else
                            Rs4("TODAY").Value = Rs4("TODAY").Value + 1
                            Rs4.Update()
                        End If
                        DayOver = "N"
                    End If
                Else
                    DayOver = "Y"
                End If
                If Trim(Rs4("EXENAME").Value) = "" Then
                    Rs4("EXENAME").Value = My.Application.Info.AssemblyName
                End If
                Rs4.Update()
            Else
                ' With no rows, the state reads as unregistered and expired.
                ShowKey = "" : Enddate = "" : HdWrong = "Y" : DayOver = "Y"
            End If
            Rs4.Close()
            Conn4.Close()
            RsOp4 = "N"
            ' After this point, callers read only the public result fields, because the connection
            ' and recordset have been released.
            Rs4 = Nothing : Conn4 = Nothing
        End If
    End Sub
End Module
