' Adds up shipped quantities and amounts by unit of measure, fills in blank payment marks, opens
' several password-protected Jet databases as indexed tables, and loads account figures for one
' code. QtyAllOrder reads the current Rs4 row into running totals held in form fields and rewrites
' the display boxes from those totals. Each Open routine connects to one database and opens its
' table directly with a server cursor and a named index, because Seek needs that setup. CacS1
' therefore needs OpenRs8 and OpenRs6 to have run first. DOSORM writes to whatever Rs6 record is
' current, such as the one CacS1 found.
Imports ADODB
Partial Public Class ExpAcnt2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles one Rs4 row per call and adds it to the totals, which are never reset here, so the
    ''' caller must zero them before a new run. A unit that matches none of the listed spellings
    ''' after Trim, including an empty one, is counted as pieces.
    ''' </summary>
    Sub QtyAllOrder()
        If Trim(Rs4.Fields("UNIT").Value) = "SET" Or Trim(Rs4.Fields("UNIT").Value) = "SETS" Then
            TQtySet = TQtySet + Rs4.Fields("PSHQTY").Value
            ' Format rounds UP to three decimals as a string, which is converted back to a number
            ' for the multiply. For example, UP 1.23456 becomes "1.235", and times a PSHQTY of 10
            ' that gives 12.35.
            TAmtSet = TAmtSet + Format(Rs4.Fields("UP").Value, "#####0.000") * Rs4.Fields("PSHQTY").Value
        ElseIf Trim(Rs4.Fields("UNIT").Value) = "UNIT" Or Trim(Rs4.Fields("UNIT").Value) = "UNITS" Then
            TQtyUnit = TQtyUnit + Rs4.Fields("PSHQTY").Value
            TAmtUnit = TAmtUnit + Format(Rs4.Fields("UP").Value, "#####0.000") * Rs4.Fields("PSHQTY").Value
        ElseIf Trim(Rs4.Fields("UNIT").Value) = "KIT" Or Trim(Rs4.Fields("UNIT").Value) = "KITS" Then
            TQtyKit = TQtyKit + Rs4.Fields("PSHQTY").Value
            TAmtKit = TAmtKit + Format(Rs4.Fields("UP").Value, "#####0.000") * Rs4.Fields("PSHQTY").Value
        ElseIf Trim(Rs4.Fields("UNIT").Value) = "DOZEN" Or Trim(Rs4.Fields("UNIT").Value) = "DZNS" Or Trim(Rs4.Fields("UNIT").Value) = "DZN" Then
            TQtyDozen = TQtyDozen + Rs4.Fields("PSHQTY").Value
            TAmtDozen = TAmtDozen + Format(Rs4.Fields("UP").Value, "#####0.000") * Rs4.Fields("PSHQTY").Value
        ElseIf Trim(Rs4.Fields("UNIT").Value) = "GROSS" Or Trim(Rs4.Fields("UNIT").Value) = "GRS" Or Trim(Rs4.Fields("UNIT").Value) = "GROS" Then
            TQtyGross = TQtyGross + Rs4.Fields("PSHQTY").Value
            TAmtGross = TAmtGross + Format(Rs4.Fields("UP").Value, "#####0.000") * Rs4.Fields("PSHQTY").Value
        ElseIf Trim(Rs4.Fields("UNIT").Value) = "PAIR" Or Trim(Rs4.Fields("UNIT").Value) = "PAIRS" Then
            TQtyPair = TQtyPair + Rs4.Fields("PSHQTY").Value
            TAmtPair = TAmtPair + Format(Rs4.Fields("UP").Value, "#####0.000") * Rs4.Fields("PSHQTY").Value
        ElseIf Trim(Rs4.Fields("UNIT").Value) = "BAG" Or Trim(Rs4.Fields("UNIT").Value) = "BAGS" Then
            TQtyBag = TQtyBag + Rs4.Fields("PSHQTY").Value
            TAmtBag = TAmtBag + Format(Rs4.Fields("UP").Value, "#####0.000") * Rs4.Fields("PSHQTY").Value
        Else
            TQtyPc = TQtyPc + Rs4.Fields("PSHQTY").Value
            TAmtPc = TAmtPc + Format(Rs4.Fields("UP").Value, "#####0.000") * Rs4.Fields("PSHQTY").Value
        End If

        ' Boxes 15 to 21 are rebuilt from the running totals on every call, so they show the
        ' totals so far. A total of zero or less blanks both its quantity box and its amount box.
        If TQtyPc > 0 Then
            Text2(15).Text = CStr(TQtyPc) & "PCS, "
            Text3(15).Text = CStr(TAmtPc)
        Else
            Text2(15).Text = ""
            Text3(15).Text = ""
        End If
        If TQtySet > 0 Then
            Text2(16).Text = CStr(TQtySet) & "SETS, "
            Text3(16).Text = CStr(TAmtSet)
        Else
            Text2(16).Text = ""
            Text3(16).Text = ""
        End If
        If TQtyUnit > 0 Then
            Text2(17).Text = CStr(TQtyUnit) & "UNITS, "
            Text3(17).Text = CStr(TAmtUnit)
        Else
            Text2(17).Text = ""
            Text3(17).Text = ""
        End If
        If TQtyKit > 0 Then
            Text2(18).Text = CStr(TQtyKit) & "KITS, "
            Text3(18).Text = CStr(TAmtKit)
        Else
            Text2(18).Text = ""
            Text3(18).Text = ""
        End If
        If TQtyDozen > 0 Then
            Text2(19).Text = CStr(TQtyDozen) & "DOZENS, "
            Text3(19).Text = CStr(TAmtDozen)
        Else
            Text2(19).Text = ""
            Text3(19).Text = ""
        End If
        If TQtyPair > 0 Then
            Text2(20).Text = CStr(TQtyPair) & "PAIRS, "
            Text3(20).Text = CStr(TAmtPair)
        Else
            Text2(20).Text = ""
            Text3(20).Text = ""
        End If
        If TQtyBag > 0 Then
            Text2(21).Text = CStr(TQtyBag) & "BAGS, "
            Text3(21).Text = CStr(TAmtBag)
        Else
            Text2(21).Text = ""
            Text3(21).Text = ""
        End If
        ' Trim drops each part's trailing space, so 10 pieces and 2 sets give "10PCS,2SETS,".
        ' Empty units add nothing.
        ' A gross total above zero, which has no box of its own, is added to the summary directly.
        Text2(30).Text = Trim(Text2(15).Text) & Trim(Text2(16).Text) & Trim(Text2(17).Text) & Trim(Text2(18).Text) & Trim(Text2(19).Text) & If(TQtyGross > 0, TQtyGross & "GROSS,", "") & Trim(Text2(20).Text) & Trim(Text2(21).Text)
    End Sub
    ''' <summary>
    ''' Only a null or blank PAIDMRK is filled in, so an existing mark is kept. SORM "1" after Trim
    ''' gives "J" and any other value gives "S". Update runs even when nothing changed, so Rs6 must
    ''' be on a valid record.
    ''' </summary>
    Sub DOSORM()

        If Trim(SORM) = "1" Then
            If IsDBNull(Rs6.Fields("PAIDMRK").Value) OrElse Trim(Rs6.Fields("PAIDMRK").Value) = "" Then Rs6.Fields("PAIDMRK").Value = "J"
        Else
            If IsDBNull(Rs6.Fields("PAIDMRK").Value) OrElse Trim(Rs6.Fields("PAIDMRK").Value) = "" Then Rs6.Fields("PAIDMRK").Value = "S"
        End If
        Rs6.Update()

    End Sub

    ''' <summary>
    ''' TODES is set to "TEM" before AdoOdrAcnt runs. The Rs6 routine below sets "ACNT" at the same
    ''' point.
    ''' </summary>
    Sub OpenTemOdracnt()
        TODES = "TEM"
        AdoOdrAcnt()
        ' The file path ends in ";", which closes the Data Source part of the connection string.
        ' For example, a PINO of "A1" gives "...A1.MDB;Jet OLEDB:Database Password=...".
        Mdb5 = OTemAcntDir & PINO & ".MDB;"
        Conn5 = New ADODB.Connection
        Rs5 = New ADODB.Recordset
        Conn5.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb5 & "Jet OLEDB:Database Password=" & PSWD & ";")
        ' The server cursor and the Index are set before Open with adCmdTableDirect, because ADO
        ' Seek on a Jet table works only with this setup. Rs5 is keyed on CODEPINO.
        Rs5.CursorLocation = CursorLocationEnum.adUseServer
        Rs5.Index = "CODEPINO"
        SqlString5 = "TABLE1"
        Rs5.Open(SqlString5, Conn5, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        ' The "Y" flag records that Rs5 is now open.
        RsOp5 = "Y"
    End Sub
    ''' <summary>
    ''' Opens the account table named by PINO2 and keys it on CODE, which is the index CacS1 seeks
    ''' ACFA on.
    ''' </summary>
    Sub OpenRs6()
        TODES = "ACNT"
        AdoOdrAcnt()
        Mdb6 = OOdrAcntDir & PINO2 & ".MDB;"
        Conn6 = New ADODB.Connection
        Rs6 = New ADODB.Recordset
        Conn6.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb6 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs6.CursorLocation = CursorLocationEnum.adUseServer
        Rs6.Index = "CODE"
        SqlString6 = "TABLE1"
        Rs6.Open(SqlString6, Conn6, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        RsOp6 = "Y"
    End Sub
    ''' <summary>
    ''' Opens the database named by MFA and keys it on PINUMBER. TODES is not set here.
    ''' </summary>
    Sub OpenFaAcnt()
        AdoFaAcnt()
        Mdb7 = OFaAcntDir & MFA & ".MDB;"
        Conn7 = New ADODB.Connection
        Rs7 = New ADODB.Recordset
        Conn7.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb7 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs7.CursorLocation = CursorLocationEnum.adUseServer
        Rs7.Index = "PINUMBER"
        SqlString7 = "TABLE1"
        Rs7.Open(SqlString7, Conn7, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        RsOp7 = "Y"
    End Sub
    ''' <summary>
    ''' Opens the fixed FCTYLIST table, keyed on CODE. CacS1 uses it to look up the name for ACFA.
    ''' </summary>
    Sub OpenRs8()
        AdoFaList()
        Conn8 = New ADODB.Connection
        Rs8 = New ADODB.Recordset
        Mdb8 = OFctyDir & "FCTYLIST.MDB;"
        Conn8.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb8 & " Jet OLEDB:Database Password=" & PSWD & ";")
        Rs8.CursorLocation = CursorLocationEnum.adUseServer
        Rs8.Index = "CODE"
        SqlString8 = "FCTYLIST"
        Rs8.Open(SqlString8, Conn8, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        RsOp8 = "Y"
    End Sub

    ''' <summary>
    ''' Opens the fixed ODRFLOW database under AcntDir, keyed on PINUMBERPKNO.
    ''' </summary>
    Sub OpenRs9()
        AdoOdrFlow()
        Mdb9 = AcntDir & "ODRFLOW.MDB;"
        Conn9 = New ADODB.Connection
        Rs9 = New ADODB.Recordset
        Conn9.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb9 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs9.CursorLocation = CursorLocationEnum.adUseServer
        Rs9.Index = "PINUMBERPKNO"
        SqlString9 = "TABLE1"
        Rs9.Open(SqlString9, Conn9, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        RsOp9 = "Y"
    End Sub

    ''' <summary>
    ''' Seeks ACFA first in Rs8 and then in Rs6. Requery picks up the current table contents, and
    ''' the Index is set again before each Seek because Seek searches on the current index. When no
    ''' record matches, the recordset is at EOF.
    ''' </summary>
    Sub CacS1()
        Rs8.Requery()
        Rs8.Index = "CODE"
        Rs8.Seek(ACFA)
        ' MSINM is the name found in the list, or "" when the code is missing from it. It is used
        ' below to fill a blank SNME.
        If Not Rs8.EOF() Then MSINM = Rs8.Fields("SNME").Value Else : MSINM = ""
        Rs6.Requery()
        Rs6.Index = "CODE"
        Rs6.Seek(ACFA)
        If Not Rs6.EOF() Then
            ' Null amounts become 0 and a null or blank ODRNBR becomes "", so later arithmetic and
            ' text use never meet DBNull.
            If Not IsDBNull(Rs6.Fields("ADVAMT").Value) Then MADV = Rs6.Fields("ADVAMT").Value Else : MADV = 0
            If Not IsDBNull(Rs6.Fields("ADVREST").Value) Then MADR = Rs6.Fields("ADVREST").Value Else : MADR = 0
            If Not IsDBNull(Rs6.Fields("ADVUSED").Value) Then MADU = Rs6.Fields("ADVUSED").Value Else : MADU = 0
            If Not IsDBNull(Rs6.Fields("ODRAMT").Value) Then MODAM = Rs6.Fields("ODRAMT").Value Else : MODAM = 0
            If Not IsDBNull(Rs6.Fields("NETAMT").Value) Then MODNE = Rs6.Fields("NETAMT").Value Else : MODNE = 0
            If Not IsDBNull(Rs6.Fields("DSCNT").Value) Then MODNT = Rs6.Fields("DSCNT").Value Else : MODNT = 0
            If Not IsDBNull(Rs6.Fields("DSCNTAMT").Value) Then MODDA = Rs6.Fields("DSCNTAMT").Value Else : MODDA = 0
            If Not IsDBNull(Rs6.Fields("ODRNBR").Value) AndAlso Trim(Rs6.Fields("ODRNBR").Value) <> "" Then MODNB = Rs6.Fields("ODRNBR").Value Else : MODNB = ""
            ' A blank stored name is filled from MSINM. If Rs8 also lacked the code, MSINM is "",
            ' so the field stays blank but Update still runs.
            If IsDBNull(Rs6.Fields("SNME").Value) OrElse Trim(Rs6.Fields("SNME").Value) = "" Then
                Rs6.Fields("SNME").Value = MSINM
                Rs6.Update()
            End If
        Else
            ' When the code is not found, every output is reset so that values from an earlier
            ' code do not carry over.
            MADV = 0
            MADR = 0
            MADU = 0
            MODAM = 0
            MODNE = 0
            MODNT = 0
            MODDA = 0
            MSINM = ""
            MODNB = ""
        End If
    End Sub

End Class
