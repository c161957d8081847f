' Stands in for ADOX (Microsoft ADO Ext. for DDL and Security) as PELNEREX uses it on Jet
' databases: part of the Jet replacement over SQLite (see ADODB.vb and JetStore.vb).
' Catalog.Create makes the database file; a Table, its Columns and Indexes are built in memory and
' written by Tables.Append; on a table that is already in the file, Columns.Append/Delete,
' Indexes.Append/Delete, Tables.Delete and a new Table.Name change the file at once.
' Column.Attributes and the "Jet OLEDB:Allow Zero Length" property are kept on the objects as the
' program sets them; SQLite does not enforce them.
' Only the types, members and enum values the program uses are defined.
Imports ADODB

Namespace ADOX

    Public Enum ColumnAttributesEnum
        adColFixed = 1
        adColNullable = 2
    End Enum

    Public Enum DataTypeEnum
        adInteger = 3
        adSingle = 4
        adDouble = 5
        adCurrency = 6
        adDate = 7
        adError = 10
        adWChar = 130
        adDBDate = 133
        adDBTimeStamp = 135
        adVarChar = 200
        adVarWChar = 202
    End Enum

    Public Enum SortOrderEnum
        adSortAscending = 1
        adSortDescending = 2
    End Enum

    Friend Module AdoxErrors
        Friend Function NotFound() As Exception
            Return JetError.Make(3265, "Item cannot be found in the collection corresponding to the requested name or ordinal.")
        End Function

        Friend Function BadArgument() As Exception
            Return JetError.Make(3001, "Arguments are of the wrong type, are out of acceptable range, or are in conflict with one another.")
        End Function

        Friend Function InCollection() As Exception
            Return JetError.Make(3367, "Object is already in collection. Cannot append.")
        End Function

        ''' <summary>The position a numeric item argument names, or -1 for a name.</summary>
        Friend Function Ordinal(ByVal item As Object) As Integer
            If TypeOf item Is String OrElse item Is Nothing OrElse Not IsNumeric(item) Then Return -1
            Return CInt(Math.Floor(CDbl(item)))
        End Function
    End Module

    Public Class Catalog
        Private m_Conn As Connection
        Private m_Active As Object

        Public Function Create(ByVal ConnectString As String) As Object
            Dim db = JetDatabase.OpenFor(ConnectString, True)
            Dim conn As New Connection
            conn.Db = db
            m_Conn = conn
            m_Active = conn
            Return conn
        End Function

        Public Property ActiveConnection As Object
            Get
                Return m_Active
            End Get
            Set(ByVal value As Object)
                If TypeOf value Is String Then
                    Dim conn As New Connection
                    conn.Open(CStr(value))
                    m_Conn = conn
                    value = conn   ' read back as the connection it opened
                Else
                    Dim conn = TryCast(value, Connection)
                    If conn Is Nothing OrElse conn.Db Is Nothing Then
                        ' a closed connection is refused; the catalog keeps the one it has
                        Throw JetError.Make(3709, "The connection cannot be used to perform this operation. It is either closed or invalid in this context.")
                    End If
                    m_Conn = conn
                End If
                m_Active = value
            End Set
        End Property

        Friend ReadOnly Property Db As JetDatabase
            Get
                If m_Conn Is Nothing OrElse m_Conn.Db Is Nothing Then
                    Throw JetError.Make(3709, "The connection cannot be used to perform this operation. It is either closed or invalid in this context.")
                End If
                Return m_Conn.Db
            End Get
        End Property

        Public ReadOnly Property Tables As Tables
            Get
                Return New Tables(Me)
            End Get
        End Property
    End Class

    Public Class CatalogClass
        Inherits Catalog
    End Class

    Public Class Tables
        Private ReadOnly m_Cat As Catalog

        Friend Sub New(ByVal cat As Catalog)
            m_Cat = cat
        End Sub

        Default Public ReadOnly Property Item(ByVal Index As Object) As Table
            Get
                Dim db = m_Cat.Db
                Dim name As String
                Dim n = Ordinal(Index)
                If n >= 0 Then
                    Dim names = db.TableNames()
                    If n >= names.Count Then Throw NotFound()
                    name = names(n)
                Else
                    name = db.FindTable(Trim(CStr(Index)))
                    If name Is Nothing Then Throw NotFound()
                End If
                Return New Table(m_Cat, name)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return m_Cat.Db.TableNames().Count
            End Get
        End Property

        Public Sub Append(ByVal Item As Object)
            Dim t = TryCast(Item, Table)
            If t Is Nothing Then Throw BadArgument()
            If t.Cat IsNot Nothing AndAlso t.Stored Then Throw InCollection()
            Dim db = m_Cat.Db
            Dim cols As New List(Of JetColumn)
            For Each c In t.NewColumns
                cols.Add(New JetColumn(c.Name, c.ColType, c.Size))
            Next
            Dim ixs As New List(Of JetDatabase.IndexInfo)
            For Each ix In t.NewIndexes
                ixs.Add(ix.Info())
            Next
            db.CreateTable(t.Name, cols, ixs)
            t.Cat = m_Cat
            t.Stored = True
        End Sub

        Public Sub Delete(ByVal Item As Object)
            Dim t = Me.Item(Item)
            m_Cat.Db.DropTable(t.Name)
        End Sub
    End Class

    Public Class Table
        Friend Cat As Catalog
        Friend Stored As Boolean
        Private m_Name As String = ""
        Friend NewColumns As New List(Of Column)
        Friend NewIndexes As New List(Of Index)

        Public Sub New()
        End Sub

        Friend Sub New(ByVal cat As Catalog, ByVal name As String)
            Me.Cat = cat
            m_Name = name
            Stored = True
        End Sub

        Public Property Name As String
            Get
                Return m_Name
            End Get
            Set(ByVal value As String)
                If Stored Then Cat.Db.RenameTable(m_Name, value)
                m_Name = value
            End Set
        End Property

        Public Property ParentCatalog As Catalog
            Get
                Return Cat
            End Get
            Set(ByVal value As Catalog)
                Cat = value
            End Set
        End Property

        Public ReadOnly Property Columns As Columns
            Get
                Return New Columns(Me, Nothing)
            End Get
        End Property

        Public ReadOnly Property Indexes As Indexes
            Get
                Return New Indexes(Me)
            End Get
        End Property
    End Class

    Public Class TableClass
        Inherits Table
    End Class

    ''' <summary>The columns of a table (a table's own) or the key columns of an index.</summary>
    Public Class Columns
        Private ReadOnly m_Table As Table
        Private ReadOnly m_Index As Index

        Friend Sub New(ByVal table As Table, ByVal index As Index)
            m_Table = table
            m_Index = index
        End Sub

        Private Function List() As List(Of Column)
            If m_Index IsNot Nothing Then Return m_Index.KeyColumns
            If Not m_Table.Stored Then Return m_Table.NewColumns
            Dim l As New List(Of Column)
            For Each c In m_Table.Cat.Db.GetColumns(m_Table.Name)
                l.Add(New Column With {.Name = c.Name, .ColType = c.FieldType, .Size = c.FieldSize, .Owner = Me})
            Next
            Return l
        End Function

        Default Public ReadOnly Property Item(ByVal Index As Object) As Column
            Get
                Dim n = Ordinal(Index)
                If n >= 0 AndAlso m_Index Is Nothing AndAlso m_Table.Stored Then
                    ' one column of a stored table (the program reads Columns(i) in loops over Count)
                    Dim cols = m_Table.Cat.Db.GetColumns(m_Table.Name)
                    If n >= cols.Count Then Throw NotFound()
                    Return New Column With {.Name = cols(n).Name, .ColType = cols(n).FieldType, .Size = cols(n).FieldSize, .Owner = Me}
                End If
                Dim l = List()
                If n >= 0 Then
                    If n >= l.Count Then Throw NotFound()
                    Return l(n)
                End If
                Dim name = Trim(CStr(Index))
                Dim c = l.Find(Function(x) String.Equals(x.Name, name, StringComparison.OrdinalIgnoreCase))
                If c Is Nothing Then Throw NotFound()
                Return c
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return List().Count
            End Get
        End Property

        Public Sub Append(ByVal Item As Object, Optional ByVal Type As Object = DataTypeEnum.adVarWChar, Optional ByVal DefinedSize As Integer = 0)
            Dim c = TryCast(Item, Column)
            If c Is Nothing Then
                If Item Is Nothing OrElse Trim(CStr(Item)) = "" Then Throw BadArgument()
                Dim t As Integer = DataTypeEnum.adVarWChar
                If Type IsNot Nothing AndAlso Not TypeOf Type Is System.Reflection.Missing Then t = CInt(Type)
                c = New Column With {.Name = Trim(CStr(Item)), .ColType = t, .Size = DefinedSize}
            ElseIf c.Owner IsNot Nothing Then
                Throw InCollection()
            End If
            Dim l = List()
            If l.Exists(Function(x) String.Equals(x.Name, c.Name, StringComparison.OrdinalIgnoreCase)) Then
                Throw JetError.Make(-2147217858, "Object already exists.")
            End If
            If m_Index Is Nothing AndAlso m_Table.Stored Then
                m_Table.Cat.Db.AddColumn(m_Table.Name, New JetColumn(c.Name, c.ColType, c.Size))
            Else
                l.Add(c)
            End If
            c.Owner = Me
        End Sub

        Public Sub Delete(ByVal Item As Object)
            Dim c = Me.Item(Item)
            If m_Index Is Nothing AndAlso m_Table.Stored Then
                m_Table.Cat.Db.DropColumn(m_Table.Name, c.Name)
            Else
                List().Remove(c)
            End If
            c.Owner = Nothing
        End Sub
    End Class

    Public Class Column
        Friend Owner As Columns
        Friend ColType As Integer = DataTypeEnum.adVarWChar
        Friend Size As Integer
        Private m_Properties As Properties

        ''' <summary>
        ''' Setting Name on a column read from a stored table changes only this object in this stub,
        ''' unlike ADOX on Jet, which renames the column in the database file.
        ''' </summary>
        Public Property Name As String = ""
        Public Property Attributes As ColumnAttributesEnum
        Public Property SortOrder As SortOrderEnum = SortOrderEnum.adSortAscending

        Public Property Type As DataTypeEnum
            Get
                Return CType(ColType, DataTypeEnum)
            End Get
            Set(ByVal value As DataTypeEnum)
                ColType = value
            End Set
        End Property

        Public Property DefinedSize As Integer
            Get
                Return Size
            End Get
            Set(ByVal value As Integer)
                Size = value
            End Set
        End Property

        Public ReadOnly Property Properties As Properties
            Get
                If m_Properties Is Nothing Then m_Properties = New Properties
                Return m_Properties
            End Get
        End Property
    End Class

    Public Class Properties
        Private ReadOnly m_Items As New Dictionary(Of String, [Property])(StringComparer.OrdinalIgnoreCase)

        Default Public ReadOnly Property Item(ByVal Index As Object) As [Property]
            Get
                ' the program spells "Jet OLEDB:Allow Zero Length" with and without a space after the colon
                Dim key = Trim(CStr(Index)).Replace(": ", ":")
                Dim p As [Property] = Nothing
                ' Any name not set before gives a new empty Property here, unlike ADOX, which
                ' raises error 3265 for a property the provider does not have.
                If Not m_Items.TryGetValue(key, p) Then
                    p = New [Property]
                    m_Items.Add(key, p)
                End If
                Return p
            End Get
        End Property
    End Class

    Public Class [Property]
        Public Property Value As Object
    End Class

    Public Class Indexes
        Private ReadOnly m_Table As Table

        Friend Sub New(ByVal table As Table)
            m_Table = table
        End Sub

        Private Function List() As List(Of Index)
            If Not m_Table.Stored Then Return m_Table.NewIndexes
            Dim l As New List(Of Index)
            For Each ix In m_Table.Cat.Db.GetIndexes(m_Table.Name)
                Dim x As New Index With {.Name = ix.Name, .Owner = m_Table}
                For i = 0 To ix.Cols.Count - 1
                    x.KeyColumns.Add(New Column With {.Name = ix.Cols(i), .SortOrder = If(ix.Desc(i), SortOrderEnum.adSortDescending, SortOrderEnum.adSortAscending)})
                Next
                l.Add(x)
            Next
            Return l
        End Function

        Default Public ReadOnly Property Item(ByVal Index As Object) As Index
            Get
                Dim l = List()
                Dim n = Ordinal(Index)
                If n >= 0 Then
                    If n >= l.Count Then Throw NotFound()
                    Return l(n)
                End If
                Dim name = Trim(CStr(Index))
                Dim x = l.Find(Function(i) String.Equals(i.Name, name, StringComparison.OrdinalIgnoreCase))
                If x Is Nothing Then Throw NotFound()
                Return x
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return List().Count
            End Get
        End Property

        Public Sub Append(ByVal Item As Object, Optional ByVal Columns As Object = Nothing)
            Dim x = TryCast(Item, Index)
            If x Is Nothing Then
                If Item Is Nothing OrElse Not TypeOf Item Is String Then Throw BadArgument()
                x = New Index With {.Name = CStr(Item)}
                If Columns IsNot Nothing AndAlso Not TypeOf Columns Is System.Reflection.Missing Then
                    If TypeOf Columns Is Array AndAlso Not TypeOf Columns Is String Then
                        For Each c In DirectCast(Columns, Array)
                            x.Columns.Append(c)
                        Next
                    Else
                        x.Columns.Append(Columns)
                    End If
                End If
            ElseIf x.Owner IsNot Nothing Then
                Throw InCollection()
            End If
            If x.KeyColumns.Count = 0 Then Throw BadArgument()
            If m_Table.Stored Then
                m_Table.Cat.Db.CreateIndex(m_Table.Name, x.Info())
            Else
                If List().Exists(Function(i) String.Equals(i.Name, x.Name, StringComparison.OrdinalIgnoreCase)) Then
                    Throw JetError.Make(-2147217857, "Object already exists.")
                End If
                List().Add(x)
            End If
            x.Owner = m_Table
        End Sub

        Public Sub Delete(ByVal Item As Object)
            Dim x = Me.Item(Item)
            If m_Table.Stored Then
                m_Table.Cat.Db.DropIndex(m_Table.Name, x.Name)
            Else
                List().Remove(x)
            End If
            x.Owner = Nothing
        End Sub
    End Class

    Public Class Index
        Friend Owner As Table
        Friend KeyColumns As New List(Of Column)

        Public Property Name As String = ""

        Public ReadOnly Property Columns As Columns
            Get
                Return New Columns(Nothing, Me)
            End Get
        End Property

        Friend Function Info() As JetDatabase.IndexInfo
            Dim ix As New JetDatabase.IndexInfo With {.Name = Name}
            For Each c In KeyColumns
                ix.Cols.Add(c.Name)
                ix.Desc.Add(c.SortOrder = SortOrderEnum.adSortDescending)
            Next
            Return ix
        End Function
    End Class

    Public Class IndexClass
        Inherits Index
    End Class

    ''' <summary>Declared by the program (ProSinMdl01.objGroup); no member is used.</summary>
    Public Class Group
    End Class

    ''' <summary>Declared by the program (ProSinMdl01.objUser); no member is used.</summary>
    Public Class User
    End Class

End Namespace
