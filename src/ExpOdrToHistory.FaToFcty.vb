' Writes one order item into a recordset keyed by NBR. The item is looked up by MNBR and inserted
' from ExpTableStru when absent, or merged into the stored row when present. On merge, the
' highest, best and current prices are each adjusted against the incoming price MC, and each has
' its own date stamp. The merged row's values are then copied onto the following rows in NBR order
' that share its OURNBR, so those rows stay identical. Rs1 and ExpTableStru are shared state that
' must be open and filled before the call.
Imports ADODB
Partial Module ExpOdrToHistory
    Public Sub FaToFcty()
        ' Runs only when MNBR is non-blank, since the lookup below always uses MNBR.
        If Trim(ExpTableStru.MNBR) <> "" Then
            ' Requery refreshes the recordset so the seek sees rows changed since it was opened.
            Rs1.Requery()
            ' Seek works only against the index named here, so the index has to be set before
            ' seeking.
            Rs1.Index = "NBR"
            ' adSeekFirstEQ positions on the first row whose NBR equals MNBR. When no row matches,
            ' the recordset is left at EOF, which the next test relies on.
            Rs1.Seek(ExpTableStru.MNBR, SeekEnum.adSeekFirstEQ)
            If Rs1.EOF Then
                ' For a new item, every price field starts at the incoming price MC, and all three
                ' price dates are today.
                Rs1.AddNew()
                Rs1.Fields("NBR").Value = ExpTableStru.MNBR
                Rs1.Fields("OURNBR").Value = ExpTableStru.MON
                Rs1.Fields("BRAND").Value = ExpTableStru.MBND
                Rs1.Fields("MODELA").Value = ExpTableStru.MDLA
                Rs1.Fields("MODELB").Value = ExpTableStru.MDLB
                Rs1.Fields("YEA").Value = ExpTableStru.MYE
                Rs1.Fields("UNIT").Value = ExpTableStru.MU
                Rs1.Fields("FCTYNBR").Value = ExpTableStru.FNBR
                Rs1.Fields("DES1").Value = ExpTableStru.MDS1
                Rs1.Fields("DES2").Value = ExpTableStru.MDS2
                Rs1.Fields("DES3").Value = ExpTableStru.MDS3
                Rs1.Fields("DES4").Value = ExpTableStru.MDS4
                Rs1.Fields("DES5").Value = ExpTableStru.MDS5
                Rs1.Fields("DES6").Value = ExpTableStru.MDS6
                Rs1.Fields("DES7").Value = ExpTableStru.MDS7
                Rs1.Fields("DES8").Value = ExpTableStru.MDS8
                Rs1.Fields("DES9").Value = ExpTableStru.MDS9
                Rs1.Fields("DES10").Value = ExpTableStru.MDS10
                Rs1.Fields("UNIT").Value = ExpTableStru.MU
                Rs1.Fields("FCTY").Value = ExpTableStru.MFA
                Rs1.Fields("QNTY").Value = ExpTableStru.MPQ
                Rs1.Fields("PACK").Value = ExpTableStru.MCFT
                Rs1.Fields("NW").Value = ExpTableStru.MNW
                Rs1.Fields("GW").Value = ExpTableStru.MGW
                Rs1.Fields("MEA").Value = ExpTableStru.MMEA
                Rs1.Fields("HIPRC").Value = ExpTableStru.MC
                Rs1.Fields("HDTE").Value = Today
                Rs1.Fields("NOWPRC").Value = ExpTableStru.MC
                Rs1.Fields("PDTE").Value = Today
                Rs1.Fields("BSTPRC").Value = ExpTableStru.MC
                Rs1.Fields("LDTE").Value = Today
                ' Fields not assigned above may still be DBNull after AddNew. They are filled with
                ' an empty string when their type is adVarWChar and with 0 otherwise, so the new
                ' row is saved without nulls.
                For i As Integer = 0 To Rs1.Fields.Count - 1
                    If IsDBNull(Rs1.Fields(i).Value) Then
                        If Rs1.Fields(i).Type = DataTypeEnum.adVarWChar Then
                            Rs1.Fields(i).Value = ""
                        Else
                            Rs1.Fields(i).Value = 0
                        End If
                    End If
                Next
                Rs1.Update()
            Else
                ' For an existing item, OURNBR and BRAND are always overwritten. Model, year,
                ' unit, factory number and descriptions change only when TODES is "Y".
                Rs1.Fields("OURNBR").Value = ExpTableStru.MON
                Rs1.Fields("BRAND").Value = ExpTableStru.MBND
                If ExpTableStru.TODES = "Y" Then
                    Rs1.Fields("MODELA").Value = ExpTableStru.MDLA
                    Rs1.Fields("MODELB").Value = ExpTableStru.MDLB
                    Rs1.Fields("YEA").Value = ExpTableStru.MYE
                    Rs1.Fields("YEA").Value = ExpTableStru.MYE
                    Rs1.Fields("UNIT").Value = ExpTableStru.MU
                    Rs1.Fields("FCTYNBR").Value = ExpTableStru.FNBR
                    Rs1.Fields("DES1").Value = ExpTableStru.MDS1
                    Rs1.Fields("DES2").Value = ExpTableStru.MDS2
                    Rs1.Fields("DES3").Value = ExpTableStru.MDS3
                    Rs1.Fields("DES4").Value = ExpTableStru.MDS4
                    Rs1.Fields("DES5").Value = ExpTableStru.MDS5
                    Rs1.Fields("DES6").Value = ExpTableStru.MDS6
                    Rs1.Fields("DES7").Value = ExpTableStru.MDS7
                    Rs1.Fields("DES8").Value = ExpTableStru.MDS8
                    Rs1.Fields("DES9").Value = ExpTableStru.MDS9
                    Rs1.Fields("DES10").Value = ExpTableStru.MDS10
                    Rs1.Fields("UNIT").Value = ExpTableStru.MU
                End If
                ' Outside the TODES branch, a non-blank factory number and any nonzero measure,
                ' quantity, pack or weight still overwrite, so blanks and zeros never erase stored
                ' values.
                If Trim(ExpTableStru.FNBR) <> "" Then Rs1.Fields("FCTYNBR").Value = ExpTableStru.FNBR
                If ExpTableStru.MMEA <> 0 Then Rs1.Fields("MEA").Value = ExpTableStru.MMEA
                If ExpTableStru.MPQ <> 0 Then Rs1.Fields("QNTY").Value = ExpTableStru.MPQ
                If ExpTableStru.MCFT <> 0 Then Rs1.Fields("PACK").Value = ExpTableStru.MCFT
                If ExpTableStru.MNW <> 0 Then Rs1.Fields("NW").Value = ExpTableStru.MNW
                If ExpTableStru.MGW <> 0 Then Rs1.Fields("GW").Value = ExpTableStru.MGW
                ' Null or zero prices are first filled with MC and dated today, so the comparisons
                ' below always work on numbers.
                If IsDBNull(Rs1.Fields("BSTPRC").Value) OrElse Rs1.Fields("BSTPRC").Value = 0 Then Rs1.Fields("BSTPRC").Value = ExpTableStru.MC : Rs1.Fields("LDTE").Value = Today
                If IsDBNull(Rs1.Fields("HIPRC").Value) OrElse Rs1.Fields("HIPRC").Value = 0 Then Rs1.Fields("HIPRC").Value = ExpTableStru.MC : Rs1.Fields("HDTE").Value = Today
                If IsDBNull(Rs1.Fields("NOWPRC").Value) OrElse Rs1.Fields("NOWPRC").Value = 0 Then Rs1.Fields("NOWPRC").Value = ExpTableStru.MC : Rs1.Fields("PDTE").Value = Today
                ' The best price only moves down and the high price only moves up. Example: stored
                ' BSTPRC 12, HIPRC 15 and NOWPRC 14 with MC 10 give BSTPRC 10 with LDTE today,
                ' leave HIPRC at 15, and set NOWPRC to 10 with PDTE today. An MC of 0 never lowers
                ' the best price.
                If ExpTableStru.MC <> 0 And Rs1.Fields("BSTPRC").Value > ExpTableStru.MC Then Rs1.Fields("BSTPRC").Value = ExpTableStru.MC : Rs1.Fields("LDTE").Value = Today
                If Rs1.Fields("HIPRC").Value < ExpTableStru.MC Then Rs1.Fields("HIPRC").Value = ExpTableStru.MC : Rs1.Fields("HDTE").Value = Today
                ' The current price follows MC whenever MC is nonzero and differs. Its date
                ' changes only when the price actually changes.
                If ExpTableStru.MC <> 0 Then
                    If Rs1.Fields("NOWPRC").Value <> ExpTableStru.MC Then Rs1.Fields("NOWPRC").Value = ExpTableStru.MC : Rs1.Fields("PDTE").Value = Today
                End If
                Rs1.Update()
                ' These variables hold a snapshot of the merged row, taken after Update, which the
                ' loop below copies onto sibling rows.
                Dim out, no, brand, modela, modelb, ye, fc, qnty, pck, nw, gw, des1, des2, des3, des4, des5 As Object
                Dim des6, des7, des8, des9, des10, unit, his, bst, now, mea, fa, hdte, ldte, pdte As Object
                out = Rs1.Fields("OURNBR").Value
                no = Rs1.Fields("NBR").Value
                brand = Rs1.Fields("BRAND").Value
                modela = Rs1.Fields("MODELA").Value
                modelb = Rs1.Fields("MODELB").Value
                ye = Rs1.Fields("YEA").Value
                fc = Rs1.Fields("FCTYNBR").Value
                qnty = Rs1.Fields("QNTY").Value
                pck = Rs1.Fields("PACK").Value
                nw = Rs1.Fields("NW").Value
                gw = Rs1.Fields("GW").Value
                des1 = Rs1.Fields("DES1").Value
                des2 = Rs1.Fields("DES2").Value
                des3 = Rs1.Fields("DES3").Value
                des4 = Rs1.Fields("DES4").Value
                des5 = Rs1.Fields("DES5").Value
                des6 = Rs1.Fields("DES6").Value
                des7 = Rs1.Fields("DES7").Value
                des8 = Rs1.Fields("DES8").Value
                des9 = Rs1.Fields("DES9").Value
                des10 = Rs1.Fields("DES10").Value
                unit = Rs1.Fields("UNIT").Value
                his = Rs1.Fields("HIPRC").Value
                bst = Rs1.Fields("BSTPRC").Value
                now = Rs1.Fields("NOWPRC").Value
                mea = Rs1.Fields("MEA").Value
                fa = ExpTableStru.MFA
                hdte = Rs1.Fields("HDTE").Value
                ldte = Rs1.Fields("LDTE").Value
                pdte = Rs1.Fields("PDTE").Value
                ' The loop walks forward from the merged row in NBR index order. The first row
                ' visited is the merged row itself, which matches OURNBR and is rewritten with its
                ' own values.
                While Not Rs1.EOF
                    If Rs1.Fields("OURNBR").Value = out Then
                        Rs1.Fields("BRAND").Value = brand
                        Rs1.Fields("MODELA").Value = modela
                        Rs1.Fields("MODELB").Value = modelb
                        Rs1.Fields("YEA").Value = ye
                        Rs1.Fields("FCTYNBR").Value = fc
                        Rs1.Fields("QNTY").Value = qnty
                        Rs1.Fields("PACK").Value = pck
                        Rs1.Fields("NW").Value = nw
                        Rs1.Fields("GW").Value = gw
                        Rs1.Fields("DES1").Value = des1
                        Rs1.Fields("DES2").Value = des2
                        Rs1.Fields("DES3").Value = des3
                        Rs1.Fields("DES4").Value = des4
                        Rs1.Fields("DES5").Value = des5
                        Rs1.Fields("DES6").Value = des6
                        Rs1.Fields("DES7").Value = des7
                        Rs1.Fields("DES8").Value = des8
                        Rs1.Fields("DES9").Value = des9
                        Rs1.Fields("DES10").Value = des10
                        Rs1.Fields("UNIT").Value = unit
                        Rs1.Fields("HIPRC").Value = his
                        Rs1.Fields("BSTPRC").Value = bst
                        Rs1.Fields("NOWPRC").Value = now
                        Rs1.Fields("MEA").Value = mea
                        ' Each matching row receives the snapshot, with FCTY taken from MFA, and
                        ' is saved before the cursor moves on.
                        Rs1.Fields("FCTY").Value = ExpTableStru.MFA
                        Rs1.Fields("HDTE").Value = hdte
                        Rs1.Fields("LDTE").Value = ldte
                        Rs1.Fields("PDTE").Value = pdte
                        Rs1.Update()
                        Rs1.MoveNext()
                    Else
                        ' At the first row whose OURNBR differs, MoveLast followed by MoveNext
                        ' puts the cursor at EOF and ends the loop. Rows further on that share the
                        ' same OURNBR are not reached.
                        Rs1.MoveLast()
                        Rs1.MoveNext()
                    End If
                End While
            End If
        End If
    End Sub

End Module
