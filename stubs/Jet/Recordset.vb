' Stands in for ADODB.Recordset over SQLite (part of the Jet replacement, see ADODB.vb).
' A recordset holds the rows of its table (table-direct open) or of its SELECT in memory, in the
' order of the current Index, and writes AddNew/edit/Delete through to the SQLite file at once,
' keyed by SQLite's rowid.
Imports System.Text.RegularExpressions

Namespace ADODB

    Public Class Recordset
        Private Enum EditModes
            None
            Edit
            Add
        End Enum

        Private m_Conn As Connection
        Private m_ActiveConnection As Object
        Private m_Source As Object
        Private m_Db As JetDatabase
        Private m_Table As String              ' table the rows are written back to (Nothing: read-only)
        Private m_Sql As String                ' SELECT text (Nothing: table-direct)
        Friend Columns As New List(Of JetColumn)
        Private m_Names As Dictionary(Of String, Integer)
        Private m_Rows As New List(Of JetRow)
        Private m_Pos As Integer
        Private m_Open As Boolean
        Private m_Index As String = ""
        ''' <summary>An Index name set while the recordset is closed: applied when Open loads a table.</summary>
        Private m_PendingIndex As String = ""
        Private m_Key As JetIndex
        Private m_Mode As EditModes = EditModes.None
        Private m_EditRow As JetRow
        Private m_Saved As Object()
        Private m_Dirty As New List(Of Integer)
        Private m_DeletedCount As Integer
        Private m_Version As String
        Private m_Fields As Fields

        Public Property CursorLocation As CursorLocationEnum = CursorLocationEnum.adUseServer
        Public Property CursorType As CursorTypeEnum = CursorTypeEnum.adOpenKeyset
        Public Property LockType As LockTypeEnum = LockTypeEnum.adLockOptimistic

        Public Sub New()
            m_Fields = New Fields(Me)
        End Sub

        Public Property ActiveConnection As Object
            Get
                Return m_ActiveConnection
            End Get
            Set(ByVal value As Object)
                m_ActiveConnection = value
            End Set
        End Property

        Public Property Source As Object
            Get
                Return m_Source
            End Get
            Set(ByVal value As Object)
                m_Source = value
            End Set
        End Property

        Public ReadOnly Property Fields As Fields
            Get
                Return m_Fields
            End Get
        End Property

        ''' <summary>rs("X") / rs!X: Get gives the Field, Set assigns its value.</summary>
        Default Public Property Item(ByVal Index As Object) As Object
            Get
                Return FieldAt(Index)
            End Get
            Set(ByVal value As Object)
                FieldAt(Index).Value = value
            End Set
        End Property

        Public ReadOnly Property State As Integer
            Get
                Return If(m_Open, ObjectStateEnum.adStateOpen, ObjectStateEnum.adStateClosed)
            End Get
        End Property

        Public Sub Open(Optional ByVal Source As Object = Nothing, Optional ByVal ActiveConnection As Object = Nothing,
                        Optional ByVal CursorType As Object = Nothing, Optional ByVal LockType As Object = Nothing,
                        Optional ByVal Options As Object = Nothing)
            If m_Open Then Throw JetError.Make(3705, "Operation is not allowed when the object is open.")
            If Not IsGiven(Source) Then Source = m_Source
            If Not IsGiven(ActiveConnection) Then ActiveConnection = m_ActiveConnection
            If IsGiven(CursorType) Then Me.CursorType = CType(CInt(CursorType), CursorTypeEnum)
            If IsGiven(LockType) Then Me.LockType = CType(CInt(LockType), LockTypeEnum)
            Dim opt As Integer = -1
            If IsGiven(Options) Then opt = CInt(Options)
            m_Source = Source
            m_ActiveConnection = ActiveConnection

            Dim conn = TryCast(ActiveConnection, Connection)
            If conn Is Nothing AndAlso TypeOf ActiveConnection Is String Then
                conn = New Connection
                conn.Open(CStr(ActiveConnection))
            End If
            If conn Is Nothing OrElse conn.Db Is Nothing Then
                Throw JetError.Make(3709, "The connection cannot be used to perform this operation. It is either closed or invalid in this context.")
            End If
            Dim text As String = Trim(CStr(Field.Unwrap(Source)))
            m_Conn = conn
            m_Db = conn.Db
            Dim isSql As Boolean
            If opt = CommandTypeEnum.adCmdTableDirect OrElse opt = CommandTypeEnum.adCmdTable Then
                isSql = False
            ElseIf opt = CommandTypeEnum.adCmdText Then
                isSql = True
            Else
                isSql = Regex.IsMatch(text, "^\s*SELECT\s", RegexOptions.IgnoreCase)
            End If
            If isSql Then
                m_Sql = text
                m_Table = Nothing
            Else
                m_Sql = Nothing
                m_Table = m_Db.ResolveTable(text)
            End If
            m_Index = ""
            m_Key = Nothing
            Load()
            conn.Attach(Me)
            m_Open = True
            m_Pos = If(m_Rows.Count > 0, 0, m_Rows.Count)
            If m_PendingIndex <> "" Then
                Dim pending As String = m_PendingIndex
                m_PendingIndex = ""
                Index = pending
            End If
        End Sub

        ''' <summary>Fills this recordset with the table list (Connection.OpenSchema(adSchemaTables)).</summary>
        Friend Sub OpenTableList(ByVal db As JetDatabase)
            m_Db = db
            m_Table = Nothing
            m_Sql = Nothing
            Columns = New List(Of JetColumn) From {
                New JetColumn("TABLE_CATALOG", DataTypeEnum.adVarWChar, 255),
                New JetColumn("TABLE_SCHEMA", DataTypeEnum.adVarWChar, 255),
                New JetColumn("TABLE_NAME", DataTypeEnum.adVarWChar, 255),
                New JetColumn("TABLE_TYPE", DataTypeEnum.adVarWChar, 255)}
            BuildNames()
            m_Rows = New List(Of JetRow)
            Dim n As Integer = 0
            For Each t In db.TableNames()
                n += 1
                m_Rows.Add(New JetRow(New Object() {DBNull.Value, DBNull.Value, t, "TABLE"}, n))
            Next
            m_Open = True
            m_Pos = If(m_Rows.Count > 0, 0, m_Rows.Count)
        End Sub

        Private Shared Function IsGiven(ByVal v As Object) As Boolean
            Return v IsNot Nothing AndAlso Not TypeOf v Is System.Reflection.Missing
        End Function

        Private Sub Load()
            m_Version = m_Db.Version()
            Dim rows As List(Of JetRow)
            If m_Sql Is Nothing Then
                Columns = m_Db.GetColumns(m_Table)
                rows = m_Db.ReadTable(m_Table, Columns)
            Else
                Dim res = m_Db.Query(m_Sql)
                Columns = res.Columns
                rows = res.Rows
                m_Table = res.Table
            End If
            BuildNames()
            m_Rows = rows
            m_DeletedCount = 0
            If m_Key IsNot Nothing Then SortRows()
        End Sub

        Private Sub BuildNames()
            m_Names = New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)
            For i = 0 To Columns.Count - 1
                If Not m_Names.ContainsKey(Columns(i).Name) Then m_Names.Add(Columns(i).Name, i)
            Next
        End Sub

        Public Sub Close()
            If Not m_Open Then Throw JetError.Make(3704, "Operation is not allowed when the object is closed.")
            If m_Mode <> EditModes.None Then Throw JetError.Make(3219, "Operation is not allowed in this context.")
            m_Open = False
            m_Rows = New List(Of JetRow)
            m_Db = Nothing
            m_Conn = Nothing
        End Sub

        ''' <summary>The connection is being closed: this recordset closes with it, dropping any edit.</summary>
        Friend Sub CloseFrom(ByVal conn As Connection)
            If Not m_Open OrElse m_Conn IsNot conn Then Return
            m_Mode = EditModes.None
            m_EditRow = Nothing
            Close()
        End Sub

        Private Sub CheckOpen()
            If Not m_Open Then Throw JetError.Make(3704, "Operation is not allowed when the object is closed.")
        End Sub

