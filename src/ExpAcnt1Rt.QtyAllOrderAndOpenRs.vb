' Totals order-line quantities and amounts by unit for a summary, stamps a paid mark on an
' order-account row, and opens ADO recordsets on password-protected Jet .MDB tables. QtyAllOrder
' reads the current Rs4 row and DOSORM writes the current Rs6 row, so those recordsets must
' already be open and positioned. Each Open routine fills a form-level recordset, sets its Index,
' opens it with a server-side keyset cursor, optimistic locking and table-direct access, then sets
' its RsOp flag to "Y". When GoVer is "LOCAL" or "AZURE", OpenRs6, OpenFaAcnt and OpenRs8 skip
' their own connection: they set TempMdb and TempsqlStr, call CheckDbConnecting, then open on
' TempConn.
Partial Public Class ExpAcnt1Rt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds the current Rs4 row to exactly one unit bucket, chosen by the trimmed UNIT text; any
    ''' spelling not listed, pieces included, falls to the Pc bucket. The amount is UP rounded to
    ''' three decimals by Format, converted back with CDbl, then multiplied by PSHQTY. For example,
    ''' UP 1.23456 and PSHQTY 10 gives "1.235", so 12.35 is added. Totals carry over between calls
    ''' and nothing here resets them.
    ''' </summary>
    Sub QtyAllOrder()
        'Print All Order
        If Trim(Rs4.Fields("UNIT").Value) = "SET" Or Trim(Rs4.Fields("UNIT").Value) = "SETS" Then
            TQtySet = TQtySet + Rs4.Fields("PSHQTY").Value
            TAmtSet = TAmtSet + CDbl(Format(Rs4.Fields("UP").Value, "#####0.000")) * Rs4.Fields("PSHQTY").Value
        Else
            If Trim(Rs4.Fields("UNIT").Value) = "UNIT" Or Trim(Rs4.Fields("UNIT").Value) = "UNITS" Then
                TQtyUnit = TQtyUnit + Rs4.Fields("PSHQTY").Value
                TAmtUnit = TAmtUnit + CDbl(Format(Rs4.Fields("UP").Value, "#####0.000")) * Rs4.Fields("PSHQTY").Value
            Else
                If Trim(Rs4.Fields("UNIT").Value) = "KIT" Or Trim(Rs4.Fields("UNIT").Value) = "KITS" Then
                    TQtyKit = TQtyKit + Rs4.Fields("PSHQTY").Value
                    TAmtKit = TAmtKit + CDbl(Format(Rs4.Fields("UP").Value, "#####0.000")) * Rs4.Fields("PSHQTY").Value
                Else
                    If Trim(Rs4.Fields("UNIT").Value) = "DOZEN" Or Trim(Rs4.Fields("UNIT").Value) = "DZNS" Or Trim(Rs4.Fields("UNIT").Value) = "DZN" Then
                        TQtyDozen = TQtyDozen + Rs4.Fields("PSHQTY").Value
                        TAmtDozen = TAmtDozen + CDbl(Format(Rs4.Fields("UP").Value, "#####0.000")) * Rs4.Fields("PSHQTY").Value
                    Else
                        If Trim(Rs4.Fields("UNIT").Value) = "GROSS" Or Trim(Rs4.Fields("UNIT").Value) = "GRS" Or Trim(Rs4.Fields("UNIT").Value) = "GROS" Then
                            TQtyGross = TQtyGross + Rs4.Fields("PSHQTY").Value
                            TAmtGross = TAmtGross + CDbl(Format(Rs4.Fields("UP").Value, "#####0.000")) * Rs4.Fields("PSHQTY").Value
                        Else
                            If Trim(Rs4.Fields("UNIT").Value) = "BAG" Or Trim(Rs4.Fields("UNIT").Value) = "BAGS" Then
                                TQtyBag = TQtyBag + Rs4.Fields("PSHQTY").Value
                                TAmtBag = TAmtBag + CDbl(Format(Rs4.Fields("UP").Value, "#####0.000")) * Rs4.Fields("PSHQTY").Value
                            Else
                                TQtyPc = TQtyPc + Rs4.Fields("PSHQTY").Value
                                TAmtPc = TAmtPc + CDbl(Format(Rs4.Fields("UP").Value, "#####0.000")) * Rs4.Fields("PSHQTY").Value
                            End If
                        End If
                    End If
                End If
            End If
        End If
        ' Each box pair shows a total only when it is above zero; a zero or negative total blanks
        ' both the quantity and the amount box.
        If TQtyPc > 0 Then
            Text215.Text = TQtyPc & "PCS, "
            Text315.Text = TAmtPc
        Else
            Text215.Text = ""
            Text315.Text = ""
        End If
        If TQtySet > 0 Then
            Text216.Text = TQtySet & "SETS, "
            Text316.Text = TAmtSet
        Else
            Text216.Text = ""
            Text316.Text = ""
        End If
        If TQtyUnit > 0 Then
            Text217.Text = TQtyUnit & "UNITS, "
            Text317.Text = TAmtUnit
        Else
            Text217.Text = ""
            Text317.Text = ""
        End If
        If TQtyKit > 0 Then
            Text218.Text = TQtyKit & "KITS, "
            Text318.Text = TAmtKit
        Else
            Text218.Text = ""
            Text318.Text = ""
        End If
        If TQtyDozen > 0 Then
            Text219.Text = TQtyDozen & "DOZENS, "
            Text319.Text = TAmtDozen
        Else
            Text219.Text = ""
            Text319.Text = ""
        End If
        ' The pair total is not added to in this routine, so this box shows whatever value
        ' TQtyPair already holds.
        If TQtyPair > 0 Then
            Text220.Text = TQtyPair & "PAIRS, "
            Text320.Text = TAmtPair
        Else
            Text220.Text = ""
            Text320.Text = ""
        End If
        If TQtyBag > 0 Then
            Text221.Text = TQtyBag & "BAGS, "
            Text321.Text = TAmtBag
        Else
            Text221.Text = ""
            Text321.Text = ""
        End If

        ' Trim strips only the trailing space from each part, so 10 pieces and 5 sets print as
        ' "10PCS,5SETS," with a comma at the end.
        ' A gross total above zero, which has no box of its own, is added to the summary directly.
        Text230.Text = Trim(Text215.Text) & Trim(Text216.Text) & Trim(Text217.Text) & Trim(Text218.Text) & Trim(Text219.Text) & If(TQtyGross > 0, TQtyGross & "GROSS,", "") & Trim(Text220.Text) & Trim(Text221.Text)

    End Sub
    ''' <summary>
    ''' Fills PAIDMRK on the current Rs6 row only when it is null or blank: "J" when SORM trims to
    ''' "1", otherwise "S". An existing mark is left as it is.
    ''' </summary>
    Sub DOSORM()
        'Input Odr Detail
        If Trim(SORM) = "1" Then
            If IsDBNull(Rs6.Fields("PAIDMRK").Value) OrElse Trim(Rs6.Fields("PAIDMRK").Value) = "" Then
                Rs6.Fields("PAIDMRK").Value = "J"
            End If
        Else
            If IsDBNull(Rs6.Fields("PAIDMRK").Value) OrElse Trim(Rs6.Fields("PAIDMRK").Value) = "" Then
                Rs6.Fields("PAIDMRK").Value = "S"
            End If
        End If
        ' Update runs even when PAIDMRK already held a value and nothing was changed.
        Rs6.Update()
    End Sub

    ''' <summary>
    ''' Sets TODES to "TEM" before calling AdoOdrAcnt, then opens that PINO's temporary
    ''' order-account file directly, whatever GoVer holds.
    ''' </summary>
    Sub OpenTemOdracnt()
        TODES = "TEM"
        AdoOdrAcnt()

        ' The ";" appended to the file path ends the Data Source attribute, so the password
        ' attribute can follow it in the connection string.
        Mdb5 = OTemAcntDir & PINO & ".MDB" & ";"
        Conn5 = New ADODB.Connection
        Rs5 = New ADODB.Recordset
        Conn5.Open("Provider=microsoft.jet.oledb.4.0; " & _
           "Data Source=" & Mdb5 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs5.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        ' Index is set before Open; the Jet provider accepts it only with a server cursor and
        ' table-direct access, and it makes Seek on the CODEPINO index possible.
        Rs5.Index = "CODEPINO"
        SqlString5 = "TABLE1"
        Rs5.Open(SqlString5, Conn5, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp5 = "Y"
    End Sub

    ''' <summary>
    ''' Sets TODES to "ACNT". Outside LOCAL and AZURE it calls AdoOdrAcnt and opens the
    ''' order-account file itself; in those two modes it goes through TempConn.
    ''' </summary>
    Sub OpenRs6()
        TODES = "ACNT"
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            AdoOdrAcnt()

            Conn6 = New ADODB.Connection
            Rs6 = New ADODB.Recordset
            ' PINO is trimmed here, so padding in PINO does not end up in the file name.
            Mdb6 = OOdrAcntDir & Trim(PINO) & ".MDB" & ";"
            Conn6.Open("Provider=microsoft.jet.oledb.4.0; " & _
               "Data Source=" & Mdb6 & " Jet OLEDB:Database Password=" & PSWD & ";")
            Rs6.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs6.Index = "CODE"
            SqlString6 = "TABLE1"
            Rs6.Open(SqlString6, Conn6, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp6 = "Y"
        Else
            ' The form caption is set to "OPEN 6" in this branch only.
            Me.Text = "OPEN 6"
            TempMdb = OOdrAcntDir & Trim(PINO) & ".MDB"
            TempsqlStr = "TABLE1"
            ' Dir returns an empty string when no file matches, so AdoOdrAcnt is called in this
            ' branch only when the .MDB is missing.
            If Trim(Dir(TempMdb)) = "" Then
                AdoOdrAcnt()
            End If
            CheckDbConnecting()
            Rs6 = New ADODB.Recordset
            Rs6.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs6.Index = "CODE"
            Rs6.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp6 = "Y"
        End If
    End Sub

    ''' <summary>
    ''' Opens the file named by MFA with the PINUMBER index. Unlike OpenRs6, the LOCAL and AZURE
    ''' branch never calls AdoFaAcnt, even when the file is absent.
    ''' </summary>
    Sub OpenFaAcnt()
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            AdoFaAcnt()
            Mdb7 = OFaAcntDir & MFA & ".MDB" & ";"
            Conn7 = New ADODB.Connection
            Rs7 = New ADODB.Recordset
            Conn7.Open("Provider=microsoft.jet.oledb.4.0; " & _
               "Data Source=" & Mdb7 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs7.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs7.Index = "PINUMBER"
            SqlString7 = "TABLE1"
            Rs7.Open(SqlString7, Conn7, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp7 = "Y"
        Else
            TempMdb = OFaAcntDir & MFA & ".MDB"
            TempsqlStr = "TABLE1"
            CheckDbConnecting()
            Rs7 = New ADODB.Recordset
            Rs7.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs7.Index = "PINUMBER"
            Rs7.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp7 = "Y"
        End If

    End Sub

    ''' <summary>
    ''' Opens the FCTYLIST table of FCTYLIST.MDB in OFctyDir with the CODE index, calling AdoFaList
    ''' first only on the direct-connection path.
    ''' </summary>
    Sub OpenRs8()
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            AdoFaList()

            Conn8 = New ADODB.Connection
            Rs8 = New ADODB.Recordset
            Mdb8 = OFctyDir & "FCTYLIST.MDB" & ";"
            SqlString8 = "FCTYLIST"
            Conn8.Open("Provider=microsoft.jet.oledb.4.0; " & _
               "Data Source=" & Mdb8 & " Jet OLEDB:Database Password=" & PSWD & ";")
            Rs8.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs8.Index = "CODE"
            Rs8.Open(SqlString8, Conn8, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp8 = "Y"
        Else
            ' The form caption is set to "OPEN 8" before connecting through TempConn.
            Me.Text = "OPEN 8"
            TempMdb = OFctyDir & "FCTYLIST.MDB"
            TempsqlStr = "FCTYLIST"
            CheckDbConnecting()
            Rs8 = New ADODB.Recordset
            Rs8.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs8.Index = "CODE"
            Rs8.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp8 = "Y"
        End If
    End Sub
    ''' <summary>
    ''' Always opens ODRFLOW.MDB in AcntDir on its own connection with the PINUMBERPKNO index,
    ''' whatever GoVer holds; AdoOdrFlow is called first.
    ''' </summary>
    Sub OpenRs9()
        AdoOdrFlow()
        Mdb9 = AcntDir & "ODRFLOW.MDB" & ";"
        Conn9 = New ADODB.Connection
        Rs9 = New ADODB.Recordset
        Conn9.Open("Provider=microsoft.jet.oledb.4.0; " & _
           "Data Source=" & Mdb9 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs9.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs9.Index = "PINUMBERPKNO"
        SqlString9 = "TABLE1"
        Rs9.Open(SqlString9, Conn9, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp9 = "Y"
    End Sub
End Class
