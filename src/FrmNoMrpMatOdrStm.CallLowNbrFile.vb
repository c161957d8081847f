' Names the order "LOW" plus the trimmed PINO, calls LowNbrFile while TODES is "NOMRP", then opens
' that order's MDB table in Rs27 for editing and sets RsOp27 to "Y".
Imports ADODB

Partial Public Class FrmNoMrpMatOdrStm
    Inherits System.Windows.Forms.Form

    Public Sub CallLowNbrFile() 'Write LOW Nbr StkOdr 要貨單
        MfaBom.LOWNBRODR = "LOW" & Trim(ExpTableStru.PINO) 'New INO
        'StkOdr Name^^

        ExpTableStru.TODES = "NOMRP"
        Call LowNbrFile()
        ExpTableStru.TODES = ""

        Mdb27 = MatStkOdrDir + MfaBom.LOWNBRODR + ".MDB;"
        SqlString27 = "TABLE1"
        Conn27 = New ADODB.Connection
        Rs27 = New ADODB.Recordset

        Conn27.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb27 & " Jet OLEDB:Database Password=" & PSWD & ";", "", "", -1)
        Rs27.CursorLocation = CursorLocationEnum.adUseServer
        ' Index works only with a server-side cursor opened table-direct, so it is set before
        ' Open.
        Rs27.Index = "GMKNOLOW1"
        Rs27.Open(SqlString27, Conn27, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        RsOp27 = "Y"

    End Sub

End Class
