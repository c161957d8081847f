Imports ADODB
Partial Public Class ExpOrigin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the name of the description column for the current line, built from the chosen
    ''' language prefix and xxi.
    ''' </summary>
    Dim DESVAR1
    ''' <summary>
    ''' Chooses the closing layout. With 0, line TtlLin is the price line. Otherwise the last BndLin
    ''' lines, of which only the first two get text, carry brand and model, and no price line is
    ''' built here.
    ''' </summary>
    Dim BndLin As Integer

    Sub FldKind2()
        If xxi = 1 Then
            ' Item number followed by a dot, so 7 gives "7.". The "#" placeholders print nothing
            ' for zero, so a zero item number gives just ".".
            FLD1 = Format(Rs4.Fields("ITMREC").Value, "####") & "."
            If OptNbr6.Checked = True Then
                FLD2 = ""
            Else
                ' OptNbr1 to OptNbr5 pick the reference-number column in that order of priority;
                ' with none of them checked, CODENBR is used.
                If OptNbr1.Checked = True Then FLD2 = Rs4.Fields("CBCNBR").Value Else If OptNbr2.Checked = True Then FLD2 = Rs4.Fields("NBR").Value Else If OptNbr3.Checked = True Then FLD2 = Rs4.Fields("OURNBR").Value Else If OptNbr4.Checked = True Then FLD2 = Rs4.Fields("FCTYNBR").Value Else If OptNbr5.Checked = True Then FLD2 = Rs4.Fields("PINBR").Value Else FLD2 = Rs4.Fields("CODENBR").Value
            End If
            ' The first description always comes from column suffix 1 of the chosen language set;
            ' the other fields are blanked so no value from an earlier line leaks onto this one.
            If OptDes0.Checked = True Then FLD3 = Rs4.Fields("DESP1").Value Else If OptDes1.Checked = True Then FLD3 = Rs4.Fields("DESE1").Value Else If OptDes2.Checked = True Then FLD3 = Rs4.Fields("DESC1").Value Else FLD3 = Rs4.Fields("DES1").Value
            FLD4 = "" : FLD5 = "" : FLD6 = "" : FLD7 = "" : FLD8 = "" : FLD9 = ""
        End If
        If BndLin = 0 Then
            If xxi > 1 And xxi <= TtlLin - 1 - BndLin Then
                FLD1 = ""
                FLD2 = ""
                If OptDes0.Checked = True Then
                    DESVAR1 = "DESP" & Format(xxi, "##")
                ElseIf OptDes1.Checked = True Then
                    DESVAR1 = "DESE" & Format(xxi, "##")
                ElseIf OptDes2.Checked = True Then
                    DESVAR1 = "DESC" & Format(xxi, "##")
                Else
                    DESVAR1 = "DES" & Format(xxi, "##")
                End If
                ' AndAlso keeps Trim from running on a DBNull. When the column is null or blank,
                ' FLD3 to FLD9 are not touched and keep the values from the previous call.
                If Not IsDBNull(Rs4.Fields(DESVAR1).Value) AndAlso Trim(Rs4.Fields(DESVAR1).Value) <> "" Then
                    If xxi < TtlLin Then
                        FLD3 = Rs4.Fields(DESVAR1).Value
                        FLD4 = ""
                        ' Description lines here put six spaces, not empty text, into FLD5 and
                        ' FLD7.
                        FLD5 = Space(6)
                        FLD6 = ""
                        FLD7 = Space(6)
                        FLD8 = ""
                        FLD9 = ""
                    Else
                        FLD3 = Rs4.Fields(DESVAR1).Value
                        FLD4 = ""
                        FLD5 = ""
                        FLD6 = ""
                        FLD7 = ""
                        FLD8 = ""
                        FLD9 = ""
                    End If
                End If
            End If
            If xxi = TtlLin - BndLin Then
                FLD1 = ""
                ' Brand and code line text, for example FBND "AB" and CCDE "X1" with SRCN 15 give
                ' six spaces then "AB / X1      [15]".
                FLD2 = Space(6) & Rs4.Fields("FBND").Value & " / " & Rs4.Fields("CCDE").Value & "      [" & Format(Rs4.Fields("SRCN").Value, "#####") & "]"
                FLD3 = ""
                FLD4 = Format(Rs4.Fields("PSHQTY").Value, "#######")
                FLD5 = Rs4.Fields("CUNIT").Value
                FLD6 = MDLR
                ' OptKind1 takes the price from UPCBC, OptKind3 from QUP, and any other kind from
                ' UPINV. Within each, OptDci0, 1, 3 and 4 give 0, 1, 3 and 4 decimals, and the
                ' fallback gives 2.
                If OptKind1.Checked = True Then 'jalrinex
                    If OptDci0.Checked = True Then
                        FLD7 = Format(Rs4.Fields("UPCBC").Value, "##########")
                        MQUP = Format(Rs4.Fields("UPCBC").Value, "##########")
                    ElseIf OptDci1.Checked = True Then
                        FLD7 = Format(Rs4.Fields("UPCBC").Value, "#######0.0")
                        MQUP = Format(Rs4.Fields("UPCBC").Value, "#######0.0")
                    ElseIf OptDci3.Checked = True Then
                        FLD7 = Format(Rs4.Fields("UPCBC").Value, "#####0.000")
                        MQUP = Format(Rs4.Fields("UPCBC").Value, "#####0.000")
                    ElseIf OptDci4.Checked = True Then
                        FLD7 = Format(Rs4.Fields("UPCBC").Value, "####0.0000")
                        MQUP = Format(Rs4.Fields("UPCBC").Value, "####0.0000")
                    Else
                        FLD7 = Format(Rs4.Fields("UPCBC").Value, "######0.00")
                        MQUP = Format(Rs4.Fields("UPCBC").Value, "######0.00")
                    End If
                ElseIf OptKind3.Checked = True Then
                    If OptDci0.Checked = True Then
                        FLD7 = Format(Rs4.Fields("QUP").Value, "##########")
                        MQUP = Format(Rs4.Fields("QUP").Value, "##########")
                    ElseIf OptDci1.Checked = True Then
                        FLD7 = Format(Rs4.Fields("QUP").Value, "#######0.0")
                        MQUP = Format(Rs4.Fields("QUP").Value, "#######0.0")
                    ElseIf OptDci3.Checked = True Then
                        FLD7 = Format(Rs4.Fields("QUP").Value, "#####0.000")
                        MQUP = Format(Rs4.Fields("QUP").Value, "#####0.000")
                    ElseIf OptDci4.Checked = True Then
                        FLD7 = Format(Rs4.Fields("QUP").Value, "####0.0000")
                        MQUP = Format(Rs4.Fields("QUP").Value, "####0.0000")
                    Else
                        FLD7 = Format(Rs4.Fields("QUP").Value, "######0.00")
                        MQUP = Format(Rs4.Fields("QUP").Value, "######0.00")
                    End If
                Else 'invoice
                    If OptDci0.Checked = True Then
                        FLD7 = Format(Rs4.Fields("UPINV").Value, "##########")
                        MQUP = Format(Rs4.Fields("UPINV").Value, "##########")
                    ElseIf OptDci1.Checked = True Then
                        FLD7 = Format(Rs4.Fields("UPINV").Value, "#######0.0")
                        MQUP = Format(Rs4.Fields("UPINV").Value, "#######0.0")
                    ElseIf OptDci3.Checked = True Then
                        FLD7 = Format(Rs4.Fields("UPINV").Value, "#####0.000")
                        MQUP = Format(Rs4.Fields("UPINV").Value, "#####0.000")
                    ElseIf OptDci4.Checked = True Then
                        FLD7 = Format(Rs4.Fields("UPINV").Value, "####0.0000")
                        MQUP = Format(Rs4.Fields("UPINV").Value, "####0.0000")
                    Else
                        FLD7 = Format(Rs4.Fields("UPINV").Value, "######0.00")
                        MQUP = Format(Rs4.Fields("UPINV").Value, "######0.00")
                    End If
                End If
                FLD8 = MDLR
                ' MQUP is the formatted price text, so rounding to the chosen decimals happens
                ' before multiplying. With OptDci0 a zero price formats to an empty string, hence
                ' the IIf substitutes 0. Example: UPINV 12.5 with two decimals gives "12.50", and
                ' PSHQTY 4 makes FLD9 "50.00".
                FLD9 = Format(IIf(MQUP = "", 0, MQUP) * Rs4.Fields("PSHQTY").Value, "######0.00")
            End If
        Else
            If xxi > 1 And xxi <= TtlLin - BndLin Then
                FLD1 = ""
                FLD2 = ""
                If OptDes0.Checked = True Then
                    DESVAR1 = "DESP" & Format(xxi, "##")
                ElseIf OptDes1.Checked = True Then
                    DESVAR1 = "DESE" & Format(xxi, "##")
                ElseIf OptDes2.Checked = True Then
                    DESVAR1 = "DESC" & Format(xxi, "##")
                Else
                    DESVAR1 = "DES" & Format(xxi, "##")
                End If
                If Not IsDBNull(Rs4.Fields(DESVAR1).Value) AndAlso Trim(Rs4.Fields(DESVAR1).Value) <> "" Then
                    FLD3 = Rs4.Fields(DESVAR1).Value
                    FLD4 = ""
                    FLD5 = ""
                    FLD6 = ""
                    FLD7 = ""
                    FLD8 = ""
                    FLD9 = ""
                End If
            End If
            If xxi > (TtlLin - BndLin) Then
                FLD1 = ""
                FLD2 = ""
                If xxi = (TtlLin - BndLin) + 1 Then
                    ' Convert.ToString turns a DBNull column into an empty string, so a missing
                    ' part leaves only its separating space.
                    FLD3 = Trim(Convert.ToString(Rs4.Fields("BRAND").Value)) & " " & _
                     Trim(Convert.ToString(Rs4.Fields("MODELA").Value)) & " " & _
                     Trim(Convert.ToString(Rs4.Fields("MODELB").Value)) & " " & _
                     Trim(Convert.ToString(Rs4.Fields("YEA").Value))
                    FLD4 = ""
                    FLD5 = ""
                    FLD6 = ""
                    FLD7 = ""
                    FLD8 = ""
                    FLD9 = ""
                End If
                If xxi = (TtlLin - BndLin) + 2 Then
                    FLD3 = Trim(Convert.ToString(Rs4.Fields("MODELB").Value)) & " " & _
                     Trim(Convert.ToString(Rs4.Fields("YEA").Value))
                    FLD4 = ""
                    FLD5 = ""
                    FLD6 = ""
                    FLD7 = ""
                    FLD8 = ""
                    FLD9 = ""
                End If
            End If
        End If
    End Sub

End Class
