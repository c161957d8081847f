' Holds the shared state of the program's forms, starts it on Form1, and provides helpers for Jet
' databases through ADODB and ADOX. The helpers null-check field values, copy a SELECT into a
' DataTable, build a local registry database, and create a history database. CheckDbConnecting and
' ChkRsName use that registry, whose rows map each database path to a slot in AllConn so that one
' open connection per path can be reused. LocalConnRecord must have built the registry file, and
' RsLocal must be open on its table, before those two are called. RecordLockChk probes a recordset
' for a lock by trying an Update.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.DirectoryServices
Imports System.Security
Imports Microsoft.VisualBasic
Imports System.Windows
Imports ADODB.ConnectionEnum
Imports ADODB.SearchDirectionEnum
Imports ADODB.CursorLocationEnum
Imports ADODB.CursorTypeEnum
Imports ADODB.EventStatusEnum
Imports ADODB.LockTypeEnum
Imports ADODB.CommandTypeEnum
Imports ADODB.ParameterDirectionEnum
Imports ADODB.PositionEnum
Imports ADODB.DataTypeEnum
Imports ADODB.FieldAttributeEnum
Partial Module ExpModule1
    ''' <summary>
    ''' VB array bounds give the top index, not the count, so each TextN array holds boxes 0 to 220
    ''' and each LabelN holds 0 to 200.
    ''' </summary>
    Public Text1(220) As TextBox
    Public Label1(200) As Label
    Public Text2(220) As TextBox
    Public Label2(200) As Label
    Public Text3(220) As TextBox
    Public Label3(200) As Label
    Public Text4(220) As TextBox
    Public Label4(200) As Label
    Public Text5(220) As TextBox
    Public Label5(200) As Label
    Public Text6(220) As TextBox
    Public Label6(200) As Label
    Public Text7(220) As TextBox
    Public Label7(200) As Label
    Public Text8(220) As TextBox
    Public Label8(200) As Label
    Public LabelItem As System.Windows.Forms.Label
    Public LblExp(30) As Label
    Public TxtNbr(10) As TextBox
    Public LblNbr(10) As Label
    Public CmdReturn(10) As Button
    Public CmdPrt As System.Windows.Forms.Button
    Public CmdPrtA As System.Windows.Forms.Button
    Public CmdPicShowClose As System.Windows.Forms.Button
    Public CmdDo As System.Windows.Forms.Button
    Public CmdEnd As System.Windows.Forms.Button
    Public CmdSave As System.Windows.Forms.Button
    Public CmdItemType As System.Windows.Forms.Button
    Public CmdGo As System.Windows.Forms.Button
    Public Cmd0(50) As Button
    Public Cmd1(30) As Button
    Public Cmd2(30) As Button
    Public Cmd3(30) As Button
    Public CmdOdQtSt(5) As Button
    Public FramIndex As System.Windows.Forms.GroupBox
    Public FramKind As System.Windows.Forms.GroupBox
    Public FramNbr As System.Windows.Forms.GroupBox
    Public FrameDelivery As System.Windows.Forms.GroupBox
    Public FrameItemType As System.Windows.Forms.GroupBox
    Public FrameStdPk As System.Windows.Forms.GroupBox
    Public FramDept As System.Windows.Forms.GroupBox
    Public FramDes As System.Windows.Forms.GroupBox
    Public Frame2 As System.Windows.Forms.GroupBox
    Public DoAddRowCol As String, DoAddBtn As String
    Public Text1ControlAdd As String
    Public Text2ControlAdd As String
    Public Text3ControlAdd As String
    Public Text4ControlAdd As String
    Public Text5ControlAdd As String
    Public Text6ControlAdd As String
    Public Text7ControlAdd As String
    Public Text8ControlAdd As String
    ''' <summary>
    ''' TxtR0 to TxtR20 each hold boxes 0 to 20, and TextC0 to TextC15 below each hold 0 to 15.
    ''' </summary>
    Public TxtR0(20) As TextBox, TxtR1(20) As TextBox, TxtR2(20) As TextBox, TxtR3(20) As TextBox
    Public TxtR4(20) As TextBox, TxtR5(20) As TextBox, TxtR6(20) As TextBox, TxtR7(20) As TextBox
    Public TxtR8(20) As TextBox, TxtR9(20) As TextBox, TxtR10(20) As TextBox, TxtR11(20) As TextBox
    Public TxtR12(20) As TextBox, TxtR13(20) As TextBox, TxtR14(20) As TextBox, TxtR15(20) As TextBox
    Public TxtR16(20) As TextBox, TxtR17(20) As TextBox, TxtR18(20) As TextBox, TxtR19(20) As TextBox
    Public TxtR20(20) As TextBox
    Public TextC0(15) As TextBox, TextC1(15) As TextBox, TextC2(15) As TextBox, TextC3(15) As TextBox
    Public TextC4(15) As TextBox, TextC5(15) As TextBox, TextC6(15) As TextBox, TextC7(15) As TextBox
    Public TextC8(15) As TextBox, TextC9(15) As TextBox, TextC10(15) As TextBox, TextC11(15) As TextBox
    Public TextC12(15) As TextBox, TextC13(15) As TextBox, TextC14(15) As TextBox, TextC15(15) As TextBox
    Public OptIndex(20) As RadioButton
    Public OptIndx(20) As RadioButton
    Public OptKind(25) As RadioButton
    Public OptNbr(30) As RadioButton
    Public OptItem(20) As RadioButton
    Public OptBnd(10) As RadioButton
    Public MdbLocal As String, StrLocal As String
    Public List1 As System.Windows.Forms.ListBox
    Public List2 As System.Windows.Forms.ListBox
    ''' <summary>
    ''' ConnLocal lives only inside LocalConnRecord. RsLocal must be open on the registry table with
    ''' Seek support, because ChkRsName and CheckDbConnecting both switch its Index and Seek on it.
    ''' </summary>
    Public ConnLocal As ADODB.Connection
    Public RsLocal As ADODB.Recordset
    Public TempMdb As String, TempConnName As String, TempsqlStr As String
    ''' <summary>
    ''' Slot number in AllConn picked by CheckDbConnecting. It is a Double because it takes the ODR
    ''' field's value plus one.
    ''' </summary>
    Public ConnArryOdr As Double
    ''' <summary>
    ''' Set to "Y" by CheckDbConnecting when the requested path was already in the registry.
    ''' </summary>
    Public ConnAlready As String
    Public TempConn As ADODB.Connection
    ''' <summary>
    ''' Slots run from 1 upward, matching the ODR numbers in the registry, so index 0 is never
    ''' picked by CheckDbConnecting.
    ''' </summary>
    Public AllConn(1000) As ADODB.Connection ' error :if connection definated, then no more !
    'If any connecting, it will exit
    Public TempRsName As String, RsNameSame As String
    Public B4ConnMfa As String
    Public RecordBgn As String '(record pointer  at begin record)
    Public PiHisDone As String
    ' RPT SCREEN2
    Public RsAutoNone As String, Rs1None As String, Rs2None As String, Rs3None As String 'RPT
    Public Rs4None As String, Rs5None As String, Rs6None As String, Rs7None As String     'BY AUTO and order
    Public Rs8None As String, Rs9None As String, Rs10None As String, Rs11None As String
    Public Rs12None As String, Rs13None As String, Rs14None As String, Rs15None As String    'WHETHER AN ORDER NO DEFINED
    Public Rs16None As String, Rs17None As String, Rs18None As String, Rs19None As String
    Public Rs20None As String, Rs21None As String, Rs22None As String, Rs23None As String
    Public Rs24None As String, Rs25None As String, Rs26None As String, Rs27None As String, Rs28None As String
    Public Rs29None As String, Rs30None As String
    Public ChoPrinter As String, OldPrinter As String
    Public Piqtrecequal As String

    ' TOHISTORY.MDB
    Public PiHisCat As ADOX.Catalog
    Public MdbPihis As String
    Public SqlPiHis As String
    Public PiHisConn As ADODB.Connection
    Public PiHisRs As ADODB.Recordset
    Public HisDocType As String
    ' STRUCTURE DEFINE...4
    ' SCREEN2 DEFINE...5
    'FOR MORE SCREEN
    '---------------------------------------------
    ' RECORDLOCK CHK PROCESS //ADD BY 950916
    Public RsName As ADODB.Recordset
    ''' <summary>
    ''' Result of the last RecordLockChk call.
    ''' </summary>
    Public RecLocked As Boolean
    Public RsAutoLocked As String
    Public RsAutoNotUpDate As String
    ''' <summary>
    ''' In VB.NET the single As Object applies to all four names, so each of them is an Object.
    ''' </summary>
    Public PkKind, PkKind2, InvKind, InvKind2 As Object
    Public Sub Main()
        'ENTRY SUB HERE
        ' these two line is TO FIT TXT STYLE
        ' TO AVOID THE TXT BOX'S SOLID COLOR 
        System.Windows.Forms.Application.EnableVisualStyles()
        ' This call has to come before any window is created, which is why it precedes
        ' Application.Run.
        System.Windows.Forms.Application.SetCompatibleTextRenderingDefault(False)
        ' Run blocks until Form1 closes, and then Main returns.
        System.Windows.Forms.Application.Run(New Form1)
    End Sub

    ' The VB runtime's IsDBNull tests only the object's type; a field of the Jet replacement stands for
    ' its value, so its null is seen through Convert.IsDBNull.
    Public Function IsDBNull(ByVal Expression As Object) As Boolean
        Return Convert.IsDBNull(Expression)
    End Function

    ' An amount field's value, or 0 where it is null.
    Public Function NzAmt(ByVal v As Object) As Object
        ' NzAmt(DBNull.Value) gives a boxed 0, and anything else, Nothing included, comes back
        ' unchanged.
        If IsDBNull(v) Then Return 0
        Return v
    End Function

    ' Fills a grid's table from a SELECT on a .MDB through the Jet replacement (the OleDb Jet provider
    ' is not there under Mono): the same SQL, the same table.
    Public Sub JetFill(ByVal table As DataTable, ByVal sql As String, ByVal connectionString As String)
        ' The table should arrive with no columns. Values are placed by position, so existing
        ' columns would shift the data away from the names added here.
        Dim conn As New ADODB.Connection
        Dim rs As New ADODB.Recordset
        Dim i As Integer
        conn.Open(connectionString)
        ' A keyset cursor is used because the rows are read once, front to back, until EOF.
        rs.Open(sql, conn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
        Dim name As String, n As Integer
        For i = 0 To rs.Fields.Count - 1
            ' A column named twice in the SELECT gets a number, as OleDb's Fill names it (SNME, SNME1).
            name = rs.Fields(i).Name : n = 0
            ' For example, a SELECT of A.SNME, B.SNME and C.SNME yields SNME, then SNME1, then
            ' SNME2, since n keeps climbing until the name is free.
            Do While table.Columns.Contains(name)
                n += 1 : name = rs.Fields(i).Name & n
            Loop
            ' Only date, double and integer fields keep a typed column; every other ADO type is
            ' added as a String column.
            Select Case rs.Fields(i).Type
                Case ADODB.DataTypeEnum.adDate : table.Columns.Add(name, GetType(Date))
                Case ADODB.DataTypeEnum.adDouble : table.Columns.Add(name, GetType(Double))
                Case ADODB.DataTypeEnum.adInteger : table.Columns.Add(name, GetType(Integer))
                Case Else : table.Columns.Add(name, GetType(String))
            End Select
        Next
        ' Each field value, DBNull included, is copied into the row in field order.
        Do While Not rs.EOF
            Dim row As DataRow = table.NewRow()
            For i = 0 To rs.Fields.Count - 1
                row(i) = rs.Fields(i).Value
            Next
            table.Rows.Add(row)
            rs.MoveNext()
        Loop
        rs.Close()
        conn.Close()
    End Sub

    '---------------------------------------------

    Public Sub LocalConnRecord()
        Dim iii As Double
        ' The registry always sits at this fixed path, whatever OperDir holds.
        MdbLocal = "C:\TOPEXP\OPERATE\CONNRECORD.MDB"
        TblName = "TABLE1"
        ' Both branches create the same empty database. The only difference is that an existing
        ' file is deleted first, so every call starts the registry over with no rows.
        If Trim(Dir(MdbLocal)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & MdbLocal & _
                                            ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.CatalogClass
            Cat.Create(strConn)
            Cat = Nothing
        Else
            Kill(MdbLocal)
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & MdbLocal & _
                                            ";Jet OLEDB:Database Password=" & PSWD & ";"
            Cat = New ADOX.CatalogClass
            Cat.Create(strConn)
            Cat = Nothing
        End If
        Cat = New ADOX.CatalogClass
        ConnLocal = New ADODB.Connection

        ConnLocal.Open("Provider=Microsoft.Jet.OLEDB.4.0;" & _
                       "data source=" & MdbLocal & ";Jet OLEDB:Database Password=" & PSWD & ";")
        Cat.ActiveConnection = ConnLocal


        ' From here on, errors are passed over, so a failed column, index or table append does not
        ' stop the routine.
        On Error Resume Next
        tbl = New ADOX.TableClass
        With tbl
            .ParentCatalog = Cat
            .Name = TblName
            .Columns.Append("ODR", adDouble, 3)
            .Columns.Append("DBASENAME", adVarWChar, 250)
            .Columns.Append("TABLESTR", ADODB.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("RSNAME", adVarWChar, 15)
            ' Every column is made nullable, so a row can be saved with any field left empty.
            For iii = 0 To tbl.Columns.Count - 1
                .Columns(iii).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next iii
            ' The ODR index lets CheckDbConnecting reach the highest slot with MoveLast, and the
            ' DBASENAME index lets both lookups Seek by path.
            .Indexes.Append("ODR", "ODR")
            .Indexes.Append("DBASENAME", "DBASENAME")
        End With
        Cat.Tables.Append(tbl)

        ' Both outcomes close the connection and release the catalog in the same way, so the error
        ' code changes nothing here.
        If Err.Number = -2147217857 Then
            tbl = Nothing
            ConnLocal.Close()
            ConnLocal = Nothing
            Cat = Nothing
            Exit Sub
        Else
            tbl = Nothing
            ConnLocal.Close()
            ConnLocal = Nothing
            Cat = Nothing
            Exit Sub
        End If

    End Sub

    Public Sub ChkRsName()
        TempMdb = TempMdb
        TempsqlStr = TempsqlStr
        ' Requery picks up rows added since the recordset opened. Seek then looks for an exact
        ' path match, and a miss leaves EOF True, which gives "N".
        RsLocal.Requery()
        RsLocal.Index = "DBASENAME"
        RsLocal.Seek((TempMdb))
        If RsLocal.EOF <> True Then
            ' The names are compared after trimming both sides, so trailing blanks in the stored
            ' RSNAME do not break a match.
            If Trim(TempRsName) = Trim(RsLocal.Fields("RSNAME").Value) Then
                RsNameSame = "Y"
            Else
                RsNameSame = "N"
            End If
        Else
            RsNameSame = "N"
        End If
    End Sub
    Public Sub CheckDbConnecting()
        ' The inputs are trimmed first so that the stored DBASENAME and the later Seek use the
        ' same text.
        TempMdb = Trim(TempMdb)
        TempsqlStr = Trim(TempsqlStr)
        TempRsName = Trim(TempRsName)
        RsLocal.Requery()
        RsLocal.Index = "ODR"
        ' An empty registry takes slot 1. Otherwise, under the ODR index, the last row holds the
        ' highest slot, and the next free slot is one above it.
        If RsLocal.RecordCount = 0 Then
            'ADD NEW CONN VAR OF AllConn() INTO Rs
            TempConn = AllConn(1)
            ConnArryOdr = 1
            TempConnName = "AllConn(1)"
        Else
            RsLocal.MoveLast()
            ' For example, with rows for ODR 1, 2 and 3, MoveLast lands on 3, so ConnArryOdr
            ' becomes 4 and TempConnName becomes "AllConn(4)".
            TempConn = AllConn(RsLocal.Fields("ODR").Value + 1)
            ConnArryOdr = RsLocal.Fields("ODR").Value + 1
            TempConnName = "AllConn(" & RsLocal.Fields("ODR").Value + 1 & ")"
        End If
        RsLocal.Requery()
        RsLocal.Index = "DBASENAME"
        ' The candidate slot above is kept only if this path is not already registered.
        RsLocal.Seek((TempMdb))
        If RsLocal.EOF <> True Then
            ConnAlready = "Y"
            TempConn = AllConn(RsLocal.Fields("ODR").Value)
            ' For a known path, the stored TABLESTR replaces whatever the caller put in
            ' TempsqlStr.
            TempsqlStr = RsLocal.Fields("TABLESTR").Value
            On Error Resume Next
            ' State 0 is ADO's closed state. A closed slot is replaced with a freshly opened
            ' connection, and the same slot number is kept.
            If TempConn.State = 0 Then
                TempConn.Close()
                TempConn = New ADODB.Connection
                ' Error trapping is switched off before the reopen, so a failure to open raises to
                ' the caller instead of being passed over.
                On Error GoTo 0
                TempConn.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & _
                                       TempMdb & "; Jet OLEDB:Database Password=" & PSWD & ";")
                AllConn(RsLocal.Fields("ODR").Value) = TempConn
            End If
            ' GG1 keeps the last error's number and text for inspection after this branch.
            GG1 = Err.Number & Err.Description
            ' Under this error number, a new connection is opened and stored in the same slot.
            If Err.Number = 123 Then
                TempConn = New ADODB.Connection
                TempConn.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & _
                                               TempMdb & "; Jet OLEDB:Database Password=" & PSWD & ";")
                AllConn(RsLocal.Fields("ODR").Value) = TempConn
            End If
        Else
            ' For a path not yet registered, a connection is opened and a row is added with the
            ' candidate slot, the trimmed path, the SQL text and the recordset name.
            TempConn = New ADODB.Connection
            TempConn.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & _
                                          TempMdb & "; Jet OLEDB:Database Password=" & PSWD & ";")
            RsLocal.AddNew()
            RsLocal.Fields("ODR").Value = ConnArryOdr
            RsLocal.Fields("DBASENAME").Value = Trim(TempMdb)
            RsLocal.Fields("TABLESTR").Value = TempsqlStr
            RsLocal.Fields("RSNAME").Value = TempRsName
            RsLocal.Update()
            ' The slot is read back from the row just saved, so AllConn and the registry agree on
            ' the index.
            AllConn(RsLocal.Fields("ODR").Value) = TempConn
        End If
    End Sub

    Public Sub ChkPiToHistory()

        Dim iii As Double
        MdbPihis = OperDir & "TOHISTORY.MDB"
        TblName = "TABLE1"
        ' Unlike the registry, the history database is created only when it is absent, so its
        ' existing rows survive between runs.
        If Trim(Dir(MdbPihis)) = "" Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & MdbPihis & _
                                            ";Jet OLEDB:Database Password=" & PSWD & ";"
            PiHisCat = New ADOX.CatalogClass
            PiHisCat.Create(strConn)
            PiHisCat = Nothing
        End If
        '---------------------------------------------
        PiHisCat = New ADOX.CatalogClass()
        PiHisConn = New ADODB.Connection
        PiHisConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & MdbPihis & ";Jet OLEDB:Database Password=" & PSWD & ";")
        PiHisCat.ActiveConnection = PiHisConn
        ' Errors are passed over from here on, so the append below fails silently when TABLE1 is
        ' already present.
        On Error Resume Next
        tbl = New ADOX.TableClass
        With tbl
            .ParentCatalog = PiHisCat
            .Name = TblName
            .Columns.Append("COMEINDATE", adDate, 10)
            .Columns.Append("DOCTYPE", ADODB.DataTypeEnum.adVarWChar, 2)
            .Columns.Append("PINUMBER", ADODB.DataTypeEnum.adVarWChar, 14)
            .Columns.Append("STATUS", ADODB.DataTypeEnum.adVarWChar, 3)
            .Columns.Append("CHOS", ADODB.DataTypeEnum.adVarWChar, 1)
            For iii = 0 To tbl.Columns.Count - 1
                .Columns(iii).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next iii
            indx0 = New ADOX.IndexClass
            With indx0
                .Name = "COMEINDATE"
                .Columns.Append("COMEINDATE")
            End With
            tbl.Indexes.Append(indx0)
            ' The PINOTYPE index combines PINUMBER and then DOCTYPE, so a lookup needs a PI number
            ' together with its document type.
            indx1 = New ADOX.IndexClass
            With indx1
                .Name = "PINOTYPE"
                .Columns.Append("PINUMBER")
                .Columns.Append("DOCTYPE")
            End With
            tbl.Indexes.Append(indx1)

        End With
        PiHisCat.Tables.Append(tbl)

        ' Both outcomes close and release the objects in the same way.
        If Err.Number = -2147217857 Then
            tbl = Nothing
            PiHisConn.Close()
            PiHisConn = Nothing
            PiHisCat = Nothing
            Exit Sub
        Else
            tbl = Nothing
            PiHisConn.Close()
            PiHisConn = Nothing
            PiHisCat = Nothing
            Exit Sub
        End If
    End Sub

    '---------------------------------------------
    ' RECORDLOCK CHK PROCESS //ADD BY 950916
    Public Sub RecordLockChk()
        ' RsName must already point at an open recordset. Err is cleared afterwards so the probe's
        ' error does not reach later checks.
        RecLocked = IsItLocked(RsName)
        Err.Clear()
    End Sub

    Public Function IsItLocked(ByVal rstAny As ADODB.Recordset) As Boolean
        On Error GoTo errorhandler
        ' The probe is a real Update, so any pending edit on the recordset is written if the
        ' record is free.
        rstAny.Update()
        Exit Function
