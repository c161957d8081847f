' Adds the current Rs4 row's quantity and amount into per-unit running totals held in form fields,
' shows those totals in the Text2 and Text3 boxes, and builds a one-line summary. It also fills an
' empty paid mark on the current Rs6 row, and opens Jet databases through ADO into numbered
' connection and recordset pairs. Each open routine builds a file path from a directory field and
' a code field and opens one table directly with a named index and a keyset, optimistic cursor. It
' then sets its RsOpN flag to "Y". The totals are only added to here, never reset, and DOSORM
' needs Rs6 open and on a record, as OpenRs6 leaves it.
Partial Public Class ExpAcntToExcel
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each call handles one Rs4 row. The unit is trimmed and then compared case-sensitively with
    ''' fixed spellings, so "DZN " counts as dozen, while "pcs", a blank unit or any unmatched unit
    ''' falls through to pieces.
    ''' </summary>
    Public Sub QtyAllOrder()
        If Trim(Rs4.Fields("UNIT").Value) = "SET" Or Trim(Rs4.Fields("UNIT").Value) = "SETS" Then
            TQtySet = TQtySet + Rs4.Fields("PSHQTY").Value
            ' Format rounds the unit price to three decimals before it is multiplied, so UP
            ' 1.23456 with PSHQTY 10 adds 1.235 * 10 = 12.35 to the amount.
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
                                ' Pieces collect every unit not matched by the branches above.
                                TQtyPc = TQtyPc + Rs4.Fields("PSHQTY").Value
                                TAmtPc = TAmtPc + CDbl(Format(Rs4.Fields("UP").Value, "#####0.000")) * Rs4.Fields("PSHQTY").Value
                            End If
                        End If
                    End If
                End If
            End If
        End If

        ' The boxes are refreshed from the running totals after every row, so they always show
        ' cumulative figures. A total of zero or less clears both boxes instead of showing "0PCS,
        ' ".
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
        ' Trim removes each trailing space, so 10 pieces and 5 sets give "10PCS,5SETS,", and the
        ' trailing comma is kept.
        ' A gross total above zero, which has no box of its own, is added to the summary directly.
        Text2(30).Text = Trim(Text2(15).Text) & Trim(Text2(16).Text) & Trim(Text2(17).Text) & Trim(Text2(18).Text) & Trim(Text2(19).Text) & If(TQtyGross > 0, TQtyGross & "GROSS,", "") & Trim(Text2(20).Text) & Trim(Text2(21).Text)
    End Sub


    ''' <summary>
    ''' PAIDMRK is filled only when it is null or blank, so an existing mark is kept. A trimmed SORM
    ''' of "1" gives "J", and any other value gives "S".
    ''' </summary>
    Public Sub DOSORM()
        If Trim(SORM) = "1" Then
            If IsDBNull(Rs6.Fields("PAIDMRK").Value) OrElse Trim(Rs6.Fields("PAIDMRK").Value) = "" Then
                Rs6.Fields("PAIDMRK").Value = "J"
            End If
        Else
            If IsDBNull(Rs6.Fields("PAIDMRK").Value) OrElse Trim(Rs6.Fields("PAIDMRK").Value) = "" Then
                Rs6.Fields("PAIDMRK").Value = "S"
            End If
        End If
        ' Update runs even when no field changed, and it needs Rs6 to be open and positioned on a
        ' record.
        Rs6.Update()
    End Sub
    ''' <summary>
    ''' TODES is set to "TEM" before AdoOdrAcnt runs. The database is then named by PINO inside
    ''' OTemAcntDir, so a directory "C:\T\" with PINO "P100" gives "C:\T\P100.MDB;".
    ''' </summary>
    Public Sub OpenTemOdracnt()
        TODES = "TEM"
        Call AdoOdrAcnt()
        ' The trailing semicolon closes the Data Source part, which lets the password property
        ' follow directly in the connection string.
        Mdb5 = OTemAcntDir & PINO & ".MDB;"
        Conn5 = New ADODB.Connection
        Rs5 = New ADODB.Recordset
        Conn5.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb5 & "Jet OLEDB:Database Password=" & PSWD & ";")
        ' ADO honours the Index property only with a server-side cursor and adCmdTableDirect, so
        ' the Seek calls on CODEPINO depend on both settings.
        Rs5.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs5.Index = "CODEPINO"
        SqlString5 = "TABLE1"
        Rs5.Open(SqlString5, Conn5, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        ' RsOp5 marks this recordset as opened.
        RsOp5 = "Y"
    End Sub

    ''' <summary>
    ''' This follows the same steps with TODES "ACNT", a file named by PINO2 under OOdrAcntDir and
    ''' the CODE index. It opens the recordset that DOSORM edits.
    ''' </summary>
    Public Sub OpenRs6()
        TODES = "ACNT"
        Call AdoOdrAcnt()
        Mdb6 = OOdrAcntDir & PINO2 & ".MDB;"
        Conn6 = New ADODB.Connection
        Rs6 = New ADODB.Recordset
        Conn6.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb6 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs6.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs6.Index = "CODE"
        SqlString6 = "TABLE1"
        Rs6.Open(SqlString6, Conn6, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp6 = "Y"
    End Sub

    ''' <summary>
    ''' No TODES is set here. The file is named by MFA under OFaAcntDir and is indexed by PINUMBER.
    ''' </summary>
    Public Sub OpenFaAcnt()
        Call AdoFaAcnt()
        Mdb7 = OFaAcntDir & MFA & ".MDB;"
        Conn7 = New ADODB.Connection
        Rs7 = New ADODB.Recordset
        Conn7.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb7 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs7.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs7.Index = "PINUMBER"
        SqlString7 = "TABLE1"
        Rs7.Open(SqlString7, Conn7, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp7 = "Y"
    End Sub

    ''' <summary>
    ''' The file name and the table name are both fixed to FCTYLIST, so only the directory changes.
    ''' </summary>
    Public Sub OpenRs8()
        Call AdoFaList()
        Conn8 = New ADODB.Connection
        Rs8 = New ADODB.Recordset
        Mdb8 = OFctyDir & "FCTYLIST.MDB;"
        Conn8.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb8 & " Jet OLEDB:Database Password=" & PSWD & ";")
        Rs8.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs8.Index = "CODE"
        SqlString8 = "FCTYLIST"
        Rs8.Open(SqlString8, Conn8, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp8 = "Y"
    End Sub

    ''' <summary>
    ''' One shared ODRFLOW.MDB under AcntDir is opened and indexed by PINUMBERPKNO.
    ''' </summary>
    Public Sub OpenRs9()
        Call AdoOdrFlow()
        Mdb9 = AcntDir & "ODRFLOW.MDB;"
        Conn9 = New ADODB.Connection
        Rs9 = New ADODB.Recordset
        Conn9.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb9 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs9.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs9.Index = "PINUMBERPKNO"
        SqlString9 = "TABLE1"
        Rs9.Open(SqlString9, Conn9, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp9 = "Y"
    End Sub


End Class
