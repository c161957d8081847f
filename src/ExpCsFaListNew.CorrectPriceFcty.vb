' Keeps one row's price bounds in step with a new price MC, then copies that row's values to
' related rows. CorrectPriceFcty seeks the Rs8 row whose NBR matches ONBR. It fills empty or zero
' prices with MC, lowers BSTPRC or raises HIPRC when MC falls outside them, and stamps each
' changed price's date with NDATE. It then rereads that row into the MT fields and writes those
' values, plus MFA as FCTY, into the run of rows from OURNBR key OON that share its OURNBR.
' Finally it loads the OON row into the shared M variables and the TODES/TODBS flags and calls
' PiToMdb.
Partial Public Class ExpCsFaListNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Working copies of the ONBR row, declared without a type so each holds the field value as an
    ''' Object, DBNull included; they carry values from the reread into the rewrite loop.
    ''' </summary>
    Dim MTON, MTNBR, MTBND, MTDLA, MTDLB, MTYE, FTN, MTU, MTPQ, TCFT, TNW, TGW, MTDS1, MTDS2, MTDS3, MTDS4,
        MTDS5, MTDS6, MTDS7, MTDS8, MTDS9, MTDS10, MTHI, MTBST, MTNOW, MTMEA, MTMFA, MTHD, MTLD, MTPD
    Dim MTSASON As String

    ''' <summary>
    ''' ONBR, OON, MC, NDATE and MFA must be set before the call; when no row has NBR equal to ONBR,
    ''' the Else branch is empty and nothing is written.
    ''' </summary>
    Sub CorrectPriceFcty()
        Rs8.Requery()
        Rs8.Index = "NBR"
        Rs8.Seek(ONBR)
        With ProSinMdl01.Rs8
            If Not .EOF Then
                ' A null or zero price counts as unset and takes MC with its date set to NDATE;
                ' for example, BSTPRC 0 with MC 10 becomes 10 and LDTE is set to NDATE.
                If IsDBNull(.Fields("BSTPRC").Value) = True OrElse .Fields("BSTPRC").Value = 0 Then
                    .Fields("BSTPRC").Value = MC
                    .Fields("LDTE").Value = NDATE
                End If
                If IsDBNull(.Fields("HIPRC").Value) = True OrElse .Fields("HIPRC").Value = 0 Then
                    .Fields("HIPRC").Value = MC
                    .Fields("HDTE").Value = NDATE
                End If
                If IsDBNull(.Fields("NOWPRC").Value) = True OrElse .Fields("NOWPRC").Value = 0 Then
                    .Fields("NOWPRC").Value = MC
                    .Fields("PDTE").Value = NDATE
                End If
                ' An MC of 0 cannot lower BSTPRC; for example, BSTPRC 12 with MC 10 becomes 10 and
                ' LDTE is set to NDATE.
                If MC <> 0 And .Fields("BSTPRC").Value > MC Then
                    .Fields("BSTPRC").Value = MC
                    .Fields("LDTE").Value = NDATE
                End If
                ' HIPRC is raised whenever MC exceeds it; for example, HIPRC 8 with MC 10 becomes
                ' 10 and HDTE is set to NDATE.
                If .Fields("HIPRC").Value < MC Then
                    .Fields("HIPRC").Value = MC
                    .Fields("HDTE").Value = NDATE
                End If
                If MC <> 0 Then
                    If .Fields("BSTPRC").Value > MC Then
                        .Fields("BSTPRC").Value = MC
                        .Fields("LDTE").Value = NDATE
                    End If
                    If .Fields("HIPRC").Value < MC Then
                        .Fields("HIPRC").Value = MC
                        .Fields("HDTE").Value = NDATE
                    End If
                    If .Fields("NOWPRC").Value <> MC Then
                    End If
                End If
                ' Update commits the price changes so that the requery and the reread below see
                ' them.
                .Update()
                Rs8.Requery()
                Rs8.Index = "NBR"
                Rs8.Seek(ONBR)
                If Rs8.EOF = False Then
                    ' The row is captured into the MT fields here because the OURNBR seek below
                    ' moves the cursor away from it.
                    MTON = .Fields("OURNBR").Value
                    MTNBR = .Fields("NBR").Value
                    MTBND = .Fields("BRAND").Value
                    MTDLA = .Fields("MODELA").Value
                    MTDLB = .Fields("MODELB").Value
                    MTYE = .Fields("YEA").Value
                    FTN = .Fields("FCTYNBR").Value
                    MTPQ = .Fields("QNTY").Value
                    TCFT = .Fields("PACK").Value
                    TNW = .Fields("NW").Value
                    TGW = .Fields("GW").Value
                    MTDS1 = .Fields("DES1").Value
                    MTDS2 = .Fields("DES2").Value
                    MTDS3 = .Fields("DES3").Value
                    MTDS4 = .Fields("DES4").Value
                    MTDS5 = .Fields("DES5").Value
                    MTDS6 = .Fields("DES6").Value
                    MTDS7 = .Fields("DES7").Value
                    MTDS8 = .Fields("DES8").Value
                    MTDS9 = .Fields("DES9").Value
                    MTDS10 = .Fields("DES10").Value
                    MTU = .Fields("UNIT").Value
                    MTHI = .Fields("HIPRC").Value
                    MTBST = .Fields("BSTPRC").Value
                    MTNOW = .Fields("NOWPRC").Value
                    MTMEA = .Fields("MEA").Value
                    MTMFA = MFA
                    MTHD = .Fields("HDTE").Value
                    MTLD = .Fields("LDTE").Value
                    MTPD = .Fields("PDTE").Value
                    ' CStr needs a non-null SASONBR, since converting DBNull to String throws.
                    MTSASON = CStr(.Fields("SASONBR").Value)
                    ' On the OURNBR index, rows with equal OURNBR form a consecutive run, so the
                    ' loop can start at OON and walk forward.
                    .Index = "OURNBR"
                    .Seek(OON)
                    If .EOF = False Then
                        Do While .EOF = False
                            ' Only rows whose OURNBR equals MTON, the value read from the ONBR
                            ' row, are rewritten; if OON's row has a different OURNBR, nothing is
                            ' copied.
                            If .Fields("OURNBR").Value = MTON Then
                                .Fields("BRAND").Value = MTBND
                                .Fields("MODELA").Value = MTDLA
                                .Fields("MODELB").Value = MTDLB
                                .Fields("YEA").Value = MTYE
                                .Fields("FCTYNBR").Value = FTN
                                .Fields("QNTY").Value = MTPQ
                                .Fields("PACK").Value = TCFT
                                .Fields("NW").Value = TNW
                                .Fields("GW").Value = TGW
                                .Fields("DES1").Value = MTDS1
                                .Fields("DES2").Value = MTDS2
                                .Fields("DES3").Value = MTDS3
                                .Fields("DES4").Value = MTDS4
                                .Fields("DES5").Value = MTDS5
                                .Fields("DES6").Value = MTDS6
                                .Fields("DES7").Value = MTDS7
                                .Fields("DES8").Value = MTDS8
                                .Fields("DES9").Value = MTDS9
                                .Fields("DES10").Value = MTDS10
                                .Fields("UNIT").Value = MTU
                                .Fields("HIPRC").Value = MTHI
                                .Fields("BSTPRC").Value = MTBST
                                .Fields("NOWPRC").Value = MTNOW
                                .Fields("MEA").Value = MTMEA
                                ' FCTY takes MFA directly rather than a value read from the ONBR
                                ' row.
                                .Fields("FCTY").Value = MFA
                                .Fields("HDTE").Value = MTHD
                                .Fields("LDTE").Value = MTLD
                                .Fields("PDTE").Value = MTPD
                                .Fields("SASONBR").Value = MTSASON
                                .Update()
                                .MoveNext()
                            Else
                                ' MoveLast followed by MoveNext puts the cursor past the last row,
                                ' so EOF ends the loop at the first row that does not match.
                                .MoveLast()
                                .MoveNext()
                            End If
                        Loop
                    End If
                End If
                ' Refreshing and seeking OON again makes the M variables below reflect the rows
                ' just rewritten.
                Rs8.Requery()
                Rs8.Index = "OURNBR"
                Rs8.Seek(OON)
                If .EOF = False Then
                    MON = .Fields("OURNBR").Value
                    FNBR = .Fields("FCTYNBR").Value
                    MBND = .Fields("BRAND").Value
                    MDLA = .Fields("MODELA").Value
                    MDLB = .Fields("MODELB").Value
                    MYE = .Fields("YEA").Value
                    MDS1 = .Fields("DES1").Value
                    MDS2 = .Fields("DES2").Value
                    MDS3 = .Fields("DES3").Value
                    MDS4 = .Fields("DES4").Value
                    MDS5 = .Fields("DES5").Value
                    MDS6 = .Fields("DES6").Value
                    MDS7 = .Fields("DES7").Value
                    MDS8 = .Fields("DES8").Value
                    MDS9 = .Fields("DES9").Value
                    MDS10 = .Fields("DES10").Value
                    ' MQ, MQUP and MUP are reset to 0, and MC, MNOW and MPIC all take NOWPRC, so
                    ' MC now holds the stored price rather than the one applied above.
                    MQ = 0
                    MU = .Fields("UNIT").Value
                    MQUP = 0
                    MUP = 0
                    MFA = .Fields("FCTY").Value
                    MC = .Fields("NOWPRC").Value
                    MNOW = .Fields("NOWPRC").Value
                    MPIC = .Fields("NOWPRC").Value
                    MMEA = .Fields("MEA").Value
                    MPQ = .Fields("QNTY").Value
                    MCFT = .Fields("PACK").Value
                    MNW = .Fields("NW").Value
                    MGW = .Fields("GW").Value
                    ' The two check boxes become the Y/N flags TODES and TODBS, set before PiToMdb
                    ' is called.
                    If ChkToDes.Checked = True Then
                        TODES = "Y"
                    Else
                        TODES = "N"
                    End If
                    If ChkToDbs.Checked = False Then
                        TODBS = "N"
                    Else
                        TODBS = "Y"
                    End If
                    ' PiToMdb runs only when the OON row was found, after all the M variables and
                    ' flags above are set.
                    PiToMdb()
                End If
            Else

            End If
        End With
    End Sub

End Class
