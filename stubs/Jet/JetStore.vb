' The storage behind the Jet replacement (ADODB, ADOX, JRO): each .MDB path is one SQLite file
' (Mono.Data.Sqlite), used under the name the program gives, backslashes included. An Excel
' workbook opened through the Jet/ACE Excel provider is read with NPOI into an in-memory SQLite
' database whose tables are its sheets ("Sheet1$"). None of these types is public.
'
' How the Jet schema lives in SQLite:
' - a column's DataTypeEnum and size are its declared type: VARWCHAR(n), WCHAR(n), DOUBLEFLOAT,
'   SINGLEFLOAT, LONGINTEGER, CURRENCYNUM, DATETIMEVAL; text columns are COLLATE NOCASE, as Jet
'   compares text without regard to case;
' - a Jet index "NAME" on table T is the SQLite index "T!NAME" (Jet index names are per table);
' - dates are stored as text yyyy-MM-dd HH:mm:ss, so they sort and compare in SQL.
Imports System.Globalization
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace ADODB

    Friend NotInheritable Class JetError
        Private Sub New()
        End Sub

        ''' <summary>A COM error as ADO raises it: small numbers are ADO's own (HRESULT 0x800A....),
        ''' negative numbers are provider HRESULTs. Err.Number gives the number back.</summary>
        Friend Shared Function Make(ByVal number As Integer, ByVal message As String) As COMException
            Dim hr As Integer = number
            If number > 0 AndAlso number < &H10000 Then hr = &H800A0000 Or number
            Return New COMException(message, hr)
        End Function
    End Class

    ''' <summary>One row held by a recordset.</summary>
    Friend Class JetRow
        Friend Values As Object()
        Friend RowId As Long
        Friend Bookmark As Double
        Friend Deleted As Boolean

        Friend Sub New(ByVal values As Object(), ByVal rowId As Long)
            Me.Values = values
            Me.RowId = rowId
            Me.Bookmark = rowId
        End Sub
    End Class

    ''' <summary>A column: its name, DataTypeEnum value and defined size.</summary>
    Friend Class JetColumn
        Friend Name As String
        Friend FieldType As Integer
        Friend FieldSize As Integer

        Friend Sub New(ByVal name As String, ByVal fieldType As Integer, ByVal size As Integer)
            Me.Name = name
            ' Jet keeps one text and one date type: adVarChar is stored as adVarWChar, adDBDate and
            ' adDBTimeStamp as adDate.
            Select Case fieldType
                Case DataTypeEnum.adVarChar : fieldType = DataTypeEnum.adVarWChar
                Case DataTypeEnum.adDBDate, DataTypeEnum.adDBTimeStamp : fieldType = DataTypeEnum.adDate
            End Select
            Me.FieldType = fieldType
            Select Case fieldType
                Case DataTypeEnum.adVarWChar, DataTypeEnum.adWChar
                    If size <= 0 OrElse size > 255 Then size = 255
                Case DataTypeEnum.adInteger, DataTypeEnum.adSingle : size = 4
                Case Else : size = 8
            End Select
            Me.FieldSize = size
        End Sub

        Friend ReadOnly Property IsText As Boolean
            Get
                Return FieldType = DataTypeEnum.adVarWChar OrElse FieldType = DataTypeEnum.adWChar
            End Get
        End Property

        Friend Function DeclType() As String
            Select Case FieldType
                Case DataTypeEnum.adWChar : Return "WCHAR(" & FieldSize & ")"
                Case DataTypeEnum.adInteger : Return "LONGINTEGER"
                Case DataTypeEnum.adSingle : Return "SINGLEFLOAT"
                Case DataTypeEnum.adDouble : Return "DOUBLEFLOAT"
                Case DataTypeEnum.adCurrency : Return "CURRENCYNUM"
                Case DataTypeEnum.adDate : Return "DATETIMEVAL"
                ' Every type not listed here, such as adBoolean, adSmallInt or adLongVarWChar, is
                ' declared as VARWCHAR(8), because the constructor's Case Else gives size 8.
                ' FromDecl then reads it back as an adVarWChar column. Jet keeps Yes/No, Integer
                ' and Memo columns as their own types and does not turn them into short text.
                Case Else : Return "VARWCHAR(" & FieldSize & ")"
            End Select
        End Function

        Friend Function SqlDef() As String
            Return JetText.Quote(Name) & " " & DeclType() & If(IsText, " COLLATE NOCASE", "")
        End Function

        ''' <summary>The column from SQLite's declared type (PRAGMA table_info).</summary>
        Friend Shared Function FromDecl(ByVal name As String, ByVal decl As String) As JetColumn
            Dim m = Regex.Match(If(decl, ""), "^\s*(\w+)\s*(?:\(\s*(\d+)\s*\))?", RegexOptions.IgnoreCase)
            Dim t = If(m.Success, m.Groups(1).Value.ToUpperInvariant(), "")
            Dim size = If(m.Success AndAlso m.Groups(2).Success, CInt(m.Groups(2).Value), 0)
            Select Case t
                Case "VARWCHAR" : Return New JetColumn(name, DataTypeEnum.adVarWChar, size)
                ' A text column reads back as adVarWChar however it was made (adWChar text is not padded here).
                Case "WCHAR" : Return New JetColumn(name, DataTypeEnum.adVarWChar, size)
                Case "LONGINTEGER" : Return New JetColumn(name, DataTypeEnum.adInteger, 0)
                Case "SINGLEFLOAT" : Return New JetColumn(name, DataTypeEnum.adSingle, 0)
                Case "DOUBLEFLOAT" : Return New JetColumn(name, DataTypeEnum.adDouble, 0)
                Case "CURRENCYNUM" : Return New JetColumn(name, DataTypeEnum.adCurrency, 0)
                Case "DATETIMEVAL" : Return New JetColumn(name, DataTypeEnum.adDate, 0)
            End Select
            Dim u = If(decl, "").ToUpperInvariant()
            If u.Contains("INT") Then Return New JetColumn(name, DataTypeEnum.adInteger, 0)
            If u.Contains("REAL") OrElse u.Contains("FLOA") OrElse u.Contains("DOUB") Then Return New JetColumn(name, DataTypeEnum.adDouble, 0)
            Return New JetColumn(name, DataTypeEnum.adVarWChar, size)
        End Function

        Private Shared Function Mismatch() As COMException
            Return JetError.Make(-2147217887, "Multiple-step operation generated errors. Check each status value.")
        End Function

        ''' <summary>The value as this column holds it, converted as Jet converts an assignment.</summary>
        Friend Function Coerce(ByVal v As Object, Optional ByVal checkSize As Boolean = True) As Object
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return DBNull.Value
            Try
                Select Case FieldType
                    Case DataTypeEnum.adVarWChar, DataTypeEnum.adWChar
                        Dim s As String = CStr(v)
                        If checkSize AndAlso s.Length > FieldSize Then Throw Mismatch()
                        Return s
                    Case DataTypeEnum.adInteger
                        Return CInt(ToNumber(v))
                    Case DataTypeEnum.adSingle
                        Return CSng(ToNumber(v))
                    Case DataTypeEnum.adDouble
                        Return ToNumber(v)
                    Case DataTypeEnum.adCurrency
                        Return Math.Round(CDec(ToNumber(v)), 4)
                    Case DataTypeEnum.adDate
                        If TypeOf v Is Date Then Return v
                        If TypeOf v Is String Then Return CDate(v)
                        Return Date.FromOADate(CDbl(v))
                    Case Else
                        Return v
                End Select
            Catch ex As COMException
                Throw
            Catch ex As Exception
                Throw Mismatch()
            End Try
        End Function

        Private Shared Function ToNumber(ByVal v As Object) As Double
            If TypeOf v Is Date Then Return CDate(v).ToOADate()
            Return CDbl(v)
        End Function

        ''' <summary>A stored SQLite value back as the .NET type Jet's provider gives.</summary>
        Friend Function FromStore(ByVal v As Object) As Object
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return DBNull.Value
            Try
                Select Case FieldType
                    Case DataTypeEnum.adVarWChar, DataTypeEnum.adWChar
                        If TypeOf v Is Double Then Return CDbl(v).ToString(CultureInfo.InvariantCulture)
                        Return Convert.ToString(v, CultureInfo.InvariantCulture)
                    Case DataTypeEnum.adInteger : Return Convert.ToInt32(v, CultureInfo.InvariantCulture)
                    Case DataTypeEnum.adSingle : Return Convert.ToSingle(v, CultureInfo.InvariantCulture)
                    Case DataTypeEnum.adDouble : Return Convert.ToDouble(v, CultureInfo.InvariantCulture)
                    Case DataTypeEnum.adCurrency : Return Convert.ToDecimal(v, CultureInfo.InvariantCulture)
                    Case DataTypeEnum.adDate
                        If TypeOf v Is Date Then Return v
                        If TypeOf v Is String Then Return Date.ParseExact(CStr(v), {"yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd", "yyyy-MM-dd HH:mm:ss.FFFFFFF"}, CultureInfo.InvariantCulture, DateTimeStyles.None)
                        Return Date.FromOADate(Convert.ToDouble(v, CultureInfo.InvariantCulture))
                End Select
            Catch ex As Exception
                Return v
            End Try
            Return v
        End Function

        ''' <summary>A .NET value as it is stored in SQLite.</summary>
        Friend Shared Function ToStore(ByVal v As Object) As Object
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return DBNull.Value
            ' Dates are kept to whole seconds only, so any fraction of a second is lost on write.
            ' A Jet Date field is stored as a double and keeps fractions of a second.
            If TypeOf v Is Date Then Return CDate(v).ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
            ' Currency is stored as a SQLite double. Jet's Currency is a fixed-point 64-bit value
            ' scaled by 10,000, so very large amounts here can lose their last decimal places,
            ' which Jet would keep exactly.
            If TypeOf v Is Decimal OrElse TypeOf v Is Single Then Return Convert.ToDouble(v)
            Return v
        End Function
    End Class

    ''' <summary>A Jet index: its name, key columns (by column number) and sort directions.</summary>
    Friend Class JetIndex
        Friend Name As String
        Friend Cols As New List(Of Integer)
        Friend Desc As New List(Of Boolean)

        Friend Function CompareRows(ByVal a As JetRow, ByVal b As JetRow) As Integer
            For i = 0 To Cols.Count - 1
                Dim c = JetText.CompareValues(a.Values(Cols(i)), b.Values(Cols(i)))
                If c <> 0 Then Return If(Desc(i), -c, c)
            Next
            Return 0
        End Function

        ''' <summary>Compares a row with the first key.Length key values, in index order.</summary>
        Friend Function CompareKey(ByVal a As JetRow, ByVal key As Object()) As Integer
            For i = 0 To key.Length - 1
                Dim c = JetText.CompareValues(a.Values(Cols(i)), key(i))
                If c <> 0 Then Return If(Desc(i), -c, c)
            Next
            Return 0
        End Function
    End Class

    ''' <summary>Text rules Jet follows: comparisons ignore case, Null sorts first, LIKE uses * and ?.</summary>
    Friend NotInheritable Class JetText
        Private Sub New()
        End Sub

        Friend Shared Function Quote(ByVal name As String) As String
            Return """" & name.Replace("""", """""") & """"
        End Function

        Friend Shared Function CompareValues(ByVal a As Object, ByVal b As Object) As Integer
            Dim an = a Is Nothing OrElse TypeOf a Is DBNull
            Dim bn = b Is Nothing OrElse TypeOf b Is DBNull
            If an OrElse bn Then Return If(an, 0, 1) - If(bn, 0, 1)
            If TypeOf a Is String OrElse TypeOf b Is String Then
                Return String.Compare(CStr(a), CStr(b), StringComparison.OrdinalIgnoreCase)
            End If
            If TypeOf a Is Date AndAlso TypeOf b Is Date Then Return CDate(a).CompareTo(CDate(b))
            Return Convert.ToDouble(a).CompareTo(Convert.ToDouble(b))
        End Function

        ''' <summary>Jet LIKE: * any run, ? one character, # one digit; case ignored.</summary>
        Friend Shared Function [Like](ByVal s As String, ByVal pattern As String) As Boolean
            Dim sb As New StringBuilder("^")
            For Each ch In pattern
                Select Case ch
                    Case "*"c : sb.Append(".*")
                    Case "?"c : sb.Append(".")
                    Case "#"c : sb.Append("[0-9]")
                    ' Any other character, '[' and ']' included, is matched literally. Jet's LIKE
                    ' also treats [charlist], [a-z] ranges and [!charlist] as character classes,
                    ' so such patterns give different results here.
                    Case Else : sb.Append(Regex.Escape(ch))
                End Select
            Next
            sb.Append("$")
            Return Regex.IsMatch(s, sb.ToString(), RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        End Function
    End Class

    Friend Class QueryResult
        Friend Columns As New List(Of JetColumn)
        Friend Rows As New List(Of JetRow)
        Friend Table As String
    End Class

    ''' <summary>One open .MDB (SQLite file) or Excel workbook.</summary>
    Friend Class JetDatabase
        Friend Path As String
        Friend IsExcel As Boolean
        Private m_Cn As SqliteConnection

        Private Sub New()
        End Sub

        ''' <summary>The parts of a provider connection string (keys in upper case).</summary>
        Friend Shared Function ParseConnectionString(ByVal s As String) As Dictionary(Of String, String)
            Dim d As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            Dim i As Integer = 0
            s = If(s, "")
            Do While i < s.Length
                Dim eq = s.IndexOf("="c, i)
                If eq < 0 Then Exit Do
                Dim key = s.Substring(i, eq - i)
                key = key.Substring(key.LastIndexOf(";"c) + 1).Trim() ' a part without "=" (Excel 8.0) is no key
                Dim j = eq + 1
                Do While j < s.Length AndAlso s(j) = " "c
                    j += 1
                Loop
                Dim value As String
                If j < s.Length AndAlso (s(j) = """"c OrElse s(j) = "'"c) Then
                    Dim q = s(j)
                    Dim e = s.IndexOf(q, j + 1)
                    If e < 0 Then e = s.Length
                    value = s.Substring(j + 1, e - j - 1)
                    i = s.IndexOf(";"c, Math.Min(e + 1, s.Length))
                    If i < 0 Then i = s.Length Else i += 1
                Else
                    Dim e = s.IndexOf(";"c, j)
                    If e < 0 Then e = s.Length
                    value = s.Substring(j, e - j).Trim()
                    i = e + 1
                End If
                If key <> "" Then d(key) = value
            Loop
            Return d
        End Function

        Friend Shared Function DataSourceOf(ByVal connectionString As String) As String
            Dim d = ParseConnectionString(connectionString)
            Dim ds As String = Nothing
            If Not d.TryGetValue("Data Source", ds) OrElse Trim(ds) = "" Then
                Throw JetError.Make(-2147467259, "Could not find installable ISAM.")
            End If
            Return Trim(ds)
        End Function

        ''' <summary>Opens (or, for Catalog.Create, makes) the database a connection string names.</summary>
        Friend Shared Function OpenFor(ByVal connectionString As String, ByVal create As Boolean) As JetDatabase
            Dim d = ParseConnectionString(connectionString)
            Dim provider As String = ""
            d.TryGetValue("Provider", provider)
            provider = If(provider, "").ToLowerInvariant()
            If Not provider.Contains("jet.oledb") AndAlso Not provider.Contains("ace.oledb") Then
                Throw JetError.Make(3706, "Provider cannot be found. It may not be properly installed.")
            End If
            Dim path = DataSourceOf(connectionString)
            Dim ext As String = ""
            d.TryGetValue("Extended Properties", ext)
            If Not create AndAlso If(ext, "").ToUpperInvariant().Contains("EXCEL") Then
                Return OpenExcel(path, If(ext, ""))
            End If
            If create Then
                If File.Exists(path) Then Throw JetError.Make(-2147217897, "Database already exists.")
            ElseIf Not File.Exists(path) Then
                Throw JetError.Make(-2147467259, "Could not find file '" & path & "'.")
            End If
            Dim db As New JetDatabase With {.Path = path, .ChangeKey = System.IO.Path.GetFullPath(path)}
            db.m_Cn = New SqliteConnection("Data Source=" & path & ";Version=3;")
            Try
                db.m_Cn.Open()
                db.Exec("PRAGMA synchronous=OFF")
                If create Then
                    db.Exec("PRAGMA user_version=4")
                Else
                    db.Exec("SELECT count(*) FROM sqlite_master")
                End If
            Catch ex As SqliteException
                db.m_Cn.Dispose()
                Throw JetError.Make(-2147467259, "Unrecognized database format '" & path & "'.")
            End Try
            Return db
        End Function

        Friend Sub Release()
            If m_Cn IsNot Nothing Then m_Cn.Dispose()
            m_Cn = Nothing
        End Sub

#Region "SQLite access"
        Private Function Cmd(ByVal sql As String, ByVal ParamArray args As Object()) As SqliteCommand
            Dim c = m_Cn.CreateCommand()
            c.CommandText = sql
            For i = 0 To args.Length - 1
                c.Parameters.Add(New SqliteParameter("@p" & i, JetColumn.ToStore(args(i))))
            Next
            Return c
        End Function

        Friend Sub Exec(ByVal sql As String, ByVal ParamArray args As Object())
            Using c = Cmd(sql, args)
                c.ExecuteNonQuery()
            End Using
            If Not sql.StartsWith("PRAGMA") AndAlso Not sql.StartsWith("SELECT") Then
                SyncLock Changes
                    Dim n As Long
                    Changes.TryGetValue(ChangeKey, n)
                    Changes(ChangeKey) = n + 1
                    If sql.StartsWith("CREATE") OrElse sql.StartsWith("DROP") OrElse sql.StartsWith("ALTER") Then
                        SchemaChanges.TryGetValue(ChangeKey, n)
                        SchemaChanges(ChangeKey) = n + 1
                    End If
                End SyncLock
            End If
        End Sub

        ' Writes made in this process, per database file: with the file's time and length they tell
        ' a recordset whether Requery must read the table again.
        Private Shared ReadOnly Changes As New Dictionary(Of String, Long)
        Private ChangeKey As String

        ' The schema as read from the file (table list, each table's columns and indexes), kept
        ' until a CREATE, DROP or ALTER is run on the same file in this process: the program reads
        ' Catalog.Tables(..).Columns(i) in loops, and every Index it sets looks the index up.
        Private Shared ReadOnly SchemaChanges As New Dictionary(Of String, Long)
        Private m_SchemaSeen As Long = -1
        Private m_TableList As List(Of String)
        Private ReadOnly m_Cols As New Dictionary(Of String, List(Of JetColumn))(StringComparer.OrdinalIgnoreCase)
        Private ReadOnly m_Ixs As New Dictionary(Of String, List(Of IndexInfo))(StringComparer.OrdinalIgnoreCase)

        Private Sub CheckSchema()
            Dim n As Long
            SyncLock Changes
                SchemaChanges.TryGetValue(ChangeKey, n)
            End SyncLock
            If n <> m_SchemaSeen Then
                m_TableList = Nothing
                m_Cols.Clear()
                m_Ixs.Clear()
                m_SchemaSeen = n
            End If
        End Sub

        Friend Function Version() As String
            Dim n As Long
            SyncLock Changes
                Changes.TryGetValue(ChangeKey, n)
            End SyncLock
            If IsExcel Then Return n.ToString()
            Dim fi As New FileInfo(Path)
            If Not fi.Exists Then Return n.ToString()
            Return n & "|" & fi.LastWriteTimeUtc.Ticks & "|" & fi.Length
        End Function

        Private Function Scalar(ByVal sql As String, ByVal ParamArray args As Object()) As Object
            Using c = Cmd(sql, args)
                Return c.ExecuteScalar()
            End Using
        End Function

        Private Function Rows(ByVal sql As String, ByVal ParamArray args As Object()) As List(Of Object())
            Dim l As New List(Of Object())
            Using c = Cmd(sql, args)
                Using r = c.ExecuteReader()
                    Do While r.Read()
                        Dim v(r.FieldCount - 1) As Object
                        r.GetValues(v)
                        l.Add(v)
                    Loop
                End Using
            End Using
            Return l
        End Function
#End Region

#Region "Schema"
        Friend Function TableNames() As List(Of String)
            CheckSchema()
            If m_TableList Is Nothing Then
                Dim l As New List(Of String)
                For Each r In Rows("SELECT name FROM sqlite_master WHERE type='table' AND name NOT LIKE 'sqlite\_%' ESCAPE '\' ORDER BY name COLLATE NOCASE")
                    l.Add(CStr(r(0)))
                Next
                m_TableList = l
            End If
            Return New List(Of String)(m_TableList)
        End Function

        ''' <summary>The table's name as stored, or Nothing.</summary>
        Friend Function FindTable(ByVal name As String) As String
            ' as SQLite's NOCASE compares names: only A-Z and a-z are taken as one
            Dim key = AsciiUpper(name)
            Return TableNames().Find(Function(t) String.Equals(AsciiUpper(t), key, StringComparison.Ordinal))
        End Function

        Private Shared Function AsciiUpper(ByVal s As String) As String
            Dim c = If(s, "").ToCharArray()
            For i = 0 To c.Length - 1
                If c(i) >= "a"c AndAlso c(i) <= "z"c Then c(i) = ChrW(AscW(c(i)) - 32)
            Next
            Return New String(c)
        End Function

        Friend Function ResolveTable(ByVal name As String) As String
            Dim n = Trim(name)
            If n.StartsWith("[") AndAlso n.EndsWith("]") Then n = n.Substring(1, n.Length - 2)
            Dim t = FindTable(n)
            If t Is Nothing AndAlso IsExcel AndAlso Not n.EndsWith("$") Then t = FindTable(n & "$")
            If t Is Nothing Then
                Throw JetError.Make(-2147217865, "The Microsoft Jet database engine cannot find the input table or query '" & n & "'.  Make sure it exists and that its name is spelled correctly.")
            End If
            Return t
        End Function

        Friend Function GetColumns(ByVal table As String) As List(Of JetColumn)
            CheckSchema()
            Dim l As List(Of JetColumn) = Nothing
            If Not m_Cols.TryGetValue(table, l) Then
                l = New List(Of JetColumn)
                For Each r In Rows("PRAGMA table_info(" & JetText.Quote(table) & ")")
                    l.Add(JetColumn.FromDecl(CStr(r(1)), Convert.ToString(r(2))))
                Next
                m_Cols(table) = l
            End If
            Return New List(Of JetColumn)(l)
        End Function

        Friend Class IndexInfo
            Friend Name As String
            Friend SqlName As String
            Friend Cols As New List(Of String)
            Friend Desc As New List(Of Boolean)
            Friend Unique As Boolean
        End Class

        Friend Function GetIndexes(ByVal table As String) As List(Of IndexInfo)
            CheckSchema()
            Dim l As List(Of IndexInfo) = Nothing
            If Not m_Ixs.TryGetValue(table, l) Then
                l = ReadIndexes(table)
                m_Ixs(table) = l
            End If
            Return New List(Of IndexInfo)(l)
        End Function

        Private Function ReadIndexes(ByVal table As String) As List(Of IndexInfo)
            Dim l As New List(Of IndexInfo)
            For Each r In Rows("SELECT name FROM sqlite_master WHERE type='index' AND tbl_name=@p0 COLLATE NOCASE AND name NOT LIKE 'sqlite\_%' ESCAPE '\' ORDER BY rowid", table)
                Dim sqlName = CStr(r(0))
                Dim ix As New IndexInfo With {.SqlName = sqlName}
                Dim bang = sqlName.IndexOf("!"c)
                ix.Name = If(bang >= 0, sqlName.Substring(bang + 1), sqlName)
                For Each c In Rows("PRAGMA index_xinfo(" & JetText.Quote(sqlName) & ")")
                    If Convert.ToInt32(c(5)) = 0 Then Continue For ' not a key column
                    ix.Cols.Add(Convert.ToString(c(2)))
                    ix.Desc.Add(Convert.ToInt32(c(3)) <> 0)
                Next
                For Each u In Rows("PRAGMA index_list(" & JetText.Quote(table) & ")")
                    If CStr(u(1)) = sqlName Then ix.Unique = Convert.ToInt32(u(2)) <> 0
                Next
                l.Add(ix)
            Next
            Return l
        End Function

        Friend Function FindIndex(ByVal table As String, ByVal name As String, ByVal cols As List(Of JetColumn)) As JetIndex
            For Each ix In GetIndexes(table)
                If Not String.Equals(ix.Name, Trim(name), StringComparison.OrdinalIgnoreCase) Then Continue For
                Dim k As New JetIndex With {.Name = ix.Name}
                For i = 0 To ix.Cols.Count - 1
                    Dim n = cols.FindIndex(Function(c) String.Equals(c.Name, ix.Cols(i), StringComparison.OrdinalIgnoreCase))
                    If n < 0 Then Return Nothing
                    k.Cols.Add(n)
                    k.Desc.Add(ix.Desc(i))
                Next
                Return k
            Next
            Return Nothing
        End Function

        Private Shared Function Exists() As COMException
            Return JetError.Make(-2147217857, "Object already exists.")
        End Function

        Friend Sub CreateTable(ByVal name As String, ByVal cols As List(Of JetColumn), ByVal indexes As List(Of IndexInfo))
            If FindTable(name) IsNot Nothing Then Throw JetError.Make(-2147217857, "Table '" & name & "' already exists.")
            If cols.Count = 0 Then Throw JetError.Make(-2147217900, "Table '" & name & "' has no columns.")
            Dim seen As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
            Dim parts As New List(Of String)
            For Each c In cols
                If Not seen.Add(c.Name) Then Throw JetError.Make(-2147217858, "Field '" & c.Name & "' already exists in table '" & name & "'.")
                parts.Add(c.SqlDef())
            Next
            For Each ix In indexes
                For Each c In ix.Cols
                    If Not seen.Contains(c) Then Throw JetError.Make(-2147217900, "Column '" & c & "' of index '" & ix.Name & "' is not in table '" & name & "'.")
                Next
            Next
            Using t = m_Cn.BeginTransaction()
                Exec("CREATE TABLE " & JetText.Quote(name) & " (" & String.Join(", ", parts) & ")")
                For Each ix In indexes
                    CreateIndex(name, ix)
                Next
                t.Commit()
            End Using
        End Sub

        Friend Sub CreateIndex(ByVal table As String, ByVal ix As IndexInfo)
            For Each other In GetIndexes(table)
                If String.Equals(other.Name, ix.Name, StringComparison.OrdinalIgnoreCase) Then Throw Exists()
            Next
            Dim cols = GetColumns(table)
            Dim parts As New List(Of String)
            For i = 0 To ix.Cols.Count - 1
                Dim cn = ix.Cols(i)
                Dim c = cols.Find(Function(x) String.Equals(x.Name, cn, StringComparison.OrdinalIgnoreCase))
                If c Is Nothing Then Throw JetError.Make(-2147217900, "Column '" & cn & "' is not in table '" & table & "'.")
                parts.Add(JetText.Quote(c.Name) & If(ix.Desc(i), " DESC", ""))
            Next
            Exec("CREATE " & If(ix.Unique, "UNIQUE ", "") & "INDEX " & JetText.Quote(table & "!" & ix.Name) & " ON " & JetText.Quote(table) & " (" & String.Join(", ", parts) & ")")
        End Sub

        Friend Sub DropIndex(ByVal table As String, ByVal name As String)
            For Each ix In GetIndexes(table)
                If String.Equals(ix.Name, name, StringComparison.OrdinalIgnoreCase) Then
                    Exec("DROP INDEX " & JetText.Quote(ix.SqlName))
                    Return
                End If
            Next
            Throw JetError.Make(3265, "Item cannot be found in the collection corresponding to the requested name or ordinal.")
        End Sub

        Friend Sub DropTable(ByVal name As String)
            Exec("DROP TABLE " & JetText.Quote(ResolveTable(name)))
        End Sub

        Friend Sub RenameTable(ByVal oldName As String, ByVal newName As String)
            Dim t = ResolveTable(oldName)
            If String.Equals(t, newName, StringComparison.Ordinal) Then Return
            If Not String.Equals(t, newName, StringComparison.OrdinalIgnoreCase) AndAlso FindTable(newName) IsNot Nothing Then Throw Exists()
            Dim ixs = GetIndexes(t)
            Using tr = m_Cn.BeginTransaction()
                For Each ix In ixs
                    Exec("DROP INDEX " & JetText.Quote(ix.SqlName))
                Next
                Exec("ALTER TABLE " & JetText.Quote(t) & " RENAME TO " & JetText.Quote(newName))
                For Each ix In ixs
                    CreateIndex(newName, ix)
                Next
                tr.Commit()
            End Using
        End Sub

        Friend Sub AddColumn(ByVal table As String, ByVal col As JetColumn)
            For Each c In GetColumns(table)
                If String.Equals(c.Name, col.Name, StringComparison.OrdinalIgnoreCase) Then
                    Throw JetError.Make(-2147217858, "Field '" & col.Name & "' already exists in table '" & table & "'.")
                End If
            Next
            Exec("ALTER TABLE " & JetText.Quote(table) & " ADD COLUMN " & col.SqlDef())
        End Sub

        Friend Sub DropColumn(ByVal table As String, ByVal name As String)
            Dim c = GetColumns(table).Find(Function(x) String.Equals(x.Name, name, StringComparison.OrdinalIgnoreCase))
            If c Is Nothing Then Throw JetError.Make(3265, "Item cannot be found in the collection corresponding to the requested name or ordinal.")
            For Each ix In GetIndexes(table)
                For Each ic In ix.Cols
                    If String.Equals(ic, name, StringComparison.OrdinalIgnoreCase) Then
                        Throw JetError.Make(-2147467259, "Cannot delete a field that is part of an index or is needed by the system.")
                    End If
                Next
            Next
            Exec("ALTER TABLE " & JetText.Quote(table) & " DROP COLUMN " & JetText.Quote(c.Name))
        End Sub
#End Region

#Region "Rows"
        Friend Function ReadTable(ByVal table As String, ByVal cols As List(Of JetColumn)) As List(Of JetRow)
            Dim l As New List(Of JetRow)
            For Each r In Rows("SELECT _ROWID_, * FROM " & JetText.Quote(table) & " ORDER BY _ROWID_")
                Dim v(cols.Count - 1) As Object
                For i = 0 To cols.Count - 1
                    v(i) = cols(i).FromStore(r(i + 1))
                Next
                l.Add(New JetRow(v, Convert.ToInt64(r(0))))
            Next
            Return l
        End Function

        Friend Function InsertRow(ByVal table As String, ByVal cols As List(Of JetColumn), ByVal values As Object()) As Long
            Dim names As New List(Of String)
            Dim ps As New List(Of String)
            Dim args As New List(Of Object)
            For i = 0 To cols.Count - 1
                names.Add(JetText.Quote(cols(i).Name))
                ps.Add("@p" & i)
                args.Add(values(i))
            Next
            Exec("INSERT INTO " & JetText.Quote(table) & " (" & String.Join(", ", names) & ") VALUES (" & String.Join(", ", ps) & ")", args.ToArray())
            Return Convert.ToInt64(Scalar("SELECT last_insert_rowid()"))
        End Function

        Friend Sub UpdateRow(ByVal table As String, ByVal cols As List(Of JetColumn), ByVal values As Object(), ByVal rowId As Long, ByVal changed As List(Of Integer))
            If changed.Count = 0 Then Return
            Dim sets As New List(Of String)
            Dim args As New List(Of Object)
            For Each i In changed
                sets.Add(JetText.Quote(cols(i).Name) & " = @p" & args.Count)
                args.Add(values(i))
            Next
            args.Add(rowId)
            Exec("UPDATE " & JetText.Quote(table) & " SET " & String.Join(", ", sets) & " WHERE _ROWID_ = @p" & (args.Count - 1), args.ToArray())
        End Sub

        Friend Sub DeleteRow(ByVal table As String, ByVal rowId As Long)
            Exec("DELETE FROM " & JetText.Quote(table) & " WHERE _ROWID_ = @p0", rowId)
        End Sub

        ''' <summary>Runs the program's SELECT. The rows of a single-table SELECT carry their rowid, so
        ''' the recordset can write changes back as Jet allows.</summary>
        Friend Function Query(ByVal text As String) As QueryResult
            Dim res As New QueryResult
            Dim sql = JetSql.Translate(text)
            Dim table As String = Nothing
            Dim tcols As List(Of JetColumn) = Nothing
            Dim m = Regex.Match(sql, "^\s*SELECT\s+(?!DISTINCT\b|TOP\b)(.+?)\s+FROM\s+(\[[^\]]+\]|""[^""]+""|[^\s,;()]+)\s*(?:WHERE\b.*|ORDER\s+BY\b.*)?;?\s*$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            ' A SELECT with a JOIN, GROUP BY, UNION, DISTINCT or TOP gets no rowid column and so
            ' gives a read-only result. Jet can also update rows through many one-to-many JOIN
            ' queries.
            If m.Success AndAlso Not Regex.IsMatch(sql, "\b(GROUP\s+BY|UNION|JOIN)\b", RegexOptions.IgnoreCase) Then
                Dim tn = m.Groups(2).Value.Trim("["c, "]"c, """"c)
                table = FindTable(tn)
                If table IsNot Nothing Then
                    tcols = GetColumns(table)
                    sql = sql.Substring(0, m.Groups(1).Index) & "_ROWID_ AS ""__JETROWID__"", " & sql.Substring(m.Groups(1).Index)
                End If
            End If
            Dim raw As New List(Of Object())
            Dim names As New List(Of String)
            Try
                Using c = Cmd(sql)
                    Using r = c.ExecuteReader()
                        For i = 0 To r.FieldCount - 1
                            names.Add(r.GetName(i))
                        Next
                        Do While r.Read()
                            Dim v(r.FieldCount - 1) As Object
                            r.GetValues(v)
                            raw.Add(v)
                        Loop
                    End Using
                End Using
            Catch ex As SqliteException
                Dim msg = ex.Message
                If msg.Contains("no such table") Then
                    Throw JetError.Make(-2147217865, "The Microsoft Jet database engine cannot find the input table or query. " & msg)
                End If
                Throw JetError.Make(-2147217900, "Syntax error in query. " & msg)
            End Try
            Dim first As Integer = If(table IsNot Nothing, 1, 0)
            Dim writable As Boolean = table IsNot Nothing
            For i = first To names.Count - 1
                Dim n = names(i)
                Dim tc As JetColumn = Nothing
                If tcols IsNot Nothing Then tc = tcols.Find(Function(x) String.Equals(x.Name, n, StringComparison.OrdinalIgnoreCase))
                If tc Is Nothing Then
                    writable = False
                    tc = InferColumn(n, raw, i)
                End If
                res.Columns.Add(New JetColumn(tc.Name, tc.FieldType, tc.FieldSize))
            Next
            Dim seq As Long = 0
            For Each r In raw
                seq += 1
                Dim v(res.Columns.Count - 1) As Object
                For i = 0 To v.Length - 1
                    v(i) = res.Columns(i).FromStore(r(i + first))
                Next
                Dim row As New JetRow(v, If(first = 1, Convert.ToInt64(r(0)), seq))
                row.Bookmark = seq
                res.Rows.Add(row)
            Next
            If writable Then res.Table = table
            Return res
        End Function

        Private Shared Function InferColumn(ByVal name As String, ByVal raw As List(Of Object()), ByVal i As Integer) As JetColumn
            For Each r In raw
                Dim v = r(i)
                If v Is Nothing OrElse TypeOf v Is DBNull Then Continue For
                If TypeOf v Is Long OrElse TypeOf v Is Integer Then Return New JetColumn(name, DataTypeEnum.adInteger, 0)
                If TypeOf v Is Double OrElse TypeOf v Is Single OrElse TypeOf v Is Decimal Then Return New JetColumn(name, DataTypeEnum.adDouble, 0)
                If TypeOf v Is Date Then Return New JetColumn(name, DataTypeEnum.adDate, 0)
                Exit For
            Next
            Return New JetColumn(name, DataTypeEnum.adVarWChar, 255)
        End Function
#End Region

#Region "Excel workbooks"
        ''' <summary>Reads every sheet of the workbook into an in-memory database, one table
        ''' "&lt;sheet&gt;$" each, typed and filled as Jet's Excel driver does (HDR, IMEX).</summary>
        Private Shared Function OpenExcel(ByVal path As String, ByVal ext As String) As JetDatabase
            If Not File.Exists(path) Then Throw JetError.Make(-2147467259, "Could not find file '" & path & "'.")
            Dim props = ParseConnectionString(ext)
            Dim hdr As String = "YES"
            If props.ContainsKey("HDR") Then hdr = props("HDR").Trim().ToUpperInvariant()
            Dim imex As String = ""
            If props.ContainsKey("IMEX") Then imex = props("IMEX").Trim()
            Dim db As New JetDatabase With {.Path = path, .IsExcel = True, .ChangeKey = "excel:" & Guid.NewGuid().ToString()}
            db.m_Cn = New SqliteConnection("Data Source=:memory:;Version=3;")
            db.m_Cn.Open()
            Dim wb As NPOI.SS.UserModel.IWorkbook
            Try
                Using fs As New FileStream(path, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                    wb = NPOI.SS.UserModel.WorkbookFactory.Create(fs)
                End Using
            Catch ex As Exception
                db.Release()
                Throw JetError.Make(-2147467259, "External table is not in the expected format.")
            End Try
            ' Only the worksheets become tables. Jet's Excel driver also lists the workbook's
            ' named ranges as tables and can open them by name.
            For s = 0 To wb.NumberOfSheets - 1
                db.LoadSheet(wb.GetSheetAt(s), hdr <> "NO", imex = "1")
            Next
            Return db
        End Function

        Private Sub LoadSheet(ByVal sh As NPOI.SS.UserModel.ISheet, ByVal header As Boolean, ByVal mixedAsText As Boolean)
            ' the used range: from the first to the last row and column holding a cell
            Dim firstRow = -1, lastRow = -1, firstCol = Integer.MaxValue, lastCol = -1
            For r = sh.FirstRowNum To sh.LastRowNum
                Dim row = sh.GetRow(r)
                If row Is Nothing OrElse row.LastCellNum <= 0 Then Continue For
                Dim any = False
                For c = Math.Max(0, CInt(row.FirstCellNum)) To row.LastCellNum - 1
                    If CellValue(row.GetCell(c)) IsNot Nothing Then
                        any = True
                        firstCol = Math.Min(firstCol, c)
                        lastCol = Math.Max(lastCol, c)
                    End If
                Next
                If any Then
                    If firstRow < 0 Then firstRow = r
                    lastRow = r
                End If
            Next
            Dim cells As New List(Of Object())
            If firstRow >= 0 Then
                For r = firstRow To lastRow
                    Dim row = sh.GetRow(r)
                    Dim v(lastCol - firstCol) As Object
                    For c = firstCol To lastCol
                        v(c - firstCol) = If(row Is Nothing, Nothing, CellValue(row.GetCell(c)))
                    Next
                    cells.Add(v)
                Next
            End If
            Dim ncol = If(firstRow >= 0, lastCol - firstCol + 1, 1)
            Dim names As New List(Of String)
            For c = 0 To ncol - 1
                Dim n = "F" & (c + 1)
                If header AndAlso cells.Count > 0 AndAlso cells(0)(c) IsNot Nothing Then
                    n = Convert.ToString(cells(0)(c), CultureInfo.InvariantCulture).Trim()
                    If n = "" Then n = "F" & (c + 1)
                End If
                Do While names.Contains(n)
                    n &= "_"
                Loop
                names.Add(n)
            Next
            If header AndAlso cells.Count > 0 Then cells.RemoveAt(0)
            ' each column's type is the one most of its first 8 values have
            Dim cols As New List(Of JetColumn)
            For c = 0 To ncol - 1
                Dim nNum = 0, nText = 0, nDate = 0, seen = 0
                For Each r In cells
                    Dim v = r(c)
                    If v Is Nothing Then Continue For
                    If TypeOf v Is Double Then
                        nNum += 1
                    ElseIf TypeOf v Is Date Then
                        nDate += 1
                    Else
                        nText += 1
                    End If
                    seen += 1
                    If seen >= 8 Then Exit For
                Next
                Dim t As Integer
                Dim kinds = If(nNum > 0, 1, 0) + If(nText > 0, 1, 0) + If(nDate > 0, 1, 0)
                If nNum + nText + nDate = 0 OrElse (mixedAsText AndAlso kinds > 1) Then
                    t = DataTypeEnum.adVarWChar
                ElseIf nText > nNum AndAlso nText > nDate Then
                    t = DataTypeEnum.adVarWChar
                ElseIf nDate > nNum Then
                    t = DataTypeEnum.adDate
                Else
                    t = DataTypeEnum.adDouble
                End If
                cols.Add(New JetColumn(names(c), t, 255))
            Next
            Dim table = sh.SheetName & "$"
            CreateTable(table, cols, New List(Of IndexInfo))
            Using tr = m_Cn.BeginTransaction()
                For Each r In cells
                    Dim v(ncol - 1) As Object
                    For c = 0 To ncol - 1
                        v(c) = ExcelValue(r(c), cols(c), mixedAsText)
                    Next
                    InsertRow(table, cols, v)
                Next
                tr.Commit()
            End Using
        End Sub

        ''' <summary>A cell's value as the driver sees it in a column of the given type: a value of
        ''' another kind reads as Null, except that in import mode (IMEX=1) a text column takes
        ''' numbers and dates as text.</summary>
        Private Shared Function ExcelValue(ByVal v As Object, ByVal col As JetColumn, ByVal mixedAsText As Boolean) As Object
            If v Is Nothing Then Return DBNull.Value
            Select Case col.FieldType
                Case DataTypeEnum.adDouble
                    If TypeOf v Is Double Then Return v
                    If TypeOf v Is Date Then Return CDate(v).ToOADate()
                    Return DBNull.Value
                Case DataTypeEnum.adDate
                    If TypeOf v Is Date Then Return v
                    If TypeOf v Is Double Then Return Date.FromOADate(CDbl(v))
                    Return DBNull.Value
                Case Else
                    If TypeOf v Is String Then Return v
                    If Not mixedAsText Then Return DBNull.Value
                    Return CStr(v)
            End Select
        End Function

        Private Shared Function CellValue(ByVal cell As NPOI.SS.UserModel.ICell) As Object
            If cell Is Nothing Then Return Nothing
            Dim t = cell.CellType
            If t = NPOI.SS.UserModel.CellType.Formula Then t = cell.CachedFormulaResultType
            Select Case t
                Case NPOI.SS.UserModel.CellType.Numeric
                    If NPOI.SS.UserModel.DateUtil.IsCellDateFormatted(cell) Then Return Date.FromOADate(cell.NumericCellValue)
                    Return cell.NumericCellValue
                Case NPOI.SS.UserModel.CellType.String
                    Dim s = cell.StringCellValue
                    If s Is Nothing OrElse s = "" Then Return Nothing
                    Return s
                Case NPOI.SS.UserModel.CellType.Boolean
                    ' Boolean cells are read as the text TRUE or FALSE, so they count as text when
                    ' the column type is guessed. Jet's Excel driver reads them as Boolean values.
                    Return If(cell.BooleanCellValue, "TRUE", "FALSE")
                Case Else
                    Return Nothing
            End Select
        End Function
#End Region
    End Class

End Namespace
