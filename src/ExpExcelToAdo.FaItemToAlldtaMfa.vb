' Merges one imported item into the AUTODATA table of ALLGROUP.MDB, then into TABLE1 of a
' per-factory database named by MFA; the item is described by the shared ExpTableStru fields and
' the current row of Rs1. AUTODATA is searched first by NBR and then by OURNBR, and whichever key
' matches supplies the other number; when neither matches, a new AUTODATA row is built from Rs1.
' When MFA is set, the factory table is then searched by NBR, then OURNBR, then the factory number
' FNBR. A matched factory row only has its nulls and zero QNTY, PACK, NW or GW filled in, while a
' miss adds a new row copied from AUTODATA and Rs1. Both connections are opened on first use and
' stay open across calls, guarded by the RsOp3 and RsOp8 flags, so each call reuses the recordsets
' left by the previous one.
Imports ADODB
Partial Public Class ExpExcelToAdo
    Inherits Form

    ''' <summary>
    ''' Nothing is returned; the results are the rows written through Rs3 and Rs8, the numbers
    ''' written back into ExpTableStru.MNBR and MON, and the ExactIn count.
    ''' </summary>
    Sub FaItemToAlldtaMfa()
        ' At least one of the two item numbers must be non-blank; with both blank the method does
        ' nothing, and does not even open the databases.
        If Trim(ExpTableStru.MNBR) <> "" Or Trim(ExpTableStru.MON) <> "" Then
            ' RsOp3 becomes "Y" only after Open succeeds, so the AUTODATA connection is built once
            ' and later calls reuse Conn3 and Rs3; if Open throws, the flag stays unset and the
            ' next call tries again.
            If RsOp3 <> "Y" Then
                ExpTableStru.AdoAllFile()
                Conn3 = New Connection
                Rs3 = New Recordset
                ' The trailing semicolon is part of the value because the connection string below
                ' appends the password clause straight after the path.
                Mdb3 = OperDir & "ALLGROUP.MDB;"
                Conn3.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb3 & "Jet OLEDB:Database Password=" & PSWD & ";")
                ' Seek and the Index property need a server-side cursor opened directly on a
                ' table, which is why the table name, not a SQL query, is the source.
                Rs3.CursorLocation = CursorLocationEnum.adUseServer
                ' This starting index decides no lookup, because Index is set again before every
                ' Seek below.
                Rs3.Index = "OURNBR"
                SqlString3 = "AUTODATA"
                ' A keyset cursor with optimistic locking lets the AddNew and Update calls below
                ' write straight into AUTODATA.
                Rs3.Open(SqlString3, Conn3, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, 512)
                RsOp3 = "Y"
            End If
            ' Each blank number is copied from the other so that both keys hold a value for the
            ' seeks; e.g. MNBR "" and MON "A100" gives MNBR "A100", which is then tried first as
            ' an NBR.
            If Trim(ExpTableStru.MNBR) = "" Then ExpTableStru.MNBR = ExpTableStru.MON
            If Trim(ExpTableStru.MON) = "" Then ExpTableStru.MON = ExpTableStru.MNBR
            ' Requery before each Seek rebuilds the keyset so the lookup works on the table as
            ' currently stored, including rows written on earlier calls.
            Rs3.Requery()
            Rs3.Index = "NBR"

            ' adSeekFirstEQ leaves the cursor on the first row whose NBR equals MNBR, or at EOF
            ' when there is none; the branch below tests only EOF.
            Rs3.Seek(ExpTableStru.MNBR, SeekEnum.adSeekFirstEQ)
            If Rs3.EOF = False Then
                ' A hit by NBR makes the stored row decide the other key: whatever MON held, even
                ' a value copied from MNBR above, is replaced by the stored OURNBR.
                ExpTableStru.MON = Rs3.Fields("OURNBR").Value
                ' Without a factory code there is no factory database to update, so the AUTODATA
                ' match alone ends the call.
                If Trim(ExpTableStru.MFA) <> "" Then
                    ' Only the flag is checked, so while RsOp8 stays "Y" every later call works on
                    ' the recordset opened by the first call.
                    If RsOp8 <> "Y" Then
                        ExpTableStru.AdoFctyFile()
                        Conn8 = New Connection
                        Rs8 = New Recordset
                        ' The factory database file is the factory code plus .MDB under OFctyDir,
                        ' e.g. MFA "F01" opens F01.MDB in that folder; the semicolon again
                        ' precedes the password clause.
                        Mdb8 = OFctyDir & ExpTableStru.MFA & ".MDB;"
                        Conn8.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb8 & "Jet OLEDB:Database Password=" & PSWD & ";")
                        Rs8.CursorLocation = CursorLocationEnum.adUseServer
                        SqlString8 = "TABLE1"
                        Rs8.Open(SqlString8, Conn8, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, 512)
                        RsOp8 = "Y"
                    End If
                    ' These flags record which key found the factory row; at most one becomes "Y"
                    ' because each later lookup runs only after the earlier ones missed.
                    Dim ExFFCt1 As String = "N", OFMNR As String = "N", FFMNR As String = "N"
                    Rs8.Requery()
                    Rs8.Requery()
                    ' Index must be set before each Seek because Seek searches only the index
                    ' currently selected.
                    Rs8.Index = "NBR"
                    Rs8.Seek(ExpTableStru.MNBR, SeekEnum.adSeekFirstEQ)
                    If Rs8.EOF = False Then
                        ExFFCt1 = "Y"
                    Else
                        ' Second attempt: MON is looked up through the OURNBR index.
                        Rs8.Requery()
                        Rs8.Index = "OURNBR"
                        Rs8.Seek(ExpTableStru.MON, SeekEnum.adSeekFirstEQ)
                        If Rs8.EOF = False Then
                            OFMNR = "Y"
                        Else
                            ' The factory's own number is tried last, and only when FNBR is
                            ' non-blank, so a blank FNBR is never matched against a row with an
                            ' empty FCTYNBR.
                            If Trim(ExpTableStru.FNBR) <> "" Then
                                Rs8.Requery()
                                Rs8.Index = "FCTYNBR"
                                Rs8.Seek(ExpTableStru.FNBR, SeekEnum.adSeekFirstEQ)
                                If Rs8.EOF = False Then
                                    FFMNR = "Y"
                                End If
                            End If
                        End If
                    End If
                    ' Any flag set means Rs8 is positioned on the matched row, so the row is
                    ' edited in place; otherwise a new row is added.
                    If ExFFCt1 = "Y" Or OFMNR = "Y" Or FFMNR = "Y" Then
                        For FX As Integer = 0 To Rs8.Fields.Count - 1
                            ' Null columns get "" for variable-length Unicode text and 0 for every
                            ' other type, so the comparisons with 0 below never meet Null.
                            If IsDBNull(Rs8.Fields(FX).Value) Then
                                If Rs8.Fields(FX).Type = DataTypeEnum.adVarWChar Then
                                    Rs8.Fields(FX).Value = ""
                                Else
                                    Rs8.Fields(FX).Value = 0
                                End If
                            End If
                        Next
                        ' The defaults are saved before the quantity checks, so the null-fill is
                        ' stored even when none of the four fields needs a value.
                        Rs8.Update()
                        ' Only values still 0 are taken from Rs1's current row: QNTY 0 with Rs1
                        ' QNTY 12 becomes 12, while a stored QNTY 5 stays 5. Prices and text on a
                        ' matched row are never changed.
                        If Rs8.Fields("QNTY").Value = 0 Then Rs8.Fields("QNTY").Value = Rs1.Fields("QNTY").Value
                        If Rs8.Fields("PACK").Value = 0 Then Rs8.Fields("PACK").Value = Rs1.Fields("PACK").Value
                        If Rs8.Fields("NW").Value = 0 Then Rs8.Fields("NW").Value = Rs1.Fields("NW").Value
                        If Rs8.Fields("GW").Value = 0 Then Rs8.Fields("GW").Value = Rs1.Fields("GW").Value
                        Rs8.Update()
                    Else
                        Rs8.AddNew()
                        ' Every column first gets "" or 0, so columns not named below are stored
                        ' blank or zero rather than Null.
                        For FX As Integer = 0 To Rs8.Fields.Count - 1
                            If Rs8.Fields(FX).Type = DataTypeEnum.adVarWChar Then
                                Rs8.Fields(FX).Value = ""
                            Else
                                Rs8.Fields(FX).Value = 0
                            End If
                        Next
                        ' Both item numbers come from ExpTableStru, which was already reconciled
                        ' with AUTODATA above.
                        Rs8.Fields("NBR").Value = ExpTableStru.MNBR
                        Rs8.Fields("OURNBR").Value = ExpTableStru.MON
                        ' Text columns come from the matched AUTODATA row in Rs3, while the
                        ' factory number, quantities and prices come from Rs1, so for text the
                        ' AUTODATA values win over the imported ones.
                        Rs8.Fields("BRAND").Value = Rs3.Fields("BRAND").Value
                        Rs8.Fields("MODELA").Value = Rs3.Fields("MODELA").Value
                        Rs8.Fields("MODELB").Value = Rs3.Fields("MODELB").Value
                        Rs8.Fields("YEA").Value = Rs3.Fields("YEA").Value
                        Rs8.Fields("UNIT").Value = Rs3.Fields("UNIT").Value
                        Rs8.Fields("FCTYNBR").Value = Rs1.Fields("FCTYNBR").Value
                        Rs8.Fields("DES1").Value = Rs3.Fields("DES1").Value
                        Rs8.Fields("DES2").Value = Rs3.Fields("DES2").Value
                        Rs8.Fields("DES3").Value = Rs3.Fields("DES3").Value
                        Rs8.Fields("DES4").Value = Rs3.Fields("DES4").Value
                        Rs8.Fields("DES5").Value = Rs3.Fields("DES5").Value
                        Rs8.Fields("DES6").Value = Rs3.Fields("DES6").Value
                        Rs8.Fields("DES7").Value = Rs3.Fields("DES7").Value
                        Rs8.Fields("DES8").Value = Rs3.Fields("DES8").Value
                        Rs8.Fields("DES9").Value = Rs3.Fields("DES9").Value
                        Rs8.Fields("DES10").Value = Rs3.Fields("DES10").Value
                        Rs8.Fields("FCTY").Value = ExpTableStru.MFA
                        Rs8.Fields("QNTY").Value = Rs1.Fields("QNTY").Value
                        Rs8.Fields("PACK").Value = Rs1.Fields("PACK").Value
                        Rs8.Fields("NW").Value = Rs1.Fields("NW").Value
                        Rs8.Fields("GW").Value = Rs1.Fields("GW").Value
                        Rs8.Fields("MEA").Value = Rs1.Fields("MEA").Value
                        Rs8.Fields("HIPRC").Value = Rs1.Fields("HIPRC").Value
                        ' Each of the four price columns is followed by a date column set to
                        ' Today, the current date with no time part.
                        Rs8.Fields("HDTE").Value = Today
                        Rs8.Fields("NOWPRC").Value = Rs1.Fields("NOWPRC").Value
                        Rs8.Fields("PDTE").Value = Today
                        Rs8.Fields("BSTPRC").Value = Rs1.Fields("BSTPRC").Value
                        Rs8.Fields("LDTE").Value = Today
                        Rs8.Fields("QPRC").Value = Rs1.Fields("QPRC").Value
                        Rs8.Fields("QDTE").Value = Today
                        ' A single Update commits the whole new row.
                        Rs8.Update()
                    End If
                End If
            Else
                ' The NBR lookup missed, so the number is tried as an OURNBR.
                Rs3.Requery()
                Rs3.Index = "OURNBR"

                ' When only one number was supplied, MON equals MNBR here, so the same value is
                ' tried against both indexes.
                Rs3.Seek(ExpTableStru.MON, SeekEnum.adSeekFirstEQ)
                If Rs3.EOF = False Then
                    ' This mirrors the NBR case: MNBR is replaced with the stored NBR, so the
                    ' factory lookups use the pair as AUTODATA holds it.
                    ExpTableStru.MNBR = Rs3.Fields("NBR").Value
                    ' From here to the end of this branch, the factory handling repeats the
                    ' NBR-hit branch step for step; the same block appears a third time after the
                    ' AUTODATA insert, and a change to one copy must be made to all three.
                    If Trim(ExpTableStru.MFA) <> "" Then
                        If RsOp8 <> "Y" Then
                            ExpTableStru.AdoFctyFile()
                            Conn8 = New Connection
                            Rs8 = New Recordset
                            Mdb8 = OFctyDir & ExpTableStru.MFA & ".MDB;"
                            Conn8.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb8 & "Jet OLEDB:Database Password=" & PSWD & ";")
                            Rs8.CursorLocation = CursorLocationEnum.adUseServer
                            SqlString8 = "TABLE1"
                            Rs8.Open(SqlString8, Conn8, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, 512)
                            RsOp8 = "Y"
                        End If
                        Dim ExFFCt1 As String = "N", OFMNR As String = "N", FFMNR As String = "N"
                        Rs8.Requery()
                        Rs8.Requery()
                        Rs8.Index = "NBR"
                        ' As above, the factory table is searched by NBR, then OURNBR, then FNBR.
                        Rs8.Seek(ExpTableStru.MNBR, SeekEnum.adSeekFirstEQ)
                        If Rs8.EOF = False Then
                            ExFFCt1 = "Y"
                        Else
                            Rs8.Requery()
                            Rs8.Index = "OURNBR"
                            Rs8.Seek(ExpTableStru.MON, SeekEnum.adSeekFirstEQ)
                            If Rs8.EOF = False Then
                                OFMNR = "Y"
                            Else
                                If Trim(ExpTableStru.FNBR) <> "" Then
                                    Rs8.Requery()
                                    Rs8.Index = "FCTYNBR"
                                    Rs8.Seek(ExpTableStru.FNBR, SeekEnum.adSeekFirstEQ)
                                    If Rs8.EOF = False Then
                                        FFMNR = "Y"
                                    End If
                                End If
                            End If
                        End If
                        ' Same rule as above: a matched row only has its nulls, and zero QNTY,
                        ' PACK, NW or GW, filled in.
                        If ExFFCt1 = "Y" Or OFMNR = "Y" Or FFMNR = "Y" Then
                            For FX As Integer = 0 To Rs8.Fields.Count - 1
                                If IsDBNull(Rs8.Fields(FX).Value) Then
                                    If Rs8.Fields(FX).Type = DataTypeEnum.adVarWChar Then
                                        Rs8.Fields(FX).Value = ""
                                    Else
                                        Rs8.Fields(FX).Value = 0
                                    End If
                                End If
                            Next
                            Rs8.Update()
                            If Rs8.Fields("QNTY").Value = 0 Then Rs8.Fields("QNTY").Value = Rs1.Fields("QNTY").Value
                            If Rs8.Fields("PACK").Value = 0 Then Rs8.Fields("PACK").Value = Rs1.Fields("PACK").Value
                            If Rs8.Fields("NW").Value = 0 Then Rs8.Fields("NW").Value = Rs1.Fields("NW").Value
                            If Rs8.Fields("GW").Value = 0 Then Rs8.Fields("GW").Value = Rs1.Fields("GW").Value
                            Rs8.Update()
                        Else
                            ' The new factory row takes its text from the AUTODATA row found by
                            ' OURNBR.
                            Rs8.AddNew()
                            For FX As Integer = 0 To Rs8.Fields.Count - 1
                                If Rs8.Fields(FX).Type = DataTypeEnum.adVarWChar Then
                                    Rs8.Fields(FX).Value = ""
                                Else
                                    Rs8.Fields(FX).Value = 0
                                End If
                            Next
                            Rs8.Fields("NBR").Value = ExpTableStru.MNBR
                            Rs8.Fields("OURNBR").Value = ExpTableStru.MON
                            Rs8.Fields("BRAND").Value = Rs3.Fields("BRAND").Value
                            Rs8.Fields("MODELA").Value = Rs3.Fields("MODELA").Value
                            Rs8.Fields("MODELB").Value = Rs3.Fields("MODELB").Value
                            Rs8.Fields("YEA").Value = Rs3.Fields("YEA").Value
                            Rs8.Fields("UNIT").Value = Rs3.Fields("UNIT").Value
                            Rs8.Fields("FCTYNBR").Value = Rs1.Fields("FCTYNBR").Value
                            Rs8.Fields("DES1").Value = Rs3.Fields("DES1").Value
                            Rs8.Fields("DES2").Value = Rs3.Fields("DES2").Value
                            Rs8.Fields("DES3").Value = Rs3.Fields("DES3").Value
                            Rs8.Fields("DES4").Value = Rs3.Fields("DES4").Value
                            Rs8.Fields("DES5").Value = Rs3.Fields("DES5").Value
                            Rs8.Fields("DES6").Value = Rs3.Fields("DES6").Value
                            Rs8.Fields("DES7").Value = Rs3.Fields("DES7").Value
                            Rs8.Fields("DES8").Value = Rs3.Fields("DES8").Value
                            Rs8.Fields("DES9").Value = Rs3.Fields("DES9").Value
                            Rs8.Fields("DES10").Value = Rs3.Fields("DES10").Value
                            Rs8.Fields("FCTY").Value = ExpTableStru.MFA
                            Rs8.Fields("QNTY").Value = Rs1.Fields("QNTY").Value
                            Rs8.Fields("PACK").Value = Rs1.Fields("PACK").Value
                            Rs8.Fields("NW").Value = Rs1.Fields("NW").Value
                            Rs8.Fields("GW").Value = Rs1.Fields("GW").Value
                            Rs8.Fields("MEA").Value = Rs1.Fields("MEA").Value
                            Rs8.Fields("HIPRC").Value = Rs1.Fields("HIPRC").Value
                            Rs8.Fields("HDTE").Value = Today
                            Rs8.Fields("NOWPRC").Value = Rs1.Fields("NOWPRC").Value
                            Rs8.Fields("PDTE").Value = Today
                            Rs8.Fields("BSTPRC").Value = Rs1.Fields("BSTPRC").Value
                            Rs8.Fields("LDTE").Value = Today
                            Rs8.Fields("QPRC").Value = Rs1.Fields("QPRC").Value
                            Rs8.Fields("QDTE").Value = Today
                            Rs8.Update()
                        End If
                    End If
                Else
                    ' Neither key exists in AUTODATA; ExactIn counts the AUTODATA rows created,
                    ' one for each call that reaches this branch.
                    ExactIn += 1
                    ' Every column is first given "" or 0, so no AUTODATA column is left Null.
                    Rs3.AddNew()
                    For FX As Integer = 0 To Rs3.Fields.Count - 1
                        If Rs3.Fields(FX).Type = DataTypeEnum.adVarWChar Then
                            Rs3.Fields(FX).Value = ""
                        Else
                            Rs3.Fields(FX).Value = 0
                        End If
                    Next
                    ' The row is saved with its blank and zero defaults before the real values are
                    ' set; the Update after the last assignment stores those values.
                    Rs3.Update()

                    ' The new row keeps both numbers as reconciled above, e.g. MNBR "A100" and MON
                    ' "A100" when only one was supplied.
                    Rs3.Fields("NBR").Value = ExpTableStru.MNBR
                    Rs3.Fields("OURNBR").Value = ExpTableStru.MON
                    Rs3.Fields("BRAND").Value = Rs1.Fields("BRAND").Value
                    Rs3.Fields("MODELA").Value = Rs1.Fields("MODELA").Value
                    Rs3.Fields("MODELB").Value = Rs1.Fields("MODELB").Value
                    Rs3.Fields("YEA").Value = Rs1.Fields("YEA").Value
                    Rs3.Fields("UNIT").Value = Rs1.Fields("UNIT").Value
                    Rs3.Fields("DES1").Value = Rs1.Fields("DES1").Value
                    Rs3.Fields("DES2").Value = Rs1.Fields("DES2").Value
                    Rs3.Fields("DES3").Value = Rs1.Fields("DES3").Value
                    Rs3.Fields("DES4").Value = Rs1.Fields("DES4").Value
                    Rs3.Fields("DES5").Value = Rs1.Fields("DES5").Value
                    Rs3.Fields("DES6").Value = Rs1.Fields("DES6").Value
                    Rs3.Fields("DES7").Value = Rs1.Fields("DES7").Value
                    Rs3.Fields("DES8").Value = Rs1.Fields("DES8").Value
                    Rs3.Fields("DES9").Value = Rs1.Fields("DES9").Value
                    Rs3.Fields("DES10").Value = Rs1.Fields("DES10").Value
                    ' All five slots, COST1/FCTY1/FANBR with the A fields through
                    ' COST5/FCTY5/FENBR with the E fields, receive the same Rs1 price, factory
                    ' code, factory number, QNTY, PACK, NW and GW.
                    Rs3.Fields("COST1").Value = Rs1.Fields("NOWPRC").Value
                    Rs3.Fields("FCTY1").Value = ExpTableStru.MFA
                    Rs3.Fields("FANBR").Value = Rs1.Fields("FCTYNBR").Value
                    Rs3.Fields("AQNTY").Value = Rs1.Fields("QNTY").Value
                    Rs3.Fields("APACK").Value = Rs1.Fields("PACK").Value
                    Rs3.Fields("ANW").Value = Rs1.Fields("NW").Value
                    Rs3.Fields("AGW").Value = Rs1.Fields("GW").Value
                    Rs3.Fields("COST2").Value = Rs1.Fields("NOWPRC").Value
                    Rs3.Fields("FCTY2").Value = ExpTableStru.MFA
                    Rs3.Fields("FBNBR").Value = Rs1.Fields("FCTYNBR").Value
                    Rs3.Fields("BQNTY").Value = Rs1.Fields("QNTY").Value
                    Rs3.Fields("BPACK").Value = Rs1.Fields("PACK").Value
                    Rs3.Fields("BNW").Value = Rs1.Fields("NW").Value
                    Rs3.Fields("BGW").Value = Rs1.Fields("GW").Value
                    Rs3.Fields("COST3").Value = Rs1.Fields("NOWPRC").Value
                    Rs3.Fields("FCTY3").Value = ExpTableStru.MFA
                    Rs3.Fields("FCNBR").Value = Rs1.Fields("FCTYNBR").Value
                    Rs3.Fields("CQNTY").Value = Rs1.Fields("QNTY").Value
                    Rs3.Fields("CPACK").Value = Rs1.Fields("PACK").Value
                    Rs3.Fields("CNW").Value = Rs1.Fields("NW").Value
                    Rs3.Fields("CGW").Value = Rs1.Fields("GW").Value
                    Rs3.Fields("COST4").Value = Rs1.Fields("NOWPRC").Value
                    Rs3.Fields("FCTY4").Value = ExpTableStru.MFA
                    Rs3.Fields("FDNBR").Value = Rs1.Fields("FCTYNBR").Value
                    Rs3.Fields("DQNTY").Value = Rs1.Fields("QNTY").Value
                    Rs3.Fields("DPACK").Value = Rs1.Fields("PACK").Value
                    Rs3.Fields("DNW").Value = Rs1.Fields("NW").Value
                    Rs3.Fields("DGW").Value = Rs1.Fields("GW").Value
                    Rs3.Fields("COST5").Value = Rs1.Fields("NOWPRC").Value
                    Rs3.Fields("FCTY5").Value = ExpTableStru.MFA
                    Rs3.Fields("FENBR").Value = Rs1.Fields("FCTYNBR").Value
                    Rs3.Fields("EQNTY").Value = Rs1.Fields("QNTY").Value
                    Rs3.Fields("EPACK").Value = Rs1.Fields("PACK").Value
                    Rs3.Fields("ENW").Value = Rs1.Fields("NW").Value
                    Rs3.Fields("EGW").Value = Rs1.Fields("GW").Value
                    ' This commits the filled-in values.
                    Rs3.Update()
                    ' Requery and a Seek on NBR put Rs3 back on the new row, because the factory
                    ' code below reads BRAND, MODELA and the other text columns from Rs3's current
                    ' row.
                    Rs3.Requery()
                    Rs3.Index = "NBR"

                    Rs3.Seek(ExpTableStru.MNBR, SeekEnum.adSeekFirstEQ)
                    ' If the row just written cannot be found by NBR, the factory table is left
                    ' untouched.
                    If Rs3.EOF = False Then
                        ' Factory handling as in the two branches above, but Rs3 now holds the row
                        ' built from Rs1, so a new factory row gets Rs1's text by way of AUTODATA.
                        If Trim(ExpTableStru.MFA) <> "" Then
                            If RsOp8 <> "Y" Then
                                ExpTableStru.AdoFctyFile()
                                Conn8 = New Connection
                                Rs8 = New Recordset
                                Mdb8 = OFctyDir & ExpTableStru.MFA & ".MDB;"
                                Conn8.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb8 & "Jet OLEDB:Database Password=" & PSWD & ";")
                                Rs8.CursorLocation = CursorLocationEnum.adUseServer
                                SqlString8 = "TABLE1"
                                Rs8.Open(SqlString8, Conn8, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, 512)
                                RsOp8 = "Y"
                            End If
                            Dim ExFFCt1 As String = "N", OFMNR As String = "N", FFMNR As String = "N"
                            Rs8.Requery()
                            Rs8.Requery()
                            Rs8.Index = "NBR"
                            Rs8.Seek(ExpTableStru.MNBR, SeekEnum.adSeekFirstEQ)
                            If Rs8.EOF = False Then
                                ExFFCt1 = "Y"
                            Else
                                Rs8.Requery()
                                Rs8.Index = "OURNBR"
                                Rs8.Seek(ExpTableStru.MON, SeekEnum.adSeekFirstEQ)
                                If Rs8.EOF = False Then
                                    OFMNR = "Y"
                                Else
                                    If Trim(ExpTableStru.FNBR) <> "" Then
                                        Rs8.Requery()
                                        Rs8.Index = "FCTYNBR"
                                        Rs8.Seek(ExpTableStru.FNBR, SeekEnum.adSeekFirstEQ)
                                        If Rs8.EOF = False Then
                                            FFMNR = "Y"
                                        End If
                                    End If
                                End If
                            End If
                            ' A matched factory row keeps its stored values except for nulls and
                            ' zero QNTY, PACK, NW or GW.
                            If ExFFCt1 = "Y" Or OFMNR = "Y" Or FFMNR = "Y" Then
                                For FX As Integer = 0 To Rs8.Fields.Count - 1
                                    If IsDBNull(Rs8.Fields(FX).Value) Then
                                        If Rs8.Fields(FX).Type = DataTypeEnum.adVarWChar Then
                                            Rs8.Fields(FX).Value = ""
                                        Else
                                            Rs8.Fields(FX).Value = 0
                                        End If
                                    End If
                                Next
                                Rs8.Update()
                                If Rs8.Fields("QNTY").Value = 0 Then Rs8.Fields("QNTY").Value = Rs1.Fields("QNTY").Value
                                If Rs8.Fields("PACK").Value = 0 Then Rs8.Fields("PACK").Value = Rs1.Fields("PACK").Value
                                If Rs8.Fields("NW").Value = 0 Then Rs8.Fields("NW").Value = Rs1.Fields("NW").Value
                                If Rs8.Fields("GW").Value = 0 Then Rs8.Fields("GW").Value = Rs1.Fields("GW").Value
                                Rs8.Update()
                            Else
                                ' No factory row matched any of the three keys, so one is added.
                                Rs8.AddNew()
                                For FX As Integer = 0 To Rs8.Fields.Count - 1
                                    If Rs8.Fields(FX).Type = DataTypeEnum.adVarWChar Then
                                        Rs8.Fields(FX).Value = ""
                                    Else
                                        Rs8.Fields(FX).Value = 0
                                    End If
                                Next
                                Rs8.Fields("NBR").Value = ExpTableStru.MNBR
                                Rs8.Fields("OURNBR").Value = ExpTableStru.MON
                                ' These text values are those Rs1 supplied when the AUTODATA row
                                ' was created above.
                                Rs8.Fields("BRAND").Value = Rs3.Fields("BRAND").Value
                                Rs8.Fields("MODELA").Value = Rs3.Fields("MODELA").Value
                                Rs8.Fields("MODELB").Value = Rs3.Fields("MODELB").Value
                                Rs8.Fields("YEA").Value = Rs3.Fields("YEA").Value
                                Rs8.Fields("UNIT").Value = Rs3.Fields("UNIT").Value
                                Rs8.Fields("FCTYNBR").Value = Rs1.Fields("FCTYNBR").Value
                                Rs8.Fields("DES1").Value = Rs3.Fields("DES1").Value
                                Rs8.Fields("DES2").Value = Rs3.Fields("DES2").Value
                                Rs8.Fields("DES3").Value = Rs3.Fields("DES3").Value
                                Rs8.Fields("DES4").Value = Rs3.Fields("DES4").Value
                                Rs8.Fields("DES5").Value = Rs3.Fields("DES5").Value
                                Rs8.Fields("DES6").Value = Rs3.Fields("DES6").Value
                                Rs8.Fields("DES7").Value = Rs3.Fields("DES7").Value
                                Rs8.Fields("DES8").Value = Rs3.Fields("DES8").Value
                                Rs8.Fields("DES9").Value = Rs3.Fields("DES9").Value
                                Rs8.Fields("DES10").Value = Rs3.Fields("DES10").Value
                                Rs8.Fields("FCTY").Value = ExpTableStru.MFA
                                Rs8.Fields("QNTY").Value = Rs1.Fields("QNTY").Value
                                Rs8.Fields("PACK").Value = Rs1.Fields("PACK").Value
                                Rs8.Fields("NW").Value = Rs1.Fields("NW").Value
                                Rs8.Fields("GW").Value = Rs1.Fields("GW").Value
                                Rs8.Fields("MEA").Value = Rs1.Fields("MEA").Value
                                Rs8.Fields("HIPRC").Value = Rs1.Fields("HIPRC").Value
                                Rs8.Fields("HDTE").Value = Today
                                Rs8.Fields("NOWPRC").Value = Rs1.Fields("NOWPRC").Value
                                Rs8.Fields("PDTE").Value = Today
                                Rs8.Fields("BSTPRC").Value = Rs1.Fields("BSTPRC").Value
                                Rs8.Fields("LDTE").Value = Today
                                Rs8.Fields("QPRC").Value = Rs1.Fields("QPRC").Value
                                Rs8.Fields("QDTE").Value = Today
                                Rs8.Update()
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub
End Class
