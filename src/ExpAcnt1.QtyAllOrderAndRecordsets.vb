' Tallies order quantities and amounts by packing unit from the current Rs4 row and shows them in
' the form's text boxes. It also fills in an empty PAIDMRK on the current Rs6 row and opens the
' ADO recordsets Rs5 to Rs9, each on TABLE1 or FCTYLIST. Every open uses a server-side keyset
' cursor with optimistic locking and direct table access (1, 3, 512). That is what lets each
' recordset set a named Index. A recordset's RsOp flag becomes "Y" only after its Open call
' returns.
Partial Public Class ExpAcnt1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds one Rs4 row to running totals, so every call accumulates onto earlier calls. The T
    ''' totals are never reset here, and callers must clear them before a new order. The UNIT value
    ''' is trimmed and matched against fixed spellings. Any other value, including an empty one,
    ''' counts as pieces.
    ''' </summary>
    Sub QtyAllOrder()
        If Trim(Rs4.Fields("UNIT").Value) = "SET" Or Trim(Rs4.Fields("UNIT").Value) = "SETS" Then
            TQtySet = TQtySet + Rs4.Fields("PSHQTY").Value
            ' UP is rounded to three decimals through Format before it is multiplied. For example,
            ' UP 1.2344 with PSHQTY 10 becomes 1.234 × 10 = 12.34.
            TAmtSet = TAmtSet + CDbl(Format(Rs4.Fields("UP").Value, "#####0.000")) * Rs4.Fields("PSHQTY").Value
        ElseIf Trim(Rs4.Fields("UNIT").Value) = "UNIT" Or Trim(Rs4.Fields("UNIT").Value) = "UNITS" Then
            TQtyUnit = TQtyUnit + Rs4.Fields("PSHQTY").Value
            TAmtUnit = TAmtUnit + CDbl(Format(Rs4.Fields("UP").Value, "#####0.000")) * Rs4.Fields("PSHQTY").Value
        ElseIf Trim(Rs4.Fields("UNIT").Value) = "KIT" Or Trim(Rs4.Fields("UNIT").Value) = "KITS" Then
            TQtyKit = TQtyKit + Rs4.Fields("PSHQTY").Value
            TAmtKit = TAmtKit + CDbl(Format(Rs4.Fields("UP").Value, "#####0.000")) * Rs4.Fields("PSHQTY").Value
        ElseIf Trim(Rs4.Fields("UNIT").Value) = "DOZEN" Or Trim(Rs4.Fields("UNIT").Value) = "DZNS" Or Trim(Rs4.Fields("UNIT").Value) = "DZN" Then
            TQtyDozen = TQtyDozen + Rs4.Fields("PSHQTY").Value
            TAmtDozen = TAmtDozen + CDbl(Format(Rs4.Fields("UP").Value, "#####0.000")) * Rs4.Fields("PSHQTY").Value
        ElseIf Trim(Rs4.Fields("UNIT").Value) = "GROSS" Or Trim(Rs4.Fields("UNIT").Value) = "GRS" Or _
               Trim(Rs4.Fields("UNIT").Value) = "GROS" Then
            TQtyGross = TQtyGross + Rs4.Fields("PSHQTY").Value
            TAmtGross = TAmtGross + CDbl(Format(Rs4.Fields("UP").Value, "#####0.000")) * Rs4.Fields("PSHQTY").Value
        ElseIf Trim(Rs4.Fields("UNIT").Value) = "BAG" Or Trim(Rs4.Fields("UNIT").Value) = "BAGS" Then
            TQtyBag = TQtyBag + Rs4.Fields("PSHQTY").Value
            TAmtBag = TAmtBag + CDbl(Format(Rs4.Fields("UP").Value, "#####0.000")) * Rs4.Fields("PSHQTY").Value
        Else
            TQtyPc = TQtyPc + Rs4.Fields("PSHQTY").Value
            TAmtPc = TAmtPc + CDbl(Format(Rs4.Fields("UP").Value, "#####0.000")) * Rs4.Fields("PSHQTY").Value
        End If

        ' A bucket's boxes are filled only when its quantity total is above zero. Otherwise both
        ' boxes are blanked, so stale text from an earlier order cannot remain.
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

        If TQtyGross > 0 Then
            Text220.Text = TQtyGross & "GROSS, "
            Text320.Text = TAmtGross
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

        ' Builds a summary line from the bucket labels. Trim drops each label's trailing space but
        ' keeps its comma, so 10 pieces and 2 sets give "10PCS,2SETS,", with a trailing comma.
        ' Blank buckets add nothing.
        Text230.Text = Trim(Text215.Text) & Trim(Text216.Text) & Trim(Text217.Text) & Trim(Text218.Text) & Trim(Text219.Text) & Trim(Text220.Text) & Trim(Text221.Text)

    End Sub
    ''' <summary>
    ''' Needs Rs6 positioned on a row. A null or blank PAIDMRK gets "J" when SORM trims to "1" and
    ''' "S" otherwise, and an existing mark is left unchanged.
    ''' </summary>
    Sub DOSORM()
        If Trim(SORM) = "1" Then
            If IsDBNull(Rs6.Fields("PAIDMRK").Value) Or Trim(Rs6.Fields("PAIDMRK").Value) = "" Then
                Rs6.Fields("PAIDMRK").Value = "J"
            End If
        Else
            If IsDBNull(Rs6.Fields("PAIDMRK").Value) Or Trim(Rs6.Fields("PAIDMRK").Value) = "" Then
                Rs6.Fields("PAIDMRK").Value = "S"
            End If
        End If
        ' Update runs even when no field was changed.
        Rs6.Update()
    End Sub
    ''' <summary>
    ''' TODES is set before AdoOdrAcnt is called, and the database file is named after PINO.
    ''' </summary>
    Public Sub OpenTemOdracnt()
        TODES = "TEM"
        AdoOdrAcnt()
        ' The trailing semicolon in Mdb5 ends the Data Source entry. Without it, the password
        ' property would run into the path in the connection string.
        Mdb5 = OTemAcntDir & PINO & ".MDB;"
        Conn5 = New ADODB.Connection
        Rs5 = New ADODB.Recordset
        Conn5.Open _
        ("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb5 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs5.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        ' Index can only be set here because the recordset is opened below as a server-side,
        ' table-direct recordset.
        Rs5.Index = "CODEPINO"
        SqlString5 = "TABLE1"
        Rs5.Open(SqlString5, Conn5, 1, 3, 512)
        RsOp5 = "Y"
    End Sub
    Public Sub OpenRs6()
        TODES = "ACNT"
        ' Outside the LOCAL and AZURE modes, Rs6 gets its own Jet connection. In those two modes
        ' it opens on the shared TempConn instead.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            AdoOdrAcnt()
            Conn6 = New ADODB.Connection
            Rs6 = New ADODB.Recordset
            Mdb6 = OOdrAcntDir & Trim(PINO) & ".MDB;"
            Conn6.Open _
            ("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb6 & " Jet OLEDB:Database Password=" & PSWD & ";")
            Rs6.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs6.Index = "CODE"
            SqlString6 = "TABLE1"
            Rs6.Open(SqlString6, Conn6, 1, 3, 512)
            RsOp6 = "Y"
        Else
            Text = "OPEN 6"
            ' This path has no trailing semicolon because it is passed to Dir as a file name, not
            ' to a connection string.
            TempMdb = OOdrAcntDir & Trim(PINO) & ".MDB"
            TempsqlStr = "TABLE1"
            ' AdoOdrAcnt is called only when Dir finds no file at that path.
            If Trim(Dir(TempMdb)) = "" Then
                AdoOdrAcnt()
            End If
            CheckDbConnecting()
            Rs6 = New ADODB.Recordset
            Rs6.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs6.Index = "CODE"
            ' Opens on TempConn, so CheckDbConnecting must leave TempConn open for TempMdb.
            Rs6.Open(TempsqlStr, TempConn, 1, 3, 512)
            RsOp6 = "Y"
        End If
    End Sub
    ''' <summary>
    ''' The database file is named after MFA rather than PINO. Both branches use the PINUMBER index.
    ''' </summary>
    Public Sub OpenFaAcnt()
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            AdoFaAcnt()
            Mdb7 = OFaAcntDir & MFA & ".MDB;"
            Conn7 = New ADODB.Connection
            Rs7 = New ADODB.Recordset
            Conn7.Open _
            ("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb7 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs7.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs7.Index = "PINUMBER"
            SqlString7 = "TABLE1"
            Rs7.Open(SqlString7, Conn7, 1, 3, 512)
            RsOp7 = "Y"
        Else
            ' The shared-connection branch sets no TODES and never calls AdoFaAcnt, unlike the
            ' direct branch.
            TempMdb = OFaAcntDir & MFA & ".MDB"
            TempsqlStr = "TABLE1"
            CheckDbConnecting()
            Rs7 = New ADODB.Recordset
            Rs7.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs7.Index = "PINUMBER"
            Rs7.Open(TempsqlStr, TempConn, 1, 3, 512)
            RsOp7 = "Y"
        End If

    End Sub
    ''' <summary>
    ''' Opens the FCTYLIST table from FCTYLIST.MDB under OFctyDir, with the CODE index, using the
    ''' same two-mode choice as OpenRs6.
    ''' </summary>
    Public Sub OpenRs8()
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            AdoFaList()
            Conn8 = New ADODB.Connection
            Rs8 = New ADODB.Recordset
            Mdb8 = OFctyDir & "FCTYLIST.MDB;"
            SqlString8 = "FCTYLIST"
            Conn8.Open _
            ("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb8 & " Jet OLEDB:Database Password=" & PSWD & ";")
            Rs8.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs8.Index = "CODE"
            Rs8.Open(SqlString8, Conn8, 1, 3, 512)
            RsOp8 = "Y"
        Else
            ' Setting Text changes the form's caption.
            Text = "OPEN 8"
            TempMdb = OFctyDir & "FCTYLIST.MDB"
            TempsqlStr = "FCTYLIST"
            CheckDbConnecting()
            Rs8 = New ADODB.Recordset
            Rs8.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs8.Index = "CODE"
            Rs8.Open(TempsqlStr, TempConn, 1, 3, 512)
            RsOp8 = "Y"
        End If


    End Sub
    ''' <summary>
    ''' There is no mode check here. Rs9 always gets its own Jet connection to ODRFLOW.MDB under
    ''' AcntDir, using the PINUMBERPKNO index.
    ''' </summary>
    Public Sub OpenRs9()
        AdoOdrFlow()
        Mdb9 = AcntDir & "ODRFLOW.MDB;"
        Conn9 = New ADODB.Connection
        Rs9 = New ADODB.Recordset
        Conn9.Open _
        ("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb9 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs9.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs9.Index = "PINUMBERPKNO"
        SqlString9 = "TABLE1"
        Rs9.Open(SqlString9, Conn9, 1, 3, 512)
        RsOp9 = "Y"
    End Sub
End Class
