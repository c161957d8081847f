' Corrects the stored prices of one record against ExpTableStru.MC, copies that record's details
' onto the run of records found from ExpTableStru.OON that share its OURNBR value, then loads the
' first of those records into the ExpTableStru fields and calls ExpOdrToHistory.PiToMdb. All of
' the work goes through the one recordset Rs8, which is requeried and re-indexed between phases,
' switching between the NBR and OURNBR indexes. The form-level fields carry the corrected record
' from the first lookup into the copying loop. ONBR, OON, MC and MFA on ExpTableStru, and
' ExpOdrToHistory.NDATE, must be set before CorrectPriceFcty is called.
Partial Public Class CsFaAllAdAm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These Object-typed fields hold a copy of the NBR record's columns. They are filled after its
    ''' prices are corrected, and their values are then written field by field to each matching
    ''' OURNBR record.
    ''' </summary>
    Dim MTON, MTNBR, MTBND, MTDLA, MTDLB, MTYE, FTN, MTU, MTPQ, TCFT, TNW, TGW As Object
    Dim MTDS1, MTDS2, MTDS3, MTDS4, MTDS5, MTDS6, MTDS7, MTDS8, MTDS9, MTDS10 As Object
    Dim MTHI, MTBST, MTNOW, MTMEA, MTMFA, MTHD, MTLD, MTPD As Object
    Dim MTSASON As String

    ''' <summary>
    ''' If the ONBR seek finds no row, nothing is changed apart from the requery.
    ''' </summary>
    Public Sub CorrectPriceFcty()
        ' Requery reloads the rows before the seek, and the index is set again before every seek
        ' in this method.
        Rs8.Requery()
        Rs8.Index = "NBR"
        Rs8.Seek(ExpTableStru.ONBR)
        If Rs8.EOF() = False Then
            ' OrElse keeps a DBNull price out of the numeric comparison. A null or zero price
            ' takes MC, and its date column takes NDATE, so with MC = 12 a null BSTPRC becomes 12.
            If IsDBNull(Rs8.Fields("BSTPRC").Value) OrElse Rs8.Fields("BSTPRC").Value = 0 Then
                Rs8.Fields("BSTPRC").Value = ExpTableStru.MC
                Rs8.Fields("LDTE").Value = ExpOdrToHistory.NDATE
            End If
            If IsDBNull(Rs8.Fields("HIPRC").Value) OrElse Rs8.Fields("HIPRC").Value = 0 Then
                Rs8.Fields("HIPRC").Value = ExpTableStru.MC
                Rs8.Fields("HDTE").Value = ExpOdrToHistory.NDATE
            End If
            If IsDBNull(Rs8.Fields("NOWPRC").Value) OrElse Rs8.Fields("NOWPRC").Value = 0 Then
                Rs8.Fields("NOWPRC").Value = ExpTableStru.MC
                Rs8.Fields("PDTE").Value = ExpOdrToHistory.NDATE
            End If
            ' BSTPRC is kept as a low mark and HIPRC as a high mark. With BSTPRC 15, HIPRC 10 and
            ' MC 12, both become 12, and LDTE and HDTE get NDATE. A zero MC is never taken as a
            ' new best price.
            If ExpTableStru.MC <> 0 And Rs8.Fields("BSTPRC").Value > ExpTableStru.MC Then
                Rs8.Fields("BSTPRC").Value = ExpTableStru.MC
                Rs8.Fields("LDTE").Value = ExpOdrToHistory.NDATE
            End If
            ' Unlike the best-price check, this check has no MC <> 0 guard, but a zero MC only
            ' raises HIPRC when HIPRC is negative.
            If Rs8.Fields("HIPRC").Value < ExpTableStru.MC Then
                Rs8.Fields("HIPRC").Value = ExpTableStru.MC
                Rs8.Fields("HDTE").Value = ExpOdrToHistory.NDATE
            End If
            If ExpTableStru.MC <> 0 Then
                If Rs8.Fields("BSTPRC").Value > ExpTableStru.MC Then
                    Rs8.Fields("BSTPRC").Value = ExpTableStru.MC
                    Rs8.Fields("LDTE").Value = ExpOdrToHistory.NDATE
                End If
                If Rs8.Fields("HIPRC").Value < ExpTableStru.MC Then
                    Rs8.Fields("HIPRC").Value = ExpTableStru.MC
                    Rs8.Fields("HDTE").Value = ExpOdrToHistory.NDATE
                End If
                If Rs8.Fields("NOWPRC").Value <> ExpTableStru.MC Then
                End If
            End If
            ' The corrections are saved before the record is read back, so the values copied to
            ' the OURNBR records are the corrected ones.
            Rs8.Update()
            Rs8.Requery()
            Rs8.Index = "NBR"
            Rs8.Seek(ExpTableStru.ONBR)
            If Rs8.EOF = False Then
                ' MTON is the OURNBR value that decides which rows the loop updates. NBR and
                ' OURNBR are never written in the loop, so each target row keeps its own keys.
                MTON = Rs8.Fields("OURNBR").Value
                MTNBR = Rs8.Fields("NBR").Value
                MTBND = Rs8.Fields("BRAND").Value
                MTDLA = Rs8.Fields("MODELA").Value
                MTDLB = Rs8.Fields("MODELB").Value
                MTYE = Rs8.Fields("YEA").Value

                FTN = Rs8.Fields("FCTYNBR").Value
                MTPQ = Rs8.Fields("QNTY").Value
                TCFT = Rs8.Fields("PACK").Value
                TNW = Rs8.Fields("NW").Value
                TGW = Rs8.Fields("GW").Value
                MTDS1 = Rs8.Fields("DES1").Value
                MTDS2 = Rs8.Fields("DES2").Value
                MTDS3 = Rs8.Fields("DES3").Value
                MTDS4 = Rs8.Fields("DES4").Value
                MTDS5 = Rs8.Fields("DES5").Value
                MTDS6 = Rs8.Fields("DES6").Value
                MTDS7 = Rs8.Fields("DES7").Value
                MTDS8 = Rs8.Fields("DES8").Value
                MTDS9 = Rs8.Fields("DES9").Value
                MTDS10 = Rs8.Fields("DES10").Value
                MTU = Rs8.Fields("UNIT").Value
                MTHI = Rs8.Fields("HIPRC").Value
                MTBST = Rs8.Fields("BSTPRC").Value
                MTNOW = Rs8.Fields("NOWPRC").Value
                MTMEA = Rs8.Fields("MEA").Value
                MTMFA = ExpTableStru.MFA
                MTHD = Rs8.Fields("HDTE").Value
                MTLD = Rs8.Fields("LDTE").Value
                MTPD = Rs8.Fields("PDTE").Value
                MTSASON = Rs8.Fields("SASONBR").Value
                ' Seeking OON on the OURNBR index puts the cursor on the first row with that key,
                ' and rows with the same key follow it in index order.
                Rs8.Index = "OURNBR"
                Rs8.Seek(ExpTableStru.OON)
                If Rs8.EOF = False Then
                    While Rs8.EOF = False
                        ' A row is overwritten only if its OURNBR equals the NBR record's OURNBR.
                        ' If OON differs from MTON, the first row fails this test and the loop
                        ' ends at once. When the NBR record falls in this run, it is rewritten
                        ' with its own values.
                        If Rs8.Fields("OURNBR").Value = MTON Then

                            Rs8.Fields("BRAND").Value = MTBND
                            Rs8.Fields("MODELA").Value = MTDLA
                            Rs8.Fields("MODELB").Value = MTDLB
                            Rs8.Fields("YEA").Value = MTYE


                            Rs8.Fields("FCTYNBR").Value = FTN
                            Rs8.Fields("QNTY").Value = MTPQ
                            Rs8.Fields("PACK").Value = TCFT
                            Rs8.Fields("NW").Value = TNW
                            Rs8.Fields("GW").Value = TGW
                            Rs8.Fields("DES1").Value = MTDS1
                            Rs8.Fields("DES2").Value = MTDS2
                            Rs8.Fields("DES3").Value = MTDS3
                            Rs8.Fields("DES4").Value = MTDS4
                            Rs8.Fields("DES5").Value = MTDS5
                            Rs8.Fields("DES6").Value = MTDS6
                            Rs8.Fields("DES7").Value = MTDS7
                            Rs8.Fields("DES8").Value = MTDS8
                            Rs8.Fields("DES9").Value = MTDS9
                            Rs8.Fields("DES10").Value = MTDS10

                            Rs8.Fields("UNIT").Value = MTU

                            Rs8.Fields("HIPRC").Value = MTHI
                            Rs8.Fields("BSTPRC").Value = MTBST
                            Rs8.Fields("NOWPRC").Value = MTNOW
                            Rs8.Fields("MEA").Value = MTMEA
                            ' FCTY is set from ExpTableStru.MFA, which is the same value held in
                            ' MTMFA.
                            Rs8.Fields("FCTY").Value = ExpTableStru.MFA
                            Rs8.Fields("HDTE").Value = MTHD
                            Rs8.Fields("LDTE").Value = MTLD
                            Rs8.Fields("PDTE").Value = MTPD
                            Rs8.Fields("SASONBR").Value = MTSASON
                            Rs8.Update()

                            Rs8.MoveNext()
                        Else
                            ' MoveLast followed by MoveNext leaves the cursor past the last row,
                            ' so EOF becomes true and the first non-matching row ends the loop.
                            Rs8.MoveLast()
                            Rs8.MoveNext()
                        End If
                    End While
                End If
            End If
            ' The first OURNBR match is read again after the loop's updates, so ExpTableStru
            ' receives the copied values.
            Rs8.Requery()
            Rs8.Index = "OURNBR"
            Rs8.Seek(ExpTableStru.OON)
            If Rs8.EOF() = False Then

                ExpTableStru.MON = Rs8.Fields("OURNBR").Value


                ExpTableStru.FNBR = Rs8.Fields("FCTYNBR").Value
                ExpTableStru.MBND = Rs8.Fields("BRAND").Value
                ExpTableStru.MDLA = Rs8.Fields("MODELA").Value
                ExpTableStru.MDLB = Rs8.Fields("MODELB").Value


                ExpTableStru.MYE = Rs8.Fields("YEA").Value

                ExpTableStru.MDS1 = Rs8.Fields("DES1").Value
                ExpTableStru.MDS2 = Rs8.Fields("DES2").Value
                ExpTableStru.MDS3 = Rs8.Fields("DES3").Value
                ExpTableStru.MDS4 = Rs8.Fields("DES4").Value
                ExpTableStru.MDS5 = Rs8.Fields("DES5").Value
                ExpTableStru.MDS6 = Rs8.Fields("DES6").Value
                ExpTableStru.MDS7 = Rs8.Fields("DES7").Value
                ExpTableStru.MDS8 = Rs8.Fields("DES8").Value
                ExpTableStru.MDS9 = Rs8.Fields("DES9").Value
                ExpTableStru.MDS10 = Rs8.Fields("DES10").Value
                ' MQ, MQUP and MUP are set to zero instead of being read from the record.
                ExpTableStru.MQ = 0
                ExpTableStru.MU = Rs8.Fields("UNIT").Value

                ExpTableStru.MQUP = 0
                ExpTableStru.MUP = 0
                ExpTableStru.MFA = Rs8.Fields("FCTY").Value
                ' MC, MNOW and MPIC all take NOWPRC. From here on, MC holds the record's current
                ' price rather than the value used for the correction above.
                ExpTableStru.MC = Rs8.Fields("NOWPRC").Value
                ExpTableStru.MNOW = Rs8.Fields("NOWPRC").Value
                ExpTableStru.MPIC = Rs8.Fields("NOWPRC").Value
                ExpTableStru.MMEA = Rs8.Fields("MEA").Value

                ExpTableStru.MPQ = Rs8.Fields("QNTY").Value
                ExpTableStru.MCFT = Rs8.Fields("PACK").Value
                ExpTableStru.MNW = Rs8.Fields("NW").Value
                ExpTableStru.MGW = Rs8.Fields("GW").Value
                ' The two check boxes become the "Y" or "N" flags TODES and TODBS.
                If Me.ChkToDes.Checked Then
                    ExpTableStru.TODES = "Y"
                Else
                    ExpTableStru.TODES = "N"
                End If
                If Me.ChkToDbs.Checked = False Then
                    ExpTableStru.TODBS = "N"
                Else
                    ExpTableStru.TODBS = "Y"
                End If
                ' PiToMdb is called only when the OON seek finds a row, and only after every
                ' ExpTableStru value above has been set.
                ExpOdrToHistory.PiToMdb()
            End If
        Else
        End If

    End Sub
End Class
