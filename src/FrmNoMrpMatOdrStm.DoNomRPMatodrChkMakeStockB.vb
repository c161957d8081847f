' Recomputes the BEODRQ quantity of selected Rs1 rows from the matching Rs4 quantities, after
' saving the old value in PREVBODQ and resetting negative Rs4 quantities to zero. Rows that end
' with STEP = "*" and a nonblank LOWNBR are flagged with HSMRK = "X". DoNomRPMatodrChkMakeStockB
' then runs DoNomRPMatodrChkMakeStockC in passes, and each pass clears every HSMRK it visits. For
' each flagged row, a pass computes PREVBODQ − BEODRQ and passes it on to DoChkLowNbrItem and
' DoChkLowNbrBeodrQ through shared form fields such as MATN and MlowNbr. Passes repeat while the
' previous pass found a flagged row.
Partial Public Class FrmNoMrpMatOdrStm
    Inherits System.Windows.Forms.Form

    Public Sub DoNomRPMatodrChkMakeStockB()
        Rs1.Requery()
        Rs1.Index = "MATNBR"
        Rs1.MoveFirst()
        Do While Rs1.EOF = False
            ' A row is processed only when LSTEP is blank or RPTMRK is "*". All other rows keep
            ' their BEODRQ unchanged.
            If Trim(Rs1.Fields("LSTEP").Value) = "" Or Trim(Rs1.Fields("RPTMRK").Value) = "*" Then
                MATN = Rs1.Fields("MATNBR").Value
                MlowNbr = Rs1.Fields("LOWNBR").Value

                MADDQ = Format(Rs1.Fields("BEODRQ").Value, "####0.####")
                ' PREVBODQ keeps the pre-recalculation BEODRQ. DoNomRPMatodrChkMakeStockC later
                ' subtracts the new BEODRQ from it to get the change.
                Rs1.Fields("PREVBODQ").Value = CDbl(Format(Rs1.Fields("BEODRQ").Value, "####0.####"))
                Rs1.Update()

                If Trim(Rs1.Fields("RPTMRK").Value) = "*" Then
                    ' For rows with RPTMRK "*", a positive MRPCLOSEBEODRQ is taken out of the Rs4
                    ' order quantity once. It is then zeroed, so a later run does not subtract it
                    ' again.
                    If CDbl(Format(Rs1.Fields("MRPCLOSEBEODRQ").Value, "####0.####")) > CDbl(Format(0, "####0.####")) Or CDbl(Format(Rs1.Fields("ACQ").Value, "####0.####")) > CDbl(Format(0, "####0.####")) Then
                        Rs4.Seek(MATN)
                        If Rs4.EOF = False Then
                            Rs4.Fields("ODRQ").Value = Format(Rs4.Fields("ODRQ").Value, "####0.####") - Format(Rs1.Fields("MRPCLOSEBEODRQ").Value, "####0.####")
                            Rs4.Update()

                            Rs1.Fields("MRPCLOSEBEODRQ").Value = 0
                            Rs1.Update()
                        End If
                    End If
                End If
                ' Rs4 is requeried and put on the MATNBR index before the Seek, so the quantities
                ' read next reflect the update above.
                Rs4.Requery()
                Rs4.Index = "MATNBR"
                Rs4.Seek(MATN)
                If Rs4.EOF = False Then
                    ' Negative ACQ, ODRQ and STKQ are written back as zero before use. The net
                    ' figure below never starts from a negative stored value.
                    If CDbl(Format(Rs4.Fields("ACQ").Value, "#####0.####")) < CDbl(Format(0, "####0.####")) Then
                        Rs4.Fields("ACQ").Value = 0
                        Rs4.Update()
                    End If
                    If CDbl(Format(Rs4.Fields("ODRQ").Value, "#####0.####")) < CDbl(Format(0, "####0.####")) Then
                        Rs4.Fields("ODRQ").Value = 0
                        Rs4.Update()
                    End If
                    If CDbl(Format(Rs4.Fields("STKQ").Value, "#####0.####")) < CDbl(Format(0, "####0.####")) Then
                        Rs4.Fields("STKQ").Value = 0
                        Rs4.Update()
                    End If

                    MMACQ = Format(Rs4.Fields("ACQ").Value, "#####0.####")
                    MMSTQ = Format(Rs4.Fields("STKQ").Value, "#####0.####")
                    MMODQ = Format(Rs4.Fields("ODRQ").Value, "#####0.####")

                    ' A non-positive LSTKQ counts as 0 in the net calculation. In the same way, a
                    ' non-positive LPHQ makes MMLPQ 0 below.
                    If CDbl(Format(Rs4.Fields("LSTKQ").Value, "#####0.####")) > CDbl(Format(0, "####0.####")) Then
                        MMLSQ = Format(Rs4.Fields("LSTKQ").Value, "#####0.####")
                    Else
                        MMLSQ = Format(0, "####0.####")
                    End If

                    If CDbl(Format(Rs4.Fields("LPHQ").Value, "#####0.####")) > CDbl(Format(0, "####0.####")) Then
                        MMLPQ = Format(Rs4.Fields("LPHQ").Value, "#####0.####")
                    Else
                        MMLPQ = Format(0, "####0.####")
                    End If

                    ' MBODQ is the expression ODRQ + STKQ − ACQ − LSTKQ, built from the clamped
                    ' values read above.
                    MBODQ = Format(MMODQ + MMSTQ - MMACQ - MMLSQ, "####0.####")
                    If MBODQ > 0 Then
                        ' The new quantity is chosen in these cases. If MBODQ covers BEODRQ,
                        ' nothing is added. Otherwise the shortfall is raised to at least MMLPQ.
                        ' For example, BEODRQ 100 and MBODQ 30 give a shortfall of 70. With MMLPQ
                        ' 50, MADDQ is 70; with MMLPQ 80, MADDQ is 80; with MBODQ 120, MADDQ is 0.
                        If CDbl(Format(Format(MBODQ, "####0.####") - Format(Rs1.Fields("BEODRQ").Value, "####0.####"), "####0.####")) >= CDbl(Format(0, "####0.####")) Then
                            MADDQ = 0
                        Else
                            If CDbl(Format(Format(Rs1.Fields("BEODRQ").Value, "####0.####") - Format(MBODQ, "####0.####"), "####0.####")) < CDbl(Format(MMLPQ, "####0.####")) Then
                                MADDQ = Format(MMLPQ, "####0.####")
                            Else
                                MADDQ = Format(Format(Rs1.Fields("BEODRQ").Value, "####0.####") - Format(MBODQ, "####0.####"), "####0.####")
                            End If
                        End If
                        ' Every outcome of a positive MBODQ marks STEP, even when MADDQ is 0. A
                        ' nonblank LOWNBR also queues the row for DoNomRPMatodrChkMakeStockC.
                        Rs1.Fields("STEP").Value = "*"
                        If Trim(Rs1.Fields("LOWNBR").Value) <> "" Then
                            Rs1.Fields("HSMRK").Value = "X"
                        End If
                    Else
                        ' With MBODQ at or below zero, BEODRQ is only raised to MMLPQ when it is
                        ' below it. Otherwise it is kept and STEP is cleared, and the row is not
                        ' flagged.
                        If CDbl(Format(Rs1.Fields("BEODRQ").Value, "####0.####")) < CDbl(Format(MMLPQ, "####0.####")) Then
                            MADDQ = Format(MMLPQ, "####0.####")
                            Rs1.Fields("STEP").Value = "*"
                            If Trim(Rs1.Fields("LOWNBR").Value) <> "" Then
                                Rs1.Fields("HSMRK").Value = "X"
                            End If
                        Else
                            MADDQ = Format(Rs1.Fields("BEODRQ").Value, "####0.####")
                            Rs1.Fields("STEP").Value = ""
                        End If
                    End If
                    ' BEODRQ is rewritten only when Rs4 has a row for MATN. Without one, only
                    ' PREVBODQ changed.
                    Rs1.Fields("BEODRQ").Value = MADDQ
                    Rs1.Update()
                End If
            End If
            Rs1.MoveNext()
        Loop

        ' DoNomRPMatodrChkMakeStockC sets DoAgain to "N" at its start and back to "Y" only if it
        ' handled a flagged row. This loop therefore runs at least one pass and stops after the
        ' first pass that finds no HSMRK "X".
        DoAgain = "Y"
        DoTimes = 1
