' Loads one quote or order record, found by the number in TxtNbr0, into the form's Text3xx boxes
' and into ExpTableStru, and then runs follow-up routines chosen by Para. LodQtRcdSeek seeks Rs2
' on its PINUMBER index and replaces null fields with empty strings or zero. It defaults a blank
' SHMK and writes the row back before copying values out. If the first two shipping-mark lines are
' blank, ShippingMarkReChk looks up the customer list by the name already placed in Text31. It
' copies that customer's ten marks into the boxes and into the current Rs2 row, so Rs2 must still
' be positioned on the found record when it runs.
Imports ADODB

Partial Public Class ReportTutor
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
#End Region

    ''' <summary>
    ''' Class-level copy of QPFT, refreshed on every successful seek and kept after this method
    ''' returns.
    ''' </summary>
    Dim FPFT As Double
    Public Sub LodQtRcdSeek()

        ' Only the ODQTRCD mode loads anything; any other TxtR1Show value leaves the form and
        ' ExpTableStru untouched.
        If TxtR1Show = "ODQTRCD" Then
            Rs2.Requery()
            Rs2.Index = "PINUMBER"
            ' Seek with an Index works only when Rs2 was opened as a server-side table-direct
            ' recordset, the same way ShippingMarkReChk opens Rs.
            Rs2.Seek(TxtNbr0.Text, SeekEnum.adSeekFirstEQ)

            ' On a miss the recordset is left at EOF, and the user sees only a message box.
            If Rs2.EOF Then

                MsgBox("NOT FOUND !!")

            Else

                Dim b3 As Integer
                ' Nulls are replaced before any value is copied, so the assignments below never
                ' receive DBNull. Type 202 is the ADO adVarWChar string type, which gets "". Every
                ' other type gets 0. The Update below saves these replacements to the table.
                For b3 = 0 To Rs2.Fields.Count - 1
                    If IsDBNull(Rs2.Fields(b3).Value) = True Then
                        If Rs2.Fields(b3).Type = 202 Then
                            Rs2.Fields(b3).Value = ""
                        Else
                            Rs2.Fields(b3).Value = 0
                        End If
                    End If
                Next

                ExpTableStru.PINO = Rs2.Fields("PINUMBER").Value
                ExpTableStru.MCSODR = Rs2.Fields("CSODR").Value
                ' MCSTM and MCNTY are assigned untrimmed here and replaced further down with the
                ' trimmed text-box values.
                ExpTableStru.MCSTM = Rs2.Fields("TLE").Value
                ExpTableStru.OCSTM = Rs2.Fields("TLE").Value
                ExpTableStru.MCNTY = Rs2.Fields("COUNTRY").Value
                ExpTableStru.OCNTY = Rs2.Fields("COUNTRY").Value
                ExpTableStru.MQDLR = Rs2.Fields("QDLR").Value
                ExpTableStru.MRATE = Rs2.Fields("RATE").Value
                ExpTableStru.MQRAT = Rs2.Fields("QRAT").Value
                ExpTableStru.MPUMK = Rs2.Fields("PUMRK").Value
                ExpTableStru.MPTERM = Rs2.Fields("PTERM").Value
                ExpTableStru.MPFT = Rs2.Fields("QPFT").Value
                FPFT = Rs2.Fields("QPFT").Value
                ExpTableStru.MDCI = Rs2.Fields("AM").Value
                ExpTableStru.MCAC = Rs2.Fields("QCAC").Value
                ExpTableStru.MFRT = Rs2.Fields("FREIGHT").Value
                ExpTableStru.MINS = Rs2.Fields("INSUR").Value

                ' A blank SHMK is filled in and stored. For example, Version "CN" stores "2" and
                ' any other version stores "1", so FRTCAC always matches the saved SHMK.
                If Trim(Rs2.Fields("SHMK").Value) = "" Then
                    If Version = "CN" Then
                        Rs2.Fields("SHMK").Value = "2"
                        ExpTableStru.FRTCAC = "2"
                    Else
                        Rs2.Fields("SHMK").Value = "1"
                        ExpTableStru.FRTCAC = "1"
                    End If

                Else

                    ExpTableStru.FRTCAC = Rs2.Fields("SHMK").Value

                End If

                ' This persists the null replacements and any SHMK default before the fields are
                ' copied to the form.
                Rs2.Update()

                ExpTableStru.OPINO = Rs2.Fields("PINUMBER").Value

                Text30.Text = Rs2.Fields("PINUMBER").Value
                Text31.Text = Rs2.Fields("TLE").Value
                ExpTableStru.MCSTM = Trim(Text31.Text)
                Text32.Text = Rs2.Fields("COUNTRY").Value
                ExpTableStru.MCNTY = Trim(Text32.Text)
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
                Text320.Text = Rs2.Fields("CSODR").Value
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
                Text331.Text = Rs2.Fields("OTMKA").Value
                ' MINTGE gets OTMKA as well as Text331.
                MINTGE = Rs2.Fields("OTMKA").Value
                TxtCstm.Text = Trim(Rs2.Fields("TLE").Value)
                TxtCnty.Text = Trim(Rs2.Fields("COUNTRY").Value)

                If Rs2.Fields("ODRDTE").Value <> #12/30/1899# Then
                    ExpTableStru.MODDT = Rs2.Fields("ODRDTE").Value
                Else
                    ExpTableStru.MODDT = Rs2.Fields("ODRDTE").Value
                End If

                ExpTableStru.MDLDT = Rs2.Fields("DELDTE").Value
                ' Text31 was filled above. ShippingMarkReChk needs it as the customer lookup key
                ' and also writes into the current Rs2 row.
                If Trim(Text321.Text) = "" Or Trim(Text322.Text) = "" Then ShippingMarkReChk()

                If Para = "PIPKGS" Then
                    ' Dir returns an empty string when the folder is absent, and only then is it
                    ' created.
                    If Trim(Dir("C:\PIPKGS", vbDirectory)) = "" Then
                        MkDir("C:\PIPKGS")
                    End If
                    ' PKNO must be set to the loaded PINO before DoPiPkgs runs.
                    ExpTableStru.PKNO = ExpTableStru.PINO
                    DoPiPkgs()
                End If

                If Para = "ODAM" Or Para = "QTAM" Or Para = "QTPRC" Or Para = "PIPRC" Then

                    CallPiQtFile()

                End If

                ' For PIR, ChkPiShipQty sets FF. When FF is "NO", the user is warned that the P/I
                ' already has shipments and its number cannot be changed, but PiQtRcAmdOne still
                ' runs on every path.
                If Para = "PIR" Or Para = "QTR" Then
                    If Para = "PIR" Then
                        ChkPiShipQty()
                        If FF = "NO" Then
                            MsgBox("此張 P/I 已有出貨記錄了 !!  不能修改 P/I 編號 !!!!")
                            PiQtRcAmdOne()
                        Else
                            PiQtRcAmdOne()
                        End If
                    Else
                        PiQtRcAmdOne()
                    End If
                End If

            End If

        End If

    End Sub
    ''' <summary>
    ''' Fills the shipping marks SHMK1 to SHMK10 from the customer list row whose SNME matches the
    ''' trimmed Text31. It writes them both to the text boxes and to the current Rs2 row.
    ''' </summary>
    Public Sub ShippingMarkReChk()

        ' For GoVer values other than the two listed, a private Jet connection is opened here and
        ' closed at the end. Otherwise the shared TempConn from CheckDbConnecting is used and left
        ' open.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            ExpTableStru.AdoCstmList()
            Conn = New ADODB.Connection
            Rs = New ADODB.Recordset
            Mdb = OCstmDir & "CSTMLIST.MDB;"
            Conn.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" _
                                & Mdb & " Jet OLEDB:Database Password=" _
                                & PSWD & ";")
            Rs.CursorLocation = 2
            SqlString = "CSTMLIST"
            ' The arguments mean a server cursor (2), a keyset cursor (1), optimistic locking (3)
            ' and table-direct access (512). Seek needs this combination.
            Rs.Open(SqlString, Conn, 1, 3, 512)
        Else
            TempMdb = OCstmDir & "CSTMLIST.MDB"
            TempsqlStr = "CSTMLIST"
            CheckDbConnecting()
            Rs = New ADODB.Recordset
            Rs.CursorLocation = 2
            Rs.Open(TempsqlStr, TempConn, 1, 3, 512)
        End If

        Rs.Requery()
        Rs.Index = "SNME"
        ' If no SNME matches, nothing is changed and the recordsets are only closed.
        Rs.Seek(Trim(Text31.Text), SeekEnum.adSeekFirstEQ)

        If Not Rs.EOF Then
            Dim b4 As Integer
            ' Nulls in the customer row are replaced and saved in the same way as in Rs2, so the
            ' copies below never carry DBNull.
            For b4 = 0 To Rs.Fields.Count - 1
                If IsDBNull(Rs.Fields(b4).Value) = True Then
                    If Rs.Fields(b4).Type = 202 Then
                        Rs.Fields(b4).Value = ""
                    Else
                        Rs.Fields(b4).Value = 0
                    End If
                End If
            Next
            Rs.Update()
            Text321.Text = Rs.Fields("SHMK1").Value
            Text322.Text = Rs.Fields("SHMK2").Value
            Text323.Text = Rs.Fields("SHMK3").Value
            Text324.Text = Rs.Fields("SHMK4").Value
            Text325.Text = Rs.Fields("SHMK5").Value
            Text326.Text = Rs.Fields("SHMK6").Value
            Text327.Text = Rs.Fields("SHMK7").Value
            Text328.Text = Rs.Fields("SHMK8").Value
            Text329.Text = Rs.Fields("SHMK9").Value
            Text330.Text = Rs.Fields("SHMK10").Value

            ' Rs2 must still be on the record that LodQtRcdSeek found. The Update saves the copied
            ' marks to that order.
            Rs2.Fields("SHMK1").Value = Rs.Fields("SHMK1").Value
            Rs2.Fields("SHMK2").Value = Rs.Fields("SHMK2").Value
            Rs2.Fields("SHMK3").Value = Rs.Fields("SHMK3").Value
            Rs2.Fields("SHMK4").Value = Rs.Fields("SHMK4").Value
            Rs2.Fields("SHMK5").Value = Rs.Fields("SHMK5").Value
            Rs2.Fields("SHMK6").Value = Rs.Fields("SHMK6").Value
            Rs2.Fields("SHMK7").Value = Rs.Fields("SHMK7").Value
            Rs2.Fields("SHMK8").Value = Rs.Fields("SHMK8").Value
            Rs2.Fields("SHMK9").Value = Rs.Fields("SHMK9").Value
            Rs2.Fields("SHMK10").Value = Rs.Fields("SHMK10").Value
            Rs2.Update()

        End If

        ' Rs is always closed. Conn is closed only when this method opened it, so the shared
        ' TempConn stays open for other callers.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            Rs.Close()
            Conn.Close()
        Else
            Rs.Close()
        End If

    End Sub

End Class
