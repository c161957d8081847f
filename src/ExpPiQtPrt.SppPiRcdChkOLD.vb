' Loads the header row for the number in PINO from PIRECORD or QTRECORD, as chosen by PIQT, and
' passes its values to SppPrt through shared variables. The form is sized first. A
' password-protected Jet database is then opened and the matching row is read into variables such
' as CSTMNAME, MTERM and MQRAT. The connection is closed before SppPrt runs, and when no row
' matches, the user is warned and the application ends.
Partial Public Class ExpPiQtPrt
    Inherits System.Windows.Forms.Form

    Public Sub SppPiRcdChkOLD()

        ' GETS FROM TABLE PIRECORD

        Top = ProSinMdl01.ScrRate * 0
        ' Both offsets are multiplied by zero, so the form sits at the origin, while its size
        ' scales with the rates; for example, ScrRate 0.5 gives Height 3600.
        Left = ProSinMdl01.ScrRate2 * 0
        Height = 7200 * ProSinMdl01.ScrRate
        Width = 9600 * ProSinMdl01.ScrRate2
        If PIQT = "PI" Then
            AdoPiRcFile()
            ' The trailing semicolon ends the Data Source entry, so the password clause appended
            ' when opening the connection parses as its own key.
            Mdb2 = OperDir + "PIRECORD.MDB;"
        End If
        If PIQT = "QT" Then
            AdoQtrcFile()
            Mdb2 = OperDir + "QTRECORD.MDB;"
        End If
        Conn2 = New ADODB.Connection()
        Rs2 = New ADODB.Recordset

        Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 & "Jet OLEDB:Database Password=" & PSWD & ";")
        With Rs2
            .CursorType = ADODB.CursorTypeEnum.adOpenDynamic
            .LockType = ADODB.LockTypeEnum.adLockOptimistic
            ' 3 is the client-side cursor location, which lets RecordCount report the real row
            ' count below.
            .CursorLocation = 3
            .ActiveConnection = Conn2
        End With
        ' Single quotes in PINO are doubled, so A'1 becomes 'A''1' inside the SQL literal. CNPIPRT
        ' also reads PIRECORD, but Mdb2 is not set for it here, so its earlier value is used.
        If PIQT = "PI" Or PIQT = "CNPIPRT" Then Rs2.Source = "SELECT PINUMBER,TLE,COUNTRY,DATE,TERMS,PTERM,QDLR,RATE,QRAT,FREIGHT,INSUR,AM,QPFT,QCAC,MAKER,KEYIN,CUSTOMER,ADDRESS,CITY,SHMK1,SHMK2,SHMK3,SHMK4,SHMK5,SHMK6,SHMK7,SHMK8,SHMK9,SHMK10,PUMRK,TYPE FROM PIRECORD WHERE PINUMBER = '" & Replace(PINO, "'", "''") & "' ORDER BY PINUMBER"
        If PIQT = "QT" Then Rs2.Source = "SELECT PINUMBER,TLE,COUNTRY,DATE,TERMS,PTERM,QDLR,RATE,QRAT,FREIGHT,INSUR,AM,QPFT,QCAC,MAKER,KEYIN,CUSTOMER,ADDRESS,CITY,SHMK1,SHMK2,SHMK3,SHMK4,SHMK5,SHMK6,SHMK7,SHMK8,SHMK9,SHMK10,PUMRK,TYPE FROM QTRECORD WHERE PINUMBER = '" & Replace(PINO, "'", "''") & "' ORDER BY PINUMBER"
        Rs2.Open()
        If Rs2.RecordCount > 0 Then
            If Trim(Rs2.Fields("CUSTOMER").Value) <> "" Then CSTMNAME = Rs2.Fields("CUSTOMER").Value Else CSTMNAME = ""
            If Trim(Rs2.Fields("ADDRESS").Value) <> "" Then MADDA = Rs2.Fields("ADDRESS").Value Else MADDA = ""
            If Trim(Rs2.Fields("CITY").Value) <> "" Then MADDB = Rs2.Fields("CITY").Value Else MADDB = ""
            If Trim(Rs2.Fields("TERMS").Value) <> "" Then MTERM = Rs2.Fields("TERMS").Value Else MTERM = ""
            If Trim(Rs2.Fields("PTERM").Value) <> "" Then MPTERM = Rs2.Fields("PTERM").Value Else MPTERM = ""
            If Trim(Rs2.Fields("QDLR").Value) <> "" Then MDLR = Rs2.Fields("QDLR").Value Else MDLR = ""
            ' MDCI comes from the option buttons, not the record; when none of 0, 1, 3, 4 or 5 is
            ' checked, it falls back to "2".
            If OptDci0.Checked Then
                MDCI = "0"
            Else
                If OptDci1.Checked Then
                    MDCI = "1"
                Else
                    If OptDci3.Checked Then
                        MDCI = "3"
                    Else
                        If OptDci4.Checked Then
                            MDCI = "4"
                        Else
                            If OptDci5.Checked Then MDCI = "5" Else MDCI = "2"
                        End If
                    End If
                End If
            End If
            If Trim(Rs2.Fields("QCAC").Value) <> "" Then MCAC = Rs2.Fields("QCAC").Value Else MCAC = "2"
            ' Zero and null amounts both leave the variable at 0.
            If Rs2.Fields("QRAT").Value <> 0 And Not IsDBNull(Rs2.Fields("QRAT").Value) Then MQRAT = Rs2.Fields("QRAT").Value Else MQRAT = 0
            If Rs2.Fields("QPFT").Value <> 0 And Not IsDBNull(Rs2.Fields("QPFT").Value) Then MPFT = Rs2.Fields("QPFT").Value Else MPFT = 0
            If Rs2.Fields("INSUR").Value <> 0 And Not IsDBNull(Rs2.Fields("INSUR").Value) Then MINS = Rs2.Fields("INSUR").Value Else MINS = 0
            If Rs2.Fields("FREIGHT").Value <> 0 And Not IsDBNull(Rs2.Fields("FREIGHT").Value) Then MFRT = Rs2.Fields("FREIGHT").Value Else MFRT = 0
            If Trim(Rs2.Fields("DATE").Value) <> "" Then MDATE = Rs2.Fields("DATE").Value Else MDATE = ""

            ' GET FROM PIRECORD TABLE

            Rs2.Close()
            Conn2.Close()
            ' SppPrt gets its data only through the variables set above, since the recordset is
            ' already closed.
            SppPrt()

        Else

            Rs2.Close()
            Conn2.Close()
            ' After the message, End stops the whole application, so no caller code runs.
            RsOp2 = "N"
            MsgBox("SOMETHING WRONG, PLEASE EXIT THE SYSTEM AND THEN IN AGAIN !")
            End
        End If

    End Sub

End Class
