' Recomputes the pending order quantity BEODRQ for each Rs1 material row marked LSTEP "Y", using
' that material's quantities in Rs4, and then calls DoMatodrAddMakeProcedure. Rows are walked in
' MATNBR order. Each row's old BEODRQ is saved to PREVBODQ before it is rewritten, and its STEP
' flag is set to "*" or cleared. Negative ACQ, ODRQ and STKQ values found in Rs4 are written back
' as zero along the way.
Imports ADODB
Imports ADOX
Partial Public Class FrmNoMrpMatOdrStm
    Inherits Form


    Sub DoNomRPMatodrChkMakeStockA()

        ' Requery reloads Rs1 so the walk sees values written by earlier steps.
        Rs1.Requery()
        Rs1.Index = "MATNBR"
        Rs1.MoveFirst()
        Do Until Rs1.EOF
            ' Rows not marked "Y" are passed over untouched.
            If Trim(Rs1.Fields("LSTEP").Value) <> "Y" Then
                GoTo Skip
            End If

            MfaBom.MATN = Rs1.Fields("MATNBR").Value
            MlowNbr = Rs1.Fields("LOWNBR").Value

            MADDQ = Format(Rs1.Fields("BEODRQ").Value, "####0.####")

            ' PREVBODQ is saved before any change, so it is recorded even when no Rs4 row matches
            ' and BEODRQ stays as it was.
            Rs1.Fields("PREVBODQ").Value = CDbl(Format(Rs1.Fields("BEODRQ").Value, "####0.####"))
            Rs1.Update()

            Rs4.Requery()
            Rs4.Index = "MATNBR"
            ' When no Rs4 row has this material, EOF is true and the rest of the row's processing
            ' is skipped.
            Rs4.Seek(MfaBom.MATN, ADODB.SeekEnum.adSeekFirstEQ)

            If Rs4.EOF = False Then
                ' Negative balances are stored back as zero, so the figures below and any later
                ' reads use the clamped values.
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
                ' LSTKQ and LPHQ count only when positive; otherwise zero is used.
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

                ' Example: ODRQ 5 plus STKQ 3, minus ACQ 2, minus LSTKQ 0, gives 6.
                MBODQ = Format(MMODQ + MMSTQ - MMACQ - MMLSQ, "####0.####")

                If MBODQ > 0 Then
                    ' If MBODQ already covers BEODRQ, nothing is added. Otherwise the shortfall is
                    ' raised to at least LPHQ: with BEODRQ 10, MBODQ 6 and LPHQ 5, the shortfall
                    ' of 4 becomes 5.
                    If CDbl(Format(Format(MBODQ, "####0.####") - Format(Rs1.Fields("BEODRQ").Value, "####0.####"), "####0.####")) >= CDbl(Format(0, "####0.####")) Then
                        MADDQ = 0
                    Else
                        If CDbl(Format(Format(Rs1.Fields("BEODRQ").Value, "####0.####") - Format(MBODQ, "####0.####"), "####0.####")) < CDbl(Format(MMLPQ, "####0.####")) Then
                            MADDQ = Format(MMLPQ, "####0.####")
                        Else
                            MADDQ = Format(Format(Rs1.Fields("BEODRQ").Value, "####0.####") - Format(MBODQ, "####0.####"), "####0.####")
                        End If
                    End If
                    Rs1.Fields("STEP").Value = "*"
                Else
                    ' When MBODQ is not positive, BEODRQ is kept, and STEP is flagged only if it
                    ' is below LPHQ.
                    If CDbl(Format(Rs1.Fields("BEODRQ").Value, "####0.####")) < CDbl(Format(MMLPQ, "####0.####")) Then
                        MADDQ = Format(Rs1.Fields("BEODRQ").Value, "####0.####")
                        Rs1.Fields("STEP").Value = "*"
                    Else
                        MADDQ = Format(Rs1.Fields("BEODRQ").Value, "####0.####")
                        Rs1.Fields("STEP").Value = ""
                    End If
                End If

                Rs1.Fields("BEODRQ").Value = MADDQ
                Rs1.Update()
            End If
Skip:
            Rs1.MoveNext()
        Loop
        ' Runs once, after every row has been processed.
        DoMatodrAddMakeProcedure()
    End Sub

End Class
