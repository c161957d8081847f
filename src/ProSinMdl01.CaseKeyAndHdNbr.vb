' Keeps a registration row in a local Jet database (key, case type, disk number, registration and
' expiry dates) and checks it on later runs, and also screens a string for control characters at
' its ends. CreateCaseKey seeds the key database, calls AdoCaseTypeFile to make sure the case
' database file and its table exist, and adds one registration row when the REGDATA table is
' empty. ByCaseChkHdNbrExpiryDate reads that first row and reports, through shared flags, whether
' the stored disk number matches HDSN and whether the expiry has passed. Every method reads its
' inputs from module-level variables and writes its results back to them, so callers must set
' those variables before the call and read them afterwards.
Imports System
Imports ADODB  'ADO Description:  Microsoft Activex Data Objects
Imports ADOX   'ADOX Description:  Microsoft Ado Extension
Imports JRO    'JRO Description:     Microsoft Jet and Replication Objects
Imports office.MsoFileDialogType

Imports Microsoft.Win32
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileSystem
Imports Microsoft.VisualBasic.CompilerServices
Imports Microsoft.VisualBasic.ApplicationServices


Imports System.IO
Imports System.Security

Imports Microsoft.CSharp
Imports Microsoft.VisualBasic.CallType
Imports Microsoft.VisualBasic.DateInterval
Imports Microsoft.VisualBasic.VariantType
Imports Microsoft.VisualBasic.ErrObject
Imports Microsoft.VisualBasic.Strings
Imports System.Management
Imports System.ServiceProcess

Imports System.ComponentModel
Imports System.Windows.Forms

Imports Microsoft.VisualBasic.Devices 'Microsoft.VisualBasic.Devices yes
Imports System.Deployment.Application

Imports Microsoft.Office.Interop
Imports System.Drawing.Printing
Imports System.DirectoryServices
Imports System.Runtime.InteropServices.Marshal

Imports VB = Microsoft.VisualBasic  '記得先在專案上點右鍵、內容、共同 Import 在空白選上 Microsoft.VisualBasic
Imports Microsoft.VisualBasic.PowerPacks

