' Sets up the licence record at startup and copies it into module-wide globals. It first seeds the
' key table in PRODUCTKEY.MDB and calls AdoRegFile, then creates a marker database under
' C:\ProgramData\Temp if none exists. It then opens the REGDATA table of ABOUTMFA.MDB or
' ABOUT2.MDB, depending on SOFTTYPE. On an empty table it writes one trial row whose expiry
' depends on whether that marker already existed. On an existing row it fills nulls, applies the
' "ENPC" edition switch and the one-time trial extension, then loads MAUT, CaseType, Mkey, HDSN
' and ComputerStr from the row.
Imports ADOX
Imports ADODB
Imports PELNEREX.ExpTableStru

Partial Module ProSinMdl01

    ''' <summary>
    ''' Holds the AUT value read from the REGDATA row: "3" for a fresh trial, or "4" after an ENPC
    ''' edition switch.
    ''' </summary>
    Public MAUT As Object
    Public Sub CreateKey()

        '先判断有没有经过密钥程序运行，没有运行过生成文件REGKEY.TXT
        TstKeyFile()
        ' The trailing semicolon is part of the path so that plain concatenation with "Jet
        ' OLEDB:..." in the connection string still separates the two attributes.
        Mdb5 = "C:\TOPEXP\PRODUCTKEY.MDB;"
        SqlString5 = "REGDATA"
        Conn5 = New ADODB.Connection
        Rs5 = New ADODB.Recordset
        Conn5.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + Mdb5 + "Jet OLEDB:Database Password=DB_PASSWORD;")
        Rs5.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        ' Opens the table by name with a server-side keyset cursor, so RecordCount is an exact
        ' count and AddNew/Update are allowed.
        Rs5.Open(SqlString5, Conn5, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp5 = "Y"
        ' Guarantees the key table holds at least one row, seeded with an empty REGKEY.
        If Rs5.RecordCount = 0 Then
            Rs5.AddNew()
            Rs5.Fields("REGKEY").Value = "" '先将加密程序写入注册表中
            Rs5.Update()
        End If
        Rs5.Close()
        Conn5.Close()
        ' RsOp5 mirrors whether Rs5 is open, "Y" while open and "N" after closing.
        RsOp5 = "N"
        Rs5 = Nothing
        Conn5 = Nothing
        ' GoVer is set to "SIN" only around the AdoRegFile call and cleared right after it.
        GoVer = "SIN"
        AdoRegFile()
        GoVer = ""

        If SOFTTYPE = "MFA" Then
            ' Dir$ returns an empty string when the file is missing. In that case an empty Access
            ' database is created at that path and FormCaption becomes "N"; if the file exists,
            ' FormCaption is "Y".
            If Trim(Dir$("C:\ProgramData\Temp\tempM.mdb")) = "" Then
                FormCaption = "N"
                DbsName = "C:\ProgramData\Temp\tempM.mdb"
                strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=DB_PASSWORD;" '创建一个连接数据库的字符串
                Cat = New ADOX.Catalog            '实例化ADOX.Catalog
                Cat.Create(strConn)         '创建ACCESS数据库
                Cat = Nothing
            Else
                FormCaption = "Y"
            End If
        Else
            If Trim(Dir$("C:\ProgramData\Temp\temp.mdb")) = "" Then
                FormCaption = "N"
                DbsName = "C:\ProgramData\Temp\temp.mdb"
                strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";Jet OLEDB:Database Password=DB_PASSWORD;" '创建一个连接数据库的字符串
                Cat = New ADOX.Catalog            '实例化ADOX.Catalog
                Cat.Create(strConn)         '创建ACCESS数据库
                Cat = Nothing
            Else
                FormCaption = "Y"
            End If
        End If
        ' The MFA build and every other build keep their licence row in different databases.
        If SOFTTYPE = "MFA" Then
            Mdb4 = "C:\TOPEXP\OPERATE\ALLDATA\ABOUTMFA.MDB;"
        Else
            Mdb4 = "C:\TOPEXP\OPERATE\ALLDATA\ABOUT2.MDB;"
        End If
        SqlString4 = "REGDATA"
        Conn4 = New ADODB.Connection
        Rs4 = New ADODB.Recordset
        Conn4.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + Mdb4 + "Jet OLEDB:Database Password=DB_PASSWORD;")
        Rs4.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs4.Open(SqlString4, Conn4, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp4 = "Y"

        If Rs4.RecordCount = 0 Then

            ' The format gives year, month, day, 12-hour hour, minute and second, then unpadded
            ' minute and second, so the string is 14 to 18 characters long.
            HH = DateTime.Now.ToString("yyyyMMddhhmmssms")
            ' Reorders the timestamp into hour+minute (chars 9–12), month+day (5–8), seconds
            ' onward (13–17), then year (1–4); this string is stored as both LHDNO and NOWHDNO.
            GG = Mid(HH, 9, 4) & Mid(HH, 5, 4) & Mid(HH, 13, 5) & Mid(HH, 1, 4)


            Rs4.AddNew()

            ' Every column is first given "" (text) or 0 (anything else) so that no field stays
            ' null before the named fields are set.
            For Cnt As Integer = 0 To Rs4.Fields.Count - 1
                If Rs4.Fields(Cnt).Type = ADODB.DataTypeEnum.adVarWChar Then
                    Rs4.Fields(Cnt).Value = "" '初始化字符串格式
                Else
                    Rs4.Fields(Cnt).Value = 0
                End If
            Next

            Rs4.Fields("REGKEY").Value = "" '先将加密程序写入注册表中
            Rs4.Fields("LANG").Value = Version '将语言版本写入ABOUT.MDB数据库中
            Rs4.Fields("EXENAME").Value = My.Application.Info.AssemblyName
            Rs4.Fields("REGDATE").Value = Today
            Rs4.Fields("TODAY").Value = Today
            ' OA dates count days, so a first run on this machine (no marker file) gets 30 days,
            ' while a reinstall where the marker already exists gets an expiry of yesterday.
            If FormCaption = "N" Then
                Rs4.Fields("EXPIRYDATE").Value = Date.FromOADate(Today.ToOADate + 30)
            Else
                Rs4.Fields("EXPIRYDATE").Value = Date.FromOADate(Today.ToOADate - 1)
            End If
            Rs4.Fields("LHDNO").Value = GG '将机器码写入ABOUT.MDB数据库中
            Rs4.Fields("NOWHDNO").Value = GG '将机器码写入ABOUT.MDB数据库中

            If SOFTTYPE = "MFA" Then
                Rs4.Fields("AUT").Value = "3"
                Rs4.Fields("CUSTATTR").Value = "MFA"
                Rs4.Fields("REGOK").Value = "" '授权符合
                Rs4.Fields("VERSTA").Value = "ENT"
                Rs4.Fields("VERATTR").Value = "ENT"
                Rs4.Fields("VERCASE").Value = ""
            Else
                Rs4.Fields("AUT").Value = "3"
                Rs4.Fields("CUSTATTR").Value = "EXP"
                Rs4.Fields("REGOK").Value = "" '授权符合
                Rs4.Fields("VERSTA").Value = "ENT"
                Rs4.Fields("VERATTR").Value = "ENT"
                Rs4.Fields("VERCASE").Value = ""
            End If
            Rs4.Fields("COMPUTERNAME").Value = System.Environment.MachineName
            Rs4.Fields("TESTEXTEND").Value = ""
            Rs4.Update()

            ' Reads the stored values back into the globals; the new row always carries AUT "3"
            ' and VERATTR "ENT".
            MAUT = Rs4.Fields("AUT").Value
            CaseType = Rs4.Fields("VERATTR").Value
            Mkey = Trim(Rs4.Fields("REGKEY").Value)
            HDSN = Rs4.Fields("LHDNO").Value
            ComputerStr = Trim(Rs4.Fields("COMPUTERNAME").Value)
            HH = ""
            GG = ""

        Else
            ' Existing rows may have null columns; each null is replaced by "" or 0 and saved at
            ' once, so the later Trim and comparisons never see DBNull.
            For Cnt As Integer = 0 To Rs4.Fields.Count - 1
                If IsDBNull(Rs4.Fields(Cnt).Value) = True Then
                    If Rs4.Fields(Cnt).Type = ADODB.DataTypeEnum.adVarWChar Then
                        Rs4.Fields(Cnt).Value = "" '初始化字符串格式
                    Else
                        Rs4.Fields(Cnt).Value = 0
                    End If
                    Rs4.Update()
                End If
            Next
            If SOFTTYPE = "MFA" Then
                Rs4.Fields("CUSTATTR").Value = "MFA"
            End If
            Rs4.Update()

            ' A REGKEY starting with "ENPC" switches the row to AUT "4" with an edition code
            ' chosen from EXENAME and a 15-day expiry. It also clears REGKEY so the switch runs
            ' only once; an unlisted EXENAME changes nothing.
            If Trim(Mid(Rs4.Fields("REGKEY").Value, 1, 4)) = "ENPC" Then
                If UCase(Trim(Rs4.Fields("EXENAME").Value)) = "EXPSOIKON" Then
                    Rs4.Fields("AUT").Value = "4"
                    Rs4.Fields("VERATTR").Value = "SOIKON"
                    Rs4.Fields("EXPIRYDATE").Value = Date.FromOADate(Today.ToOADate + 15)
                    Rs4.Fields("REGKEY").Value = "" '初始化库表的值
                    Rs4.Update()
                ElseIf UCase(Trim(Rs4.Fields("EXENAME").Value)) = "STA" Then
                    Rs4.Fields("AUT").Value = "4"
                    Rs4.Fields("VERATTR").Value = "ST"
                    Rs4.Fields("EXPIRYDATE").Value = Date.FromOADate(Today.ToOADate + 15)
                    Rs4.Fields("REGKEY").Value = "" '初始化库表的值
                    Rs4.Update()
                ElseIf UCase(Trim(Rs4.Fields("EXENAME").Value)) = "EXPRT" Then
                    Rs4.Fields("AUT").Value = "4"
                    Rs4.Fields("VERATTR").Value = "RT"
                    Rs4.Fields("EXPIRYDATE").Value = Date.FromOADate(Today.ToOADate + 15)
                    Rs4.Fields("REGKEY").Value = "" '初始化库表的值
                    Rs4.Update()
                ElseIf UCase(Trim(Rs4.Fields("EXENAME").Value)) = "EXPJMC" Then
                    Rs4.Fields("AUT").Value = "4"
                    Rs4.Fields("VERATTR").Value = "JMC"
                    Rs4.Fields("EXPIRYDATE").Value = Date.FromOADate(Today.ToOADate + 15)
                    Rs4.Fields("REGKEY").Value = "" '初始化库表的值
                    Rs4.Update()
                ElseIf UCase(Trim(Rs4.Fields("EXENAME").Value)) = "EXPNTU" Then
                    Rs4.Fields("AUT").Value = "4"
                    Rs4.Fields("VERATTR").Value = "NTU"
                    Rs4.Fields("EXPIRYDATE").Value = Date.FromOADate(Today.ToOADate + 15)
                    Rs4.Fields("REGKEY").Value = "" '初始化库表的值
                    Rs4.Update()
                ElseIf UCase(Trim(Rs4.Fields("EXENAME").Value)) = "EXPHKS" Then
                    Rs4.Fields("AUT").Value = "4"
                    Rs4.Fields("VERATTR").Value = "HKS"
                    Rs4.Fields("EXPIRYDATE").Value = Date.FromOADate(Today.ToOADate + 15)
                    Rs4.Fields("REGKEY").Value = "" '初始化库表的值
                    Rs4.Update()
                ElseIf UCase(Trim(Rs4.Fields("EXENAME").Value)) = "EXPMEGA" Then
                    Rs4.Fields("AUT").Value = "4"
                    Rs4.Fields("VERATTR").Value = "MEGA"
                    Rs4.Fields("EXPIRYDATE").Value = Date.FromOADate(Today.ToOADate + 15)
                    Rs4.Fields("REGKEY").Value = "" '初始化库表的值
                    Rs4.Update()
                End If
            End If
            '已测试过加时,将其恢复到试用状态，以后将不会再加时
            If Rs4.Fields("TESTEXTEND").Value = "1" Then
                MAUT = Rs4.Fields("AUT").Value
                CaseType = Rs4.Fields("VERATTR").Value
                Mkey = Trim(Rs4.Fields("REGKEY").Value)
                If Trim(Rs4.Fields("NOWHDNO").Value) = "" Then
                    Rs4.Fields("NOWHDNO").Value = Rs4.Fields("LHDNO").Value
                End If
                Rs4.Update()
                HDSN = Rs4.Fields("LHDNO").Value
                ComputerStr = Trim(Rs4.Fields("COMPUTERNAME").Value)
                Rs4.Update()
            Else
                ' A non-empty VERATTR means an edition is already set, so the row is only read,
                ' and an empty NOWHDNO is filled from LHDNO.
                If Trim(Rs4.Fields("VERATTR").Value) <> "" Then
                    MAUT = Rs4.Fields("AUT").Value
                    CaseType = Rs4.Fields("VERATTR").Value
                    Mkey = Trim(Rs4.Fields("REGKEY").Value)
                    If Trim(Rs4.Fields("NOWHDNO").Value) = "" Then
                        Rs4.Fields("NOWHDNO").Value = Rs4.Fields("LHDNO").Value
                    End If
                    Rs4.Update()
                    HDSN = Rs4.Fields("LHDNO").Value
                    ComputerStr = Trim(Rs4.Fields("COMPUTERNAME").Value)
                    Rs4.Update()
                Else
                    ' With no edition set, the row is reset to the trial edition ("3"/"ENT")
                    ' before the extension rules are checked.
                    Rs4.Fields("AUT").Value = "3"
                    Rs4.Fields("VERSTA").Value = "ENT"
                    Rs4.Fields("VERATTR").Value = "ENT"
                    ' "*" grants a 30-day extension at once and marks TESTEXTEND "1", so later
                    ' runs take the branch above and never extend again.
                    If Trim(Rs4.Fields("TESTEXTEND").Value) = "*" Then
                        Rs4.Fields("EXPIRYDATE").Value = Date.FromOADate(Today.ToOADate + 30)
                        Rs4.Fields("TESTEXTEND").Value = "1"
                        EXTEND = "Y"
                    Else
                        ' Only an expired row with an empty TESTEXTEND is extended; any other
                        ' TESTEXTEND gives EXTEND "N", and an unexpired row leaves EXTEND
                        ' unchanged.
                        If Rs4.Fields("EXPIRYDATE").Value < Today Then
                            If Trim(Rs4.Fields("TESTEXTEND").Value) = "" Then
                                Rs4.Fields("EXPIRYDATE").Value = Date.FromOADate(Today.ToOADate + 30)
                                Rs4.Fields("TESTEXTEND").Value = "1"
                                EXTEND = "Y"
                            Else
                                EXTEND = "N"
                            End If
                        End If
                    End If
                    Rs4.Update()
                    MAUT = Rs4.Fields("AUT").Value
                    CaseType = Rs4.Fields("VERATTR").Value
                    Mkey = Trim(Rs4.Fields("REGKEY").Value)
                    If Trim(Rs4.Fields("NOWHDNO").Value) = "" Then
                        Rs4.Fields("NOWHDNO").Value = Rs4.Fields("LHDNO").Value
                    End If
                    Rs4.Update()
                    HDSN = Rs4.Fields("LHDNO").Value
                    ComputerStr = Trim(Rs4.Fields("COMPUTERNAME").Value)
                End If
            End If
        End If
        ' Releases the recordset and connection, and resets RsOp4 to "N" to match.
        Rs4.Close()
        Conn4.Close()
        RsOp4 = "N"
        Rs4 = Nothing
        Conn4 = Nothing
    End Sub

End Module
