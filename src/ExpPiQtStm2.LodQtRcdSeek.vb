' Looks up one record in the shared ProSinMdl01.Rs2 recordset by the number typed in TxtNbr0. It
' replaces null columns and saves the record, then copies its values into ExpTableStru and the
' form's text boxes. Depending on ProSinMdl01.Para, it then hands off to packing, pricing or
' amendment routines. When the first or second shipping-mark line is blank, ShippingMarkReChk
' copies all ten lines from the customer list, matched on the customer name already shown in
' Text31, into the same Rs2 record. That routine depends on Rs2 still sitting on the found record
' and on Text31 being filled first.
Imports ADODB
Partial Public Class ExpPiQtStm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the QPFT value of the last record loaded by LodQtRcdSeek, kept on the form alongside
    ''' the copy in ExpTableStru.MPFT.
    ''' </summary>
    Dim FPFT As Double
    ''' <summary>
    ''' Holds the trimmed PUMRK value of the last loaded record; ExpTableStru.MPUMK gets the
    ''' untrimmed value.
    ''' </summary>
    Dim PlaceOrder As String

    ''' <summary>
    ''' Does nothing unless TxtR1Show is "ODQTRCD". Requery refreshes Rs2 so the Seek also sees rows
    ''' saved since it was opened.
    ''' </summary>
    Sub LodQtRcdSeek()
        If TxtR1Show = "ODQTRCD" Then
            ProSinMdl01.Rs2.Requery()
            ProSinMdl01.Rs2.Index = "PINUMBER"
            ' Seek finds the first row whose PINUMBER index key equals the text, and it needs the
            ' Index set on the line before.
            ProSinMdl01.Rs2.Seek(TxtNbr0.Text, SeekEnum.adSeekFirstEQ)
            ' After a Seek, EOF means no row matched, so only the message is shown and nothing
            ' else runs.
            If ProSinMdl01.Rs2.EOF = True Then
                MsgBox("NOT FOUND !!")
            Else
                Dim I As Integer
                ' ADODB field type 202 is adVarWChar, so null text columns become an empty string
                ' and null columns of any other type become 0. These edits change the current row
                ' and are saved by the Update further down.
                For I = 0 To ProSinMdl01.Rs2.Fields.Count - 1
                    If IsDBNull(ProSinMdl01.Rs2.Fields(I)) = True Then
                        If ProSinMdl01.Rs2.Fields(I).Type = 202 Then
                            ProSinMdl01.Rs2.Fields(I).Value = ""
                        Else
                            ProSinMdl01.Rs2.Fields(I).Value = 0
                        End If
                    End If
                Next
                ExpTableStru.PINO = ProSinMdl01.Rs2.Fields("PINUMBER").Value
                ExpTableStru.MCSODR = ProSinMdl01.Rs2.Fields("CSODR").Value
                ExpTableStru.MCSTM = ProSinMdl01.Rs2.Fields("TLE").Value
                ' The O-prefixed members keep these values as read, while MCSTM and MCNTY are
                ' overwritten below with trimmed text.
                ExpTableStru.OCSTM = ProSinMdl01.Rs2.Fields("TLE").Value
                ExpTableStru.MCNTY = ProSinMdl01.Rs2.Fields("COUNTRY").Value
                ExpTableStru.OCNTY = ProSinMdl01.Rs2.Fields("COUNTRY").Value
                ExpTableStru.MQDLR = ProSinMdl01.Rs2.Fields("QDLR").Value
                ExpTableStru.MRATE = ProSinMdl01.Rs2.Fields("RATE").Value
                ExpTableStru.MQRAT = ProSinMdl01.Rs2.Fields("QRAT").Value
                ExpTableStru.MPUMK = ProSinMdl01.Rs2.Fields("PUMRK").Value
                PlaceOrder = Trim(ProSinMdl01.Rs2.Fields("PUMRK").Value)
                ExpTableStru.MPTERM = ProSinMdl01.Rs2.Fields("PTERM").Value
                ExpTableStru.MPFT = ProSinMdl01.Rs2.Fields("QPFT").Value
                FPFT = ProSinMdl01.Rs2.Fields("QPFT").Value
                ExpTableStru.MDCI = ProSinMdl01.Rs2.Fields("AM").Value
                ExpTableStru.MCAC = ProSinMdl01.Rs2.Fields("QCAC").Value
                ExpTableStru.MFRT = ProSinMdl01.Rs2.Fields("FREIGHT").Value
                ExpTableStru.MINS = ProSinMdl01.Rs2.Fields("INSUR").Value
                ' A blank SHMK gets a default written into both the row and FRTCAC: "2" when
                ' Version is "CN", "1" otherwise. A non-blank value is copied unchanged.
                If Trim(ProSinMdl01.Rs2.Fields("SHMK").Value) = "" Then
                    If ProSinMdl01.Version = "CN" Then
                        ProSinMdl01.Rs2.Fields("SHMK").Value = "2"
                        ExpTableStru.FRTCAC = "2"
                    Else
                        ProSinMdl01.Rs2.Fields("SHMK").Value = "1"
                        ExpTableStru.FRTCAC = "1"
                    End If
                Else
                    ExpTableStru.FRTCAC = ProSinMdl01.Rs2.Fields("SHMK").Value
                End If
                ' Saves the null replacements and any SHMK default before the values are shown, so
                ' the text box assignments below read "" or 0 rather than null.
                ProSinMdl01.Rs2.Update()
                ExpTableStru.OPINO = ProSinMdl01.Rs2.Fields("PINUMBER").Value
                Text30.Text = ProSinMdl01.Rs2.Fields("PINUMBER").Value
                Text31.Text = ProSinMdl01.Rs2.Fields("TLE").Value
                ' Replaces the untrimmed TLE assigned above with the trimmed text box value.
                ExpTableStru.MCSTM = Trim(Text31.Text)
                Text32.Text = ProSinMdl01.Rs2.Fields("COUNTRY").Value
                ExpTableStru.MCNTY = Trim(Text32.Text)
                Text33.Text = ProSinMdl01.Rs2.Fields("DATE").Value
                Text34.Text = ProSinMdl01.Rs2.Fields("TERMS").Value
                Text35.Text = ProSinMdl01.Rs2.Fields("PTERM").Value
                Text36.Text = ProSinMdl01.Rs2.Fields("QDLR").Value
                Text37.Text = ProSinMdl01.Rs2.Fields("RATE").Value
                Text38.Text = ProSinMdl01.Rs2.Fields("QRAT").Value
                Text39.Text = ProSinMdl01.Rs2.Fields("FREIGHT").Value
                Text310.Text = ProSinMdl01.Rs2.Fields("INSUR").Value
                Text311.Text = ProSinMdl01.Rs2.Fields("AM").Value
                Text312.Text = ProSinMdl01.Rs2.Fields("QPFT").Value
                Text313.Text = ProSinMdl01.Rs2.Fields("QCAC").Value
                Text314.Text = ProSinMdl01.Rs2.Fields("MAKER").Value
                Text315.Text = ProSinMdl01.Rs2.Fields("KEYIN").Value
                Text316.Text = ProSinMdl01.Rs2.Fields("CUSTOMER").Value
                Text317.Text = ProSinMdl01.Rs2.Fields("ADDRESS").Value
                Text318.Text = ProSinMdl01.Rs2.Fields("CITY").Value
                Text319.Text = ProSinMdl01.Rs2.Fields("SHMK").Value
                ' For CaseType "ST", Text320 shows the ODRNBR column; for every other case type it
                ' shows CSODR.
                If ProSinMdl01.CaseType = "ST" Then
                    Text320.Text = ProSinMdl01.Rs2.Fields("ODRNBR").Value
                Else
                    Text320.Text = ProSinMdl01.Rs2.Fields("CSODR").Value
                End If
                Text321.Text = ProSinMdl01.Rs2.Fields("SHMK1").Value
                Text322.Text = ProSinMdl01.Rs2.Fields("SHMK2").Value
                Text323.Text = ProSinMdl01.Rs2.Fields("SHMK3").Value
                Text324.Text = ProSinMdl01.Rs2.Fields("SHMK4").Value
                Text325.Text = ProSinMdl01.Rs2.Fields("SHMK5").Value
                Text326.Text = ProSinMdl01.Rs2.Fields("SHMK6").Value
                Text327.Text = ProSinMdl01.Rs2.Fields("SHMK7").Value
                Text328.Text = ProSinMdl01.Rs2.Fields("SHMK8").Value
                Text329.Text = ProSinMdl01.Rs2.Fields("SHMK9").Value
                Text330.Text = ProSinMdl01.Rs2.Fields("SHMK10").Value
                Text331.Text = ProSinMdl01.Rs2.Fields("OTMKA").Value
                MINTGE = ProSinMdl01.Rs2.Fields("OTMKA").Value
                TxtCstm.Text = Trim(ProSinMdl01.Rs2.Fields("TLE").Value)
                TxtCnty.Text = Trim(ProSinMdl01.Rs2.Fields("COUNTRY").Value)
                If ProSinMdl01.Rs2.Fields("ODRDTE").Value <> #12/30/1899# Then
                    ExpTableStru.MODDT = ProSinMdl01.Rs2.Fields("ODRDTE").Value
                Else
                    ExpTableStru.MODDT = ProSinMdl01.Rs2.Fields("ODRDTE").Value
                End If
                ExpTableStru.MDLDT = ProSinMdl01.Rs2.Fields("DELDTE").Value
                ' ShippingMarkReChk finds the customer by Text31, which is set above, so this call
                ' has to stay after the text box assignments.
                If Trim(Text321.Text) = "" Or Trim(Text322.Text) = "" Then
                    ShippingMarkReChk()
                End If
                ' Dir$ returns an empty string when C:\PIPKGS does not exist, so the folder is
                ' created only when missing. PKNO is then set to the loaded PI number before
                ' DoPiPkgs runs.
                If ProSinMdl01.Para = "PIPKGS" Then
                    If Trim(Dir$("C:\PIPKGS", vbDirectory)) = "" Then
                        MkDir("C:\PIPKGS")
                    End If
                    ExpTableStru.PKNO = ExpTableStru.PINO
                    DoPiPkgs()
                End If
                ' These Para checks are separate If blocks. A given Para value matches at most one
                ' of them, so only one follow-up routine runs per load.
                If ProSinMdl01.Para = "ODAM" Or ProSinMdl01.Para = "QTAM" Or ProSinMdl01.Para = "QTPRC" Or ProSinMdl01.Para = "PIPRC" Then
                    CallPiQtFile()
                End If
                If ProSinMdl01.Para = "PIR" Or ProSinMdl01.Para = "QTR" Then
                    ' For "PIR", ChkPiShipQty sets ProSinMdl01.FF. When FF is "NO", a message says
                    ' this P/I already has shipment records and its number cannot be changed.
                    ' PiQtRcAmdOne runs in both branches, and it is the only call for "QTR".
                    If ProSinMdl01.Para = "PIR" Then
                        ChkPiShipQty()
                        If ProSinMdl01.FF = "NO" Then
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
    ''' Opens the CSTMLIST table and seeks the customer named in Text31. If found, it normalises
    ''' nulls in that row, then copies SHMK1 to SHMK10 into Text321–Text330 and into the current Rs2
    ''' row.
    ''' </summary>
    Sub ShippingMarkReChk()
        ' For "LOCAL" and "AZURE", the table is opened on ExpModule1's connection. Otherwise a
        ' private Jet 4.0 connection with the stored password is opened, and the close logic at
        ' the end follows the same split.
        If ProSinMdl01.GoVer = "LOCAL" Or ProSinMdl01.GoVer = "AZURE" Then
            ExpModule1.TempMdb = ProSinMdl01.OCstmDir & "CSTMLIST.MDB"
            ExpModule1.TempsqlStr = "CSTMLIST"
            ExpModule1.CheckDbConnecting()
            ProSinMdl01.Rs = New ADODB.Recordset
            ProSinMdl01.Rs.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            ' Options 1, 3 and 512 are adOpenKeyset, adLockOptimistic and adCmdTableDirect. A
            ' table-direct open with a server-side cursor is what lets Index and Seek be used
            ' below.
            ProSinMdl01.Rs.Open(ExpModule1.TempsqlStr, ExpModule1.TempConn, 1, 3, 512)
        Else
            ExpTableStru.AdoCstmList()
            ProSinMdl01.Conn = New ADODB.Connection
            ProSinMdl01.Rs = New ADODB.Recordset
            ProSinMdl01.Mdb = ProSinMdl01.OCstmDir & "CSTMLIST.MDB;"
            ProSinMdl01.Conn.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & ProSinMdl01.Mdb & " Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
            ProSinMdl01.Rs.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            ProSinMdl01.SqlString = "CSTMLIST"
            ProSinMdl01.Rs.Open(ProSinMdl01.SqlString, ProSinMdl01.Conn, 1, 3, 512)
        End If
        ProSinMdl01.Rs.Requery()
        ' Seeks on the SNME index with the trimmed customer name. No match leaves the shipping
        ' marks unchanged, and the table is just closed.
        ProSinMdl01.Rs.Index = "SNME"
        ProSinMdl01.Rs.Seek(Trim(Text31.Text), SeekEnum.adSeekFirstEQ)
        If Not ProSinMdl01.Rs.EOF Then
            Dim I As Integer
            For I = 0 To ProSinMdl01.Rs.Fields.Count - 1
                If IsDBNull(ProSinMdl01.Rs.Fields(I)) = True Then
                    If ProSinMdl01.Rs.Fields(I).Type = 202 Then
                        ProSinMdl01.Rs.Fields(I).Value = ""
                    Else
                        ProSinMdl01.Rs.Fields(I).Value = 0
                    End If
                End If
            Next

            ' Saves the null replacements to the customer row, so the mark values copied below are
            ' "" instead of null.
            ProSinMdl01.Rs.Update()
            Text321.Text = ProSinMdl01.Rs.Fields("SHMK1").Value
            Text322.Text = ProSinMdl01.Rs.Fields("SHMK2").Value
            Text323.Text = ProSinMdl01.Rs.Fields("SHMK3").Value
            Text324.Text = ProSinMdl01.Rs.Fields("SHMK4").Value
            Text325.Text = ProSinMdl01.Rs.Fields("SHMK5").Value
            Text326.Text = ProSinMdl01.Rs.Fields("SHMK6").Value
            Text327.Text = ProSinMdl01.Rs.Fields("SHMK7").Value
            Text328.Text = ProSinMdl01.Rs.Fields("SHMK8").Value
            Text329.Text = ProSinMdl01.Rs.Fields("SHMK9").Value
            Text330.Text = ProSinMdl01.Rs.Fields("SHMK10").Value
            ' Rs2 is still on the record found in LodQtRcdSeek, so these lines fill that record's
            ' marks. The Update then saves them, so a later load of the same record finds them
            ' filled and skips this lookup.
            ProSinMdl01.Rs2.Fields("SHMK1").Value = ProSinMdl01.Rs.Fields("SHMK1").Value
            ProSinMdl01.Rs2.Fields("SHMK2").Value = ProSinMdl01.Rs.Fields("SHMK2").Value
            ProSinMdl01.Rs2.Fields("SHMK3").Value = ProSinMdl01.Rs.Fields("SHMK3").Value
            ProSinMdl01.Rs2.Fields("SHMK4").Value = ProSinMdl01.Rs.Fields("SHMK4").Value
            ProSinMdl01.Rs2.Fields("SHMK5").Value = ProSinMdl01.Rs.Fields("SHMK5").Value
            ProSinMdl01.Rs2.Fields("SHMK6").Value = ProSinMdl01.Rs.Fields("SHMK6").Value
            ProSinMdl01.Rs2.Fields("SHMK7").Value = ProSinMdl01.Rs.Fields("SHMK7").Value
            ProSinMdl01.Rs2.Fields("SHMK8").Value = ProSinMdl01.Rs.Fields("SHMK8").Value
            ProSinMdl01.Rs2.Fields("SHMK9").Value = ProSinMdl01.Rs.Fields("SHMK9").Value
            ProSinMdl01.Rs2.Fields("SHMK10").Value = ProSinMdl01.Rs.Fields("SHMK10").Value
            ProSinMdl01.Rs2.Update()
        End If
        ' Only the recordset is closed for "LOCAL" and "AZURE", leaving ExpModule1's connection
        ' open. In the other mode the private connection opened above is closed as well.
        If ProSinMdl01.GoVer = "LOCAL" Or ProSinMdl01.GoVer = "AZURE" Then
            ProSinMdl01.Rs.Close()
        Else
            ProSinMdl01.Rs.Close()
            ProSinMdl01.Conn.Close()
        End If
    End Sub
End Class
