' Fills the current row of the Rs1 recordset with item data looked up in three Jet databases: a
' shared ALLGROUP table, a per-customer file chosen by MCSTM and a per-factory file chosen by MFA.
' The item key comes from MNBR and MON, each standing in for the other when blank. The shared
' table is searched by NBR, then by OURNBR, and its values fill Rs1 fields that are still empty. A
' customer row matched by number, our number or PIN then supplies descriptions, prices and a
' factory code, and that code opens the factory file, whose cost, measure, quantity, packing and
' weight values fill fields whose M-prefixed variables are zero or blank. The shared and customer
' recordsets stay open across calls behind the RsOp3 and RsOp6 flags, while the factory recordset
' is opened and closed on each pass.
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports ADODB
Imports System.Windows.Forms.DataGridViewCellStyle
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Type
Imports System.Linq
Imports System.Data.OleDb
Imports System.Runtime.InteropServices.Marshal

Partial Public Class ExpExcelToAdo
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Works on whichever row Rs1 is positioned on. It reads the module variables MNBR, MON, PIN,
    ''' FNBR, MFA, MCSTM and the numeric M-values, so these must be loaded before the call. Results
    ''' are written into Rs1 fields and saved with Rs1.Update at several points.
    ''' </summary>
    Sub AllCsFaToItem()
        ' Trim makes whitespace-only keys count as blank, so MNBR = "  " with MON = "" skips the
        ' whole method and leaves Rs1 untouched.
        If Trim(MNBR) <> "" Or Trim(MON) <> "" Then

            ' RsOp3 acts as an already-open flag. The ALLGROUP connection and recordset are built
            ' on the first call after AdoAllFile runs, and later calls reuse them without
            ' reopening.
            If RsOp3 <> "Y" Then
                AdoAllFile()
                Conn3 = New Connection
                Rs3 = New Recordset

                ' Mdb3 keeps a trailing semicolon because the connection string below places it
                ' directly before the "Jet OLEDB:Database Password" property. Dropping it would
                ' merge the two properties into one invalid value.
                Mdb3 = OperDir & "ALLGROUP.MDB;"

                ' Uses the Jet 4.0 OLE DB provider with the password held in PSWD. The customer
                ' and factory files below are opened with the same pattern.
                Conn3.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb3 & "Jet OLEDB:Database Password=" & PSWD & ";")
                ' ADO Seek and Index only work on a server-side cursor over a table opened with
                ' adCmdTableDirect. That is why each recordset here uses adUseServer, a keyset
                ' cursor, and optimistic locking, which allows Update.
                Rs3.CursorLocation = CursorLocationEnum.adUseServer
                ' This index is replaced by "NBR" before the first Seek below, so it only matters
                ' until then.
                Rs3.Index = "OURNBR"
                SqlString3 = "AUTODATA"
                Rs3.Open(SqlString3, Conn3, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                RsOp3 = "Y"
            End If

            ' Each key fills in for the other. With MNBR = "" and MON = "A100", both become
            ' "A100", so the NBR seek and the fallback OURNBR seek both search for "A100". These
            ' module variables stay changed after the method returns.
            If Trim(MNBR) = "" Then
                MNBR = MON
            End If

            If Trim(MON) = "" Then
                MON = MNBR
            End If

            ' Requery refreshes the keyset so rows written since the table was opened can be
            ' found. The index is then set before each Seek, because the same recordset is
            ' searched on different keys.
            Rs3.Requery()
            Rs3.Index = "NBR"
            ' adSeekFirstEQ positions on the first row whose key equals MNBR. With no match the
            ' recordset ends at EOF, which the next test reads as not found.
            Rs3.Seek(MNBR, SeekEnum.adSeekFirstEQ)

            If Not Rs3.EOF Then

                ' MNBR was filled from MON above and is non-blank here, so NBR takes MNBR on this
                ' path.
                If Trim(MNBR) = "" Then
                    Rs1.Fields("NBR").Value = Rs3.Fields("NBR").Value
                Else
                    Rs1.Fields("NBR").Value = MNBR
                End If
                ' OURNBR is always taken from the shared table. Brand, model and year are copied
                ' only where the Rs1 field is still blank, so values already present are kept.
                Rs1.Fields("OURNBR").Value = Rs3.Fields("OURNBR").Value
                If Trim(Rs1.Fields("BRAND").Value) = "" Then
                    Rs1.Fields("BRAND").Value = Rs3.Fields("BRAND").Value
                End If
                If Trim(Rs1.Fields("MODELA").Value) = "" Then
                    Rs1.Fields("MODELA").Value = Rs3.Fields("MODELA").Value
                End If
                If Trim(Rs1.Fields("MODELB").Value) = "" Then
                    Rs1.Fields("MODELB").Value = Rs3.Fields("MODELB").Value
                End If
                If Trim(Rs1.Fields("YEA").Value) = "" Then
                    Rs1.Fields("YEA").Value = Rs3.Fields("YEA").Value
                End If

                ' Descriptions move as a block. All ten DES fields are copied only when both DES1
                ' and DES2 on Rs1 are blank, so a row with text in DES2 alone keeps every one of
                ' its descriptions.
                If Trim(Rs1.Fields("DES1").Value) = "" And Trim(Rs1.Fields("DES2").Value) = "" Then
                    Rs1.Fields("DES1").Value = Rs3.Fields("DES1").Value
                    Rs1.Fields("DES2").Value = Rs3.Fields("DES2").Value
                    Rs1.Fields("DES3").Value = Rs3.Fields("DES3").Value
                    Rs1.Fields("DES4").Value = Rs3.Fields("DES4").Value
                    Rs1.Fields("DES5").Value = Rs3.Fields("DES5").Value
                    Rs1.Fields("DES6").Value = Rs3.Fields("DES6").Value
                    Rs1.Fields("DES7").Value = Rs3.Fields("DES7").Value
                    Rs1.Fields("DES8").Value = Rs3.Fields("DES8").Value
                    Rs1.Fields("DES9").Value = Rs3.Fields("DES9").Value
                    Rs1.Fields("DES10").Value = Rs3.Fields("DES10").Value
                End If

                If Trim(Rs1.Fields("UNIT").Value) = "" Then
                    Rs1.Fields("UNIT").Value = Rs3.Fields("UNIT").Value
                End If
                ' Saves the shared-table values before the customer lookup, so they are stored
                ' even when no customer row matches.
                Rs1.Update()

                ' Same open-once pattern for the customer file named by MCSTM. Once RsOp6 is "Y",
                ' the table opened here is reused on later calls without reopening.
                If RsOp6 <> "Y" Then
                    AdoCstmFile()
                    Conn6 = New Connection
                    Rs6 = New Recordset

                    Mdb6 = OCstmDir & MCSTM & ".MDB;"


                    Conn6.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb6 & "Jet OLEDB:Database Password=" & PSWD & ";")
                    Rs6.CursorLocation = CursorLocationEnum.adUseServer
                    SqlString6 = "TABLE1"
                    Rs6.Open(SqlString6, Conn6, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                    RsOp6 = "Y"

                End If

                ' SCH, SOU and PSCH record which customer index produced a match. At most one
                ' becomes "Y", because each later search runs only after the earlier one has
                ' failed.
                Dim SCH As String = "N"
                Dim SOU As String = "N"
                Dim PSCH As String = "N"

                ' Search order is NBR by MNBR, then OURNBR by MON, then PINBR by PIN if PIN is
                ' non-blank. For example, MNBR = "A1", MON = "B2" and PIN = "" with no NBR or
                ' OURNBR match leaves all three flags "N".
                Rs6.Requery()
                Rs6.Index = "NBR"
                Rs6.Seek(MNBR, SeekEnum.adSeekFirstEQ)
                If Not Rs6.EOF Then
                    SCH = "Y"
                Else
                    Rs6.Requery()
                    Rs6.Index = "OURNBR"
                    Rs6.Seek(MON, SeekEnum.adSeekFirstEQ)
                    If Not Rs6.EOF Then
                        SOU = "Y"
                    Else
                        ' A blank PIN skips the third search, since seeking an empty key on PINBR
                        ' is not attempted.
                        If Trim(PIN) <> "" Then
                            Rs6.Requery()
                            Rs6.Index = "PINBR"
                            Rs6.Seek(PIN, SeekEnum.adSeekFirstEQ)
                            If Not Rs6.EOF Then
                                PSCH = "Y"
                            End If
                        End If
                    End If
                End If

                If SCH = "Y" Or SOU = "Y" Or PSCH = "Y" Then
                    ' With a PIN given, PINBR is copied from the matched customer row. Without
                    ' one, it falls back to MNBR.
                    If Trim(PIN) <> "" Then
                        Rs1.Fields("PINBR").Value = Rs6.Fields("PINBR").Value
                    Else
                        Rs1.Fields("PINBR").Value = MNBR
                    End If

                    ' Customer descriptions (DESP) come from the customer row unless its DESP1 and
                    ' DESP2 are both blank. In that case the shared table's DES1–DES10 are used
                    ' instead.
                    If Trim(Rs6.Fields("DESP1").Value) = "" And Trim(Rs6.Fields("DESP2").Value) = "" Then
                        Rs1.Fields("DESP1").Value = Rs3.Fields("DES1").Value
                        Rs1.Fields("DESP2").Value = Rs3.Fields("DES2").Value
                        Rs1.Fields("DESP3").Value = Rs3.Fields("DES3").Value
                        Rs1.Fields("DESP4").Value = Rs3.Fields("DES4").Value
                        Rs1.Fields("DESP5").Value = Rs3.Fields("DES5").Value
                        Rs1.Fields("DESP6").Value = Rs3.Fields("DES6").Value
                        Rs1.Fields("DESP7").Value = Rs3.Fields("DES7").Value
                        Rs1.Fields("DESP8").Value = Rs3.Fields("DES8").Value
                        Rs1.Fields("DESP9").Value = Rs3.Fields("DES9").Value
                        Rs1.Fields("DESP10").Value = Rs3.Fields("DES10").Value
                    Else
                        Rs1.Fields("DESP1").Value = Rs6.Fields("DESP1").Value
                        Rs1.Fields("DESP2").Value = Rs6.Fields("DESP2").Value
                        Rs1.Fields("DESP3").Value = Rs6.Fields("DESP3").Value
                        Rs1.Fields("DESP4").Value = Rs6.Fields("DESP4").Value
                        Rs1.Fields("DESP5").Value = Rs6.Fields("DESP5").Value
                        Rs1.Fields("DESP6").Value = Rs6.Fields("DESP6").Value
                        Rs1.Fields("DESP7").Value = Rs6.Fields("DESP7").Value
                        Rs1.Fields("DESP8").Value = Rs6.Fields("DESP8").Value
                        Rs1.Fields("DESP9").Value = Rs6.Fields("DESP9").Value
                        Rs1.Fields("DESP10").Value = Rs6.Fields("DESP10").Value
                    End If

                    ' These lines write Rs1's DES fields whatever their current contents. Customer
                    ' text is used when present; otherwise the shared-table text is written again.
                    If Trim(Rs6.Fields("DES1").Value) = "" And Trim(Rs6.Fields("DES2").Value) = "" Then
                        Rs1.Fields("DES1").Value = Rs3.Fields("DES1").Value
                        Rs1.Fields("DES2").Value = Rs3.Fields("DES2").Value
                        Rs1.Fields("DES3").Value = Rs3.Fields("DES3").Value
                        Rs1.Fields("DES4").Value = Rs3.Fields("DES4").Value
                        Rs1.Fields("DES5").Value = Rs3.Fields("DES5").Value
                        Rs1.Fields("DES6").Value = Rs3.Fields("DES6").Value
                        Rs1.Fields("DES7").Value = Rs3.Fields("DES7").Value
                        Rs1.Fields("DES8").Value = Rs3.Fields("DES8").Value
                        Rs1.Fields("DES9").Value = Rs3.Fields("DES9").Value
                        Rs1.Fields("DES10").Value = Rs3.Fields("DES10").Value
                    Else
                        Rs1.Fields("DES1").Value = Rs6.Fields("DES1").Value
                        Rs1.Fields("DES2").Value = Rs6.Fields("DES2").Value
                        Rs1.Fields("DES3").Value = Rs6.Fields("DES3").Value
                        Rs1.Fields("DES4").Value = Rs6.Fields("DES4").Value
                        Rs1.Fields("DES5").Value = Rs6.Fields("DES5").Value
                        Rs1.Fields("DES6").Value = Rs6.Fields("DES6").Value
                        Rs1.Fields("DES7").Value = Rs6.Fields("DES7").Value
                        Rs1.Fields("DES8").Value = Rs6.Fields("DES8").Value
                        Rs1.Fields("DES9").Value = Rs6.Fields("DES9").Value
                        Rs1.Fields("DES10").Value = Rs6.Fields("DES10").Value
                    End If

                    ' QUP takes the customer's PUP only when MQUP is zero.
                    If MQUP = 0 Then
                        Rs1.Fields("QUP").Value = Rs6.Fields("PUP").Value
                    End If

                    ' PICST takes the customer's PCOST only when MPIC is zero or blank.
                    If MPIC = 0 Or Trim(MPIC) = "" Then
                        Rs1.Fields("PICST").Value = Rs6.Fields("PCOST").Value
                    End If

                    ' PPINO is copied from the customer row unconditionally.
                    Rs1.Fields("PPINO").Value = Rs6.Fields("PPINO").Value

                    ' A blank MFA takes the customer's PFCTY. MFA itself is updated so the factory
                    ' lookup below uses this code, and the new value remains in MFA after the
                    ' call.
                    If Trim(MFA) = "" Then
                        Rs1.Fields("FCTY").Value = Rs6.Fields("PFCTY").Value
                        MFA = Rs6.Fields("PFCTY").Value
                    End If

                    ' Saves the customer-derived values before the factory file is opened.
                    Rs1.Update()


                    ' The factory lookup runs only when a factory code is known, either supplied
                    ' by the caller or just taken from the customer row.
                    If Trim(MFA) <> "" Then
                        AdoFctyFile()
                        ' Unlike the other two files, the factory file is reopened on every pass
                        ' because its name depends on MFA. It is closed again below.
                        Conn8 = New Connection
                        Rs8 = New Recordset

                        Mdb8 = OFctyDir & MFA & ".MDB;"


                        Conn8.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb8 & "Jet OLEDB:Database Password=" & PSWD & ";")
                        Rs8.CursorLocation = CursorLocationEnum.adUseServer
                        SqlString8 = "TABLE1"
                        Rs8.Open(SqlString8, Conn8, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)

                        ' SCH and SOU are reused for the factory search. FACH marks a match on
                        ' FCTYNBR, which is tried only when FNBR is non-blank.
                        SCH = "N"
                        SOU = "N"
                        Dim FACH As String = "N"

                        ' Same three-step order as the customer search: NBR by MNBR, OURNBR by
                        ' MON, then FCTYNBR by FNBR.
                        Rs8.Requery()
                        Rs8.Index = "NBR"
                        Rs8.Seek(MNBR, SeekEnum.adSeekFirstEQ)
                        If Not Rs8.EOF Then
                            SCH = "Y"
                        Else
                            Rs8.Requery()
                            Rs8.Index = "OURNBR"
                            Rs8.Seek(MON, SeekEnum.adSeekFirstEQ)
                            If Not Rs8.EOF Then
                                SOU = "Y"
                            Else
                                If Trim(FNBR) <> "" Then
                                    Rs8.Requery()
                                    Rs8.Index = "FCTYNBR"
                                    Rs8.Seek(FNBR, SeekEnum.adSeekFirstEQ)
                                    If Not Rs8.EOF Then
                                        FACH = "Y"
                                    End If
                                End If
                            End If
                        End If

                        If SCH = "Y" Or SOU = "Y" Or FACH = "Y" Then
                            ' When FNBR is supplied it is written as given. Otherwise the matched
                            ' factory row supplies it.
                            If Trim(FNBR) = "" Then
                                Rs1.Fields("FCTYNBR").Value = Rs8.Fields("FCTYNBR").Value
                            Else
                                Rs1.Fields("FCTYNBR").Value = FNBR
                            End If

                            ' Each factory value is written only where the matching variable (MC,
                            ' MMEA, MPQ, MCFT, MNW, MGW) is zero or blank. For example, MC = 12.5
                            ' leaves CST as it is, while MC = 0 takes NOWPRC.
                            If MC = 0 Or Trim(MC) = "" Then
                                Rs1.Fields("CST").Value = Rs8.Fields("NOWPRC").Value
                            End If
                            If MMEA = 0 Or Trim(MMEA) = "" Then
                                Rs1.Fields("MEA").Value = Rs8.Fields("MEA").Value
                            End If
                            If MPQ = 0 Or Trim(MPQ) = "" Then
                                Rs1.Fields("QNTY").Value = Rs8.Fields("QNTY").Value
                            End If
                            If MCFT = 0 Or Trim(MCFT) = "" Then
                                Rs1.Fields("PACK").Value = Rs8.Fields("PACK").Value
                            End If
                            If MNW = 0 Or Trim(MNW) = "" Then
                                Rs1.Fields("NW").Value = Rs8.Fields("NW").Value
                            End If
                            If MGW = 0 Or Trim(MGW) = "" Then
                                Rs1.Fields("GW").Value = Rs8.Fields("GW").Value
                            End If

                            ' Saved only when a factory row matched. Without a match, Rs1 keeps
                            ' the values from the earlier updates.
                            Rs1.Update()
                        End If

                        ' Closing both objects here and setting RsOp8 to "N" means no factory
                        ' recordset stays open between calls. The next pass builds a new
                        ' connection.
                        Rs8.Close()
                        Conn8.Close()
                        RsOp8 = "N"
                    End If
                Else
                    ' Without a customer match, the customer description fields are filled from
                    ' the shared table's DES1–DES10. No factory lookup happens on this path.
                    Rs1.Fields("DESP1").Value = Rs3.Fields("DES1").Value
                    Rs1.Fields("DESP2").Value = Rs3.Fields("DES2").Value
                    Rs1.Fields("DESP3").Value = Rs3.Fields("DES3").Value
                    Rs1.Fields("DESP4").Value = Rs3.Fields("DES4").Value
                    Rs1.Fields("DESP5").Value = Rs3.Fields("DES5").Value
                    Rs1.Fields("DESP6").Value = Rs3.Fields("DES6").Value
                    Rs1.Fields("DESP7").Value = Rs3.Fields("DES7").Value
                    Rs1.Fields("DESP8").Value = Rs3.Fields("DES8").Value
                    Rs1.Fields("DESP9").Value = Rs3.Fields("DES9").Value
                    Rs1.Fields("DESP10").Value = Rs3.Fields("DES10").Value

                End If
                ' DGd1 is redrawn after the NBR-match path has written its values.
                DGd1.Refresh()

            Else

                ' Runs when MNBR has no NBR match in the shared table. The same table is searched
                ' by OURNBR using MON, and if this also fails, Rs1 is left unchanged.
                Rs3.Requery()
                Rs3.Index = "OURNBR"
                Rs3.Seek(MON, SeekEnum.adSeekFirstEQ)
                If Not Rs3.EOF Then

                    ' MNBR is non-blank here as well, so NBR still takes MNBR rather than the
                    ' matched row's NBR.
                    If Trim(MNBR) = "" Then
                        Rs1.Fields("NBR").Value = Rs3.Fields("NBR").Value
                    Else
                        Rs1.Fields("NBR").Value = MNBR
                    End If
                    Rs1.Fields("OURNBR").Value = Rs3.Fields("OURNBR").Value
                    If Trim(Rs1.Fields("BRAND").Value) = "" Then
                        Rs1.Fields("BRAND").Value = Rs3.Fields("BRAND").Value
                    End If
                    If Trim(Rs1.Fields("MODELA").Value) = "" Then
                        Rs1.Fields("MODELA").Value = Rs3.Fields("MODELA").Value
                    End If
                    If Trim(Rs1.Fields("MODELB").Value) = "" Then
                        Rs1.Fields("MODELB").Value = Rs3.Fields("MODELB").Value
                    End If
                    If Trim(Rs1.Fields("YEA").Value) = "" Then
                        Rs1.Fields("YEA").Value = Rs3.Fields("YEA").Value
                    End If

                    If Trim(Rs1.Fields("DES1").Value) = "" And Trim(Rs1.Fields("DES2").Value) = "" Then
                        Rs1.Fields("DES1").Value = Rs3.Fields("DES1").Value
                        Rs1.Fields("DES2").Value = Rs3.Fields("DES2").Value
                        Rs1.Fields("DES3").Value = Rs3.Fields("DES3").Value
                        Rs1.Fields("DES4").Value = Rs3.Fields("DES4").Value
                        Rs1.Fields("DES5").Value = Rs3.Fields("DES5").Value
                        Rs1.Fields("DES6").Value = Rs3.Fields("DES6").Value
                        Rs1.Fields("DES7").Value = Rs3.Fields("DES7").Value
                        Rs1.Fields("DES8").Value = Rs3.Fields("DES8").Value
                        Rs1.Fields("DES9").Value = Rs3.Fields("DES9").Value
                        Rs1.Fields("DES10").Value = Rs3.Fields("DES10").Value
                    End If

                    If Trim(Rs1.Fields("UNIT").Value) = "" Then
                        Rs1.Fields("UNIT").Value = Rs3.Fields("UNIT").Value
                    End If

                    ' From here the steps repeat the NBR-match path with the same rules. Shared
                    ' values are saved first, then the customer and factory lookups run.
                    Rs1.Update()

                    ' Reuses an already-open customer recordset when RsOp6 is "Y"; otherwise it
                    ' opens MCSTM's file as on the first path.
                    If RsOp6 <> "Y" Then
                        AdoCstmFile()
                        Conn6 = New Connection
                        Rs6 = New Recordset

                        Mdb6 = OCstmDir & MCSTM & ".MDB;"

                        Conn6.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb6 & "Jet OLEDB:Database Password=" & PSWD & ";")

                        Rs6.CursorLocation = CursorLocationEnum.adUseServer
                        SqlString6 = "TABLE1"
                        Rs6.Open(SqlString6, Conn6, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                        RsOp6 = "Y"

                    End If

                    Dim SCH As String = "N"
                    Dim SOU As String = "N"
                    Dim PSCH As String = "N"

                    ' Customer search in the same order as before: NBR, OURNBR, then PINBR when
                    ' PIN is non-blank.
                    Rs6.Requery()
                    Rs6.Index = "NBR"
                    Rs6.Seek(MNBR, SeekEnum.adSeekFirstEQ)
                    If Not Rs6.EOF Then
                        SCH = "Y"
                    Else
                        Rs6.Requery()
                        Rs6.Index = "OURNBR"
                        Rs6.Seek(MON, SeekEnum.adSeekFirstEQ)
                        If Not Rs6.EOF Then
                            SOU = "Y"
                        Else
                            If Trim(PIN) <> "" Then
                                Rs6.Requery()
                                Rs6.Index = "PINBR"
                                Rs6.Seek(PIN, SeekEnum.adSeekFirstEQ)
                                If Not Rs6.EOF Then
                                    PSCH = "Y"
                                End If
                            End If
                        End If
                    End If

                    ' Any one of the three matches leaves Rs6 positioned on the customer row that
                    ' the fields below read from.
                    If SCH = "Y" Or SOU = "Y" Or PSCH = "Y" Then
                        If Trim(PIN) <> "" Then
                            Rs1.Fields("PINBR").Value = Rs6.Fields("PINBR").Value
                        Else
                            Rs1.Fields("PINBR").Value = MNBR
                        End If

                        If Trim(Rs6.Fields("DESP1").Value) = "" And Trim(Rs6.Fields("DESP2").Value) = "" Then
                            Rs1.Fields("DESP1").Value = Rs3.Fields("DES1").Value
                            Rs1.Fields("DESP2").Value = Rs3.Fields("DES2").Value
                            Rs1.Fields("DESP3").Value = Rs3.Fields("DES3").Value
                            Rs1.Fields("DESP4").Value = Rs3.Fields("DES4").Value
                            Rs1.Fields("DESP5").Value = Rs3.Fields("DES5").Value
                            Rs1.Fields("DESP6").Value = Rs3.Fields("DES6").Value
                            Rs1.Fields("DESP7").Value = Rs3.Fields("DES7").Value
                            Rs1.Fields("DESP8").Value = Rs3.Fields("DES8").Value
                            Rs1.Fields("DESP9").Value = Rs3.Fields("DES9").Value
                            Rs1.Fields("DESP10").Value = Rs3.Fields("DES10").Value
                        Else
                            Rs1.Fields("DESP1").Value = Rs6.Fields("DESP1").Value
                            Rs1.Fields("DESP2").Value = Rs6.Fields("DESP2").Value
                            Rs1.Fields("DESP3").Value = Rs6.Fields("DESP3").Value
                            Rs1.Fields("DESP4").Value = Rs6.Fields("DESP4").Value
                            Rs1.Fields("DESP5").Value = Rs6.Fields("DESP5").Value
                            Rs1.Fields("DESP6").Value = Rs6.Fields("DESP6").Value
                            Rs1.Fields("DESP7").Value = Rs6.Fields("DESP7").Value
                            Rs1.Fields("DESP8").Value = Rs6.Fields("DESP8").Value
                            Rs1.Fields("DESP9").Value = Rs6.Fields("DESP9").Value
                            Rs1.Fields("DESP10").Value = Rs6.Fields("DESP10").Value
                        End If

                        ' As on the first path, DES fields are overwritten with customer text when
                        ' present, and otherwise with the shared-table text.
                        If Trim(Rs6.Fields("DES1").Value) = "" And Trim(Rs6.Fields("DES2").Value) = "" Then
                            Rs1.Fields("DES1").Value = Rs3.Fields("DES1").Value
                            Rs1.Fields("DES2").Value = Rs3.Fields("DES2").Value
                            Rs1.Fields("DES3").Value = Rs3.Fields("DES3").Value
                            Rs1.Fields("DES4").Value = Rs3.Fields("DES4").Value
                            Rs1.Fields("DES5").Value = Rs3.Fields("DES5").Value
                            Rs1.Fields("DES6").Value = Rs3.Fields("DES6").Value
                            Rs1.Fields("DES7").Value = Rs3.Fields("DES7").Value
                            Rs1.Fields("DES8").Value = Rs3.Fields("DES8").Value
                            Rs1.Fields("DES9").Value = Rs3.Fields("DES9").Value
                            Rs1.Fields("DES10").Value = Rs3.Fields("DES10").Value
                        Else
                            Rs1.Fields("DES1").Value = Rs6.Fields("DES1").Value
                            Rs1.Fields("DES2").Value = Rs6.Fields("DES2").Value
                            Rs1.Fields("DES3").Value = Rs6.Fields("DES3").Value
                            Rs1.Fields("DES4").Value = Rs6.Fields("DES4").Value
                            Rs1.Fields("DES5").Value = Rs6.Fields("DES5").Value
                            Rs1.Fields("DES6").Value = Rs6.Fields("DES6").Value
                            Rs1.Fields("DES7").Value = Rs6.Fields("DES7").Value
                            Rs1.Fields("DES8").Value = Rs6.Fields("DES8").Value
                            Rs1.Fields("DES9").Value = Rs6.Fields("DES9").Value
                            Rs1.Fields("DES10").Value = Rs6.Fields("DES10").Value
                        End If

                        If MQUP = 0 Then
                            Rs1.Fields("QUP").Value = Rs6.Fields("PUP").Value
                        End If

                        If MPIC = 0 Or Trim(MPIC) = "" Then
                            Rs1.Fields("PICST").Value = Rs6.Fields("PCOST").Value
                        End If

                        Rs1.Fields("PPINO").Value = Rs6.Fields("PPINO").Value


                        ' A blank MFA is filled from the customer's PFCTY and remains set after
                        ' the call, so it decides which factory file opens next.
                        If Trim(MFA) = "" Then
                            Rs1.Fields("FCTY").Value = Rs6.Fields("PFCTY").Value
                            MFA = Rs6.Fields("PFCTY").Value
                        End If

                        Rs1.Update()


                        ' The factory file is opened fresh on this path too, and closed after the
                        ' search whether or not a row matched.
                        If Trim(MFA) <> "" Then
                            AdoFctyFile()
                            Conn8 = New Connection
                            Rs8 = New Recordset

                            Mdb8 = OFctyDir & MFA & ".MDB;"


                            Conn8.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb8 & "Jet OLEDB:Database Password=" & PSWD & ";")
                            Rs8.CursorLocation = CursorLocationEnum.adUseServer
                            SqlString8 = "TABLE1"
                            Rs8.Open(SqlString8, Conn8, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)

                            ' SCH and SOU are reset before being reused, so results from the
                            ' customer search cannot be mistaken for a factory match.
                            SCH = "N"
                            SOU = "N"
                            Dim FACH As String = "N"

                            Rs8.Requery()
                            Rs8.Index = "NBR"
                            Rs8.Seek(MNBR, SeekEnum.adSeekFirstEQ)
                            If Not Rs8.EOF Then
                                SCH = "Y"
                            Else
                                Rs8.Requery()
                                Rs8.Index = "OURNBR"
                                Rs8.Seek(MON, SeekEnum.adSeekFirstEQ)
                                If Not Rs8.EOF Then
                                    SOU = "Y"
                                Else
                                    If Trim(FNBR) <> "" Then
                                        Rs8.Requery()
                                        Rs8.Index = "FCTYNBR"
                                        Rs8.Seek(FNBR, SeekEnum.adSeekFirstEQ)
                                        If Not Rs8.EOF Then
                                            FACH = "Y"
                                        End If
                                    End If
                                End If
                            End If

                            ' Factory values fill only fields whose variables are zero or blank,
                            ' with FCTYNBR kept from FNBR when that was given.
                            If SCH = "Y" Or SOU = "Y" Or FACH = "Y" Then
                                If Trim(FNBR) = "" Then
                                    Rs1.Fields("FCTYNBR").Value = Rs8.Fields("FCTYNBR").Value
                                Else
                                    Rs1.Fields("FCTYNBR").Value = FNBR
                                End If

                                If MC = 0 Or Trim(MC) = "" Then
                                    Rs1.Fields("CST").Value = Rs8.Fields("NOWPRC").Value
                                End If
                                If MMEA = 0 Or Trim(MMEA) = "" Then
                                    Rs1.Fields("MEA").Value = Rs8.Fields("MEA").Value
                                End If
                                If MPQ = 0 Or Trim(MPQ) = "" Then
                                    Rs1.Fields("QNTY").Value = Rs8.Fields("QNTY").Value
                                End If
                                If MCFT = 0 Or Trim(MCFT) = "" Then
                                    Rs1.Fields("PACK").Value = Rs8.Fields("PACK").Value
                                End If
                                If MNW = 0 Or Trim(MNW) = "" Then
                                    Rs1.Fields("NW").Value = Rs8.Fields("NW").Value
                                End If
                                If MGW = 0 Or Trim(MGW) = "" Then
                                    Rs1.Fields("GW").Value = Rs8.Fields("GW").Value
                                End If

                                Rs1.Update()
                            End If

                            ' Releases the factory file and marks RsOp8 as closed, matching the
                            ' first path.
                            Rs8.Close()
                            Conn8.Close()
                            RsOp8 = "N"
                        End If
                    Else
                        ' With no customer match, the customer descriptions come from the shared
                        ' table, and no factory file is opened.
                        Rs1.Fields("DESP1").Value = Rs3.Fields("DES1").Value
                        Rs1.Fields("DESP2").Value = Rs3.Fields("DES2").Value
                        Rs1.Fields("DESP3").Value = Rs3.Fields("DES3").Value
                        Rs1.Fields("DESP4").Value = Rs3.Fields("DES4").Value
                        Rs1.Fields("DESP5").Value = Rs3.Fields("DES5").Value
                        Rs1.Fields("DESP6").Value = Rs3.Fields("DES6").Value
                        Rs1.Fields("DESP7").Value = Rs3.Fields("DES7").Value
                        Rs1.Fields("DESP8").Value = Rs3.Fields("DES8").Value
                        Rs1.Fields("DESP9").Value = Rs3.Fields("DES9").Value
                        Rs1.Fields("DESP10").Value = Rs3.Fields("DES10").Value

                    End If

                End If
            End If
        End If

    End Sub


End Class
