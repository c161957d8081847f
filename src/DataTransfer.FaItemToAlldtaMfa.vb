' Copies the item on the current Rs1 row into two Jet databases: the AUTODATA table of
' ALLGROUP.MDB, read and written through Rs3, and the TABLE1 table of a factory database named by
' ExpTableStru.MFA, through Rs8. Each connection is opened only on the first call that needs it
' and is then flagged with RsOp3 or RsOp8 set to "Y", so later calls reuse the open recordsets.
' The routine first makes MNBR and MON agree, then looks the item up in AUTODATA by NBR and then
' by OURNBR. If both lookups fail, it adds a new AUTODATA row built from Rs1. Once an AUTODATA row
' is positioned and MFA is non-blank, TABLE1 is searched by NBR, then OURNBR, then FNBR. A hit is
' patched in place; a miss gets a new row copied from the AUTODATA and Rs1 rows.
Imports ADODB
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports System.Math
Imports Microsoft.Office
Imports System.IO
Partial Public Class DataTransfer
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Takes no arguments and returns nothing. All input comes from ExpTableStru and from the row
    ''' Rs1 is on when called, so the caller must position Rs1 first. MNBR and MON may be rewritten
    ''' as a side effect.
    ''' </summary>
    Sub FaItemToAlldtaMfa() 'FAITEM to MFA

        ' The whole routine is skipped only when both keys are blank. Either one alone is enough,
        ' because the other is filled from it below.
        If Trim(ExpTableStru.MNBR) <> "" Or Trim(ExpTableStru.MON) <> "" Then

            ' RsOp3 is shared state across calls. While it is "Y" the existing Conn3 and Rs3 are
            ' reused and nothing is reopened. If Open throws, the flag stays unset and the next
            ' call tries again.
            If RsOp3 <> "Y" Then
                'open 'ALLGROUP.MDB'Master File
                ExpTableStru.AdoAllFile()
                Conn3 = New ADODB.ConnectionClass
                Rs3 = New ADODB.RecordsetClass
                ' Mdb3 ends with a semicolon so that the password key appended in the connection
                ' string starts a new attribute after the Data Source path.
                Mdb3 = OperDir & "ALLGROUP.MDB;"
                Conn3.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb3 & "Jet OLEDB:Database Password=" & PSWD & ";")
                ' Seek and Index only work on a server-side cursor over a table opened with
                ' adCmdTableDirect, which is why the table name is passed instead of a query. The
                ' initial OURNBR index is replaced with NBR before the first Seek.
                Rs3.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                Rs3.Index = "OURNBR"
                SqlString3 = "AUTODATA"
                Rs3.Open(SqlString3, Conn3, _
                         ADODB.CursorTypeEnum.adOpenKeyset, _
                         ADODB.LockTypeEnum.adLockOptimistic, _
                         ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOp3 = "Y"
            End If

            ' After these two checks both keys are non-blank. For example, MNBR "" with MON "A12"
            ' leaves both as "A12", and the reverse case copies MNBR into MON.
            If Trim(ExpTableStru.MNBR) = "" Then
                ExpTableStru.MNBR = ExpTableStru.MON
            End If
            If Trim(ExpTableStru.MON) = "" Then
                ExpTableStru.MON = ExpTableStru.MNBR
            End If

            ' Requery refreshes the recordset so that rows added by earlier calls, including the
            ' AddNew further down, are visible to Seek.
            Rs3.Requery()

            Rs3.Index = "NBR"
            ' adSeekFirstEQ moves to the first row whose NBR equals MNBR. When no row matches, Rs3
            ' is left at EOF, which drives the branch below.
            Rs3.Seek(ExpTableStru.MNBR, SeekEnum.adSeekFirstEQ)
            If Rs3.EOF = False Then
                ' MON is overwritten with the master's OURNBR, so the factory lookup and any new
                ' factory row use the master's value, not the caller's. For example, MNBR "X1" and
                ' MON "X1" become MON "K7" if that master row holds OURNBR "K7".
                ExpTableStru.MON = Rs3.Fields("OURNBR").Value


                ' With a blank MFA there is no factory database to name, so nothing beyond the
                ' master lookup happens. The Else below is empty.
                If Trim(ExpTableStru.MFA) <> "" Then
                    'open 'FACTORY.MDB'Master File
                    If RsOp8 <> "Y" Then
                        ' The database file is named from MFA at the moment of the first open.
                        ' Later calls keep using that same Rs8 for as long as RsOp8 stays "Y",
                        ' whatever MFA holds then.
                        ExpTableStru.AdoFctyFile()
                        Conn8 = New ADODB.ConnectionClass
                        Rs8 = New ADODB.RecordsetClass
                        Mdb8 = OFctyDir & ExpTableStru.MFA & ".MDB;"
                        Conn8.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb8 & "Jet OLEDB:Database Password=" & PSWD & ";")
                        Rs8.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                        SqlString8 = "TABLE1"
                        Rs8.Open(SqlString8, Conn8, _
                                 ADODB.CursorTypeEnum.adOpenKeyset, _
                                 ADODB.LockTypeEnum.adLockOptimistic, _
                                 ADODB.CommandTypeEnum.adCmdTableDirect)
                        RsOp8 = "Y"
                    End If

                    ' These three flags record which key found the factory row. At most one can
                    ' become "Y", because each later Seek runs only after the earlier one has hit
                    ' EOF.
                    Dim MNbrValue, MOnValue, MFnbrValue As String
                    MNbrValue = "N"
                    MOnValue = "N"
                    MFnbrValue = "N"

                    Rs8.Requery()
                    Rs8.Requery()
                    Rs8.Index = "NBR"
                    ' The search order is NBR, then OURNBR, then the factory number. The first hit
                    ' leaves Rs8 on that row, and the edit branch below modifies exactly that row.
                    Rs8.Seek(ExpTableStru.MNBR, SeekEnum.adSeekFirstEQ)
                    If Rs8.EOF = False Then
                        MNbrValue = "Y"
                    Else
                        Rs8.Requery()

                        Rs8.Index = "OURNBR"
                        Rs8.Seek(ExpTableStru.MON, SeekEnum.adSeekFirstEQ)
                        If Rs8.EOF = False Then
                            MOnValue = "Y"
                        Else
                            ' A blank FNBR skips the third search, so a blank factory number never
                            ' matches an existing row and a new row is added instead.
                            If Trim(ExpTableStru.FNBR) <> "" Then
                                Rs8.Requery()

                                Rs8.Index = "FCTYNBR"
                                Rs8.Seek(ExpTableStru.FNBR, SeekEnum.adSeekFirstEQ)
                                If Rs8.EOF = False Then
                                    MFnbrValue = "Y"
                                End If
                            End If
                        End If
                    End If

                    'Found the record then Edit or Add
                    If MNbrValue = "Y" Or MOnValue = "Y" Or MFnbrValue = "Y" Then
                        ' On a found row every null field is replaced: fields whose ADO type code
                        ' is 202 get an empty string, and all others get 0. Without this, the = 0
                        ' comparisons below would be comparing against null.
                        Dim Kk As Integer
                        For Kk = 0 To Rs8.Fields.Count - 1
                            If IsDBNull(Rs8.Fields(Kk).Value) = True Then
                                If Rs8.Fields(Kk).Type = 202 Then
                                    Rs8.Fields(Kk).Value = ""
                                Else
                                    Rs8.Fields(Kk).Value = 0
                                End If
                            End If
                        Next Kk
                        ' This commits the null defaults on the current row before the backfill
                        ' step edits it again.
                        Rs8.Update()

                        ' Only zero values are backfilled from Rs1, and non-zero values already in
                        ' the factory row are kept. For example, a stored QNTY of 0 with Rs1 QNTY
                        ' 12 becomes 12, while a stored 5 stays 5. MEA and the price fields are
                        ' never touched on this path.
                        If Rs8.Fields("QNTY").Value = 0 Then
                            Rs8.Fields("QNTY").Value = Rs1.Fields("QNTY").Value
                        End If
                        If Rs8.Fields("PACK").Value = 0 Then
                            Rs8.Fields("PACK").Value = Rs1.Fields("PACK").Value
                        End If
                        If Rs8.Fields("NW").Value = 0 Then
                            Rs8.Fields("NW").Value = Rs1.Fields("NW").Value
                        End If
                        If Rs8.Fields("GW").Value = 0 Then
                            Rs8.Fields("GW").Value = Rs1.Fields("GW").Value
                        End If
                        Rs8.Update()
                    Else
                        ' Every field of the new row is first set to "" for type 202 or 0
                        ' otherwise, so any column not assigned below is stored as a default
                        ' rather than null.
                        Rs8.AddNew()
                        Dim Kk As Integer
                        For Kk = 0 To Rs8.Fields.Count - 1
                            If Rs8.Fields(Kk).Type = 202 Then
                                Rs8.Fields(Kk).Value = ""
                            Else
                                Rs8.Fields(Kk).Value = 0
                            End If
                        Next Kk

                        ' The keys come from ExpTableStru, which by this point holds the master's
                        ' NBR and OURNBR pair. That lets later calls find this row by either
                        ' index.
                        Rs8.Fields("NBR").Value = ExpTableStru.MNBR    'FA Number As the MO Number

                        Rs8.Fields("OURNBR").Value = ExpTableStru.MON   'Our Number

                        ' Descriptive columns are copied from the master row Rs3 is positioned on.
                        ' Factory number, quantities, weights and prices come from Rs1.
                        Rs8.Fields("BRAND").Value = Rs3.Fields("BRAND").Value   '本公司之廠牌
                        Rs8.Fields("MODELA").Value = Rs3.Fields("MODELA").Value
                        Rs8.Fields("MODELB").Value = Rs3.Fields("MODELB").Value '機型
                        Rs8.Fields("YEA").Value = Rs3.Fields("YEA").Value
                        Rs8.Fields("UNIT").Value = Rs3.Fields("UNIT").Value    'unit
                        Rs8.Fields("FCTYNBR").Value = Rs1.Fields("FCTYNBR").Value 'Factory Number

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
                        ' FCTY records which factory database the row was written to, using the
                        ' same MFA value that named the file when the connection was first opened.
                        Rs8.Fields("FCTY").Value = ExpTableStru.MFA

                        Rs8.Fields("QNTY").Value = Rs1.Fields("QNTY").Value '出荷數
                        Rs8.Fields("PACK").Value = Rs1.Fields("PACK").Value '入數
                        Rs8.Fields("NW").Value = Rs1.Fields("NW").Value 'N/w 出荷 N/W
                        Rs8.Fields("GW").Value = Rs1.Fields("GW").Value 'G/w 出荷 G/W
                        Rs8.Fields("MEA").Value = Rs1.Fields("MEA").Value 'CBM 出荷CBM

                        Rs8.Fields("HIPRC").Value = Rs1.Fields("HIPRC").Value 'High Price
                        ' Each of the four prices is paired with its own date column, and all four
                        ' dates are set to the current date when the row is created.
                        Rs8.Fields("HDTE").Value = Today 'Today

                        Rs8.Fields("NOWPRC").Value = Rs1.Fields("NOWPRC").Value 'Now Price
                        Rs8.Fields("PDTE").Value = Today 'Today

                        Rs8.Fields("BSTPRC").Value = Rs1.Fields("BSTPRC").Value 'Best Price
                        Rs8.Fields("LDTE").Value = Today 'Today

                        Rs8.Fields("QPRC").Value = Rs1.Fields("QPRC").Value 'Quoted Price
                        Rs8.Fields("QDTE").Value = Today 'Today

                        ' Committing the new row leaves Rs8 positioned on it.
                        Rs8.Update()
                    End If
                Else 'If Trim(ExpTableStru.MFA) <> "" Then
                End If

            Else 'If Rs3.EOF = False Then

                ' NBR had no match, so the master is searched by OURNBR using MON, which may
                ' itself have been copied from MNBR at the start.
                Rs3.Requery()
                Rs3.Index = "OURNBR"
                Rs3.Seek(ExpTableStru.MON, SeekEnum.adSeekFirstEQ)
                If Rs3.EOF = False Then
                    ' This mirrors the NBR branch: MNBR takes the master's NBR, so the factory
                    ' search and any new factory row use the master's own key pair.
                    ExpTableStru.MNBR = Rs3.Fields("NBR").Value
                    ' The factory open, the three-key search and the edit-or-add below repeat the
                    ' NBR branch line for line. A change to one copy has to be made in all three.
                    If Trim(ExpTableStru.MFA) <> "" Then
                        'open 'FACTORY.MDB'Master File
                        If RsOp8 <> "Y" Then
                            ExpTableStru.AdoFctyFile()
                            Conn8 = New ADODB.ConnectionClass
                            Rs8 = New ADODB.RecordsetClass
                            Mdb8 = OFctyDir & ExpTableStru.MFA & ".MDB;"
                            Conn8.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb8 & "Jet OLEDB:Database Password=" & PSWD & ";")
                            Rs8.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                            SqlString8 = "TABLE1"
                            Rs8.Open(SqlString8, Conn8, _
                                     ADODB.CursorTypeEnum.adOpenKeyset, _
                                     ADODB.LockTypeEnum.adLockOptimistic, _
                                     ADODB.CommandTypeEnum.adCmdTableDirect)
                            RsOp8 = "Y"
                        End If

                        Dim MNbrValue, MOnValue, MFnbrValue As String
                        MNbrValue = "N"
                        MOnValue = "N"
                        MFnbrValue = "N"

                        Rs8.Requery()
                        Rs8.Requery()
                        Rs8.Index = "NBR"
                        ' As in the first branch, a hit on any key leaves Rs8 on that row for the
                        ' edit path.
                        Rs8.Seek(ExpTableStru.MNBR, SeekEnum.adSeekFirstEQ)
                        If Rs8.EOF = False Then
                            MNbrValue = "Y"
                        Else
                            Rs8.Requery()
                            Rs8.Index = "OURNBR"
                            Rs8.Seek(ExpTableStru.MON, SeekEnum.adSeekFirstEQ)
                            If Rs8.EOF = False Then
                                MOnValue = "Y"
                            Else
                                If Trim(ExpTableStru.FNBR) <> "" Then
                                    Rs8.Requery()
                                    Rs8.Index = "FCTYNBR"
                                    Rs8.Seek(ExpTableStru.FNBR, SeekEnum.adSeekFirstEQ)
                                    If Rs8.EOF = False Then
                                        MFnbrValue = "Y"
                                    End If
                                End If
                            End If
                        End If

                        'Found the record then Edit or Add
                        If MNbrValue = "Y" Or MOnValue = "Y" Or MFnbrValue = "Y" Then
                            ' Nulls are defaulted by type code before the zero checks below, in
                            ' the same way as in the first branch.
                            Dim Kk As Integer
                            For Kk = 0 To Rs8.Fields.Count - 1
                                If IsDBNull(Rs8.Fields(Kk).Value) = True Then
                                    If Rs8.Fields(Kk).Type = 202 Then
                                        Rs8.Fields(Kk).Value = ""
                                    Else
                                        Rs8.Fields(Kk).Value = 0
                                    End If
                                End If
                            Next Kk
                            Rs8.Update()

                            ' Only zero quantities, packs and weights take Rs1's values; existing
                            ' non-zero values are kept.
                            If Rs8.Fields("QNTY").Value = 0 Then
                                Rs8.Fields("QNTY").Value = Rs1.Fields("QNTY").Value
                            End If
                            If Rs8.Fields("PACK").Value = 0 Then
                                Rs8.Fields("PACK").Value = Rs1.Fields("PACK").Value
                            End If
                            If Rs8.Fields("NW").Value = 0 Then
                                Rs8.Fields("NW").Value = Rs1.Fields("NW").Value
                            End If
                            If Rs8.Fields("GW").Value = 0 Then
                                Rs8.Fields("GW").Value = Rs1.Fields("GW").Value
                            End If
                            Rs8.Update()
                        Else
                            ' A miss on all three keys creates a factory row, with fields
                            ' defaulted first and then filled from Rs3 and Rs1.
                            Rs8.AddNew()
                            Dim Kk As Integer
                            For Kk = 0 To Rs8.Fields.Count - 1
                                If Rs8.Fields(Kk).Type = 202 Then
                                    Rs8.Fields(Kk).Value = ""
                                Else
                                    Rs8.Fields(Kk).Value = 0
                                End If
                            Next Kk

                            Rs8.Fields("NBR").Value = ExpTableStru.MNBR    'FA Number As the MO Number

                            Rs8.Fields("OURNBR").Value = ExpTableStru.MON   'Our Number

                            Rs8.Fields("BRAND").Value = Rs3.Fields("BRAND").Value   '本公司之廠牌
                            Rs8.Fields("MODELA").Value = Rs3.Fields("MODELA").Value
                            Rs8.Fields("MODELB").Value = Rs3.Fields("MODELB").Value '機型
                            Rs8.Fields("YEA").Value = Rs3.Fields("YEA").Value
                            Rs8.Fields("UNIT").Value = Rs3.Fields("UNIT").Value    'unit
                            Rs8.Fields("FCTYNBR").Value = Rs1.Fields("FCTYNBR").Value 'Factory Number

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

                            Rs8.Fields("QNTY").Value = Rs1.Fields("QNTY").Value '出荷數
                            Rs8.Fields("PACK").Value = Rs1.Fields("PACK").Value '入數
                            Rs8.Fields("NW").Value = Rs1.Fields("NW").Value 'N/w 出荷 N/W
                            Rs8.Fields("GW").Value = Rs1.Fields("GW").Value 'G/w 出荷 G/W
                            Rs8.Fields("MEA").Value = Rs1.Fields("MEA").Value 'CBM 出荷CBM

                            Rs8.Fields("HIPRC").Value = Rs1.Fields("HIPRC").Value 'High Price
                            Rs8.Fields("HDTE").Value = Today 'Today

                            Rs8.Fields("NOWPRC").Value = Rs1.Fields("NOWPRC").Value 'Now Price
                            Rs8.Fields("PDTE").Value = Today 'Today

                            Rs8.Fields("BSTPRC").Value = Rs1.Fields("BSTPRC").Value 'Best Price
                            Rs8.Fields("LDTE").Value = Today 'Today

                            Rs8.Fields("QPRC").Value = Rs1.Fields("QPRC").Value 'Quoted Price
                            Rs8.Fields("QDTE").Value = Today 'Today

                            ' Committing leaves Rs8 on the newly added factory row.
                            Rs8.Update()
                        End If
                    Else 'If Trim(ExpTableStru.MFA) <> "" Then
                    End If
                Else
                    'Add to ALLGROUP
                    Rs3.AddNew()
                    ' Neither NBR nor OURNBR exists in the master, so a new AUTODATA row is
                    ' created. Every field is set to "" or 0 by type code first, so columns not
                    ' assigned below are never null.
                    Dim Kk As Integer
                    For Kk = 0 To Rs3.Fields.Count - 1
                        If Rs3.Fields(Kk).Type = 202 Then
                            Rs3.Fields(Kk).Value = ""
                        Else
                            Rs3.Fields(Kk).Value = 0
                        End If
                    Next Kk
                    ' This commits the defaulted row. The assignments that follow edit that same
                    ' current row, and the Update after them writes the real values.
                    Rs3.Update()

                    ' MNBR and MON are both non-blank here because of the mirroring at the top, so
                    ' the new master row can be found by either index.
                    Rs3.Fields("NBR").Value = ExpTableStru.MNBR    'FA Number As the MO Number
                    Rs3.Fields("OURNBR").Value = ExpTableStru.MON   'Our Number

                    ' Descriptive columns come directly from Rs1, since there is no existing
                    ' master row to copy from.
                    Rs3.Fields("BRAND").Value = Rs1.Fields("BRAND").Value   '本公司之廠牌
                    Rs3.Fields("MODELA").Value = Rs1.Fields("MODELA").Value
                    Rs3.Fields("MODELB").Value = Rs1.Fields("MODELB").Value '機型
                    Rs3.Fields("YEA").Value = Rs1.Fields("YEA").Value
                    Rs3.Fields("UNIT").Value = Rs1.Fields("UNIT").Value    'unit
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

                    ' All five cost and factory slots, numbered 1 to 5 with prefixes A to E, are
                    ' filled with identical values. For example, an Rs1 NOWPRC of 3.5 puts 3.5 in
                    ' COST1 through COST5, and MFA goes into FCTY1 through FCTY5.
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
                    ' Writes the real values onto the row committed with defaults above.
                    Rs3.Update()

                    ' The requery and re-seek by NBR position Rs3 on the row just added, so the
                    ' factory copy below reads its descriptive fields from it. If the seek misses,
                    ' no factory row is written.
                    Rs3.Requery()
                    Rs3.Index = "NBR"
                    Rs3.Seek(ExpTableStru.MNBR, SeekEnum.adSeekFirstEQ)
                    If Rs3.EOF = False Then
                        If Trim(ExpTableStru.MFA) <> "" Then
                            'open 'FACTORY.MDB'Master File
                            If RsOp8 <> "Y" Then
                                ' The factory connection is opened here only if neither earlier
                                ' branch opened it in this call or a previous one.
                                ExpTableStru.AdoFctyFile()
                                Conn8 = New ADODB.ConnectionClass
                                Rs8 = New ADODB.RecordsetClass
                                Mdb8 = OFctyDir & ExpTableStru.MFA & ".MDB;"
                                Conn8.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb8 & "Jet OLEDB:Database Password=" & PSWD & ";")
                                Rs8.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                                SqlString8 = "TABLE1"
                                Rs8.Open(SqlString8, Conn8, _
                                         ADODB.CursorTypeEnum.adOpenKeyset, _
                                         ADODB.LockTypeEnum.adLockOptimistic, _
                                         ADODB.CommandTypeEnum.adCmdTableDirect)
                                RsOp8 = "Y"
                            End If

                            Dim MNbrValue, MOnValue, MFnbrValue As String
                            MNbrValue = "N"
                            MOnValue = "N"
                            MFnbrValue = "N"

                            ' The same NBR, OURNBR and FNBR search order applies. For a master row
                            ' that was only just added, a factory match can still come from an
                            ' earlier item sharing the same key.
                            Rs8.Requery()
                            Rs8.Requery()
                            Rs8.Index = "NBR"
                            Rs8.Seek(ExpTableStru.MNBR, SeekEnum.adSeekFirstEQ)
                            If Rs8.EOF = False Then
                                MNbrValue = "Y"
                            Else
                                Rs8.Requery()
                                Rs8.Index = "OURNBR"
                                Rs8.Seek(ExpTableStru.MON, SeekEnum.adSeekFirstEQ)
                                If Rs8.EOF = False Then
                                    MOnValue = "Y"
                                Else
                                    If Trim(ExpTableStru.FNBR) <> "" Then
                                        Rs8.Requery()
                                        Rs8.Index = "FCTYNBR"
                                        Rs8.Seek(ExpTableStru.FNBR, SeekEnum.adSeekFirstEQ)
                                        If Rs8.EOF = False Then
                                            MFnbrValue = "Y"
                                        End If
                                    End If
                                End If
                            End If

                            'Found the record then Edit or Add
                            If MNbrValue = "Y" Or MOnValue = "Y" Or MFnbrValue = "Y" Then
                                ' Kk here is the counter declared for the master defaulting loop
                                ' in this same block, reused for the factory fields.
                                For Kk = 0 To Rs8.Fields.Count - 1
                                    If IsDBNull(Rs8.Fields(Kk).Value) = True Then
                                        If Rs8.Fields(Kk).Type = 202 Then
                                            Rs8.Fields(Kk).Value = ""
                                        Else
                                            Rs8.Fields(Kk).Value = 0
                                        End If
                                    End If
                                Next Kk
                                Rs8.Update()

                                ' As in the other branches, only zero values are backfilled from
                                ' Rs1, so existing non-zero factory figures survive repeated
                                ' transfers.
                                If Rs8.Fields("QNTY").Value = 0 Then
                                    Rs8.Fields("QNTY").Value = Rs1.Fields("QNTY").Value
                                End If
                                If Rs8.Fields("PACK").Value = 0 Then
                                    Rs8.Fields("PACK").Value = Rs1.Fields("PACK").Value
                                End If
                                If Rs8.Fields("NW").Value = 0 Then
                                    Rs8.Fields("NW").Value = Rs1.Fields("NW").Value
                                End If
                                If Rs8.Fields("GW").Value = 0 Then
                                    Rs8.Fields("GW").Value = Rs1.Fields("GW").Value
                                End If
                                Rs8.Update()
                            Else
                                ' A new factory row gets its defaults first, then keys from
                                ' ExpTableStru and descriptions from the master row just added.
                                Rs8.AddNew()
                                For Kk = 0 To Rs8.Fields.Count - 1
                                    If Rs8.Fields(Kk).Type = 202 Then
                                        Rs8.Fields(Kk).Value = ""
                                    Else
                                        Rs8.Fields(Kk).Value = 0
                                    End If
                                Next Kk

                                Rs8.Fields("NBR").Value = ExpTableStru.MNBR    'FA Number As the MO Number

                                Rs8.Fields("OURNBR").Value = ExpTableStru.MON   'Our Number

                                ' Rs3 is on the freshly added master row, so these values are the
                                ' ones copied into it from Rs1 a few steps earlier.
                                Rs8.Fields("BRAND").Value = Rs3.Fields("BRAND").Value   '本公司之廠牌
                                Rs8.Fields("MODELA").Value = Rs3.Fields("MODELA").Value
                                Rs8.Fields("MODELB").Value = Rs3.Fields("MODELB").Value '機型
                                Rs8.Fields("YEA").Value = Rs3.Fields("YEA").Value
                                Rs8.Fields("UNIT").Value = Rs3.Fields("UNIT").Value    'unit
                                Rs8.Fields("FCTYNBR").Value = Rs1.Fields("FCTYNBR").Value 'Factory Number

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

                                Rs8.Fields("QNTY").Value = Rs1.Fields("QNTY").Value '出荷數
                                Rs8.Fields("PACK").Value = Rs1.Fields("PACK").Value '入數
                                Rs8.Fields("NW").Value = Rs1.Fields("NW").Value 'N/w 出荷 N/W
                                Rs8.Fields("GW").Value = Rs1.Fields("GW").Value 'G/w 出荷 G/W
                                Rs8.Fields("MEA").Value = Rs1.Fields("MEA").Value 'CBM 出荷CBM

                                ' Each price is stamped with the current date in its paired date
                                ' column, as in the other two branches.
                                Rs8.Fields("HIPRC").Value = Rs1.Fields("HIPRC").Value 'High Price
                                Rs8.Fields("HDTE").Value = Today 'Today

                                Rs8.Fields("NOWPRC").Value = Rs1.Fields("NOWPRC").Value 'Now Price
                                Rs8.Fields("PDTE").Value = Today 'Today

                                Rs8.Fields("BSTPRC").Value = Rs1.Fields("BSTPRC").Value 'Best Price
                                Rs8.Fields("LDTE").Value = Today 'Today

                                Rs8.Fields("QPRC").Value = Rs1.Fields("QPRC").Value 'Quoted Price
                                Rs8.Fields("QDTE").Value = Today 'Today

                                ' Committing the new factory row ends the add-to-master path. Rs3
                                ' and Rs8 stay open and positioned for the next call.
                                Rs8.Update()
                            End If
                        Else 'If Trim(ExpTableStru.MFA) <> "" Then
                        End If
                    End If
                End If
            End If
        End If

    End Sub

End Class
