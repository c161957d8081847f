' Stamps the value OON into the OURNBR field of the record keyed MNBR, first in the RsAuto table
' and then in each factory table named by the factory columns of the MNBR and ONBR rows. The
' method reads the five factory codes of both rows from RsAuto and updates the MNBR row. It then
' visits each non-blank factory of the MNBR row, followed by each non-blank factory of the ONBR
' row. For every factory it opens Rs8 through ConnFctyTbl with MFA set, and flags and reports a
' missing number through the Add routines. It then stamps OON into that factory's MNBR row and
' calls CorrectPriceFcty once for each of the high, current and lowest prices. All values pass
' through shared fields of ExpTableStru and ExpOdrToHistory, so each field has to be assigned
' before the call that reads it.
Imports ADODB
Partial Public Class ExpCsFaListNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ExpTableStru.ONBR, MNBR and OON must be set before calling. MFA, MC and the ExpOdrToHistory
    ''' scratch arrays and flags are overwritten here. If RsAuto has no MNBR row, only OLDmfa is
    ''' filled, because every factory pass is nested inside that lookup.
    ''' </summary>
    Public Sub CorrectNotSameOurnbr()
        ' Requery refreshes RsAuto so the lookup sees current table contents. The Index is chosen
        ' before Seek because Seek searches whichever index is current.
        RsAuto.Requery()
        RsAuto.Index = "NBR"
        ' adSeekFirstEQ positions on the first row whose NBR key equals ONBR. When no row matches,
        ' the recordset ends at EOF, which the test below uses as the not-found signal.
        RsAuto.Seek(ExpTableStru.ONBR, SeekEnum.adSeekFirstEQ)
        If Not RsAuto.EOF Then
            ' FCTY1 to FCTY5 map onto the zero-based OLDmfa(0) to OLDmfa(4). These are the
            ' factories listed on the ONBR row, and they drive the second half of the pass.
            ExpOdrToHistory.OLDmfa(0) = RsAuto.Fields("FCTY1").Value
            ExpOdrToHistory.OLDmfa(1) = RsAuto.Fields("FCTY2").Value
            ExpOdrToHistory.OLDmfa(2) = RsAuto.Fields("FCTY3").Value
            ExpOdrToHistory.OLDmfa(3) = RsAuto.Fields("FCTY4").Value
            ExpOdrToHistory.OLDmfa(4) = RsAuto.Fields("FCTY5").Value
        Else
            ' Blanking all five slots when ONBR is absent makes every OLDmfa test below fail, so
            ' only the MNBR row's factories get visited. It also clears codes left over from an
            ' earlier call.
            ExpOdrToHistory.OLDmfa(0) = ""
            ExpOdrToHistory.OLDmfa(1) = ""
            ExpOdrToHistory.OLDmfa(2) = ""
            ExpOdrToHistory.OLDmfa(3) = ""
            ExpOdrToHistory.OLDmfa(4) = ""
        End If
        ' A second requery and seek run on the same index, now for MNBR, because the first seek
        ' moved the cursor.
        RsAuto.Requery()
        RsAuto.Index = "NBR"
        RsAuto.Seek(ExpTableStru.MNBR, SeekEnum.adSeekFirstEQ)
        If Not RsAuto.EOF Then
            ' NMFA takes the MNBR row's own factory codes. It is read before OURNBR is changed on
            ' that same row.
            ExpOdrToHistory.NMFA(0) = RsAuto.Fields("FCTY1").Value
            ExpOdrToHistory.NMFA(1) = RsAuto.Fields("FCTY2").Value
            ExpOdrToHistory.NMFA(2) = RsAuto.Fields("FCTY3").Value
            ExpOdrToHistory.NMFA(3) = RsAuto.Fields("FCTY4").Value
            ExpOdrToHistory.NMFA(4) = RsAuto.Fields("FCTY5").Value
            ' The field is assigned while the cursor still sits on the MNBR row, and Update writes
            ' it back to that row.
            RsAuto.Fields("OURNBR").Value = ExpTableStru.OON
            RsAuto.Update()
            ' Trim treats a code made only of spaces as empty, so that slot is skipped and no
            ' connection is opened for it.
            If Trim(ExpOdrToHistory.NMFA(0)) <> "" Then
                ' MFA is assigned just before ConnFctyTbl runs. Rs8 is used right after that call
                ' and is closed together with Conn8 at the end of the block, so each factory gets
                ' its own open and close.
                ExpTableStru.MFA = Trim(ExpOdrToHistory.NMFA(0))
                ConnFctyTbl()
                Rs8.Requery()
                Rs8.Index = "NBR"
                ' This first lookup only checks whether the factory table lacks a row for ONBR.
                ' OnbrNoHave records the answer as Y or N, and AddOldNbrNoHave is called only on
                ' the Y path.
                Rs8.Seek(ExpTableStru.ONBR, SeekEnum.adSeekFirstEQ)
                If Rs8.EOF Then
                    ExpOdrToHistory.OnbrNoHave = "Y"
                    AddOldNbrNoHave()
                Else
                    ExpOdrToHistory.OnbrNoHave = "N"
                End If
                ' Rs8 is requeried again before the MNBR seek, since the cursor is at EOF or on
                ' the ONBR row after the check, and AddOldNbrNoHave may have run in between.
                Rs8.Requery()
                Rs8.Index = "NBR"
                Rs8.Seek(ExpTableStru.MNBR, SeekEnum.adSeekFirstEQ)
                If Not Rs8.EOF Then
                    ' Price slots are one-based, so NMFA(0) fills slot 1. For example, the factory
                    ' in NMFA(2) is stored at index 3. HIPRC pairs with HDTE, NOWPRC with PDTE and
                    ' BSTPRC with LDTE.
                    ExpOdrToHistory.NHiPRC(1) = Rs8.Fields("HIPRC").Value
                    ExpOdrToHistory.NNowprc(1) = Rs8.Fields("NOWPRC").Value
                    ExpOdrToHistory.NLowprc(1) = Rs8.Fields("BSTPRC").Value
                    ExpOdrToHistory.NhiDate(1) = Rs8.Fields("HDTE").Value
                    ExpOdrToHistory.NNowDate(1) = Rs8.Fields("PDTE").Value
                    ExpOdrToHistory.NLowDate(1) = Rs8.Fields("LDTE").Value
                    ' The factory's MNBR row receives the same OON that was written to RsAuto
                    ' above. If this factory has no MNBR row, nothing is written and no price call
                    ' is made.
                    Rs8.Fields("OURNBR").Value = ExpTableStru.OON
                    Rs8.Update()
                    ' MC and NDATE are set as a pair right before each CorrectPriceFcty call. This
                    ' gives three calls in the order high, current, lowest, and each call sees
                    ' only the pair assigned just before it.
                    ExpTableStru.MC = ExpOdrToHistory.NHiPRC(1)
                    ExpOdrToHistory.NDATE = ExpOdrToHistory.NhiDate(1)
                    CorrectPriceFcty()
                    ExpTableStru.MC = ExpOdrToHistory.NNowprc(1)
                    ExpOdrToHistory.NDATE = ExpOdrToHistory.NNowDate(1)
                    CorrectPriceFcty()
                    ExpTableStru.MC = ExpOdrToHistory.NLowprc(1)
                    ExpOdrToHistory.NDATE = ExpOdrToHistory.NLowDate(1)
                    CorrectPriceFcty()
                End If
                ' Rs8 and Conn8 are closed and RsOp8 is set to N after every visited factory,
                ' found or not, so the next ConnFctyTbl call starts with both of them closed.
                Rs8.Close()
                Conn8.Close()
                RsOp8 = "N"
            End If
            ' This handles the second factory of the MNBR row. It matches the block above except
            ' that the code comes from NMFA(1) and the prices land in slot 2.
            If Trim(ExpOdrToHistory.NMFA(1)) <> "" Then
                ExpTableStru.MFA = Trim(ExpOdrToHistory.NMFA(1))
                ConnFctyTbl()
                Rs8.Requery()
                Rs8.Index = "NBR"
                Rs8.Seek(ExpTableStru.ONBR, SeekEnum.adSeekFirstEQ)
                If Rs8.EOF Then
                    ExpOdrToHistory.OnbrNoHave = "Y"
                    AddOldNbrNoHave()
                Else
                    ExpOdrToHistory.OnbrNoHave = "N"
                End If
                Rs8.Requery()
                Rs8.Index = "NBR"
                Rs8.Seek(ExpTableStru.MNBR, SeekEnum.adSeekFirstEQ)
                If Not Rs8.EOF Then
                    ExpOdrToHistory.NHiPRC(2) = Rs8.Fields("HIPRC").Value
                    ExpOdrToHistory.NNowprc(2) = Rs8.Fields("NOWPRC").Value
                    ExpOdrToHistory.NLowprc(2) = Rs8.Fields("BSTPRC").Value
                    ExpOdrToHistory.NhiDate(2) = Rs8.Fields("HDTE").Value
                    ExpOdrToHistory.NNowDate(2) = Rs8.Fields("PDTE").Value
                    ExpOdrToHistory.NLowDate(2) = Rs8.Fields("LDTE").Value
                    Rs8.Fields("OURNBR").Value = ExpTableStru.OON
                    Rs8.Update()
                    ExpTableStru.MC = ExpOdrToHistory.NHiPRC(2)
                    ExpOdrToHistory.NDATE = ExpOdrToHistory.NhiDate(2)
                    CorrectPriceFcty()
                    ExpTableStru.MC = ExpOdrToHistory.NNowprc(2)
                    ExpOdrToHistory.NDATE = ExpOdrToHistory.NNowDate(2)
                    CorrectPriceFcty()
                    ExpTableStru.MC = ExpOdrToHistory.NLowprc(2)
                    ExpOdrToHistory.NDATE = ExpOdrToHistory.NLowDate(2)
                    CorrectPriceFcty()
                End If
                Rs8.Close()
                Conn8.Close()
                RsOp8 = "N"
            End If
            ' This handles the third MNBR factory: the code comes from NMFA(2) and is stored in
            ' slot 3, with the same ONBR check, OURNBR stamp and three price calls.
            If Trim(ExpOdrToHistory.NMFA(2)) <> "" Then
                ExpTableStru.MFA = Trim(ExpOdrToHistory.NMFA(2))
                ConnFctyTbl()
                Rs8.Requery()
                Rs8.Index = "NBR"
                Rs8.Seek(ExpTableStru.ONBR, SeekEnum.adSeekFirstEQ)
                If Rs8.EOF Then
                    ExpOdrToHistory.OnbrNoHave = "Y"
                    AddOldNbrNoHave()
                Else
                    ExpOdrToHistory.OnbrNoHave = "N"
                End If
                Rs8.Requery()
                Rs8.Index = "NBR"
                Rs8.Seek(ExpTableStru.MNBR, SeekEnum.adSeekFirstEQ)
                If Not Rs8.EOF Then
                    ExpOdrToHistory.NHiPRC(3) = Rs8.Fields("HIPRC").Value
                    ExpOdrToHistory.NNowprc(3) = Rs8.Fields("NOWPRC").Value
                    ExpOdrToHistory.NLowprc(3) = Rs8.Fields("BSTPRC").Value
                    ExpOdrToHistory.NhiDate(3) = Rs8.Fields("HDTE").Value
                    ExpOdrToHistory.NNowDate(3) = Rs8.Fields("PDTE").Value
                    ExpOdrToHistory.NLowDate(3) = Rs8.Fields("LDTE").Value
                    Rs8.Fields("OURNBR").Value = ExpTableStru.OON
                    Rs8.Update()
                    ExpTableStru.MC = ExpOdrToHistory.NHiPRC(3)
                    ExpOdrToHistory.NDATE = ExpOdrToHistory.NhiDate(3)
                    CorrectPriceFcty()
                    ExpTableStru.MC = ExpOdrToHistory.NNowprc(3)
                    ExpOdrToHistory.NDATE = ExpOdrToHistory.NNowDate(3)
                    CorrectPriceFcty()
                    ExpTableStru.MC = ExpOdrToHistory.NLowprc(3)
                    ExpOdrToHistory.NDATE = ExpOdrToHistory.NLowDate(3)
                    CorrectPriceFcty()
                End If
                Rs8.Close()
                Conn8.Close()
                RsOp8 = "N"
            End If
            ' This handles the fourth MNBR factory. The code comes from NMFA(3), and its prices
            ' and dates fill slot 4.
            If Trim(ExpOdrToHistory.NMFA(3)) <> "" Then
                ExpTableStru.MFA = Trim(ExpOdrToHistory.NMFA(3))
                ConnFctyTbl()
                Rs8.Requery()
                Rs8.Index = "NBR"
                Rs8.Seek(ExpTableStru.ONBR, SeekEnum.adSeekFirstEQ)
                If Rs8.EOF Then
                    ExpOdrToHistory.OnbrNoHave = "Y"
                    AddOldNbrNoHave()
                Else
                    ExpOdrToHistory.OnbrNoHave = "N"
                End If
                Rs8.Requery()
                Rs8.Index = "NBR"
                Rs8.Seek(ExpTableStru.MNBR, SeekEnum.adSeekFirstEQ)
                If Not Rs8.EOF Then
                    ExpOdrToHistory.NHiPRC(4) = Rs8.Fields("HIPRC").Value
                    ExpOdrToHistory.NNowprc(4) = Rs8.Fields("NOWPRC").Value
                    ExpOdrToHistory.NLowprc(4) = Rs8.Fields("BSTPRC").Value
                    ExpOdrToHistory.NhiDate(4) = Rs8.Fields("HDTE").Value
                    ExpOdrToHistory.NNowDate(4) = Rs8.Fields("PDTE").Value
                    ExpOdrToHistory.NLowDate(4) = Rs8.Fields("LDTE").Value
                    Rs8.Fields("OURNBR").Value = ExpTableStru.OON
                    Rs8.Update()
                    ExpTableStru.MC = ExpOdrToHistory.NHiPRC(4)
                    ExpOdrToHistory.NDATE = ExpOdrToHistory.NhiDate(4)
                    CorrectPriceFcty()
                    ExpTableStru.MC = ExpOdrToHistory.NNowprc(4)
                    ExpOdrToHistory.NDATE = ExpOdrToHistory.NNowDate(4)
                    CorrectPriceFcty()
                    ExpTableStru.MC = ExpOdrToHistory.NLowprc(4)
                    ExpOdrToHistory.NDATE = ExpOdrToHistory.NLowDate(4)
                    CorrectPriceFcty()
                End If
                Rs8.Close()
                Conn8.Close()
                RsOp8 = "N"
            End If
            ' This handles the fifth and last MNBR factory, in slot 5. After it, the factories
            ' listed on the ONBR row are visited.
            If Trim(ExpOdrToHistory.NMFA(4)) <> "" Then
                ExpTableStru.MFA = Trim(ExpOdrToHistory.NMFA(4))
                ConnFctyTbl()
                Rs8.Requery()
                Rs8.Index = "NBR"
                Rs8.Seek(ExpTableStru.ONBR, SeekEnum.adSeekFirstEQ)
                If Rs8.EOF Then
                    ExpOdrToHistory.OnbrNoHave = "Y"
                    AddOldNbrNoHave()
                Else
                    ExpOdrToHistory.OnbrNoHave = "N"
                End If
                Rs8.Requery()
                Rs8.Index = "NBR"
                Rs8.Seek(ExpTableStru.MNBR, SeekEnum.adSeekFirstEQ)
                If Not Rs8.EOF Then
                    ExpOdrToHistory.NHiPRC(5) = Rs8.Fields("HIPRC").Value
                    ExpOdrToHistory.NNowprc(5) = Rs8.Fields("NOWPRC").Value
                    ExpOdrToHistory.NLowprc(5) = Rs8.Fields("BSTPRC").Value
                    ExpOdrToHistory.NhiDate(5) = Rs8.Fields("HDTE").Value
                    ExpOdrToHistory.NNowDate(5) = Rs8.Fields("PDTE").Value
                    ExpOdrToHistory.NLowDate(5) = Rs8.Fields("LDTE").Value
                    Rs8.Fields("OURNBR").Value = ExpTableStru.OON
                    Rs8.Update()
                    ExpTableStru.MC = ExpOdrToHistory.NHiPRC(5)
                    ExpOdrToHistory.NDATE = ExpOdrToHistory.NhiDate(5)
                    CorrectPriceFcty()
                    ExpTableStru.MC = ExpOdrToHistory.NNowprc(5)
                    ExpOdrToHistory.NDATE = ExpOdrToHistory.NNowDate(5)
                    CorrectPriceFcty()
                    ExpTableStru.MC = ExpOdrToHistory.NLowprc(5)
                    ExpOdrToHistory.NDATE = ExpOdrToHistory.NLowDate(5)
                    CorrectPriceFcty()
                End If
                Rs8.Close()
                Conn8.Close()
                RsOp8 = "N"
            End If
            ' The second half walks the ONBR row's factories, which may name factories already
            ' handled above. Here the existence check is on MNBR rather than ONBR: a missing MNBR
            ' row sets NewNbrNoHave to Y and calls AddNewNbrNoHave.
            If Trim(ExpOdrToHistory.OLDmfa(0)) <> "" Then
                ExpTableStru.MFA = Trim(ExpOdrToHistory.OLDmfa(0))
                ConnFctyTbl()
                Rs8.Requery()
                Rs8.Index = "NBR"
                Rs8.Seek(ExpTableStru.MNBR, SeekEnum.adSeekFirstEQ)
                If Rs8.EOF Then
                    ExpOdrToHistory.NewNbrNoHave = "Y"
                    AddNewNbrNoHave()
                Else
                    ExpOdrToHistory.NewNbrNoHave = "N"
                End If
                ' Both seeks in this block look for MNBR. The requery between them re-reads Rs8
                ' after the check and the possible AddNewNbrNoHave call, so any MNBR row present
                ' at this point gets the OURNBR stamp and price calls.
                Rs8.Requery()
                Rs8.Index = "NBR"
                Rs8.Seek(ExpTableStru.MNBR, SeekEnum.adSeekFirstEQ)
                If Not Rs8.EOF Then
                    ' The ONBR factories reuse slots 1 to 5 of the price and date arrays, so
                    ' values stored for the MNBR factories above are overwritten. OLDmfa(0) again
                    ' maps to slot 1, and OLDmfa(3) maps to slot 4.
                    ExpOdrToHistory.NHiPRC(1) = Rs8.Fields("HIPRC").Value
                    ExpOdrToHistory.NNowprc(1) = Rs8.Fields("NOWPRC").Value
                    ExpOdrToHistory.NLowprc(1) = Rs8.Fields("BSTPRC").Value
                    ExpOdrToHistory.NhiDate(1) = Rs8.Fields("HDTE").Value
                    ExpOdrToHistory.NNowDate(1) = Rs8.Fields("PDTE").Value
                    ExpOdrToHistory.NLowDate(1) = Rs8.Fields("LDTE").Value
                    Rs8.Fields("OURNBR").Value = ExpTableStru.OON
                    Rs8.Update()
                    ExpTableStru.MC = ExpOdrToHistory.NHiPRC(1)
                    ExpOdrToHistory.NDATE = ExpOdrToHistory.NhiDate(1)
                    CorrectPriceFcty()
                    ExpTableStru.MC = ExpOdrToHistory.NNowprc(1)
                    ExpOdrToHistory.NDATE = ExpOdrToHistory.NNowDate(1)
                    CorrectPriceFcty()
                    ExpTableStru.MC = ExpOdrToHistory.NLowprc(1)
                    ExpOdrToHistory.NDATE = ExpOdrToHistory.NLowDate(1)
                    CorrectPriceFcty()
                End If
                Rs8.Close()
                Conn8.Close()
                RsOp8 = "N"
            End If
            ' This handles the second ONBR factory, from OLDmfa(1), with its values stored in slot
            ' 2.
            If Trim(ExpOdrToHistory.OLDmfa(1)) <> "" Then
                ExpTableStru.MFA = Trim(ExpOdrToHistory.OLDmfa(1))
                ConnFctyTbl()
                Rs8.Requery()
                Rs8.Index = "NBR"
                Rs8.Seek(ExpTableStru.MNBR, SeekEnum.adSeekFirstEQ)
                If Rs8.EOF Then
                    ExpOdrToHistory.NewNbrNoHave = "Y"
                    AddNewNbrNoHave()
                Else
                    ExpOdrToHistory.NewNbrNoHave = "N"
                End If
                Rs8.Requery()
                Rs8.Index = "NBR"
                Rs8.Seek(ExpTableStru.MNBR, SeekEnum.adSeekFirstEQ)
                If Not Rs8.EOF Then
                    ExpOdrToHistory.NHiPRC(2) = Rs8.Fields("HIPRC").Value
                    ExpOdrToHistory.NNowprc(2) = Rs8.Fields("NOWPRC").Value
                    ExpOdrToHistory.NLowprc(2) = Rs8.Fields("BSTPRC").Value
                    ExpOdrToHistory.NhiDate(2) = Rs8.Fields("HDTE").Value
                    ExpOdrToHistory.NNowDate(2) = Rs8.Fields("PDTE").Value
                    ExpOdrToHistory.NLowDate(2) = Rs8.Fields("LDTE").Value
                    Rs8.Fields("OURNBR").Value = ExpTableStru.OON
                    Rs8.Update()
                    ExpTableStru.MC = ExpOdrToHistory.NHiPRC(2)
                    ExpOdrToHistory.NDATE = ExpOdrToHistory.NhiDate(2)
                    CorrectPriceFcty()
                    ExpTableStru.MC = ExpOdrToHistory.NNowprc(2)
                    ExpOdrToHistory.NDATE = ExpOdrToHistory.NNowDate(2)
                    CorrectPriceFcty()
                    ExpTableStru.MC = ExpOdrToHistory.NLowprc(2)
                    ExpOdrToHistory.NDATE = ExpOdrToHistory.NLowDate(2)
                    CorrectPriceFcty()
                End If
                Rs8.Close()
                Conn8.Close()
                RsOp8 = "N"
            End If
            ' This handles the third ONBR factory, from OLDmfa(2), stored in slot 3. It follows
            ' the same check, add, stamp and three-call sequence as the block above.
            If Trim(ExpOdrToHistory.OLDmfa(2)) <> "" Then
                ExpTableStru.MFA = Trim(ExpOdrToHistory.OLDmfa(2))
                ConnFctyTbl()
                Rs8.Requery()
                Rs8.Index = "NBR"
                Rs8.Seek(ExpTableStru.MNBR, SeekEnum.adSeekFirstEQ)
                If Rs8.EOF Then
                    ExpOdrToHistory.NewNbrNoHave = "Y"
                    AddNewNbrNoHave()
                Else
                    ExpOdrToHistory.NewNbrNoHave = "N"
                End If
                Rs8.Requery()
                Rs8.Index = "NBR"
                Rs8.Seek(ExpTableStru.MNBR, SeekEnum.adSeekFirstEQ)
                If Not Rs8.EOF Then
                    ExpOdrToHistory.NHiPRC(3) = Rs8.Fields("HIPRC").Value
                    ExpOdrToHistory.NNowprc(3) = Rs8.Fields("NOWPRC").Value
                    ExpOdrToHistory.NLowprc(3) = Rs8.Fields("BSTPRC").Value
                    ExpOdrToHistory.NhiDate(3) = Rs8.Fields("HDTE").Value
                    ExpOdrToHistory.NNowDate(3) = Rs8.Fields("PDTE").Value
                    ExpOdrToHistory.NLowDate(3) = Rs8.Fields("LDTE").Value
                    Rs8.Fields("OURNBR").Value = ExpTableStru.OON
                    Rs8.Update()
                    ExpTableStru.MC = ExpOdrToHistory.NHiPRC(3)
                    ExpOdrToHistory.NDATE = ExpOdrToHistory.NhiDate(3)
                    CorrectPriceFcty()
                    ExpTableStru.MC = ExpOdrToHistory.NNowprc(3)
                    ExpOdrToHistory.NDATE = ExpOdrToHistory.NNowDate(3)
                    CorrectPriceFcty()
                    ExpTableStru.MC = ExpOdrToHistory.NLowprc(3)
                    ExpOdrToHistory.NDATE = ExpOdrToHistory.NLowDate(3)
                    CorrectPriceFcty()
                End If
                Rs8.Close()
                Conn8.Close()
                RsOp8 = "N"
            End If
            ' This handles the fourth ONBR factory, from OLDmfa(3), stored in slot 4.
            If Trim(ExpOdrToHistory.OLDmfa(3)) <> "" Then
                ExpTableStru.MFA = Trim(ExpOdrToHistory.OLDmfa(3))
                ConnFctyTbl()
                Rs8.Requery()
                Rs8.Index = "NBR"
                Rs8.Seek(ExpTableStru.MNBR, SeekEnum.adSeekFirstEQ)
                If Rs8.EOF Then
                    ExpOdrToHistory.NewNbrNoHave = "Y"
                    AddNewNbrNoHave()
                Else
                    ExpOdrToHistory.NewNbrNoHave = "N"
                End If
                Rs8.Requery()
                Rs8.Index = "NBR"
                Rs8.Seek(ExpTableStru.MNBR, SeekEnum.adSeekFirstEQ)
                If Not Rs8.EOF Then
                    ExpOdrToHistory.NHiPRC(4) = Rs8.Fields("HIPRC").Value
                    ExpOdrToHistory.NNowprc(4) = Rs8.Fields("NOWPRC").Value
                    ExpOdrToHistory.NLowprc(4) = Rs8.Fields("BSTPRC").Value
                    ExpOdrToHistory.NhiDate(4) = Rs8.Fields("HDTE").Value
                    ExpOdrToHistory.NNowDate(4) = Rs8.Fields("PDTE").Value
                    ExpOdrToHistory.NLowDate(4) = Rs8.Fields("LDTE").Value
                    Rs8.Fields("OURNBR").Value = ExpTableStru.OON
                    Rs8.Update()
                    ExpTableStru.MC = ExpOdrToHistory.NHiPRC(4)
                    ExpOdrToHistory.NDATE = ExpOdrToHistory.NhiDate(4)
                    CorrectPriceFcty()
                    ExpTableStru.MC = ExpOdrToHistory.NNowprc(4)
                    ExpOdrToHistory.NDATE = ExpOdrToHistory.NNowDate(4)
                    CorrectPriceFcty()
                    ExpTableStru.MC = ExpOdrToHistory.NLowprc(4)
                    ExpOdrToHistory.NDATE = ExpOdrToHistory.NLowDate(4)
                    CorrectPriceFcty()
                End If
                Rs8.Close()
                Conn8.Close()
                RsOp8 = "N"
            End If
            ' This handles the fifth ONBR factory, from OLDmfa(4), stored in slot 5. When RsAuto
            ' had no ONBR row, this test and the four before it see blank strings and are skipped.
            If Trim(ExpOdrToHistory.OLDmfa(4)) <> "" Then
                ExpTableStru.MFA = Trim(ExpOdrToHistory.OLDmfa(4))
                ConnFctyTbl()
                Rs8.Requery()
                Rs8.Index = "NBR"
                Rs8.Seek(ExpTableStru.MNBR, SeekEnum.adSeekFirstEQ)
                If Rs8.EOF Then
                    ExpOdrToHistory.NewNbrNoHave = "Y"
                    AddNewNbrNoHave()
                Else
                    ExpOdrToHistory.NewNbrNoHave = "N"
                End If
                Rs8.Requery()
                Rs8.Index = "NBR"
                Rs8.Seek(ExpTableStru.MNBR, SeekEnum.adSeekFirstEQ)
                If Not Rs8.EOF Then
                    ExpOdrToHistory.NHiPRC(5) = Rs8.Fields("HIPRC").Value
                    ExpOdrToHistory.NNowprc(5) = Rs8.Fields("NOWPRC").Value
                    ExpOdrToHistory.NLowprc(5) = Rs8.Fields("BSTPRC").Value
                    ExpOdrToHistory.NhiDate(5) = Rs8.Fields("HDTE").Value
                    ExpOdrToHistory.NNowDate(5) = Rs8.Fields("PDTE").Value
                    ExpOdrToHistory.NLowDate(5) = Rs8.Fields("LDTE").Value
                    Rs8.Fields("OURNBR").Value = ExpTableStru.OON
                    Rs8.Update()
                    ExpTableStru.MC = ExpOdrToHistory.NHiPRC(5)
                    ExpOdrToHistory.NDATE = ExpOdrToHistory.NhiDate(5)
                    CorrectPriceFcty()
                    ExpTableStru.MC = ExpOdrToHistory.NNowprc(5)
                    ExpOdrToHistory.NDATE = ExpOdrToHistory.NNowDate(5)
                    CorrectPriceFcty()
                    ExpTableStru.MC = ExpOdrToHistory.NLowprc(5)
                    ExpOdrToHistory.NDATE = ExpOdrToHistory.NLowDate(5)
                    CorrectPriceFcty()
                End If
                ' Once this last block has run, the method returns with Rs8 and Conn8 closed and
                ' RsOp8 at N. When every factory slot is blank, Rs8 is never touched by this
                ' method.
                Rs8.Close()
                Conn8.Close()
                RsOp8 = "N"
            End If
        End If
    End Sub
End Class
