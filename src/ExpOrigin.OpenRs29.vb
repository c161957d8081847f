' Opens the CSTMLIST table from CSTMLIST.MDB under OCstmDir through a password-protected Jet
' connection, as an indexed server-side keyset recordset, and sets RsOp29 to "Y".
Imports ADODB
Imports ADOX
Imports JRO

Partial Public Class ExpOrigin
    Inherits System.Windows.Forms.Form
#Region "窗体参数声明区"
    Public Sub OpenRs29()
        AdoCstmList()
        ' The trailing semicolon ends the Data Source clause in the connection string built below.
        Mdb29 = OCstmDir & "CSTMLIST.MDB;"
        Conn29 = New ADODB.Connection
        Rs29 = New ADODB.Recordset
        Conn29.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb29 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs29.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        ' Index lookups need the server cursor and table-direct open set by the neighbouring
        ' lines.
        Rs29.Index = "SNME"
        SqlString29 = "CSTMLIST"
        Rs29.Open(SqlString29, Conn29, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        RsOp29 = "Y"
    End Sub

#End Region

End Class
