' Turns the current Rs1 row into a formatted unit price, FLD8, and a line amount, SAMT, for the
' selected print form. The OptDci radio buttons pick how many decimals are used. For the PIEXCEL,
' PIFBND and PIBIG forms it also adds the row's measurement and gross weight into the running
' totals TTMEA and TTGW. This method only adds to those totals and never resets them, so each call
' counts one row. The price comes from UPUDR when OptKind2 is checked and from QUP otherwise, and
' for CNPIEXCEL the final block overwrites both outputs with UPBRANCH.
Imports ADODB
Partial Public Class ExpPiQtP
    Inherits System.Windows.Forms.Form

    Public Sub Fld8Excel()
        If PRTFORM = "PIEXCEL" Or PRTFORM = "PIFBND" Or PRTFORM = "PIBIG" Then
            ' When FRTCAC is "2", a row whose CFTCBM is "1" is multiplied by CftToCbmRate.
            ' Otherwise, a row whose CFTCBM is "2" is multiplied by CbmToCftRate. Every other row
            ' adds MEA * QTY unconverted.
            If FRTCAC = "2" Then
                If Rs1.Fields("CFTCBM").Value = "1" Then
                    TTMEA = TTMEA + Rs1.Fields("MEA").Value * CftToCbmRate * Rs1.Fields("QTY").Value
                Else
                    TTMEA = TTMEA + Rs1.Fields("MEA").Value * Rs1.Fields("QTY").Value
                End If
            Else
                If Rs1.Fields("CFTCBM").Value = "2" Then
                    TTMEA = TTMEA + Rs1.Fields("MEA").Value * CbmToCftRate * Rs1.Fields("QTY").Value
                Else
                    TTMEA = TTMEA + Rs1.Fields("MEA").Value * Rs1.Fields("QTY").Value
                End If
            End If
            ' GW is scaled from QNTY units to QTY units: GW 20, QNTY 10 and QTY 25 add 20 / 10 *
            ' 25 = 50. A null or zero QNTY skips the row, which keeps the division from failing.
            If Not IsDBNull(Rs1.Fields("QNTY").Value) AndAlso Rs1.Fields("QNTY").Value <> 0 Then
                TTGW = TTGW + (Rs1.Fields("GW").Value / Rs1.Fields("QNTY").Value * Rs1.Fields("QTY").Value)
            End If

            ' SAMT multiplies the already rounded price, not the raw one, so the amount agrees
            ' with the printed price. For example, 3.14159 with three decimals prints 3.142, and
            ' 100 units give 314.20 rather than 314.16. Math.Round rounds halves to even here.
            If OptKind2.Checked Then
                If OptDci0.Checked Then
                    ' The all-# pattern has no 0 placeholder, so a price that rounds to zero
                    ' formats as an empty string.
                    FLD8 = Format(Math.Round(Rs1.Fields("UPUDR").Value), "##########")
                    SAMT = Format(Math.Round(Math.Round(Rs1.Fields("UPUDR").Value) * Rs1.Fields("QTY").Value, 2), "######0.00")
                ElseIf OptDci1.Checked Then
                    FLD8 = Format(Math.Round(Rs1.Fields("UPUDR").Value, 1), "#######0.0")
                    SAMT = Format(Math.Round(Math.Round(Rs1.Fields("UPUDR").Value, 1) * Rs1.Fields("QTY").Value, 2), "######0.00")
                ElseIf OptDci3.Checked Then
                    FLD8 = Format(Math.Round(Rs1.Fields("UPUDR").Value, 3), "#####0.000")
                    SAMT = Format(Math.Round(Math.Round(Rs1.Fields("UPUDR").Value, 3) * Rs1.Fields("QTY").Value, 2), "######0.00")
                ElseIf OptDci4.Checked Then
                    FLD8 = Format(Math.Round(Rs1.Fields("UPUDR").Value, 4), "####0.0000")
                    SAMT = Format(Math.Round(Math.Round(Rs1.Fields("UPUDR").Value, 4) * Rs1.Fields("QTY").Value, 2), "######0.00")
                Else
                    FLD8 = Format(Math.Round(Rs1.Fields("UPUDR").Value, 2), "######0.00")
                    SAMT = Format(Math.Round(Math.Round(Rs1.Fields("UPUDR").Value, 2) * Rs1.Fields("QTY").Value, 2), "######0.00")
                End If
            Else
                If OptDci0.Checked Then
                    FLD8 = Format(Math.Round(Rs1.Fields("QUP").Value), "##########")
                    SAMT = Format(Math.Round(Math.Round(Rs1.Fields("QUP").Value, 0) * Rs1.Fields("QTY").Value, 2), "######0.00")
                ElseIf OptDci1.Checked Then
                    FLD8 = Format(Math.Round(Rs1.Fields("QUP").Value, 1), "#######0.0")
                    SAMT = Format(Math.Round(Math.Round(Rs1.Fields("QUP").Value, 1) * Rs1.Fields("QTY").Value, 2), "######0.00")
                ElseIf OptDci3.Checked Then
                    FLD8 = Format(Math.Round(Rs1.Fields("QUP").Value, 3), "#####0.000")
                    SAMT = Format(Math.Round(Math.Round(Rs1.Fields("QUP").Value, 3) * Rs1.Fields("QTY").Value, 2), "######0.00")
                ElseIf OptDci4.Checked Then
                    FLD8 = Format(Math.Round(Rs1.Fields("QUP").Value, 4), "####0.0000")
                    SAMT = Format(Math.Round(Math.Round(Rs1.Fields("QUP").Value, 4) * Rs1.Fields("QTY").Value, 2), "######0.00")
                Else
                    FLD8 = Format(Math.Round(Rs1.Fields("QUP").Value, 2), "######0.00")
                    SAMT = Format(Math.Round(Math.Round(Rs1.Fields("QUP").Value, 2) * Rs1.Fields("QTY").Value, 2), "######0.00")
                End If
            End If
        Else
            ' Other forms get only FLD8 from QUP, while SAMT, TTMEA and TTGW keep whatever values
            ' they already held.
            If OptDci0.Checked Then
                FLD8 = Format(Math.Round(Rs1.Fields("QUP").Value, 0), "##########")
            ElseIf OptDci1.Checked Then
                FLD8 = Format(Math.Round(Rs1.Fields("QUP").Value, 1), "#######0.0")
            ElseIf OptDci3.Checked Then
                FLD8 = Format(Math.Round(Rs1.Fields("QUP").Value, 3), "#####0.000")
            ElseIf OptDci4.Checked Then
                FLD8 = Format(Math.Round(Rs1.Fields("QUP").Value, 4), "####0.0000")
            Else
                FLD8 = Format(Math.Round(Rs1.Fields("QUP").Value, 2), "######0.00")
            End If
        End If

        ' CNPIEXCEL is not in the first list, so it first passes through the QUP branch above.
        ' Here FLD8 is then replaced and SAMT is set from UPBRANCH.
        If PRTFORM = "CNPIEXCEL" Then
            If OptDci0.Checked Then
                FLD8 = Format(Math.Round(Rs1.Fields("UPBRANCH").Value), "##########")
                SAMT = Format(Math.Round(Math.Round(Rs1.Fields("UPBRANCH").Value, 0) * Rs1.Fields("QTY").Value, 2), "######0.00")
            ElseIf OptDci1.Checked Then
                FLD8 = Format(Math.Round(Rs1.Fields("UPBRANCH").Value, 1), "#######0.0")
                SAMT = Format(Math.Round(Math.Round(Rs1.Fields("UPBRANCH").Value, 1) * Rs1.Fields("QTY").Value, 2), "######0.00")
            ElseIf OptDci3.Checked Then
                FLD8 = Format(Math.Round(Rs1.Fields("UPBRANCH").Value, 3), "#####0.000")
                SAMT = Format(Math.Round(Math.Round(Rs1.Fields("UPBRANCH").Value, 3) * Rs1.Fields("QTY").Value, 2), "######0.00")
            ElseIf OptDci4.Checked Then
                FLD8 = Format(Math.Round(Rs1.Fields("UPBRANCH").Value, 4), "####0.0000")
                SAMT = Format(Math.Round(Math.Round(Rs1.Fields("UPBRANCH").Value, 4) * Rs1.Fields("QTY").Value, 2), "######0.00")
            Else
                FLD8 = Format(Math.Round(Rs1.Fields("UPBRANCH").Value, 2), "######0.00")
                SAMT = Format(Math.Round(Math.Round(Rs1.Fields("UPBRANCH").Value, 2) * Rs1.Fields("QTY").Value, 2), "######0.00")
            End If
        End If
    End Sub
End Class