1:
        If DoAgain = "Y" Then
            If DoTimes = 1 Then

                DoNomRPMatodrChkMakeStockC()
                DoTimes = DoTimes + 1
            ElseIf DoAgain = "Y" Then
                DoNomRPMatodrChkMakeStockC()
                DoTimes = DoTimes + 1
            Else
                Exit Sub
            End If
            GoTo 1
        End If

    End Sub
    ''' <summary>
    ''' Makes one pass over all Rs1 rows in MATNBR order, handling rows flagged with HSMRK "X" and
    ''' clearing HSMRK on every row.
    ''' </summary>
    Public Sub DoNomRPMatodrChkMakeStockC()
        DoAgain = "N"

        Rs1.Requery()
        Rs1.Index = "MATNBR"
        Rs1.MoveFirst()

2:
        ' Loops through the rows with GoTo 2 until EOF. MATN is reset from each row before any
        ' called routine reads it.
        If Rs1.EOF = False Then
            MATN = Rs1.Fields("MATNBR").Value
            MPRN = Rs1.Fields("MATNBR").Value
            DD1 = Rs1.Fields("GMAKENBR").Value
            CC1 = Rs1.Fields("BEODRQ").Value
            UpperLphQ = Format(Rs1.Fields("LPHQ").Value, "####0.####")

            If Trim(Rs1.Fields("HSMRK").Value) = "X" Then
                MATN = Rs1.Fields("MATNBR").Value
                MPRN = Rs1.Fields("MATNBR").Value
                MlowNbr = Rs1.Fields("LOWNBR").Value
                ' LowBeodrQNeedLessQ is the amount BEODRQ dropped in DoNomRPMatodrChkMakeStockB.
                ' For example, PREVBODQ 100 and a new BEODRQ of 70 give 30.
                LowBeodrQNeedLessQ = Format(Format(Rs1.Fields("PREVBODQ").Value, "####0.####") - Format(Rs1.Fields("BEODRQ").Value, "####0.####"), "####0.####")
                ' Only rows with RPTMRK "*" may pass a negative change, meaning an increase. For
                ' other rows an increase is treated as 0.
                If Trim(Rs1.Fields("RPTMRK").Value) <> "*" Then
                    If LowBeodrQNeedLessQ < 0 Then
                        LowBeodrQNeedLessQ = 0
                    End If
                End If
                LowPacqNeedLessQ = 0
                DoChkLowNbrItem()
                DoChkLowNbrBeodrQ()

                ' The called routines run between here and the next step, so Rs1 is requeried and
                ' repositioned by MATN before the flag is cleared on the right row.
                Rs1.Requery()
                Rs1.Index = "MATNBR"
                Rs1.Seek(MATN)
                Rs1.Fields("HSMRK").Value = ""
                Rs1.Update()

                ' "X" records that this pass handled a flagged row. It is turned into "Y" at the
                ' end, so the caller runs another pass.
                DoAgain = "X"

                ' Requerying again and seeking MATN puts the cursor back on this row, so MoveNext
                ' continues with the next MATNBR.
                Rs1.Requery()
                Rs1.Index = "MATNBR"
                Rs1.Seek(MATN)
            Else
                Rs1.Fields("HSMRK").Value = ""
                Rs1.Update()

                Rs1.Requery()
                Rs1.Index = "MATNBR"
                Rs1.Seek(MATN)
            End If

            Rs1.MoveNext()
            GoTo 2
        End If

        If DoAgain = "X" Then
            DoAgain = "Y"
        End If

    End Sub
    ''' <summary>
    ''' Starting from the Rs27 row keyed by MATN and MlowNbr, follows UPNBR/GMAKENBR links upward
    ''' for at most four rows. When a row with UPSTEP 0 is reached, its UPNBR goes to
    ''' CreateNeedMakeBom as Bom0StepNbr, with MATN as NeedBomNbr.
    ''' </summary>
    Public Sub DoChkLowNbrItem()

        Rs27.Requery()
        Rs27.Index = "GMKNOLOW1"
        Rs27.Seek(New Object() {MATN, MlowNbr})
        If Rs27.EOF = False Then
            MUpNbrA = Rs27.Fields("UPNBR").Value
            MLowNbrA = Rs27.Fields("GMAKENBR").Value
            BomStep = Rs27.Fields("UPSTEP").Value + 1

            ' A nonzero UPSTEP means the row has a parent level. The next Seek uses the UPNBR and
            ' GMAKENBR just read as the key. A failed Seek at any level ends the walk without
            ' calling CreateNeedMakeBom.
            If Trim(Rs27.Fields("UPSTEP").Value) <> 0 Then
                Rs27.Requery()
                Rs27.Index = "GMKNOLOW1"
                Rs27.Seek(New Object() {MUpNbrA, MLowNbrA})
                If Rs27.EOF = False Then
                    MUpNbrA = Rs27.Fields("UPNBR").Value
                    MLowNbrA = Rs27.Fields("GMAKENBR").Value
                    BomStep = Rs27.Fields("UPSTEP").Value + 1

                    If Trim(Rs27.Fields("UPSTEP").Value) <> 0 Then
                        Rs27.Requery()
                        Rs27.Index = "GMKNOLOW1"
                        Rs27.Seek(New Object() {MUpNbrA, MLowNbrA})
                        If Rs27.EOF = False Then
                            MUpNbrA = Rs27.Fields("UPNBR").Value
                            MLowNbrA = Rs27.Fields("GMAKENBR").Value
                            BomStep = Rs27.Fields("UPSTEP").Value + 1

                            ' At the fourth row CreateNeedMakeBom is called whenever the Seek
                            ' succeeds, whatever that row's UPSTEP is. BomStep keeps the UPSTEP +
                            ' 1 of the last row whose UPSTEP was checked.
                            If Trim(Rs27.Fields("UPSTEP").Value) <> 0 Then
                                Rs27.Requery()
                                Rs27.Index = "GMKNOLOW1"
                                Rs27.Seek(New Object() {MUpNbrA, MLowNbrA})
                                If Rs27.EOF = False Then
                                    Bom0StepNbr = Rs27.Fields("UPNBR").Value
                                    NeedBomNbr = MATN
                                    CreateNeedMakeBom()
                                Else
                                End If
                            Else
                                Bom0StepNbr = Rs27.Fields("UPNBR").Value
                                NeedBomNbr = MATN
                                CreateNeedMakeBom()
                            End If
                        Else
                        End If
                    Else
                        Bom0StepNbr = Rs27.Fields("UPNBR").Value
                        NeedBomNbr = MATN
                        CreateNeedMakeBom()
                    End If
                Else
                End If
            Else
                Bom0StepNbr = Rs27.Fields("UPNBR").Value
                NeedBomNbr = MATN
                CreateNeedMakeBom()
            End If
        End If
    End Sub

End Class
