' Adjusts a lower-level material's base order quantity (BEODRQ) in Rs1 and reconciles it with the
' matching Rs4 record, both found by seeking MlowNbr1. It first takes any MRPCLOSEBEODRQ back out
' of Rs4's ODRQ. Then, depending on RPTMRK and the LPHQ values, it either reduces BEODRQ by
' LowBeodrQNeedLessQ times MlowAcq or raises it to an overflow quantity. Finally it clamps
' negative Rs4 quantities to zero, takes the larger of BEODRQ and LPHQ as the need, and clears
' BEODRQ when stock plus order already cover it.
Partial Public Class FrmNoMrpMatOdrStm
    Inherits Form

    Sub AddOrLessLowNbrQ()
        Rs1.Requery() : Rs1.Index = "MATNBR"
        Rs1.Seek(MlowNbr1)
        If Rs1.EOF = False Then
            LowLphQ = Format$(Rs1.Fields("LPHQ").Value, "####0.####")
            ' Each value is rounded to four decimals by Format$ before CDbl, so comparisons use
            ' the rounded figures; a positive close quantity or a positive ACQ triggers the
            ' return.
            If CDbl(Format$(Rs1.Fields("MRPCLOSEBEODRQ").Value, "####0.####")) > CDbl(Format$(0, "####0.####")) Or CDbl(Format$(Rs1.Fields("ACQ").Value, "####0.####")) > CDbl(Format$(0, "####0.####")) Then
                '差異量為+值 ,爭量低階晚卻下降序發
                Rs4.Seek(MlowNbr1)
                If Rs4.EOF = False Then
                    ' MRPCLOSEBEODRQ is zeroed after being subtracted, so a later call takes
                    ' nothing more out of ODRQ for it.
                    Rs4.Fields("ODRQ").Value = Format$(Rs4.Fields("ODRQ").Value, "####0.####") - Format$(Rs1.Fields("MRPCLOSEBEODRQ").Value, "####0.####")
                    Rs4.Update()
                    Rs1.Fields("MRPCLOSEBEODRQ").Value = 0
                    Rs1.Update()
                End If
            End If

            ' The pre-adjustment BEODRQ is kept so the overflow branch raises BEODRQ only when the
            ' chosen quantity is larger.
            OldBeodrq = Format$(Rs1.Fields("BEODRQ").Value, "####0.####")
            If Rs1.Fields("RPTMRK").Value = "*" Then

                ' Example: LowBeodrQNeedLessQ 2 and MlowAcq 3 give 6; BEODRQ 10 becomes 4, while
                ' BEODRQ 5 is smaller than the reduction, so BEODRQ and LowBeodrqCanLess both drop
                ' to 0.
                LowBeodrqCanLess = Format$(Format$(LowBeodrQNeedLessQ, "####0.####") * Format$(MlowAcq, "####0.####"), "####0.####")

                If CDbl(Format$(LowBeodrqCanLess, "####0.####")) > CDbl(Format$(0, "####0.####")) Then
                    If CDbl(Format$(LowBeodrqCanLess, "####0.####")) <= CDbl(Format$(Rs1.Fields("BEODRQ").Value, "####0.####")) Then
                        ' THEN LOW PROCESS MATERIAL ME TO CAN LESS BEODRQ SELECT CHOOSE "是 "
                        Rs1.Fields("BEODRQ").Value = Format$(Rs1.Fields("BEODRQ").Value, "####0.####") - Format$(LowBeodrQNeedLessQ, "####0.####") * Format$(MlowAcq, "####0.####")
                    Else
                        LowBeodrqCanLess = 0
                        Rs1.Fields("BEODRQ").Value = 0
                    End If
                Else
                    LowBeodrqCanLess = 0
                End If
            Else
                ' ChooseQty is the larger of UpperLphQ times MlowAcq and LowLphQ; e.g. UpperLphQ
                ' 2, MlowAcq 3 and LowLphQ 5 give 6.
                If (LowLphQ > 0) Or (UpperLphQ > 0) Then
                    '沒有子一階用料則溢訂回推庫存
                    If CDbl(Format$(Format$(UpperLphQ, "####0.####") * Format$(MlowAcq, "####0.####"), "####0.####")) > CDbl(Format$(LowLphQ, "####0.####")) Then
                        ChooseQty = Format$(Format$(UpperLphQ, "####0.####") * Format$(MlowAcq, "####0.####"), "####0.####")
                    Else
                        ChooseQty = LowLphQ
                    End If
                    If ChooseQty > OldBeodrq Then
                        ',選取溢訂量有大於基礎需求量則選取溢訂
                        Rs1.Fields("BEODRQ").Value = ChooseQty
                    End If
                Else
                    ' With no LPHQ on either level, the same reduction is applied, but the
                    ' remaining quantity is checked against zero; a negative result zeroes both
                    ' BEODRQ and LowBeodrqCanLess.
                    LowBeodrqCanLess = Format$(Format$(Rs1.Fields("BEODRQ").Value, "####0.####") - Format$(LowBeodrQNeedLessQ, "####0.####") * Format$(MlowAcq, "####0.####"), "####0.####")
                    If CDbl(Format$(Format$(Rs1.Fields("BEODRQ").Value, "####0.####") - Format$(LowBeodrQNeedLessQ, "####0.####") * Format$(MlowAcq, "####0.####"), "####0.####")) >= CDbl(Format$(0, "####0.####")) Then
                        '有指定子一階用量則扣低階溢訂
                        Rs1.Fields("BEODRQ").Value = Format$(Rs1.Fields("BEODRQ").Value, "####0.####") - Format$(LowBeodrQNeedLessQ, "####0.####") * Format$(MlowAcq, "####0.####")
                    Else
                        LowBeodrqCanLess = 0
                        Rs1.Fields("BEODRQ").Value = 0
                    End If
                End If
            End If

            ' The adjusted Rs1 record is saved before Rs4 is requeried and read.
            Rs1.Fields("USTEP").Value = "Y" : Rs1.Update()
            Rs4.Requery() : Rs4.Index = "MATNBR"
            Rs4.Seek(MlowNbr1)
            If Rs4.EOF = False Then
                ' Negative ACQ, ODRQ and STKQ are written back to Rs4 as 0, whereas LSTKQ and LPHQ
                ' are only clamped in the variables and the record keeps its value.
                If CDbl(Format$(Rs4.Fields("ACQ").Value, "#####0.####")) < CDbl(Format$(0, "####0.####")) Then Rs4.Fields("ACQ").Value = 0 : Rs4.Update()
                If CDbl(Format$(Rs4.Fields("ODRQ").Value, "#####0.####")) < CDbl(Format$(0, "####0.####")) Then Rs4.Fields("ODRQ").Value = 0 : Rs4.Update()
                If CDbl(Format$(Rs4.Fields("STKQ").Value, "#####0.####")) < CDbl(Format$(0, "####0.####")) Then Rs4.Fields("STKQ").Value = 0 : Rs4.Update()
                MMACQ = Format$(Rs4.Fields("ACQ").Value, "#####0.####")
                MMSTQ = Format$(Rs4.Fields("STKQ").Value, "#####0.####")
                MMODQ = Format$(Rs4.Fields("ODRQ").Value, "#####0.####")
                If CDbl(Format$(Rs4.Fields("LSTKQ").Value, "#####0.####")) > CDbl(Format$(0, "####0.####")) Then MMLSQ = Format$(Rs4.Fields("LSTKQ").Value, "#####0.####") Else MMLSQ = Format$(0, "####0.####")
                If CDbl(Format$(Rs4.Fields("LPHQ").Value, "#####0.####")) > CDbl(Format$(0, "####0.####")) Then MMLPQ = Format$(Rs4.Fields("LPHQ").Value, "#####0.####") Else MMLPQ = Format$(0, "####0.####")

                ' MADDQ is the larger of BEODRQ and LPHQ, with STEP marked either way; HSMRK gets
                ' "X" only when LPHQ wins and LOWNBR is not blank.
                If CDbl(Format$(Rs1.Fields("BEODRQ").Value, "####0.####")) < CDbl(Format$(MMLPQ, "####0.####")) Then
                    MADDQ = Format$(MMLPQ, "####0.####") : Rs1.Fields("STEP").Value = "*"
                    If Trim$(Rs1.Fields("LOWNBR").Value) <> "" Then Rs1.Fields("HSMRK").Value = "X"
                Else : MADDQ = Format$(Rs1.Fields("BEODRQ").Value, "####0.####") : Rs1.Fields("STEP").Value = "*"
                End If
                ' Example: STKQ 3 plus ODRQ 4 gives 7, which covers a MADDQ of 6, so BEODRQ
                ' becomes 0; a MADDQ of 8 would be stored as BEODRQ.
                If CDbl(Format$(MMSTQ, "####0.####")) + CDbl(Format$(MMODQ, "####0.####")) >= CDbl(Format$(MADDQ, "####0.####")) Then
                    Rs1.Fields("BEODRQ").Value = 0
                Else : Rs1.Fields("BEODRQ").Value = MADDQ
                End If
                Rs1.Update()
            End If
        End If
    End Sub

End Class
