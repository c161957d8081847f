' Saves the header of a proforma-invoice or quotation record into a Jet database table, keyed by
' the number typed in Text30. A new row is inserted when the key is absent, and the existing row
' is overwritten otherwise. The shared Para value picks the PIRECORD or QTRECORD file and table,
' and GoVer decides whether the method opens its own password-protected connection or reuses
' TempConn. Each form text box is copied into a field, with a default for blank input, and many
' values are mirrored into shared module variables such as MCSTM, MRATE and FRTCAC. After saving,
' the recordset is closed, the customer and country boxes are refreshed, PINO is set and
' CallPiQtFile continues the work.
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.PowerPacks
Imports Microsoft.Office.Interop
Imports ADODB
Partial Public Class ReportTutor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Para should be "ODAD" or "QTAD". With any other value, the remote branch opens whatever Mdb2
    ''' and SqlString2 earlier calls left, and the local branch opens the earlier TempMdb and
    ''' TempsqlStr. The insert and update paths run the same field assignments, so a change to one
    ''' mapping must be repeated in the other.
    ''' </summary>
    Sub PiQtRcAdd()
        ' A blank key stops the method before any database is touched, so no recordset or
        ' connection is left open on this path.
        If Trim(Text30.Text) = "" Then
            MsgBox("官票, 報價號碼不得空白, 請重新來過 !!!")
            Text30.Focus()
            Exit Sub
        End If
        ' Any GoVer other than "LOCAL" or "AZURE" takes this branch, which builds and owns Conn2
        ' and closes it after saving.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            If Para = "ODAD" Then
                ' AdoPiRcFile is called unconditionally in this branch, before the connection
                ' string is built from OperDir.
                AdoPiRcFile()
                Mdb2 = OperDir & "PIRECORD.MDB;"
                SqlString2 = ("PIRECORD")
            End If
            If Para = "QTAD" Then
                AdoQtrcFile()
                Mdb2 = OperDir & "QTRECORD.MDB;"
                SqlString2 = ("QTRECORD")
            End If
            Conn2 = New ADODB.Connection
            Rs2 = New ADODB.Recordset
            ' The trailing semicolon stored in Mdb2 ends the Data Source part, so the password
            ' clause follows directly after it.
            Conn2.Open("Provider=microsoft.jet.oledb.4.0; " & "Data Source=" & Mdb2 & " Jet OLEDB:Database Password=" & PSWD & ";")
            ' The recordset opens with a keyset cursor (1), optimistic locking (3) and the
            ' table-direct option (512), so the string names a table rather than a query. The
            ' PINUMBER index set here is what the Seek below searches.
            With Rs2
                .CursorLocation = CursorLocationEnum.adUseClient
                .Index = "PINUMBER"
                .Open(SqlString2, Conn2, 1, 3, 512)
            End With
            ' RsOp2 flags Rs2 as open and is reset to "N" once the record is saved.
            RsOp2 = "Y"
        Else
            If Para = "ODAD" Then
                TempMdb = OperDir & "PIRECORD.MDB"
                TempsqlStr = "PIRECORD"
                ' Dir returns an empty string when the file is absent, so here the record file
                ' routine runs only when the file is missing, unlike the other branch.
                If Trim(Dir(TempMdb)) = "" Then
                    AdoPiRcFile()
                End If
            End If
            If Para = "QTAD" Then
                TempMdb = OperDir & "QTRECORD.MDB"
                TempsqlStr = "QTRECORD"
                If Trim(Dir(TempMdb)) = "" Then
                    AdoQtrcFile()
                End If
            End If
            Me.Text = "系統開擋案 1"
            ' Rs2 is then opened on TempConn, which this method neither opens nor closes.
            CheckDbConnecting()
            Rs2 = New ADODB.Recordset
            With Rs2
                .CursorLocation = CursorLocationEnum.adUseClient
                .Index = "PINUMBER"
                .Open(TempsqlStr, TempConn, 1, 3, 512)
            End With
            RsOp2 = "Y"
        End If
        ' Seek option 1 finds the first index entry equal to the trimmed key. A miss leaves the
        ' recordset at EOF, which selects the insert path.
        Rs2.Seek(Trim(Text30.Text), 1)
        If Rs2.EOF = True Then
            Rs2.AddNew()
            ' A new row first gets every field set: type 202 (variable-length Unicode text) to an
            ' empty string and every other type to 0. Columns not assigned below therefore hold
            ' these values instead of Null.
            For ik As Integer = 0 To Rs2.Fields.Count - 1
                If Rs2.Fields.Item(ik).Type = 202 Then
                    Rs2.Fields.Item(ik).Value = ""
                Else
                    Rs2.Fields.Item(ik).Value = 0
                End If
            Next ik
            ' The key is stored upper-cased but untrimmed, while the Seek above and PINO below use
            ' the trimmed text.
            If Trim(Text30.Text) <> "" Then Rs2.Fields.Item("PINUMBER").Value = UCase(Text30.Text) Else Rs2.Fields.Item("PINUMBER").Value = "NOPINO"
            ' TLE is upper-cased, but MCSTM keeps the typed casing and is what TxtCstm shows
            ' afterward. Blank input stores "NOCUSTOMER" in both.
            If Trim(Text31.Text) <> "" Then Rs2.Fields.Item("TLE").Value = UCase(Text31.Text) : MCSTM = Text31.Text Else Rs2.Fields.Item("TLE").Value = "NOCUSTOMER" : MCSTM = "NOCUSTOMER"
            ' COUNTRY stores the upper-cased text while MCNTY keeps the trimmed original; for
            ' example, " Japan" gives COUNTRY " JAPAN" and MCNTY "Japan".
            If Trim(Text32.Text) = "" Then Rs2.Fields.Item("COUNTRY").Value = "NOHAVE" : MCNTY = "NOHAVE" Else Rs2.Fields.Item("COUNTRY").Value = UCase(Text32.Text) : MCNTY = Trim(Text32.Text)
            ' The date box text is assigned as typed, leaving conversion to the field; a blank box
            ' means today's date.
            If Trim(Text33.Text) = "" Then Rs2.Fields.Item("DATE").Value = Today Else Rs2.Fields.Item("DATE").Value = Text33.Text
            ' ODRDTE and the MODDT and MDLDT variables get today's date only for these two PIQT
            ' values. Otherwise a new row keeps the 0 from the initialization loop.
            If PIQT = "QT" Or PIQT = "PI" Then
                Rs2.Fields.Item("ODRDTE").Value = Today
                MODDT = Today
                MDLDT = Today
            End If
            If Trim(Text34.Text) = "" Then Rs2.Fields.Item("TERMS").Value = "" Else Rs2.Fields.Item("TERMS").Value = Text34.Text
            ' A blank PTERM falls back to the raw TERMS text, so both fields can end up the same.
            If Trim(Text35.Text) = "" Then Rs2.Fields.Item("PTERM").Value = Text34.Text : MPTERM = Text34.Text Else Rs2.Fields.Item("PTERM").Value = Text35.Text : MPTERM = Text35.Text
            If Trim(Text36.Text) = "" Then Rs2.Fields.Item("QDLR").Value = "" : MQDLR = "" Else Rs2.Fields.Item("QDLR").Value = Text36.Text : MQDLR = Text36.Text
            ' Blank or non-numeric text stores 0; for example, "abc" gives 0 and "1.25" gives
            ' 1.25. The same rule covers QRAT, FREIGHT, INSUR and QPFT below, and QPFT also fills
            ' both MPFT and FPFT.
            If Trim(Text37.Text) = "" Or Not IsNumeric(Text37.Text) Then Rs2.Fields.Item("RATE").Value = 0 : MRATE = 0 Else Rs2.Fields.Item("RATE").Value = CDbl(Text37.Text) : MRATE = CDbl(Text37.Text)
            If Trim(Text38.Text) = "" Or Not IsNumeric(Text38.Text) Then Rs2.Fields.Item("QRAT").Value = 0 : MQRAT = 0 Else Rs2.Fields.Item("QRAT").Value = CDbl(Text38.Text) : MQRAT = CDbl(Text38.Text)
            If Trim(Text39.Text) = "" Or Not IsNumeric(Text39.Text) Then Rs2.Fields.Item("FREIGHT").Value = 0 : MFRT = 0 Else Rs2.Fields.Item("FREIGHT").Value = CDbl(Text39.Text) : MFRT = CDbl(Text39.Text)
            If Trim(Text310.Text) = "" Or Not IsNumeric(Text310.Text) Then Rs2.Fields.Item("INSUR").Value = 0 : MINS = 0 Else Rs2.Fields.Item("INSUR").Value = CDbl(Text310.Text) : MINS = CDbl(Text310.Text)
            ' AM defaults to "2" and QCAC to "4" when left blank. These are stored as text, not
            ' numbers.
            If Trim(Text311.Text) = "" Then Rs2.Fields.Item("AM").Value = "2" : MDCI = "2" Else Rs2.Fields.Item("AM").Value = Text311.Text : MDCI = Text311.Text
            If Trim(Text312.Text) = "" Or Not IsNumeric(Text312.Text) Then Rs2.Fields.Item("QPFT").Value = 0 : MPFT = 0 : FPFT = 0 Else Rs2.Fields.Item("QPFT").Value = CDbl(Text312.Text) : MPFT = CDbl(Text312.Text) : FPFT = CDbl(Text312.Text)
            If Trim(Text313.Text) = "" Then Rs2.Fields.Item("QCAC").Value = "4" : MCAC = "4" Else Rs2.Fields.Item("QCAC").Value = Text313.Text : MCAC = Text313.Text
            If Trim(Text314.Text) = "" Then Rs2.Fields.Item("MAKER").Value = "" Else Rs2.Fields.Item("MAKER").Value = Text314.Text
            If Trim(Text315.Text) = "" Then Rs2.Fields.Item("KEYIN").Value = "" Else Rs2.Fields.Item("KEYIN").Value = Text315.Text
            ' CUSTOMER and LCCSTM both come from Text316, just as ADDRESS/LCADA and CITY/LCADB
            ' below come from Text317 and Text318.
            If Trim(Text316.Text) = "" Then Rs2.Fields.Item("CUSTOMER").Value = "" Else Rs2.Fields.Item("CUSTOMER").Value = Text316.Text
            If Trim(Text316.Text) = "" Then Rs2.Fields.Item("LCCSTM").Value = "" Else Rs2.Fields.Item("LCCSTM").Value = Text316.Text
            If Trim(Text317.Text) = "" Then
                Rs2.Fields.Item("ADDRESS").Value = ""
                Rs2.Fields.Item("LCADA").Value = ""
            Else
                Rs2.Fields.Item("ADDRESS").Value = Text317.Text
                Rs2.Fields.Item("LCADA").Value = Text317.Text
            End If
            If Trim(Text318.Text) = "" Then
                Rs2.Fields.Item("CITY").Value = ""
                Rs2.Fields.Item("LCADB").Value = ""
            Else
                Rs2.Fields.Item("CITY").Value = Text318.Text
                Rs2.Fields.Item("LCADB").Value = Text318.Text
            End If
            ' A blank SHMK depends on Version: "CN" gives "2" and anything else gives "1". FRTCAC
            ' mirrors whichever value is stored.
            If Trim(Text319.Text) = "" Then
                If Version = "CN" Then
                    Rs2.Fields.Item("SHMK").Value = "2" : FRTCAC = "2"
                Else
                    Rs2.Fields.Item("SHMK").Value = "1" : FRTCAC = "1"
                End If
            Else
                Rs2.Fields.Item("SHMK").Value = Text319.Text : FRTCAC = Text319.Text
            End If
            ' CSODR is copied without a blank check, so whitespace in Text320 is saved as is.
            Rs2.Fields.Item("CSODR").Value = Text320.Text
            If Trim(Text321.Text) = "" Then Rs2.Fields.Item("SHMK1").Value = "" Else Rs2.Fields.Item("SHMK1").Value = Text321.Text
            If Trim(Text322.Text) = "" Then Rs2.Fields.Item("SHMK2").Value = "" Else Rs2.Fields.Item("SHMK2").Value = Text322.Text
            If Trim(Text323.Text) = "" Then Rs2.Fields.Item("SHMK3").Value = "" Else Rs2.Fields.Item("SHMK3").Value = Text323.Text
            If Trim(Text324.Text) = "" Then Rs2.Fields.Item("SHMK4").Value = "" Else Rs2.Fields.Item("SHMK4").Value = Text324.Text
            If Trim(Text325.Text) = "" Then Rs2.Fields.Item("SHMK5").Value = "" Else Rs2.Fields.Item("SHMK5").Value = Text325.Text
            If Trim(Text326.Text) = "" Then Rs2.Fields.Item("SHMK6").Value = "" Else Rs2.Fields.Item("SHMK6").Value = Text326.Text
            If Trim(Text327.Text) = "" Then Rs2.Fields.Item("SHMK7").Value = "" Else Rs2.Fields.Item("SHMK7").Value = Text327.Text
            If Trim(Text328.Text) = "" Then Rs2.Fields.Item("SHMK8").Value = "" Else Rs2.Fields.Item("SHMK8").Value = Text328.Text
            If Trim(Text329.Text) = "" Then Rs2.Fields.Item("SHMK9").Value = "" Else Rs2.Fields.Item("SHMK9").Value = Text329.Text
            If Trim(Text330.Text) = "" Then Rs2.Fields.Item("SHMK10").Value = "" Else Rs2.Fields.Item("SHMK10").Value = Text330.Text
            ' The ten SDMK fields come from the SIMK1 to SIMK10 variables rather than text boxes,
            ' so those variables must be set before this method runs.
            Rs2.Fields.Item("SDMK1").Value = SIMK1
            Rs2.Fields.Item("SDMK2").Value = SIMK2
            Rs2.Fields.Item("SDMK3").Value = SIMK3
            Rs2.Fields.Item("SDMK4").Value = SIMK4
            Rs2.Fields.Item("SDMK5").Value = SIMK5
            Rs2.Fields.Item("SDMK6").Value = SIMK6
            Rs2.Fields.Item("SDMK7").Value = SIMK7
            Rs2.Fields.Item("SDMK8").Value = SIMK8
            Rs2.Fields.Item("SDMK9").Value = SIMK9
            Rs2.Fields.Item("SDMK10").Value = SIMK10
            If Trim(Text332.Text) = "" Then Rs2.Fields.Item("TERM1").Value = "" Else Rs2.Fields.Item("TERM1").Value = Text332.Text
            If Trim(Text333.Text) = "" Then Rs2.Fields.Item("TERM2").Value = "" Else Rs2.Fields.Item("TERM2").Value = Text333.Text
            If Trim(Text334.Text) = "" Then Rs2.Fields.Item("TERM3").Value = "" Else Rs2.Fields.Item("TERM3").Value = Text334.Text
            ' Only "S" or "X" is kept, in either case and trimmed, and it is stored upper-cased.
            ' For example, " s" stores "S" and "Y" stores an empty string.
            If UCase(Trim(Text331.Text)) = "S" Or UCase(Trim(Text331.Text)) = "X" Then Rs2.Fields.Item("PUMRK").Value = UCase(Trim(Text331.Text)) Else Rs2.Fields.Item("PUMRK").Value = ""
            ' MPUMK is read back from the field, so it holds the normalized value.
            MPUMK = Rs2.Fields.Item("PUMRK").Value
            MINTGE = "Y"
            ' Update writes the row, and the recordset is closed before Conn2.
            Rs2.Update()
            Rs2.Close()
            ' Only the connection this method opened is closed; TempConn is left as it was.
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn2.Close()
            End If
            RsOp2 = "N"
            ' The shared customer and country values are pushed back to the main boxes before
            ' CallPiQtFile runs with PINO set to the trimmed key.
            TxtCstm.Text = MCSTM
            TxtCnty.Text = MCNTY
            PINO = Trim(Text30.Text)
            CallPiQtFile()
        Else
            If Para = "ODAD" Then
            End If
            If Para = "QTAD" Then
            End If
            ' An existing row is overwritten field by field without the reset loop, so columns not
            ' assigned here keep their stored values.
            If Trim(Text30.Text) <> "" Then Rs2.Fields.Item("PINUMBER").Value = UCase(Text30.Text) Else Rs2.Fields.Item("PINUMBER").Value = "NOPINO"
            If Trim(Text31.Text) <> "" Then Rs2.Fields.Item("TLE").Value = UCase(Text31.Text) : MCSTM = Text31.Text Else Rs2.Fields.Item("TLE").Value = "NOCUSTOMER" : MCSTM = "NOCUSTOMER"
            If Trim(Text32.Text) = "" Then Rs2.Fields.Item("COUNTRY").Value = "NOHAVE" : MCNTY = "NOHAVE" Else Rs2.Fields.Item("COUNTRY").Value = UCase(Text32.Text) : MCNTY = Trim(Text32.Text)
            If Trim(Text33.Text) = "" Then Rs2.Fields.Item("DATE").Value = Today Else Rs2.Fields.Item("DATE").Value = Text33.Text
            ' For other PIQT values, the row's existing ODRDTE is kept.
            If PIQT = "QT" Or PIQT = "PI" Then
                Rs2.Fields.Item("ODRDTE").Value = Today
                MODDT = Today
                MDLDT = Today
            End If
            If Trim(Text34.Text) = "" Then Rs2.Fields.Item("TERMS").Value = "" Else Rs2.Fields.Item("TERMS").Value = Text34.Text
            If Trim(Text35.Text) = "" Then Rs2.Fields.Item("PTERM").Value = Text34.Text : MPTERM = Text34.Text Else Rs2.Fields.Item("PTERM").Value = Text35.Text : MPTERM = Text35.Text
            If Trim(Text36.Text) = "" Then Rs2.Fields.Item("QDLR").Value = "" : MQDLR = "" Else Rs2.Fields.Item("QDLR").Value = Text36.Text : MQDLR = Text36.Text
            If Trim(Text37.Text) = "" Or Not IsNumeric(Text37.Text) Then Rs2.Fields.Item("RATE").Value = 0 : MRATE = 0 Else Rs2.Fields.Item("RATE").Value = CDbl(Text37.Text) : MRATE = CDbl(Text37.Text)
            If Trim(Text38.Text) = "" Or Not IsNumeric(Text38.Text) Then Rs2.Fields.Item("QRAT").Value = 0 : MQRAT = 0 Else Rs2.Fields.Item("QRAT").Value = CDbl(Text38.Text) : MQRAT = CDbl(Text38.Text)
            If Trim(Text39.Text) = "" Or Not IsNumeric(Text39.Text) Then Rs2.Fields.Item("FREIGHT").Value = 0 : MFRT = 0 Else Rs2.Fields.Item("FREIGHT").Value = CDbl(Text39.Text) : MFRT = CDbl(Text39.Text)
            If Trim(Text310.Text) = "" Or Not IsNumeric(Text310.Text) Then Rs2.Fields.Item("INSUR").Value = 0 : MINS = 0 Else Rs2.Fields.Item("INSUR").Value = CDbl(Text310.Text) : MINS = CDbl(Text310.Text)
            If Trim(Text311.Text) = "" Then Rs2.Fields.Item("AM").Value = "2" : MDCI = "2" Else Rs2.Fields.Item("AM").Value = Text311.Text : MDCI = Text311.Text
            If Trim(Text312.Text) = "" Or Not IsNumeric(Text312.Text) Then Rs2.Fields.Item("QPFT").Value = 0 : MPFT = 0 : FPFT = 0 Else Rs2.Fields.Item("QPFT").Value = CDbl(Text312.Text) : MPFT = CDbl(Text312.Text) : FPFT = CDbl(Text312.Text)
            If Trim(Text313.Text) = "" Then Rs2.Fields.Item("QCAC").Value = "4" : MCAC = "4" Else Rs2.Fields.Item("QCAC").Value = Text313.Text : MCAC = Text313.Text
            If Trim(Text314.Text) = "" Then Rs2.Fields.Item("MAKER").Value = "" Else Rs2.Fields.Item("MAKER").Value = Text314.Text
            If Trim(Text315.Text) = "" Then Rs2.Fields.Item("KEYIN").Value = "" Else Rs2.Fields.Item("KEYIN").Value = Text315.Text
            If Trim(Text316.Text) = "" Then Rs2.Fields.Item("CUSTOMER").Value = "" Else Rs2.Fields.Item("CUSTOMER").Value = Text316.Text
            If Trim(Text316.Text) = "" Then Rs2.Fields.Item("LCCSTM").Value = "" Else Rs2.Fields.Item("LCCSTM").Value = Text316.Text
            If Trim(Text317.Text) = "" Then
                Rs2.Fields.Item("ADDRESS").Value = ""
                Rs2.Fields.Item("LCADA").Value = ""
            Else
                Rs2.Fields.Item("ADDRESS").Value = Text317.Text
                Rs2.Fields.Item("LCADA").Value = Text317.Text
            End If
            If Trim(Text318.Text) = "" Then
                Rs2.Fields.Item("CITY").Value = ""
                Rs2.Fields.Item("LCADB").Value = ""
            Else
                Rs2.Fields.Item("CITY").Value = Text318.Text
                Rs2.Fields.Item("LCADB").Value = Text318.Text
            End If
            If Trim(Text319.Text) = "" Then
                If Version = "CN" Then
                    Rs2.Fields.Item("SHMK").Value = "2" : FRTCAC = "2"
                Else
                    Rs2.Fields.Item("SHMK").Value = "1" : FRTCAC = "1"
                End If
            Else
                Rs2.Fields.Item("SHMK").Value = Text319.Text : FRTCAC = Text319.Text
            End If
            Rs2.Fields.Item("CSODR").Value = Text320.Text
            If Trim(Text321.Text) = "" Then Rs2.Fields.Item("SHMK1").Value = "" Else Rs2.Fields.Item("SHMK1").Value = Text321.Text
            If Trim(Text322.Text) = "" Then Rs2.Fields.Item("SHMK2").Value = "" Else Rs2.Fields.Item("SHMK2").Value = Text322.Text
            If Trim(Text323.Text) = "" Then Rs2.Fields.Item("SHMK3").Value = "" Else Rs2.Fields.Item("SHMK3").Value = Text323.Text
            If Trim(Text324.Text) = "" Then Rs2.Fields.Item("SHMK4").Value = "" Else Rs2.Fields.Item("SHMK4").Value = Text324.Text
            If Trim(Text325.Text) = "" Then Rs2.Fields.Item("SHMK5").Value = "" Else Rs2.Fields.Item("SHMK5").Value = Text325.Text
            If Trim(Text326.Text) = "" Then Rs2.Fields.Item("SHMK6").Value = "" Else Rs2.Fields.Item("SHMK6").Value = Text326.Text
            If Trim(Text327.Text) = "" Then Rs2.Fields.Item("SHMK7").Value = "" Else Rs2.Fields.Item("SHMK7").Value = Text327.Text
            If Trim(Text328.Text) = "" Then Rs2.Fields.Item("SHMK8").Value = "" Else Rs2.Fields.Item("SHMK8").Value = Text328.Text
            If Trim(Text329.Text) = "" Then Rs2.Fields.Item("SHMK9").Value = "" Else Rs2.Fields.Item("SHMK9").Value = Text329.Text
            If Trim(Text330.Text) = "" Then Rs2.Fields.Item("SHMK10").Value = "" Else Rs2.Fields.Item("SHMK10").Value = Text330.Text
            Rs2.Fields.Item("SDMK1").Value = SIMK1
            Rs2.Fields.Item("SDMK2").Value = SIMK2
            Rs2.Fields.Item("SDMK3").Value = SIMK3
            Rs2.Fields.Item("SDMK4").Value = SIMK4
            Rs2.Fields.Item("SDMK5").Value = SIMK5
            Rs2.Fields.Item("SDMK6").Value = SIMK6
            Rs2.Fields.Item("SDMK7").Value = SIMK7
            Rs2.Fields.Item("SDMK8").Value = SIMK8
            Rs2.Fields.Item("SDMK9").Value = SIMK9
            Rs2.Fields.Item("SDMK10").Value = SIMK10
            If Trim(Text332.Text) = "" Then Rs2.Fields.Item("TERM1").Value = "" Else Rs2.Fields.Item("TERM1").Value = Text332.Text
            If Trim(Text333.Text) = "" Then Rs2.Fields.Item("TERM2").Value = "" Else Rs2.Fields.Item("TERM2").Value = Text333.Text
            If Trim(Text334.Text) = "" Then Rs2.Fields.Item("TERM3").Value = "" Else Rs2.Fields.Item("TERM3").Value = Text334.Text
            If UCase(Trim(Text331.Text)) = "S" Or UCase(Trim(Text331.Text)) = "X" Then Rs2.Fields.Item("PUMRK").Value = UCase(Trim(Text331.Text)) Else Rs2.Fields.Item("PUMRK").Value = ""
            MPUMK = Rs2.Fields.Item("PUMRK").Value
            MINTGE = "Y"
            ' The save and close order is the same as on the insert path, so both paths leave
            ' RsOp2 at "N" and the same shared variables set.
            Rs2.Update()
            Rs2.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn2.Close()
            End If
            RsOp2 = "N"
            TxtCstm.Text = MCSTM
            TxtCnty.Text = MCNTY
            PINO = Trim(Text30.Text)
            CallPiQtFile()
        End If
    End Sub
End Class
