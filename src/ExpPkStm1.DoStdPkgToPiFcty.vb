' Copies a source row's net weight, gross weight, quantity and measurement into Rs5, storing
' measurement per unit as MEA divided by SQ. When the row names a factory, it opens that factory's
' TABLE1, seeks the row by NBR and writes the same values there. Rs1 and Rs5 must already be
' positioned on the rows to use.
Partial Public Class ExpPkStm1
    Inherits System.Windows.Forms.Form

    Public Sub DoStdPkgToPiFcty()

        Rs5.Fields("NW").Value = Rs1.Fields("NW").Value
        Rs5.Fields("GW").Value = Rs1.Fields("GW").Value
        Rs5.Fields("QNTY").Value = Rs1.Fields("SQ").Value
        Rs5.Fields("PACK").Value = Rs1.Fields("MEA").Value
        ' Measurement is divided by quantity and rounded to 4 places, so MEA 12.5 with SQ 3 gives
        ' 4.1667.
        Rs5.Fields("MEA").Value = Math.Round((Rs1.Fields("MEA").Value / Rs1.Fields("SQ").Value), 4)
        Rs5.Update()

        ' A blank factory code skips the factory copy entirely.
        If Trim(Rs1.Fields("FCTY").Value) <> "" Then

            MFA = Rs1.Fields("FCTY").Value
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then


                AdoFctyFile()


                Conn8 = New ADODB.ConnectionClass
                Rs8 = New ADODB.RecordsetClass


                Mdb8 = OFctyDir & MFA & ".MDB;"
                Conn8.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb8 & "Jet OLEDB:Database Password=" & PSWD & ";")
                Rs8.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                SqlString8 = "TABLE1"
                ' ADO's Seek needs a server-side cursor, an index set before Open, and a
                ' table-direct open.
                Rs8.Index = "NBR"
                Rs8.Open(SqlString8, Conn8, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOp8 = "Y"
            Else
                TempMdb = OFctyDir & MFA & ".MDB"
                TempsqlStr = "TABLE1"
                Rs8 = New ADODB.RecordsetClass
                Rs8.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                Rs8.Index = "NBR"
                Rs8.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOp8 = "Y"

            End If
            Rs8.Seek(Rs1.Fields("NBR").Value, ADODB.SeekEnum.adSeekFirstEQ)
            ' A number with no matching factory row is silently left unchanged.
            If Rs8.EOF = False Then
                Rs8.Fields("QNTY").Value = Rs1.Fields("SQ").Value
                Rs8.Fields("PACK").Value = Rs1.Fields("MEA").Value
                Rs8.Fields("NW").Value = Rs1.Fields("NW").Value
                Rs8.Fields("GW").Value = Rs1.Fields("GW").Value
                Rs8.Fields("MEA").Value = Math.Round((Rs1.Fields("MEA").Value / Rs1.Fields("SQ").Value), 4)
                Rs8.Update()
            End If

            Rs8.Close()
            ' Only the connection this method opened is closed; TempConn stays open.
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn8.Close()
            End If
            RsOp8 = "N"
            MFA = ""
        End If
    End Sub

End Class
