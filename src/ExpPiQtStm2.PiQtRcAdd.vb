' Adds a new P/I or quote header record, keyed by the number typed in Text30, to the PIRECORD or
' QTRECORD Jet table chosen by ProSinMdl01.Para ("ODAD" or "QTAD"). The table is opened either on
' a private Conn2 connection or, when GoVer is "LOCAL" or "AZURE", on TempConn after
' CheckDbConnecting, and is then searched through its PINUMBER index. If no row matches, every
' field gets a blank or zero default, the form's text boxes overwrite those defaults, the row is
' saved, and CallPiQtFile runs with PINO set. If the number already exists, a message is shown,
' the table is closed and PiQtRcInput is called again. Many entered values are also copied into
' variables such as MCSTM, MRATE and FRTCAC.
Imports ADODB
Imports ADOX
Partial Public Class ExpPiQtStm2
    Inherits System.Windows.Forms.Form
    Sub PiQtRcAdd()
        ' A blank number exits before any database work, so no connection is opened and RsOp2
        ' keeps its earlier value.
        If Trim(Text30.Text) = "" Then
            MsgBox("官票, 報價號碼不得空白, 請重新來過 !!!")
            Text30.Focus()
            Exit Sub
        End If
        ' In this mode each call opens its own Conn2, and both exit paths below must close it.
        If ProSinMdl01.GoVer <> "LOCAL" And ProSinMdl01.GoVer <> "AZURE" Then
            ' If Para matches neither value, Mdb2 and SqlString2 keep whatever they held from an
            ' earlier call.
            If ProSinMdl01.Para = "ODAD" Then
                AdoPiRcFile()
                ' The trailing ";" on the path separates Data Source from the password attribute
                ' appended in the connection string.
                Mdb2 = OperDir & "PIRECORD.MDB;"
                SqlString2 = "PIRECORD"
            End If
            If ProSinMdl01.Para = "QTAD" Then
                AdoQtrcFile()
                Mdb2 = OperDir & "QTRECORD.MDB;"
                SqlString2 = "QTRECORD"
            End If
            Conn2 = New ADODB.Connection
            Rs2 = New ADODB.Recordset
            Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 & " Jet OLEDB:Database Password=" & PSWD & ";")
            ' A server-side cursor opened with adCmdTableDirect is what lets the Jet provider
            ' honour the Index property and Seek.
            Rs2.CursorLocation = CursorLocationEnum.adUseServer
            Rs2.Index = "PINUMBER"
            Rs2.Open(SqlString2, Conn2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            ' RsOp2 "Y" marks Rs2 as open, and every Close below resets it to "N".
            RsOp2 = "Y"
        Else
            If ProSinMdl01.Para = "ODAD" Then
                TempMdb = OperDir & "PIRECORD.MDB"
                TempsqlStr = "PIRECORD"
                ' Dir returns an empty string for a missing file, so here the creator routine runs
                ' only when the database file does not exist. The other branch calls it
                ' unconditionally.
                If Trim(Dir(TempMdb)) = "" Then
                    AdoPiRcFile()
                End If
            End If
            If ProSinMdl01.Para = "QTAD" Then
                TempMdb = OperDir & "QTRECORD.MDB"
                TempsqlStr = "QTRECORD"
                If Trim(Dir(TempMdb)) = "" Then
                    AdoQtrcFile()
                End If
            End If
            ' The form caption is replaced with a status text before the shared connection is
            ' checked.
            Text = "系統開擋案 1"
            ' Rs2 is opened on TempConn, which this method never closes. It relies on
            ' CheckDbConnecting to leave that connection usable.
            CheckDbConnecting()
            Rs2 = New ADODB.Recordset
            Rs2.CursorLocation = CursorLocationEnum.adUseServer
            Rs2.Index = "PINUMBER"
            Rs2.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOp2 = "Y"
        End If
        ' Seek on PINUMBER with the trimmed number leaves EOF true when no row matches. For
        ' example, seeking "PI001" when only "PI002" exists takes the add path.
        Rs2.Seek(Trim(Text30.Text))
        If Rs2.EOF Then
            Rs2.AddNew()
            ' Each field is pre-filled so none stays Null: type 202 (adVarWChar, Unicode text)
            ' gets "", and every other type gets 0. Assignments below override these defaults
            ' field by field.
            For I As Integer = 0 To Rs2.Fields.Count - 1
                If Rs2.Fields(I).Type = 202 Then
                    Rs2.Fields(I).Value = ""
                Else
                    Rs2.Fields(I).Value = 0
                End If
            Next I
            If Trim(Text30.Text) <> "" Then
                Rs2.Fields("PINUMBER").Value = UCase(Text30.Text)
            Else
                Rs2.Fields("PINUMBER").Value = "NOPINO"
            End If
            If Trim(Text31.Text) <> "" Then
                Rs2.Fields("TLE").Value = UCase(Text31.Text)
                ' TLE is stored uppercased, but MCSTM keeps the typed casing and is later shown in
                ' TxtCstm.
                MCSTM = Text31.Text
            Else
                Rs2.Fields("TLE").Value = "NOCUSTOMER"
                MCSTM = "NOCUSTOMER"
            End If
            If Trim(Text32.Text) = "" Then
                Rs2.Fields("COUNTRY").Value = "NOHAVE"
                MCNTY = "NOHAVE"
            Else
                Rs2.Fields("COUNTRY").Value = UCase(Text32.Text)
                MCNTY = Trim(Text32.Text)
            End If
            If Trim(Text33.Text) = "" Then
                ' A blank date becomes today. Any other text is handed to the provider as-is for
                ' conversion.
                Rs2.Fields("DATE").Value = Today()
            Else
                Rs2.Fields("DATE").Value = Text33.Text
            End If
            ' ODRDTE, MODDT and MDLDT are set only when PIQT is "QT" or "PI". Otherwise ODRDTE
            ' keeps the 0 from the pre-fill loop.
            If PIQT = "QT" Or PIQT = "PI" Then
                Rs2.Fields("ODRDTE").Value = Today()
                MODDT = Today()
                MDLDT = Today()
            End If
            If Trim(Text34.Text) = "" Then
                Rs2.Fields("TERMS").Value = ""
            Else
                Rs2.Fields("TERMS").Value = Text34.Text
            End If
            If Trim(Text35.Text) = "" Then
                ' A blank PTERM falls back to the TERMS text, which may itself be blank.
                Rs2.Fields("PTERM").Value = Text34.Text
                MPTERM = Text34.Text
            Else
                Rs2.Fields("PTERM").Value = Text35.Text
                MPTERM = Text35.Text
            End If
            If Trim(Text36.Text) = "" Then
                Rs2.Fields("QDLR").Value = ""
                MQDLR = ""
            Else
                Rs2.Fields("QDLR").Value = Text36.Text
                MQDLR = Text36.Text
            End If
            ' Blank or non-numeric input stores 0, so "1.5" stores 1.5 and "abc" stores 0. The
            ' table gets the CDbl value, while MRATE receives the raw text. The same pattern
            ' repeats for QRAT, FREIGHT, INSUR and QPFT.
            If Trim(Text37.Text) = "" Or Not IsNumeric(Text37.Text) Then
                Rs2.Fields("RATE").Value = 0
                MRATE = 0
            Else
                Rs2.Fields("RATE").Value = CDbl(Text37.Text)
                MRATE = Text37.Text
            End If
            If Trim(Text38.Text) = "" Or Not IsNumeric(Text38.Text) Then
                Rs2.Fields("QRAT").Value = 0
                MQRAT = 0
            Else
                Rs2.Fields("QRAT").Value = CDbl(Text38.Text)
                MQRAT = Text38.Text
            End If
            If Trim(Text39.Text) = "" Or Not IsNumeric(Text39.Text) Then
                Rs2.Fields("FREIGHT").Value = 0
                MFRT = 0
            Else
                Rs2.Fields("FREIGHT").Value = CDbl(Text39.Text)
                MFRT = Text39.Text
            End If
            If Trim(Text310.Text) = "" Or Not IsNumeric(Text310.Text) Then
                Rs2.Fields("INSUR").Value = 0
                MINS = 0
            Else
                Rs2.Fields("INSUR").Value = CDbl(Text310.Text)
                MINS = Text310.Text
            End If
            If Trim(Text311.Text) = "" Then
                ' A blank entry gives AM the code "2"; QCAC below likewise defaults to "4".
                Rs2.Fields("AM").Value = "2"
                MDCI = "2"
            Else
                Rs2.Fields("AM").Value = Text311.Text
                MDCI = Text311.Text
            End If
            If Trim(Text312.Text) = "" Or Not IsNumeric(Text312.Text) Then
                Rs2.Fields("QPFT").Value = 0
                MPFT = 0
                ' FPFT mirrors QPFT: 0.0 by default, otherwise the entered text.
                FPFT = 0.0#
            Else
                Rs2.Fields("QPFT").Value = CDbl(Text312.Text)
                MPFT = Text312.Text
                FPFT = Text312.Text
            End If
            If Trim(Text313.Text) = "" Then
                Rs2.Fields("QCAC").Value = "4"
                MCAC = "4"
            Else
                Rs2.Fields("QCAC").Value = Text313.Text
                MCAC = Text313.Text
            End If
            If Trim(Text314.Text) = "" Then
                Rs2.Fields("MAKER").Value = ""
            Else
                Rs2.Fields("MAKER").Value = Text314.Text
            End If
            If Trim(Text315.Text) = "" Then
                Rs2.Fields("KEYIN").Value = ""
            Else
                Rs2.Fields("KEYIN").Value = Text315.Text
            End If
            If Trim(Text316.Text) = "" Then
                Rs2.Fields("CUSTOMER").Value = ""
            Else
                Rs2.Fields("CUSTOMER").Value = Text316.Text
            End If
            ' Text316 fills both CUSTOMER and LCCSTM, and the address and city boxes below
            ' likewise fill two fields each.
            If Trim(Text316.Text) = "" Then
                Rs2.Fields("LCCSTM").Value = ""
            Else
                Rs2.Fields("LCCSTM").Value = Text316.Text
            End If
            If Trim(Text317.Text) = "" Then
                Rs2.Fields("ADDRESS").Value = ""
                Rs2.Fields("LCADA").Value = ""
            Else
                Rs2.Fields("ADDRESS").Value = Text317.Text
                Rs2.Fields("LCADA").Value = Text317.Text
            End If
            If Trim(Text318.Text) = "" Then
                Rs2.Fields("CITY").Value = ""
                Rs2.Fields("LCADB").Value = ""
            Else
                Rs2.Fields("CITY").Value = Text318.Text
                Rs2.Fields("LCADB").Value = Text318.Text
            End If
            If Trim(Text319.Text) = "" Then
                ' The default SHMK code depends on Version: "2" for "CN" and "1" otherwise. FRTCAC
                ' always mirrors the value stored.
                If Version = "CN" Then
                    Rs2.Fields("SHMK").Value = "2"
                    FRTCAC = "2"
                Else
                    Rs2.Fields("SHMK").Value = "1"
                    FRTCAC = "1"
                End If
            Else
                Rs2.Fields("SHMK").Value = Text319.Text
                FRTCAC = Text319.Text
            End If
            ' CSODR takes Text320 unchecked, so blank input stays blank.
            Rs2.Fields("CSODR").Value = Text320.Text
            If Trim(Text321.Text) = "" Then
                Rs2.Fields("SHMK1").Value = ""
            Else
                Rs2.Fields("SHMK1").Value = Text321.Text
            End If
            If Trim(Text322.Text) = "" Then
                Rs2.Fields("SHMK2").Value = ""
            Else
                Rs2.Fields("SHMK2").Value = Text322.Text
            End If
            If Trim(Text323.Text) = "" Then
                Rs2.Fields("SHMK3").Value = ""
            Else
                Rs2.Fields("SHMK3").Value = Text323.Text
            End If
            If Trim(Text324.Text) = "" Then
                Rs2.Fields("SHMK4").Value = ""
            Else
                Rs2.Fields("SHMK4").Value = Text324.Text
            End If
            If Trim(Text325.Text) = "" Then
                Rs2.Fields("SHMK5").Value = ""
            Else
                Rs2.Fields("SHMK5").Value = Text325.Text
            End If
            If Trim(Text326.Text) = "" Then
                Rs2.Fields("SHMK6").Value = ""
            Else
                Rs2.Fields("SHMK6").Value = Text326.Text
            End If
            If Trim(Text327.Text) = "" Then
                Rs2.Fields("SHMK7").Value = ""
            Else
                Rs2.Fields("SHMK7").Value = Text327.Text
            End If
            If Trim(Text328.Text) = "" Then
                Rs2.Fields("SHMK8").Value = ""
            Else
                Rs2.Fields("SHMK8").Value = Text328.Text
            End If
            If Trim(Text329.Text) = "" Then
                Rs2.Fields("SHMK9").Value = ""
            Else
                Rs2.Fields("SHMK9").Value = Text329.Text
            End If
            If Trim(Text330.Text) = "" Then
                Rs2.Fields("SHMK10").Value = ""
            Else
                Rs2.Fields("SHMK10").Value = Text330.Text
            End If
            ' The ten SDMK fields come from the SIMK1 to SIMK10 variables rather than from text
            ' boxes.
            Rs2.Fields("SDMK1").Value = SIMK1
            Rs2.Fields("SDMK2").Value = SIMK2
            Rs2.Fields("SDMK3").Value = SIMK3
            Rs2.Fields("SDMK4").Value = SIMK4
            Rs2.Fields("SDMK5").Value = SIMK5
            Rs2.Fields("SDMK6").Value = SIMK6
            Rs2.Fields("SDMK7").Value = SIMK7
            Rs2.Fields("SDMK8").Value = SIMK8
            Rs2.Fields("SDMK9").Value = SIMK9
            Rs2.Fields("SDMK10").Value = SIMK10
            If Trim(Text332.Text) = "" Then
                Rs2.Fields("TERM1").Value = ""
            Else
                Rs2.Fields("TERM1").Value = Text332.Text
            End If
            If Trim(Text333.Text) = "" Then
                Rs2.Fields("TERM2").Value = ""
            Else
                Rs2.Fields("TERM2").Value = Text333.Text
            End If
            If Trim(Text334.Text) = "" Then
                Rs2.Fields("TERM3").Value = ""
            Else
                Rs2.Fields("TERM3").Value = Text334.Text
            End If
            ' PUMRK is written only for "S" or "X", after trimming and uppercasing, so "x " stores
            ' "X". Any other input leaves the pre-filled default.
            If UCase(Trim(Text331.Text)) = "S" Or UCase(Trim(Text331.Text)) = "X" Then
                Rs2.Fields("PUMRK").Value = UCase(Trim(Text331.Text))
            End If
            MINTGE = "Y"
            ' Update commits the row. If it raises an error, the closes and the call to
            ' CallPiQtFile that follow are not reached.
            Rs2.Update()
            Rs2.Close()
            ' Only the privately opened Conn2 is closed here; TempConn stays open.
            If ProSinMdl01.GoVer <> "LOCAL" And ProSinMdl01.GoVer <> "AZURE" Then
                Conn2.Close()
            End If
            RsOp2 = "N"
            TxtCstm.Text = MCSTM
            TxtCnty.Text = MCNTY
            ' PINO receives the trimmed number before CallPiQtFile runs.
            PINO = Trim(Text30.Text)
            CallPiQtFile()
        Else
            ' The duplicate message wording follows Para.
            If ProSinMdl01.Para = "ODAD" Then
                MsgBox("官票 [P/I] 編號重覆, 請換一個編號 !!!!")
            End If
            If ProSinMdl01.Para = "QTAD" Then
                MsgBox("報價單號重覆, 請換一個編號 !!!!")
            End If
            ' Cleanup mirrors the add path: Conn2 is closed only in its own mode, and RsOp2 is
            ' reset in both.
            If ProSinMdl01.GoVer <> "LOCAL" And ProSinMdl01.GoVer <> "AZURE" Then
                Rs2.Close()
                Conn2.Close()
                RsOp2 = "N"
            Else
                Rs2.Close()
                RsOp2 = "N"
            End If
            ' After a duplicate, control returns to the input routine so a new number can be
            ' entered.
            PiQtRcInput()
        End If
    End Sub
End Class
