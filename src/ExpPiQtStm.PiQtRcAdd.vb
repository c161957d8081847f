' Creates the header record of a new proforma invoice or quotation in a Jet database table, after
' checking that its number is not already taken. Para picks the PI table or the quote table, and
' GoVer decides whether to open a private ADO connection or reuse TempConn. The table is opened on
' an index so Seek can test the number. A miss adds a row built from the Text3x boxes and
' SIMK1–SIMK10, and a hit shows a duplicate message. Module fields such as MCSTM, MRATE and FRTCAC
' get copies of the entered values. RsOp2 tracks whether Rs2 is open, and control ends in
' CallPiQtFile after a save or in PiQtRcInput after a duplicate.
Imports ADODB
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.PowerPacks

Partial Public Class ExpPiQtStm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Text30 must be filled before this runs, because it is both the Seek key and the stored
    ''' PINUMBER.
    ''' </summary>
    Sub PiQtRcAdd()
        ' A blank or space-only number stops here with a message and puts focus back on Text30, so
        ' no table is opened.
        If Trim(Text30.Text) = "" Then
            MsgBox("官票, 報價號碼不得空白, 請重新來過 !!!")
            Text30.Focus()
            Exit Sub
        End If
        ' Any GoVer other than LOCAL or AZURE opens a private connection Conn2 to the MDB file in
        ' OperDir. Those two values reuse TempConn instead, which is why the cleanup below closes
        ' Conn2 only in this branch.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            ' ODAD selects PIRECORD and QTAD selects QTRECORD; any other Para leaves Mdb2 and
            ' SqlString2 as they were set earlier.
            If Para = "ODAD" Then
                Call AdoPiRcFile()
                ' Mdb2 ends in a semicolon, so the password part appended in the connection string
                ' below stays a separate key=value pair.
                Mdb2 = OperDir & "PIRECORD.MDB;"
                SqlString2 = "PIRECORD"
            End If
            If Para = "QTAD" Then
                Call AdoQtrcFile()
                Mdb2 = OperDir & "QTRECORD.MDB;"
                SqlString2 = "QTRECORD"
            End If
            Conn2 = New ADODB.Connection
            Rs2 = New ADODB.Recordset
            Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 & " Jet OLEDB:Database Password=" & PSWD & ";")
            ' Seek works only on a server-side cursor over a table opened directly with its index
            ' chosen beforehand. That is why the cursor location and Index are set before Open,
            ' and why the table is opened with adCmdTableDirect.
            Rs2.CursorLocation = CursorLocationEnum.adUseServer
            Rs2.Index = "PINUMBER"
            Rs2.Open(SqlString2, Conn2, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            ' RsOp2 "Y" marks Rs2 as open; both exits set it back to "N" after closing the
            ' recordset.
            RsOp2 = "Y"
        Else
            If Para = "ODAD" Then
                TempMdb = OperDir & "PIRECORD.MDB"
                TempsqlStr = "PIRECORD"
                ' Dir returns an empty string when the file does not exist, and only then is
                ' AdoPiRcFile or AdoQtrcFile called before the table is opened.
                If Trim(Dir(TempMdb)) = "" Then
                    Call AdoPiRcFile()
                End If
            End If
            If Para = "QTAD" Then
                TempMdb = OperDir & "QTRECORD.MDB"
                TempsqlStr = "QTRECORD"
                If Trim(Dir(TempMdb)) = "" Then
                    Call AdoQtrcFile()
                End If
            End If
            Text = "系統開擋案 1"
            ' The table is opened on TempConn, so CheckDbConnecting has to run first in this
            ' branch; the form's title is set to a status caption just before it.
            Call CheckDbConnecting()
            Rs2 = New ADODB.Recordset
            Rs2.CursorLocation = CursorLocationEnum.adUseServer
            Rs2.Index = "PINUMBER"
            Rs2.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOp2 = "Y"
        End If
        ' The seek uses the trimmed number, and the stored number below is upper-cased and
        ' trimmed.
        Rs2.Seek(Trim(Text30.Text), SeekEnum.adSeekFirstEQ)
        ' EOF after the seek means no row has this number, so a new row is added; otherwise the
        ' number is a duplicate.
        If Rs2.EOF Then
            Rs2.AddNew()
            Dim i As Integer
            ' Every field first gets a default by type, so no column is left null. ADO type 202
            ' (adVarWChar) gets an empty string and all other types get 0, and the assignments
            ' below then overwrite the fields the form supplies.
            For i = 0 To Rs2.Fields.Count - 1
                If Rs2.Fields(i).Type = 202 Then
                    Rs2.Fields(i).Value = ""
                Else
                    Rs2.Fields(i).Value = 0
                End If
            Next
            If Trim(Text30.Text) <> "" Then
                Rs2.Fields("PINUMBER").Value = UCase(Trim(Text30.Text))
            Else
                Rs2.Fields("PINUMBER").Value = "NOPINO"
            End If
            ' Text columns are stored upper-cased where shown, while the M-prefixed module fields
            ' keep the user's casing. An empty customer or country falls back to NOCUSTOMER or
            ' NOHAVE.
            If Trim(Text31.Text) <> "" Then
                Rs2.Fields("TLE").Value = UCase(Text31.Text)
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
            ' Text33 is assigned as text and left to the provider to convert into the date column;
            ' an empty box stores today.
            If Trim(Text33.Text) = "" Then
                Rs2.Fields("DATE").Value = Today
            Else
                Rs2.Fields("DATE").Value = Text33.Text
            End If
            ' The order date, MODDT and MDLDT are set to today only when PIQT is QT or PI.
            If PIQT = "QT" Or PIQT = "PI" Then
                Rs2.Fields("ODRDTE").Value = Today
                MODDT = Today
                MDLDT = Today
            End If
            If Trim(Text34.Text) = "" Then
                Rs2.Fields("TERMS").Value = ""
            Else
                Rs2.Fields("TERMS").Value = Text34.Text
            End If
            If Trim(Text35.Text) = "" Then
                ' When Text35 is blank, PTERM and MPTERM copy Text34 instead. For example, a blank
                ' Text35 with Text34 "FOB" stores "FOB" in both TERMS and PTERM.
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
            ' A numeric box stores 0 when it is empty or not numeric. For example, "12.5" stores
            ' 12.5 in RATE and MRATE, while "abc" stores 0 in both.
            If Trim(Text37.Text) = "" Or Not IsNumeric(Text37.Text) Then
                Rs2.Fields("RATE").Value = 0
                MRATE = 0
            Else
                Rs2.Fields("RATE").Value = CDbl(Text37.Text)
                MRATE = CDbl(Text37.Text)
            End If
            If Trim(Text38.Text) = "" Or Not IsNumeric(Text38.Text) Then
                Rs2.Fields("QRAT").Value = 0
                MQRAT = 0
            Else
                Rs2.Fields("QRAT").Value = CDbl(Text38.Text)
                MQRAT = CDbl(Text38.Text)
            End If
            If Trim(Text39.Text) = "" Or Not IsNumeric(Text39.Text) Then
                Rs2.Fields("FREIGHT").Value = 0
                MFRT = 0
            Else
                Rs2.Fields("FREIGHT").Value = CDbl(Text39.Text)
                MFRT = CDbl(Text39.Text)
            End If
            If Trim(Text310.Text) = "" Or Not IsNumeric(Text310.Text) Then
                Rs2.Fields("INSUR").Value = 0
                MINS = 0
            Else
                Rs2.Fields("INSUR").Value = CDbl(Text310.Text)
                MINS = CDbl(Text310.Text)
            End If
            ' Blank Text311 and Text313 store the defaults "2" and "4" in AM and QCAC, and also in
            ' MDCI and MCAC.
            If Trim(Text311.Text) = "" Then
                Rs2.Fields("AM").Value = "2"
                MDCI = "2"
            Else
                Rs2.Fields("AM").Value = Text311.Text
                MDCI = Text311.Text
            End If
            ' QPFT is copied to both MPFT and FPFT, so both module fields start from the same
            ' value.
            If Trim(Text312.Text) = "" Or Not IsNumeric(Text312.Text) Then
                Rs2.Fields("QPFT").Value = 0
                MPFT = 0
                FPFT = 0
            Else
                Rs2.Fields("QPFT").Value = CDbl(Text312.Text)
                MPFT = CDbl(Text312.Text)
                FPFT = CDbl(Text312.Text)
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
            ' Text316 fills both CUSTOMER and LCCSTM. Text317 and Text318 likewise fill the
            ' address and city columns together with LCADA and LCADB.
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
            ' A blank Text319 sets SHMK and FRTCAC by Version: "2" when it is CN and "1" for
            ' anything else.
            If Trim(Text319.Text) = "" Then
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
            ' CSODR takes Text320 as it is, without the blank check the other boxes get.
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
            ' SDMK1–SDMK10 come from the SIMK1–SIMK10 fields rather than from boxes on this form.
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
            ' PUMRK is written only for S or V, typed in either case and stored upper-case; any
            ' other entry leaves the default from the initial loop.
            If UCase(Trim(Text331.Text)) = "S" Or UCase(Trim(Text331.Text)) = "V" Then
                Rs2.Fields("PUMRK").Value = UCase(Trim(Text331.Text))
            End If
            ' MINTGE is set to Y before the row is saved. Update writes the new row, then the
            ' recordset is closed, and Conn2 too in the private-connection branch.
            MINTGE = "Y"
            Rs2.Update()
            Rs2.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn2.Close()
            End If
            RsOp2 = "N"
            ' After the save, the customer and country boxes show MCSTM and MCNTY. PINO gets the
            ' trimmed, not upper-cased, number before CallPiQtFile continues.
            TxtCstm.Text = MCSTM
            TxtCnty.Text = MCNTY
            PINO = Trim(Text30.Text)
            Call CallPiQtFile()
        Else
            ' The duplicate message depends on Para. Rs2 is then closed, and Conn2 too when it was
            ' opened here, before PiQtRcInput is called so the user can enter another number.
            If Para = "ODAD" Then
                MsgBox("官票 [P/I] 編號重覆, 請換一個編號 !!!!")
            End If
            If Para = "QTAD" Then
                MsgBox("報價單號重覆, 請換一個編號 !!!!")
            End If
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Rs2.Close()
                Conn2.Close()
                RsOp2 = "N"
            Else
                Rs2.Close()
                RsOp2 = "N"
            End If
            Call PiQtRcInput()
        End If
    End Sub

End Class
