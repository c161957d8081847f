' Stands in for ADODB (Microsoft ActiveX Data Objects) as PELNEREX uses it with the Jet provider:
' a small working replacement over SQLite (Mono.Data.Sqlite), one SQLite file per .MDB path, and
' over NPOI for Excel workbooks opened through the Jet/ACE Excel provider.
' Only the types, members and enum values the program uses are defined.
'
' Design choices (read off the callers):
' - Recordset has the default property Item(Index): its Get gives the Field object, its Set assigns
'   the field's value. So rs("X").Value, rs!X.Value and rs!X = v all work as written.
' - Fields.Item is typed Field, so rs.Fields(i).Value/.Name/.Type/.DefinedSize bind early.
' - Where the program uses a Field object as a value (Trim(rs!X), a + rs!Y, rs!X = "A",
'   Format(rs!X, ...)), Field acts as its value: it implements IConvertible and IFormattable, and
'   it declares the operators and narrowing conversions, all handing on to Value. (The Visual
'   Basic runtime's IsDBNull tests the object's type only, so IsDBNull(field object) stays False.)
' - Values come back as the .NET types Jet's provider gives: String, Double, Integer, Single,
'   Decimal (currency), Date, DBNull.
' - Errors are raised as COMException with the numbers ADO/Jet give and the program tests for
'   (3021 no current record, 3265 item not found, -2147217865 table not found, ...).
Imports System.Runtime.InteropServices