#Region "Fields"
        Friend ReadOnly Property FieldCount As Integer
            Get
                CheckOpen()
                Return Columns.Count
            End Get
        End Property

        Friend Function FieldAt(ByVal Index As Object) As Field
            CheckOpen()
            Index = Field.Unwrap(Index)
            Dim col As Integer = -1
            If TypeOf Index Is String Then
                If Not m_Names.TryGetValue(Trim(CStr(Index)), col) Then col = -1
            ElseIf Index IsNot Nothing AndAlso IsNumeric(Index) Then
                Dim d As Double = CDbl(Index)
                If d >= 0 AndAlso d < Columns.Count Then col = CInt(Math.Floor(d))
            End If
            If col < 0 Then Throw JetError.Make(3265, "Item cannot be found in the collection corresponding to the requested name or ordinal.")
            Return New Field(Me, col, CurrentRow())
        End Function

        ''' <summary>The row the cursor is on (the row being added during AddNew); Nothing at BOF/EOF.</summary>
        Private Function CurrentRow() As JetRow
            If m_Mode = EditModes.Add Then Return m_EditRow
            If m_Pos < 0 OrElse m_Pos >= m_Rows.Count Then Return Nothing
            Return m_Rows(m_Pos)
        End Function

        Friend Function GetFieldValue(ByVal row As JetRow, ByVal col As Integer) As Object
            If row Is Nothing OrElse row.Deleted Then
                Throw JetError.Make(3021, "Either BOF or EOF is True, or the current record has been deleted. Requested operation requires a current record.")
            End If
            Return row.Values(col)
        End Function

        Friend Sub SetFieldValue(ByVal row As JetRow, ByVal col As Integer, ByVal v As Object)
            If row Is Nothing OrElse row.Deleted Then
                Throw JetError.Make(3021, "Either BOF or EOF is True, or the current record has been deleted. Requested operation requires a current record.")
            End If
            If m_Table Is Nothing Then Throw JetError.Make(3251, "Current Recordset does not support updating. This may be a limitation of the provider, or of the selected locktype.")
            Dim value = Columns(col).Coerce(Field.Unwrap(v))
            If m_Mode = EditModes.None Then
                m_Mode = EditModes.Edit
                m_EditRow = row
                m_Saved = CType(row.Values.Clone(), Object())
                m_Dirty.Clear()
            End If
            row.Values(col) = value
            If Not m_Dirty.Contains(col) Then m_Dirty.Add(col)
        End Sub
#End Region

#Region "Position"
        Public ReadOnly Property EOF As Boolean
            Get
                CheckOpen()
                If m_Mode = EditModes.Add Then Return False
                Return m_Pos >= m_Rows.Count OrElse (LiveCount() = 0 AndAlso Not OnDeleted())
            End Get
        End Property

        Public ReadOnly Property BOF As Boolean
            Get
                CheckOpen()
                If m_Mode = EditModes.Add Then Return False
                Return m_Pos < 0 OrElse (LiveCount() = 0 AndAlso Not OnDeleted())
            End Get
        End Property

        Private Function LiveCount() As Integer
            Return m_Rows.Count - m_DeletedCount
        End Function

        ''' <summary>A deleted row stays current until the cursor moves (so EOF and BOF stay False, as in ADO).</summary>
        Private Function OnDeleted() As Boolean
            Return m_Pos >= 0 AndAlso m_Pos < m_Rows.Count AndAlso m_Rows(m_Pos).Deleted
        End Function

        ''' <summary>
        ''' This stub always returns the count of rows not deleted, whatever the CursorType, unlike
        ''' ADO, which returns -1 when the cursor cannot count its rows, as with a forward-only
        ''' cursor.
        ''' </summary>
        Public ReadOnly Property RecordCount As Integer
            Get
                CheckOpen()
                Return LiveCount()
            End Get
        End Property

        Public ReadOnly Property AbsolutePosition As Integer
            Get
                CheckOpen()
                If m_Pos < 0 OrElse LiveCount() = 0 Then Return -2
                If m_Pos >= m_Rows.Count Then Return -3
                Dim n As Integer = 0
                For i = 0 To m_Pos
                    If Not m_Rows(i).Deleted Then n += 1
                Next
                Return Math.Max(n, 1)
            End Get
        End Property

        Public Property Bookmark As Object
            Get
                Dim row = CurrentRow()
                If row Is Nothing OrElse m_Mode = EditModes.Add Then
                    Throw JetError.Make(3021, "Either BOF or EOF is True, or the current record has been deleted. Requested operation requires a current record.")
                End If
                Return row.Bookmark
            End Get
            Set(ByVal value As Object)
                CheckOpen()
                FinishEdit()
                Dim b As Double = CDbl(Field.Unwrap(value))
                For i = 0 To m_Rows.Count - 1
                    If m_Rows(i).Bookmark = b AndAlso Not m_Rows(i).Deleted Then
                        m_Pos = i
                        Return
                    End If
                Next
                Throw JetError.Make(3001, "Arguments are of the wrong type, are out of acceptable range, or are in conflict with one another.")
            End Set
        End Property

        Private Sub NoCurrent()
            Throw JetError.Make(3021, "Either BOF or EOF is True, or the current record has been deleted. Requested operation requires a current record.")
        End Sub

        ''' <summary>Index of the next live row from i in direction d, or -1 / Count at the ends.</summary>
        Private Function Skip(ByVal i As Integer, ByVal d As Integer) As Integer
            Do While i >= 0 AndAlso i < m_Rows.Count AndAlso m_Rows(i).Deleted
                i += d
            Loop
            If i < 0 Then Return -1
            If i >= m_Rows.Count Then Return m_Rows.Count
            Return i
        End Function

        Public Sub MoveFirst()
            CheckOpen()
            FinishEdit()
            If LiveCount() = 0 Then NoCurrent()
            m_Pos = Skip(0, 1)
        End Sub

        Public Sub MoveLast()
            CheckOpen()
            FinishEdit()
            If LiveCount() = 0 Then NoCurrent()
            m_Pos = Skip(m_Rows.Count - 1, -1)
        End Sub

        Public Sub MoveNext()
            CheckOpen()
            FinishEdit()
            If m_Pos >= m_Rows.Count OrElse (LiveCount() = 0 AndAlso Not OnDeleted()) Then NoCurrent()
            m_Pos = Skip(m_Pos + 1, 1)
        End Sub

        Public Sub MovePrevious()
            CheckOpen()
            FinishEdit()
            If m_Pos < 0 OrElse (LiveCount() = 0 AndAlso Not OnDeleted()) Then NoCurrent()
            m_Pos = Skip(m_Pos - 1, -1)
        End Sub

        ''' <summary>
        ''' Start is ignored here, so the move always counts from the current row, unlike ADO, which
        ''' counts from the bookmark given in Start.
        ''' </summary>
        Public Sub Move(ByVal NumRecords As Integer, Optional ByVal Start As Object = Nothing)
            CheckOpen()
            FinishEdit()
            If NumRecords = 0 Then
                If CurrentRow() Is Nothing Then NoCurrent()
                Return
            End If
            If (NumRecords > 0 AndAlso m_Pos >= m_Rows.Count) OrElse (NumRecords < 0 AndAlso m_Pos < 0) Then NoCurrent()
            Dim d As Integer = Math.Sign(NumRecords)
            Dim n As Integer = Math.Abs(NumRecords)
            Dim i As Integer = m_Pos
            Do While n > 0
                i = Skip(i + d, d)
                If i < 0 OrElse i >= m_Rows.Count Then Exit Do
                n -= 1
            Loop
            m_Pos = i
        End Sub
