' Keeps a registration row in the REGDATA table of a password-protected Jet database, plus a
' product key row in C:\TOPEXP\PRODUCTKEY.MDB, and turns that row into module-level values the
' rest of the program reads. Every routine opens its database through ADODB and works on the first
' row. It then closes the database and sets RsOp4 or RsOp5 to "N", so the shared Conn4/Rs4 and
' Conn5/Rs5 objects are left closed between calls. CreateTodayKey seeds the row when the table is
' empty, and ChangeVerSta rewrites its edition fields from MAUT. ReturnKey blanks the product key,
' and ChkHdNbrExpiryDate checks the stored disk number and expiry and advances the stored TODAY.
Imports System.Data.OleDb
Imports ADODB.Recordset
Imports ADODB.Connection
Imports System.Math
Imports Microsoft.Office.Interop
Imports JRO
Imports ADOX


Partial Module ProSinMdl01

    ''' <summary>
    ''' Writes the edition code in MAUT ("0" to "3") into AUT, VERSTA and VERATTR of the first
    ''' REGDATA row, then reads AUT, VERATTR and REGKEY back into MAUT, CaseType and Mkey. Any other
    ''' MAUT leaves the row and those three globals unchanged.
    ''' </summary>
    Public Sub ChangeVerSta()
        ' Unlike the other routines, this path is fixed to C:\TOPEXP rather than built from
        ' DistDir. The trailing ";" ends the Data Source part, because the password clause is
        ' appended straight after it.
        Mdb4 = "C:\TOPEXP\OPERATE\ALLDATA\ABOUT2.MDB;"
        SqlString4 = "REGDATA"
        Conn4 = New ADODB.Connection
        Rs4 = New ADODB.Recordset

        Conn4.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb4 & "Jet OLEDB:Database Password=" & "<database-password>" & ";")
        ' CursorLocation 2 is adUseServer. The Open arguments are adOpenKeyset, adLockOptimistic
        ' and adCmdTableDirect, so SqlString4 is read as a table name rather than a query, and the
        ' row can be edited in place.
        Rs4.CursorLocation = 2
        Rs4.Open(SqlString4, Conn4, 1, 3, 512)
        ' RsOp4 tracks whether Rs4 is open: "Y" after Open, "N" once it is closed.
        RsOp4 = "Y"
        ' Needs at least one row, because MoveFirst on an empty recordset raises an error.
        Rs4.MoveFirst()
        If MAUT = "0" Or MAUT = "1" Or MAUT = "2" Or MAUT = "3" Then
            If MAUT = "0" Then
                Rs4.Fields("AUT").Value = "0"
                Rs4.Fields("VERSTA").Value = "FREE"
                Rs4.Fields("VERATTR").Value = "FREE"
            End If
            If MAUT = "1" Then
                Rs4.Fields("AUT").Value = "1"
                Rs4.Fields("VERSTA").Value = "STD"
                Rs4.Fields("VERATTR").Value = "STD"
            End If
            If MAUT = "2" Then
                Rs4.Fields("AUT").Value = "2"
                Rs4.Fields("VERSTA").Value = "PRO"
                Rs4.Fields("VERATTR").Value = "PRO"
            End If
            If MAUT = "3" Then
                Rs4.Fields("AUT").Value = "3"
                Rs4.Fields("VERSTA").Value = "ENT"
                Rs4.Fields("VERATTR").Value = "ENT"
            End If

            ' One Update commits whichever branch ran. For example, MAUT "2" stores AUT "2" and
            ' PRO in both VERSTA and VERATTR, so CaseType then becomes "PRO".
            Rs4.Update()
            MAUT = Rs4.Fields("AUT").Value
            CaseType = Rs4.Fields("VERATTR").Value
            Mkey = Trim(Rs4.Fields("REGKEY").Value)
        End If
        Rs4.Close()
        Conn4.Close()
        RsOp4 = "N"
        Rs4 = Nothing
        Conn4 = Nothing
    End Sub

    ''' <summary>
    ''' Mkey ends up "" whether or not REGDATA has rows, and REGDATA itself is only read. REGKEY in
    ''' the product key table is then blanked, with a row added first when that table is empty.
    ''' </summary>
    Public Sub ReturnKey()
        Mdb4 = DistDir & "OPERATE\ALLDATA\ABOUT2.MDB;"
        SqlString4 = "REGDATA"
        Conn4 = New ADODB.Connection
        Rs4 = New ADODB.Recordset
        Conn4.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb4 & "Jet OLEDB:Database Password=" & "<database-password>" & ";")
        Rs4.CursorLocation = 2
        Rs4.Open(SqlString4, Conn4, 1, 3, 512)
        RsOp4 = "Y"
        If Rs4.RecordCount > 0 Then
            Rs4.MoveFirst()
            Mkey = ""
        Else
            Mkey = ""
        End If
        Rs4.Close()
        Conn4.Close()
        RsOp4 = "N"
        Rs4 = Nothing
        Conn4 = Nothing
        ' TstKeyFile runs before PRODUCTKEY.MDB is opened. Neither this routine nor CreateTodayKey
        ' assigns SqlString5, so Rs5 opens whatever table name it already holds.
        ExpTableStru.TstKeyFile()
        Mdb5 = "C:\TOPEXP\PRODUCTKEY.MDB;"
        Conn5 = New ADODB.Connection
        Rs5 = New ADODB.Recordset
        Conn5.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb5 & "Jet OLEDB:Database Password=" & "<database-password>" & ";")
        Rs5.CursorLocation = 2
        Rs5.Open(SqlString5, Conn5, 1, 3, 512)
        RsOp5 = "Y"
        If Rs5.RecordCount = 0 Then
            Rs5.AddNew()
            Rs5.Fields("REGKEY").Value = ""
            Rs5.Update()
        Else
            ' Right after Open the current record is the first one, so this blanks the first row's
            ' REGKEY without a MoveFirst.
            Rs5.Fields("REGKEY").Value = ""
            Rs5.Update()
        End If
        Rs5.Close()
        Conn5.Close()
        RsOp5 = "N"
        Rs5 = Nothing
        Conn5 = Nothing
    End Sub

    ''' <summary>
    ''' Runs AdoRegFile with GoVer set to "SIN", then clears GoVer to "", so later tests of GoVer
    ''' see an empty value. A REGDATA row is created only when the table is empty, and an existing
    ''' row is left as it is. PRODUCTKEY's REGKEY is blanked either way, as in ReturnKey.
    ''' </summary>
    Public Sub CreateTodayKey()
        GoVer = "SIN"
        AdoRegFile()
        GoVer = ""
        Mdb4 = DistDir & "OPERATE\ALLDATA\ABOUT2.MDB;"
        SqlString4 = "REGDATA"
        Conn4 = New ADODB.Connection
        Rs4 = New ADODB.Recordset
        Conn4.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb4 & "Jet OLEDB:Database Password=" & "<database-password>" & ";")
        Rs4.CursorLocation = 2
        Rs4.Open(SqlString4, Conn4, 1, 3, 512)
        RsOp4 = "Y"
        If Rs4.RecordCount = 0 Then
            Rs4.AddNew()
            Dim I As Integer
            ' Gives every column a value first: type 202 (adVarWChar, a text column) gets "" and
            ' any other type gets 0. The named columns below then overwrite their own values.
            For I = 0 To Rs4.Fields.Count - 1
                If Rs4.Fields(I).Type = 202 Then
                    Rs4.Fields(I).Value = ""
                Else
                    Rs4.Fields(I).Value = 0
                End If
            Next
            Rs4.Fields("REGKEY").Value = Mkey
            Rs4.Fields("LANG").Value = Version
            Rs4.Fields("EXENAME").Value = ""
            ' REGDATE is today plus 30 days, worked through the OLE Automation day number; for
            ' example, day number 45000 becomes 45030. TODAY and EXPIRYDATE both start at today,
            ' and LHDNO records the current HDSN.
            Rs4.Fields("REGDATE").Value = DateTime.FromOADate(CDate(Today).ToOADate + 30)
            Rs4.Fields("TODAY").Value = Today
            Rs4.Fields("EXPIRYDATE").Value = Today
            Rs4.Fields("LHDNO").Value = HDSN
            Rs4.Fields("CUSTATTR").Value = ""
            Rs4.Fields("REGOK").Value = ""
            Rs4.Fields("VERSTA").Value = ""
            Rs4.Update()
        End If
        Rs4.Close()
        Conn4.Close()
        RsOp4 = "N"
        Rs4 = Nothing
        Conn4 = Nothing
        ExpTableStru.TstKeyFile()
        Mdb5 = "C:\TOPEXP\PRODUCTKEY.MDB;"
        Conn5 = New ADODB.Connection
        Rs5 = New ADODB.Recordset
        Conn5.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb5 & "Jet OLEDB:Database Password=" & "<database-password>" & ";")
        Rs5.CursorLocation = 2
        Rs5.Open(SqlString5, Conn5, 1, 3, 512)
        RsOp5 = "Y"
        If Rs5.RecordCount = 0 Then
            Rs5.AddNew()
            Rs5.Fields("REGKEY").Value = ""
            Rs5.Update()
        Else
            Rs5.Fields("REGKEY").Value = ""
            Rs5.Update()
        End If
        Rs5.Close()
        Conn5.Close()
        RsOp5 = "N"
        Rs5 = Nothing
        Conn5 = Nothing
    End Sub

    ''' <summary>
    ''' Reads the first REGDATA row into ShowKey, Enddate, HdWrong, TestOrNo and DayOver, using
    ''' ABOUTMFA.MDB when SOFTTYPE is "MFA" and ABOUT2.MDB otherwise. HdWrong is "N" only when LHDNO
    ''' matches HDSN after trimming both. On an empty table the key and date become "" and both
    ''' flags "Y", while TestOrNo keeps its earlier value.
    ''' </summary>
    Public Sub ChkHdNbrExpiryDate()
        If GoVer = "NET" Or GoVer = "NOTE" Or GoVer = "BIG" Then
            If SOFTTYPE = "MFA" Then
                ' A missing database under DistDir is first copied from C:\TOPEXP, so the open
                ' below has a file to work on.
                If Trim(Dir(DistDir & "OPERATE\ALLDATA\ABOUTMFA.MDB")) = "" Then
                    FileCopy("C:\TOPEXP\OPERATE\ALLDATA\ABOUTMFA.MDB", DistDir & "OPERATE\ALLDATA\ABOUTMFA.MDB")
                End If
                Mdb4 = DistDir & "OPERATE\ALLDATA\ABOUTMFA.MDB;"
            Else
                If Trim(Dir(DistDir & "OPERATE\ALLDATA\ABOUT2.MDB")) = "" Then
                    FileCopy("C:\TOPEXP\OPERATE\ALLDATA\ABOUT2.MDB", DistDir & "OPERATE\ALLDATA\ABOUT2.MDB")
                End If
                Mdb4 = DistDir & "OPERATE\ALLDATA\ABOUT2.MDB;"
            End If
            ' For GoVer NET, NOTE or BIG, the row is processed twice over separate connections.
            ' The second pass sets every value again, so callers see its results, and there
            ' TestOrNo tests VERSTA for "STD".
            SqlString4 = "REGDATA"
            Conn4 = New ADODB.Connection
            Rs4 = New ADODB.Recordset
            Conn4.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb4 & "Jet OLEDB:Database Password=" & "<database-password>" & ";")
            Rs4.CursorLocation = 2
            Rs4.Open(SqlString4, Conn4, 1, 3, 512)
            RsOp4 = "Y"
            If Rs4.RecordCount > 0 Then
                Rs4.MoveFirst()
                ShowKey = Trim(Rs4.Fields("REGKEY").Value)
                Enddate = Rs4.Fields("EXPIRYDATE").Value
                If Trim(Rs4.Fields("LHDNO").Value) = Trim(HDSN) Then
                    HdWrong = "N"
                Else
                    HdWrong = "Y"
                End If
                If Trim(Rs4.Fields("VERSTA").Value) = "TEST" Then
                    TestOrNo = "TEST"
                Else
                    TestOrNo = ""
                End If
                ' DayOver is "N" only when EXPIRYDATE is today or later and the stored TODAY is
                ' not past it. In every other case it is "Y" and TODAY is left untouched.
                If Rs4.Fields("EXPIRYDATE").Value >= Today Then
                    If Rs4.Fields("TODAY").Value > Rs4.Fields("EXPIRYDATE").Value Then
                        DayOver = "Y"
                    Else

                        ' The stored TODAY never moves back: at or before the system date it is
                        ' set to that date, and ahead of it it advances one more day. For example,
                        ' stored 10th, system date 8th and expiry 20th give stored 11th and
                        ' DayOver "N". Further calls push it forward until the TODAY > EXPIRYDATE
                        ' test gives "Y".
                        If Rs4.Fields("TODAY").Value <= Today Then
                            Rs4.Fields("TODAY").Value = Today
                            Rs4.Update()
                        Else
                            Rs4.Fields("TODAY").Value = DateAdd(DateInterval.Day, 1, Rs4.Fields("TODAY").Value)
                            Rs4.Update()
                        End If
                        DayOver = "N"

                    End If
                Else
                    DayOver = "Y"
                End If
                ' EXENAME is filled with the running assembly's name only while it is blank, so
                ' the first program to run this check keeps its name there. The Update below runs
                ' even when nothing changed.
                If Trim(Rs4.Fields("EXENAME").Value) = "" Then
                    Rs4.Fields("EXENAME").Value = My.Application.Info.AssemblyName
                End If
                Rs4.Update()
            Else
                ShowKey = ""
                Enddate = ""
                HdWrong = "Y"
                DayOver = "Y"
            End If
            Rs4.Close()
            Conn4.Close()
            Rs4 = Nothing
            Conn4 = Nothing
            RsOp4 = "N"
            If SOFTTYPE = "MFA" Then
                Mdb4 = DistDir & "OPERATE\ALLDATA\ABOUTMFA.MDB;"
            Else
                Mdb4 = DistDir & "OPERATE\ALLDATA\ABOUT2.MDB;"
            End If
            SqlString4 = "REGDATA"
            Conn4 = New ADODB.Connection
            Rs4 = New ADODB.Recordset
            Conn4.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb4 & "Jet OLEDB:Database Password=" & "<database-password>" & ";")
            Rs4.CursorLocation = 2
            ' Same read as the first pass. Because the TODAY step repeats, a system clock that is
            ' behind the stored TODAY moves it forward two days per call in this branch.
            Rs4.Open(SqlString4, Conn4, 1, 3, 512)
            RsOp4 = "Y"
            If Rs4.RecordCount > 0 Then
                Rs4.MoveFirst()
                ShowKey = Trim(Rs4.Fields("REGKEY").Value)
                Enddate = Rs4.Fields("EXPIRYDATE").Value
                If Trim(Rs4.Fields("LHDNO").Value) = Trim(HDSN) Then
                    HdWrong = "N"
                Else
                    HdWrong = "Y"
                End If
                If Trim(Rs4.Fields("VERSTA").Value) = "STD" Then
                    TestOrNo = "STD"
                Else
                    TestOrNo = ""
                End If
                If Rs4.Fields("EXPIRYDATE").Value >= Today Then
                    If Rs4.Fields("TODAY").Value > Rs4.Fields("EXPIRYDATE").Value Then
                        DayOver = "Y"
                    Else

                        If Rs4.Fields("TODAY").Value <= Today Then
                            Rs4.Fields("TODAY").Value = Today
                            Rs4.Update()
                        Else
                            Rs4.Fields("TODAY").Value = DateAdd(DateInterval.Day, 1, Rs4.Fields("TODAY").Value)
                            Rs4.Update()
                        End If
                        DayOver = "N"

                    End If
                Else
                    DayOver = "Y"
                End If
                If Trim(Rs4.Fields("EXENAME").Value) = "" Then
                    Rs4.Fields("EXENAME").Value = My.Application.Info.AssemblyName
                End If
                Rs4.Update()
            Else
                ShowKey = ""
                Enddate = ""
                HdWrong = "Y"
                DayOver = "Y"
            End If
            Rs4.Close()
            Conn4.Close()
            RsOp4 = "N"
            Rs4 = Nothing
            Conn4 = Nothing
        Else
            ' Branch for any other GoVer, including "" and "SIN". The file is read once, and it is
            ' not copied from C:\TOPEXP when missing.
            If SOFTTYPE = "MFA" Then
                Mdb4 = DistDir & "OPERATE\ALLDATA\ABOUTMFA.MDB;"
            Else
                Mdb4 = DistDir & "OPERATE\ALLDATA\ABOUT2.MDB;"
            End If
            SqlString4 = "REGDATA"
            Conn4 = New ADODB.Connection
            Rs4 = New ADODB.Recordset
            Conn4.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb4 & "Jet OLEDB:Database Password=" & "<database-password>" & ";")
            Rs4.CursorLocation = 2
            Rs4.Open(SqlString4, Conn4, 1, 3, 512)
            RsOp4 = "Y"
            If Rs4.RecordCount > 0 Then
                Rs4.MoveFirst()
                ShowKey = Trim(Rs4.Fields("REGKEY").Value)
                Enddate = Rs4.Fields("EXPIRYDATE").Value
                If Trim(Rs4.Fields("LHDNO").Value) = Trim(HDSN) Then
                    HdWrong = "N"
                Else
                    HdWrong = "Y"
                End If
                If Trim(Rs4.Fields("VERSTA").Value) = "STD" Then
                    TestOrNo = "STD"
                Else
                    TestOrNo = ""
                End If
                ' Same expiry, TODAY and EXENAME rules as the first branch, applied once per call.
                If Rs4.Fields("EXPIRYDATE").Value >= Today Then
                    If Rs4.Fields("TODAY").Value > Rs4.Fields("EXPIRYDATE").Value Then
                        DayOver = "Y"
                    Else

                        If Rs4.Fields("TODAY").Value <= Today Then
                            Rs4.Fields("TODAY").Value = Today
                            Rs4.Update()
                        Else
                            Rs4.Fields("TODAY").Value = DateAdd(DateInterval.Day, 1, Rs4.Fields("TODAY").Value)
                            Rs4.Update()
                        End If
                        DayOver = "N"

                    End If
                Else
                    DayOver = "Y"
                End If
                If Trim(Rs4.Fields("EXENAME").Value) = "" Then
                    Rs4.Fields("EXENAME").Value = My.Application.Info.AssemblyName
                End If
                Rs4.Update()
            Else
                ShowKey = ""
                Enddate = ""
                HdWrong = "Y"
                DayOver = "Y"
            End If
            Rs4.Close()
            Conn4.Close()
            RsOp4 = "N"
            Rs4 = Nothing
            Conn4 = Nothing
        End If
    End Sub

End Module
