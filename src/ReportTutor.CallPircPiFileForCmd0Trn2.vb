' Loads one PI or QT record into this form and releases the database handles afterwards.
' CallPircPiFileForCmd0Trn2 picks the PIRECORD or QTRECORD database from Para and seeks the record
' whose PINUMBER equals PINO. It turns null fields into blanks or zeros, fills in a default SHMK,
' saves the row, copies its values into the M-prefixed variables and the Text3xx boxes, and then
' calls CallPiQtFile. GoVer decides who owns the connection. Outside LOCAL/AZURE, Conn2 is opened
' here for Rs2 alone; in LOCAL/AZURE, Rs2 runs on the shared TempConn. The RsOp flags record which
' slots CloseRsConn must close.
Partial Public Class ReportTutor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Goes through ten recordset slots and closes only those whose RsOp flag is "Y". It clears
    ''' each flag to "", so a second call closes nothing again.
    ''' </summary>
    Public Sub CloseRsConn()
        ' Outside LOCAL/AZURE, each slot owns its own ConnN, so the connection is closed together
        ' with its recordset.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            If RsOp1 = "Y" Then
                Rs1.Close()
                Conn1.Close()
                RsOp1 = ""
            End If

            If RsOp2 = "Y" Then
                Rs2.Close()
                Conn2.Close()
                RsOp2 = ""
            End If

            If RsOp3 = "Y" Then
                Rs3.Close()
                Conn3.Close()
                RsOp3 = ""
            End If


            If RsOp4 = "Y" Then
                Rs4.Close()
                Conn4.Close()
                RsOp4 = ""
            End If


            If RsOp5 = "Y" Then
                Rs5.Close()
                Conn5.Close()
                RsOp5 = ""
            End If


            If RsOp6 = "Y" Then
                Rs6.Close()
                Conn6.Close()
                RsOp6 = ""
            End If


            If RsOp7 = "Y" Then
                Rs7.Close()
                Conn7.Close()
                RsOp7 = ""
            End If


            If RsOp8 = "Y" Then
                Rs8.Close()
                Conn8.Close()
                RsOp8 = ""
            End If


            If RsOp9 = "Y" Then
                Rs9.Close()
                Conn9.Close()
                RsOp9 = ""
            End If


            If RsOp10 = "Y" Then
                Rs10.Close()
                Conn10.Close()
                RsOp10 = ""
            End If
        Else
            ' In LOCAL/AZURE mode only the recordsets are closed, and the connections stay open.
            If RsOp1 = "Y" Then
                Rs1.Close()
                RsOp1 = ""
            End If

            If RsOp2 = "Y" Then
                Rs2.Close()
                RsOp2 = ""
            End If

            If RsOp3 = "Y" Then
                Rs3.Close()
                RsOp3 = ""
            End If

            If RsOp4 = "Y" Then
                Rs4.Close()
                RsOp4 = ""
            End If


            If RsOp5 = "Y" Then
                Rs5.Close()
                RsOp5 = ""
            End If


            If RsOp6 = "Y" Then
                Rs6.Close()
                RsOp6 = ""
            End If


            If RsOp7 = "Y" Then
                Rs7.Close()
                RsOp7 = ""
            End If


            If RsOp8 = "Y" Then
                Rs8.Close()
                RsOp8 = ""
            End If


            If RsOp9 = "Y" Then
                Rs9.Close()
                RsOp9 = ""
            End If


            If RsOp10 = "Y" Then
                Rs10.Close()
                RsOp10 = ""
            End If
        End If

    End Sub

    ''' <summary>
    ''' Opens Rs2 on the table chosen by Para and positions it on PINO. On a match it fills the
    ''' form; with no match it reports, cleans up and closes the form.
    ''' </summary>
    Public Sub CallPircPiFileForCmd0Trn2()   'PI LOAD AM FILE BUTTON --> COMMAND0_TRANS 
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            If Para = "ODAM" Or Para = "ODAD" Or Para = "PIR" Then '19.10.2020
                AdoPiRcFile() '19.10.2020
                ' The trailing semicolon in Mdb2 ends the Data Source part of the connection
                ' string built below.
                Mdb2 = OperDir & "PIRECORD.MDB;"
                SqlString2 = "PIRECORD"
            End If

            If Para = "QTAM" Or Para = "QTAD" Or Para = "QTR" Then '19.10.2020
                AdoQtrcFile() '19.10.2020
                Mdb2 = OperDir & "QTRECORD.MDB;"
                SqlString2 = "QTRECORD"
            End If

            If Para = "ODPRNT" Or Para = "ODEXCEL" Then '29.04.2021

            End If

            ' If Para matches none of the codes above, Mdb2 and SqlString2 keep whatever values
            ' they held before.
            Conn2 = New ADODB.Connection
            Rs2 = New ADODB.Recordset

            Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" _
                & Mdb2 & " Jet OLEDB:Database Password=" & PSWD + ";")
            ' A server-side cursor (2), the PINUMBER index and the table-direct option (512) are
            ' the setup ADO needs before Seek can be used on Rs2.
            Rs2.CursorLocation = 2
            Rs2.Index = "PINUMBER" 'DIRECTORY SELECT MODE --> TABLE
            Rs2.Open(SqlString2, Conn2, 1, 3, 512) 'DIRECTORY SELECT MODE --> TABLE
            ' RsOp2 = "Y" lets CloseRsConn know that Rs2 and Conn2 must be closed.
            RsOp2 = "Y"

        Else '10.05.2024
            If Para = "ODAM" Or Para = "ODAD" Or Para = "PIR" Or Para = "PIPRC" Or Para = "PIPKGS" Then '19.10.2020
                TempMdb = OperDir & "PIRECORD.MDB"
                TempsqlStr = "PIRECORD"
                ' Dir returns an empty string when the file does not exist, so AdoPiRcFile is
                ' called only for a missing database.
                If Trim(Dir(TempMdb)) = "" Then
                    AdoPiRcFile() '19.10.2020
                End If
            End If

            If Para = "QTAM" Or Para = "QTAD" Or Para = "QTR" Or Para = "QTPRC" Then '19.10.2020
                TempMdb = OperDir & "QTRECORD.MDB"
                TempsqlStr = "QTRECORD"
                If Trim(Dir(TempMdb)) = "" Then
                    AdoQtrcFile() '19.10.2020
                End If
            End If

            If Para = "ODPRNT" Or Para = "ODEXCEL" Then '29.04.2021

            End If


            Call CheckDbConnecting()

            ' Rs2 opens on TempConn rather than on a Conn2 of its own, which is why the cleanup in
            ' this mode closes only Rs2.
            Rs2 = New ADODB.Recordset
            Rs2.CursorLocation = 2
            Rs2.Index = "PINUMBER" 'DIRECTORY SELECT MODE --> TABLE
            Rs2.Open(TempsqlStr, TempConn, 1, 3, 512) 'DIRECTORY SELECT MODE --> TABLE
            RsOp2 = "Y"
        End If


        ' adSeekFirstEQ moves to the first row whose PINUMBER equals PINO; when no row matches,
        ' Rs2 ends at EOF.
        Rs2.Seek(PINO, ADODB.SeekEnum.adSeekFirstEQ)

        If Not Rs2.EOF Then
            ' Writes a value into every null field so the reads and Text assignments below never
            ' receive DBNull. Type 202 (variable-length string) gets "", and any other type gets
            ' 0; a null RATE, for example, becomes 0.
            For z As Integer = 0 To Rs2.Fields.Count - 1
                If IsDBNull(Rs2.Fields(z).Value) Then
                    If Rs2.Fields(z).Type = 202 Then
                        Rs2.Fields(z).Value = ""
                    Else
                        Rs2.Fields(z).Value = 0
                    End If
                End If
            Next

            ' PINO is read back from the row that was found.
            PINO = Rs2.Fields("PINUMBER").Value
            MCSODR = Rs2.Fields("CSODR").Value
            MCSTM = Rs2.Fields("TLE").Value
            MCNTY = Rs2.Fields("COUNTRY").Value

            MQDLR = Rs2.Fields("QDLR").Value '25.10.2020
            MRATE = Rs2.Fields("RATE").Value
            MQRAT = Rs2.Fields("QRAT").Value

            MPUMK = Rs2.Fields("PUMRK").Value
            MPTERM = Rs2.Fields("PTERM").Value

            MPFT = Rs2.Fields("QPFT").Value '25.10.2020
            MDCI = Rs2.Fields("AM").Value

            MCAC = Rs2.Fields("QCAC").Value '25.10.2020
            MFRT = Rs2.Fields("FREIGHT").Value
            MINS = Rs2.Fields("INSUR").Value

            '21.09.2020-S
            If Trim(Rs2.Fields("SHMK").Value) = "" Then
                ' A blank SHMK gets the default "2" when Version is "CN" and "1" otherwise. FRTCAC
                ' always ends up equal to the stored SHMK.
                If Version = "CN" Then
                    Rs2.Fields("SHMK").Value = "2"
                    FRTCAC = "2"
                Else
                    Rs2.Fields("SHMK").Value = "1"
                    FRTCAC = "1"
                End If
            Else
                FRTCAC = Rs2.Fields("SHMK").Value
            End If
            ' Update saves the SHMK default and any null replacements back to the table.
            Rs2.Update()
            '21.09.2020-E


            Text30.Text = Rs2.Fields("PINUMBER").Value
            Text31.Text = Rs2.Fields("TLE").Value
            ' MCSTM is set again from the trimmed text box, so "ABC  " becomes "ABC" and replaces
            ' the untrimmed TLE value read earlier.
            MCSTM = Trim(Text31.Text)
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
            Text338.Text = Rs2.Fields("SHMK8").Value
            Text329.Text = Rs2.Fields("SHMK9").Value
            Text330.Text = Rs2.Fields("SHMK10").Value

            ' CallPiQtFile runs only after a successful seek, once the variables and text boxes
            ' are filled.
            Call CallPiQtFile()
        Else
            ' On a miss, Rs2 is closed directly. RsOp2 is set to "N", which is not "Y", so
            ' CloseRsConn will not try to close it again.
            MsgBox("SOMETHING WRONG !!!!!")
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Rs2.Close()
                Conn2.Close()
                RsOp2 = "N"
            Else '11.05.2024
                Rs2.Close()
                RsOp2 = "N"
            End If

            ' Closes the form after the failed lookup.
            Me.Close()

        End If
    End Sub


End Class