Partial Module ProSinMdl01

    '----------------------------------------

    '=============================
    Public Sub ChkOurnbrAscIICodeDeleteOrNotAdd()
        ' Mfpos and Mapos hold where a control character was found among the first and last three
        ' characters. They are reset here so a result from an earlier call does not carry over.
        Mfpos = 0
        Mapos = 0
        LenNbr = Len(WCStr)
        ' Each gate measures the length after Trim, which strips only spaces, but reads characters
        ' from the untrimmed WCStr. A later check overwrites an earlier one, so "A" & vbCr & vbLf
        ' & "B" ends with Mfpos = 3.
        If Len(Trim(WCStr)) >= 1 Then
            Fpos1 = Asc(Mid(WCStr, 1, 1))
            If Fpos1 = 10 Or Fpos1 = 13 Or Fpos1 = 27 Or Fpos1 = 32 Then '換行, 行變頭, 取消, 空白 第一個字
                Mfpos = 1
            End If
        End If
        ' A space counts only as the very first or very last character; the inner positions test
        ' just line feed, carriage return and escape.
        If Len(Trim(WCStr)) >= 2 Then
            Fpos2 = Asc(Mid(WCStr, 2, 1))
            If Fpos2 = 10 Or Fpos2 = 13 Or Fpos2 = 27 Then
                Mfpos = 2
            End If
        End If
        If Len(Trim(WCStr)) >= 3 Then
            Fpos3 = Asc(Mid(WCStr, 3, 1))
            If Fpos3 = 10 Or Fpos3 = 13 Or Fpos3 = 27 Then
                Mfpos = 3
            End If
        End If
        '-----------chk Last char---------------
        If Len(Trim(WCStr)) >= 4 Then
            ' For "ABCDE" & vbCrLf, the last character (10) sets Mapos = 1, the one before it (13)
            ' raises it to 2, and "E" leaves it at 2.
            Apos1 = Asc(Mid(WCStr, Len(WCStr), 1))  '最後一個字元
            If Apos1 = 10 Or Apos1 = 13 Or Apos1 = 27 Or Apos1 = 32 Then '換行, 行變頭, 取消, 空白
                Mapos = 1
            End If
        End If
        If Len(Trim(WCStr)) >= 5 Then
            Apos2 = Asc(Mid(WCStr, Len(WCStr) - 1, 1))  '倒數第二個字元
            If Apos2 = 10 Or Apos2 = 13 Or Apos2 = 27 Then
                Mapos = 2
            End If
        End If
        If Len(Trim(WCStr)) >= 6 Then
            Apos3 = Asc(Mid(WCStr, Len(WCStr) - 2, 1))  '倒數第三個字元
            If Apos3 = 10 Or Apos3 = 13 Or Apos3 = 27 Then
                Mapos = 3
            End If
        End If

        ' DelOrNotAdd is assigned only when a flag is set; otherwise it keeps its previous value.
        ' EXCELIN yields NOTIN, ALLDATADEL yields DEL on either side of the LenNbr test, and any
        ' other ProPGM leaves it empty.
        If Mfpos <> 0 Or Mapos <> 0 Then
            DelOrNotAdd = ""
            If ProPGM = "EXCELIN" Then
                DelOrNotAdd = "NOTIN"
            Else

                If LenNbr > 22 Then 'ps. Len should assign number of string Length -1 
                    If ProPGM = "EXCELIN" Then  '按原則應該是Toj檔第二,三欄資料,不符合NOTIN
                        DelOrNotAdd = "NOTIN"
                    End If
                    If ProPGM = "ALLDATADEL" Then

                        DelOrNotAdd = "DEL"
                    End If
                Else
                    If ProPGM = "ALLDATADEL" Then
                        DelOrNotAdd = "DEL"
                    End If
                End If
            End If
        End If
    End Sub
    '=======================ProSinMdl01=========================================================================================================     
    Public Sub AdoCaseTypeFile()

        ' Both branches point at the same database file, so TST has no effect on the path.
        If TST = "Y" Then
            DbsName = "C:\TOPEXP\OPERATE\ALLDATA\CASEDATA.MDB"
        Else
            DbsName = "C:\TOPEXP\OPERATE\ALLDATA\CASEDATA.MDB"
        End If

        TblName = "CASEDATA"

        ' Dir returns an empty string when the file is absent, and only then does Catalog.Create
        ' build a new empty database from the connection string.
        If Trim(Dir(DbsName, FileAttribute.Normal)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;" + "Data Source=" + DbsName + ";Jet OLEDB:Database Password=<DB_PASSWORD>;"

            Cat = New ADOX.CatalogClass
            Cat.Create(strConn)
            Cat = Nothing
        End If

        Cat = New ADOX.CatalogClass
        CatConn = New ADODB.ConnectionClass
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source = " & DbsName & ";Jet OLEDB:Database Password=<DB_PASSWORD>;", "", "", ADODB.ConnectOptionEnum.adConnectUnspecified)

        Cat.ActiveConnection = CatConn
        ' Resume Next stays active for the rest of the method, so a failing Append does not raise
        ' and has to be detected through Err.Number.
        On Error Resume Next
        '-----------------------------------------------
        'Create Table Field list 
        tbl = New ADOX.TableClass
        With tbl
            .ParentCatalog = Cat
            .Name = TblName

            '建立表格中的欄位

            .Columns.Append("REGKEY", ADOX.DataTypeEnum.adVarWChar, 24)  'regkey
            .Columns.Append("CASETYPENAME", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("LHDNO", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("NOWHDNO", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("REGDATE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("EXPIRYDATE", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("REGTIMES", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("UPDATETIMES", ADOX.DataTypeEnum.adDouble, 6)
            .Columns.Append("TODAY", ADOX.DataTypeEnum.adDate, 10)
            .Columns.Append("SETKILLDAY", ADOX.DataTypeEnum.adDouble, 3)
            .Columns.Append("KILLDATE", ADOX.DataTypeEnum.adDate, 10)

            ' Every column is marked nullable, so rows can be added while some fields are left
            ' unfilled.
            For i As Integer = 0 To tbl.Columns.Count - 1
                .Columns.Item(i).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next i

        End With

        With Cat
            .Tables.Append(tbl)

            ' On this particular error number the method releases its objects and exits early;
            ' otherwise it does the same cleanup, so the connection is closed on both paths.
            If Err.Number = -2147217857 Then
                tbl = Nothing
                CatConn.Close()
                CatConn = Nothing
                Cat = Nothing
                Exit Sub
            End If

            tbl = Nothing
            CatConn.Close()
            CatConn = Nothing
            Cat = Nothing
        End With
        '----------------------------------------------
    End Sub

    Public Sub ByCaseChkHdNbrExpiryDate()
        ' The trailing semicolon in Mdb4 separates the data source from the password clause when
        ' the two are joined into the connection string.
        Mdb4 = "C:\TOPEXP\OPERATE\ALLDATA\CASEDATA.MDB;"
        SqlString4 = "REGDATA"
        Conn4 = New ADODB.Connection
        Rs4 = New ADODB.Recordset
        Conn4.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb4 & "Jet OLEDB:Database Password=<DB_PASSWORD>;")
        Rs4.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs4.Open(SqlString4, Conn4, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        ' RsOp4 reads "Y" only while Rs4 is open and is set back to "N" after the close.
        RsOp4 = "Y"
        ' Only the first row is examined, so a single registration row is assumed.
        If Rs4.RecordCount > 0 Then
            Rs4.MoveFirst()
            ShowKey = Trim(Rs4.Fields("REGKEY").Value)
            Enddate = Rs4.Fields("EXPIRYDATE").Value

            ' Both sides are trimmed, so padding in the stored LHDNO does not count as a mismatch.
            If Trim(Rs4.Fields("LHDNO").Value) = Trim(HDSN) Then
                HdWrong = "N"
            Else
                HdWrong = "Y"
            End If

            ' The stored TODAY acts as a high-water mark. If the clock is earlier, 1 is added to
            ' it instead of copying the clock. With EXPIRYDATE equal to the stored TODAY and the
            ' clock behind, one call pushes TODAY past expiry, and the next call reports DayOver =
            ' "Y".
            If Rs4.Fields("EXPIRYDATE").Value >= Today Then
                If Rs4.Fields("TODAY").Value > Rs4.Fields("EXPIRYDATE").Value Then
                    DayOver = "Y"
                Else
                    If Rs4.Fields("TODAY").Value <= Today Then
                        Rs4.Fields("TODAY").Value = Today
                        Rs4.Update()
                    Else
                        Rs4.Fields("TODAY").Value = Rs4.Fields("TODAY").Value + 1
                        Rs4.Update()
                    End If
                    DayOver = "N"
                End If
            Else
                DayOver = "Y"
            End If
            Rs4.Update()
        Else
            ' An empty table fails both checks, so callers see HdWrong and DayOver as "Y".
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

    End Sub

    Public Sub CreateCaseKey()
        ' SqlString5 is not set in this method; it is used as the table name exactly as it stands
        ' when CreateCaseKey is called.
        TstKeyFile()

        Mdb5 = "C:\TOPEXP\PRODUCTKEY.MDB;"
        Conn5 = New ADODB.Connection
        Rs5 = New ADODB.Recordset
        Conn5.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb5 & "Jet OLEDB:Database Password=<DB_PASSWORD>;")
        Rs5.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs5.Open(SqlString5, Conn5, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp5 = "Y"
        ' An empty key table gets one row with an empty REGKEY. When rows already exist, they are
        ' left untouched and only Mkey is cleared.
        If Rs5.RecordCount = 0 Then
            Rs5.AddNew()
            Rs5.Fields("REGKEY").Value = ""
            Rs5.Update()
        Else
            Mkey = ""
        End If
        Rs5.Close()
        Conn5.Close()
        RsOp5 = "N"
        Rs5 = Nothing
        Conn5 = Nothing


        ' This ensures the case database file exists before it is opened below.
        AdoCaseTypeFile()

        Mdb4 = "C:\TOPEXP\OPERATE\ALLDATA\CASEDATA.MDB;"
        SqlString4 = "REGDATA"
        Conn4 = New ADODB.Connection
        Rs4 = New ADODB.Recordset
        Conn4.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb4 & "Jet OLEDB:Database Password=<DB_PASSWORD>;")
        Rs4.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs4.Open(SqlString4, Conn4, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp4 = "Y"
        ' A row is added only when the table is empty, so repeated calls keep the original
        ' registration and expiry dates.
        If Rs4.RecordCount = 0 Then
            Rs4.AddNew()
            ' Fields with ADO type code 202 get an empty string and all others get 0; the explicit
            ' assignments below then overwrite the fields that matter.
            For i = 0 To Rs4.Fields.Count - 1
                If Rs4.Fields(i).Type = 202 Then
                    Rs4.Fields(i).Value = ""
                Else
                    Rs4.Fields(i).Value = 0
                End If
            Next
            Rs4.Fields("REGKEY").Value = ""
            Rs4.Fields("REGDATE").Value = Today
            Rs4.Fields("TODAY").Value = Today

            ' The expiry is the OLE date number plus whole days: a Today of 45000 gives 45031 for
            ' GEN and 45365 for any other CaseType.
            If CaseType = "GEN" Then
                Rs4.Fields("EXPIRYDATE").Value = Date.FromOADate(Today.ToOADate + 31)
            Else
                Rs4.Fields("EXPIRYDATE").Value = Date.FromOADate(Today.ToOADate + 365)
            End If
            Rs4.Fields("LHDNO").Value = HDSN
            Rs4.Fields("CASETYPENAME").Value = CaseType
            Rs4.Update()
        End If
        Rs4.Close()
        Conn4.Close()
        RsOp4 = "N"
        Rs4 = Nothing
        Conn4 = Nothing
    End Sub

    Public Sub ExpHdNbr()
        Dim FSO, d
        Dim HdSNofString

        ' The chain is late-bound: GetAbsolutePathName resolves "C:", GetDriveName reduces it to
        ' the drive, and GetDrive returns the object whose SerialNumber is read.
        FSO = CreateObject("Scripting.FileSystemObject")
        d = FSO.GetDrive(FSO.GetDriveName(FSO.GetAbsolutePathName("C:"))) '取得硬碟代號

        HdSNofString = d.SerialNumber

    End Sub

End Module
