' Opens the PIRECORD or QTRECORD Access table chosen by ProSinMdl01.Para, seeks the row whose
' PINUMBER equals PINO, replaces its null fields, copies its values into module variables and this
' form's text boxes, then passes control to CallPiQtFile. The shared ProSinMdl01.Rs2/Conn2 pair
' and its RsOp2 flag carry the open state between methods, and CloseRsConn later closes every
' recordset whose RsOp flag is "Y". When GoVer is neither LOCAL nor AZURE, each recordset gets its
' own Jet connection. Otherwise Rs2 is opened on TempConn after CheckDbConnecting.
Imports System.Math
Imports ADODB
Imports System.Data.OleDb
Partial Public Class ExpPiQtStm2
    Inherits System.Windows.Forms.Form

    Public Sub TEXTX()

    End Sub
    ''' <summary>
    ''' Walks the ten shared recordset slots and closes only those flagged "Y". Each flag is reset
    ''' to "", so a second call does nothing for that slot.
    ''' </summary>
    Public Sub CloseRsConn()
        ' Outside LOCAL/AZURE mode each recordset has its own connection, so the recordset is
        ' closed first and then its connection.
        If ProSinMdl01.GoVer <> "LOCAL" And ProSinMdl01.GoVer <> "AZURE" Then
            If ProSinMdl01.RsOp1 = "Y" Then
                ProSinMdl01.Rs1.Close()
                ProSinMdl01.Conn1.Close()
                ProSinMdl01.RsOp1 = ""
            End If
            If ProSinMdl01.RsOp2 = "Y" Then
                ProSinMdl01.Rs2.Close()
                ProSinMdl01.Conn2.Close()
                ProSinMdl01.RsOp2 = ""
            End If
            If ProSinMdl01.RsOp3 = "Y" Then
                ProSinMdl01.Rs3.Close()
                ProSinMdl01.Conn3.Close()
                ProSinMdl01.RsOp3 = ""
            End If
            If ProSinMdl01.RsOp4 = "Y" Then
                ProSinMdl01.Rs4.Close()
                ProSinMdl01.Conn4.Close()
                ProSinMdl01.RsOp4 = ""
            End If
            If ProSinMdl01.RsOp5 = "Y" Then
                ProSinMdl01.Rs5.Close()
                ProSinMdl01.Conn5.Close()
                ProSinMdl01.RsOp5 = ""
            End If
            If ProSinMdl01.RsOp6 = "Y" Then
                ProSinMdl01.Rs6.Close()
                ProSinMdl01.Conn6.Close()
                ProSinMdl01.RsOp6 = ""
            End If
            If ProSinMdl01.RsOp7 = "Y" Then
                ProSinMdl01.Rs7.Close()
                ProSinMdl01.Conn7.Close()
                ProSinMdl01.RsOp7 = ""
            End If
            If ProSinMdl01.RsOp8 = "Y" Then
                ProSinMdl01.Rs8.Close()
                ProSinMdl01.Conn8.Close()
                ProSinMdl01.RsOp8 = ""
            End If
            If ProSinMdl01.RsOp9 = "Y" Then
                ProSinMdl01.Rs9.Close()
                ProSinMdl01.Conn9.Close()
                ProSinMdl01.RsOp9 = ""
            End If
            If ProSinMdl01.RsOp10 = "Y" Then
                ProSinMdl01.Rs10.Close()
                ProSinMdl01.Conn10.Close()
                ProSinMdl01.RsOp10 = ""
            End If
        Else
            ' In LOCAL/AZURE mode Rs2 is opened on the shared TempConn rather than on Conn2, so
            ' only the recordsets are closed here.
            If ProSinMdl01.RsOp1 = "Y" Then
                ProSinMdl01.Rs1.Close()
                ProSinMdl01.RsOp1 = ""
            End If
            If ProSinMdl01.RsOp2 = "Y" Then
                ProSinMdl01.Rs2.Close()
                ProSinMdl01.RsOp2 = ""
            End If
            If ProSinMdl01.RsOp3 = "Y" Then
                ProSinMdl01.Rs3.Close()
                ProSinMdl01.RsOp3 = ""
            End If
            If ProSinMdl01.RsOp4 = "Y" Then
                ProSinMdl01.Rs4.Close()
                ProSinMdl01.RsOp4 = ""
            End If
            If ProSinMdl01.RsOp5 = "Y" Then
                ProSinMdl01.Rs5.Close()
                ProSinMdl01.RsOp5 = ""
            End If
            If ProSinMdl01.RsOp6 = "Y" Then
                ProSinMdl01.Rs6.Close()
                ProSinMdl01.RsOp6 = ""
            End If
            If ProSinMdl01.RsOp7 = "Y" Then
                ProSinMdl01.Rs7.Close()
                ProSinMdl01.RsOp7 = ""
            End If
            If ProSinMdl01.RsOp8 = "Y" Then
                ProSinMdl01.Rs8.Close()
                ProSinMdl01.RsOp8 = ""
            End If
            If ProSinMdl01.RsOp9 = "Y" Then
                ProSinMdl01.Rs9.Close()
                ProSinMdl01.RsOp9 = ""
            End If
            If ProSinMdl01.RsOp10 = "Y" Then
                ProSinMdl01.Rs10.Close()
                ProSinMdl01.RsOp10 = ""
            End If
        End If
    End Sub
    ''' <summary>
    ''' Opens Rs2 on the record table for the current mode and loads record PINO into the form. If
    ''' the record is absent, it reports an error, releases Rs2 and closes the form.
    ''' </summary>
    Public Sub CallPircPiFileForCmd0Trn2()
        If ProSinMdl01.GoVer <> "LOCAL" And ProSinMdl01.GoVer <> "AZURE" Then 'Module1
            ' PI modes use PIRECORD and QT modes use QTRECORD. If Para matches neither, Mdb2 and
            ' SqlString2 keep whatever values they already held.
            If ProSinMdl01.Para = "ODAM" Or ProSinMdl01.Para = "ODAD" Or ProSinMdl01.Para = "PIR" Then
                AdoPiRcFile()
                ' The trailing semicolon ends the Data Source entry, because the password keyword
                ' is appended right after it in the connection string.
                ProSinMdl01.Mdb2 = ProSinMdl01.OperDir + "PIRECORD.MDB;"
                ProSinMdl01.SqlString2 = "PIRECORD"
            End If
            If ProSinMdl01.Para = "QTAM" Or ProSinMdl01.Para = "QTAD" Or ProSinMdl01.Para = "QTR" Then
                AdoQtrcFile()
                ProSinMdl01.Mdb2 = ProSinMdl01.OperDir + "QTRECORD.MDB;"
                ProSinMdl01.SqlString2 = "QTRECORD"
            End If
            If ProSinMdl01.Para = "ODPRNT" Or ProSinMdl01.Para = "ODEXCEL" Then

            End If
            ' A fresh connection and recordset are created on every call. RsOp2 is set to "Y" only
            ' after the open succeeds.
            ProSinMdl01.Conn2 = New ADODB.Connection
            ProSinMdl01.Rs2 = New ADODB.Recordset
            ' Jet 4.0 provider with the shared password PSWD. The options value -1
            ' (adConnectUnspecified) makes the open synchronous.
            ProSinMdl01.Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + ProSinMdl01.Mdb2 + " Jet OLEDB:Database Password=" + ProSinMdl01.PSWD + ";", "", "", -1)
            ' Seek further down needs a server-side cursor, a named Index and a table opened with
            ' adCmdTableDirect. Changing any of these makes the Seek fail.
            ProSinMdl01.Rs2.CursorLocation = CursorLocationEnum.adUseServer
            ProSinMdl01.Rs2.Index = "PINUMBER"
            ProSinMdl01.Rs2.Open(ProSinMdl01.SqlString2, ProSinMdl01.Conn2, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            ProSinMdl01.RsOp2 = "Y"

        Else
            ' This branch also accepts PIPRC, PIPKGS and QTPRC, which the connection-per-recordset
            ' branch does not handle.
            If ProSinMdl01.Para = "ODAM" Or ProSinMdl01.Para = "ODAD" Or ProSinMdl01.Para = "PIR" Or _
           ProSinMdl01.Para = "PIPRC" Or ProSinMdl01.Para = "PIPKGS" Then
                TempMdb = ProSinMdl01.OperDir + "PIRECORD.MDB"
                TempsqlStr = "PIRECORD"
                ' Dir returns an empty string when the file is missing, so the file routine runs
                ' here only when the database does not exist yet.
                If Trim(Dir(TempMdb)) = "" Then AdoPiRcFile()
            End If
            If ProSinMdl01.Para = "QTAM" Or ProSinMdl01.Para = "QTAD" Or ProSinMdl01.Para = "QTR" Or _
                   ProSinMdl01.Para = "QTPRC" Then
                TempMdb = ProSinMdl01.OperDir + "QTRECORD.MDB"
                TempsqlStr = "QTRECORD"
                If Trim(Dir(TempMdb)) = "" Then AdoQtrcFile()
            End If
            If ProSinMdl01.Para = "ODPRNT" Or ProSinMdl01.Para = "ODEXCEL" Then

            End If
            ' Runs right before the open below, which uses TempConn instead of creating a
            ' connection of its own.
            CheckDbConnecting()
            ProSinMdl01.Rs2 = New ADODB.Recordset
            ProSinMdl01.Rs2.CursorLocation = CursorLocationEnum.adUseServer
            ProSinMdl01.Rs2.Index = "PINUMBER"
            ProSinMdl01.Rs2.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            ProSinMdl01.RsOp2 = "Y"
        End If
        ' Moves to the first row whose PINUMBER equals PINO. With no match the recordset is at EOF
        ' and the error branch runs.
        ProSinMdl01.Rs2.Seek(PINO, SeekEnum.adSeekFirstEQ)
        If Not ProSinMdl01.Rs2.EOF Then
            For i As Integer = 0 To (ProSinMdl01.Rs2.Fields.Count - 1)
                ' Type 202 is adVarWChar, so a null text field becomes "" and any other null
                ' becomes 0. For example, a null RATE turns into 0 and a null CUSTOMER into "".
                ' This keeps the reads below from meeting DBNull, and the Update writes these
                ' replacements back.
                If IsDBNull(ProSinMdl01.Rs2.Fields.Item(i).Value) Then
                    If ProSinMdl01.Rs2.Fields.Item(i).Type = 202 Then
                        ProSinMdl01.Rs2.Fields.Item(i).Value = ""
                    Else
                        ProSinMdl01.Rs2.Fields.Item(i).Value = 0
                    End If
                End If
            Next i
            ' PINO is overwritten with the stored key, so later code sees the value exactly as it
            ' is kept in the table.
            PINO = ProSinMdl01.Rs2.Fields.Item("PINUMBER").Value
            MCSODR = ProSinMdl01.Rs2.Fields.Item("CSODR").Value
            MCSTM = ProSinMdl01.Rs2.Fields.Item("TLE").Value
            MCNTY = ProSinMdl01.Rs2.Fields.Item("COUNTRY").Value
            MQDLR = ProSinMdl01.Rs2.Fields.Item("QDLR").Value
            MRATE = ProSinMdl01.Rs2.Fields.Item("RATE").Value
            MQRAT = ProSinMdl01.Rs2.Fields.Item("QRAT").Value
            MPUMK = ProSinMdl01.Rs2.Fields.Item("PUMRK").Value
            MPTERM = ProSinMdl01.Rs2.Fields.Item("PTERM").Value
            MPFT = ProSinMdl01.Rs2.Fields.Item("QPFT").Value
            MDCI = ProSinMdl01.Rs2.Fields.Item("AM").Value
            MCAC = ProSinMdl01.Rs2.Fields.Item("QCAC").Value
            MFRT = ProSinMdl01.Rs2.Fields.Item("FREIGHT").Value
            MINS = ProSinMdl01.Rs2.Fields.Item("INSUR").Value
            ' An empty shipping mark defaults to "2" when Version is CN and to "1" otherwise. The
            ' default is stored both in the field and in FRTCAC.
            If Trim(ProSinMdl01.Rs2.Fields.Item("SHMK").Value) = "" Then
                If ProSinMdl01.Version = "CN" Then
                    ProSinMdl01.Rs2.Fields.Item("SHMK").Value = "2"
                    FRTCAC = "2"
                Else
                    ProSinMdl01.Rs2.Fields.Item("SHMK").Value = "1"
                    FRTCAC = "1"
                End If
            Else
                FRTCAC = ProSinMdl01.Rs2.Fields.Item("SHMK").Value
            End If
            ' Persists the null replacements and any default SHMK before the values are shown, so
            ' the table and the form agree.
            ProSinMdl01.Rs2.Update()
            Text30.Text = ProSinMdl01.Rs2.Fields.Item("PINUMBER").Value
            Text31.Text = ProSinMdl01.Rs2.Fields.Item("TLE").Value
            ' MCSTM is read again from the text box in trimmed form, replacing the untrimmed value
            ' taken from TLE above.
            MCSTM = Trim(Text31.Text)
            Text32.Text = ProSinMdl01.Rs2.Fields.Item("COUNTRY").Value
            Text33.Text = ProSinMdl01.Rs2.Fields.Item("DATE").Value
            Text34.Text = ProSinMdl01.Rs2.Fields.Item("TERMS").Value
            Text35.Text = ProSinMdl01.Rs2.Fields.Item("PTERM").Value
            Text36.Text = ProSinMdl01.Rs2.Fields.Item("QDLR").Value
            Text37.Text = ProSinMdl01.Rs2.Fields.Item("RATE").Value
            Text38.Text = ProSinMdl01.Rs2.Fields.Item("QRAT").Value
            Text39.Text = ProSinMdl01.Rs2.Fields.Item("FREIGHT").Value
            Text310.Text = ProSinMdl01.Rs2.Fields.Item("INSUR").Value
            Text311.Text = ProSinMdl01.Rs2.Fields.Item("AM").Value
            Text312.Text = ProSinMdl01.Rs2.Fields.Item("QPFT").Value
            Text313.Text = ProSinMdl01.Rs2.Fields.Item("QCAC").Value
            Text314.Text = ProSinMdl01.Rs2.Fields.Item("MAKER").Value
            Text315.Text = ProSinMdl01.Rs2.Fields.Item("KEYIN").Value
            Text316.Text = ProSinMdl01.Rs2.Fields.Item("CUSTOMER").Value
            Text317.Text = ProSinMdl01.Rs2.Fields.Item("ADDRESS").Value
            Text318.Text = ProSinMdl01.Rs2.Fields.Item("CITY").Value
            Text319.Text = ProSinMdl01.Rs2.Fields.Item("SHMK").Value '3000=UPS 3020=DHL
            Text321.Text = ProSinMdl01.Rs2.Fields.Item("SHMK1").Value '3000=UPS 3020=DHL
            Text322.Text = ProSinMdl01.Rs2.Fields.Item("SHMK2").Value
            Text323.Text = ProSinMdl01.Rs2.Fields.Item("SHMK3").Value
            Text324.Text = ProSinMdl01.Rs2.Fields.Item("SHMK4").Value
            Text325.Text = ProSinMdl01.Rs2.Fields.Item("SHMK5").Value
            Text326.Text = ProSinMdl01.Rs2.Fields.Item("SHMK6").Value
            Text327.Text = ProSinMdl01.Rs2.Fields.Item("SHMK7").Value
            Text338.Text = ProSinMdl01.Rs2.Fields.Item("SHMK8").Value
            Text329.Text = ProSinMdl01.Rs2.Fields.Item("SHMK9").Value
            Text330.Text = ProSinMdl01.Rs2.Fields.Item("SHMK10").Value
            ' Rs2 is still open here with RsOp2 set to "Y", so CallPiQtFile can keep working with
            ' the current record.
            CallPiQtFile()
        Else
            ' No row matched PINO.
            MsgBox("SOMETHING WRONG !!!!!")
            If ProSinMdl01.GoVer <> "LOCAL" And ProSinMdl01.GoVer <> "AZURE" Then 'Module1
                ProSinMdl01.Rs2.Close()
                ProSinMdl01.Conn2.Close()
                ' "N" also counts as not open, because CloseRsConn acts only on "Y" and will skip
                ' this slot.
                ProSinMdl01.RsOp2 = "N"
            Else
                ProSinMdl01.Rs2.Close()
                ProSinMdl01.RsOp2 = "N"
            End If
            ' Closing the form ends the load, so no text boxes are filled for a missing record.
            Me.Close()
        End If
    End Sub
End Class