errorhandler:
        ' Only this error code counts as locked. Any other error gives False, and a successful
        ' Update returns the default False.
        If Err.Number = -2147217887 Then
            'Object is currently in use by another user
            IsItLocked = True
        Else
            IsItLocked = False
        End If
    End Function

    '---------------------------------------------
    ' SUBPROGRAM//ERROR PROGRAM//EXAMPLE            
    Public Function GetErrData(ByRef ErrorNumber As Long)

        On Error GoTo ErrTrap

        ' Raising the given number jumps straight to ErrTrap, and the Resume Next there returns to
        ' Exit Function. The function's value is never assigned, so it returns Nothing.
        Err.Raise(ErrorNumber)
        Exit Function

ErrTrap:
        ' The message shows the number, description, help context and help file of the raised
        ' error.
        MsgBox("This is the error info..." & ControlChars.CrLf & "Number: " & Err.Number & ControlChars.CrLf & "Description " & Err.Description & ControlChars.CrLf & "Help Context ID" & Err.HelpContext & ControlChars.CrLf & "Help File" & Err.HelpFile, MsgBoxStyle.Critical, "ERROR MESSAGE")
        Err.Clear()
        Resume Next
    End Function

    '---------------------------------------------
    ' SUBPROGRAM//ERROR PROGRAM//EXAMPLE            
    Public Function GetAllErrors()


        Dim ErrNumber As Long
        Dim FileName As String
        Dim FileNum As Integer

        Err.Clear()

        On Error GoTo ErrTrap

        ' The output file path is fixed, and FileOpen in Output mode overwrites any earlier copy.
        FileName = "C:\dbs\ALLErrors.txt"

        FileNum = FreeFile()
        FileOpen(FileNum, FileName, OpenMode.Output)
        ' Each raise jumps to ErrTrap, and Resume Next returns to the Next, so the loop runs
        ' through every number from 1 to 65535.
        For ErrNumber = 1 To 65535
            Err.Raise(ErrNumber)
        Next ErrNumber
        FileClose(FileNum)

        Exit Function

ErrTrap:
        ' Each line has the form number|description|helpcontext|helpfile, with one line per raised
        ' number.
        GG1 = Err.Number & "|" & Err.Description & "|" & Err.HelpContext & "|" & Err.HelpFile
        PrintLine(FileNum, GG1)

        Err.Clear()
        Resume Next
    End Function

    ' end error
    ' SUBPROGRAM//ERROR PROGRAM                      
    '---------------------------------------------



End Module