#End Region

#Region "Index and Seek"
        Public Property Index As String
            Get
                Return m_Index
            End Get
            Set(ByVal value As String)
                If Not m_Open Then
                    m_PendingIndex = If(value, "")
                    Return
                End If
                If m_Mode <> EditModes.None Then Throw JetError.Make(3219, "Operation is not allowed in this context.")
                If value Is Nothing Then value = ""
                If value = "" Then
                    m_Index = ""
                    m_Key = Nothing
                    Dim cur = CurrentRow()
                    m_Rows.Sort(Function(a, b) a.Bookmark.CompareTo(b.Bookmark))
                    Reposition(cur)
                    Return
                End If
                If m_Key IsNot Nothing AndAlso String.Equals(Trim(value), m_Index, StringComparison.OrdinalIgnoreCase) Then Return
                If m_Table Is Nothing OrElse m_Sql IsNot Nothing Then
                    Throw JetError.Make(3251, "Current provider does not support the necessary interface for Index functionality.")
                End If
                Dim ix = m_Db.FindIndex(m_Table, value, Columns)
                If ix Is Nothing Then Throw JetError.Make(3265, "Item cannot be found in the collection corresponding to the requested name or ordinal.")
                m_Index = ix.Name
                m_Key = ix
                Dim cur2 = CurrentRow()
                SortRows()
                Reposition(cur2)
            End Set
        End Property

        Private Sub Reposition(ByVal row As JetRow)
            If row Is Nothing Then
                m_Pos = If(m_Pos < 0, -1, m_Rows.Count)
            Else
                m_Pos = m_Rows.IndexOf(row)
            End If
        End Sub

        Private Sub SortRows()
            Dim key = m_Key
            ' a stable sort: equal keys keep the table's order
            Dim arr = m_Rows.ToArray()
            Dim order(arr.Length - 1) As Integer
            For i = 0 To order.Length - 1
                order(i) = i
            Next
            Array.Sort(order, Function(x, y)
                                  Dim c = key.CompareRows(arr(x), arr(y))
                                  If c <> 0 Then Return c
                                  Return x.CompareTo(y)
                              End Function)
            m_Rows = New List(Of JetRow)(order.Length)
            For Each i In order
                m_Rows.Add(arr(i))
            Next
        End Sub

        Public Sub Seek(ByVal KeyValues As Object, Optional ByVal SeekOption As Object = Nothing)
            CheckOpen()
            FinishEdit()
            If m_Key Is Nothing Then Throw JetError.Make(3251, "Current provider does not support the necessary interface for Index functionality.")
            Dim opt As Integer = SeekEnum.adSeekFirstEQ
            If IsGiven(SeekOption) Then opt = CInt(SeekOption)
            Dim keys As Object()
            KeyValues = Field.Unwrap(KeyValues)
            If TypeOf KeyValues Is Object() Then
                keys = DirectCast(KeyValues, Object())
            ElseIf TypeOf KeyValues Is Array AndAlso Not TypeOf KeyValues Is String Then
                Dim a = DirectCast(KeyValues, Array)
                ReDim keys(a.Length - 1)
                For i = 0 To a.Length - 1
                    keys(i) = a.GetValue(i)
                Next
            Else
                keys = New Object() {KeyValues}
            End If
            Dim n = Math.Min(keys.Length, m_Key.Cols.Count)
            Dim k(n - 1) As Object
            For i = 0 To n - 1
                Dim c = Columns(m_Key.Cols(i))
                Try
                    k(i) = c.Coerce(Field.Unwrap(keys(i)), False)
                Catch ex As System.Runtime.InteropServices.COMException
                    Throw JetError.Make(-2147217913, "Data type mismatch in criteria expression.")
                End Try
            Next
            ' the rows are in index order: find the run of rows equal to the key
            Dim lo = Bound(k, False)
            Dim hi = Bound(k, True)
            Dim found As Integer = m_Rows.Count
            Select Case opt
                Case SeekEnum.adSeekFirstEQ
                    If lo < hi Then found = Skip(lo, 1)
                    If found >= hi Then found = m_Rows.Count
                Case SeekEnum.adSeekLastEQ
                    If lo < hi Then found = Skip(hi - 1, -1)
                    If found < lo Then found = m_Rows.Count
                Case SeekEnum.adSeekAfterEQ
                    found = Skip(lo, 1)
                Case 8 ' adSeekAfter
                    found = Skip(hi, 1)
                Case SeekEnum.adSeekBeforeEQ
                    found = Skip(hi - 1, -1)
                Case SeekEnum.adSeekBefore
                    found = Skip(lo - 1, -1)
                Case Else
                    Throw JetError.Make(3001, "Arguments are of the wrong type, are out of acceptable range, or are in conflict with one another.")
            End Select
            If found < 0 Then found = m_Rows.Count
            m_Pos = found
        End Sub

        ''' <summary>The first row whose key is not below (upper: above) the key values.</summary>
        Private Function Bound(ByVal k As Object(), ByVal upper As Boolean) As Integer
            Dim lo As Integer = 0
            Dim hi As Integer = m_Rows.Count
            Do While lo < hi
                Dim mid = (lo + hi) \ 2
                Dim c = m_Key.CompareKey(m_Rows(mid), k)
                If c < 0 OrElse (upper AndAlso c = 0) Then lo = mid + 1 Else hi = mid
            Loop
            Return lo
        End Function

        Public Sub Find(ByVal Criteria As String, Optional ByVal SkipRecords As Integer = 0,
                        Optional ByVal SearchDirection As Object = Nothing, Optional ByVal Start As Object = Nothing)
            CheckOpen()
            FinishEdit()
            Dim dir As Integer = 1
            If IsGiven(SearchDirection) AndAlso CInt(SearchDirection) = -1 Then dir = -1
            Dim m = Regex.Match(Criteria, "^\s*\[?(\w+)\]?\s*(=|<>|<=|>=|<|>|\s+like\s+)\s*(.*?)\s*$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            If Not m.Success OrElse Not m_Names.ContainsKey(m.Groups(1).Value) Then
                Throw JetError.Make(3001, "Arguments are of the wrong type, are out of acceptable range, or are in conflict with one another.")
            End If
            Dim col = m_Names(m.Groups(1).Value)
            Dim op = m.Groups(2).Value.Trim().ToUpperInvariant()
            Dim lit = m.Groups(3).Value
            Dim target As Object
            If lit.StartsWith("'") AndAlso lit.EndsWith("'") AndAlso lit.Length >= 2 Then
                target = lit.Substring(1, lit.Length - 2).Replace("''", "'")
            ElseIf lit.StartsWith("#") AndAlso lit.EndsWith("#") AndAlso lit.Length >= 2 Then
                target = CDate(lit.Substring(1, lit.Length - 2))
            ElseIf lit.ToUpperInvariant() = "NULL" Then
                target = DBNull.Value
            Else
                target = Val(lit)
            End If
            Dim i As Integer
            If IsGiven(Start) AndAlso CDbl(Field.Unwrap(Start)) = BookmarkEnum.adBookmarkFirst Then
                i = If(dir > 0, 0, m_Rows.Count - 1)
            ElseIf IsGiven(Start) AndAlso CDbl(Field.Unwrap(Start)) = 2 Then
                i = m_Rows.Count - 1
            Else
                If m_Pos >= m_Rows.Count AndAlso dir > 0 Then NoCurrent()
                i = m_Pos
            End If
            i += SkipRecords * dir
            Dim c = Columns(col)
            Do While i >= 0 AndAlso i < m_Rows.Count
                If Not m_Rows(i).Deleted AndAlso Matches(m_Rows(i).Values(col), op, target, c) Then
                    m_Pos = i
                    Return
                End If
                i += dir
            Loop
            m_Pos = If(dir > 0, m_Rows.Count, -1)
        End Sub

        Private Shared Function Matches(ByVal v As Object, ByVal op As String, ByVal target As Object, ByVal c As JetColumn) As Boolean
            If TypeOf target Is DBNull Then Return If(op = "=", TypeOf v Is DBNull, Not TypeOf v Is DBNull)
            If TypeOf v Is DBNull Then Return False
            If op = "LIKE" Then Return JetText.Like(CStr(v), CStr(target))
            Dim t As Object
            Try
                t = c.Coerce(target)
            Catch ex As Exception
                Return False
            End Try
            Dim r = JetText.CompareValues(v, t)
            Select Case op
                Case "=" : Return r = 0
                Case "<>" : Return r <> 0
                Case "<" : Return r < 0
                Case ">" : Return r > 0
                Case "<=" : Return r <= 0
                Case Else : Return r >= 0
            End Select
        End Function
#End Region

#Region "Editing"
        Public Sub AddNew(Optional ByVal FieldList As Object = Nothing, Optional ByVal Values As Object = Nothing)
            CheckOpen()
            FinishEdit()
            If m_Table Is Nothing Then Throw JetError.Make(3251, "Current Recordset does not support updating.")
            Dim vals(Columns.Count - 1) As Object
            For i = 0 To vals.Length - 1
                vals(i) = DBNull.Value
            Next
            m_EditRow = New JetRow(vals, 0)
            m_Mode = EditModes.Add
            If IsGiven(FieldList) Then
                SetList(FieldList, Values)
                Update()
            End If
        End Sub

        Private Sub SetList(ByVal FieldList As Object, ByVal Values As Object)
            If TypeOf FieldList Is Array AndAlso Not TypeOf FieldList Is String Then
                Dim f = DirectCast(FieldList, Array)
                Dim v = DirectCast(Values, Array)
                For i = 0 To f.Length - 1
                    FieldAt(f.GetValue(i)).Value = v.GetValue(i)
                Next
            Else
                FieldAt(FieldList).Value = Values
            End If
        End Sub

        Public Sub Update(Optional ByVal Fields As Object = Nothing, Optional ByVal Values As Object = Nothing)
            CheckOpen()
            If IsGiven(Fields) Then SetList(Fields, Values)
            Select Case m_Mode
                Case EditModes.Add
                    Dim row = m_EditRow
                    Write(Sub() row.RowId = m_Db.InsertRow(m_Table, Columns, row.Values))
                    row.Bookmark = row.RowId
                    If m_Sql IsNot Nothing Then
                        row.Bookmark = 0
                        For Each r In m_Rows
                            row.Bookmark = Math.Max(row.Bookmark, r.Bookmark)
                        Next
                        row.Bookmark += 1
                    End If
                    m_Mode = EditModes.None
                    m_EditRow = Nothing
                    Dim at As Integer = m_Rows.Count
                    If m_Key IsNot Nothing Then
                        ' after the rows with an equal key, in index order
                        Dim lo As Integer = 0
                        Do While lo < at
                            Dim mid = (lo + at) \ 2
                            If m_Key.CompareRows(m_Rows(mid), row) <= 0 Then lo = mid + 1 Else at = mid
                        Loop
                    End If
                    m_Rows.Insert(at, row)
                    m_Pos = at
                Case EditModes.Edit
                    Dim row = m_EditRow
                    Try
                        ' only the fields assigned are written, as Jet does
                        Write(Sub() m_Db.UpdateRow(m_Table, Columns, row.Values, row.RowId, m_Dirty))
                    Catch
                        row.Values = m_Saved
                        m_Mode = EditModes.None
                        m_EditRow = Nothing
                        Throw
                    End Try
                    m_Mode = EditModes.None
                    m_EditRow = Nothing
                    If m_Key IsNot Nothing AndAlso m_Dirty.Exists(Function(c) m_Key.Cols.Contains(c)) Then
                        ' a changed key moves the row to its place in the index order
                        m_Rows.Remove(row)
                        Dim at As Integer = m_Rows.Count
                        Dim lo As Integer = 0
                        Do While lo < at
                            Dim mid = (lo + at) \ 2
                            If m_Key.CompareRows(m_Rows(mid), row) <= 0 Then lo = mid + 1 Else at = mid
                        Loop
                        m_Rows.Insert(at, row)
                        m_Pos = at
                    End If
            End Select
        End Sub

        ''' <summary>Moving off a row that is being added or edited writes it first, as ADO does.</summary>
        Private Sub FinishEdit()
            If m_Mode <> EditModes.None Then Update()
        End Sub

        Public Sub CancelUpdate()
            CheckOpen()
            If m_Mode = EditModes.Edit Then m_EditRow.Values = m_Saved
            m_Mode = EditModes.None
            m_EditRow = Nothing
        End Sub

        ''' <summary>
        ''' AffectRecords is ignored here and only the current row is deleted, unlike ADO, where
        ''' adAffectGroup deletes every row that passes the current Filter.
        ''' </summary>
        Public Sub Delete(Optional ByVal AffectRecords As Object = Nothing)
            CheckOpen()
            If m_Mode = EditModes.Add Then
                m_Mode = EditModes.None
                m_EditRow = Nothing
                Return
            End If
            If m_Mode = EditModes.Edit Then CancelUpdate()
            Dim row = CurrentRow()
            If row Is Nothing OrElse row.Deleted Then NoCurrent()
            If m_Table Is Nothing Then Throw JetError.Make(3251, "Current Recordset does not support updating.")
            Write(Sub() m_Db.DeleteRow(m_Table, row.RowId))
            row.Deleted = True
            m_DeletedCount += 1
        End Sub

        Public Sub Requery(Optional ByVal Options As Object = Nothing)
            CheckOpen()
            FinishEdit()
            If m_Db.Version() = m_Version Then
                ' nothing was written to the file since the rows were read (or only through this
                ' table-direct recordset, whose rows already show it)
                m_Rows.RemoveAll(Function(r) r.Deleted)
                m_DeletedCount = 0
            Else
                Load()
            End If
            m_Pos = Skip(0, 1)
        End Sub

        ''' <summary>Writes through this recordset: its rows stay in step with the file, so a later
        ''' Requery of a table-direct recordset need not read the table again.</summary>
        Private Sub Write(ByVal action As Action)
            Dim before = m_Db.Version()
            action()
            If m_Sql Is Nothing AndAlso before = m_Version Then m_Version = m_Db.Version() Else m_Version = Nothing
        End Sub
#End Region

    End Class

End Namespace
