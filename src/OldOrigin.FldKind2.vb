Imports ADODB
Partial Public Class OldOrigin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Name of the description column for the current line, built from a language prefix and the
    ''' line number.
    ''' </summary>
    Dim DESVAR1 As Object
    ''' <summary>
    ''' Zero selects the layout with a closing price line. A positive value reserves the last BndLin
    ''' lines after the descriptions, and only the first two of those receive brand and model text.
    ''' </summary>
    Dim BndLin As Integer
    ''' <summary>
    ''' Expects Rs4 to be on the record being printed and xxi to be between 1 and TtlLin. Any field
    ''' not assigned for a given line keeps its text from the previous call, and FldKind prints
    ''' whatever is left there.
    ''' </summary>
    Sub FldKind2()

'FIRST LINE OF RECORD

            If xxi = 1 Then

                ' Item number followed by a dot, e.g. ITMREC 7 prints "7.".
                FLD1 = Format(Rs4.Fields("ITMREC").Value, "####") & "."
        
                ' The first checked option wins. OptNbr6 prints no code, and when none of options
                ' 1 to 5 is checked, CODENBR is used.
                If OptNbr6.Checked = True Then
                    FLD2 = ""
                Else
                    If OptNbr1.Checked = True Then
                        FLD2 = Rs4.Fields("CBCNBR").Value
                    Else
                        If OptNbr2.Checked = True Then
                            FLD2 = Rs4.Fields("NBR").Value
                        Else
                            If OptNbr3.Checked = True Then
                                FLD2 = Rs4.Fields("OURNBR").Value
                            Else
                                If OptNbr4.Checked = True Then
                                    FLD2 = Rs4.Fields("FCTYNBR").Value
                                Else
                                    If OptNbr5.Checked = True Then
                                        FLD2 = Rs4.Fields("PINBR").Value
                                    Else
                                        FLD2 = Rs4.Fields("CODENBR").Value
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If


                ' DES1 is the fallback when no language option is checked.
                If OptDes0.Checked = True Then
                    FLD3 = Rs4.Fields("DESP1").Value
                ElseIf OptDes1.Checked = True Then
                    FLD3 = Rs4.Fields("DESE1").Value
                ElseIf OptDes2.Checked = True Then
                    FLD3 = Rs4.Fields("DESC1").Value
                Else
                    FLD3 = Rs4.Fields("DES1").Value
                End If

                ' Clears the columns that the closing line of the previous record may have filled.
                FLD4 = ""
                FLD5 = ""
                FLD6 = ""
                FLD7 = ""
                FLD8 = ""
                FLD9 = ""

            End If

'REMAINING LINES OF RECORD

            If BndLin = 0 Then

                If xxi > 1 And xxi <= (TtlLin - 1 - BndLin) Then

                    FLD1 = ""
                    FLD2 = ""

                    'FLD3
                    If OptDes0.Checked = True Then
                        DESVAR1 = "DESP" + Format(xxi, "##")
                    ElseIf OptDes1.Checked = True Then
                        DESVAR1 = "DESE" + Format(xxi, "##")
                    ElseIf OptDes2.Checked = True Then
                        DESVAR1 = "DESC" + Format(xxi, "##")
                    Else
                        DESVAR1 = "DES" + Format(xxi, "##")
                    End If

                    ' A null or blank description leaves all fields as they were.
                    If IsDBNull(Rs4.Fields(DESVAR1).Value) = False AndAlso Trim(Rs4.Fields(DESVAR1).Value) <> "" Then
                        If xxi < TtlLin Then
                            FLD3 = Rs4.Fields(DESVAR1)

                            FLD4 = ""
                            ' Description-only lines give FLD5 and FLD7 six spaces instead of
                            ' empty text, while the other value columns stay blank.
                            FLD5 = Space(6)
                            FLD6 = ""
                            FLD7 = Space(6)
                            FLD8 = ""
                            FLD9 = ""

                        Else
                            FLD3 = Rs4.Fields(DESVAR1)

                            FLD4 = ""
                            FLD5 = ""
                            FLD6 = ""
                            FLD7 = ""
                            FLD8 = ""
                            FLD9 = ""


                        End If
                    End If
                End If

                ' With BndLin 0, this closing line is line TtlLin.
                If xxi = (TtlLin - BndLin) Then
                    FLD1 = ""
                    ' Prints six spaces, then FBND / CCDE and SRCN in brackets, e.g. "      AB /
                    ' 12      [345]".
                    FLD2 = Space(6) & Rs4.Fields("FBND").Value & " / " & _
                             Rs4.Fields("CCDE").Value & "      [" & _
                             Format(Rs4.Fields("SRCN").Value, "#####") & "]"
                    ' The description column is empty on the closing line. FldKind also skips FLD3
                    ' on line TtlLin.
                    FLD3 = ""
                    ' Quantity is rounded to a whole number with no separators, e.g. 1200.4 prints
                    ' as "1200".
                    FLD4 = Format(Rs4.Fields("PSHQTY").Value, "#######")
                    FLD5 = Rs4.Fields("CUNIT").Value

                    'FLD6
                    FLD6 = MDLR

                    'FLD7
                    If OptKind1.Checked = True Then
                        ' OptKind1 prices from UPCBC, OptKind3 from QUP, and any other kind from
                        ' UPINV. Within each, OptDci0 gives no decimals, OptDci1 one, OptDci3
                        ' three, OptDci4 four, and anything else two. MQUP receives the same text,
                        ' so the amount is the printed, rounded price times PSHQTY, e.g. MQUP
                        ' "2.50" and quantity 4 give 10.00.
                        If OptDci0.Checked = True Then
                            ' This pattern has only # placeholders, so a zero price formats as
                            ' empty text; the amount turns an empty MQUP into 0.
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
                            ' Default of two decimals, e.g. 3.5 prints as 3.50.
                            FLD7 = Format(Rs4.Fields("UPCBC").Value, "######0.00")
                            MQUP = Format(Rs4.Fields("UPCBC").Value, "######0.00")
                        End If
                    ElseIf OptKind3.Checked = True Then
                        ' Same decimal choices as above, applied to QUP.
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
                    Else
                        ' Same decimal choices, applied to UPINV when neither OptKind1 nor
                        ' OptKind3 is checked.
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

                    'FLD8
                    FLD8 = MDLR

                    'FLD9
                    FLD9 = Format(IIf(MQUP = "", 0, MQUP) * Rs4.Fields("PSHQTY").Value, "######0.00")
                End If
                 
            Else
                If xxi > 1 And xxi <= (TtlLin - BndLin) Then

                    FLD1 = ""
                    FLD2 = ""

                    'FLD3
                    If OptDes0.Checked = True Then
                        DESVAR1 = "DESP" + Format(xxi, "##")
                    ElseIf OptDes1.Checked = True Then
                        DESVAR1 = "DESE" + Format(xxi, "##")
                    ElseIf OptDes2.Checked = True Then
                        DESVAR1 = "DESC" + Format(xxi, "##")
                    Else
                        DESVAR1 = "DES" + Format(xxi, "##")
                    End If

                    ' As in the other branch, a null or blank description changes nothing further,
                    ' but here FLD1 and FLD2 have already been cleared.
                    If IsDBNull(Rs4.Fields(DESVAR1).Value) = False AndAlso Trim(Rs4.Fields(DESVAR1).Value) <> "" Then
                        FLD3 = Rs4.Fields(DESVAR1)

                        FLD4 = ""
                        FLD5 = ""
                        FLD6 = ""
                        FLD7 = ""
                        FLD8 = ""
                        FLD9 = ""
                    End If
                 

                End If
                ' Only the first two lines after the descriptions are filled. With BndLin above 2,
                ' later lines clear FLD1 and FLD2 and keep the remaining fields from the line
                ' before.
                If xxi > (TtlLin - BndLin) Then

                    FLD1 = ""
                    FLD2 = ""

                    If xxi = (TtlLin - BndLin) + 1 Then
                        ' Trimmed BRAND, MODELA, MODELB and YEA joined by single spaces, e.g.
                        ' "AB", "X1", "X2", "99" give "AB X1 X2 99".
                        FLD3 = Trim(Rs4.Fields("BRAND").Value) & " " & _
                              Trim(Rs4.Fields("MODELA").Value) & " " & _
                              Trim(Rs4.Fields("MODELB").Value) & " " & _
                              Trim(Rs4.Fields("YEA").Value)

                        FLD4 = ""
                        FLD5 = ""
                        FLD6 = ""
                        FLD7 = ""
                        FLD8 = ""
                        FLD9 = ""
                    End If

                    If xxi = (TtlLin - BndLin) + 2 Then
                        ' The second line repeats MODELB and YEA without the brand or MODELA.
                        FLD3 = Trim(Rs4.Fields("MODELB").Value) & " " & _
                            Trim(Rs4.Fields("YEA").Value)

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
