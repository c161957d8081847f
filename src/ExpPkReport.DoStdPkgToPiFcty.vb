' Copies net weight, gross weight, quantity and carton count from Rs1's current row into Rs5,
' storing MEA as a per-unit value. If the row names a factory (FCTY), the same values are written
' to the matching NBR record of TABLE1 in that factory's .MDB. That table is then closed.
Imports ADODB

Partial Public Class ExpPkReport
    Inherits System.Windows.Forms.Form

    Public Sub DoStdPkgToPiFcty()
        Rs5.Fields("NW").Value = Rs1.Fields("NW").Value
        Rs5.Fields("GW").Value = Rs1.Fields("GW").Value
        Rs5.Fields("QNTY").Value = Rs1.Fields("SQ").Value
        Rs5.Fields("PACK").Value = Rs1.Fields("MEA").Value  '留紙箱數量
        ' Per-unit MEA is total MEA divided by SQ, rounded to 4 places; for example, MEA 2.5 and
        ' SQ 3 give 0.8333.
        Rs5.Fields("MEA").Value = Math.Round(Rs1.Fields("MEA").Value / Rs1.Fields("SQ").Value, 4)

        Rs5.Update()
        If Trim(Rs1.Fields("FCTY").Value) <> "" Then
            MFA = Rs1.Fields("FCTY").Value
            ' LOCAL and AZURE reuse the existing TempConn; any other GoVer calls AdoFctyFile and
            ' then opens its own password-protected Jet connection.
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                AdoFctyFile()
                Conn8 = New ADODB.Connection
                Rs8 = New ADODB.Recordset
                Mdb8 = OFctyDir + MFA + ".MDB;"
                Conn8.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + Mdb8 + "Jet OLEDB:Database Password=" + PSWD + ";")
                Rs8.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                SqlString8 = "TABLE1"
                ' The index is set before opening with adCmdTableDirect so that Seek can find rows
                ' by NBR.
                Rs8.Index = "NBR"
                Rs8.Open(SqlString8, Conn8, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOp8 = "Y"
            Else
                TempMdb = OFctyDir + MFA + ".MDB"
                TempsqlStr = "TABLE1"
                Rs8 = New ADODB.Recordset
                Rs8.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                Rs8.Index = "NBR"
                Rs8.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOp8 = "Y"
            End If

            Rs8.Seek(Rs1.Fields("NBR").Value, ADODB.SeekEnum.adSeekFirstEQ)
            ' When no record matches NBR, the factory file is left unchanged.
            If Not Rs8.EOF Then
                Rs8.Fields("QNTY").Value = Rs1.Fields("SQ").Value
                Rs8.Fields("PACK").Value = Rs1.Fields("MEA").Value
                Rs8.Fields("NW").Value = Rs1.Fields("NW").Value
                Rs8.Fields("GW").Value = Rs1.Fields("GW").Value
                Rs8.Fields("MEA").Value = Math.Round(Rs1.Fields("MEA").Value / Rs1.Fields("SQ").Value, 4)
                Rs8.Update()
            End If
            Rs8.Close()
            ' Only the connection opened here is closed; TempConn stays open.
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn8.Close()
            End If
            RsOp8 = "N"
            MFA = ""
        End If
    End Sub

End Class
