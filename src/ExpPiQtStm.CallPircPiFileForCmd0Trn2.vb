' Loads one PI or QT record by number into the form's fields and text boxes, and releases the
' numbered recordsets afterwards. CallPircPiFileForCmd0Trn2 picks the table from Para and opens
' Rs2 on it. It seeks PINO, fills null fields, copies the values out and then calls CallPiQtFile.
' The RsOp1 to RsOp10 flags record which recordsets are open, and CloseRsConn uses them. GoVer
' decides whether each recordset has its own connection or uses the shared TempConn.
Imports ADODB

Partial Public Class ExpPiQtStm
    Inherits System.Windows.Forms.Form

    Public Sub TEXTX()

    End Sub

    ''' <summary>
    ''' Closes every recordset slot whose flag is "Y" and resets that flag to "", so a second call
    ''' closes nothing twice.
    ''' </summary>
    Sub CloseRsConn()
        ' Outside LOCAL and AZURE each slot's connection is closed too. In those two modes only
        ' the recordset is closed, because Rs2 there is opened on the shared TempConn.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            If RsOp1 = "Y" Then
                Rs1.Close() : Conn1.Close() : RsOp1 = "" : End If
            If RsOp2 = "Y" Then
                Rs2.Close() : Conn2.Close() : RsOp2 = "" : End If
            If RsOp3 = "Y" Then
                Rs3.Close() : Conn3.Close() : RsOp3 = "" : End If
            If RsOp4 = "Y" Then
                Rs4.Close() : Conn4.Close() : RsOp4 = "" : End If
            If RsOp5 = "Y" Then
                Rs5.Close() : Conn5.Close() : RsOp5 = "" : End If
            If RsOp6 = "Y" Then
                Rs6.Close() : Conn6.Close() : RsOp6 = "" : End If
            If RsOp7 = "Y" Then
                Rs7.Close() : Conn7.Close() : RsOp7 = "" : End If
            If RsOp8 = "Y" Then
                Rs8.Close() : Conn8.Close() : RsOp8 = "" : End If
            If RsOp9 = "Y" Then
                Rs9.Close() : Conn9.Close() : RsOp9 = "" : End If
            If RsOp10 = "Y" Then
                Rs10.Close() : Conn10.Close() : RsOp10 = "" : End If
        Else
            If RsOp1 = "Y" Then
                Rs1.Close() : RsOp1 = "" : End If
            If RsOp2 = "Y" Then
                Rs2.Close() : RsOp2 = "" : End If
            If RsOp3 = "Y" Then
                Rs3.Close() : RsOp3 = "" : End If
            If RsOp4 = "Y" Then
                Rs4.Close() : RsOp4 = "" : End If
            If RsOp5 = "Y" Then
                Rs5.Close() : RsOp5 = "" : End If
            If RsOp6 = "Y" Then
                Rs6.Close() : RsOp6 = "" : End If
            If RsOp7 = "Y" Then
                Rs7.Close() : RsOp7 = "" : End If
            If RsOp8 = "Y" Then
                Rs8.Close() : RsOp8 = "" : End If
            If RsOp9 = "Y" Then
                Rs9.Close() : RsOp9 = "" : End If
            If RsOp10 = "Y" Then
                Rs10.Close() : RsOp10 = "" : End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the record table chosen by Para on Rs2 and leaves it open with RsOp2 = "Y" when PINO
    ''' is found. If PINO is missing, it closes Rs2 and the form.
    ''' </summary>
    Sub CallPircPiFileForCmd0Trn2()
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            If Para = "ODAM" Or Para = "ODAD" Or Para = "PIR" Then
                ' AdoPiRcFile is called on every pass in this mode. Mdb2 ends with ";" because it
                ' is joined directly to the password part of the connection string.
                Call ExpTableStru.AdoPiRcFile() : Mdb2 = OperDir & "PIRECORD.MDB;" : SqlString2 = "PIRECORD" : End If
            If Para = "QTAM" Or Para = "QTAD" Or Para = "QTR" Then
                Call ExpTableStru.AdoQtrcFile() : Mdb2 = OperDir & "QTRECORD.MDB;" : SqlString2 = "QTRECORD" : End If
            ' For Para values that match no branch, Mdb2 and SqlString2 keep whatever they held
            ' before.
            If Para = "ODPRNT" Or Para = "ODEXCEL" Then
            End If
            Conn2 = New ADODB.Connection()
            Rs2 = New ADODB.Recordset()
            Conn2.Open("Provider=microsoft.jet.oledb.4.0; " & "Data Source=" & Mdb2 & " Jet OLEDB:Database Password=" & PSWD & ";")
            Rs2.CursorLocation = CursorLocationEnum.adUseServer
            ' Seek needs a server-side cursor, an Index and a table opened with adCmdTableDirect.
            ' Without them the Seek below fails.
            Rs2.Index = "PINUMBER"
            Rs2.Open(SqlString2, Conn2, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOp2 = "Y"
        Else
            ' PIPRC and PIPKGS also map to PIRECORD here. The file-creating routine runs only when
            ' Dir finds no such file.
            If Para = "ODAM" Or Para = "ODAD" Or Para = "PIR" Or Para = "PIPRC" Or Para = "PIPKGS" Then TempMdb = OperDir & "PIRECORD.MDB" : TempsqlStr = "PIRECORD" : If Trim(Dir(TempMdb, FileAttribute.Normal)) = "" Then Call ExpTableStru.AdoPiRcFile()
            If Para = "QTAM" Or Para = "QTAD" Or Para = "QTR" Or Para = "QTPRC" Then TempMdb = OperDir & "QTRECORD.MDB" : TempsqlStr = "QTRECORD" : If Trim(Dir(TempMdb, FileAttribute.Normal)) = "" Then Call ExpTableStru.AdoQtrcFile()
            If Para = "ODPRNT" Or Para = "ODEXCEL" Then
            End If
            ' Rs2 is opened on TempConn right after this call.
            CheckDbConnecting()
            Rs2 = New ADODB.Recordset()
            Rs2.CursorLocation = CursorLocationEnum.adUseServer
            Rs2.Index = "PINUMBER"
            Rs2.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOp2 = "Y"
        End If
        ' Finds the first row whose PINUMBER equals PINO. If there is no match, EOF stays True.
        Rs2.Seek(PINO, SeekEnum.adSeekFirstEQ)
        If Rs2.EOF = False Then
            Dim i As Integer
            For i = 0 To Rs2.Fields.Count - 1
                ' Replaces each null so that the Trim and Text assignments below never meet
                ' DBNull. Type 202 (adVarWChar) gets "" and every other type gets 0. These changes
                ' are saved by the Update below.
                If IsDBNull(Rs2.Fields(i).Value) = True Then
                    If Rs2.Fields(i).Type = 202 Then
                        Rs2.Fields(i).Value = ""
                    Else
                        Rs2.Fields(i).Value = 0
                    End If
                End If
            Next
            PINO = Rs2.Fields("PINUMBER").Value : MCSODR = Rs2.Fields("CSODR").Value : MCSTM = Rs2.Fields("TLE").Value
            MCNTY = Rs2.Fields("COUNTRY").Value : MQDLR = Rs2.Fields("QDLR").Value : MRATE = Rs2.Fields("RATE").Value
            MQRAT = Rs2.Fields("QRAT").Value : MPUMK = Rs2.Fields("PUMRK").Value : MPTERM = Rs2.Fields("PTERM").Value
            MPFT = Rs2.Fields("QPFT").Value : MDCI = Rs2.Fields("AM").Value : MCAC = Rs2.Fields("QCAC").Value
            ' A blank SHMK gets a default that is written to the record and to FRTCAC. For
            ' example, "  " with Version "CN" gives "2", and any other Version gives "1". A
            ' non-blank SHMK is copied to FRTCAC unchanged.
            MFRT = Rs2.Fields("FREIGHT").Value : MINS = Rs2.Fields("INSUR").Value : If Trim(Rs2.Fields("SHMK").Value) = "" Then If Version = "CN" Then Rs2.Fields("SHMK").Value = "2" : FRTCAC = "2" Else Rs2.Fields("SHMK").Value = "1" : FRTCAC = "1" Else FRTCAC = Rs2.Fields("SHMK").Value
            ' Saves the null replacements and any SHMK default in a single write.
            Rs2.Update()
            Text30.Text = Rs2.Fields("PINUMBER").Value
            ' MCSTM is set again, this time trimmed from the text box.
            Text31.Text = Rs2.Fields("TLE").Value : MCSTM = Trim(Text31.Text)
            Text32.Text = Rs2.Fields("COUNTRY").Value
            Text33.Text = Rs2.Fields("DATE").Value
            Text34.Text = Rs2.Fields("TERMS").Value
            Text35.Text = Rs2.Fields("PTERM").Value
            Text36.Text = Rs2.Fields("QDLR").Value
            Text37.Text = Rs2.Fields("RATE").Value
            Text38.Text = Rs2.Fields("QRAT").Value
            Text39.Text = Rs2.Fields("FREIGHT").Value
            Text310.Text = Rs2.Fields("INSUR").Value
            Text311.Text = Rs2.Fields("AM").Value
            Text312.Text = Rs2.Fields("QPFT").Value
            Text313.Text = Rs2.Fields("QCAC").Value
            Text314.Text = Rs2.Fields("MAKER").Value
            Text315.Text = Rs2.Fields("KEYIN").Value
            Text316.Text = Rs2.Fields("CUSTOMER").Value
            Text317.Text = Rs2.Fields("ADDRESS").Value
            Text318.Text = Rs2.Fields("CITY").Value
            Text319.Text = Rs2.Fields("SHMK").Value
            Text321.Text = Rs2.Fields("SHMK1").Value
            Text322.Text = Rs2.Fields("SHMK2").Value
            Text323.Text = Rs2.Fields("SHMK3").Value
            Text324.Text = Rs2.Fields("SHMK4").Value
            Text325.Text = Rs2.Fields("SHMK5").Value
            Text326.Text = Rs2.Fields("SHMK6").Value
            Text327.Text = Rs2.Fields("SHMK7").Value
            Text328.Text = Rs2.Fields("SHMK8").Value
            Text329.Text = Rs2.Fields("SHMK9").Value
            Text330.Text = Rs2.Fields("SHMK10").Value
            ' Rs2 stays open here with RsOp2 = "Y", so CloseRsConn later closes it.
            Call CallPiQtFile()
        Else
            MsgBox("SOMETHING WRONG !!!!!")
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                ' RsOp2 is set to "N" rather than "", so CloseRsConn still treats the slot as
                ' closed.
                Rs2.Close() : Conn2.Close() : RsOp2 = "N"
            Else
                Rs2.Close() : RsOp2 = "N"
            End If
            ' Closes the form itself, after which the method stops.
            Close()
            Exit Sub
        End If
    End Sub

End Class
