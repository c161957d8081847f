' Copies the packing figures of the current Rs1 row into Rs5 and, when Rs1 names a factory, into
' that factory's TABLE1 row with the same NBR. GoVer decides whether the factory table is reached
' through a fresh Jet connection or through the existing TempConn.
Partial Public Class ExpPkTutor
    Inherits System.Windows.Forms.Form

    Public Sub DoStdPkgToPiFcty()
        Rs5!NW = Rs1!NW                              '淨重
        Rs5!GW = Rs1!GW                              '毛重
        Rs5!QNTY = Rs1!SQ                            '每包數量
        Rs5!PACK = Rs1!MEA
        ' Volume per pack is MEA divided by SQ to four decimals; MEA 1.5 and SQ 4 give 0.375.
        Rs5!MEA = Math.Round(Rs1!MEA / Rs1!SQ, 4)    '每包材積
        Rs5.Update()
        If Trim(Rs1!FCTY) <> "" Then
            MFA = Rs1!FCTY
            ' Other versions open the factory's own password-protected .MDB, named by the factory
            ' code.
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                AdoFctyFile()
                Conn8 = New ADODB.Connection
                Rs8 = New ADODB.Recordset
                Mdb8 = OFctyDir & MFA & ".MDB;"
                Conn8.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb8 & "Jet OLEDB:Database Password=" & PSWD & ";")
                Rs8.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                SqlString8 = "TABLE1"
                ' Index is set before a table-direct, server-side open so Seek on NBR can work.
                Rs8.Index = "NBR"
                Rs8.Open(SqlString8, Conn8, _
                                      ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOp8 = "Y"
            Else
                TempMdb = OFctyDir & MFA & ".MDB"
                TempsqlStr = "TABLE1"
                Rs8 = New ADODB.Recordset
                Rs8.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                Rs8.Index = "NBR"
                Rs8.Open(TempsqlStr, TempConn, _
                                      ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOp8 = "Y"
            End If
            Rs8.Seek(Rs1!NBR, ADODB.SeekEnum.adSeekFirstEQ)
            ' With no matching NBR the factory row is left untouched.
            If Not Rs8.EOF Then
                Rs8!QNTY = Rs1!SQ                            '每包數量
                Rs8!PACK = Rs1!MEA
                Rs8!NW = Rs1!NW                              '淨重
                Rs8!GW = Rs1!GW                              '毛重
                Rs8!MEA = Math.Round(Rs1!MEA / Rs1!SQ, 4)    '每包材積
                Rs8.Update()
            End If
            Rs8.Close()
            ' Only a connection opened here is closed; TempConn stays open.
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn8.Close()
            End If
            RsOp8 = "N"
            MFA = ""
        End If
    End Sub
End Class
