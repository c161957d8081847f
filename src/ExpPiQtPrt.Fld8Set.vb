' Formats the unit price (FLD8) and line amount (SAMT) for the record Rs1 currently points at,
' using the decimal count chosen by the OptDci buttons. For some print forms it also adds that
' record's measurement and gross weight into the running totals TTMEA and TTGW. OptKind2 chooses
' whether the price comes from UPUDR or QUP, and the PRTFORM value decides whether totals and
' amounts are computed at all. Fld8Set reads a single record, so it has to be called once per
' record. Nothing here resets the totals, so they carry over between calls.
Partial Public Class ExpPiQtPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These fields are Object, so the + accumulations and Format$ calls rely on late binding, and
    ''' TTMEA and TTGW keep growing across Fld8Set calls.
    ''' </summary>
    Dim SAMT As Object, FLD8 As Object, TTMEA As Object, TTGW As Object
    Sub Fld8Set()
        ' Only the PIPRNT and PIFBND forms add to the totals and set SAMT here; any other form
        ' gets just FLD8 from QUP in the Else branch.
        If ExpTableStru.PRTFORM = "PIPRNT" Or ExpTableStru.PRTFORM = "PIFBND" Then
            ' MEA is brought to one unit before it is multiplied by QTY. With FRTCAC "2", rows
            ' whose CFTCBM is "1" are scaled by CftToCbmRate. Otherwise, rows whose CFTCBM is "2"
            ' are scaled by CbmToCftRate. Rows that already match are added unchanged.
            If ExpTableStru.FRTCAC = "2" Then
                If Rs1.Fields("CFTCBM").Value = "1" Then
                    TTMEA = TTMEA + ((Rs1.Fields("MEA").Value * ExpTableStru.CftToCbmRate) * Rs1.Fields("QTY").Value)
                Else
                    TTMEA = TTMEA + (Rs1.Fields("MEA").Value * Rs1.Fields("QTY").Value)
                End If
            Else
                If Rs1.Fields("CFTCBM").Value = "2" Then
                    TTMEA = TTMEA + ((Rs1.Fields("MEA").Value * ExpTableStru.CbmToCftRate) * Rs1.Fields("QTY").Value)
                Else
                    TTMEA = TTMEA + (Rs1.Fields("MEA").Value * Rs1.Fields("QTY").Value)
                End If
            End If
            ' GW is divided by QNTY and scaled to QTY: GW 20, QNTY 4 and QTY 10 add 50. A null or
            ' zero QNTY skips the row so nothing is divided by it.
            If Not IsDBNull(Rs1.Fields("QNTY").Value) AndAlso Rs1.Fields("QNTY").Value <> 0 Then
                TTGW = TTGW + (Rs1.Fields("GW").Value / Rs1.Fields("QNTY").Value) * Rs1.Fields("QTY").Value
            End If
            ' OptKind2 takes UPUDR as the price instead of QUP. In every branch the amount
            ' multiplies the price after it has been formatted to the chosen decimals, so it
            ' agrees with the printed price: UPUDR 1.2345 under OptDci1 prints 1.2 and, with QTY
            ' 10, gives 12.00.
            If OptKind2.Checked Then
                If OptDci0.Checked Then
                    ' For zero the ########## pattern prints nothing, while the #########0 pattern
                    ' used for the amount yields 0, so CDbl still gets a number.
                    FLD8 = Format$(Rs1.Fields("UPUDR").Value, "##########")
                    SAMT = Format$(CDbl(Format$(Rs1.Fields("UPUDR").Value, "#########0")) * Rs1.Fields("QTY").Value, "#,###,##0.00")
                ElseIf OptDci1.Checked Then
                    FLD8 = Format$(Rs1.Fields("UPUDR").Value, "#######0.0")
                    SAMT = Format$(CDbl(Format$(Rs1.Fields("UPUDR").Value, "#######0.0")) * Rs1.Fields("QTY").Value, "#,###,##0.00")
                ElseIf OptDci3.Checked Then
                    FLD8 = Format$(Rs1.Fields("UPUDR").Value, "#####0.000")
                    SAMT = Format$(CDbl(Format$(Rs1.Fields("UPUDR").Value, "#####0.000")) * Rs1.Fields("QTY").Value, "#,###,##0.00")
                ElseIf OptDci4.Checked Then
                    FLD8 = Format$(Rs1.Fields("UPUDR").Value, "####0.0000")
                    SAMT = Format$(CDbl(Format$(Rs1.Fields("UPUDR").Value, "####0.0000")) * Rs1.Fields("QTY").Value, "#,###,##0.00")
                Else
                    FLD8 = Format$(Rs1.Fields("UPUDR").Value, "######0.00")
                    SAMT = Format$(CDbl(Format$(Rs1.Fields("UPUDR").Value, "######0.00")) * Rs1.Fields("QTY").Value, "#,###,##0.00")
                End If
            Else
                If OptDci0.Checked Then
                    FLD8 = Format$(Rs1.Fields("QUP").Value, "##########")
                    SAMT = Format$(CDbl(Format$(Rs1.Fields("QUP").Value, "#########0")) * Rs1.Fields("QTY").Value, "#,###,##0.00")
                ElseIf OptDci1.Checked Then
                    FLD8 = Format$(Rs1.Fields("QUP").Value, "#######0.0")
                    SAMT = Format$(CDbl(Format$(Rs1.Fields("QUP").Value, "#######0.0")) * Rs1.Fields("QTY").Value, "#,###,##0.00")
                ElseIf OptDci3.Checked Then
                    FLD8 = Format$(Rs1.Fields("QUP").Value, "#####0.000")
                    SAMT = Format$(CDbl(Format$(Rs1.Fields("QUP").Value, "#####0.000")) * Rs1.Fields("QTY").Value, "#,###,##0.00")
                ElseIf OptDci4.Checked Then
                    FLD8 = Format$(Rs1.Fields("QUP").Value, "####0.0000")
                    SAMT = Format$(CDbl(Format$(Rs1.Fields("QUP").Value, "####0.0000")) * Rs1.Fields("QTY").Value, "#,###,##0.00")
                Else
                    FLD8 = Format$(Rs1.Fields("QUP").Value, "######0.00")
                    SAMT = Format$(CDbl(Format$(Rs1.Fields("QUP").Value, "######0.00")) * Rs1.Fields("QTY").Value, "#,###,##0.00")
                End If
            End If
        Else
            ' SAMT is not assigned on this path and keeps the value left by the previous call.
            If OptDci0.Checked Then
                FLD8 = Format$(Rs1.Fields("QUP").Value, "##########")
            ElseIf OptDci1.Checked Then
                FLD8 = Format$(Rs1.Fields("QUP").Value, "#######0.0")
            ElseIf OptDci3.Checked Then
                FLD8 = Format$(Rs1.Fields("QUP").Value, "#####0.000")
            ElseIf OptDci4.Checked Then
                FLD8 = Format$(Rs1.Fields("QUP").Value, "####0.0000")
            Else
                FLD8 = Format$(Rs1.Fields("QUP").Value, "######0.00")
            End If
        End If
        ' CNPIPRT is not one of the forms above, so this block replaces the QUP price just set
        ' with UPBRANCH and computes SAMT the same rounded way.
        If ExpTableStru.PRTFORM = "CNPIPRT" Then
            If OptDci0.Checked Then
                FLD8 = Format$(Rs1.Fields("UPBRANCH").Value, "##########")
                SAMT = Format$(CDbl(Format$(Rs1.Fields("UPBRANCH").Value, "#########0")) * Rs1.Fields("QTY").Value, "#,###,##0.00")
            ElseIf OptDci1.Checked Then
                FLD8 = Format$(Rs1.Fields("UPBRANCH").Value, "#######0.0")
                SAMT = Format$(CDbl(Format$(Rs1.Fields("UPBRANCH").Value, "#######0.0")) * Rs1.Fields("QTY").Value, "#,###,##0.00")
            ElseIf OptDci3.Checked Then
                FLD8 = Format$(Rs1.Fields("UPBRANCH").Value, "#####0.000")
                SAMT = Format$(CDbl(Format$(Rs1.Fields("UPBRANCH").Value, "#####0.000")) * Rs1.Fields("QTY").Value, "#,###,##0.00")
            ElseIf OptDci4.Checked Then
                FLD8 = Format$(Rs1.Fields("UPBRANCH").Value, "####0.0000")
                SAMT = Format$(CDbl(Format$(Rs1.Fields("UPBRANCH").Value, "####0.0000")) * Rs1.Fields("QTY").Value, "#,###,##0.00")
            Else
                FLD8 = Format$(Rs1.Fields("UPBRANCH").Value, "######0.00")
                SAMT = Format$(CDbl(Format$(Rs1.Fields("UPBRANCH").Value, "######0.00")) * Rs1.Fields("QTY").Value, "#,###,##0.00")
            End If
        End If
    End Sub
    Public Sub axx()
    End Sub
End Class
