' Reads the five factory codes stored on the ONBR row and on the MNBR row of the table behind
' RsAuto, writes OON into the OURNBR field of the MNBR row, then visits each non-blank factory
' from both lists. For every factory, MFA is set to its code and ConnFctyTbl is called, Rs8 is
' searched for the relevant number, a missing row is reported through OnbrNoHave or NewNbrNoHave
' and the matching Add routine, and the MNBR row there also gets OURNBR = OON. Its three
' price/date pairs are copied into the 1-based N* arrays of ExpOdrToHistory and passed one at a
' time to CorrectPriceFcty. All data moves through shared fields of ExpTableStru and
' ExpOdrToHistory, so each value must be set before the call that uses it. Rs8 and Conn8 are
' opened and closed once per factory.
Imports ADODB

Partial Public Class CsFaAllAdAm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no parameters and returns nothing: ExpTableStru.ONBR, MNBR and OON must be set before
    ''' it runs, and RsAuto must already be open on a table with an index named NBR. If RsAuto has
    ''' no MNBR row, only OLDmfa is filled and nothing else changes, because every later step sits
    ''' inside that branch.
    ''' </summary>
    Public Sub CorrectNotSameOurnbr()
        ' Requery re-runs the recordset's query so Seek works on the table's current rows. Index
        ' must be set before Seek, because Seek searches only the current index.
        RsAuto.Requery()
        RsAuto.Index = "NBR"
        ' adSeekFirstEQ moves to the first row whose NBR key equals ONBR. When no row matches, the
        ' recordset ends at EOF, which is what the next test checks.
        RsAuto.Seek(ExpTableStru.ONBR, SeekEnum.adSeekFirstEQ)
        If Not RsAuto.EOF Then
            ' FCTY1 to FCTY5 fill slots 0 to 4, the same order the NMFA copy uses below. CStr
            ' needs each field to hold a value, because a database Null raises an
            ' InvalidCastException instead of giving an empty string.
            ExpOdrToHistory.OLDmfa(0) = CStr(RsAuto.Fields("FCTY1").Value)
            ExpOdrToHistory.OLDmfa(1) = CStr(RsAuto.Fields("FCTY2").Value)
            ExpOdrToHistory.OLDmfa(2) = CStr(RsAuto.Fields("FCTY3").Value)
            ExpOdrToHistory.OLDmfa(3) = CStr(RsAuto.Fields("FCTY4").Value)
            ExpOdrToHistory.OLDmfa(4) = CStr(RsAuto.Fields("FCTY5").Value)
        Else
            ' With no ONBR row, all five old codes are blanked. The old-factory pass then skips
            ' every slot instead of reusing codes left over from an earlier call.
            ExpOdrToHistory.OLDmfa(0) = ""
            ExpOdrToHistory.OLDmfa(1) = ""
            ExpOdrToHistory.OLDmfa(2) = ""
            ExpOdrToHistory.OLDmfa(3) = ""
            ExpOdrToHistory.OLDmfa(4) = ""
        End If

        ' The second Requery and Seek move RsAuto onto the MNBR row, since the cursor was left on
        ' the ONBR row or at EOF.
        RsAuto.Requery()
        RsAuto.Index = "NBR"
        RsAuto.Seek(ExpTableStru.MNBR, SeekEnum.adSeekFirstEQ)
        If Not RsAuto.EOF Then
            ' The factory list of the MNBR row goes to NMFA slots 0 to 4, while the price and date
            ' arrays filled later use slots 1 to 5.
            ExpOdrToHistory.NMFA(0) = CStr(RsAuto.Fields("FCTY1").Value)
            ExpOdrToHistory.NMFA(1) = CStr(RsAuto.Fields("FCTY2").Value)
            ExpOdrToHistory.NMFA(2) = CStr(RsAuto.Fields("FCTY3").Value)
            ExpOdrToHistory.NMFA(3) = CStr(RsAuto.Fields("FCTY4").Value)
            ExpOdrToHistory.NMFA(4) = CStr(RsAuto.Fields("FCTY5").Value)
            ' OURNBR on the MNBR row is overwritten with OON and saved at once by Update, before
            ' any factory table is opened.
            RsAuto.Fields("OURNBR").Value = ExpTableStru.OON
            RsAuto.Update()
            ' Trim makes a code of only spaces count as blank. For example, FCTY1 = "   " skips
            ' this whole block, and slot 1 of the price arrays keeps whatever it held before.
            If Trim(ExpOdrToHistory.NMFA(0)) <> "" Then
                ExpTableStru.MFA = Trim(ExpOdrToHistory.NMFA(0))
                ' ConnFctyTbl takes no argument, so MFA must be set first. The lines below treat
                ' Rs8 and Conn8 as opened by this call and close both at the end of the block.
                ConnFctyTbl()
                Rs8.Requery()
                Rs8.Index = "NBR"
                ' ONBR is looked up in this factory's table. If it is absent, the flag becomes Y
                ' and AddOldNbrNoHave runs; otherwise the flag becomes N. The flag is always set
                ' before AddOldNbrNoHave is called.
                Rs8.Seek(ExpTableStru.ONBR, SeekEnum.adSeekFirstEQ)
                If Rs8.EOF Then
                    ExpOdrToHistory.OnbrNoHave = "Y"
                    AddOldNbrNoHave()
                Else
                    ExpOdrToHistory.OnbrNoHave = "N"
                End If
                ' Requery again so the MNBR seek starts from the table's current rows, whatever
                ' position the ONBR seek or AddOldNbrNoHave left.
                Rs8.Requery()
                Rs8.Index = "NBR"
                Rs8.Seek(ExpTableStru.MNBR, SeekEnum.adSeekFirstEQ)
                ' If the factory table has no MNBR row, no prices are read and CorrectPriceFcty is
                ' not called for this factory, but the connection is still closed below.
                If Not Rs8.EOF Then
                    ' NMFA(0) maps to slot 1. HIPRC, NOWPRC and BSTPRC are read together with
                    ' their dates HDTE, PDTE and LDTE. CDbl and CDate raise an exception if any of
                    ' these fields is Null.
                    ExpOdrToHistory.NHiPRC(1) = CDbl(Rs8.Fields("HIPRC").Value)
                    ExpOdrToHistory.NNowprc(1) = CDbl(Rs8.Fields("NOWPRC").Value)
                    ExpOdrToHistory.NLowprc(1) = CDbl(Rs8.Fields("BSTPRC").Value)
                    ExpOdrToHistory.NhiDate(1) = CDate(Rs8.Fields("HDTE").Value)
                    ExpOdrToHistory.NNowDate(1) = CDate(Rs8.Fields("PDTE").Value)
                    ExpOdrToHistory.NLowDate(1) = CDate(Rs8.Fields("LDTE").Value)
                    ' All six values are read before this write. The only field assigned before
                    ' Update is OURNBR, so that is the only change saved to the factory row.
                    Rs8.Fields("OURNBR").Value = ExpTableStru.OON
                    Rs8.Update()
                    '2023/02/09
                    ExpTableStru.MC = ExpOdrToHistory.NHiPRC(1)
                    ExpOdrToHistory.NDATE = ExpOdrToHistory.NhiDate(1)
                    ' CorrectPriceFcty takes no arguments, so MC and NDATE are loaded with one
                    ' price/date pair before each of the three calls: high with HDTE, now with
                    ' PDTE, then best with LDTE. Reordering these assignments would pair a price
                    ' with the wrong date.
                    CorrectPriceFcty()

                    ExpTableStru.MC = ExpOdrToHistory.NNowprc(1)
                    ExpOdrToHistory.NDATE = ExpOdrToHistory.NNowDate(1)
                    CorrectPriceFcty()

                    ExpTableStru.MC = ExpOdrToHistory.NLowprc(1)
                    ExpOdrToHistory.NDATE = ExpOdrToHistory.NLowDate(1)
                    ' After this third call, MC and NDATE still hold the BSTPRC/LDTE pair for
                    ' whatever runs next.
                    CorrectPriceFcty()
                End If
                ' Rs8 and Conn8 are closed and RsOp8 is reset to N after each factory. The next
                ' block's ConnFctyTbl call then starts from a closed connection for a different
                ' MFA.
                Rs8.Close()
                Conn8.Close()
                RsOp8 = "N"
            End If
            ' Second code from the MNBR row: the same steps as above, with results in slot 2 of
            ' the price and date arrays.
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
                    ' NMFA(1) maps to slot 2; the arrays are offset by one from the code list.
                    ExpOdrToHistory.NHiPRC(2) = CDbl(Rs8.Fields("HIPRC").Value)
                    ExpOdrToHistory.NNowprc(2) = CDbl(Rs8.Fields("NOWPRC").Value)
                    ExpOdrToHistory.NLowprc(2) = CDbl(Rs8.Fields("BSTPRC").Value)
                    ExpOdrToHistory.NhiDate(2) = CDate(Rs8.Fields("HDTE").Value)
                    ExpOdrToHistory.NNowDate(2) = CDate(Rs8.Fields("PDTE").Value)
                    ExpOdrToHistory.NLowDate(2) = CDate(Rs8.Fields("LDTE").Value)
                    Rs8.Fields("OURNBR").Value = ExpTableStru.OON
                    Rs8.Update()
                    '2023/02/09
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
            ' Third code from the MNBR row, stored in slot 3.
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
                    ExpOdrToHistory.NHiPRC(3) = CDbl(Rs8.Fields("HIPRC").Value)
                    ExpOdrToHistory.NNowprc(3) = CDbl(Rs8.Fields("NOWPRC").Value)
                    ExpOdrToHistory.NLowprc(3) = CDbl(Rs8.Fields("BSTPRC").Value)
                    ExpOdrToHistory.NhiDate(3) = CDate(Rs8.Fields("HDTE").Value)
                    ExpOdrToHistory.NNowDate(3) = CDate(Rs8.Fields("PDTE").Value)
                    ExpOdrToHistory.NLowDate(3) = CDate(Rs8.Fields("LDTE").Value)
                    Rs8.Fields("OURNBR").Value = ExpTableStru.OON
                    Rs8.Update()
                    '2023/02/09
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
            ' Fourth code from the MNBR row, stored in slot 4.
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
                    ExpOdrToHistory.NHiPRC(4) = CDbl(Rs8.Fields("HIPRC").Value)
                    ExpOdrToHistory.NNowprc(4) = CDbl(Rs8.Fields("NOWPRC").Value)
                    ExpOdrToHistory.NLowprc(4) = CDbl(Rs8.Fields("BSTPRC").Value)
                    ExpOdrToHistory.NhiDate(4) = CDate(Rs8.Fields("HDTE").Value)
                    ExpOdrToHistory.NNowDate(4) = CDate(Rs8.Fields("PDTE").Value)
                    ExpOdrToHistory.NLowDate(4) = CDate(Rs8.Fields("LDTE").Value)
                    Rs8.Fields("OURNBR").Value = ExpTableStru.OON
                    Rs8.Update()
                    '2023/02/09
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
            ' Fifth code from the MNBR row, stored in slot 5. The N* arrays therefore need an
            ' upper bound of at least 5.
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
                    ' NMFA(4) maps to slot 5, the highest slot this method writes.
                    ExpOdrToHistory.NHiPRC(5) = CDbl(Rs8.Fields("HIPRC").Value)
                    ExpOdrToHistory.NNowprc(5) = CDbl(Rs8.Fields("NOWPRC").Value)
                    ExpOdrToHistory.NLowprc(5) = CDbl(Rs8.Fields("BSTPRC").Value)
                    ExpOdrToHistory.NhiDate(5) = CDate(Rs8.Fields("HDTE").Value)
                    ExpOdrToHistory.NNowDate(5) = CDate(Rs8.Fields("PDTE").Value)
                    ExpOdrToHistory.NLowDate(5) = CDate(Rs8.Fields("LDTE").Value)
                    Rs8.Fields("OURNBR").Value = ExpTableStru.OON
                    Rs8.Update()
                    '2023/02/09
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

            ' Old-factory pass: each non-blank code from the ONBR row gets the same treatment, but
            ' the existence check is on MNBR instead of ONBR, and it is reported through
            ' NewNbrNoHave and AddNewNbrNoHave. A factory named on both rows is processed twice,
            ' once in each pass.
            If Trim(ExpOdrToHistory.OLDmfa(0)) <> "" Then
                ExpTableStru.MFA = Trim(ExpOdrToHistory.OLDmfa(0))
                ConnFctyTbl()
                Rs8.Requery()
                Rs8.Index = "NBR"
                Rs8.Seek(ExpTableStru.MNBR, SeekEnum.adSeekFirstEQ)
                ' If MNBR is missing here, the flag becomes Y and AddNewNbrNoHave runs. The
                ' following Requery and Seek on the same key decide whether prices can be read. If
                ' MNBR is still not found, the price block is skipped for this factory.
                If Rs8.EOF Then
                    ExpOdrToHistory.NewNbrNoHave = "Y"
                    AddNewNbrNoHave()
                Else
                    ExpOdrToHistory.NewNbrNoHave = "N"
                End If
                ' This repeats the seek just above on the same key. The Requery lets it see the
                ' table after AddNewNbrNoHave has run.
                Rs8.Requery()
                Rs8.Index = "NBR"
                Rs8.Seek(ExpTableStru.MNBR, SeekEnum.adSeekFirstEQ)
                If Not Rs8.EOF Then
                    ' Prices go into the same slots 1 to 5 as the new-factory pass, so OLDmfa(0)
                    ' overwrites what NMFA(0) left in slot 1. With both lists filled, slot 1 ends
                    ' up holding this old factory's values.
                    ExpOdrToHistory.NHiPRC(1) = CDbl(Rs8.Fields("HIPRC").Value)
                    ExpOdrToHistory.NNowprc(1) = CDbl(Rs8.Fields("NOWPRC").Value)
                    ExpOdrToHistory.NLowprc(1) = CDbl(Rs8.Fields("BSTPRC").Value)
                    ExpOdrToHistory.NhiDate(1) = CDate(Rs8.Fields("HDTE").Value)
                    ExpOdrToHistory.NNowDate(1) = CDate(Rs8.Fields("PDTE").Value)
                    ExpOdrToHistory.NLowDate(1) = CDate(Rs8.Fields("LDTE").Value)
                    ' The MNBR row in the old factory's table also gets OURNBR = OON, matching
                    ' what was written to RsAuto and to the new factories.
                    Rs8.Fields("OURNBR").Value = ExpTableStru.OON
                    Rs8.Update()
                    '2023/02/09
                    ExpTableStru.MC = ExpOdrToHistory.NHiPRC(1)
                    ExpOdrToHistory.NDATE = ExpOdrToHistory.NhiDate(1)
                    ' The same high, now and best sequence as the new-factory pass, now with this
                    ' old factory's prices and dates.
                    CorrectPriceFcty()

                    ExpTableStru.MC = ExpOdrToHistory.NNowprc(1)
                    ExpOdrToHistory.NDATE = ExpOdrToHistory.NNowDate(1)
                    CorrectPriceFcty()

                    ExpTableStru.MC = ExpOdrToHistory.NLowprc(1)
                    ExpOdrToHistory.NDATE = ExpOdrToHistory.NLowDate(1)
                    CorrectPriceFcty()
                End If
                ' The connection is closed per factory here too, before the next old code opens
                ' its own table.
                Rs8.Close()
                Conn8.Close()
                RsOp8 = "N"
            End If
            ' Second code from the ONBR row, stored in slot 2.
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
                    ExpOdrToHistory.NHiPRC(2) = CDbl(Rs8.Fields("HIPRC").Value)
                    ExpOdrToHistory.NNowprc(2) = CDbl(Rs8.Fields("NOWPRC").Value)
                    ExpOdrToHistory.NLowprc(2) = CDbl(Rs8.Fields("BSTPRC").Value)
                    ExpOdrToHistory.NhiDate(2) = CDate(Rs8.Fields("HDTE").Value)
                    ExpOdrToHistory.NNowDate(2) = CDate(Rs8.Fields("PDTE").Value)
                    ExpOdrToHistory.NLowDate(2) = CDate(Rs8.Fields("LDTE").Value)
                    Rs8.Fields("OURNBR").Value = ExpTableStru.OON
                    Rs8.Update()
                    '2023/02/09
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
            ' Third code from the ONBR row, stored in slot 3.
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
                    ExpOdrToHistory.NHiPRC(3) = CDbl(Rs8.Fields("HIPRC").Value)
                    ExpOdrToHistory.NNowprc(3) = CDbl(Rs8.Fields("NOWPRC").Value)
                    ExpOdrToHistory.NLowprc(3) = CDbl(Rs8.Fields("BSTPRC").Value)
                    ExpOdrToHistory.NhiDate(3) = CDate(Rs8.Fields("HDTE").Value)
                    ExpOdrToHistory.NNowDate(3) = CDate(Rs8.Fields("PDTE").Value)
                    ExpOdrToHistory.NLowDate(3) = CDate(Rs8.Fields("LDTE").Value)
                    Rs8.Fields("OURNBR").Value = ExpTableStru.OON
                    Rs8.Update()
                    '2023/02/09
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
            ' Fourth code from the ONBR row, stored in slot 4.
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
                    ExpOdrToHistory.NHiPRC(4) = CDbl(Rs8.Fields("HIPRC").Value)
                    ExpOdrToHistory.NNowprc(4) = CDbl(Rs8.Fields("NOWPRC").Value)
                    ExpOdrToHistory.NLowprc(4) = CDbl(Rs8.Fields("BSTPRC").Value)
                    ExpOdrToHistory.NhiDate(4) = CDate(Rs8.Fields("HDTE").Value)
                    ExpOdrToHistory.NNowDate(4) = CDate(Rs8.Fields("PDTE").Value)
                    ExpOdrToHistory.NLowDate(4) = CDate(Rs8.Fields("LDTE").Value)
                    Rs8.Fields("OURNBR").Value = ExpTableStru.OON
                    Rs8.Update()
                    '2023/02/09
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
            ' Fifth code from the ONBR row, stored in slot 5.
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
                    ExpOdrToHistory.NHiPRC(5) = CDbl(Rs8.Fields("HIPRC").Value)
                    ExpOdrToHistory.NNowprc(5) = CDbl(Rs8.Fields("NOWPRC").Value)
                    ExpOdrToHistory.NLowprc(5) = CDbl(Rs8.Fields("BSTPRC").Value)
                    ExpOdrToHistory.NhiDate(5) = CDate(Rs8.Fields("HDTE").Value)
                    ExpOdrToHistory.NNowDate(5) = CDate(Rs8.Fields("PDTE").Value)
                    ExpOdrToHistory.NLowDate(5) = CDate(Rs8.Fields("LDTE").Value)
                    Rs8.Fields("OURNBR").Value = ExpTableStru.OON
                    Rs8.Update()
                    '2023/02/09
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
                ' After the last factory processed, Rs8 and Conn8 are closed and RsOp8 is N. MFA
                ' is left at the last non-blank code visited, or unchanged if every code was
                ' blank.
                RsOp8 = "N"
            End If
        End If
    End Sub

End Class
