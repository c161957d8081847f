' Adds each order row's quantity and value to running totals grouped by unit, and shows them on
' the form. It also marks payment status on account rows and opens Jet database tables through
' ADODB. QtyAllOrder reads the current Rs4 row and adds to T totals that persist between calls, so
' repeated calls build running sums, and every call rewrites all the boxes. DOSORM writes to the
' current Rs6 row, so OpenRs6 has to have opened Rs6 first. Each Open routine builds a file path,
' creates a fresh connection and recordset, opens one table with a named index, and then sets its
' RsOp flag to "Y".
Imports ADODB
Partial Public Class ExpAcntToExcelRt
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' The trimmed UNIT text picks the bucket, and any text not listed, including a blank one,
    ''' counts as pieces. Each amount is UP rounded to three decimals by Format, read back with
    ''' CDbl, and multiplied by PSHQTY. For example, UP 1.23456 with PSHQTY 10 becomes "1.235" and
    ''' adds 12.35.
    ''' </summary>
    Public Sub QtyAllOrder()
        If Trim(Rs4.Fields("UNIT").Value) = "SET" Or Trim(Rs4.Fields("UNIT").Value) = "SETS" Then
            TQtySet = TQtySet + Rs4.Fields("PSHQTY").Value
            ' Rounding happens before the multiply, so UP 2.5004 times 4 adds 10.0 rather than
            ' 10.0016.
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
        ElseIf Trim(Rs4.Fields("UNIT").Value) = "GROSS" Or Trim(Rs4.Fields("UNIT").Value) = "GRS" Or Trim(Rs4.Fields("UNIT").Value) = "GROS" Then
            TQtyGross = TQtyGross + Rs4.Fields("PSHQTY").Value
            TAmtGross = TAmtGross + CDbl(Format(Rs4.Fields("UP").Value, "#####0.000")) * Rs4.Fields("PSHQTY").Value
        ElseIf Trim(Rs4.Fields("UNIT").Value) = "PAIR" Or Trim(Rs4.Fields("UNIT").Value) = "PAIRS" Then
            TQtyPair = TQtyPair + Rs4.Fields("PSHQTY").Value
            TAmtPair = TAmtPair + CDbl(Format(Rs4.Fields("UP").Value, "#####0.000")) * Rs4.Fields("PSHQTY").Value
        ElseIf Trim(Rs4.Fields("UNIT").Value) = "BAG" Or Trim(Rs4.Fields("UNIT").Value) = "BAGS" Then
            TQtyBag = TQtyBag + Rs4.Fields("PSHQTY").Value
            TAmtBag = TAmtBag + CDbl(Format(Rs4.Fields("UP").Value, "#####0.000")) * Rs4.Fields("PSHQTY").Value
        Else
            '///UNDER AND ABOVE //// ALL THINGS PC /////
            TQtyPc = TQtyPc + Rs4.Fields("PSHQTY").Value
            TAmtPc = TAmtPc + CDbl(Format(Rs4.Fields("UP").Value, "#####0.000")) * Rs4.Fields("PSHQTY").Value
        End If
        '///////////////////////////////////////
        If TQtyPc > 0 Then
            ' Boxes 15 to 21 are filled only for a total above zero, and otherwise emptied, so a
            ' unit that drops to zero leaves no stale text. Text2 holds the quantity with its
            ' plural suffix and ", ", and Text3 holds the amount.
            Text2(15).Text = TQtyPc & "PCS, "
            Text3(15).Text = TAmtPc
        Else
            Text2(15).Text = ""
            Text3(15).Text = ""
        End If
        '///
        If TQtySet > 0 Then
            Text2(16).Text = TQtySet & "SETS, "
            Text3(16).Text = TAmtSet
        Else
            Text2(16).Text = ""
            Text3(16).Text = ""
        End If
        '///
        If TQtyUnit > 0 Then
            Text2(17).Text = TQtyUnit & "UNITS, "
            Text3(17).Text = TAmtUnit
        Else
            Text2(17).Text = ""
            Text3(17).Text = ""
        End If
        '///
        If TQtyKit > 0 Then
            Text2(18).Text = TQtyKit & "KITS, "
            Text3(18).Text = TAmtKit
        Else
            Text2(18).Text = ""
            Text3(18).Text = ""
        End If
        '///
        If TQtyDozen > 0 Then
            Text2(19).Text = TQtyDozen & "DOZENS, "
            Text3(19).Text = TAmtDozen
        Else
            Text2(19).Text = ""
            Text3(19).Text = ""
        End If
        '///
        If TQtyPair > 0 Then
            Text2(20).Text = TQtyPair & "PAIRS, "
            Text3(20).Text = TAmtPair
        Else
            Text2(20).Text = ""
            Text3(20).Text = ""
        End If
        '///
        If TQtyBag > 0 Then
            Text2(21).Text = TQtyBag & "BAGS, "
            Text3(21).Text = TAmtBag
        Else
            Text2(21).Text = ""
            Text3(21).Text = ""
        End If
        ' Trim drops the trailing space but keeps the comma, e.g. "10PCS,5SETS,".
        ' A gross total above zero, which has no box of its own, is added to the summary directly.
        Text2(30).Text = Trim(Text2(15).Text) + Trim(Text2(16).Text) + Trim(Text2(17).Text) + Trim(Text2(18).Text) + Trim(Text2(19).Text) + If(TQtyGross > 0, TQtyGross & "GROSS,", "") + Trim(Text2(20).Text) + Trim(Text2(21).Text)
        '//////////////////////////////
    End Sub
    ''' <summary>
    ''' PAIDMRK is written only when it is null or blank, so an existing mark is never replaced.
    ''' SORM "1" gives "J", and any other value gives "S".
    ''' </summary>
    Public Sub DOSORM()
        If Trim(SORM) = "1" Then
            '/////////////
            If IsDBNull(Rs6.Fields("PAIDMRK").Value) OrElse Trim(Rs6.Fields("PAIDMRK").Value) = "" Then Rs6.Fields("PAIDMRK").Value = "J"
        Else
            '/////////////
            If IsDBNull(Rs6.Fields("PAIDMRK").Value) OrElse Trim(Rs6.Fields("PAIDMRK").Value) = "" Then Rs6.Fields("PAIDMRK").Value = "S"
        End If
        ' Update runs even when the mark was left unchanged, committing the current row.
        Rs6.Update()
    End Sub
    Public Sub OpenTemOdracnt()
        ' TODES is assigned before AdoOdrAcnt runs, so that call sees "TEM" here and "ACNT" in
        ' OpenRs6.
        TODES = "TEM"
        AdoOdrAcnt()
        ' The trailing ";" kept in Mdb5 separates Data Source from the next property: PINO "A100"
        ' gives "...A100.MDB;Jet OLEDB:Database Password=...".
        Mdb5 = OTemAcntDir + PINO + ".MDB;"
        Conn5 = New ADODB.Connection
        Rs5 = New ADODB.Recordset
        Conn5.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + Mdb5 + "Jet OLEDB:Database Password=" + PSWD + ";")
        Rs5.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        ' A named index with a server cursor and table-direct open lets the recordset be searched
        ' by the CODEPINO key.
        Rs5.Index = "CODEPINO"
        SqlString5 = "TABLE1"
        ' A keyset cursor with optimistic locking allows rows to be edited and saved, and
        ' adCmdTableDirect treats "TABLE1" as a table name, not SQL.
        Rs5.Open(SqlString5, Conn5, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        ' The flag is set only after Open returns, because an error thrown by Open skips this
        ' line.
        RsOp5 = "Y"
    End Sub
    ''' <summary>
    ''' Follows the OpenTemOdracnt steps, but uses PINO2 for the file name and CODE as the index.
    ''' DOSORM writes through the recordset this opens.
    ''' </summary>
    Public Sub OpenRs6()
        TODES = "ACNT"
        AdoOdrAcnt()
        Mdb6 = OOdrAcntDir + PINO2 + ".MDB;"
        Conn6 = New ADODB.Connection
        Rs6 = New ADODB.Recordset
        Conn6.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + Mdb6 + "Jet OLEDB:Database Password=" + PSWD + ";")
        Rs6.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs6.Index = "CODE"
        SqlString6 = "TABLE1"
        Rs6.Open(SqlString6, Conn6, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp6 = "Y"
    End Sub
    ''' <summary>
    ''' TODES is not set here. MFA names the file, and rows are keyed by PINUMBER.
    ''' </summary>
    Public Sub OpenFaAcnt()
        AdoFaAcnt()
        Mdb7 = OFaAcntDir + MFA + ".MDB;"
        Conn7 = New ADODB.Connection
        Rs7 = New ADODB.Recordset
        Conn7.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + Mdb7 + "Jet OLEDB:Database Password=" + PSWD + ";")
        Rs7.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs7.Index = "PINUMBER"
        SqlString7 = "TABLE1"
        Rs7.Open(SqlString7, Conn7, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp7 = "Y"
    End Sub
    Public Sub OpenRs8()
        AdoFaList()
        Conn8 = New ADODB.Connection
        Rs8 = New ADODB.Recordset
        ' This file name is fixed rather than built from an order value, and the table opened is
        ' FCTYLIST, not TABLE1.
        Mdb8 = OFctyDir + "FCTYLIST.MDB;"
        Conn8.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + Mdb8 + " Jet OLEDB:Database Password=" + PSWD + ";")
        Rs8.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs8.Index = "CODE"
        SqlString8 = "FCTYLIST"
        Rs8.Open(SqlString8, Conn8, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp8 = "Y"
    End Sub
    Public Sub OpenRs9()
        AdoOdrFlow()
        ' The fixed ODRFLOW.MDB sits under AcntDir, and its PINUMBERPKNO index keys rows by the
        ' combined fields.
        Mdb9 = AcntDir + "ODRFLOW.MDB;"
        Conn9 = New ADODB.Connection
        Rs9 = New ADODB.Recordset
        Conn9.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + Mdb9 + "Jet OLEDB:Database Password=" + PSWD + ";")
        Rs9.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs9.Index = "PINUMBERPKNO"
        SqlString9 = "TABLE1"
        Rs9.Open(SqlString9, Conn9, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp9 = "Y"
    End Sub
End Class
