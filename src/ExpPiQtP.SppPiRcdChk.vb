' Looks up one record by the PINUMBER index in the PIRECORD or QTRECORD table, picked by PIQT,
' copies its header fields into shared variables and then calls SppPrt. Outside the LOCAL and
' AZURE modes the method opens its own Jet connection and closes it when done. In those two modes
' CheckDbConnecting provides Conn2, which is left open afterwards. If no record matches PINO, a
' message is shown and the whole program ends.
Imports ADODB
Partial Public Class ExpPiQtP
    Inherits System.Windows.Forms.Form

    Public Sub SppPiRcdChk()
        ' Top and Left work out to 0 whatever the scale factors are. Height and Width are 7200 and
        ' 9600 units multiplied by ScrRate and ScrRate2.
        Me.Top = ScrRate * 0
        Me.Left = ScrRate2 * 0
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600
        ' The two PIQT checks are independent. A PIQT other than PI or QT leaves Mdb2 and
        ' SqlString2 with whatever values they held before.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            If PIQT = "PI" Then
                AdoPiRcFile()
                Mdb2 = OperDir & "PIRECORD.MDB;"
                SqlString2 = "PIRECORD"
            End If
            If PIQT = "QT" Then
                AdoQtrcFile()
                Mdb2 = OperDir & "QTRECORD.MDB;"
                SqlString2 = "QTRECORD"
            End If
            Conn2 = New ADODB.Connection
            Rs2 = New ADODB.Recordset
            ' Mdb2 already ends in a semicolon, so the password clause can follow the data source
            ' directly.
            Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 & "Jet OLEDB:Database Password=" & PSWD & ";")
            ' Setting Index and calling Seek need a server-side cursor on a table opened with
            ' adCmdTableDirect, so these settings belong together.
            Rs2.CursorLocation = CursorLocationEnum.adUseServer
            Rs2.Index = "PINUMBER"
            Rs2.Open(SqlString2, Conn2, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOp2 = "Y"
        Else
            If PIQT = "PI" Then
                TempMdb = OperDir & "PIRECORD.MDB"
                TempsqlStr = "PIRECORD"
            End If
            If PIQT = "QT" Then
                TempMdb = OperDir & "QTRECORD.MDB"
                TempsqlStr = "QTRECORD"
            End If
            ' Conn2 comes from CheckDbConnecting in this mode instead of being opened here.
            CheckDbConnecting()
            Rs2 = New ADODB.Recordset
            Rs2.CursorLocation = CursorLocationEnum.adUseServer
            Rs2.Index = "PINUMBER"
            Rs2.Open(SqlString2, Conn2, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOp2 = "Y"
        End If
        ' Requery refreshes the keyset before the search. Index is then set again so the Seek
        ' below runs against PINUMBER.
        Rs2.Requery()
        Rs2.Index = "PINUMBER"
        ' adSeekFirstEQ moves to the first row whose key equals PINO. If no row matches, EOF is
        ' true.
        Rs2.Seek(PINO, SeekEnum.adSeekFirstEQ)
        If Not Rs2.EOF Then
            ' Text fields that are blank or only spaces become an empty string. Otherwise the
            ' untrimmed value is kept.
            If Trim(Rs2.Fields("CUSTOMER").Value) <> "" Then
                CSTMNAME = Rs2.Fields("CUSTOMER").Value
            Else
                CSTMNAME = ""
            End If
            If Trim(Rs2.Fields("ADDRESS").Value) <> "" Then
                MADDA = Rs2.Fields("ADDRESS").Value
            Else
                MADDA = ""
            End If
            If Trim(Rs2.Fields("CITY").Value) <> "" Then
                MADDB = Rs2.Fields("CITY").Value
            Else
                MADDB = ""
            End If
            If Trim(Rs2.Fields("TERMS").Value) <> "" Then
                MTERM = Rs2.Fields("TERMS").Value
            Else
                MTERM = ""
            End If
            If Trim(Rs2.Fields("PTERM").Value) <> "" Then
                MPTERM = Rs2.Fields("PTERM").Value
            Else
                MPTERM = ""
            End If
            If Trim(Rs2.Fields("QDLR").Value) <> "" Then
                MDLR = Rs2.Fields("QDLR").Value
            Else
                MDLR = ""
            End If
            ' MDCI comes from the form's option buttons, not from the record. If none of the five
            ' listed buttons is checked, MDCI is 2.
            If OptDci0.Checked = True Then
                MDCI = "0"
            Else
                If OptDci1.Checked = True Then
                    MDCI = "1"
                Else
                    If OptDci3.Checked = True Then
                        MDCI = "3"
                    Else
                        If OptDci4.Checked = True Then
                            MDCI = "4"
                        Else
                            If OptDci5.Checked = True Then
                                MDCI = "5"
                            Else
                                MDCI = "2"
                            End If
                        End If
                    End If
                End If
            End If
            ' A blank QCAC defaults to 2, not to an empty string.
            If Trim(Rs2.Fields("QCAC").Value) <> "" Then
                MCAC = Rs2.Fields("QCAC").Value
            Else
                MCAC = "2"
            End If
            ' For the numeric fields, both zero and null end up as 0.
            If Rs2.Fields("QRAT").Value <> 0 And Not IsDBNull(Rs2.Fields("QRAT").Value) Then
                MQRAT = Rs2.Fields("QRAT").Value
            Else
                MQRAT = 0
            End If
            If Rs2.Fields("QPFT").Value <> 0 And Not IsDBNull(Rs2.Fields("QPFT").Value) Then
                MPFT = Rs2.Fields("QPFT").Value
            Else
                MPFT = 0
            End If
            If Rs2.Fields("INSUR").Value <> 0 And Not IsDBNull(Rs2.Fields("INSUR").Value) Then
                MINS = Rs2.Fields("INSUR").Value
            Else
                MINS = 0
            End If
            If Rs2.Fields("FREIGHT").Value <> 0 And Not IsDBNull(Rs2.Fields("FREIGHT").Value) Then
                MFRT = Rs2.Fields("FREIGHT").Value
            Else
                MFRT = 0
            End If
            If Trim(Rs2.Fields("DATE").Value) <> "" Then
                MDATE = Rs2.Fields("DATE").Value
            Else
                MDATE = ""
            End If
            ' The recordset is closed before SppPrt runs, so SppPrt can rely only on the variables
            ' set above.
            Rs2.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn2.Close()
                RsOp2 = "N"
            End If
            SppPrt()
        Else
            Rs2.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn2.Close()
            End If
            RsOp2 = "N"
            ' End stops the whole application at once after the message is closed.
            MsgBox("SOMETHING WRONG, PLEASE EXIT THE SYSTEM AND THEN IN AGAIN !")
            End
        End If
    End Sub
End Class
