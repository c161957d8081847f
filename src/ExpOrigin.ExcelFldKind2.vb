Partial Public Class ExpOrigin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to "Y" only on the price line when PAGTRN is "Y"; nothing in this method clears it
    ''' again.
    ''' </summary>
    Dim PrtMdlr As String

    Sub ExcelFldKind2()
        If xxi = 1 Then
            ' The "####" pattern drops any decimals, so record 7 gives "7.".
            FLD1 = Format(Rs4.Fields("ITMREC").Value, "####") & "."
            If OptNbr6.Checked Then
                ' OptNbr6 is tested first, so a blank number column wins over every other number
                ' option.
                FLD2 = ""
            ElseIf OptNbr1.Checked = True Then
                FLD2 = Rs4.Fields("CBCNBR").Value
            ElseIf OptNbr2.Checked = True Then
                FLD2 = Rs4.Fields("NBR").Value
            ElseIf OptNbr3.Checked = True Then
                FLD2 = Rs4.Fields("OURNBR").Value
            ElseIf OptNbr4.Checked = True Then
                FLD2 = Rs4.Fields("FCTYNBR").Value
            ElseIf OptNbr5.Checked = True Then
                FLD2 = Rs4.Fields("PINBR").Value
            Else
                FLD2 = Rs4.Fields("CODENBR").Value
            End If
            If OptDes0.Checked Then
                FLD3 = Rs4.Fields("DESP1").Value
            ElseIf OptDes1.Checked Then
                FLD3 = Rs4.Fields("DESE1").Value
            ElseIf OptDes2.Checked Then
                FLD3 = Rs4.Fields("DESC1").Value
            Else
                FLD3 = Rs4.Fields("DES1").Value
            End If
            FLD4 = "" : FLD5 = "" : FLD6 = ""
            FLD7 = "" : FLD8 = "" : FLD9 = ""
        End If
        ' With BndLin zero the last line of the block is the price line; with BndLin nonzero the
        ' block ends in description and brand/model lines.
        If BndLin = 0 Then
            If xxi > 1 And xxi <= TtlLin - 1 - BndLin Then
                FLD1 = "" : FLD2 = ""
                If OptDes0.Checked Then
                    DESVAR1 = "DESP" & Format(xxi, "##")
                ElseIf OptDes1.Checked Then
                    DESVAR1 = "DESE" & Format(xxi, "##")
                ElseIf OptDes2.Checked Then
                    DESVAR1 = "DESC" & Format(xxi, "##")
                Else
                    DESVAR1 = "DES" & Format(xxi, "##")
                End If
                ' If the description is null or blank, only FLD1 and FLD2 are cleared and FLD3 to
                ' FLD9 keep the previous line's values.
                If Not IsDBNull(Rs4.Fields(DESVAR1).Value) AndAlso Trim(Rs4.Fields(DESVAR1).Value) <> "" Then
                    If xxi < TtlLin Then
                        ' FLD5 and FLD7 get six spaces instead of empty strings on description
                        ' lines.
                        FLD3 = Rs4.Fields(DESVAR1).Value : FLD4 = "" : FLD5 = Space(6)
                        FLD6 = "" : FLD7 = Space(6) : FLD8 = "" : FLD9 = ""
                    Else
                        FLD3 = Rs4.Fields(DESVAR1).Value
                        FLD4 = "" : FLD5 = "" : FLD6 = ""
                        FLD7 = "" : FLD8 = "" : FLD9 = ""
                    End If
                End If
            End If
            If xxi = TtlLin - BndLin Then
                If PAGTRN = "Y" Then PrtMdlr = "Y"
                FLD1 = ""
                ' FLD2 is indented by six spaces, so FBND "A", CCDE "B" and SRCN 12 give "      A
                ' / B [12]".
                FLD2 = Space(6) & Rs4.Fields("FBND").Value & " / " & Rs4.Fields("CCDE").Value & " [" & Format(Rs4.Fields("SRCN").Value, "#####") & "]"
                FLD3 = ""
                FLD4 = Format(Rs4.Fields("PSHQTY").Value, "#######")
                FLD5 = Rs4.Fields("CUNIT").Value
                FLD6 = MDLR
                ' OptKind picks the price column (UPCBC, QUP or UPINV), and OptDci picks 0, 1, 2,
                ' 3 or 4 decimals, with 2 as the default.
                If OptKind1.Checked Then
                    If OptDci0.Checked Then
                        FLD7 = Format(Rs4.Fields("UPCBC").Value, "##########")
                        MQUP = Format(Rs4.Fields("UPCBC").Value, "##########")
                    ElseIf OptDci1.Checked Then
                        FLD7 = Format(Rs4.Fields("UPCBC").Value, "#######0.0")
                        MQUP = Format(Rs4.Fields("UPCBC").Value, "#######0.0")
                    ElseIf OptDci3.Checked Then
                        FLD7 = Format(Rs4.Fields("UPCBC").Value, "#####0.000")
                        MQUP = Format(Rs4.Fields("UPCBC").Value, "#####0.000")
                    ElseIf OptDci4.Checked Then
                        FLD7 = Format(Rs4.Fields("UPCBC").Value, "####0.0000")
                        MQUP = Format(Rs4.Fields("UPCBC").Value, "####0.0000")
                    Else
                        FLD7 = Format(Rs4.Fields("UPCBC").Value, "######0.00")
                        MQUP = Format(Rs4.Fields("UPCBC").Value, "######0.00")
                    End If
                ElseIf OptKind3.Checked Then
                    If OptDci0.Checked Then
                        FLD7 = Format(Rs4.Fields("QUP").Value, "##########")
                        MQUP = Format(Rs4.Fields("QUP").Value, "##########")
                    ElseIf OptDci1.Checked Then
                        FLD7 = Format(Rs4.Fields("QUP").Value, "#######0.0")
                        MQUP = Format(Rs4.Fields("QUP").Value, "#######0.0")
                    ElseIf OptDci3.Checked Then
                        FLD7 = Format(Rs4.Fields("QUP").Value, "#####0.000")
                        MQUP = Format(Rs4.Fields("QUP").Value, "#####0.000")
                    ElseIf OptDci4.Checked Then
                        FLD7 = Format(Rs4.Fields("QUP").Value, "####0.0000")
                        MQUP = Format(Rs4.Fields("QUP").Value, "####0.0000")
                    Else
                        FLD7 = Format(Rs4.Fields("QUP").Value, "######0.00")
                        MQUP = Format(Rs4.Fields("QUP").Value, "######0.00")
                    End If
                Else
                    If OptDci0.Checked Then
                        FLD7 = Format(Rs4.Fields("UPINV").Value, "##########")
                        MQUP = Format(Rs4.Fields("UPINV").Value, "##########")
                    ElseIf OptDci1.Checked Then
                        FLD7 = Format(Rs4.Fields("UPINV").Value, "#######0.0")
                        MQUP = Format(Rs4.Fields("UPINV").Value, "#######0.0")
                    ElseIf OptDci3.Checked Then
                        FLD7 = Format(Rs4.Fields("UPINV").Value, "#####0.000")
                        MQUP = Format(Rs4.Fields("UPINV").Value, "#####0.000")
                    ElseIf OptDci4.Checked Then
                        FLD7 = Format(Rs4.Fields("UPINV").Value, "####0.0000")
                        MQUP = Format(Rs4.Fields("UPINV").Value, "####0.0000")
                    Else
                        FLD7 = Format(Rs4.Fields("UPINV").Value, "######0.00")
                        MQUP = Format(Rs4.Fields("UPINV").Value, "######0.00")
                    End If
                End If
                FLD8 = MDLR
                ' MQUP is a string and is converted for the product, so "12.50" times a quantity
                ' of 40 gives "500.00", computed from the rounded price that was printed.
                FLD9 = Format(IIf(MQUP = "", 0, MQUP) * Rs4.Fields("PSHQTY").Value, "######0.00")

            End If
        Else
            If xxi > 1 And xxi <= TtlLin - BndLin Then
                FLD1 = "" : FLD2 = ""
                If OptDes0.Checked Then
                    DESVAR1 = "DESP" & Format(xxi, "##")
                ElseIf OptDes1.Checked Then
                    DESVAR1 = "DESE" & Format(xxi, "##")
                ElseIf OptDes2.Checked Then
                    DESVAR1 = "DESC" & Format(xxi, "##")
                Else
                    DESVAR1 = "DES" & Format(xxi, "##")
                End If
                ' A null or blank description line leaves FLD3 to FLD9 as they were.
                If Not IsDBNull(Rs4.Fields(DESVAR1).Value) AndAlso Trim(Rs4.Fields(DESVAR1).Value) <> "" Then
                    FLD3 = Rs4.Fields(DESVAR1).Value
                    FLD4 = "" : FLD5 = "" : FLD6 = ""
                    FLD7 = "" : FLD8 = "" : FLD9 = ""
                End If
            End If
            ' Only line TtlLin minus BndLin plus 1 gets content; later lines just clear FLD1 and
            ' FLD2 and keep FLD3 to FLD9.
            If xxi > TtlLin - BndLin Then
                FLD1 = "" : FLD2 = ""
                If xxi = TtlLin - BndLin + 1 Then
                    ' Convert.ToString turns a DBNull field into an empty string, so a missing
                    ' part leaves an extra space instead of failing.
                    FLD3 = Trim(Convert.ToString(Rs4.Fields("BRAND").Value)) + " " + Trim(Convert.ToString(Rs4.Fields("MODELA").Value)) + " " + Trim(Convert.ToString(Rs4.Fields("MODELB").Value)) + " " + Trim(Convert.ToString(Rs4.Fields("YEA").Value))
                    FLD4 = "" : FLD5 = "" : FLD6 = ""
                    FLD7 = "" : FLD8 = "" : FLD9 = ""
                End If
            End If
        End If
    End Sub
End Class