Namespace ADODB

    Public Enum AffectEnum
        adAffectCurrent = 1
    End Enum

    Public Enum BookmarkEnum
        adBookmarkFirst = 1
    End Enum

    Public Enum CommandTypeEnum
        adCmdText = 1
        adCmdTable = 2
        adCmdTableDirect = 512
    End Enum

    Public Enum ConnectModeEnum
        adModeUnknown = 0
    End Enum

    Public Enum ConnectOptionEnum
        adConnectUnspecified = -1
    End Enum

    Public Enum CursorLocationEnum
        adUseServer = 2
        adUseClient = 3
        adUseClientBatch = 3
    End Enum

    Public Enum CursorTypeEnum
        adOpenKeyset = 1
        adOpenDynamic = 2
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
        adLongVarWChar = 203
    End Enum

    Public Enum ExecuteOptionEnum
        adOptionUnspecified = -1
    End Enum

    Public Enum LockTypeEnum
        adLockOptimistic = 3
        adLockBatchOptimistic = 4
    End Enum

    Public Enum ObjectStateEnum
        adStateClosed = 0
        adStateOpen = 1
    End Enum

    Public Enum SchemaEnum
        adSchemaTables = 20
    End Enum

    Public Enum SearchDirectionEnum
        adSearchForward = 1
    End Enum

    Public Enum SeekEnum
        adSeekFirstEQ = 1
        adSeekLastEQ = 2
        adSeekAfterEQ = 4
        adSeekBeforeEQ = 16
        adSeekBefore = 32
    End Enum

    ''' <summary>An open link to one .MDB (SQLite file) or one Excel workbook.</summary>
    Public Class Connection
        Friend Db As JetDatabase
        Private m_ConnectionString As String = ""

        ''' <summary>
        ''' UserID, Password and Options are ignored in this stub, unlike ADO, which passes the user
        ''' and password on to the provider; only the connection string is used.
        ''' </summary>
        Public Sub Open(Optional ByVal ConnectionString As String = "", Optional ByVal UserID As Object = Nothing,
                        Optional ByVal Password As Object = Nothing, Optional ByVal Options As Object = Nothing)
            If Db IsNot Nothing Then Throw JetError.Make(3705, "Operation is not allowed when the object is open.")
            If ConnectionString <> "" Then m_ConnectionString = ConnectionString
            Db = JetDatabase.OpenFor(m_ConnectionString, False)
        End Sub

        Public Sub Close()
            If Db Is Nothing Then Throw JetError.Make(3704, "Operation is not allowed when the object is closed.")
            ' as ADO does, closing the connection closes the recordsets open on it
            For Each w In m_Recordsets
                Dim rs = TryCast(w.Target, Recordset)
                If rs IsNot Nothing Then rs.CloseFrom(Me)
            Next
            m_Recordsets.Clear()
            Db.Release()
            Db = Nothing
        End Sub

        Private ReadOnly m_Recordsets As New List(Of WeakReference)

        Friend Sub Attach(ByVal rs As Recordset)
            m_Recordsets.RemoveAll(Function(w) Not w.IsAlive)
            m_Recordsets.Add(New WeakReference(rs))
        End Sub

        ''' <summary>
        ''' The body is empty in this stub, so Cancel does nothing; in ADO, Cancel stops a pending
        ''' asynchronous Open or Execute on the connection.
        ''' </summary>
        Public Sub Cancel()
        End Sub

        Public ReadOnly Property State As Integer
            Get
                Return If(Db Is Nothing, ObjectStateEnum.adStateClosed, ObjectStateEnum.adStateOpen)
            End Get
        End Property

        ''' <summary>
        ''' Schema, Restrictions and SchemaID are all ignored here, so every call returns the table
        ''' list. ADO instead returns the rowset for the schema that was asked for and filters it by
        ''' Restrictions.
        ''' </summary>
        Public Function OpenSchema(ByVal Schema As SchemaEnum, Optional ByVal Restrictions As Object = Nothing,
                                   Optional ByVal SchemaID As Object = Nothing) As Recordset
            If Db Is Nothing Then Throw JetError.Make(3704, "Operation is not allowed when the object is closed.")
            Dim rs As New Recordset
            rs.OpenTableList(Db)
            Return rs
        End Function

        ''' <summary>
        ''' In ADO, ConnectionString is a public property that can also be set before Open. Here it
        ''' is Friend and read-only, so callers can set it only by passing it to Open.
        ''' </summary>
        Friend ReadOnly Property ConnectionString As String
            Get
                Return m_ConnectionString
            End Get
        End Property
    End Class

    Public Class ConnectionClass
        Inherits Connection
    End Class

    ''' <summary>One column of the current row of a Recordset.</summary>
    Public Class Field
        Implements IConvertible, IFormattable

        Friend ReadOnly Rs As Recordset
        Friend ReadOnly Col As Integer
        Friend ReadOnly Row As JetRow

        Friend Sub New(ByVal rs As Recordset, ByVal col As Integer, ByVal row As JetRow)
            Me.Rs = rs
            Me.Col = col
            Me.Row = row
        End Sub

        Public Property Value As Object
            Get
                Return Rs.GetFieldValue(Row, Col)
            End Get
            Set(ByVal v As Object)
                Rs.SetFieldValue(Row, Col, v)
            End Set
        End Property

        Public ReadOnly Property Name As String
            Get
                Return Rs.Columns(Col).Name
            End Get
        End Property

        Public ReadOnly Property Type As DataTypeEnum
            Get
                Return CType(Rs.Columns(Col).FieldType, DataTypeEnum)
            End Get
        End Property

        Public ReadOnly Property DefinedSize As Integer
            Get
                Return Rs.Columns(Col).FieldSize
            End Get
        End Property

        Friend Shared Function Unwrap(ByVal v As Object) As Object
            Dim f = TryCast(v, Field)
            If f Is Nothing Then Return v
            Return f.Value
        End Function

        Public Overrides Function ToString() As String
            Dim v = Value
            If v Is Nothing Then Return ""
            Return v.ToString()
        End Function

#Region "The field used as its value"
        Private Function Conv() As IConvertible
            Dim v = Value
            If v Is Nothing Then v = DBNull.Value
            Return DirectCast(v, IConvertible)
        End Function

        Public Function GetTypeCode() As TypeCode Implements IConvertible.GetTypeCode
            Return Conv().GetTypeCode()
        End Function
        Public Function ToBoolean(ByVal p As IFormatProvider) As Boolean Implements IConvertible.ToBoolean
            Return CBool(Value)
        End Function
        Public Function ToChar(ByVal p As IFormatProvider) As Char Implements IConvertible.ToChar
            Return CChar(Value)
        End Function
        Public Function ToSByte(ByVal p As IFormatProvider) As SByte Implements IConvertible.ToSByte
            Return CSByte(Value)
        End Function
        Public Function ToByte(ByVal p As IFormatProvider) As Byte Implements IConvertible.ToByte
            Return CByte(Value)
        End Function
        Public Function ToInt16(ByVal p As IFormatProvider) As Short Implements IConvertible.ToInt16
            Return CShort(Value)
        End Function
        Public Function ToUInt16(ByVal p As IFormatProvider) As UShort Implements IConvertible.ToUInt16
            Return CUShort(Value)
        End Function
        Public Function ToInt32(ByVal p As IFormatProvider) As Integer Implements IConvertible.ToInt32
            Return CInt(Value)
        End Function
        Public Function ToUInt32(ByVal p As IFormatProvider) As UInteger Implements IConvertible.ToUInt32
            Return CUInt(Value)
        End Function
        Public Function ToInt64(ByVal p As IFormatProvider) As Long Implements IConvertible.ToInt64
            Return CLng(Value)
        End Function
        Public Function ToUInt64(ByVal p As IFormatProvider) As ULong Implements IConvertible.ToUInt64
            Return CULng(Value)
        End Function
        Public Function ToSingle(ByVal p As IFormatProvider) As Single Implements IConvertible.ToSingle
            Return CSng(Value)
        End Function
        Public Function ToDouble(ByVal p As IFormatProvider) As Double Implements IConvertible.ToDouble
            Return CDbl(Value)
        End Function
        Public Function ToDecimal(ByVal p As IFormatProvider) As Decimal Implements IConvertible.ToDecimal
            Return CDec(Value)
        End Function
        Public Function ToDateTime(ByVal p As IFormatProvider) As Date Implements IConvertible.ToDateTime
            Return CDate(Value)
        End Function
        Public Overloads Function ToString(ByVal p As IFormatProvider) As String Implements IConvertible.ToString
            Return CStr(Value)
        End Function
        Public Function ToType(ByVal t As System.Type, ByVal p As IFormatProvider) As Object Implements IConvertible.ToType
            Return Conv().ToType(t, p)
        End Function
        Public Overloads Function ToString(ByVal format As String, ByVal p As IFormatProvider) As String Implements IFormattable.ToString
            Dim v = Value
            Dim fv = TryCast(v, IFormattable)
            If fv IsNot Nothing Then Return fv.ToString(format, p)
            Return CStr(v)
        End Function

        Public Shared Narrowing Operator CType(ByVal f As Field) As String
            Return CStr(f.Value)
        End Operator
        Public Shared Narrowing Operator CType(ByVal f As Field) As Double
            Return CDbl(f.Value)
        End Operator
        Public Shared Narrowing Operator CType(ByVal f As Field) As Date
            Return CDate(f.Value)
        End Operator
        Public Shared Narrowing Operator CType(ByVal f As Field) As Boolean
            Return CBool(f.Value)
        End Operator

        Public Shared Operator =(ByVal a As Field, ByVal b As Field) As Object
            Return V(a) = V(b)
        End Operator
        Public Shared Operator =(ByVal a As Field, ByVal b As Object) As Object
            Return V(a) = Unwrap(b)
        End Operator
        Public Shared Operator =(ByVal a As Object, ByVal b As Field) As Object
            Return Unwrap(a) = V(b)
        End Operator
        Public Shared Operator <>(ByVal a As Field, ByVal b As Field) As Object
            Return V(a) <> V(b)
        End Operator
        Public Shared Operator <>(ByVal a As Field, ByVal b As Object) As Object
            Return V(a) <> Unwrap(b)
        End Operator
        Public Shared Operator <>(ByVal a As Object, ByVal b As Field) As Object
            Return Unwrap(a) <> V(b)
        End Operator
        Public Shared Operator <(ByVal a As Field, ByVal b As Field) As Object
            Return V(a) < V(b)
        End Operator
        Public Shared Operator <(ByVal a As Field, ByVal b As Object) As Object
            Return V(a) < Unwrap(b)
        End Operator
        Public Shared Operator <(ByVal a As Object, ByVal b As Field) As Object
            Return Unwrap(a) < V(b)
        End Operator
        Public Shared Operator >(ByVal a As Field, ByVal b As Field) As Object
            Return V(a) > V(b)
        End Operator
        Public Shared Operator >(ByVal a As Field, ByVal b As Object) As Object
            Return V(a) > Unwrap(b)
        End Operator
        Public Shared Operator >(ByVal a As Object, ByVal b As Field) As Object
            Return Unwrap(a) > V(b)
        End Operator
        Public Shared Operator <=(ByVal a As Field, ByVal b As Field) As Object
            Return V(a) <= V(b)
        End Operator
        Public Shared Operator <=(ByVal a As Field, ByVal b As Object) As Object
            Return V(a) <= Unwrap(b)
        End Operator
        Public Shared Operator <=(ByVal a As Object, ByVal b As Field) As Object
            Return Unwrap(a) <= V(b)
        End Operator
        Public Shared Operator >=(ByVal a As Field, ByVal b As Field) As Object
            Return V(a) >= V(b)
        End Operator
        Public Shared Operator >=(ByVal a As Field, ByVal b As Object) As Object
            Return V(a) >= Unwrap(b)
        End Operator
        Public Shared Operator >=(ByVal a As Object, ByVal b As Field) As Object
            Return Unwrap(a) >= V(b)
        End Operator
        Public Shared Operator +(ByVal a As Field, ByVal b As Field) As Object
            Return V(a) + V(b)
        End Operator
        Public Shared Operator +(ByVal a As Field, ByVal b As Object) As Object
            Return V(a) + Unwrap(b)
        End Operator
        Public Shared Operator +(ByVal a As Object, ByVal b As Field) As Object
            Return Unwrap(a) + V(b)
        End Operator
        Public Shared Operator -(ByVal a As Field, ByVal b As Field) As Object
            Return V(a) - V(b)
        End Operator
        Public Shared Operator -(ByVal a As Field, ByVal b As Object) As Object
            Return V(a) - Unwrap(b)
        End Operator
        Public Shared Operator -(ByVal a As Object, ByVal b As Field) As Object
            Return Unwrap(a) - V(b)
        End Operator
        Public Shared Operator *(ByVal a As Field, ByVal b As Field) As Object
            Return V(a) * V(b)
        End Operator
        Public Shared Operator *(ByVal a As Field, ByVal b As Object) As Object
            Return V(a) * Unwrap(b)
        End Operator
        Public Shared Operator *(ByVal a As Object, ByVal b As Field) As Object
            Return Unwrap(a) * V(b)
        End Operator
        Public Shared Operator /(ByVal a As Field, ByVal b As Field) As Object
            Return V(a) / V(b)
        End Operator
        Public Shared Operator /(ByVal a As Field, ByVal b As Object) As Object
            Return V(a) / Unwrap(b)
        End Operator
        Public Shared Operator /(ByVal a As Object, ByVal b As Field) As Object
            Return Unwrap(a) / V(b)
        End Operator
        Public Shared Operator \(ByVal a As Field, ByVal b As Field) As Object
            Return V(a) \ V(b)
        End Operator
        Public Shared Operator \(ByVal a As Field, ByVal b As Object) As Object
            Return V(a) \ Unwrap(b)
        End Operator
        Public Shared Operator \(ByVal a As Object, ByVal b As Field) As Object
            Return Unwrap(a) \ V(b)
        End Operator
        Public Shared Operator Mod(ByVal a As Field, ByVal b As Field) As Object
            Return V(a) Mod V(b)
        End Operator
        Public Shared Operator Mod(ByVal a As Field, ByVal b As Object) As Object
            Return V(a) Mod Unwrap(b)
        End Operator
        Public Shared Operator Mod(ByVal a As Object, ByVal b As Field) As Object
            Return Unwrap(a) Mod V(b)
        End Operator
        Public Shared Operator &(ByVal a As Field, ByVal b As Field) As Object
            Return V(a) & V(b)
        End Operator
        Public Shared Operator &(ByVal a As Field, ByVal b As Object) As Object
            Return V(a) & Unwrap(b)
        End Operator
        Public Shared Operator &(ByVal a As Object, ByVal b As Field) As Object
            Return Unwrap(a) & V(b)
        End Operator
        Public Shared Operator -(ByVal a As Field) As Object
            Return -V(a)
        End Operator

        Private Shared Function V(ByVal f As Field) As Object
            If f Is Nothing Then Return Nothing
            Return f.Value
        End Function
#End Region
    End Class

    ''' <summary>The columns of a Recordset, by name or by number.</summary>
    Public Class Fields
        Private ReadOnly m_Rs As Recordset

        Friend Sub New(ByVal rs As Recordset)
            m_Rs = rs
        End Sub

        Default Public ReadOnly Property Item(ByVal Index As Object) As Field
            Get
                Return m_Rs.FieldAt(Index)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return m_Rs.FieldCount
            End Get
        End Property
    End Class

    Public Class RecordsetClass
        Inherits Recordset
    End Class

End Namespace
