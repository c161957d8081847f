' Works on the AUTODATA table through one module-level ADO recordset, RsAuto, which stays open
' between calls and is opened only while RsOpAuto is not "Y". Each call takes the current order
' item from module-level values such as MNBR, MON, MC and MFA, and leaves early when MNBR or MON
' is blank. It then does three rounds of Requery, Index assignment and Seek. The first round finds
' or builds the item's record by NBR, with a fallback lookup on OURNBR. The second ranks the
' quotes of the first OURNBR = MON record through the L-prefixed values and the Lcst calls, and
' the third walks that OURNBR group. Changes are saved one record at a time with RsAuto.Update,
' with no transaction around them, so an error partway leaves earlier writes in place.
Imports ADODB

Partial Module ExpOdrToHistory


    ''' <summary>
    ''' Brings the AUTODATA table of ALLGROUP.MDB in line with the current order item held in MNBR,
    ''' MON and the other M values. When no record has NBR = MNBR, it adds a new record if no record
    ''' has OURNBR = MON either. Otherwise it copies the first OURNBR = MON record under the new
    ''' NBR. When NBR exists, it only fills Nulls and sets OURNBR, and only if TODBS = "Y". It then
    ''' ranks the five stored quotes plus the incoming one by cost. Last, it copies the first OURNBR
    ''' = MON record onto every record with that OURNBR.
    ''' </summary>
    Public Sub PiToMdbold()

        '2009/10/15 add "SPMARK"

        Dim Temp_Hellper_CST1, Temp_Hellper_CST2, Temp_Hellper_CST3
        ' Temp_Hellper_CST1 to CST5 and Temp_Hellper_fa1 to fa5 hold COST1 to COST5 and FCTY1 to
        ' FCTY5 of the group's first record, with Null already turned into 0 or "". They are
        ' declared without a type, so they are Object and keep the field's own type until they are
        ' stored into the Double and String ranking arrays, where the conversion happens.
        Dim Temp_Hellper_CST4, Temp_Hellper_CST5
        ' The fa values later take part in the factory comparison, so an empty string stored here
        ' counts like any other factory. Two Null FCTY slots therefore compare equal and raise
        ' each other's counter.
        Dim Temp_Hellper_fa1, Temp_Hellper_fa2, Temp_Hellper_fa3
        Dim Temp_Hellper_fa4, Temp_Hellper_fa5
        ' TFNH1 to TFNH5 carry FANBR to FENBR in slot order, 1 for A up to 5 for E, with Null read
        ' as "". They travel with their cost through the sort into TFMS.
        Dim TFNH1, TFNH2, TFNH3, TFNH4, TFNH5
        ' TQTYH, TCFTH, TNWH and TGWH hold the QNTY, PACK, NW and GW columns of slots A to E in
        ' the same 1 to 5 order, each with Null read as 0, so the ranking arrays never receive
        ' DBNull.
        Dim TQTYH1, TQTYH2, TQTYH3, TQTYH4, TQTYH5
        Dim TCFTH1, TCFTH2, TCFTH3, TCFTH4, TCFTH5
        Dim TNWH1, TNWH2, TNWH3, TNWH4, TNWH5
        Dim TGWH1, TGWH2, TGWH3, TGWH4, TGWH5
        ' The tt and T names form a snapshot of one AUTODATA record. Both the copy path and the
        ' group loop read every field into them first and write them out afterwards, because
        ' AddNew and MoveNext change the current record, after which the source values can no
        ' longer be read from it.
        Dim ttON, ttNO, ttBD, ttDLA, ttDLB, ttYE, ttU, ttEA
        ' ttDS1 to ttDS10 match DES1 to DES10 one for one, in both the copy path and the group
        ' loop.
        Dim ttDS1, ttDS2, ttDS3, ttDS4, ttDS5, ttDS6, ttDS7, ttDS8, ttDS9, ttDS10
        ' TCost1 to TCost5 and TFCTY1 to TFCTY5 hold raw field values, Null included. They are
        ' separate from the Temp_Hellper values that feed the ranking, so the copy writes Null
        ' back where the source held Null.
        Dim TCost1, TCost2, TCost3, TCost4, TCost5
        Dim TFCTY1, TFCTY2, TFCTY3, TFCTY4, TFCTY5
        ' TFANBR to TFENBR hold FANBR to FENBR raw. Each is written back to the column it was read
        ' from, so slot letters never shift during a copy.
        Dim TFANBR, TFBNBR, TFCNBR, TFDNBR, TFENBR
        ' ttAQ to ttEQ, ttAK to ttEK, ttAW to ttEW and ttAG to ttEG follow slot letters A to E for
        ' the QNTY, PACK, NW and GW columns.
        Dim ttAQ, ttBQ, ttCQ, ttDQ, ttEQ
        Dim ttAK, ttBK, ttCK, ttDK, ttEK
        Dim ttAW, ttBW, ttCW, ttDW, ttEW
        Dim ttAG, ttBG, ttCG, ttDG, ttEG
        ' xxSPMARK takes SPMARK from the source record with Null replaced by "", so the copy path
        ' and the group loop never write SPMARK as Null.
        Dim xxSPMARK
        ' AA sets the number of ranked quotes. It bounds the fill loop, the sort and the copy into
        ' the L values. The arrays end at index 6, so a value above 6 would index past their upper
        ' bound.
        Dim AA As Double
        ' Bounds of 6 give indices 0 to 6. Only 1 to 6 are filled. Index 0 keeps cost 0 and empty
        ' text but still takes part in the sort below.
        Dim TCostS(6) As Double, TFNS(6) As String, TFMS(6) As String, TQTYS(6) As Double
        ' The arrays are parallel: one index in each of them describes one quote. The sort swaps
        ' all of them together, so a cost never ends up beside another quote's factory or weights.
        Dim TCFTS(6) As Double, TNWS(6) As Double, TGWS(6) As Double, TfaS(6) As String
        ' In VB all three names get the type Double here. The arrays are indexed with Double
        ' values that convert to Integer, and p, q and r only ever take whole numbers inside the
        ' array bounds.
        Dim p, q, r As Double

        ' Trim also turns Nothing into "", so a missing or all-blank value in either key ends the
        ' call before the database is touched.
        If Trim(MNBR) = "" Or Trim(MON) = "" Then Exit Sub

        '---------------ADD  PI  TO ADO--------------------------------
        If RsOpAuto <> "Y" Then
            ' AdoAllFile runs before the connection string is built. OperDir and PSWD are read
            ' right after it.
            Call AdoAllFile()
            ' New Connection and Recordset objects replace whatever the module variables held.
            ' Because RsOpAuto becomes "Y" at the end of this block, later calls skip it and reuse
            ' these objects.
            ConnAuto = New ADODB.Connection
            RsAuto = New ADODB.Recordset
            ' The trailing semicolon ends the Data Source part, so the password clause appended on
            ' the next line stays a separate key of the connection string.
            MdbAuto = OperDir & "ALLGROUP.MDB;"
            ' The Jet 4.0 OLE DB provider exists only for 32-bit processes, so this call needs the
            ' program to run as x86.
            ConnAuto.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & MdbAuto & "Jet OLEDB:Database Password=" & PSWD & ";")

            ' ADO Index and Seek work only with a server-side cursor on a table opened with
            ' adCmdTableDirect. That is why the table is opened by name rather than through a
            ' query.
            RsAuto.CursorLocation = CursorLocationEnum.adUseServer
            ' Seek needs an index name on the recordset. The code sets it here and sets it again
            ' after every Requery, right before each Seek.
            RsAuto.Index = "NBR"
            ' SqlAuto holds a table name, not a query. With adCmdTableDirect the provider opens
            ' the table of that name directly.
            SqlAuto = "AUTODATA"
            ' With adLockOptimistic a record is locked only while Update runs, so another user can
            ' change values read here before this code writes them back.
            RsAuto.Open(SqlAuto, ConnAuto, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            ' RsOpAuto is set only after Open returns. If the connection or the table fails to
            ' open, the error ends the call before this line and the next call tries the whole
            ' block again.
            RsOpAuto = "Y"
        End If
        ' Requery reloads the table so rows written by other users are seen. Index is set again
        ' before each Seek because Seek always works on the current Index.
        RsAuto.Requery()
        RsAuto.Index = "NBR"
        ' When adSeekFirstEQ finds no match the recordset is left at EOF, which is the test used
        ' below.
        RsAuto.Seek(MNBR, SeekEnum.adSeekFirstEQ)
        ' EOF after the NBR Seek means no record has this NBR yet. Example: if MNBR is not stored
        ' but MON is stored under another NBR, the copy path runs. If neither is stored, a fresh
        ' record is built.
        If RsAuto.EOF Then
            RecLockRsAuto()
            ' The table is reloaded once more after RecLockRsAuto, so the OURNBR Seek sees rows as
            ' they stand at that point.
            RsAuto.Requery()
            ' Changing Index changes which column Seek compares. From here on, the key passed to
            ' Seek is MON, not MNBR.
            RsAuto.Index = "OURNBR"
            RsAuto.Seek(MON, SeekEnum.adSeekFirstEQ)


            ' Neither NBR nor OURNBR exists yet, so a fresh record is built only from the order
            ' values.
            If RsAuto.EOF Then
                ' AddNew makes a blank pending record current. The default loop and the
                ' assignments below fill it before anything moves the recordset.
                RsAuto.AddNew()
                ' Every field gets a value so that no column of the new record stays Null. 202 is
                ' adVarWChar, the Jet Text type, and any other type is set to 0.
                For ii = 0 To RsAuto.Fields.Count - 1
                    ' Only the exact type code 202 counts as text here. A text column reported
                    ' with another code, such as 203 for long text, would get 0 instead of "".
                    If RsAuto.Fields(ii).Type = 202 Then
                        '  assume  type  ==202   字串
                        RsAuto.Fields(ii).Value = ""
                    Else
                        ' Every column whose type is not 202 gets 0, whatever kind of column it
                        ' is.
                        RsAuto.Fields(ii).Value = 0
                    End If
                Next
                ' The keys and order values are written after the default loop, which would
                ' otherwise overwrite them.
                RsAuto.Fields("NBR").Value = MNBR
                ' OURNBR = MON puts the new record into the MON group. Since no other record had
                ' MON, it is the only member the later Seek and group loop can find.
                RsAuto.Fields("OURNBR").Value = MON
                RsAuto.Fields("BRAND").Value = MBND
                RsAuto.Fields("MODELA").Value = MDLA
                RsAuto.Fields("MODELB").Value = MDLB
                RsAuto.Fields("YEA").Value = MYE
                '----------------------describtion--------------------------------------
                RsAuto.Fields("DES1").Value = MDS1
                RsAuto.Fields("DES2").Value = MDS2
                RsAuto.Fields("DES3").Value = MDS3
                RsAuto.Fields("DES4").Value = MDS4
                RsAuto.Fields("DES5").Value = MDS5
                RsAuto.Fields("DES6").Value = MDS6
                RsAuto.Fields("DES7").Value = MDS7
                RsAuto.Fields("DES8").Value = MDS8
                RsAuto.Fields("DES9").Value = MDS9
                RsAuto.Fields("DES10").Value = MDS10
                RsAuto.Fields("UNIT").Value = MU
                ' All five slots get the same incoming factory, cost, factory number and weights.
                ' Example: MFA = X and MC = 10 give FCTY1 to FCTY5 = X and COST1 to COST5 = 10.
                RsAuto.Fields("FCTY1").Value = MFA
                RsAuto.Fields("COST1").Value = MC
                RsAuto.Fields("FANBR").Value = FNBR
                RsAuto.Fields("AQNTY").Value = MPQ
                RsAuto.Fields("APACK").Value = MCFT
                RsAuto.Fields("ANW").Value = MNW
                RsAuto.Fields("AGW").Value = MGW
                ''''''''''''''''''''''''''''''''''''''''''''''''''''''
                RsAuto.Fields("FCTY2").Value = MFA
                RsAuto.Fields("COST2").Value = MC
                RsAuto.Fields("FBNBR").Value = FNBR
                RsAuto.Fields("BQNTY").Value = MPQ
                RsAuto.Fields("BPACK").Value = MCFT
                RsAuto.Fields("BNW").Value = MNW
                RsAuto.Fields("BGW").Value = MGW
                ''''''''''''''''''''''''''''''''''''''''''''''''''''''
                RsAuto.Fields("FCTY3").Value = MFA
                RsAuto.Fields("COST3").Value = MC
                RsAuto.Fields("FCNBR").Value = FNBR
                RsAuto.Fields("CQNTY").Value = MPQ
                RsAuto.Fields("CPACK").Value = MCFT
                RsAuto.Fields("CNW").Value = MNW
                RsAuto.Fields("CGW").Value = MGW
                ''''''''''''''''''''''''''''''''''''''''''''''''''''''
                RsAuto.Fields("FCTY4").Value = MFA
                RsAuto.Fields("COST4").Value = MC
                RsAuto.Fields("FDNBR").Value = FNBR
                RsAuto.Fields("DQNTY").Value = MPQ
                RsAuto.Fields("DPACK").Value = MCFT
                RsAuto.Fields("DNW").Value = MNW
                RsAuto.Fields("DGW").Value = MGW
                ''''''''''''''''''''''''''''''''''''''''''''''''
                RsAuto.Fields("FCTY5").Value = MFA
                RsAuto.Fields("COST5").Value = MC
                RsAuto.Fields("FENBR").Value = FNBR
                RsAuto.Fields("EQNTY").Value = MPQ
                RsAuto.Fields("EPACK").Value = MCFT
                RsAuto.Fields("ENW").Value = MNW
                RsAuto.Fields("EGW").Value = MGW

                ''''''2009/10/15 ADD TO PI
                If SPMRK42 = vbNullString Then SPMRK42 = ""
                ' Only this new-record path takes SPMARK from the order. The copy path takes it
                ' from the source record instead.
                RsAuto.Fields("SPMARK").Value = SPMRK42 '顯示唛头

                RecLockRsAuto()
            Else
                ' OURNBR exists under another NBR. That record is read and duplicated under the
                ' new NBR, so the copy starts with the stored factories and costs, not the
                ' order's.
                RsAuto.Requery()
                RsAuto.Index = "OURNBR"
                RsAuto.Seek(MON, SeekEnum.adSeekFirstEQ)
                If RsAuto.EOF = False Then
                    ' The tt and T locals are untyped, so Null fields are held as DBNull and
                    ' written back as Null in the copy.
                    ttON = RsAuto.Fields("OURNBR").Value
                    ttNO = RsAuto.Fields("NBR").Value
                    ttBD = RsAuto.Fields("BRAND").Value
                    ttDLA = RsAuto.Fields("MODELA").Value
                    ttDLB = RsAuto.Fields("MODELB").Value
                    ttYE = RsAuto.Fields("YEA").Value
                    '----------------------describtion--------------------------------------
                    ttDS1 = RsAuto.Fields("DES1").Value
                    ttDS2 = RsAuto.Fields("DES2").Value

                    ttDS3 = RsAuto.Fields("DES3").Value
                    ttDS4 = RsAuto.Fields("DES4").Value
                    ttDS5 = RsAuto.Fields("DES5").Value
                    ttDS6 = RsAuto.Fields("DES6").Value
                    ttDS7 = RsAuto.Fields("DES7").Value
                    ttDS8 = RsAuto.Fields("DES8").Value
                    ttDS9 = RsAuto.Fields("DES9").Value
                    ttDS10 = RsAuto.Fields("DES10").Value
                    ttU = RsAuto.Fields("UNIT").Value

                    ' MEA is read raw. It is written back to the copy after the slot fields.
                    ttEA = RsAuto.Fields("MEA").Value
                    ' Costs and factories are taken raw. A Null COST or FCTY in the source is
                    ' written into the copy as Null, which replaces the 0 or "" the default loop
                    ' put there.
                    TCost1 = RsAuto.Fields("COST1").Value
                    TFCTY1 = RsAuto.Fields("FCTY1").Value
                    TFANBR = RsAuto.Fields("FANBR").Value
                    TCost2 = RsAuto.Fields("COST2").Value
                    TFCTY2 = RsAuto.Fields("FCTY2").Value
                    TFBNBR = RsAuto.Fields("FBNBR").Value
                    TCost3 = RsAuto.Fields("COST3").Value
                    TFCTY3 = RsAuto.Fields("FCTY3").Value
                    TFCNBR = RsAuto.Fields("FCNBR").Value
                    TCost4 = RsAuto.Fields("COST4").Value
                    TFCTY4 = RsAuto.Fields("FCTY4").Value
                    TFDNBR = RsAuto.Fields("FDNBR").Value

                    TCost5 = RsAuto.Fields("COST5").Value
                    TFCTY5 = RsAuto.Fields("FCTY5").Value
                    TFENBR = RsAuto.Fields("FENBR").Value
                    ' Quantities, packs and weights are read raw in the same way, so their Nulls
                    ' also reach the copy unchanged.
                    ttAQ = RsAuto.Fields("AQNTY").Value
                    ttBQ = RsAuto.Fields("BQNTY").Value

                    ttCQ = RsAuto.Fields("CQNTY").Value
                    ttDQ = RsAuto.Fields("DQNTY").Value
                    ttEQ = RsAuto.Fields("EQNTY").Value
                    ttAK = RsAuto.Fields("APACK").Value
                    ttBK = RsAuto.Fields("BPACK").Value

                    ttCK = RsAuto.Fields("CPACK").Value
                    ttDK = RsAuto.Fields("DPACK").Value
                    ttEK = RsAuto.Fields("EPACK").Value
                    ttAW = RsAuto.Fields("ANW").Value
                    ttBW = RsAuto.Fields("BNW").Value

                    ttCW = RsAuto.Fields("CNW").Value
                    ttDW = RsAuto.Fields("DNW").Value
                    ttEW = RsAuto.Fields("ENW").Value
                    ttAG = RsAuto.Fields("AGW").Value
                    ttBG = RsAuto.Fields("BGW").Value

                    ttCG = RsAuto.Fields("CGW").Value
                    ttDG = RsAuto.Fields("DGW").Value
                    ttEG = RsAuto.Fields("EGW").Value
                    ''''''2009/10/15 ADD TO PI
                    If IsDBNull(RsAuto.Fields("SPMARK").Value) = False Then
                        xxSPMARK = RsAuto.Fields("SPMARK").Value
                    Else
                        xxSPMARK = ""
                    End If
                    If xxSPMARK = vbNullString Then xxSPMARK = ""
                    ' The same default loop as the new-record path runs first, so fields not
                    ' copied below are "" or 0 rather than Null.
                    RsAuto.AddNew()
                    ' This loop is the same as the one in the new-record path and has the same
                    ' rule for type 202. It runs before the keys are set so it cannot overwrite
                    ' them.
                    For ii = 0 To RsAuto.Fields.Count - 1
                        If RsAuto.Fields(ii).Type = 202 Then
                            '  assume  type  ==202   字串
                            RsAuto.Fields(ii).Value = ""
                        Else
                            RsAuto.Fields(ii).Value = 0
                        End If
                    Next
                    ' The copy keeps OURNBR = MON, so it belongs to the group refreshed by the
                    ' loop at the end.
                    RsAuto.Fields("NBR").Value = MNBR
                    RsAuto.Fields("OURNBR").Value = MON
                    ' This first Update saves the keys and defaults. The record stays current, so
                    ' the assignments below edit it and the Update at 295 saves them. If anything
                    ' fails between the two, a record with only keys and default values remains.
                    RsAuto.Update()

                    ' After the first Update the record is no longer new. These assignments edit
                    ' the saved record in place, and the final Update of this path saves them.
                    RsAuto.Fields("BRAND").Value = ttBD
                    RsAuto.Fields("MODELA").Value = ttDLA
                    RsAuto.Fields("MODELB").Value = ttDLB
                    RsAuto.Fields("MODELA").Value = ttDLA
                    RsAuto.Fields("YEA").Value = ttYE
                    '----------------------describtion--------------------------------------
                    RsAuto.Fields("DES1").Value = ttDS1
                    RsAuto.Fields("DES2").Value = ttDS2
                    RsAuto.Fields("DES3").Value = ttDS3
                    RsAuto.Fields("DES4").Value = ttDS4
                    RsAuto.Fields("DES5").Value = ttDS5
                    RsAuto.Fields("DES6").Value = ttDS6
                    RsAuto.Fields("DES7").Value = ttDS7
                    RsAuto.Fields("DES8").Value = ttDS8
                    RsAuto.Fields("DES9").Value = ttDS9
                    RsAuto.Fields("DES10").Value = ttDS10
                    RsAuto.Fields("UNIT").Value = ttU

                    ' Cost and factory come from the source record, not from MC and MFA. The
                    ' incoming quote reaches this record only through the ranking step after the
                    ' branch.
                    RsAuto.Fields("COST1").Value = TCost1

                    RsAuto.Fields("FCTY1").Value = TFCTY1

                    RsAuto.Fields("FANBR").Value = TFANBR

                    ' Slot A's quantity, pack and weights stay with slot A's cost and factory, so
                    ' each slot remains one consistent quote.
                    RsAuto.Fields("AQNTY").Value = ttAQ
                    RsAuto.Fields("APACK").Value = ttAK
                    RsAuto.Fields("ANW").Value = ttAW
                    RsAuto.Fields("AGW").Value = ttAG
                    ''''''''''''''''''''''''''''''''''''''''''''''''''''''
                    RsAuto.Fields("COST2").Value = TCost2
                    RsAuto.Fields("FCTY2").Value = TFCTY2
                    RsAuto.Fields("FBNBR").Value = TFBNBR
                    RsAuto.Fields("BQNTY").Value = ttBQ
                    RsAuto.Fields("BPACK").Value = ttBK
                    RsAuto.Fields("BNW").Value = ttBW
                    RsAuto.Fields("BGW").Value = ttBG

                    ''''''''''''''''''''''''''''''''''''''''''''''''''''''
                    RsAuto.Fields("COST3").Value = TCost3
                    RsAuto.Fields("FCTY3").Value = TFCTY3
                    RsAuto.Fields("FCNBR").Value = TFCNBR

                    RsAuto.Fields("CQNTY").Value = ttCQ
                    RsAuto.Fields("CPACK").Value = ttCK
                    RsAuto.Fields("CNW").Value = ttCW
                    RsAuto.Fields("CGW").Value = ttCG
                    ''''''''''''''''''''''''''''''''''''''''''''''''''''''
                    RsAuto.Fields("COST4").Value = TCost4
                    RsAuto.Fields("FCTY4").Value = TFCTY4
                    RsAuto.Fields("FDNBR").Value = TFDNBR

                    RsAuto.Fields("DQNTY").Value = ttDQ
                    RsAuto.Fields("DPACK").Value = ttDK
                    RsAuto.Fields("DNW").Value = ttDW
                    RsAuto.Fields("DGW").Value = ttDG
                    ''''''''''''''''''''''''''''''''''''''''''''''''
                    RsAuto.Fields("COST5").Value = TCost5
                    RsAuto.Fields("FCTY5").Value = TFCTY5
                    RsAuto.Fields("FENBR").Value = TFENBR

                    RsAuto.Fields("EQNTY").Value = ttEQ
                    RsAuto.Fields("EPACK").Value = ttEK
                    RsAuto.Fields("ENW").Value = ttEW
                    RsAuto.Fields("EGW").Value = ttEG

                    ' MEA is copied here. The new-record path never sets it, so there it keeps the
                    ' loop default.
                    RsAuto.Fields("MEA").Value = ttEA

                    ''''''''''''''''''''''''''''''''''
                    '''ADD 2009/10/15
                    RsAuto.Fields("SPMARK").Value = xxSPMARK

                    ' This Update saves the copied values. The copy keeps OURNBR = MON, so the
                    ' Seek after the branch lands on whichever of the source and the copy comes
                    ' first in the OURNBR index.
                    RsAuto.Update()

                End If

            End If

        Else
            ' NBR already exists. Unless TODBS = "Y" the record is left unchanged. The ranking
            ' below still works on the first OURNBR = MON record, which may be a different record.
            RecLockRsAuto()
            '刪除配單自動更新資料庫 - ADD 2013-4-9-----------------------
            If TODBS = "Y" Then
                ' Only Null fields are filled, and fields that already hold a value are kept.
                For ii = 0 To RsAuto.Fields.Count - 1
                    ' A field is changed only when it holds Null. Example: a Null COST3 becomes 0,
                    ' while a COST3 of 7 stays 7 and a DES1 of "" stays "".
                    If IsDBNull(RsAuto.Fields(ii).Value) = True Then

                        ' The text rule is the same as in the new-record path. Only type 202 gets
                        ' "", and every other Null column gets 0.
                        If RsAuto.Fields(ii).Type = 202 Then
                            '  assume  type  ==202   字串
                            RsAuto.Fields(ii).Value = ""
                        Else
                            RsAuto.Fields(ii).Value = 0

                        End If
                    End If
                Next

                ' Setting OURNBR moves this NBR into the MON group, so the copy loop at the end
                ' overwrites its other fields with those of the group's first record.
                RsAuto.Fields("OURNBR").Value = MON 'ADD  2010/08/13

                ' One Update saves the filled Nulls and the new OURNBR together. When TODBS is not
                ' "Y", this Sub makes no Update to the record found by the NBR Seek.
                RsAuto.Update()
            End If
            '------------------------------------------------------------------
        End If
        '*********************************************************
        RsAuto.Requery()
        RsAuto.Index = "OURNBR"
        RsAuto.Seek(MON, SeekEnum.adSeekFirstEQ)
        ' If no record has OURNBR = MON, nothing below runs and the call ends without ranking or
        ' group copy. This happens, for example, when NBR exists, TODBS is not "Y" and no record
        ' holds MON.
        If RsAuto.EOF = False Then

            ''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ' 2013-05-30 修正------------------------------
            If TODES = "Y" Then
                '在小票上的條件下
                RsAuto.Fields("BRAND").Value = MBND
                ' Only when TODES is "Y" is the item text of the group's first record replaced
                ' with the order's values. The group loop afterwards spreads that text to the
                ' other members.
                RsAuto.Fields("MODELA").Value = MDLA
                RsAuto.Fields("MODELB").Value = MDLB
                RsAuto.Fields("YEA").Value = MYE
                RsAuto.Fields("UNIT").Value = MU
                '----------------------describtion--------------------------------------
                RsAuto.Fields("DES1").Value = MDS1
                RsAuto.Fields("DES2").Value = MDS2
                RsAuto.Fields("DES3").Value = MDS3
                RsAuto.Fields("DES4").Value = MDS4
                RsAuto.Fields("DES5").Value = MDS5
                RsAuto.Fields("DES6").Value = MDS6
                RsAuto.Fields("DES7").Value = MDS7
                RsAuto.Fields("DES8").Value = MDS8
                RsAuto.Fields("DES9").Value = MDS9
                RsAuto.Fields("DES10").Value = MDS10
                RsAuto.Fields("UNIT").Value = MU

                ' The record stays current after this Update. The cost and factory reads below
                ' therefore come from the same record, with the new text already saved.
                RsAuto.Update()
            End If
            '------------------------------------------------------------

            If IsDBNull(RsAuto.Fields("COST1").Value) = False Then
                ' Each stored value is read with a Null check. Example: COST2 Null and COST4 = 8
                ' give Temp_Hellper_CST2 = 0 and Temp_Hellper_CST4 = 8, so after sorting, slot B's
                ' quote ranks ahead of slot D's.
                Temp_Hellper_CST1 = RsAuto.Fields("COST1").Value
            Else
                Temp_Hellper_CST1 = 0
            End If
            If IsDBNull(RsAuto.Fields("COST2").Value) = False Then
                Temp_Hellper_CST2 = RsAuto.Fields("COST2").Value
            Else
                Temp_Hellper_CST2 = 0
            End If
            If IsDBNull(RsAuto.Fields("COST3").Value) = False Then
                Temp_Hellper_CST3 = RsAuto.Fields("COST3").Value
            Else
                Temp_Hellper_CST3 = 0
            End If
            If IsDBNull(RsAuto.Fields("COST4").Value) = False Then
                Temp_Hellper_CST4 = RsAuto.Fields("COST4").Value
            Else
                Temp_Hellper_CST4 = 0
            End If

            If IsDBNull(RsAuto.Fields("COST5").Value) = False Then
                Temp_Hellper_CST5 = RsAuto.Fields("COST5").Value
            Else
                Temp_Hellper_CST5 = 0
            End If


            ' Null factories become "". After the sort, every slot with an empty factory counts as
            ' the same factory in the counters.
            If IsDBNull(RsAuto.Fields("FCTY1").Value) = False Then
                Temp_Hellper_fa1 = RsAuto.Fields("FCTY1").Value
            Else
                Temp_Hellper_fa1 = ""
            End If
            If IsDBNull(RsAuto.Fields("FCTY2").Value) = False Then
                Temp_Hellper_fa2 = RsAuto.Fields("FCTY2").Value
            Else
                Temp_Hellper_fa2 = ""
            End If
            If IsDBNull(RsAuto.Fields("FCTY3").Value) = False Then
                Temp_Hellper_fa3 = RsAuto.Fields("FCTY3").Value
            Else
                Temp_Hellper_fa3 = ""
            End If
            If IsDBNull(RsAuto.Fields("FCTY4").Value) = False Then
                Temp_Hellper_fa4 = RsAuto.Fields("FCTY4").Value
            Else
                Temp_Hellper_fa4 = ""
            End If
            If IsDBNull(RsAuto.Fields("FCTY5").Value) = False Then
                Temp_Hellper_fa5 = RsAuto.Fields("FCTY5").Value
            Else
                Temp_Hellper_fa5 = ""
            End If

            ' Factory numbers get the same treatment, with Null read as "". They are stored into
            ' the String array TFMS.
            If IsDBNull(RsAuto.Fields("FANBR").Value) = False Then
                TFNH1 = RsAuto.Fields("FANBR").Value
            Else
                TFNH1 = ""
            End If
            If IsDBNull(RsAuto.Fields("FBNBR").Value) = False Then
                TFNH2 = RsAuto.Fields("FBNBR").Value
            Else
                TFNH2 = ""
            End If
            If IsDBNull(RsAuto.Fields("FCNBR").Value) = False Then
                TFNH3 = RsAuto.Fields("FCNBR").Value
            Else
                TFNH3 = ""
            End If
            If IsDBNull(RsAuto.Fields("FDNBR").Value) = False Then
                TFNH4 = RsAuto.Fields("FDNBR").Value
            Else
                TFNH4 = ""
            End If
            If IsDBNull(RsAuto.Fields("FENBR").Value) = False Then
                TFNH5 = RsAuto.Fields("FENBR").Value
            Else
                TFNH5 = ""
            End If


            ' Null quantities become 0 before they are stored into the Double array TQTYS.
            If IsDBNull(RsAuto.Fields("AQNTY").Value) = False Then
                TQTYH1 = RsAuto.Fields("AQNTY").Value
            Else
                TQTYH1 = 0
            End If
            If IsDBNull(RsAuto.Fields("BQNTY").Value) = False Then
                TQTYH2 = RsAuto.Fields("BQNTY").Value
            Else
                TQTYH2 = 0
            End If
            If IsDBNull(RsAuto.Fields("CQNTY").Value) = False Then
                TQTYH3 = RsAuto.Fields("CQNTY").Value
            Else
                TQTYH3 = 0
            End If
            If IsDBNull(RsAuto.Fields("DQNTY").Value) = False Then
                TQTYH4 = RsAuto.Fields("DQNTY").Value
            Else
                TQTYH4 = 0
            End If
            If IsDBNull(RsAuto.Fields("EQNTY").Value) = False Then
                TQTYH5 = RsAuto.Fields("EQNTY").Value
            Else
                TQTYH5 = 0
            End If


            ' Null PACK values become 0 before they are stored into TCFTS.
            If IsDBNull(RsAuto.Fields("APACK").Value) = False Then
                TCFTH1 = RsAuto.Fields("APACK").Value
            Else
                TCFTH1 = 0
            End If
            If IsDBNull(RsAuto.Fields("BPACK").Value) = False Then
                TCFTH2 = RsAuto.Fields("BPACK").Value
            Else
                TCFTH2 = 0
            End If
            If IsDBNull(RsAuto.Fields("CPACK").Value) = False Then
                TCFTH3 = RsAuto.Fields("CPACK").Value
            Else
                TCFTH3 = 0
            End If
            If IsDBNull(RsAuto.Fields("DPACK").Value) = False Then
                TCFTH4 = RsAuto.Fields("DPACK").Value
            Else
                TCFTH4 = 0
            End If
            If IsDBNull(RsAuto.Fields("EPACK").Value) = False Then
                TCFTH5 = RsAuto.Fields("EPACK").Value
            Else
                TCFTH5 = 0
            End If

            ' Null NW values become 0 before they are stored into TNWS.
            If IsDBNull(RsAuto.Fields("ANW").Value) = False Then
                TNWH1 = RsAuto.Fields("ANW").Value
            Else
                TNWH1 = 0
            End If
            If IsDBNull(RsAuto.Fields("BNW").Value) = False Then
                TNWH2 = RsAuto.Fields("BNW").Value
            Else
                TNWH2 = 0
            End If
            If IsDBNull(RsAuto.Fields("CNW").Value) = False Then
                TNWH3 = RsAuto.Fields("CNW").Value
            Else
                TNWH3 = 0
            End If
            If IsDBNull(RsAuto.Fields("DNW").Value) = False Then
                TNWH4 = RsAuto.Fields("DNW").Value
            Else
                TNWH4 = 0
            End If
            If IsDBNull(RsAuto.Fields("ENW").Value) = False Then
                TNWH5 = RsAuto.Fields("ENW").Value
            Else
                TNWH5 = 0
            End If

            ' Null GW values become 0 before they are stored into TGWS. After this, every input of
            ' the ranking is free of DBNull except the incoming M values.
            If IsDBNull(RsAuto.Fields("AGW").Value) = False Then
                TGWH1 = RsAuto.Fields("AGW").Value
            Else
                TGWH1 = 0
            End If
            If IsDBNull(RsAuto.Fields("BGW").Value) = False Then
                TGWH2 = RsAuto.Fields("BGW").Value
            Else
                TGWH2 = 0
            End If
            If IsDBNull(RsAuto.Fields("CGW").Value) = False Then
                TGWH3 = RsAuto.Fields("CGW").Value
            Else
                TGWH3 = 0
            End If
            If IsDBNull(RsAuto.Fields("DGW").Value) = False Then
                TGWH4 = RsAuto.Fields("DGW").Value
            Else
                TGWH4 = 0
            End If
            If IsDBNull(RsAuto.Fields("EGW").Value) = False Then
                TGWH5 = RsAuto.Fields("EGW").Value
            Else
                TGWH5 = 0
            End If

            ''''''''''''''''''''''''''''''''''''''''''''''''''

            AA = 6

            ' On each pass exactly one If matches. Passes 1 to 5 take stored slots A to E, and
            ' pass 6 takes the order's values. The Tmp names carry one quote from its source to
            ' the arrays and are reused by the sort as swap space.
            For p = 1 To AA
                If p = 1 Then
                    TmpCost = Temp_Hellper_CST1
                    TmpFcty = Temp_Hellper_fa1
                    TmpFn = TFNH1
                    TmpQty = TQTYH1
                    TmpCft = TCFTH1
                    TmpNw = TNWH1
                    TmpGw = TGWH1
                End If
                If p = 2 Then
                    TmpCost = Temp_Hellper_CST2
                    TmpFcty = Temp_Hellper_fa2
                    TmpFn = TFNH2
                    TmpQty = TQTYH2
                    TmpCft = TCFTH2
                    TmpNw = TNWH2
                    TmpGw = TGWH2
                End If
                If p = 3 Then
                    TmpCost = Temp_Hellper_CST3
                    TmpFcty = Temp_Hellper_fa3
                    TmpFn = TFNH3
                    TmpQty = TQTYH3
                    TmpCft = TCFTH3
                    TmpNw = TNWH3
                    TmpGw = TGWH3
                End If
                If p = 4 Then
                    TmpCost = Temp_Hellper_CST4
                    TmpFcty = Temp_Hellper_fa4
                    TmpFn = TFNH4
                    TmpQty = TQTYH4
                    TmpCft = TCFTH4
                    TmpNw = TNWH4
                    TmpGw = TGWH4
                End If
                If p = 5 Then
                    TmpCost = Temp_Hellper_CST5
                    TmpFcty = Temp_Hellper_fa5
                    TmpFn = TFNH5
                    TmpQty = TQTYH5
                    TmpCft = TCFTH5
                    TmpNw = TNWH5
                    TmpGw = TGWH5
                End If
                If p = 6 Then

                    ' The incoming quote goes to index 6. Storing MC into the Double array
                    ' converts it, so a text MC that does not hold a number would fail to convert
                    ' and end the call with an error.
                    TmpCost = MC
                    TmpFcty = MFA
                    TmpFn = FNBR
                    TmpQty = MPQ
                    TmpCft = MCFT
                    TmpNw = MNW
                    TmpGw = MGW
                End If
                ' These assignments convert to the arrays' types. An empty factory stays "", and
                ' numeric strings read from text columns become Doubles.
                TCostS(p) = TmpCost
                TFNS(p) = TmpFcty
                TFMS(p) = TmpFn
                TQTYS(p) = TmpQty
                TCFTS(p) = TmpCft
                TNWS(p) = TmpNw
                TGWS(p) = TmpGw
            Next

            ' Bubble sort by ascending cost over indices 0 to 6, moving factory, factory number,
            ' quantity, pack, net and gross weight along with each cost. Example: stored costs 5,
            ' 3, 0, 0, 4 and incoming 2 give positions 1 to 6 = 0 (COST3), 0 (COST4), 2
            ' (incoming), 3 (COST2), 4 (COST5), 5 (COST1).
            For q = 1 To AA

                ' Pass q stops at AA - q because after q passes the q largest costs already sit at
                ' the top. Example: pass 1 compares pairs 0-1 up to 5-6, and pass 6 compares only
                ' 0-1.
                For r = 0 To AA - q
                    ' The strict > keeps equal costs in their starting order. On a tie the stored
                    ' slots stay ahead of the incoming quote, and the empty index 0 stays at 0
                    ' while every cost is 0 or more. A negative cost would sink into index 0 and
                    ' drop out of positions 1 to 6, and the empty entry would move into the ranked
                    ' positions in its place.
                    If TCostS(r) > TCostS(r + 1) Then
                        ' The swap goes through the Tmp variables. After the sort they hold the
                        ' last swapped entry, not any particular quote.
                        TmpCost = TCostS(r)
                        TmpFcty = TFNS(r)
                        TmpFn = TFMS(r)
                        TmpQty = TQTYS(r)
                        TmpCft = TCFTS(r)
                        TmpNw = TNWS(r)
                        TmpGw = TGWS(r)
                        TCostS(r) = TCostS(r + 1)
                        TFNS(r) = TFNS(r + 1)
                        TFMS(r) = TFMS(r + 1)
                        TQTYS(r) = TQTYS(r + 1)
                        TCFTS(r) = TCFTS(r + 1)
                        TNWS(r) = TNWS(r + 1)
                        TGWS(r) = TGWS(r + 1)
                        TCostS(r + 1) = TmpCost
                        TFNS(r + 1) = TmpFcty
                        TFMS(r + 1) = TmpFn
                        TQTYS(r + 1) = TmpQty
                        TCFTS(r + 1) = TmpCft
                        TNWS(r + 1) = TmpNw
                        TGWS(r + 1) = TmpGw
                    End If
                Next

            Next

            'MOVE  VALUE TO PI FROM ARRAY

            For p = 1 To AA
                ' After the loop, LCst1 to LCst6 and the other L values hold ranked positions 1 to
                ' 6, with LCst1 the lowest cost. Example: costs 5, 3, 0, 0, 4 and 2 end as LCst1
                ' to LCst6 = 0, 0, 2, 3, 4, 5.
                If p = 1 Then
                    LCst1 = TCostS(p)
                    Lfa1 = TFNS(p)
                    Lfn1 = TFMS(p)
                    Lq1 = TQTYS(p)
                    Lcft1 = TCFTS(p)
                    Lnw1 = TNWS(p)
                    Lgw1 = TGWS(p)
                End If
                If p = 2 Then
                    LCst2 = TCostS(p)
                    Lfa2 = TFNS(p)
                    Lfn2 = TFMS(p)
                    Lq2 = TQTYS(p)
                    Lcft2 = TCFTS(p)
                    Lnw2 = TNWS(p)
                    Lgw2 = TGWS(p)
                End If
                If p = 3 Then
                    LCst3 = TCostS(p)
                    Lfa3 = TFNS(p)
                    Lfn3 = TFMS(p)
                    Lq3 = TQTYS(p)
                    Lcft3 = TCFTS(p)
                    Lnw3 = TNWS(p)
                    Lgw3 = TGWS(p)
                End If
                If p = 4 Then
                    LCst4 = TCostS(p)
                    Lfa4 = TFNS(p)
                    Lfn4 = TFMS(p)
                    Lq4 = TQTYS(p)
                    Lcft4 = TCFTS(p)
                    Lnw4 = TNWS(p)
                    Lgw4 = TGWS(p)
                End If
                If p = 5 Then
                    LCst5 = TCostS(p)
                    Lfa5 = TFNS(p)
                    Lfn5 = TFMS(p)
                    Lq5 = TQTYS(p)
                    Lcft5 = TCFTS(p)
                    Lnw5 = TNWS(p)
                    Lgw5 = TGWS(p)
                End If
                ' Position 6 holds the highest cost. While every cost is 0 or more, the empty
                ' index 0 never reaches the L values.
                If p = 6 Then
                    LCst6 = TCostS(p)
                    Lfa6 = TFNS(p)
                    Lfn6 = TFMS(p)
                    Lq6 = TQTYS(p)
                    Lcft6 = TCFTS(p)
                    Lnw6 = TNWS(p)
                    Lgw6 = TGWS(p)
                End If
            Next
            ' Each counter holds how many of the six ranked factories equal one given position,
            ' that position included. So each is 1 to 6, and 1 means that factory appears once.
            ' The letters run backwards: Efanum is for Lfa1, Dfanum for Lfa2, Cfanum for Lfa3,
            ' Bfanum for Lfa4, Afanum for Lfa5, and Ffanum for Lfa6. Example: factories X, Y, Y,
            ' Z, X, W give E=2, D=2, C=2, B=1, A=2, F=1.
            Afanum = 0
            Bfanum = 0
            Cfanum = 0
            Dfanum = 0
            Efanum = 0
            Ffanum = 0
            ' The first test compares Lfa1 with itself, so each counter includes its own position.
            If Lfa1 = Lfa1 Then Efanum = Efanum + 1 '總數量
            If Lfa1 = Lfa2 Then Efanum = Efanum + 1
            If Lfa1 = Lfa3 Then Efanum = Efanum + 1
            If Lfa1 = Lfa4 Then Efanum = Efanum + 1
            If Lfa1 = Lfa5 Then Efanum = Efanum + 1
            If Lfa1 = Lfa6 Then Efanum = Efanum + 1
            ''''''''''''''''''''''''''''''''
            If Lfa2 = Lfa1 Then Dfanum = Dfanum + 1
            If Lfa2 = Lfa2 Then Dfanum = Dfanum + 1
            If Lfa2 = Lfa3 Then Dfanum = Dfanum + 1
            If Lfa2 = Lfa4 Then Dfanum = Dfanum + 1
            If Lfa2 = Lfa5 Then Dfanum = Dfanum + 1
            If Lfa2 = Lfa6 Then Dfanum = Dfanum + 1
            '''''''''''''''''''''''''''''''''''''
            If Lfa3 = Lfa1 Then Cfanum = Cfanum + 1
            If Lfa3 = Lfa2 Then Cfanum = Cfanum + 1
            If Lfa3 = Lfa3 Then Cfanum = Cfanum + 1
            If Lfa3 = Lfa4 Then Cfanum = Cfanum + 1
            If Lfa3 = Lfa5 Then Cfanum = Cfanum + 1
            If Lfa3 = Lfa6 Then Cfanum = Cfanum + 1

            '''''''''''''''''''''''''''''''''''''''''''''
            If Lfa4 = Lfa1 Then Bfanum = Bfanum + 1
            If Lfa4 = Lfa2 Then Bfanum = Bfanum + 1
            If Lfa4 = Lfa3 Then Bfanum = Bfanum + 1
            If Lfa4 = Lfa4 Then Bfanum = Bfanum + 1
            If Lfa4 = Lfa5 Then Bfanum = Bfanum + 1
            If Lfa4 = Lfa6 Then Bfanum = Bfanum + 1
            ''''''''''''''''''''''''''''''''''''''''''''
            If Lfa5 = Lfa1 Then Afanum = Afanum + 1
            If Lfa5 = Lfa2 Then Afanum = Afanum + 1
            If Lfa5 = Lfa3 Then Afanum = Afanum + 1
            If Lfa5 = Lfa4 Then Afanum = Afanum + 1
            If Lfa5 = Lfa5 Then Afanum = Afanum + 1
            If Lfa5 = Lfa6 Then Afanum = Afanum + 1
            '''''''''''''''''''''''''''''''''''''''
            If Lfa6 = Lfa1 Then Ffanum = Ffanum + 1
            If Lfa6 = Lfa2 Then Ffanum = Ffanum + 1
            If Lfa6 = Lfa3 Then Ffanum = Ffanum + 1
            If Lfa6 = Lfa4 Then Ffanum = Ffanum + 1
            If Lfa6 = Lfa5 Then Ffanum = Ffanum + 1
            If Lfa6 = Lfa6 Then Ffanum = Ffanum + 1
            '''''''''''''''''''''''''''''''''''''''
            If Afanum = 1 Then
                ' The tree tests Lfa5 first, then Lfa4, Lfa3, Lfa2 and Lfa1, checking whether each
                ' is unique. Within a branch it counts zero costs from LCst1 upward and picks one
                ' fixed sequence of Lcst calls.
                If Bfanum = 1 Then
                    ' Reaching this test means Lfa4 and Lfa5 are unique. The Cfanum result splits
                    ' the tree into the nested zero tests below and the shared-Lfa3 cases handled
                    ' by value.
                    If Cfanum = 1 Then
                        If Dfanum = 1 Then
                            If Efanum = 1 Then
                                ' Costs are ascending, so the nested zero tests count zero quotes
                                ' from the cheapest up. LCst1 = 0 with LCst2 <> 0 means exactly
                                ' one zero quote, and failing the LCst1 test means no cost is 0
                                ' unless some cost is negative.
                                If LCst1 = 0 Then
                                    ' In this branch all six factories differ, and the number of
                                    ' zero costs picks the calls. Six or five zeros use only
                                    ' single names. Four zeros bring in Lcst45Do, three add
                                    ' Lcst34Do, two add Lcst23Do and one adds Lcst12Do. With no
                                    ' zero, the call sequence goes back to using only single
                                    ' names.
                                    If LCst2 = 0 Then
                                        If LCst3 = 0 Then
                                            If LCst4 = 0 Then
                                                If LCst5 = 0 Then
                                                    If LCst6 = 0 Then
                                                        ' Every leaf that updates runs Lcst6Do first. It
                                                        ' then runs Lcst4Do or Lcst45Do, Lcst3Do or
                                                        ' Lcst34Do, Lcst2Do or Lcst23Do, and Lcst1Do or
                                                        ' Lcst12Do, in that order, and then one
                                                        ' RsAuto.Update. Leaves differ only in which names
                                                        ' they pick.
                                                        Lcst6Do()
                                                        Lcst4Do()
                                                        Lcst3Do()
                                                        Lcst2Do()
                                                        Lcst1Do()
                                                        RsAuto.Update()
                                                    Else
                                                        ' Both outcomes of the LCst6 test make the same
                                                        ' calls, so five and six zero costs are handled
                                                        ' alike.
                                                        Lcst6Do()
                                                        Lcst4Do()
                                                        Lcst3Do()
                                                        Lcst2Do()
                                                        Lcst1Do()
                                                        RsAuto.Update()
                                                    End If
                                                Else
                                                    Lcst6Do()
                                                    Lcst45Do()
                                                    Lcst3Do()
                                                    Lcst2Do()
                                                    Lcst1Do()
                                                    RsAuto.Update()
                                                End If
                                            Else
                                                ' Example: costs 0, 0, 0, 5, 7, 9 with six different
                                                ' factories pass the first three zero tests and fail
                                                ' the fourth. They therefore reach this leaf, which
                                                ' uses Lcst45Do and Lcst34Do with single names for
                                                ' positions 2 and 1.
                                                Lcst6Do()
                                                Lcst45Do()
                                                Lcst34Do()
                                                Lcst2Do()
                                                Lcst1Do()
                                                RsAuto.Update()
                                            End If
                                        Else
                                            Lcst6Do()
                                            Lcst45Do()
                                            Lcst34Do()
                                            Lcst23Do()
                                            Lcst1Do()
                                            RsAuto.Update()
                                        End If
                                    Else
                                        ' Example: costs 0, 4, 5, 6, 7, 8 with six different
                                        ' factories fail the LCst2 test right away. This is the
                                        ' only leaf of this branch that uses all four paired
                                        ' names.
                                        Lcst6Do()
                                        Lcst45Do()
                                        Lcst34Do()
                                        Lcst23Do()
                                        Lcst12Do()
                                        RsAuto.Update()
                                    End If
                                Else
                                    ' Lfa1 to Lfa5 are all different and the cheapest cost is not
                                    ' 0.
                                    Lcst6Do()
                                    ' With all factories different and no zero cost, the calls
                                    ' match the all-zero case above.
                                    Lcst4Do()
                                    Lcst3Do()
                                    Lcst2Do()
                                    Lcst1Do()
                                    RsAuto.Update()
                                End If
                            Else
                                ' Lfa2 to Lfa5 appear once but Lfa1 does not, so Lfa1 can only
                                ' match Lfa6.
                                Lcst6Do()
                                Lcst45Do()
                                Lcst34Do()
                                Lcst23Do()
                                Lcst12Do()
                                RsAuto.Update()
                            End If
                        Else
                            ' Lfa3 to Lfa5 appear once but Lfa2 does not, so Lfa2 matches Lfa1,
                            ' Lfa6 or both.
                            Lcst6Do()
                            Lcst45Do()
                            Lcst34Do()
                            Lcst23Do()
                            Lcst1Do()
                            RsAuto.Update()
                        End If
                    Else
                        ' With Lfa4 and Lfa5 unique, Lfa3 can only match Lfa1, Lfa2 and Lfa6, so
                        ' Cfanum is 2, 3 or 4 on this side. A value of 4 means Lfa1, Lfa2, Lfa3
                        ' and Lfa6 are one factory.
                        If Cfanum = 4 Then
                            ' Example: costs 0, 0, 3, 6, 8, 9 with Lfa1, Lfa2, Lfa3 and Lfa6 one
                            ' factory give LCst1 = 0, LCst2 = 0 and LCst3 not 0. That runs the
                            ' second leaf, which has Lcst23Do but Lcst1Do.
                            If LCst1 = 0 Then
                                If LCst2 = 0 Then
                                    If LCst3 = 0 Then
                                        Lcst6Do()
                                        Lcst45Do()
                                        Lcst34Do()
                                        Lcst2Do()
                                        Lcst1Do()
                                        RsAuto.Update()
                                    Else
                                        Lcst6Do()
                                        Lcst45Do()
                                        Lcst34Do()
                                        Lcst23Do()
                                        Lcst1Do()
                                        RsAuto.Update()
                                    End If
                                Else
                                    Lcst6Do()
                                    Lcst45Do()
                                    Lcst34Do()
                                    Lcst23Do()
                                    Lcst12Do()
                                    RsAuto.Update()
                                End If
                            Else
                                ' With no zero cost, this case keeps single names for positions 1
                                ' and 2 but still uses Lcst45Do and Lcst34Do.
                                Lcst6Do()
                                Lcst45Do()
                                Lcst34Do()
                                Lcst2Do()
                                Lcst1Do()
                                RsAuto.Update()
                            End If
                        End If
                        ' Lfa3 shares its factory with two of Lfa1, Lfa2 and Lfa6, and the next
                        ' tests find the one left out.
                        If Cfanum = 3 Then
                            ' Lfa6 is alone, so Lfa1, Lfa2 and Lfa3 share a factory.
                            If Ffanum = 1 Then
                                ' In this branch the leaves run the same calls as the Cfanum = 4
                                ' case for each count of zero costs.
                                If LCst1 = 0 Then
                                    If LCst2 = 0 Then
                                        If LCst3 = 0 Then
                                            Lcst6Do()
                                            Lcst45Do()
                                            Lcst34Do()
                                            Lcst2Do()
                                            Lcst1Do()
                                            RsAuto.Update()
                                        Else
                                            Lcst6Do()
                                            Lcst45Do()
                                            Lcst34Do()
                                            Lcst23Do()
                                            Lcst1Do()
                                            RsAuto.Update()
                                        End If
                                    Else
                                        Lcst6Do()
                                        Lcst45Do()
                                        Lcst34Do()
                                        Lcst23Do()
                                        Lcst12Do()
                                        RsAuto.Update()
                                    End If
                                Else
                                    Lcst6Do()
                                    Lcst45Do()
                                    Lcst34Do()
                                    Lcst2Do()
                                    Lcst1Do()
                                    RsAuto.Update()
                                End If
                            Else
                                ' Lfa1 is alone, so Lfa2, Lfa3 and Lfa6 share a factory.
                                If Efanum = 1 Then
                                    If LCst1 = 0 Then
                                        If LCst2 = 0 Then
                                            If LCst3 = 0 Then
                                                Lcst6Do()
                                                Lcst45Do()
                                                Lcst34Do()
                                                Lcst2Do()
                                                Lcst1Do()
                                                RsAuto.Update()
                                            Else
                                                ' Here two zero costs lead to Lcst12Do, while in the
                                                ' Ffanum branch the same costs lead to Lcst1Do.
                                                ' Branches built around different lone positions are
                                                ' not interchangeable.
                                                Lcst6Do()
                                                Lcst45Do()
                                                Lcst34Do()
                                                Lcst23Do()
                                                Lcst12Do()
                                                RsAuto.Update()
                                            End If
                                        Else
                                            ' With exactly one zero cost this branch drops back to
                                            ' single names for positions 1 and 2. In the Ffanum
                                            ' branch one zero leads to Lcst23Do and Lcst12Do.
                                            Lcst6Do()
                                            Lcst45Do()
                                            Lcst34Do()
                                            Lcst2Do()
                                            Lcst1Do()
                                            RsAuto.Update()
                                        End If
                                    Else
                                        Lcst6Do()
                                        Lcst45Do()
                                        Lcst34Do()
                                        Lcst2Do()
                                        Lcst1Do()
                                        RsAuto.Update()
                                    End If
                                Else
                                    ' Lfa2 is alone, so Lfa1, Lfa3 and Lfa6 share a factory.
                                    If Dfanum = 1 Then
                                        If LCst1 = 0 Then
                                            If LCst2 = 0 Then
                                                If LCst3 = 0 Then
                                                    Lcst6Do()
                                                    Lcst45Do()
                                                    Lcst34Do()
                                                    Lcst2Do()
                                                    Lcst1Do()
                                                    RsAuto.Update()
                                                Else
                                                    Lcst6Do()
                                                    Lcst45Do()
                                                    Lcst34Do()
                                                    Lcst23Do()
                                                    Lcst12Do()
                                                    RsAuto.Update()
                                                End If
                                            Else
                                                ' In this branch both one zero cost and two zero
                                                ' costs lead to Lcst23Do and Lcst12Do.
                                                Lcst6Do()
                                                Lcst45Do()
                                                Lcst34Do()
                                                Lcst23Do()
                                                Lcst12Do()
                                                RsAuto.Update()
                                            End If
                                        Else
                                            ' With no zero cost this branch matches the Efanum and
                                            ' Ffanum branches: single names for positions 1 and 2.
                                            Lcst6Do()
                                            Lcst45Do()
                                            Lcst34Do()
                                            Lcst2Do()
                                            Lcst1Do()
                                            RsAuto.Update()
                                        End If
                                    Else
                                        ' This path shows a message and makes no Update.
                                        MsgBox("出現例外情形")
                                    End If
                                End If
                            End If
                        End If
                        ' Lfa3 pairs with exactly one of Lfa1, Lfa2 and Lfa6.
                        If Cfanum = 2 Then
                            ' The counts for Lfa3, Lfa2, Lfa1 and Lfa6 add up to 8 when the other
                            ' two also form a pair (2+2+2+2). They add up to 6 when those two
                            ' stand alone (2+2+1+1). No other total can occur here, so at most one
                            ' of the two blocks runs.
                            If Cfanum + Dfanum + Efanum + Ffanum = 8 Then
                                ' These are the pairs Lfa3-Lfa2 and Lfa1-Lfa6. The next two tests
                                ' cover the other two ways the four can pair up.
                                If Lfa3 = Lfa2 And Lfa1 = Lfa6 Then
                                    ' For this pairing, three or more zero costs keep single names
                                    ' for positions 1 and 2. Fewer zeros bring in Lcst23Do, and
                                    ' one zero or none adds Lcst12Do.
                                    If LCst1 = 0 Then
                                        If LCst2 = 0 Then
                                            If LCst3 = 0 Then
                                                Lcst6Do()
                                                Lcst45Do()
                                                Lcst34Do()
                                                Lcst2Do()
                                                Lcst1Do()
                                                RsAuto.Update()
                                            Else
                                                Lcst6Do()
                                                Lcst45Do()
                                                Lcst34Do()
                                                Lcst23Do()
                                                Lcst1Do()
                                                RsAuto.Update()
                                            End If
                                        Else
                                            Lcst6Do()
                                            Lcst45Do()
                                            Lcst34Do()
                                            Lcst23Do()
                                            Lcst12Do()
                                            RsAuto.Update()
                                        End If
                                    Else
                                        Lcst6Do()
                                        Lcst45Do()
                                        Lcst34Do()
                                        Lcst23Do()
                                        Lcst12Do()
                                        RsAuto.Update()
                                    End If
                                Else
                                    ' These are the pairs Lfa3-Lfa1 and Lfa2-Lfa6. Every count of
                                    ' zero costs below three leads to Lcst23Do and Lcst12Do.
                                    If Lfa3 = Lfa1 And Lfa2 = Lfa6 Then
                                        If LCst1 = 0 Then
                                            If LCst2 = 0 Then
                                                If LCst3 = 0 Then
                                                    Lcst6Do()
                                                    Lcst45Do()
                                                    Lcst34Do()
                                                    Lcst2Do()
                                                    Lcst1Do()
                                                    RsAuto.Update()
                                                Else
                                                    Lcst6Do()
                                                    Lcst45Do()
                                                    Lcst34Do()
                                                    Lcst23Do()
                                                    Lcst12Do()
                                                    RsAuto.Update()
                                                End If
                                            Else
                                                Lcst6Do()
                                                Lcst45Do()
                                                Lcst34Do()
                                                Lcst23Do()
                                                Lcst12Do()
                                                RsAuto.Update()
                                            End If
                                        Else
                                            Lcst6Do()
                                            Lcst45Do()
                                            Lcst34Do()
                                            Lcst23Do()
                                            Lcst12Do()
                                            RsAuto.Update()
                                        End If
                                    Else
                                        ' These are the pairs Lfa3-Lfa6 and Lfa2-Lfa1. No Else
                                        ' follows, but the three pairing tests cover every way the
                                        ' four positions can pair, so one of them runs whenever
                                        ' the total is 8.
                                        If Lfa3 = Lfa6 And Lfa2 = Lfa1 Then
                                            If LCst1 = 0 Then
                                                If LCst2 = 0 Then
                                                    If LCst3 = 0 Then
                                                        Lcst6Do()
                                                        Lcst45Do()
                                                        Lcst34Do()
                                                        Lcst2Do()
                                                        Lcst1Do()
                                                        RsAuto.Update()
                                                    Else
                                                        Lcst6Do()
                                                        Lcst45Do()
                                                        Lcst34Do()
                                                        Lcst23Do()
                                                        Lcst1Do()
                                                        RsAuto.Update()
                                                    End If
                                                Else
                                                    Lcst6Do()
                                                    Lcst45Do()
                                                    Lcst34Do()
                                                    Lcst23Do()
                                                    Lcst12Do()
                                                    RsAuto.Update()
                                                End If
                                            Else
                                                Lcst6Do()
                                                Lcst45Do()
                                                Lcst34Do()
                                                Lcst2Do()
                                                Lcst1Do()
                                                RsAuto.Update()
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                            ' There is one pair only. The three tests below find Lfa3's partner,
                            ' and each <> part only restates that the other two differ.
                            If Cfanum + Dfanum + Efanum + Ffanum = 6 Then
                                ' Lfa3 pairs only with Lfa2. Only exactly two zero costs bring in
                                ' Lcst23Do, and every other count keeps single names for positions
                                ' 1 and 2.
                                If Lfa3 = Lfa2 And Lfa1 <> Lfa6 Then
                                    If LCst1 = 0 Then
                                        If LCst2 = 0 Then
                                            If LCst3 = 0 Then
                                                Lcst6Do()
                                                Lcst45Do()
                                                Lcst34Do()
                                                Lcst2Do()
                                                Lcst1Do()
                                                RsAuto.Update()
                                            Else
                                                Lcst6Do()
                                                Lcst45Do()
                                                Lcst34Do()
                                                Lcst23Do()
                                                Lcst1Do()
                                                RsAuto.Update()
                                            End If
                                        Else
                                            Lcst6Do()
                                            Lcst45Do()
                                            Lcst34Do()
                                            Lcst2Do()
                                            Lcst1Do()
                                            RsAuto.Update()
                                        End If
                                    Else
                                        Lcst6Do()
                                        Lcst45Do()
                                        Lcst34Do()
                                        Lcst2Do()
                                        Lcst1Do()
                                        RsAuto.Update()
                                    End If
                                Else
                                    ' Lfa3 pairs only with Lfa1. One or two zero costs bring in
                                    ' Lcst23Do and Lcst12Do, and three or more zeros or none keep
                                    ' single names.
                                    If Lfa3 = Lfa1 And Lfa2 <> Lfa6 Then
                                        If LCst1 = 0 Then
                                            If LCst2 = 0 Then
                                                If LCst3 = 0 Then
                                                    Lcst6Do()
                                                    Lcst45Do()
                                                    Lcst34Do()
                                                    Lcst2Do()
                                                    Lcst1Do()
                                                    RsAuto.Update()
                                                Else
                                                    Lcst6Do()
                                                    Lcst45Do()
                                                    Lcst34Do()
                                                    Lcst23Do()
                                                    Lcst12Do()
                                                    RsAuto.Update()
                                                End If
                                            Else
                                                Lcst6Do()
                                                Lcst45Do()
                                                Lcst34Do()
                                                Lcst23Do()
                                                Lcst12Do()
                                                RsAuto.Update()
                                            End If
                                        Else
                                            Lcst6Do()
                                            Lcst45Do()
                                            Lcst34Do()
                                            Lcst2Do()
                                            Lcst1Do()
                                            RsAuto.Update()
                                        End If
                                    Else
                                        ' This is the only leaf on this side that has no zero-cost
                                        ' tests.
                                        If Lfa3 = Lfa6 And Lfa2 <> Lfa1 Then
                                            Lcst6Do()
                                            Lcst45Do()
                                            Lcst34Do()
                                            Lcst2Do()
                                            Lcst1Do()
                                            RsAuto.Update()
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                Else
                    ' Lfa5 appears once but Lfa4 shares its factory. Costs are ascending, so LCst6
                    ' = 0 means all six are 0, and LCst5 = 0 below means the five cheapest are.
                    If LCst6 = 0 Then
                        ' Both all-zero and five-zero costs run these calls with Lcst45Do. In the
                        ' all-distinct branch the same costs keep Lcst4Do.
                        Lcst6Do()
                        Lcst45Do()
                        Lcst3Do()
                        Lcst2Do()
                        Lcst1Do()
                        RsAuto.Update()
                    Else
                        If LCst5 = 0 Then
                            Lcst6Do()
                            Lcst45Do()
                            Lcst3Do()
                            Lcst2Do()
                            Lcst1Do()
                            RsAuto.Update()
                        Else
                            If LCst4 = 0 Then
                                ' Cfanum, Dfanum and Efanum make no difference under four zero
                                ' costs here. All six leaves below run Lcst45Do with single names
                                ' for positions 3, 2 and 1.
                                If Cfanum = 1 Then
                                    If Dfanum = 1 Then
                                        If Efanum = 1 Then
                                            Lcst6Do()
                                            Lcst45Do()
                                            Lcst3Do()
                                            Lcst2Do()
                                            Lcst1Do()
                                            RsAuto.Update()
                                        Else
                                            Lcst6Do()
                                            Lcst45Do()
                                            Lcst3Do()
                                            Lcst2Do()
                                            Lcst1Do()
                                            RsAuto.Update()
                                        End If
                                    Else
                                        Lcst6Do()
                                        Lcst45Do()
                                        Lcst3Do()
                                        Lcst2Do()
                                        Lcst1Do()
                                        RsAuto.Update()
                                    End If
                                Else
                                    If Dfanum = 1 Then
                                        If Efanum = 1 Then
                                            Lcst6Do()
                                            Lcst45Do()
                                            Lcst3Do()
                                            Lcst2Do()
                                            Lcst1Do()
                                            RsAuto.Update()
                                        Else
                                            Lcst6Do()
                                            Lcst45Do()
                                            Lcst3Do()
                                            Lcst2Do()
                                            Lcst1Do()
                                            RsAuto.Update()
                                        End If
                                    Else
                                        Lcst6Do()
                                        Lcst45Do()
                                        Lcst3Do()
                                        Lcst2Do()
                                        Lcst1Do()
                                        RsAuto.Update()
                                    End If
                                End If
                            Else
                                If LCst3 = 0 Then
                                    If Cfanum = 1 Then
                                        If Dfanum = 1 Then
                                            If Efanum = 1 Then
                                                Lcst6Do()
                                                Lcst45Do()
                                                Lcst3Do()
                                                Lcst2Do()
                                                Lcst1Do()
                                                RsAuto.Update()
                                            Else
                                                ' Example: costs 0, 0, 0, 4, 6, 9, with Lfa2 and
                                                ' Lfa3 unique and Lfa1 shared, reach this leaf
                                                ' through the LCst3 test. This leaf uses all four
                                                ' paired names.
                                                Lcst6Do()
                                                Lcst45Do()
                                                Lcst34Do()
                                                Lcst23Do()
                                                Lcst12Do()
                                                RsAuto.Update()
                                            End If
                                        Else
                                            If Efanum = 1 Then
                                                Lcst6Do()
                                                Lcst45Do()
                                                Lcst34Do()
                                                Lcst23Do()
                                                Lcst1Do()
                                                RsAuto.Update()
                                            Else
                                                Lcst6Do()
                                                Lcst45Do()
                                                Lcst34Do()
                                                Lcst23Do()
                                                Lcst1Do()
                                                RsAuto.Update()
                                            End If
                                        End If
                                    Else
                                        ' When Cfanum is not 1, the Dfanum and Efanum tests below
                                        ' do not change the calls. All four leaves run Lcst45Do,
                                        ' Lcst34Do, Lcst2Do and Lcst1Do.
                                        If Dfanum = 1 Then
                                            If Efanum = 1 Then
                                                Lcst6Do()
                                                Lcst45Do()
                                                Lcst34Do()
                                                Lcst2Do()
                                                Lcst1Do()
                                                RsAuto.Update()
                                            Else
                                                Lcst6Do()
                                                Lcst45Do()
                                                Lcst34Do()
                                                Lcst2Do()
                                                Lcst1Do()
                                                RsAuto.Update()
                                            End If
                                        Else
                                            If Efanum = 1 Then
                                                Lcst6Do()
                                                Lcst45Do()
                                                Lcst34Do()
                                                Lcst2Do()
                                                Lcst1Do()
                                                RsAuto.Update()
                                            Else
                                                Lcst6Do()
                                                Lcst45Do()
                                                Lcst34Do()
                                                Lcst2Do()
                                                Lcst1Do()
                                                RsAuto.Update()
                                            End If
                                        End If
                                    End If
                                Else
                                    ' Exactly two zero costs. Dfanum and Efanum choose the calls,
                                    ' and the Cfanum test before them leads to matching choices on
                                    ' both of its sides.
                                    If LCst2 = 0 Then
                                        If Cfanum = 1 Then
                                            If Dfanum = 1 Then
                                                If Efanum = 1 Then
                                                    Lcst6Do()
                                                    Lcst45Do()
                                                    Lcst3Do()
                                                    Lcst2Do()
                                                    Lcst1Do()
                                                    RsAuto.Update()
                                                Else
                                                    Lcst6Do()
                                                    Lcst45Do()
                                                    Lcst34Do()
                                                    Lcst23Do()
                                                    Lcst12Do()
                                                    RsAuto.Update()
                                                End If
                                            Else
                                                If Efanum = 1 Then
                                                    Lcst6Do()
                                                    Lcst45Do()
                                                    Lcst34Do()
                                                    Lcst23Do()
                                                    Lcst1Do()
                                                    RsAuto.Update()
                                                Else
                                                    Lcst6Do()
                                                    Lcst45Do()
                                                    Lcst34Do()
                                                    Lcst23Do()
                                                    Lcst1Do()
                                                    RsAuto.Update()
                                                End If
                                            End If
                                        Else
                                            ' These choices mirror the Cfanum = 1 side above.
                                            ' Dfanum = 1 with Efanum = 1 keeps single names,
                                            ' Efanum not 1 uses all pairs, and Dfanum not 1 ends
                                            ' with Lcst23Do and Lcst1Do.
                                            If Dfanum = 1 Then
                                                If Efanum = 1 Then
                                                    Lcst6Do()
                                                    Lcst45Do()
                                                    Lcst3Do()
                                                    Lcst2Do()
                                                    Lcst1Do()
                                                    RsAuto.Update()
                                                Else
                                                    Lcst6Do()
                                                    Lcst45Do()
                                                    Lcst34Do()
                                                    Lcst23Do()
                                                    Lcst12Do()
                                                    RsAuto.Update()
                                                End If
                                            Else
                                                If Efanum = 1 Then
                                                    Lcst6Do()
                                                    Lcst45Do()
                                                    Lcst34Do()
                                                    Lcst23Do()
                                                    Lcst1Do()
                                                    RsAuto.Update()
                                                Else
                                                    Lcst6Do()
                                                    Lcst45Do()
                                                    Lcst34Do()
                                                    Lcst23Do()
                                                    Lcst1Do()
                                                    RsAuto.Update()
                                                End If
                                            End If
                                        End If
                                    Else
                                        ' Exactly one zero cost. Every leaf here makes the same
                                        ' choice as the matching leaf of the two-zero branch
                                        ' above.
                                        If LCst1 = 0 Then
                                            If Cfanum = 1 Then
                                                If Dfanum = 1 Then
                                                    If Efanum = 1 Then
                                                        Lcst6Do()
                                                        Lcst45Do()
                                                        Lcst3Do()
                                                        Lcst2Do()
                                                        Lcst1Do()
                                                        RsAuto.Update()
                                                    Else
                                                        Lcst6Do()
                                                        Lcst45Do()
                                                        Lcst34Do()
                                                        Lcst23Do()
                                                        Lcst12Do()
                                                        RsAuto.Update()
                                                    End If
                                                Else
                                                    If Efanum = 1 Then
                                                        Lcst6Do()
                                                        Lcst45Do()
                                                        Lcst34Do()
                                                        Lcst23Do()
                                                        Lcst1Do()
                                                        RsAuto.Update()
                                                    Else
                                                        Lcst6Do()
                                                        Lcst45Do()
                                                        Lcst34Do()
                                                        Lcst23Do()
                                                        Lcst1Do()
                                                        RsAuto.Update()
                                                    End If
                                                End If
                                            Else
                                                If Dfanum = 1 Then
                                                    If Efanum = 1 Then
                                                        Lcst6Do()
                                                        Lcst45Do()
                                                        Lcst3Do()
                                                        Lcst2Do()
                                                        Lcst1Do()
                                                        RsAuto.Update()
                                                    Else
                                                        Lcst6Do()
                                                        Lcst45Do()
                                                        Lcst34Do()
                                                        Lcst23Do()
                                                        Lcst12Do()
                                                        RsAuto.Update()
                                                    End If
                                                Else
                                                    If Efanum = 1 Then
                                                        Lcst6Do()
                                                        Lcst45Do()
                                                        Lcst34Do()
                                                        Lcst23Do()
                                                        Lcst1Do()
                                                        RsAuto.Update()
                                                    Else
                                                        Lcst6Do()
                                                        Lcst45Do()
                                                        Lcst34Do()
                                                        Lcst23Do()
                                                        Lcst1Do()
                                                        RsAuto.Update()
                                                    End If
                                                End If
                                            End If
                                        Else
                                            ' No zero cost among the six, with Lfa4 shared and
                                            ' Lfa5 unique. Only Lcst45Do is paired.
                                            Lcst6Do()
                                            Lcst45Do()
                                            Lcst3Do()
                                            Lcst2Do()
                                            Lcst1Do()
                                            RsAuto.Update()
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            Else
                ' Lfa5 shares its factory with another position. The zero tests run from the top,
                ' and LCst6 = 0 means every cost is 0.
                If LCst6 = 0 Then
                    ' Every cost is 0 and Lfa5 is shared. Single names are used throughout, unlike
                    ' the all-zero leaf where Lfa4 is shared and Lfa5 unique.
                    Lcst6Do()
                    Lcst4Do()
                    Lcst3Do()
                    Lcst2Do()
                    Lcst1Do()
                    RsAuto.Update()
                Else
                    ' Five zero costs with a nonzero highest cost. Only Lfa4's uniqueness, then
                    ' Cfanum, Dfanum and Efanum, pick the calls.
                    If LCst5 = 0 Then
                        ' Bfanum = 1 here means Lfa4 appears once among the six.
                        If Bfanum = 1 Then
                            If Cfanum = 1 Then
                                If Dfanum = 1 Then
                                    If Efanum = 1 Then
                                        Lcst6Do()
                                        Lcst4Do()
                                        Lcst3Do()
                                        Lcst2Do()
                                        Lcst1Do()
                                        RsAuto.Update()
                                    Else
                                        Lcst6Do()
                                        Lcst45Do()
                                        Lcst34Do()
                                        Lcst23Do()
                                        Lcst12Do()
                                        RsAuto.Update()
                                    End If
                                Else
                                    Lcst6Do()
                                    Lcst45Do()
                                    Lcst34Do()
                                    Lcst23Do()
                                    Lcst1Do()
                                    RsAuto.Update()
                                End If
                            Else
                                Lcst6Do()
                                Lcst45Do()
                                Lcst34Do()
                                Lcst2Do()
                                Lcst1Do()
                                RsAuto.Update()
                            End If
                        Else
                            ' Lfa4 and Lfa5 both shared with five zero costs: single names are
                            ' used whatever the other counters hold.
                            Lcst6Do()
                            Lcst4Do()
                            Lcst3Do()
                            Lcst2Do()
                            Lcst1Do()
                            RsAuto.Update()
                        End If
                    Else
                        ' Exactly four zero costs. Unlike most branches, the leaves here mix
                        ' single and paired names depending on all four counters.
                        If LCst4 = 0 Then
                            If Bfanum = 1 Then
                                If Cfanum = 1 Then
                                    If Dfanum = 1 Then
                                        If Efanum = 1 Then
                                            Lcst6Do()
                                            Lcst45Do()
                                            Lcst3Do()
                                            Lcst2Do()
                                            Lcst1Do()
                                            RsAuto.Update()
                                        Else
                                            Lcst6Do()
                                            Lcst45Do()
                                            Lcst34Do()
                                            Lcst23Do()
                                            Lcst1Do()
                                            RsAuto.Update()
                                        End If
                                    Else
                                        If Efanum = 1 Then
                                            Lcst6Do()
                                            Lcst45Do()
                                            Lcst34Do()
                                            Lcst23Do()
                                            Lcst1Do()
                                            RsAuto.Update()
                                        Else
                                            Lcst6Do()
                                            Lcst45Do()
                                            Lcst34Do()
                                            Lcst23Do()
                                            Lcst1Do()
                                            RsAuto.Update()
                                        End If
                                    End If
                                Else
                                    If Dfanum = 1 Then
                                        If Efanum = 1 Then
                                            Lcst6Do()
                                            Lcst45Do()
                                            Lcst34Do()
                                            Lcst2Do()
                                            Lcst1Do()
                                            RsAuto.Update()
                                        Else
                                            Lcst6Do()
                                            Lcst45Do()
                                            Lcst34Do()
                                            Lcst23Do()
                                            Lcst12Do()
                                            RsAuto.Update()
                                        End If
                                    Else
                                        Lcst6Do()
                                        Lcst45Do()
                                        Lcst3Do()
                                        Lcst2Do()
                                        Lcst1Do()
                                        RsAuto.Update()
                                    End If
                                End If
                            Else
                                ' Lfa4 is shared here as well. Only the case where Lfa3, Lfa2 and
                                ' Lfa1 are all unique keeps Lcst4Do.
                                If Cfanum = 1 Then
                                    If Dfanum = 1 Then
                                        If Efanum = 1 Then
                                            Lcst6Do()
                                            Lcst4Do()
                                            Lcst3Do()
                                            Lcst2Do()
                                            Lcst1Do()
                                            RsAuto.Update()
                                        Else
                                            Lcst6Do()
                                            Lcst45Do()
                                            Lcst34Do()
                                            Lcst23Do()
                                            Lcst12Do()
                                            RsAuto.Update()
                                        End If
                                    Else
                                        Lcst6Do()
                                        Lcst45Do()
                                        Lcst34Do()
                                        Lcst23Do()
                                        Lcst1Do()
                                        RsAuto.Update()
                                    End If
                                Else
                                    Lcst6Do()
                                    Lcst45Do()
                                    Lcst34Do()
                                    Lcst2Do()
                                    Lcst1Do()
                                    RsAuto.Update()
                                End If
                            End If
                        Else
                            ' Exactly three zero costs. Both sides of the Bfanum test give the
                            ' same calls, except when Lfa3, Lfa2 and Lfa1 are all unique: then
                            ' Lfa4 unique keeps Lcst4Do and Lfa4 shared uses Lcst45Do.
                            If LCst3 = 0 Then
                                If Bfanum = 1 Then
                                    If Cfanum = 1 Then
                                        If Dfanum = 1 Then
                                            If Efanum = 1 Then
                                                Lcst6Do()
                                                Lcst4Do()
                                                Lcst3Do()
                                                Lcst2Do()
                                                Lcst1Do()
                                                RsAuto.Update()
                                            Else
                                                Lcst6Do()
                                                Lcst45Do()
                                                Lcst34Do()
                                                Lcst23Do()
                                                Lcst12Do()
                                                RsAuto.Update()
                                            End If
                                        Else
                                            Lcst6Do()
                                            Lcst45Do()
                                            Lcst34Do()
                                            Lcst23Do()
                                            Lcst1Do()
                                            RsAuto.Update()
                                        End If
                                    Else
                                        Lcst6Do()
                                        Lcst45Do()
                                        Lcst34Do()
                                        Lcst2Do()
                                        Lcst1Do()
                                        RsAuto.Update()
                                    End If
                                Else
                                    If Cfanum = 1 Then
                                        If Dfanum = 1 Then
                                            If Efanum = 1 Then
                                                Lcst6Do()
                                                Lcst45Do()
                                                Lcst3Do()
                                                Lcst2Do()
                                                Lcst1Do()
                                                RsAuto.Update()
                                            Else
                                                Lcst6Do()
                                                Lcst45Do()
                                                Lcst34Do()
                                                Lcst23Do()
                                                Lcst12Do()
                                                RsAuto.Update()
                                            End If
                                        Else
                                            Lcst6Do()
                                            Lcst45Do()
                                            Lcst34Do()
                                            Lcst23Do()
                                            Lcst1Do()
                                            RsAuto.Update()
                                        End If
                                    Else
                                        Lcst6Do()
                                        Lcst45Do()
                                        Lcst34Do()
                                        Lcst2Do()
                                        Lcst1Do()
                                        RsAuto.Update()
                                    End If
                                End If
                            Else
                                ' Exactly two zero costs. Here Lcst4Do and Lcst45Do alternate with
                                ' the counters more than in the branches above, so each leaf needs
                                ' checking on its own.
                                If LCst2 = 0 Then
                                    If Bfanum = 1 Then
                                        If Cfanum = 1 Then
                                            If Dfanum = 1 Then
                                                If Efanum = 1 Then
                                                    Lcst6Do()
                                                    Lcst4Do()
                                                    Lcst3Do()
                                                    Lcst2Do()
                                                    Lcst1Do()
                                                    RsAuto.Update()
                                                Else
                                                    Lcst6Do()
                                                    Lcst45Do()
                                                    Lcst34Do()
                                                    Lcst23Do()
                                                    Lcst12Do()
                                                    RsAuto.Update()
                                                End If
                                            Else
                                                If Efanum = 1 Then
                                                    Lcst6Do()
                                                    Lcst4Do()
                                                    Lcst3Do()
                                                    Lcst2Do()
                                                    Lcst1Do()
                                                    RsAuto.Update()
                                                Else
                                                    Lcst6Do()
                                                    Lcst45Do()
                                                    Lcst3Do()
                                                    Lcst2Do()
                                                    Lcst1Do()
                                                    RsAuto.Update()
                                                End If
                                            End If
                                        Else
                                            Lcst6Do()
                                            Lcst4Do()
                                            Lcst3Do()
                                            Lcst2Do()
                                            Lcst1Do()
                                            RsAuto.Update()
                                        End If
                                    Else
                                        If Cfanum = 1 Then
                                            If Dfanum = 1 Then
                                                If Efanum = 1 Then
                                                    Lcst6Do()
                                                    Lcst45Do()
                                                    Lcst3Do()
                                                    Lcst2Do()
                                                    Lcst1Do()
                                                    RsAuto.Update()
                                                Else
                                                    Lcst6Do()
                                                    Lcst45Do()
                                                    Lcst34Do()
                                                    Lcst23Do()
                                                    Lcst12Do()
                                                    RsAuto.Update()
                                                End If
                                            Else
                                                Lcst6Do()
                                                Lcst45Do()
                                                Lcst34Do()
                                                Lcst23Do()
                                                Lcst1Do()
                                                RsAuto.Update()
                                            End If
                                        Else
                                            If Dfanum = 1 Then
                                                If Efanum = 1 Then
                                                    Lcst6Do()
                                                    Lcst4Do()
                                                    Lcst3Do()
                                                    Lcst2Do()
                                                    Lcst1Do()
                                                    RsAuto.Update()
                                                Else
                                                    Lcst6Do()
                                                    Lcst45Do()
                                                    Lcst34Do()
                                                    Lcst23Do()
                                                    Lcst12Do()
                                                    RsAuto.Update()
                                                End If
                                            Else
                                                Lcst6Do()
                                                Lcst45Do()
                                                Lcst34Do()
                                                Lcst23Do()
                                                Lcst1Do()
                                                RsAuto.Update()
                                            End If
                                        End If
                                    End If
                                Else
                                    ' With exactly one zero cost, only Efanum decides. Lfa1 unique
                                    ' gives single names throughout, and Lfa1 shared gives
                                    ' Lcst45Do, Lcst34Do, Lcst23Do and Lcst12Do. The Bfanum,
                                    ' Cfanum and Dfanum tests below do not change the outcome.
                                    If LCst1 = 0 Then
                                        If Bfanum = 1 Then
                                            If Cfanum = 1 Then
                                                If Dfanum = 1 Then
                                                    If Efanum = 1 Then
                                                        Lcst6Do()
                                                        Lcst4Do()
                                                        Lcst3Do()
                                                        Lcst2Do()
                                                        Lcst1Do()
                                                        RsAuto.Update()
                                                    Else
                                                        Lcst6Do()
                                                        Lcst45Do()
                                                        Lcst34Do()
                                                        Lcst23Do()
                                                        Lcst12Do()
                                                        RsAuto.Update()
                                                    End If
                                                Else
                                                    If Efanum = 1 Then
                                                        Lcst6Do()
                                                        Lcst4Do()
                                                        Lcst3Do()
                                                        Lcst2Do()
                                                        Lcst1Do()
                                                        RsAuto.Update()
                                                    Else
                                                        Lcst6Do()
                                                        Lcst45Do()
                                                        Lcst34Do()
                                                        Lcst23Do()
                                                        Lcst12Do()
                                                        RsAuto.Update()
                                                    End If
                                                End If
                                            Else
                                                If Dfanum = 1 Then
                                                    If Efanum = 1 Then
                                                        Lcst6Do()
                                                        Lcst4Do()
                                                        Lcst3Do()
                                                        Lcst2Do()
                                                        Lcst1Do()
                                                        RsAuto.Update()
                                                    Else
                                                        Lcst6Do()
                                                        Lcst45Do()
                                                        Lcst34Do()
                                                        Lcst23Do()
                                                        Lcst12Do()
                                                        RsAuto.Update()
                                                    End If
                                                Else
                                                    If Efanum = 1 Then
                                                        Lcst6Do()
                                                        Lcst4Do()
                                                        Lcst3Do()
                                                        Lcst2Do()
                                                        Lcst1Do()
                                                        RsAuto.Update()
                                                    Else
                                                        Lcst6Do()
                                                        Lcst45Do()
                                                        Lcst34Do()
                                                        Lcst23Do()
                                                        Lcst12Do()
                                                        RsAuto.Update()
                                                    End If
                                                End If
                                            End If
                                        Else
                                            If Cfanum = 1 Then
                                                If Dfanum = 1 Then
                                                    If Efanum = 1 Then
                                                        Lcst6Do()
                                                        Lcst4Do()
                                                        Lcst3Do()
                                                        Lcst2Do()
                                                        Lcst1Do()
                                                        RsAuto.Update()
                                                    Else
                                                        Lcst6Do()
                                                        Lcst45Do()
                                                        Lcst34Do()
                                                        Lcst23Do()
                                                        Lcst12Do()
                                                        RsAuto.Update()
                                                    End If
                                                Else
                                                    If Efanum = 1 Then
                                                        Lcst6Do()
                                                        Lcst4Do()
                                                        Lcst3Do()
                                                        Lcst2Do()
                                                        Lcst1Do()
                                                        RsAuto.Update()
                                                    Else
                                                        Lcst6Do()
                                                        Lcst45Do()
                                                        Lcst34Do()
                                                        Lcst23Do()
                                                        Lcst12Do()
                                                        RsAuto.Update()
                                                    End If
                                                End If
                                            Else
                                                If Dfanum = 1 Then
                                                    If Efanum = 1 Then
                                                        Lcst6Do()
                                                        Lcst4Do()
                                                        Lcst3Do()
                                                        Lcst2Do()
                                                        Lcst1Do()
                                                        RsAuto.Update()
                                                    Else
                                                        Lcst6Do()
                                                        Lcst45Do()
                                                        Lcst34Do()
                                                        Lcst23Do()
                                                        Lcst12Do()
                                                        RsAuto.Update()
                                                    End If
                                                Else
                                                    If Efanum = 1 Then
                                                        Lcst6Do()
                                                        Lcst4Do()
                                                        Lcst3Do()
                                                        Lcst2Do()
                                                        Lcst1Do()
                                                        RsAuto.Update()
                                                    Else
                                                        Lcst6Do()
                                                        Lcst45Do()
                                                        Lcst34Do()
                                                        Lcst23Do()
                                                        Lcst12Do()
                                                        RsAuto.Update()
                                                    End If
                                                End If
                                            End If
                                        End If
                                    Else
                                        ' No zero cost among the six and Lfa5 shared. Single names
                                        ' are used throughout.
                                        Lcst6Do()
                                        Lcst4Do()
                                        Lcst3Do()
                                        Lcst2Do()
                                        Lcst1Do()
                                        RsAuto.Update()
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            ' The reload lets the loop read what the Update in the tree saved. It then returns to
            ' the first OURNBR = MON record, the source for the whole group.
            RsAuto.Requery()
            ' Index is set again because the Requery comes first. The Seek relies on the OURNBR
            ' index to reach the group's first record.
            RsAuto.Index = "OURNBR"
            RsAuto.Seek(MON, SeekEnum.adSeekFirstEQ)
            ' EOF here means no OURNBR = MON record remains after the reload, and the group copy
            ' is skipped.
            If RsAuto.EOF = False Then
                '---------------
                ttON = RsAuto.Fields("OURNBR").Value
                ttNO = RsAuto.Fields("NBR").Value
                ttBD = RsAuto.Fields("BRAND").Value
                ttDLA = RsAuto.Fields("MODELA").Value
                ttDLB = RsAuto.Fields("MODELB").Value
                ttYE = RsAuto.Fields("YEA").Value
                '----------------------describtion--------------------------------------
                ttDS1 = RsAuto.Fields("DES1").Value
                ttDS2 = RsAuto.Fields("DES2").Value

                ttDS3 = RsAuto.Fields("DES3").Value
                ttDS4 = RsAuto.Fields("DES4").Value
                ttDS5 = RsAuto.Fields("DES5").Value
                ttDS6 = RsAuto.Fields("DES6").Value
                ttDS7 = RsAuto.Fields("DES7").Value
                ttDS8 = RsAuto.Fields("DES8").Value
                ttDS9 = RsAuto.Fields("DES9").Value
                ttDS10 = RsAuto.Fields("DES10").Value
                ttU = RsAuto.Fields("UNIT").Value

                ' MEA is spread to the whole group, so after this loop every member holds the
                ' first record's MEA.
                ttEA = RsAuto.Fields("MEA").Value
                TCost1 = RsAuto.Fields("COST1").Value
                TFCTY1 = RsAuto.Fields("FCTY1").Value
                TFANBR = RsAuto.Fields("FANBR").Value
                TCost2 = RsAuto.Fields("COST2").Value
                TFCTY2 = RsAuto.Fields("FCTY2").Value
                TFBNBR = RsAuto.Fields("FBNBR").Value
                TCost3 = RsAuto.Fields("COST3").Value
                TFCTY3 = RsAuto.Fields("FCTY3").Value
                TFCNBR = RsAuto.Fields("FCNBR").Value
                TCost4 = RsAuto.Fields("COST4").Value
                TFCTY4 = RsAuto.Fields("FCTY4").Value
                TFDNBR = RsAuto.Fields("FDNBR").Value

                TCost5 = RsAuto.Fields("COST5").Value
                TFCTY5 = RsAuto.Fields("FCTY5").Value
                TFENBR = RsAuto.Fields("FENBR").Value
                ttAQ = RsAuto.Fields("AQNTY").Value
                ttBQ = RsAuto.Fields("BQNTY").Value

                ttCQ = RsAuto.Fields("CQNTY").Value
                ttDQ = RsAuto.Fields("DQNTY").Value
                ttEQ = RsAuto.Fields("EQNTY").Value
                ttAK = RsAuto.Fields("APACK").Value
                ttBK = RsAuto.Fields("BPACK").Value

                ttCK = RsAuto.Fields("CPACK").Value
                ttDK = RsAuto.Fields("DPACK").Value
                ttEK = RsAuto.Fields("EPACK").Value
                ttAW = RsAuto.Fields("ANW").Value
                ttBW = RsAuto.Fields("BNW").Value

                ttCW = RsAuto.Fields("CNW").Value
                ttDW = RsAuto.Fields("DNW").Value
                ttEW = RsAuto.Fields("ENW").Value
                ttAG = RsAuto.Fields("AGW").Value
                ttBG = RsAuto.Fields("BGW").Value

                ttCG = RsAuto.Fields("CGW").Value
                ttDG = RsAuto.Fields("DGW").Value
                ttEG = RsAuto.Fields("EGW").Value

                ''''''''''2009/10/15
                If IsDBNull(RsAuto.Fields("SPMARK").Value) = False Then
                    xxSPMARK = RsAuto.Fields("SPMARK").Value
                Else
                    xxSPMARK = ""
                End If
                If xxSPMARK = vbNullString Then xxSPMARK = ""
                ' Records with the same OURNBR sit next to each other in the OURNBR index. The
                ' walk starts at the first of them and stops at the first record with a different
                ' OURNBR.
                While RsAuto.EOF = False
                    ' FF gets the NBR of each record the loop visits. It ends holding the NBR of
                    ' the first record outside the group, or of the group's last record when the
                    ' index ends inside the group.
                    FF = RsAuto.Fields("NBR").Value
                    ' The test uses ttON, read from the first record, and not MON itself. Each
                    ' record is compared with the key the walk started from.
                    If RsAuto.Fields("OURNBR").Value = ttON Then
                        ' NBR and OURNBR are never written here, so each record keeps its own keys
                        ' and only the item data becomes the same. The first record is rewritten
                        ' with its own values.
                        RsAuto.Fields("BRAND").Value = ttBD
                        RsAuto.Fields("MODELA").Value = ttDLA
                        RsAuto.Fields("MODELB").Value = ttDLB
                        RsAuto.Fields("MODELA").Value = ttDLA
                        RsAuto.Fields("YEA").Value = ttYE
                        '----------------------describtion--------------------------------------
                        RsAuto.Fields("DES1").Value = ttDS1
                        RsAuto.Fields("DES2").Value = ttDS2
                        RsAuto.Fields("DES3").Value = ttDS3
                        RsAuto.Fields("DES4").Value = ttDS4
                        RsAuto.Fields("DES5").Value = ttDS5
                        RsAuto.Fields("DES6").Value = ttDS6
                        RsAuto.Fields("DES7").Value = ttDS7
                        RsAuto.Fields("DES8").Value = ttDS8
                        RsAuto.Fields("DES9").Value = ttDS9
                        RsAuto.Fields("DES10").Value = ttDS10
                        RsAuto.Fields("UNIT").Value = ttU

                        ' Costs and factories are written as read after the reload, so they
                        ' include whatever the ranking's Update saved. Every member ends with the
                        ' same slots in the same order.
                        RsAuto.Fields("COST1").Value = TCost1
                        RsAuto.Fields("FCTY1").Value = TFCTY1
                        RsAuto.Fields("FANBR").Value = TFANBR
                        RsAuto.Fields("AQNTY").Value = ttAQ

                        RsAuto.Fields("APACK").Value = ttAK
                        RsAuto.Fields("ANW").Value = ttAW
                        RsAuto.Fields("AGW").Value = ttAG
                        ''''''''''''''''''''''''''''''''''''''''''''''''''''''
                        RsAuto.Fields("COST2").Value = TCost2
                        RsAuto.Fields("FCTY2").Value = TFCTY2
                        RsAuto.Fields("FBNBR").Value = TFBNBR
                        RsAuto.Fields("BQNTY").Value = ttBQ
                        RsAuto.Fields("BPACK").Value = ttBK
                        RsAuto.Fields("BNW").Value = ttBW
                        RsAuto.Fields("BGW").Value = ttBG

                        ''''''''''''''''''''''''''''''''''''''''''''''''''''''
                        RsAuto.Fields("COST3").Value = TCost3
                        RsAuto.Fields("FCTY3").Value = TFCTY3
                        RsAuto.Fields("FCNBR").Value = TFCNBR
                        RsAuto.Fields("CQNTY").Value = ttCQ

                        RsAuto.Fields("CPACK").Value = ttCK
                        RsAuto.Fields("CNW").Value = ttCW
                        RsAuto.Fields("CGW").Value = ttCG
                        ''''''''''''''''''''''''''''''''''''''''''''''''''''
                        RsAuto.Fields("COST4").Value = TCost4
                        RsAuto.Fields("FCTY4").Value = TFCTY4
                        RsAuto.Fields("FDNBR").Value = TFDNBR
                        RsAuto.Fields("DQNTY").Value = ttDQ

                        RsAuto.Fields("DPACK").Value = ttDK
                        RsAuto.Fields("DNW").Value = ttDW
                        RsAuto.Fields("DGW").Value = ttDG
                        ''''''''''''''''''''''''''''''''''''''''''''''
                        RsAuto.Fields("COST5").Value = TCost5
                        RsAuto.Fields("FCTY5").Value = TFCTY5
                        RsAuto.Fields("FENBR").Value = TFENBR
                        RsAuto.Fields("EQNTY").Value = ttEQ
                        RsAuto.Fields("EPACK").Value = ttEK
                        RsAuto.Fields("ENW").Value = ttEW
                        RsAuto.Fields("EGW").Value = ttEG

                        ' MEA and SPMARK are written last in each record, just before that
                        ' record's Update.
                        RsAuto.Fields("MEA").Value = ttEA
                        '''''''''''''''''''''''''''''''''''''''''''''''''
                        RsAuto.Fields("SPMARK").Value = xxSPMARK
                        ' There is one Update per record, so a failure partway leaves the earlier
                        ' group members changed and the later ones not.
                        RsAuto.Update()
                        ' MoveNext follows the OURNBR index order. After the last record in the
                        ' table it reaches EOF, which also ends the loop.
                        RsAuto.MoveNext()
                    Else
                        ' MoveLast followed by MoveNext puts the recordset at EOF, which ends the
                        ' loop at the first record outside the group.
                        RsAuto.MoveLast()
                        RsAuto.MoveNext()

                    End If
                End While

            End If
        End If

    End Sub
End Module
