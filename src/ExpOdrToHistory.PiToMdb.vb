' Keeps the AUTODATA table of ALLGROUP.MDB in step with the export line held in ExpTableStru. It
' uses one shared ADO recordset, RsAuto, which is opened once and then reused while RsOpAuto is
' "Y". PiToMdb first looks the row up by NBR and then by OURNBR. It adds a new row when neither
' key matches, clones an existing OURNBR row under the new NBR, or relinks a found NBR row to the
' current OURNBR. It then merges the line's factory, cost, number, quantity, pack and weights into
' the row's five slot groups, stored in descending cost order, and copies that row to every row
' sharing its OURNBR.
Imports System.Reflection
Imports PELNEREX.ObjectPartnerNumberModule
Imports PELNEREX.ProSinMdl01
Imports Microsoft.VisualBasic.PowerPacks

Imports ADODB
Imports System.Data.SqlClient
Partial Module ExpOdrToHistory
    ''' <summary>
    ''' Takes no arguments. All input comes from ExpTableStru (MNBR, MON, the MDS and MDC text, MFA,
    ''' MC, FNBR, MPQ, MCFT, MNW, MGW and the TODBS and TODES flags) and from shared state such as
    ''' RsAuto, RsOpAuto, GoVer, OperDir, PSWD and TempConn. The outcome is reported only through
    ''' RsAutoLocked and RsAutoNotUpDate, which are set at L3.
    ''' </summary>
    Public Sub PiToMdb()
        ' Working arrays for six candidates at indexes 1 to 6. TT takes the COST values, TyCt the
        ' FCTY values, TFn the F?NBR values, TQt the ?QNTY values, TCft the ?PACK values, and TNw
        ' and TGw the ?NW and ?GW values. Each array is declared 0 to 6. Element 0 is never loaded
        ' and keeps its default, which makes it a floor for the bubble sorts, since they start
        ' comparing at index 0.
        Dim TT(6) As Double, TyCt(6) As String, TFn(6) As String
        Dim TQt(6) As Double, TCft(6) As Double, TNw(6) As Double, TGw(6) As Double

        ' One variable per slot, where the digit is the slot number. Slot 1 matches COST1, FCTY1
        ' and the A-letter columns FANBR, AQNTY, APACK, ANW and AGW; slots 2 to 5 use the letters
        ' B to E. They are declared Object so a DBNull read straight from a row can be held and
        ' written back unchanged.
        Dim Cost1 As Object, Cost2 As Object, Cost3 As Object, Cost4 As Object, Cost5 As Object
        Dim Fcty1 As Object, Fcty2 As Object, Fcty3 As Object, Fcty4 As Object, Fcty5 As Object
        Dim Fn1 As Object, Fn2 As Object, Fn3 As Object, Fn4 As Object, Fn5 As Object
        Dim qty1 As Object, qty2 As Object, qty3 As Object, qty4 As Object, qty5 As Object
        Dim cft1 As Object, cft2 As Object, cft3 As Object, cft4 As Object, cft5 As Object
        Dim NW1 As Object, NW2 As Object, NW3 As Object, NW4 As Object, NW5 As Object
        Dim GW1 As Object, GW2 As Object, GW3 As Object, GW4 As Object, GW5 As Object
        Dim OUrNBr As Object, HNbr As Object
        ' Holders for the text fields of a copied row (brand, models, year, DES1-10, DESC1-10,
        ' unit, MEA). In the clone and propagate copies, FnBr carries FANBR; Fn1 is filled only by
        ' the null-checked reload before the slot merge.
        Dim BBr As Object, BMa As Object, BMb As Object, BYe As Object
        Dim BDc1 As Object, BDc2 As Object, BDc3 As Object, FnBr As Object, BDU As Object
        Dim BDc4 As Object, BDc5 As Object, BDc6 As Object, BDc7 As Object, BDc8 As Object, BDc9 As Object, BDc10 As Object
        Dim BDs1 As Object, BDs2 As Object, BDs3 As Object, BDs4 As Object, BDs5 As Object
        Dim BDs6 As Object, BDs7 As Object, BDs8 As Object, BDs9 As Object, BDs10 As Object
        Dim BMea As Object, SPMRK4 As Object
        Dim TY As Double
        ' Group counters over the six sorted positions. ByrCnt1 counts positions sharing the
        ' factory of position 5, ByrCnt2 that of position 4, ByrCnt3 that of 3, ByrCnt4 that of 2,
        ' ByrCnt5 that of 1 and ByrCntOz that of 6. ByrCount counts the non-empty groups, and
        ' ByrCntAz counts positions whose factory equals the line's MFA.
        Dim ByrCnt1 As Double, ByrCnt2 As Double, ByrCnt3 As Double, ByrCnt4 As Double, ByrCnt5 As Double, ByrCount As Double
        Dim ByrCntAz As Double, ByrCntOz As Double
        ' The factory string of each group, in the same order as the counters: StrBy1 for position
        ' 5 down to StrAsx for position 1, and ByMar for position 6.
        Dim StrAsx As String, StrBy4 As String, StrBy3 As String, StrBy2 As String, StrBy1 As String, ByMar As String
        ' First position (1 to 6) found in each group. 0 means the group is unused. Byr1Fst is the
        ' first position holding MFA, and the compaction steps keep that position.
        Dim Byr1Fst As Double, Byr2Fst As Double, Byr3Fst As Double, Byr4Fst As Double, Byr5Fst As Double
        Dim Byr6Fst As Double, Byr7Fst As Double
        ' TnoCnt is the number of zero-cost positions among the six. TnoSamCnt is the write
        ' position while positions are packed to the front, and it also serves as a once-only flag
        ' in the group replacement loops.
        Dim TnoCnt As Double, TnoSamCnt As Double
        Dim TrrStr As String

        ' The TT1 set is the working result, which is overwritten, compacted and refilled. The TT2
        ' set is an untouched copy of the sorted six. The fix-ups near the end read from TT2 after
        ' TT1 has been rearranged.
        Dim TT1(6) As Double, TTy1(6) As String, TFn1(6) As String, TQt1(6) As Double, TCft1(6) As Double
        Dim TNw1(6) As Double, TGw1(6) As Double
        Dim TT2(6) As Double, TTy2(6) As String, TFn2(6) As String, TQt2(6) As Double, TCft2(6) As Double
        Dim TNw2(6) As Double, TGw2(6) As Double
        ' Any runtime error below jumps to L3. Normal completion also falls through into L3 with
        ' Err.Number 0, so L3 runs on every call. Updates committed before an error stay in the
        ' table; only the pending edit is canceled.
        On Error GoTo L3
        ' Both keys are required: MNBR is sought on the NBR index and MON on the OURNBR index. If
        ' either is blank after trimming, no work is done and L3 resets both flags to "N".
        If Trim$(ExpTableStru.MNBR) <> "" And Trim$(ExpTableStru.MON) <> "" Then
            ' RsOpAuto marks RsAuto as already open. Once it is "Y", later calls skip opening and
            ' only requery the open recordset.
            If RsOpAuto <> "Y" Then
                ' Outside the LOCAL and AZURE modes, the method runs AdoAllFile() and then opens
                ' its own Jet connection to ALLGROUP.MDB under OperDir, using the password in
                ' PSWD. In those two modes it reuses TempConn, which must already be open when
                ' this runs.
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                    AdoAllFile()
                    ConnAuto = New ADODB.Connection()
                    RsAuto = New ADODB.Recordset()
                    MdbAuto = OperDir & "ALLGROUP.MDB;"
                    ConnAuto.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & MdbAuto & "Jet OLEDB:Database Password=" & PSWD & ";")
                    ' Seek works only on a server-side cursor over a table opened with
                    ' adCmdTableDirect and with an Index set. Opening the table by query text or
                    ' with a client cursor would make every Seek below fail.
                    RsAuto.CursorLocation = CursorLocationEnum.adUseServer
                    RsAuto.Index = "NBR"
                    SqlAuto = "AUTODATA"
                    ' A keyset cursor with optimistic locking makes the table updatable in place.
                    ' Records are locked only while Update runs, so conflicts surface as errors
                    ' from Update and are handled at L3.
                    RsAuto.Open(SqlAuto, ConnAuto, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                    RsOpAuto = "Y"
                Else
                    TempMdb = OperDir & "ALLGROUP.MDB"
                    TempsqlStr = "AUTODATA"
                    RsAuto = New ADODB.Recordset()
                    RsAuto.CursorLocation = CursorLocationEnum.adUseServer
                    RsAuto.Index = "NBR"
                    RsAuto.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                    RsOpAuto = "Y"
                End If

            End If

            ' A Requery comes before every lookup so the lookup sees changes made since the last
            ' call and by the steps above. Each Seek leaves the cursor on the first row with the
            ' key, or at EOF when no row has it.
            RsAuto.Requery()
            RsAuto.Index = "NBR"
            RsAuto.Seek(ExpTableStru.MNBR)
            ' No row has this NBR. The OURNBR seek then separates a brand-new item from a known
            ' OURNBR that arrives under a new NBR.
            If RsAuto.EOF Then
                RsAuto.Requery()
                RsAuto.Index = "OURNBR"
                RsAuto.Seek(ExpTableStru.MON)
                If RsAuto.EOF Then
                    ' Neither key exists, so a fresh row is added. Before any value is assigned,
                    ' every field is set to an empty string (adVarWChar) or to 0, so no column
                    ' stays null.
                    RsAuto.AddNew()
                    For fj As Integer = 0 To RsAuto.Fields.Count - 1
                        If RsAuto.Fields(fj).Type = ADODB.DataTypeEnum.adVarWChar Then
                            RsAuto.Fields(fj).Value = ""
                        Else
                            RsAuto.Fields(fj).Value = 0
                        End If
                    Next

                    RsAuto.Fields("NBR").Value = ExpTableStru.MNBR
                    RsAuto.Fields("OURNBR").Value = ExpTableStru.MON
                    ' The new row takes its brand, models, year and DES1-10 directly from the
                    ' line.
                    RsAuto.Fields("BRAND").Value = ExpTableStru.MBND
                    RsAuto.Fields("MODELA").Value = ExpTableStru.MDLA
                    RsAuto.Fields("MODELB").Value = ExpTableStru.MDLB
                    RsAuto.Fields("YEA").Value = ExpTableStru.MYE
                    RsAuto.Fields("DES1").Value = ExpTableStru.MDS1

                    RsAuto.Fields("DES2").Value = ExpTableStru.MDS2
                    RsAuto.Fields("DES3").Value = ExpTableStru.MDS3
                    RsAuto.Fields("DES4").Value = ExpTableStru.MDS4
                    RsAuto.Fields("DES5").Value = ExpTableStru.MDS5
                    RsAuto.Fields("DES6").Value = ExpTableStru.MDS6
                    RsAuto.Fields("DES7").Value = ExpTableStru.MDS7
                    RsAuto.Fields("DES8").Value = ExpTableStru.MDS8
                    RsAuto.Fields("DES9").Value = ExpTableStru.MDS9
                    RsAuto.Fields("DES10").Value = ExpTableStru.MDS10
                    ' Comparing with vbNullString is also true for an empty string. So DESC1-10
                    ' are filled only when MDC1 holds text; otherwise they keep the values set by
                    ' the loop above.
                    If ExpTableStru.MDC1 <> vbNullString Then
                        RsAuto.Fields("DESC1").Value = ExpTableStru.MDC1
                        RsAuto.Fields("DESC2").Value = ExpTableStru.MDC2
                        RsAuto.Fields("DESC3").Value = ExpTableStru.MDC3
                        RsAuto.Fields("DESC4").Value = ExpTableStru.MDC4
                        RsAuto.Fields("DESC5").Value = ExpTableStru.MDC5
                        RsAuto.Fields("DESC6").Value = ExpTableStru.MDC6
                        RsAuto.Fields("DESC7").Value = ExpTableStru.MDC7
                        RsAuto.Fields("DESC8").Value = ExpTableStru.MDC8
                        RsAuto.Fields("DESC9").Value = ExpTableStru.MDC9
                        RsAuto.Fields("DESC10").Value = ExpTableStru.MDC10
                    End If
                    RsAuto.Fields("UNIT").Value = ExpTableStru.MU

                    ' A new row starts with the same current values (MFA, MC, FNBR, MPQ, MCFT,
                    ' MNW, MGW) in all five slots. The merge below then finds one factory in every
                    ' position and refills each slot with those values, so all five stay
                    ' identical.
                    RsAuto.Fields("FCTY1").Value = ExpTableStru.MFA
                    RsAuto.Fields("COST1").Value = ExpTableStru.MC
                    RsAuto.Fields("FANBR").Value = ExpTableStru.FNBR
                    RsAuto.Fields("AQNTY").Value = ExpTableStru.MPQ
                    RsAuto.Fields("APACK").Value = ExpTableStru.MCFT
                    RsAuto.Fields("ANW").Value = ExpTableStru.MNW
                    RsAuto.Fields("AGW").Value = ExpTableStru.MGW


                    RsAuto.Fields("FCTY2").Value = ExpTableStru.MFA
                    RsAuto.Fields("COST2").Value = ExpTableStru.MC
                    RsAuto.Fields("FBNBR").Value = ExpTableStru.FNBR
                    RsAuto.Fields("BQNTY").Value = ExpTableStru.MPQ
                    RsAuto.Fields("BPACK").Value = ExpTableStru.MCFT
                    RsAuto.Fields("BNW").Value = ExpTableStru.MNW
                    RsAuto.Fields("BGW").Value = ExpTableStru.MGW


                    RsAuto.Fields("FCTY3").Value = ExpTableStru.MFA
                    RsAuto.Fields("COST3").Value = ExpTableStru.MC
                    RsAuto.Fields("FCNBR").Value = ExpTableStru.FNBR
                    RsAuto.Fields("CQNTY").Value = ExpTableStru.MPQ
                    RsAuto.Fields("CPACK").Value = ExpTableStru.MCFT
                    RsAuto.Fields("CNW").Value = ExpTableStru.MNW
                    RsAuto.Fields("CGW").Value = ExpTableStru.MGW

                    RsAuto.Fields("FCTY4").Value = ExpTableStru.MFA
                    RsAuto.Fields("COST4").Value = ExpTableStru.MC
                    RsAuto.Fields("FDNBR").Value = ExpTableStru.FNBR
                    RsAuto.Fields("DQNTY").Value = ExpTableStru.MPQ
                    RsAuto.Fields("DPACK").Value = ExpTableStru.MCFT
                    RsAuto.Fields("DNW").Value = ExpTableStru.MNW
                    RsAuto.Fields("DGW").Value = ExpTableStru.MGW

                    RsAuto.Fields("FCTY5").Value = ExpTableStru.MFA
                    RsAuto.Fields("COST5").Value = ExpTableStru.MC
                    RsAuto.Fields("FENBR").Value = ExpTableStru.FNBR
                    RsAuto.Fields("EQNTY").Value = ExpTableStru.MPQ
                    RsAuto.Fields("EPACK").Value = ExpTableStru.MCFT
                    RsAuto.Fields("ENW").Value = ExpTableStru.MNW
                    RsAuto.Fields("EGW").Value = ExpTableStru.MGW


                    ' SPMRK42 is normalised to an empty string when it compares equal to
                    ' vbNullString, so a Nothing value is stored as text.
                    If ExpTableStru.SPMRK42 = vbNullString Then
                        ExpTableStru.SPMRK42 = ""
                    End If
                    RsAuto.Fields("SPMARK").Value = ExpTableStru.SPMRK42

                    RsAuto.Update()

                Else
                    ' A row exists for OURNBR = MON under a different NBR. The seek is repeated
                    ' after a fresh requery so that the values copied next come from the current
                    ' state of that row.
                    RsAuto.Requery()
                    RsAuto.Index = "OURNBR"
                    RsAuto.Seek(ExpTableStru.MON)

                    If RsAuto.EOF = False Then
                        ' Every description and slot field of the existing row is copied into the
                        ' locals, including MEA. DBNull values are copied as they are, except
                        ' SPMARK, which becomes an empty string.
                        OUrNBr = RsAuto.Fields("OURNBR").Value
                        HNbr = RsAuto.Fields("NBR").Value
                        BBr = RsAuto.Fields("BRAND").Value
                        BMa = RsAuto.Fields("MODELA").Value
                        BMb = RsAuto.Fields("MODELB").Value
                        BYe = RsAuto.Fields("YEA").Value
                        BDs1 = RsAuto.Fields("DES1").Value
                        BDs2 = RsAuto.Fields("DES2").Value
                        BDs3 = RsAuto.Fields("DES3").Value
                        BDs4 = RsAuto.Fields("DES4").Value
                        BDs5 = RsAuto.Fields("DES5").Value
                        BDs6 = RsAuto.Fields("DES6").Value
                        BDs7 = RsAuto.Fields("DES7").Value
                        BDs8 = RsAuto.Fields("DES8").Value
                        BDs9 = RsAuto.Fields("DES9").Value
                        BDs10 = RsAuto.Fields("DES10").Value
                        BDc1 = RsAuto.Fields("DESC1").Value
                        BDc2 = RsAuto.Fields("DESC2").Value
                        BDc3 = RsAuto.Fields("DESC3").Value
                        BDc4 = RsAuto.Fields("DESC4").Value
                        BDc5 = RsAuto.Fields("DESC5").Value
                        BDc6 = RsAuto.Fields("DESC6").Value
                        BDc7 = RsAuto.Fields("DESC7").Value
                        BDc8 = RsAuto.Fields("DESC8").Value
                        BDc9 = RsAuto.Fields("DESC9").Value
                        BDc10 = RsAuto.Fields("DESC10").Value
                        BDU = RsAuto.Fields("UNIT").Value
                        BMea = RsAuto.Fields("MEA").Value
                        Cost1 = RsAuto.Fields("COST1").Value
                        Fcty1 = RsAuto.Fields("FCTY1").Value
                        FnBr = RsAuto.Fields("FANBR").Value
                        Cost2 = RsAuto.Fields("COST2").Value
                        Fcty2 = RsAuto.Fields("FCTY2").Value
                        Fn2 = RsAuto.Fields("FBNBR").Value
                        Cost3 = RsAuto.Fields("COST3").Value
                        Fcty3 = RsAuto.Fields("FCTY3").Value
                        Fn3 = RsAuto.Fields("FCNBR").Value
                        Cost4 = RsAuto.Fields("COST4").Value
                        Fcty4 = RsAuto.Fields("FCTY4").Value
                        Fn4 = RsAuto.Fields("FDNBR").Value
                        Cost5 = RsAuto.Fields("COST5").Value
                        Fcty5 = RsAuto.Fields("FCTY5").Value
                        Fn5 = RsAuto.Fields("FENBR").Value
                        qty1 = RsAuto.Fields("AQNTY").Value
                        qty2 = RsAuto.Fields("BQNTY").Value
                        qty3 = RsAuto.Fields("CQNTY").Value
                        qty4 = RsAuto.Fields("DQNTY").Value
                        qty5 = RsAuto.Fields("EQNTY").Value
                        cft1 = RsAuto.Fields("APACK").Value
                        cft2 = RsAuto.Fields("BPACK").Value
                        cft3 = RsAuto.Fields("CPACK").Value
                        cft4 = RsAuto.Fields("DPACK").Value
                        cft5 = RsAuto.Fields("EPACK").Value
                        NW1 = RsAuto.Fields("ANW").Value
                        NW2 = RsAuto.Fields("BNW").Value
                        NW3 = RsAuto.Fields("CNW").Value
                        NW4 = RsAuto.Fields("DNW").Value
                        NW5 = RsAuto.Fields("ENW").Value
                        GW1 = RsAuto.Fields("AGW").Value
                        GW2 = RsAuto.Fields("BGW").Value
                        GW3 = RsAuto.Fields("CGW").Value
                        GW4 = RsAuto.Fields("DGW").Value
                        GW5 = RsAuto.Fields("EGW").Value

                        If Not IsDBNull(RsAuto.Fields("SPMARK").Value) Then
                            SPMRK4 = RsAuto.Fields("SPMARK").Value
                        Else
                            SPMRK4 = ""
                        End If
                        If SPMRK4 = vbNullString Then
                            SPMRK4 = ""
                        End If

                        ' The clone is built in two saves. AddNew creates a row holding only the
                        ' keys and defaulted fields, and that row is saved at once. The copied
                        ' values are then set on the new row, which stays current, and are saved
                        ' by the Update after SPMARK. Until the second save, the new NBR row holds
                        ' only defaults.
                        RsAuto.AddNew()
                        For fj As Integer = 0 To RsAuto.Fields.Count - 1
                            If RsAuto.Fields(fj).Type = ADODB.DataTypeEnum.adVarWChar Then
                                RsAuto.Fields(fj).Value = ""
                            Else
                                RsAuto.Fields(fj).Value = 0
                            End If
                        Next

                        RsAuto.Fields("NBR").Value = ExpTableStru.MNBR
                        RsAuto.Fields("OURNBR").Value = ExpTableStru.MON

                        RsAuto.Update()
                        RsAuto.Fields("BRAND").Value = BBr
                        RsAuto.Fields("MODELA").Value = BMa
                        RsAuto.Fields("MODELB").Value = BMb
                        RsAuto.Fields("MODELA").Value = BMa
                        RsAuto.Fields("YEA").Value = BYe
                        RsAuto.Fields("DES1").Value = BDs1
                        RsAuto.Fields("DES2").Value = BDs2
                        RsAuto.Fields("DES3").Value = BDs3
                        RsAuto.Fields("DES4").Value = BDs4
                        RsAuto.Fields("DES5").Value = BDs5
                        RsAuto.Fields("DES6").Value = BDs6
                        RsAuto.Fields("DES7").Value = BDs7
                        RsAuto.Fields("DES8").Value = BDs8
                        RsAuto.Fields("DES9").Value = BDs9
                        RsAuto.Fields("DES10").Value = BDs10
                        RsAuto.Fields("DESC1").Value = BDc1
                        RsAuto.Fields("DESC2").Value = BDc2
                        RsAuto.Fields("DESC3").Value = BDc3
                        RsAuto.Fields("DESC4").Value = BDc4
                        RsAuto.Fields("DESC5").Value = BDc5
                        RsAuto.Fields("DESC6").Value = BDc6
                        RsAuto.Fields("DESC7").Value = BDc7
                        RsAuto.Fields("DESC8").Value = BDc8
                        RsAuto.Fields("DESC9").Value = BDc9
                        RsAuto.Fields("DESC10").Value = BDc10
                        RsAuto.Fields("UNIT").Value = BDU
                        ' The slot columns copy the existing row exactly, with FANBR taken from
                        ' FnBr. The new NBR therefore starts with the same ranking as its source,
                        ' and the merge below adds the current line to it.
                        RsAuto.Fields("COST1").Value = Cost1
                        RsAuto.Fields("FCTY1").Value = Fcty1
                        RsAuto.Fields("FANBR").Value = FnBr
                        RsAuto.Fields("AQNTY").Value = qty1
                        RsAuto.Fields("APACK").Value = cft1
                        RsAuto.Fields("ANW").Value = NW1
                        RsAuto.Fields("AGW").Value = GW1

                        RsAuto.Fields("COST2").Value = Cost2
                        RsAuto.Fields("FCTY2").Value = Fcty2
                        RsAuto.Fields("FBNBR").Value = Fn2
                        RsAuto.Fields("BQNTY").Value = qty2
                        RsAuto.Fields("BPACK").Value = cft2
                        RsAuto.Fields("BNW").Value = NW2
                        RsAuto.Fields("BGW").Value = GW2

                        RsAuto.Fields("COST3").Value = Cost3
                        RsAuto.Fields("FCTY3").Value = Fcty3
                        RsAuto.Fields("FCNBR").Value = Fn3
                        RsAuto.Fields("CQNTY").Value = qty3
                        RsAuto.Fields("CPACK").Value = cft3
                        RsAuto.Fields("CNW").Value = NW3
                        RsAuto.Fields("CGW").Value = GW3

                        RsAuto.Fields("COST4").Value = Cost4
                        RsAuto.Fields("FCTY4").Value = Fcty4
                        RsAuto.Fields("FDNBR").Value = Fn4
                        RsAuto.Fields("DQNTY").Value = qty4
                        RsAuto.Fields("DPACK").Value = cft4
                        RsAuto.Fields("DNW").Value = NW4
                        RsAuto.Fields("DGW").Value = GW4


                        RsAuto.Fields("COST5").Value = Cost5
                        RsAuto.Fields("FCTY5").Value = Fcty5
                        RsAuto.Fields("FENBR").Value = Fn5
                        RsAuto.Fields("EQNTY").Value = qty5
                        RsAuto.Fields("EPACK").Value = cft5
                        RsAuto.Fields("ENW").Value = NW5
                        RsAuto.Fields("EGW").Value = GW5

                        ' MEA and SPMARK complete the copy, and this Update saves all copied
                        ' values on the new NBR row.
                        RsAuto.Fields("MEA").Value = BMea
                        RsAuto.Fields("SPMARK").Value = SPMRK4
                        RsAuto.Update()
                    End If
                End If
            Else
                ' NBR already exists. With TODBS set to "Y", the row is relinked to the current
                ' OURNBR so that the OURNBR seek below lands on it. Without that flag, the row
                ' keeps its own OURNBR, and the seek below finds whatever row has MON, or none.
                If ExpTableStru.TODBS = "Y" Then
                    For fj As Integer = 0 To RsAuto.Fields.Count - 1
                        If IsDBNull(RsAuto.Fields(fj)) Then
                            If RsAuto.Fields(fj).Type = ADODB.DataTypeEnum.adVarWChar Then
                                RsAuto.Fields(fj).Value = ""
                            Else
                                RsAuto.Fields(fj).Value = 0
                            End If
                            RsAuto.Update()
                        End If
                    Next
                    ' The relinked OURNBR is saved before the requery below; without this save,
                    ' the seek by MON would not see the change.
                    RsAuto.Fields("OURNBR").Value = ExpTableStru.MON
                    RsAuto.Update()
                End If
            End If
            ' All branches meet here. The row found by OURNBR is the one that the description
            ' updates and the slot merge work on. When nothing has OURNBR = MON, EOF skips all of
            ' this.
            RsAuto.Requery()
            RsAuto.Index = "OURNBR"
            RsAuto.Seek(ExpTableStru.MON)
            If RsAuto.EOF = False Then
                ' With TODES set to "Y", the stored brand, models, year, unit and DES1-10 are
                ' replaced by the line's text and saved straight away, independently of the slot
                ' merge.
                If ExpTableStru.TODES = "Y" Then
                    RsAuto.Fields("BRAND").Value = ExpTableStru.MBND
                    RsAuto.Fields("MODELA").Value = ExpTableStru.MDLA
                    RsAuto.Fields("MODELB").Value = ExpTableStru.MDLB
                    RsAuto.Fields("YEA").Value = ExpTableStru.MYE
                    RsAuto.Fields("UNIT").Value = ExpTableStru.MU
                    RsAuto.Fields("DES1").Value = ExpTableStru.MDS1
                    RsAuto.Fields("DES2").Value = ExpTableStru.MDS2
                    RsAuto.Fields("DES3").Value = ExpTableStru.MDS3
                    RsAuto.Fields("DES4").Value = ExpTableStru.MDS4
                    RsAuto.Fields("DES5").Value = ExpTableStru.MDS5
                    RsAuto.Fields("DES6").Value = ExpTableStru.MDS6
                    RsAuto.Fields("DES7").Value = ExpTableStru.MDS7
                    RsAuto.Fields("DES8").Value = ExpTableStru.MDS8
                    RsAuto.Fields("DES9").Value = ExpTableStru.MDS9
                    RsAuto.Fields("DES10").Value = ExpTableStru.MDS10
                    RsAuto.Fields("UNIT").Value = ExpTableStru.MU
                    RsAuto.Update()
                End If

                ' The DESC columns are replaced only when MDC1 has text, under the same
                ' vbNullString rule as for a new row. The change is saved before the slots are
                ' read.
                If ExpTableStru.MDC1 <> vbNullString Then

                    RsAuto.Fields("DESC1").Value = ExpTableStru.MDC1
                    RsAuto.Fields("DESC2").Value = ExpTableStru.MDC2
                    RsAuto.Fields("DESC3").Value = ExpTableStru.MDC3
                    RsAuto.Fields("DESC4").Value = ExpTableStru.MDC4
                    RsAuto.Fields("DESC5").Value = ExpTableStru.MDC5
                    RsAuto.Fields("DESC6").Value = ExpTableStru.MDC6
                    RsAuto.Fields("DESC7").Value = ExpTableStru.MDC7
                    RsAuto.Fields("DESC8").Value = ExpTableStru.MDC8
                    RsAuto.Fields("DESC9").Value = ExpTableStru.MDC9
                    RsAuto.Fields("DESC10").Value = ExpTableStru.MDC10
                    RsAuto.Update()
                End If

                ' The five stored slots are reloaded with nulls mapped to 0 for cost, quantity,
                ' pack and weights and to an empty string for factory and number. This keeps
                ' DBNull out of the comparisons and the sort below.
                If IsDBNull(RsAuto.Fields("COST1").Value) = False Then
                    Cost1 = RsAuto.Fields("COST1").Value
                Else
                    Cost1 = 0
                End If
                If IsDBNull(RsAuto.Fields("COST2").Value) = False Then
                    Cost2 = RsAuto.Fields("COST2").Value
                Else
                    Cost2 = 0
                End If
                If IsDBNull(RsAuto.Fields("COST3").Value) = False Then
                    Cost3 = RsAuto.Fields("COST3").Value
                Else
                    Cost3 = 0
                End If
                If IsDBNull(RsAuto.Fields("COST4").Value) = False Then
                    Cost4 = RsAuto.Fields("COST4").Value
                Else
                    Cost4 = 0
                End If
                If IsDBNull(RsAuto.Fields("COST5").Value) = False Then
                    Cost5 = RsAuto.Fields("COST5").Value
                Else
                    Cost5 = 0
                End If
                If IsDBNull(RsAuto.Fields("FCTY1").Value) = False Then
                    Fcty1 = RsAuto.Fields("FCTY1").Value
                Else
                    Fcty1 = ""
                End If
                If IsDBNull(RsAuto.Fields("FCTY2").Value) = False Then
                    Fcty2 = RsAuto.Fields("FCTY2").Value
                Else
                    Fcty2 = ""
                End If
                If IsDBNull(RsAuto.Fields("FCTY3").Value) = False Then
                    Fcty3 = RsAuto.Fields("FCTY3").Value
                Else
                    Fcty3 = ""
                End If
                If IsDBNull(RsAuto.Fields("FCTY4").Value) = False Then
                    Fcty4 = RsAuto.Fields("FCTY4").Value
                Else
                    Fcty4 = ""
                End If
                If IsDBNull(RsAuto.Fields("FCTY5").Value) = False Then
                    Fcty5 = RsAuto.Fields("FCTY5").Value
                Else
                    Fcty5 = ""
                End If
                If IsDBNull(RsAuto.Fields("FANBR").Value) = False Then
                    Fn1 = RsAuto.Fields("FANBR").Value
                Else
                    Fn1 = ""
                End If
                If IsDBNull(RsAuto.Fields("FBNBR").Value) = False Then
                    Fn2 = RsAuto.Fields("FBNBR").Value
                Else
                    Fn2 = ""
                End If
                If IsDBNull(RsAuto.Fields("FCNBR").Value) = False Then
                    Fn3 = RsAuto.Fields("FCNBR").Value
                Else
                    Fn3 = ""
                End If
                If IsDBNull(RsAuto.Fields("FDNBR").Value) = False Then
                    Fn4 = RsAuto.Fields("FDNBR").Value
                Else
                    Fn4 = ""
                End If
                If IsDBNull(RsAuto.Fields("FENBR").Value) = False Then
                    Fn5 = RsAuto.Fields("FENBR").Value
                Else
                    Fn5 = ""
                End If
                If IsDBNull(RsAuto.Fields("AQNTY").Value) = False Then
                    qty1 = RsAuto.Fields("AQNTY").Value
                Else
                    qty1 = 0
                End If
                If IsDBNull(RsAuto.Fields("BQNTY").Value) = False Then
                    qty2 = RsAuto.Fields("BQNTY").Value
                Else
                    qty2 = 0
                End If
                If IsDBNull(RsAuto.Fields("CQNTY").Value) = False Then
                    qty3 = RsAuto.Fields("CQNTY").Value
                Else
                    qty3 = 0
                End If
                If IsDBNull(RsAuto.Fields("DQNTY").Value) = False Then
                    qty4 = RsAuto.Fields("DQNTY").Value
                Else
                    qty4 = 0
                End If
                If IsDBNull(RsAuto.Fields("EQNTY").Value) = False Then
                    qty5 = RsAuto.Fields("EQNTY").Value
                Else
                    qty5 = 0
                End If
                If IsDBNull(RsAuto.Fields("APACK").Value) = False Then
                    cft1 = RsAuto.Fields("APACK").Value
                Else
                    cft1 = 0
                End If
                If IsDBNull(RsAuto.Fields("BPACK").Value) = False Then
                    cft2 = RsAuto.Fields("BPACK").Value
                Else
                    cft2 = 0
                End If
                If IsDBNull(RsAuto.Fields("CPACK").Value) = False Then
                    cft3 = RsAuto.Fields("CPACK").Value
                Else
                    cft3 = 0
                End If
                If IsDBNull(RsAuto.Fields("DPACK").Value) = False Then
                    cft4 = RsAuto.Fields("DPACK").Value
                Else
                    cft4 = 0
                End If
                If IsDBNull(RsAuto.Fields("EPACK").Value) = False Then
                    cft5 = RsAuto.Fields("EPACK").Value
                Else
                    cft5 = 0
                End If
                If IsDBNull(RsAuto.Fields("ANW").Value) = False Then
                    NW1 = RsAuto.Fields("ANW").Value
                Else
                    NW1 = 0
                End If
                If IsDBNull(RsAuto.Fields("BNW").Value) = False Then
                    NW2 = RsAuto.Fields("BNW").Value
                Else
                    NW2 = 0
                End If
                If IsDBNull(RsAuto.Fields("CNW").Value) = False Then
                    NW3 = RsAuto.Fields("CNW").Value
                Else
                    NW3 = 0
                End If
                If IsDBNull(RsAuto.Fields("DNW").Value) = False Then
                    NW4 = RsAuto.Fields("DNW").Value
                Else
                    NW4 = 0
                End If
                If IsDBNull(RsAuto.Fields("ENW").Value) = False Then
                    NW5 = RsAuto.Fields("ENW").Value
                Else
                    NW5 = 0
                End If

                If IsDBNull(RsAuto.Fields("AGW").Value) = False Then
                    GW1 = RsAuto.Fields("AGW").Value
                Else
                    GW1 = 0
                End If
                If IsDBNull(RsAuto.Fields("BGW").Value) = False Then
                    GW2 = RsAuto.Fields("BGW").Value
                Else
                    GW2 = 0
                End If
                If IsDBNull(RsAuto.Fields("CGW").Value) = False Then
                    GW3 = RsAuto.Fields("CGW").Value
                Else
                    GW3 = 0
                End If
                If IsDBNull(RsAuto.Fields("DGW").Value) = False Then
                    GW4 = RsAuto.Fields("DGW").Value
                Else
                    GW4 = 0
                End If
                If IsDBNull(RsAuto.Fields("EGW").Value) = False Then
                    GW5 = RsAuto.Fields("EGW").Value
                Else
                    GW5 = 0
                End If
                ' Positions 1 to 5 take stored slots 1 to 5, and position 6 takes the current
                ' line, giving six candidates. The Tmp values carry one slot's seven fields
                ' together into the arrays.
                For i As Double = 1 To 6
                    If i = 1 Then TmpCost = Cost1 : TmpFcty = Fcty1 : TmpFn = Fn1 : TmpQty = qty1 : TmpCft = cft1 : TmpNw = NW1 : TmpGw = GW1
                    If i = 2 Then TmpCost = Cost2 : TmpFcty = Fcty2 : TmpFn = Fn2 : TmpQty = qty2 : TmpCft = cft2 : TmpNw = NW2 : TmpGw = GW2
                    If i = 3 Then TmpCost = Cost3 : TmpFcty = Fcty3 : TmpFn = Fn3 : TmpQty = qty3 : TmpCft = cft3 : TmpNw = NW3 : TmpGw = GW3
                    If i = 4 Then TmpCost = Cost4 : TmpFcty = Fcty4 : TmpFn = Fn4 : TmpQty = qty4 : TmpCft = cft4 : TmpNw = NW4 : TmpGw = GW4
                    If i = 5 Then TmpCost = Cost5 : TmpFcty = Fcty5 : TmpFn = Fn5 : TmpQty = qty5 : TmpCft = cft5 : TmpNw = NW5 : TmpGw = GW5
                    ' Because the line itself is always one of the six, MFA appears at least once.
                    ' ByrCntAz is therefore at least 1, and Byr1Fst ends up pointing at a real
                    ' position.
                    If i = 6 Then TmpCost = ExpTableStru.MC : TmpFcty = ExpTableStru.MFA : TmpFn = ExpTableStru.FNBR : TmpQty = ExpTableStru.MPQ : TmpCft = ExpTableStru.MCFT : TmpNw = ExpTableStru.MNW : TmpGw = ExpTableStru.MGW
                    TT(i) = TmpCost : TyCt(i) = TmpFcty : TFn(i) = TmpFn : TQt(i) = TmpQty : TCft(i) = TmpCft : TNw(i) = TmpNw : TGw(i) = TmpGw
                Next i
                ' This is a bubble sort by cost, ascending, over indexes 0 to 6. The other six
                ' arrays swap in step so that each position keeps one slot's data together. Pass i
                ' compares pairs up to (6-i, 7-i), six passes in all. A swap happens only when the
                ' left cost is strictly greater, so with non-negative costs element 0 stays 0.
                ' Positions 1 to 6 end sorted, highest cost in position 6. Example: stored costs
                ' 10(A), 8(B), 0, 0, 0 and line C at 9 sort to 0, 0, 0, 8(B), 9(C), 10(A).
                For i As Double = 1 To 6
                    TY = 6 - i
                    For j As Double = 0 To TY
                        If TT(j) > TT(j + 1) Then
                            TmpCost = TT(j) : TmpFcty = TyCt(j) : TmpFn = TFn(j) : TmpQty = TQt(j) : TmpCft = TCft(j) : TmpNw = TNw(j) : TmpGw = TGw(j)
                            TT(j) = TT(j + 1) : TyCt(j) = TyCt(j + 1) : TFn(j) = TFn(j + 1) : TQt(j) = TQt(j + 1) : TCft(j) = TCft(j + 1) : TNw(j) = TNw(j + 1) : TGw(j) = TGw(j + 1)
                            TT(j + 1) = TmpCost : TyCt(j + 1) = TmpFcty : TFn(j + 1) = TmpFn : TQt(j + 1) = TmpQty : TCft(j + 1) = TmpCft : TNw(j + 1) = TmpNw : TGw(j + 1) = TmpGw
                        End If
                    Next j
                Next i
                ByrCnt5 = 0 : ByrCnt4 = 0 : ByrCnt3 = 0 : ByrCnt2 = 0 : ByrCnt1 = 0 : Byr6Fst = 0 : Byr5Fst = 0 : Byr4Fst = 0 : Byr3Fst = 0 : Byr2Fst = 0 : Byr7Fst = 0 : ByrCntAz = 0 : Byr1Fst = 0
                StrAsx = "" : StrBy4 = "" : StrBy3 = "" : StrBy2 = "" : StrBy1 = "" : ByMar = ""
                TnoCnt = 0 : ByrCount = 0


                ' A single pass over the sorted positions starts TT1 and TT2 as copies, counts
                ' zero costs in TnoCnt, and records in ByrCntAz and Byr1Fst how often and where
                ' first the line's factory appears.
                For i As Integer = 1 To 6
                    TT1(i) = TT(i) : TTy1(i) = TyCt(i) : TFn1(i) = TFn(i) : TQt1(i) = TQt(i) : TCft1(i) = TCft(i) : TNw1(i) = TNw(i) : TGw1(i) = TGw(i)
                    TT2(i) = TT(i) : TTy2(i) = TyCt(i) : TFn2(i) = TFn(i) : TQt2(i) = TQt(i) : TCft2(i) = TCft(i) : TNw2(i) = TNw(i) : TGw2(i) = TGw(i)
                    If TT(i) = 0 Then TnoCnt += 1
                    If TyCt(i) = ExpTableStru.MFA Then
                        ByrCntAz = ByrCntAz + 1
                        If Byr1Fst = 0 Then Byr1Fst = i
                    End If
                    ' Each position joins the group of the first reference position whose factory
                    ' equals its own, trying positions in the order 5, 4, 3, 2, 1, 6. Every
                    ' position matches at least itself, so ByrCount ends as the number of distinct
                    ' factory strings. In the C example with blank factories on the three zero
                    ' slots, C and B form groups of one, the three blanks join reference 3
                    ' (ByrCnt3 = 3, StrBy3 blank), A joins reference 6, and ByrCount = 4.
                    If TyCt(i) = TyCt(5) Then
                        ByrCnt1 = ByrCnt1 + 1 : StrBy1 = TyCt(5) : If ByrCnt1 = 1 Then ByrCount = ByrCount + 1
                        If Byr2Fst = 0 Then Byr2Fst = i
                    Else
                        If TyCt(i) = TyCt(4) Then
                            ByrCnt2 = ByrCnt2 + 1 : StrBy2 = TyCt(4) : If ByrCnt2 = 1 Then ByrCount = ByrCount + 1
                            If Byr3Fst = 0 Then Byr3Fst = i
                        Else
                            If TyCt(i) = TyCt(3) Then
                                ByrCnt3 = ByrCnt3 + 1 : StrBy3 = TyCt(3) : If ByrCnt3 = 1 Then ByrCount = ByrCount + 1
                                If Byr4Fst = 0 Then Byr4Fst = i
                            Else
                                If TyCt(i) = TyCt(2) Then
                                    ByrCnt4 = ByrCnt4 + 1 : StrBy4 = TyCt(2) : If ByrCnt4 = 1 Then ByrCount = ByrCount + 1
                                    If Byr5Fst = 0 Then Byr5Fst = i
                                Else
                                    If TyCt(i) = TyCt(1) Then
                                        ByrCnt5 = ByrCnt5 + 1 : StrAsx = TyCt(1) : If ByrCnt5 = 1 Then ByrCount = ByrCount + 1
                                        If Byr6Fst = 0 Then Byr6Fst = i
                                    Else
                                        If TyCt(i) = TyCt(6) Then
                                            ByrCntOz = ByrCntOz + 1 : ByMar = TyCt(6) : If ByrCntOz = 1 Then ByrCount = ByrCount + 1
                                            If Byr7Fst = 0 Then Byr7Fst = i
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next i

                TrrStr = ""
                ' A zero-cost line where all six factories differ changes nothing here: the slot
                ' rewrite and its Update are skipped. Only the description saves above take
                ' effect.
                If ExpTableStru.MC = 0 And ByrCount = 6 Then
                Else
                    ' ByrCntAz above 1 means MFA already sat in a stored slot besides the line
                    ' itself. Every position holding MFA in the untouched TT2 copy takes the
                    ' line's current values, so the factory's old cost, number, quantity, pack and
                    ' weights are replaced.
                    If ByrCntAz > 1 Then
                        If TTy2(6) = ExpTableStru.MFA Then TTy1(6) = ExpTableStru.MFA : TT1(6) = ExpTableStru.MC : TFn1(6) = ExpTableStru.FNBR : TQt1(6) = ExpTableStru.MPQ : TCft1(6) = ExpTableStru.MCFT : TNw1(6) = ExpTableStru.MNW : TGw1(6) = ExpTableStru.MGW
                        If TTy2(5) = ExpTableStru.MFA Then TTy1(5) = ExpTableStru.MFA : TT1(5) = ExpTableStru.MC : TFn1(5) = ExpTableStru.FNBR : TQt1(5) = ExpTableStru.MPQ : TCft1(5) = ExpTableStru.MCFT : TNw1(5) = ExpTableStru.MNW : TGw1(5) = ExpTableStru.MGW
                        If TTy2(4) = ExpTableStru.MFA Then TTy1(4) = ExpTableStru.MFA : TT1(4) = ExpTableStru.MC : TFn1(4) = ExpTableStru.FNBR : TQt1(4) = ExpTableStru.MPQ : TCft1(4) = ExpTableStru.MCFT : TNw1(4) = ExpTableStru.MNW : TGw1(4) = ExpTableStru.MGW
                        If TTy2(3) = ExpTableStru.MFA Then TTy1(3) = ExpTableStru.MFA : TT1(3) = ExpTableStru.MC : TFn1(3) = ExpTableStru.FNBR : TQt1(3) = ExpTableStru.MPQ : TCft1(3) = ExpTableStru.MCFT : TNw1(3) = ExpTableStru.MNW : TGw1(3) = ExpTableStru.MGW
                        If TTy2(2) = ExpTableStru.MFA Then TTy1(2) = ExpTableStru.MFA : TT1(2) = ExpTableStru.MC : TFn1(2) = ExpTableStru.FNBR : TQt1(2) = ExpTableStru.MPQ : TCft1(2) = ExpTableStru.MCFT : TNw1(2) = ExpTableStru.MNW : TGw1(2) = ExpTableStru.MGW
                        If TTy2(1) = ExpTableStru.MFA Then TTy1(1) = ExpTableStru.MFA : TT1(1) = ExpTableStru.MC : TFn1(1) = ExpTableStru.FNBR : TQt1(1) = ExpTableStru.MPQ : TCft1(1) = ExpTableStru.MCFT : TNw1(1) = ExpTableStru.MNW : TGw1(1) = ExpTableStru.MGW

                        ' This is the compaction step, with TnoSamCnt as the write position. The
                        ' first MFA position (Byr1Fst) and every non-MFA position are packed to
                        ' the front in order, and any further MFA positions are dropped. Writes
                        ' never overtake reads, because TnoSamCnt never exceeds i.
                        TnoSamCnt = 0
                        For i As Integer = 1 To 6
                            If i = Byr1Fst Then
                                TnoSamCnt = TnoSamCnt + 1
                                TTy1(TnoSamCnt) = TTy1(i) : TT1(TnoSamCnt) = TT1(i) : TFn1(TnoSamCnt) = TFn1(i) : TQt1(TnoSamCnt) = TQt1(i)
                                TCft1(TnoSamCnt) = TCft1(i) : TNw1(TnoSamCnt) = TNw1(i) : TGw1(TnoSamCnt) = TGw1(i)
                            Else
                                If TTy1(i) <> ExpTableStru.MFA Then
                                    TnoSamCnt = TnoSamCnt + 1
                                    TTy1(TnoSamCnt) = TTy1(i) : TT1(TnoSamCnt) = TT1(i) : TFn1(TnoSamCnt) = TFn1(i) : TQt1(TnoSamCnt) = TQt1(i)
                                    TCft1(TnoSamCnt) = TCft1(i) : TNw1(TnoSamCnt) = TNw1(i) : TGw1(TnoSamCnt) = TGw1(i)
                                End If
                            End If
                        Next
                        ' Positions past TnoSamCnt are refilled with the line's values, and kept
                        ' positions are assigned to themselves. Example: stored 10(A), 8(B), 0, 0,
                        ' 0 with line A at 9 sorts to 0, 0, 0, 8(B), 9(A), 10(A). Both A positions
                        ' take cost 9, compaction keeps positions 1 to 5, and position 6 is
                        ' refilled with A and then dropped. The row ends as A 9, B 8 and three
                        ' zero slots.
                        For i As Integer = 1 To 6
                            If i <= TnoSamCnt Then
                                TTy1(i) = TTy1(i) : TT1(i) = TT1(i) : TFn1(i) = TFn1(i) : TQt1(i) = TQt1(i)
                                TCft1(i) = TCft1(i) : TNw1(i) = TNw1(i) : TGw1(i) = TGw1(i)
                            Else
                                TTy1(i) = ExpTableStru.MFA : TT1(i) = ExpTableStru.MC : TFn1(i) = ExpTableStru.FNBR : TQt1(i) = ExpTableStru.MPQ : TCft1(i) = ExpTableStru.MCFT
                                TNw1(i) = ExpTableStru.MNW : TGw1(i) = ExpTableStru.MGW
                            End If
                        Next
                    Else
                        ' In this branch MFA appears only at the line's own position. For each
                        ' group that fills more than one position, the first position carrying
                        ' that factory is overwritten with the line's values. The compaction below
                        ' then drops it, because it now holds MFA and is not Byr1Fst. The outer
                        ' loop visits reference positions 1 to 6, and later scans see the earlier
                        ' replacements in TTy1.
                        For i As Integer = 1 To 6
                            If i = 6 Then
                                If ByrCntOz > 1 Then ' 右邊有兩組以上，一個往左的方法
                                    TnoSamCnt = 1
                                    For j As Integer = 1 To 6
                                        If TTy1(j) = ByMar Then
                                            If TnoSamCnt = 1 Then
                                                ' Only the first matching position is replaced. Here
                                                ' TnoSamCnt is just a once-only flag, which moves
                                                ' from 1 to 2 after the first hit.
                                                TTy1(j) = ExpTableStru.MFA : TT1(j) = ExpTableStru.MC : TFn1(j) = ExpTableStru.FNBR : TQt1(j) = ExpTableStru.MPQ : TCft1(j) = ExpTableStru.MCFT
                                                TNw1(j) = ExpTableStru.MNW : TGw1(j) = ExpTableStru.MGW : TnoSamCnt = TnoSamCnt + 1
                                            End If
                                        End If
                                    Next j
                                End If
                            End If
                            If i = 5 Then
                                If ByrCnt1 > 1 Then ' 右邊有兩組以上，一個往左的方法
                                    TnoSamCnt = 1
                                    For j As Integer = 1 To 6
                                        If TTy1(j) = StrBy1 Then
                                            If TnoSamCnt = 1 Then
                                                TTy1(j) = ExpTableStru.MFA : TT1(j) = ExpTableStru.MC : TFn1(j) = ExpTableStru.FNBR : TQt1(j) = ExpTableStru.MPQ : TCft1(j) = ExpTableStru.MCFT
                                                TNw1(j) = ExpTableStru.MNW : TGw1(j) = ExpTableStru.MGW : TnoSamCnt = TnoSamCnt + 1
                                            End If
                                        End If
                                    Next j
                                End If
                            End If
                            If i = 4 Then
                                If ByrCnt2 > 1 Then ' 右邊有兩組以上，一個往左的方法
                                    TnoSamCnt = 1
                                    For j As Integer = 1 To 6
                                        If TTy1(j) = StrBy2 Then
                                            If TnoSamCnt = 1 Then
                                                TTy1(j) = ExpTableStru.MFA : TT1(j) = ExpTableStru.MC : TFn1(j) = ExpTableStru.FNBR : TQt1(j) = ExpTableStru.MPQ : TCft1(j) = ExpTableStru.MCFT
                                                TNw1(j) = ExpTableStru.MNW : TGw1(j) = ExpTableStru.MGW : TnoSamCnt = TnoSamCnt + 1
                                            End If
                                        End If
                                    Next j
                                End If
                            End If
                            If i = 3 Then
                                If ByrCnt3 > 1 Then ' 右邊有兩組以上，一個往左的方法
                                    TnoSamCnt = 1
                                    For j As Integer = 1 To 6
                                        If TTy1(j) = StrBy3 Then
                                            If TnoSamCnt = 1 Then
                                                TTy1(j) = ExpTableStru.MFA : TT1(j) = ExpTableStru.MC : TFn1(j) = ExpTableStru.FNBR : TQt1(j) = ExpTableStru.MPQ : TCft1(j) = ExpTableStru.MCFT
                                                TNw1(j) = ExpTableStru.MNW : TGw1(j) = ExpTableStru.MGW : TnoSamCnt = TnoSamCnt + 1
                                            End If
                                        End If
                                    Next j
                                End If
                            End If
                            If i = 2 Then
                                If ByrCnt4 > 1 Then ' 右邊有兩組以上，一個往左的方法
                                    TnoSamCnt = 1
                                    For j As Integer = 1 To 6
                                        If TTy1(j) = StrBy4 Then
                                            If TnoSamCnt = 1 Then
                                                TTy1(j) = ExpTableStru.MFA : TT1(j) = ExpTableStru.MC : TFn1(j) = ExpTableStru.FNBR : TQt1(j) = ExpTableStru.MPQ : TCft1(j) = ExpTableStru.MCFT
                                                TNw1(j) = ExpTableStru.MNW : TGw1(j) = ExpTableStru.MGW : TnoSamCnt = TnoSamCnt + 1
                                            End If
                                        End If
                                    Next j
                                End If
                            End If
                            If i = 1 Then
                                If ByrCnt5 > 1 Then ' 右邊有兩組以上，一個往左的方法
                                    TnoSamCnt = 1
                                    For j As Integer = 1 To 6
                                        If TTy1(j) = StrAsx Then
                                            If TnoSamCnt = 1 Then
                                                TTy1(j) = ExpTableStru.MFA : TT1(j) = ExpTableStru.MC : TFn1(j) = ExpTableStru.FNBR : TQt1(j) = ExpTableStru.MPQ : TCft1(j) = ExpTableStru.MCFT
                                                TNw1(j) = ExpTableStru.MNW : TGw1(j) = ExpTableStru.MGW : TnoSamCnt = TnoSamCnt + 1
                                            End If
                                        End If
                                    Next j
                                End If
                            End If
                        Next
                        ' This compaction works as in the ByrCntAz branch. In the C example the
                        ' blank group at reference 3 had position 1 overwritten with C, so
                        ' positions 2, 3, 4(B), 5(C) and 6(A) are packed into positions 1 to 5,
                        ' and position 6 is refilled with C.
                        TnoSamCnt = 0
                        For i As Integer = 1 To 6
                            If i = Byr1Fst Then
                                TnoSamCnt = TnoSamCnt + 1
                                TTy1(TnoSamCnt) = TTy1(i) : TT1(TnoSamCnt) = TT1(i) : TFn1(TnoSamCnt) = TFn1(i) : TQt1(TnoSamCnt) = TQt1(i)
                                TCft1(TnoSamCnt) = TCft1(i) : TNw1(TnoSamCnt) = TNw1(i) : TGw1(TnoSamCnt) = TGw1(i)
                            Else
                                If TTy1(i) <> ExpTableStru.MFA Then
                                    TnoSamCnt = TnoSamCnt + 1
                                    TTy1(TnoSamCnt) = TTy1(i) : TT1(TnoSamCnt) = TT1(i) : TFn1(TnoSamCnt) = TFn1(i) : TQt1(TnoSamCnt) = TQt1(i)
                                    TCft1(TnoSamCnt) = TCft1(i) : TNw1(TnoSamCnt) = TNw1(i) : TGw1(TnoSamCnt) = TGw1(i)
                                End If
                            End If
                        Next
                        For i As Integer = 1 To 6
                            If i <= TnoSamCnt Then
                                TTy1(i) = TTy1(i) : TT1(i) = TT1(i) : TFn1(i) = TFn1(i) : TQt1(i) = TQt1(i)
                                TCft1(i) = TCft1(i) : TNw1(i) = TNw1(i) : TGw1(i) = TGw1(i)
                            Else
                                TTy1(i) = ExpTableStru.MFA : TT1(i) = ExpTableStru.MC : TFn1(i) = ExpTableStru.FNBR : TQt1(i) = ExpTableStru.MPQ : TCft1(i) = ExpTableStru.MCFT
                                TNw1(i) = ExpTableStru.MNW : TGw1(i) = ExpTableStru.MGW
                            End If
                        Next
                        ' The fix-ups read TT2, the sorted six before compaction. When the top
                        ' cost is positive but the next one is zero, position 5, which becomes
                        ' slot 1, is forced to that top entry.
                        If TT2(6) > 0 And TT2(5) = 0 Then
                            TTy1(5) = TTy2(6) : TT1(5) = TT2(6) : TFn1(5) = TFn2(6) : TQt1(5) = TQt2(6)
                            TCft1(5) = TCft2(6) : TNw1(5) = TNw2(6) : TGw1(5) = TGw2(6)
                        End If
                        ' This applies when all six factories differ, the lowest sorted cost is
                        ' zero and the line's first position has a positive cost. The top entry
                        ' TT2(6) is then put back: at position 5 with the line's entry moved to
                        ' position 1 if the line sat at position 5, otherwise at position 1.
                        If TT2(1) = 0 And TT2(Byr1Fst) > 0 And ByrCount = 6 Then
                            If Byr1Fst = 5 Then
                                TTy1(5) = TTy2(6) : TT1(5) = TT2(6) : TFn1(5) = TFn2(6) : TQt1(5) = TQt2(6)
                                TCft1(5) = TCft2(6) : TNw1(5) = TNw2(6) : TGw1(5) = TGw2(6)
                                TTy1(1) = TTy2(5) : TT1(1) = TT2(5) : TFn1(1) = TFn2(5) : TQt1(1) = TQt2(5)
                                TCft1(1) = TCft2(5) : TNw1(1) = TNw2(5) : TGw1(1) = TGw2(5)
                            Else
                                TTy1(1) = TTy2(6) : TT1(1) = TT2(6) : TFn1(1) = TFn2(6) : TQt1(1) = TQt2(6)
                                TCft1(1) = TCft2(6) : TNw1(1) = TNw2(6) : TGw1(1) = TGw2(6)
                            End If
                        End If
                        ' When no cost among the six is zero, position 5 is forced to the overall
                        ' highest sorted entry, so slot 1 keeps it.
                        If TnoCnt = 0 Then
                            TTy1(5) = TTy2(6) : TT1(5) = TT2(6) : TFn1(5) = TFn2(6) : TQt1(5) = TQt2(6)
                            TCft1(5) = TCft2(6) : TNw1(5) = TNw2(6) : TGw1(5) = TGw2(6)
                        End If
                    End If
                    ' Only positions 1 to 5 return to the row. They are reversed, so position 5
                    ' feeds slot 1 and position 1 feeds slot 5, and whatever remains in position 6
                    ' is discarded.
                    Cost1 = TT1(5) : Cost2 = TT1(4) : Cost3 = TT1(3) : Cost4 = TT1(2) : Cost5 = TT1(1)
                    Fcty1 = TTy1(5) : Fcty2 = TTy1(4) : Fcty3 = TTy1(3) : Fcty4 = TTy1(2) : Fcty5 = TTy1(1)
                    Fn1 = TFn1(5) : Fn2 = TFn1(4) : Fn3 = TFn1(3) : Fn4 = TFn1(2) : Fn5 = TFn1(1)
                    qty1 = TQt1(5) : qty2 = TQt1(4) : qty3 = TQt1(3) : qty4 = TQt1(2) : qty5 = TQt1(1)
                    cft1 = TCft1(5) : cft2 = TCft1(4) : cft3 = TCft1(3) : cft4 = TCft1(2) : cft5 = TCft1(1)
                    NW1 = TNw1(5) : NW2 = TNw1(4) : NW3 = TNw1(3) : NW4 = TNw1(2) : NW5 = TNw1(1)
                    GW1 = TGw1(5) : GW2 = TGw1(4) : GW3 = TGw1(3) : GW4 = TGw1(2) : GW5 = TGw1(1)

                    ' The five chosen entries are reloaded into indexes 1 to 5 and sorted again,
                    ' because the fix-ups can break the order. With pass limits of 5 - i, index 6
                    ' stays out of this sort, while index 0 still sits below as the floor.
                    For i As Double = 1 To 5
                        If i = 1 Then TmpCost = Cost1 : TmpFcty = Fcty1 : TmpFn = Fn1 : TmpQty = qty1 : TmpCft = cft1 : TmpNw = NW1 : TmpGw = GW1
                        If i = 2 Then TmpCost = Cost2 : TmpFcty = Fcty2 : TmpFn = Fn2 : TmpQty = qty2 : TmpCft = cft2 : TmpNw = NW2 : TmpGw = GW2
                        If i = 3 Then TmpCost = Cost3 : TmpFcty = Fcty3 : TmpFn = Fn3 : TmpQty = qty3 : TmpCft = cft3 : TmpNw = NW3 : TmpGw = GW3
                        If i = 4 Then TmpCost = Cost4 : TmpFcty = Fcty4 : TmpFn = Fn4 : TmpQty = qty4 : TmpCft = cft4 : TmpNw = NW4 : TmpGw = GW4
                        If i = 5 Then TmpCost = Cost5 : TmpFcty = Fcty5 : TmpFn = Fn5 : TmpQty = qty5 : TmpCft = cft5 : TmpNw = NW5 : TmpGw = GW5
                        TT(i) = TmpCost : TyCt(i) = TmpFcty : TFn(i) = TmpFn : TQt(i) = TmpQty : TCft(i) = TmpCft : TNw(i) = TmpNw : TGw(i) = TmpGw
                    Next i
                    For i As Double = 1 To 5
                        TY = 5 - i
                        For j As Double = 0 To TY
                            If TT(j) > TT(j + 1) Then
                                TmpCost = TT(j) : TmpFcty = TyCt(j) : TmpFn = TFn(j) : TmpQty = TQt(j) : TmpCft = TCft(j) : TmpNw = TNw(j) : TmpGw = TGw(j)
                                TT(j) = TT(j + 1) : TyCt(j) = TyCt(j + 1) : TFn(j) = TFn(j + 1) : TQt(j) = TQt(j + 1) : TCft(j) = TCft(j + 1) : TNw(j) = TNw(j + 1) : TGw(j) = TGw(j + 1)
                                TT(j + 1) = TmpCost : TyCt(j + 1) = TmpFcty : TFn(j + 1) = TmpFn : TQt(j + 1) = TmpQty : TCft(j + 1) = TmpCft : TNw(j + 1) = TmpNw : TGw(j + 1) = TmpGw
                            End If
                        Next j
                    Next i

                    ' The entries are written back in descending cost: sorted index 5 goes to slot
                    ' 1 (COST1, FCTY1, FANBR, AQNTY, APACK, ANW, AGW), down to index 1 in slot 5.
                    ' In the C example the row ends as A 10, C 9, B 8 and two zero slots.
                    For i As Integer = 1 To 5
                        If i = 5 Then
                            RsAuto.Fields("COST1").Value = TT(i) : RsAuto.Fields("FCTY1").Value = TyCt(i) : RsAuto.Fields("FANBR").Value = TFn(i)
                            RsAuto.Fields("AQNTY").Value = TQt(i) : RsAuto.Fields("APACK").Value = TCft(i) : RsAuto.Fields("ANW").Value = TNw(i)
                            RsAuto.Fields("AGW").Value = TGw(i)
                        End If

                        If i = 4 Then
                            RsAuto.Fields("COST2").Value = TT(i) : RsAuto.Fields("FCTY2").Value = TyCt(i) : RsAuto.Fields("FBNBR").Value = TFn(i)
                            RsAuto.Fields("BQNTY").Value = TQt(i) : RsAuto.Fields("BPACK").Value = TCft(i) : RsAuto.Fields("BNW").Value = TNw(i)
                            RsAuto.Fields("BGW").Value = TGw(i)
                        End If

                        If i = 3 Then
                            RsAuto.Fields("COST3").Value = TT(i) : RsAuto.Fields("FCTY3").Value = TyCt(i) : RsAuto.Fields("FCNBR").Value = TFn(i)
                            RsAuto.Fields("CQNTY").Value = TQt(i) : RsAuto.Fields("CPACK").Value = TCft(i) : RsAuto.Fields("CNW").Value = TNw(i)
                            RsAuto.Fields("CGW").Value = TGw(i)
                        End If

                        If i = 2 Then
                            RsAuto.Fields("COST4").Value = TT(i) : RsAuto.Fields("FCTY4").Value = TyCt(i) : RsAuto.Fields("FDNBR").Value = TFn(i)
                            RsAuto.Fields("DQNTY").Value = TQt(i) : RsAuto.Fields("DPACK").Value = TCft(i) : RsAuto.Fields("DNW").Value = TNw(i)
                            RsAuto.Fields("DGW").Value = TGw(i)
                        End If

                        If i = 1 Then
                            RsAuto.Fields("COST5").Value = TT(i) : RsAuto.Fields("FCTY5").Value = TyCt(i) : RsAuto.Fields("FENBR").Value = TFn(i)
                            RsAuto.Fields("EQNTY").Value = TQt(i) : RsAuto.Fields("EPACK").Value = TCft(i) : RsAuto.Fields("ENW").Value = TNw(i)
                            RsAuto.Fields("EGW").Value = TGw(i)
                        End If

                    Next i

                    ' A single Update saves all five rewritten slot groups on the OURNBR row.
                    RsAuto.Update()
                End If
            End If
            ''開始去重新排序備份資料
            RsAuto.Requery()
            ' The row found by OURNBR is read again. Its text and slot values become the template
            ' for every row sharing that OURNBR, such as rows cloned earlier under other NBRs.
            RsAuto.Index = "OURNBR"
            RsAuto.Seek(ExpTableStru.MON)
            If RsAuto.EOF = False Then
                OUrNBr = RsAuto.Fields("OURNBR").Value
                HNbr = RsAuto.Fields("NBR").Value
                BBr = RsAuto.Fields("BRAND").Value
                BMa = RsAuto.Fields("MODELA").Value
                BMb = RsAuto.Fields("MODELB").Value
                BYe = RsAuto.Fields("YEA").Value
                BDs1 = RsAuto.Fields("DES1").Value
                BDs2 = RsAuto.Fields("DES2").Value
                BDs3 = RsAuto.Fields("DES3").Value
                BDs4 = RsAuto.Fields("DES4").Value
                BDs5 = RsAuto.Fields("DES5").Value
                BDs6 = RsAuto.Fields("DES6").Value
                BDs7 = RsAuto.Fields("DES7").Value
                BDs8 = RsAuto.Fields("DES8").Value
                BDs9 = RsAuto.Fields("DES9").Value
                BDs10 = RsAuto.Fields("DES10").Value
                BDc1 = RsAuto.Fields("DESC1").Value
                BDc2 = RsAuto.Fields("DESC2").Value
                BDc3 = RsAuto.Fields("DESC3").Value
                BDc4 = RsAuto.Fields("DESC4").Value
                BDc5 = RsAuto.Fields("DESC5").Value
                BDc6 = RsAuto.Fields("DESC6").Value
                BDc7 = RsAuto.Fields("DESC7").Value
                BDc8 = RsAuto.Fields("DESC8").Value
                BDc9 = RsAuto.Fields("DESC9").Value
                BDc10 = RsAuto.Fields("DESC10").Value
                BDU = RsAuto.Fields("UNIT").Value
                BMea = RsAuto.Fields("MEA").Value

                ' These reads have no null checks, so a null field is carried as DBNull and
                ' written back unchanged in the loop below.
                Cost1 = RsAuto.Fields("COST1").Value
                Fcty1 = RsAuto.Fields("FCTY1").Value
                FnBr = RsAuto.Fields("FANBR").Value
                Cost2 = RsAuto.Fields("COST2").Value
                Fcty2 = RsAuto.Fields("FCTY2").Value
                Fn2 = RsAuto.Fields("FBNBR").Value
                Cost3 = RsAuto.Fields("COST3").Value
                Fcty3 = RsAuto.Fields("FCTY3").Value
                Fn3 = RsAuto.Fields("FCNBR").Value
                Cost4 = RsAuto.Fields("COST4").Value
                Fcty4 = RsAuto.Fields("FCTY4").Value
                Fn4 = RsAuto.Fields("FDNBR").Value
                Cost5 = RsAuto.Fields("COST5").Value
                Fcty5 = RsAuto.Fields("FCTY5").Value
                Fn5 = RsAuto.Fields("FENBR").Value
                qty1 = RsAuto.Fields("AQNTY").Value
                qty2 = RsAuto.Fields("BQNTY").Value
                qty3 = RsAuto.Fields("CQNTY").Value
                qty4 = RsAuto.Fields("DQNTY").Value
                qty5 = RsAuto.Fields("EQNTY").Value
                cft1 = RsAuto.Fields("APACK").Value
                cft2 = RsAuto.Fields("BPACK").Value
                cft3 = RsAuto.Fields("CPACK").Value
                cft4 = RsAuto.Fields("DPACK").Value
                cft5 = RsAuto.Fields("EPACK").Value
                NW1 = RsAuto.Fields("ANW").Value
                NW2 = RsAuto.Fields("BNW").Value
                NW3 = RsAuto.Fields("CNW").Value
                NW4 = RsAuto.Fields("DNW").Value
                NW5 = RsAuto.Fields("ENW").Value
                GW1 = RsAuto.Fields("AGW").Value
                GW2 = RsAuto.Fields("BGW").Value
                GW3 = RsAuto.Fields("CGW").Value
                GW4 = RsAuto.Fields("DGW").Value
                GW5 = RsAuto.Fields("EGW").Value
                If Not IsDBNull(RsAuto.Fields("SPMARK").Value) Then
                    SPMRK4 = RsAuto.Fields("SPMARK").Value
                Else
                    SPMRK4 = ""
                End If
                If SPMRK4 = vbNullString Then
                    SPMRK4 = ""
                End If
                ' Rows with the same OURNBR are adjacent on the OURNBR index. Walking forward from
                ' the seek therefore visits each of them and stops at the first different key or
                ' at EOF. FF receives each row's NBR. The first row visited is the template row
                ' itself, so it is rewritten with its own values.
                Do While RsAuto.EOF = False
                    FF = RsAuto.Fields("NBR").Value
                    If RsAuto.Fields("OURNBR").Value = OUrNBr Then
                        For i As Integer = 0 To RsAuto.Fields.Count - 1
                            If IsDBNull(RsAuto.Fields(i).Value) Then
                                If RsAuto.Fields(i).Type = ADODB.DataTypeEnum.adVarWChar Then
                                    RsAuto.Fields(i).Value = ""
                                Else
                                    RsAuto.Fields(i).Value = 0
                                End If
                            End If
                            ' Update is called once per field inside this loop, whether or not
                            ' that field was changed.
                            RsAuto.Update()
                        Next i

                        RsAuto.Fields("BRAND").Value = BBr
                        RsAuto.Fields("MODELA").Value = BMa
                        RsAuto.Fields("MODELB").Value = BMb
                        RsAuto.Fields("MODELA").Value = BMa
                        RsAuto.Fields("YEA").Value = BYe
                        RsAuto.Fields("DES1").Value = BDs1
                        RsAuto.Fields("DES2").Value = BDs2
                        RsAuto.Fields("DES3").Value = BDs3
                        RsAuto.Fields("DES4").Value = BDs4
                        RsAuto.Fields("DES5").Value = BDs5
                        RsAuto.Fields("DES6").Value = BDs6
                        RsAuto.Fields("DES7").Value = BDs7
                        RsAuto.Fields("DES8").Value = BDs8
                        RsAuto.Fields("DES9").Value = BDs9
                        RsAuto.Fields("DES10").Value = BDs10
                        RsAuto.Fields("DESC1").Value = BDc1
                        RsAuto.Fields("DESC2").Value = BDc2
                        RsAuto.Fields("DESC3").Value = BDc3
                        RsAuto.Fields("DESC4").Value = BDc4
                        RsAuto.Fields("DESC5").Value = BDc5
                        RsAuto.Fields("DESC6").Value = BDc6
                        RsAuto.Fields("DESC7").Value = BDc7
                        RsAuto.Fields("DESC8").Value = BDc8
                        RsAuto.Fields("DESC9").Value = BDc9
                        RsAuto.Fields("DESC10").Value = BDc10
                        RsAuto.Fields("UNIT").Value = BDU
                        RsAuto.Fields("COST1").Value = Cost1
                        RsAuto.Fields("FCTY1").Value = Fcty1
                        RsAuto.Fields("FANBR").Value = FnBr
                        RsAuto.Fields("AQNTY").Value = qty1
                        RsAuto.Fields("APACK").Value = cft1
                        RsAuto.Fields("ANW").Value = NW1
                        RsAuto.Fields("AGW").Value = GW1
                        RsAuto.Fields("COST2").Value = Cost2
                        RsAuto.Fields("FCTY2").Value = Fcty2
                        RsAuto.Fields("FBNBR").Value = Fn2
                        RsAuto.Fields("BQNTY").Value = qty2
                        RsAuto.Fields("BPACK").Value = cft2
                        RsAuto.Fields("BNW").Value = NW2
                        RsAuto.Fields("BGW").Value = GW2
                        RsAuto.Fields("COST3").Value = Cost3
                        RsAuto.Fields("FCTY3").Value = Fcty3
                        RsAuto.Fields("FCNBR").Value = Fn3
                        RsAuto.Fields("CQNTY").Value = qty3
                        RsAuto.Fields("CPACK").Value = cft3
                        RsAuto.Fields("CNW").Value = NW3
                        RsAuto.Fields("CGW").Value = GW3

                        RsAuto.Fields("COST4").Value = Cost4
                        RsAuto.Fields("FCTY4").Value = Fcty4
                        RsAuto.Fields("FDNBR").Value = Fn4
                        RsAuto.Fields("DQNTY").Value = qty4
                        RsAuto.Fields("DPACK").Value = cft4
                        RsAuto.Fields("DNW").Value = NW4
                        RsAuto.Fields("DGW").Value = GW4

                        RsAuto.Fields("COST5").Value = Cost5
                        RsAuto.Fields("FCTY5").Value = Fcty5
                        RsAuto.Fields("FENBR").Value = Fn5
                        RsAuto.Fields("EQNTY").Value = qty5
                        RsAuto.Fields("EPACK").Value = cft5
                        RsAuto.Fields("ENW").Value = NW5
                        RsAuto.Fields("EGW").Value = GW5

                        RsAuto.Fields("MEA").Value = BMea
                        RsAuto.Fields("SPMARK").Value = SPMRK4

                        ' One Update per row commits the template values. If it raises an error,
                        ' control jumps to L3: rows already visited stay saved and later rows keep
                        ' their old values.
                        RsAuto.Update()
                        RsAuto.MoveNext()
                    Else
                        Exit Do
                    End If
                Loop

            End If
        End If

' L3 is reached both by fall-through and through On Error, and Err.Number tells the two apart.
L3:
        ' For this error number the pending edit is canceled, the error is cleared and
        ' RsAutoLocked is set to "Y". RsAutoNotUpDate keeps whatever value it had from an earlier
        ' call.
        If Err.Number = -2147217887 Then
            RsAuto.CancelUpdate()
            Err.Clear()
            RsAutoLocked = "Y"
        Else
            ' Error 3219 cancels the pending edit, sets RsAutoNotUpDate to "Y" and clears the
            ' error. RsAutoLocked is left as it was.
            If Err.Number = 3219 Then
                RsAuto.CancelUpdate()
                RsAutoNotUpDate = "Y"
                Err.Clear()

            Else
                ' On normal completion, both flags are reset to "N". Any other error number cancels
                ' the pending edit, reports RsAutoNotUpDate = "Y" and leaves Err uncleared.
                If Err.Number = 0 Then
                    ' This branch is also taken when the MNBR and MON check skipped all the work.
                    RsAutoLocked = "N"
                    RsAutoNotUpDate = "N"
                    Err.Clear()
                Else
                    ' Cancel runs only when RsAuto exists and is open, since the error may have
                    ' come from creating or opening it.
                    If RsAuto IsNot Nothing AndAlso RsAuto.State = ObjectStateEnum.adStateOpen Then
                        RsAuto.CancelUpdate()
                    End If
                    ' RsAutoLocked is reset here, so only the dedicated error number above reports
                    ' it as "Y".
                    RsAutoLocked = "N"
                    RsAutoNotUpDate = "Y"
                End If
            End If
        End If

    End Sub
End Module
